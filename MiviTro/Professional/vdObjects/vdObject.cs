using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// A document object that carries a handle: a number, unique in its document, by which the
    /// document finds it and by which other objects refer to it in a file.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdObject))]
    public abstract partial class vdObject : vdBaseObject, IvdObject, IVDHandle
    {
        vdHandle mHandle = new vdHandle();

        protected vdObject()
        {
        }

        /// <summary>The handle of the object; its value is 0 until a document gives one.</summary>
        [Browsable(false)]
        public vdHandle Handle
        {
            get { return mHandle; }
        }

        /// <summary>The handle value.</summary>
        [Browsable(false)]
        public ulong HandleId
        {
            get { return mHandle.Value; }
        }

        /// <summary>
        /// Registering in a document gives the object a handle there (and it is taken out of the
        /// handle table of the document it leaves).
        /// </summary>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            vdDocument old = Document;
            bool wasRegistered = IsDocumentRegister;
            if (!base.SetDocument(document, isDocumentUnregister))
                return false;
            if (wasRegistered && old != null && (!ReferenceEquals(old, document) || !IsDocumentRegister))
                old.RemoveObjectFromHandleTable(this);
            if (IsDocumentRegister)
                document.AddObjectHandleToTable(this);
            return true;
        }

        /// <summary>
        /// Takes the handle of from (an object of the same table merged into this one), so that
        /// references to from's handle find this object.
        /// </summary>
        public void SetNewHandle(vdObject from)
        {
            if (from == null || ReferenceEquals(from, this))
                return;
            ModifyHandle(from.Handle, Document);
        }

        /// <summary>Gives the object the handle value in the document.</summary>
        public void ModifyHandle(ulong handleValue, vdDocument document)
        {
            vdHandle h = new vdHandle();
            h.InternalSetValue(handleValue);
            ModifyHandle(h, document);
        }

        /// <summary>Gives the object another handle in the document.</summary>
        public void ModifyHandle(vdHandle handle, vdDocument document)
        {
            if (handle == null)
                return;
            if (document != null && IsDocumentRegister && ReferenceEquals(document, Document))
            {
                document.RemoveObjectFromHandleTable(this);
                mHandle.InternalSetValue(handle.Value);
                document.AddObjectHandleToTable(this);
            }
            else
                mHandle.InternalSetValue(handle.Value);
        }

        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(mHandle, "Handle");
        }

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            if (fieldname == "Handle")
            {
                vdHandle h = value as vdHandle;
                if (h != null)
                    mHandle.InternalSetValue(h.Value);
                return true;
            }
            return false;
        }
    }
}
