namespace MiviTro.Professional.vdObjects
{
    using MiviTro.Serialize;

    public abstract partial class vdObject
    {
        /// <summary>
        /// True when the object is marked deleted. Only objects that can be deleted (IvdDeleted:
        /// the primaries) carry the mark; any other object is never deleted.
        /// </summary>
        public bool Deleted
        {
            get
            {
                IvdDeleted d = this as IvdDeleted;
                return d != null && d.Deleted;
            }
        }
    }
}
