using System;
using System.IO;
using System.IO.Compression;
using System.Collections.Generic;
using ICSharpCode.SharpZipLib.GZip;

namespace MiviTro.Serialize
{
    /// <summary>
    /// Class for reading entities in a Stream/File
    /// </summary>
    public abstract class DeSerializer : BaseObject
    {
        /// <summary>
        /// Handler raised when an object is added to the handle table
        /// </summary>
        public delegate void AddObjectHandleToTableEventHandler(object sender, object objToadd,ulong id);

        #region Variables

        Dictionary<ulong, object> mHandleTable = new Dictionary<ulong, object>();
        bool mContainsLargeRangeCharacters;
        bool mRecoverMode;
        bool mEND_DOC ;
        bool mSTART_DOC ;
        Object  mFirstObjectRecord;
        vdGuidTable mHandleTableGuid;
        Serialize.Activator m_Activator;
        #endregion
        #region Properties

        /// <summary>
        /// contains Large Range Characters (If true, unicode characters shrink)
        /// </summary>
        public bool ContainsLargeRangeCharacters
        {
            get { return mContainsLargeRangeCharacters; }
            set { mContainsLargeRangeCharacters = value; }
            }

        /// <summary>
        /// RecoverMode
        /// </summary>
        public bool RecoverMode
        {
            get { return mRecoverMode; }
            set { mRecoverMode = value; }
        }


        /// <summary>
        /// Version property for this Serializer
        /// </summary>
        public string version
        {
            get
            {
                if (actiVator != null)
                    return actiVator.version;
                return "0.0.0.0";
            }
        }
        public event AddObjectHandleToTableEventHandler OnAddObjectHandleToTable;

        /// <summary>
        /// is the StartDocument probably seen already
        /// </summary>
        public bool START_DOC
        {
            get { return mSTART_DOC; }
            set { mSTART_DOC = value; }
        }
        /// <summary>
        /// True if ther is an incomplete Stream deserializing
        /// </summary>
        public bool END_DOC
        {
            get { return mEND_DOC; }
            set { mEND_DOC = value; }
        }

        /// <summary>
        /// gets or sets the first object of thr object Stream .
        /// used for Handle reading.
        /// </summary>
        public virtual object FirstObjectRecord
        {
            get
            {
                return mFirstObjectRecord;
            }
            set
            {
                mFirstObjectRecord = value;
            }
        }
        public vdGuidTable HandleTableGuid
        {
            get { return mHandleTableGuid; }
            set { mHandleTableGuid = value; }
        }

        public Serialize.Activator actiVator
        {
            get { return m_Activator; }
            set { m_Activator = value; }
        }
        #endregion
        #region Methods

        /// <summary>
        /// Constructor
        /// </summary>
        public DeSerializer(Activator activator)
        {
            m_Activator = activator;
        }
        public virtual void Close()
        {
            mHandleTable.Clear();
        }

        public override void Dispose()
        {
            Close();
            base.Dispose();
            mFirstObjectRecord = null;
        }
        /// <summary>
        /// Destructor
        /// </summary>
        ~DeSerializer()
        {
            Dispose();
        }

        /// <summary>
        /// Gets the objects from the Stream
        /// </summary>
        /// <returns></returns>
        public virtual object[] Read()
        {
            return null;
        }

        /// <summary>
        /// Gets the xmlstatus of incomplete open
        /// </summary>
        /// <returns></returns>
        public virtual string IncompleteOpenStatus
        {
            get 
            {
                return null;
            }
        }

        /// <summary>
        /// Find the object wiith the id
        /// </summary>
        /// <param name="id">the id of the object to return</param>
        /// <param name="objtype">typeof object (null for don't care)</param>
        /// <returns></returns>
        internal object FindObjectHandle(ulong id, Type objtype)
        {
            if (id == 0)
                return null;
            object val = null;
            mHandleTable.TryGetValue(id, out val);
            if (objtype != null && val != null && val.GetType() != objtype)
                throw new Exception("Deserializer handle error!!");
            return val;
        }
        internal void AddObjectHandleToTable(object obj)
        {
            if (obj == null)
                return;
            if (!(obj is IVDHandle))
                return;
            ulong id = (obj as IVDHandle).HandleId;
            if (id != 0)
            {
                if (mHandleTable.ContainsKey(id))
                    return;
                mHandleTable.Add(id, obj);
            }

            if(OnAddObjectHandleToTable!=null)
                 OnAddObjectHandleToTable(this, obj,id);

        }

        /// <summary>
        /// Add Reference object
        /// </summary>
        /// <param name="obj"></param>
        public void AddReferenceObject(object obj)
        {
            if (obj == null)
                return;
            if (!(obj is IVDHandle))
                return;
            ulong id = (obj as IVDHandle).HandleId;
            if (id == 0)
                return;
            if (mHandleTable.ContainsKey(id))
                return;
            mHandleTable.Add(id, obj);
        }
        /// <param name="handleId"></param>
        /// <returns></returns>
        public object getObjectFromHandle(ulong handleId)
        {
            if (!mHandleTable.ContainsKey(handleId))
                return null;

            return mHandleTable[handleId];
     
        }

        #endregion
    }
}
