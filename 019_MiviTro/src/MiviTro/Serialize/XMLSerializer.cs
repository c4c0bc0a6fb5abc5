namespace MiviTro.Serialize
{
    public class XMLSerializer : MemorySerializer
    {

        #region Methods

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="filename">The FileName to write to</param>
        public XMLSerializer(string filename, int CompressionMethod)
            : base(filename, CompressionMethod)
        {
        }

        #endregion
    }

}
