using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Xml.Serialization;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Root of the document object model: every object knows the document it belongs to and the
    /// object that owns it, is written through the serializer, and reports its property changes
    /// to the document (modify events and the undo history).
    /// </summary>
    /// <remarks>
    /// A "registered" object belongs to its document (it is in the document's handle table); an
    /// unregistered object only refers to a document for its settings (see SetUnRegisterDocument).
    /// </remarks>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdBaseObject))]
    public abstract class vdBaseObject : MiviTro.Serialize.BaseObject, IvdBaseObject, IBaseObject
    {
        #region Variables

        [IgnoreFromObjectWalker]
        internal vdDocument mDocument = null;
        [IgnoreFromObjectWalker]
        internal bool mIsDocumentRegister = false;
        [IgnoreFromObjectWalker]
        vdBaseObject mOwner = null;

        #endregion

        protected vdBaseObject()
        {
        }

        #region Properties

        /// <summary>The document the object belongs to or refers to (a document is its own); null when none.</summary>
        [Browsable(false)]
        [XmlIgnore]
        public vdDocument Document
        {
            get { return mDocument ?? (this as vdDocument); }
        }

        /// <summary>The object that holds this one (a collection, a figure, the document); null when none.</summary>
        [Browsable(false)]
        [XmlIgnore]
        public vdBaseObject Owner
        {
            get { return mOwner; }
        }

        /// <summary>True when the object is registered in its document.</summary>
        [Browsable(false)]
        public bool IsDocumentRegister
        {
            get { return mIsDocumentRegister && mDocument != null; }
        }

        /// <summary>The name of the object's type.</summary>
        [Browsable(false)]
        public string _TypeName
        {
            get { return GetType().Name; }
        }

        #endregion

        #region Document and owner

        /// <summary>
        /// Sets the document of the object (registered unless isDocumentUnregister). Returns false
        /// when the object had this document and state already, so nothing was changed.
        /// </summary>
        internal virtual bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            bool register = document != null && !isDocumentUnregister;
            if (ReferenceEquals(mDocument, document) && mIsDocumentRegister == register)
                return false;
            // A collection without a document (such as the tables that collect a selection's
            // dependencies) refers to its items only: they keep their own document.
            if (document == null && isDocumentUnregister && mDocument != null)
                return false;
            mDocument = document;
            mIsDocumentRegister = register;
            if (document != null)
                OnDocumentSelected(document);
            return true;
        }

        /// <summary>
        /// Called after the object got a document, so it can bind what needs one (references
        /// to tables, values read before the document was known).
        /// </summary>
        protected virtual void OnDocumentSelected(vdDocument document)
        {
        }

        /// <summary>Lets the object refer to a document without belonging to it.</summary>
        public bool SetUnRegisterDocument(vdDocument document)
        {
            return SetDocument(document, true);
        }

        /// <summary>Sets the owner of the object (used by the collections that hold it).</summary>
        public virtual void InternalSetOwner(vdBaseObject owner)
        {
            if (ReferenceEquals(mOwner, owner))
                return;
            mOwner = owner;
            OnOwnerChanged();
        }

        /// <summary>Called after the owner changed.</summary>
        protected virtual void OnOwnerChanged()
        {
        }

        #endregion

        #region Modify events and history

        /// <summary>
        /// Asks the document whether the property may change to the new value (modify events,
        /// locked layers, file permissions). True when there is no document.
        /// </summary>
        public bool RaiseOnBeforeModify(string propertyname, object NewValue)
        {
            if (OnBeforeModifyObjectEx != null)
            {
                bool cancel = false;
                OnBeforeModifyObjectEx(this, propertyname, NewValue, ref cancel);
                if (cancel)
                    return false;
            }
            if (mDocument == null)
                return true;
            return mDocument.RaiseOnBeforeModify(this, propertyname, NewValue);
        }

        /// <summary>Tells the object's own listeners and the document that the property has changed.</summary>
        public void RaiseOnAfterModify(string propertyname)
        {
            if (OnAfterModifyObjectEx != null)
                OnAfterModifyObjectEx(this, propertyname);
            if (mDocument == null)
                return;
            mDocument.RaiseOnAfterModify(this, propertyname);
        }

        /// <summary>Raised before a property of this object changes; a handler may cancel the change.</summary>
        public event vdDocument.BeforeModifyObjectEventHandler OnBeforeModifyObjectEx;

        /// <summary>Raised after a property of this object has changed (figures that depend on it listen to it).</summary>
        public event vdDocument.AfterModifyObjectEventHandler OnAfterModifyObjectEx;

        /// <summary>
        /// Records in the document's undo history the value the property has now, before it is
        /// set to newvalue.
        /// </summary>
        public void AddHistory(string propertyname, object newvalue)
        {
            if (mDocument == null || !IsDocumentRegister)
                return;
            mDocument.UndoHistory.StoreEx(this, propertyname, newvalue);
        }

        /// <summary>Records in the undo history the value that an undo gives back to the property.</summary>
        public void AddHistoryEx(string propertyname, object undovalue)
        {
            if (mDocument == null || !IsDocumentRegister)
                return;
            mDocument.UndoHistory.Store(this, propertyname, undovalue);
        }

        bool mSupportUndoWrite = true;
        /// <summary>True when the object's changes are recorded by the undo history.</summary>
        [Browsable(false)]
        public virtual bool SupportUndoWrite
        {
            get { return mSupportUndoWrite; }
            set { mSupportUndoWrite = value; }
        }

        #endregion

        #region Virtual members

        /// <summary>Sets the properties to their defaults.</summary>
        public virtual void InitializeProperties()
        {
        }

        /// <summary>Adds to args the table objects (layers, styles, blocks) this object uses.</summary>
        public virtual void GetTableDependecies(vdTableDependeciesArgs args)
        {
        }

        public virtual void Serialize(Serializer serializer)
        {
        }

        /// <summary>
        /// Reads one field. The base binds an object read from a document stream to that document
        /// and reads nothing itself.
        /// </summary>
        public virtual bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (mDocument == null && deserializer != null)
            {
                vdproActivator activator = deserializer.actiVator as vdproActivator;
                if (activator != null && activator.mDocument != null && !ReferenceEquals(activator.mDocument, this))
                    SetUnRegisterDocument(activator.mDocument);
            }
            return false;
        }

        public override void Dispose()
        {
            mOwner = null;
            base.Dispose();
        }

        public override string ToString()
        {
            return GetType().Name;
        }

        #endregion
    }
}
