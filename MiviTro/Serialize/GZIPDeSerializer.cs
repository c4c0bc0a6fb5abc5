/*
 * Reads a serialized stream from a file or from a caller's stream, unpacking it when it starts
 * with the gzip signature. Each constructor hands its stream to SelectStream. SelectStream sniffs
 * the header through GetStream and passes the plain or decompressing stream to CreateXml, and Read
 * from the base class then parses it. Close closes only the stream opened by the filename
 * constructor.
 */
using System;
using System.IO;
using System.IO.Compression;
using ICSharpCode.SharpZipLib.GZip;

namespace MiviTro.Serialize
{
    public class GZIPDeSerializer : FileDeSerializer
    {
        #region Variables

        Stream objStream;
        bool close_objStream;
        #endregion

        #region Methods

        Stream GetStream()
        {
            if (objStream == null)
                return objStream;

           

            // The header is peeked and the position restored, so the source must be seekable; a
            // stream shorter than the header leaves zeros in head and is read as plain XML.
            long position = objStream.Position;
            objStream.Seek(0, SeekOrigin.Begin);
            byte[] head = new byte[10];
            objStream.Read(head, 0, head.Length);
            objStream.Seek(position, SeekOrigin.Begin);
            if (head[0] != 0x1F || head[1] != 0x8B)
                return objStream;

            Stream stream = null;
            // A 255 in byte 9 of the header selects the SharpZipLib reader; any other value
            // selects the framework GZipStream.
            if(head[9] == 255)
                stream = new GZipInputStream(objStream);
            else 
                stream = new GZipStream(objStream, CompressionMode.Decompress);
            
            return stream as Stream;
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="filename">The FileName to read from</param>
        public GZIPDeSerializer(string filename, Serialize.Activator activator)
            : base(filename, activator)
        {
            objStream = null;
            // A missing file leaves no XmlReader, so Read returns null instead of throwing.
            if (!File.Exists(FileName))
                return;
            objStream = new FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.Read, MiviTro.Serialize.Serializer.StreamBufferSize);
            SelectStream(objStream);
            close_objStream = true;

        }
        /// <param name="filename"></param>
        public GZIPDeSerializer(string filename, Serialize.Activator activator, Stream stream)
            : base(filename, activator)
        {
            objStream = null;
            // The file only has to exist; data comes from the given stream, which close_objStream
            // leaves unowned, so Close does not close it.
            if (!File.Exists(FileName))
                return;
            SelectStream(stream);
        }
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="stream">The stream to read from</param>
        public GZIPDeSerializer(Stream stream, Serialize.Activator activator)
            : base(null, activator)
        {
            SelectStream(stream);
        }
        void SelectStream(Stream stream)
        {
            objStream = stream;
            Stream mystream = GetStream();
         
            CreateXml(mystream);
        }
        /// <summary>
        /// Destructor
        /// </summary>
        public override void Close()
        {
            base.Close();
           if (close_objStream) objStream.Close();
        }


        #endregion
    }
}
