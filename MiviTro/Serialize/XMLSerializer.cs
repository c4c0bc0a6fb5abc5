namespace MiviTro.Serialize
{
    public class XMLSerializer : MemorySerializer
    {

        #region Methods

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="filename">The FileName to write to</param>
        /// <summary>
        /// Writes an uncompressed XML file.
        /// </summary>
        public XMLSerializer(string filename)
            : this(filename, 0)
        {
        }

        public XMLSerializer(string filename, int CompressionMethod)
            : base(filename, CompressionMethod)
        {
        }

        #endregion
    }

}
