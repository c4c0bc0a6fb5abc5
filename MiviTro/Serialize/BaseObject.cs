using System;

namespace MiviTro.Serialize
{
    /// <summary>
    /// Root of the engine's serializable classes.
    /// </summary>
    [System.Xml.Serialization.XmlType(TypeName = "BaseObject_Serialize")]
    public abstract class BaseObject : IDisposable
    {
        static int mLastId = 0;
        readonly int mId = System.Threading.Interlocked.Increment(ref mLastId);

        public BaseObject()
        {
        }

        /// <summary>
        /// A number that tells this object apart from every other object in memory (the key the
        /// collections index their items by); it is not saved.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        [System.Xml.Serialization.XmlIgnore]
        public int Id
        {
            get { return mId; }
        }

        /// <summary>Releases what the object holds. Derived classes call the base last.</summary>
        public virtual void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
