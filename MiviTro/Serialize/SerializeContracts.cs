using System;
using System.Collections.Generic;

namespace MiviTro.Serialize
{
    /// <summary>
    /// An object that writes its fields through a <see cref="Serializer"/> and reads them back one
    /// field at a time from a <see cref="DeSerializer"/>.
    /// </summary>
    public interface IVDSerialise
    {
        /// <summary>Writes the fields of the object.</summary>
        void Serialize(Serializer serializer);
        /// <summary>Reads one field back. Returns true if the field was known to the object.</summary>
        bool DeSerialize(DeSerializer deserializer, string fieldname, object value);
    }

    /// <summary>
    /// An object that is written as one string value and read back from it.
    /// </summary>
    public interface IFromString
    {
        /// <summary>Sets the object from a string written by <see cref="ToString(Serializer)"/>.</summary>
        void FromString(string str);
        /// <summary>Returns the string written for the object.</summary>
        string ToString(Serializer serializer);
    }

    /// <summary>
    /// Base interface of the serializable objects of a document.
    /// </summary>
    public interface IBaseObject : IVDSerialise
    {
    }

    /// <summary>
    /// An object that carries a document handle.
    /// </summary>
    public interface IVDHandle
    {
        /// <summary>The handle value; 0 when none is given.</summary>
        ulong HandleId { get; }
    }

    /// <summary>
    /// An object that is marked deleted instead of being removed at once.
    /// </summary>
    public interface IvdDeleted
    {
        bool Deleted { get; set; }
    }

    /// <summary>
    /// An object of a type that is not known to the loading program; it is written under the name
    /// of its original type (CustomType).
    /// </summary>
    public interface IvdProxySerializer
    {
        string CustomType { get; set; }
    }

    /// <summary>Flags that control how a <see cref="Serializer"/> writes.</summary>
    [Flags]
    public enum vdExportFlagsEnum
    {
        None = 0,
        /// <summary>Value arrays are written as one base64 stream instead of item by item.</summary>
        UseStreamedArrays = 1,
    }

    /// <summary>Why a handle was changed while saving.</summary>
    public enum ModifyHandlereason
    {
        /// <summary>Another object was saved with the same handle.</summary>
        Dublicate = 0,
        /// <summary>An object was saved with a zero handle.</summary>
        IsZero = 1,
    }

    /// <summary>
    /// Raised when a saved object has a handle that is used already or is zero; set handleValueFixed
    /// to true after giving the object a new handle.
    /// </summary>
    public delegate void ModifyHandleEventHandler(object sender, object previusSavingObject, object SavingObject, ulong id, ModifyHandlereason reason, ref bool handleValueFixed);

    /// <summary>Names of the property grid categories used by <see cref="GlobalizedCategory"/>.</summary>
    public static class GlobalizedCategories
    {
        public const string Collections = "Collections";
        public const string Misc = "Misc";
    }

    /// <summary>
    /// Table of GUIDs given to document objects, so an object keeps its identity across handle
    /// changes (copy between documents, handle resolving).
    /// </summary>
    public class vdGuidTable
    {
        Dictionary<object, Guid> mGuids = new Dictionary<object, Guid>();
        Dictionary<Guid, object> mObjects = new Dictionary<Guid, object>();

        /// <summary>
        /// Gives the object the passed GUID, or a new one when Guid.Empty is passed and the
        /// object has none yet.
        /// </summary>
        public void SetObjectGuid(object obj, Guid guid)
        {
            if (obj == null)
                return;
            if (guid == Guid.Empty)
            {
                if (mGuids.ContainsKey(obj))
                    return;
                guid = Guid.NewGuid();
            }
            InternalReplaceGuid(obj, guid);
        }

        /// <summary>Returns the GUID of the object; Guid.Empty when it has none.</summary>
        public Guid GetObjectGuid(object obj)
        {
            Guid guid;
            if (obj != null && mGuids.TryGetValue(obj, out guid))
                return guid;
            return Guid.Empty;
        }

        /// <summary>Returns the object that holds the GUID, or null.</summary>
        public object GetObjectFromGuid(Guid guid)
        {
            object obj;
            mObjects.TryGetValue(guid, out obj);
            return obj;
        }

        /// <summary>Binds the GUID to the object, replacing any earlier binding of either.</summary>
        public void InternalReplaceGuid(object obj, Guid guid)
        {
            if (obj == null || guid == Guid.Empty)
                return;
            RemoveObjectGuid(obj);
            object prev;
            if (mObjects.TryGetValue(guid, out prev))
                mGuids.Remove(prev);
            mGuids[obj] = guid;
            mObjects[guid] = obj;
        }

        public void RemoveObjectGuid(object obj)
        {
            Guid guid;
            if (obj == null || !mGuids.TryGetValue(obj, out guid))
                return;
            mGuids.Remove(obj);
            mObjects.Remove(guid);
        }

        public void ClearGuids()
        {
            mGuids.Clear();
            mObjects.Clear();
        }

        public int Count { get { return mGuids.Count; } }
    }
}

namespace MiviTro.Serialize
{
    /// <summary>Shows (true) or hides (false) a member in the engine's own property lists.</summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field | AttributeTargets.Method | AttributeTargets.Class)]
    public sealed class vdBrowsableAttribute : Attribute
    {
        readonly bool mBrowsable;

        public vdBrowsableAttribute(bool browsable)
        {
            mBrowsable = browsable;
        }

        public bool Browsable
        {
            get { return mBrowsable; }
        }
    }
}

namespace MiviTro.Serialize
{
    /// <summary>An object exported with a link (the URL of a figure).</summary>
    public interface IUrl
    {
        string URL { get; }
    }

    /// <summary>An object exported with a tooltip text.</summary>
    public interface IToolTip
    {
        string ToolTip { get; }
    }

    /// <summary>A layer as the renders and exporters see it.</summary>
    public interface IgrLayer
    {
        string Name { get; }
    }

    /// <summary>The layer table of a document as the renders and exporters see it.</summary>
    public interface IgrLayers : System.Collections.IEnumerable
    {
    }

    /// <summary>An object drawn on a layer.</summary>
    public interface ISupport_grLayer
    {
        IgrLayer Layer { get; }
    }

    /// <summary>
    /// A collection that the script writers (ExportScript, the JavaScript writer) write as an
    /// array of its items rather than as an object of its own.
    /// </summary>
    public interface IScriptSerializeArray : System.Collections.IEnumerable
    {
    }

    /// <summary>
    /// Handler of a <see cref="CustomizePropertyDescriptor"/>: reads, writes and shows the value of
    /// a property that the object type itself does not declare.
    /// </summary>
    public interface IExtraPropertyGetSetValue
    {
        object GetValue(CustomizePropertyDescriptor descriptor, object component);
        void SetValue(CustomizePropertyDescriptor descriptor, object component, object value);
        bool GetContextVisibility(CustomizePropertyDescriptor descriptor, object instance);
    }
}
