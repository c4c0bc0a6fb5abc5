namespace MiviTro.Professional.vdObjects
{
    public sealed partial class vdDocument
    {
        readonly object mSyncRoot = new object();

        /// <summary>The object the file converters lock while they read or write the document.</summary>
        public object SyncRoot
        {
            get { return mSyncRoot; }
        }
    }
}
