namespace MiviTro.Professional.ActionUtilities
{
    /// <summary>
    /// The result of comparing one object of a document with the objects of another (see
    /// CompareDocuments): the status and the object it was matched with.
    /// </summary>
    internal class ObjectCompareStatus
    {
        public enum CompareStatusFlags
        {
            /// <summary>No matching object was found.</summary>
            Empty = 0,
            /// <summary>An equal object was found.</summary>
            Same = 1,
            /// <summary>An object of the same identity with other values was found.</summary>
            Different = 2,
            /// <summary>The object can not be compared.</summary>
            Incomparable = 3,
        }

        public CompareStatusFlags mStatus = CompareStatusFlags.Empty;
        /// <summary>The object that was compared.</summary>
        public object sourceobject;
        /// <summary>The object of the other document it was matched with; null when none.</summary>
        public object withobject;

        public CompareStatusFlags Status
        {
            get { return mStatus; }
        }

        /// <summary>True when the compared object is marked deleted.</summary>
        public bool IsDeleted
        {
            get
            {
                MiviTro.Serialize.IvdDeleted d = sourceobject as MiviTro.Serialize.IvdDeleted;
                return d != null && d.Deleted;
            }
        }

        /// <summary>True when no matching object was found.</summary>
        public bool IsEmpty
        {
            get { return mStatus == CompareStatusFlags.Empty; }
        }
    }
}
