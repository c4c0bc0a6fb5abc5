using System;

namespace MiviTro.Serialize
{
    /// <summary>
    /// capsules XMLWriter for serialize entities in a file
    /// </summary>
    public abstract class FileDeSerializer : MemoryDeSerializer
    {
        #region Variables

        string m_filename;

        #endregion
        #region Methods

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="filename">The FileName to read from</param>
        public FileDeSerializer(string filename, Serialize.Activator activator)
            : base(activator)
        {
            m_filename = filename;
        }

        /// <summary>
        /// Destructor
        /// </summary>
        public override void Close()
        {
            base.Close();
        }
        /// <summary>
        /// Gets the filename
        /// </summary>
        public string FileName
        {
            get { return m_filename; }
        }


        #endregion
    }
}
