/*
 * Reads an uncompressed serialized file, or a caller's stream, through MemoryDeSerializer's XML
 * reader, and requires that the named file exists.
 */
using System;
using System.IO;

namespace MiviTro.Serialize
{
    public class XMLDeSerializer : FileDeSerializer
    {
        #region Variables

        FileStream objStream;

        #endregion

        #region Methods


        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="filename">The FileName to read from</param>
        public XMLDeSerializer(string filename, Serialize.Activator activator)
            : base(filename, activator)
        {
            // A missing file throws instead of leaving an empty reader.
            if (!File.Exists(FileName))
                throw new FileNotFoundException("XMLReader error.");
            objStream = new FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.Read, MiviTro.Serialize.Serializer.StreamBufferSize);
            CreateXml(objStream);
        }
        /// <param name="filename"></param>
        public XMLDeSerializer(string filename, Serialize.Activator activator, Stream stream)
            : base(filename, activator)
        {
            // The file is only checked; data comes from the given stream, which objStream does not
            // track, so Close leaves it open.
            if (!File.Exists(FileName))
                throw new FileNotFoundException("XMLReader error.");
            CreateXml(stream);
        }
        /// <summary>
        /// Destructor
        /// </summary>
        public override void Close()
        {
            // The XmlReader is closed before the file stream it reads from.
            base.Close();
            if (objStream != null)
                objStream.Close();
        }


        #endregion
    }
}
