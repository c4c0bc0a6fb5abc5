namespace MiviTro.Professional.Serialize
{
    using System;
    using System.Text;
	using System.IO;
	using MiviTro.Geometry;
	using MiviTro.Professional.vdObjects;
	using MiviTro.Render;

	/// <summary>
	///  Provides the vdf files native writing engine.  
	/// </summary>
	public sealed class vdfWriter : BinaryWriter
    {
		private Encoding ecoASCII = new ASCIIEncoding();//currunt Winkodepage encoding
		private Encoding ecoUNICODE = new UnicodeEncoding();//Unicode Codepage
		private vdDocument mDocument;

        /// <summary>
        /// If the code page cannot be resolved, the current encoding is kept and the error is
        /// dropped.
        /// </summary>
        public void SetEncoding(short DrawingCodepage)
        {
            try
            {
                this.ecoASCII = Encoding.GetEncoding(grTextStyle.asWinCodePage(DrawingCodepage));
            }
            catch (Exception)
            {
            }
        }
        /// <summary>
		/// The explode dimension blocks variable is used when a dimension entity is saved in AutoCAD versions
		/// that don't support the dimension. Normaly in this case, the version saving the file
		/// (such as older AutoCAD versions), read a simple block and not a dimension. So this variable has to do with
		/// block-dimesion unsupported entity case.
		/// </summary>
		public bool ExplodeDimensions;
		
		/// <summary>
		/// Gets or sets the document.
		/// </summary>
		/// <value>Document</value>
		public vdDocument Document
		{
			get { return mDocument; }
			set { this.mDocument = value; }
		}
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="output">Stream output</param>
		public vdfWriter(Stream output): base(output)
        {
        }

		/// <summary>
		/// Writes the zero bytes.
		/// </summary>
		/// <param name="nbytes">Number of zero bytes</param>
		public void WriteZeroBytes(int nbytes)
        {
            for (int i = 0; i < nbytes; i++)
            {
                this.Write((byte)0);
            }
        }

        /// <summary>
        /// Writes the bytes.
        /// </summary>
        /// <param name="obj">Object</param>
        public void Write(Int32Array obj)
        {
            this.Write(obj.Count);
            foreach (int val in obj)
            {
                this.Write(val);
            }
        }
        /// <summary>
        /// Writes the bytes.
        /// </summary>
        /// <param name="obj">Object</param>
        public void Write(ByteArray obj)
        {
            this.Write(obj.Count);
            foreach (byte val in obj)
            {
                this.Write(val);
            }
        }
        /// <summary>
        /// Writes the double.
        /// </summary>
        /// <param name="obj">Object</param>
        public void Write(DoubleArray obj)
        {
            this.Write(obj.Count);
            foreach (double val in obj)
            {
                this.Write(val);
            }
        }
		/// <summary>
		/// Writes the points.
		/// </summary>
		/// <param name="obj">Obecjt</param>
		public void Write(gPoints obj)
        {
            this.Write(obj.Count);
            foreach (gPoint val in obj)
            {
                this.Write(val);
            }
        }

		/// <summary>
		/// Writes the point.
		/// </summary>
		/// <param name="obj">Point</param>
		public void Write(gPoint obj)
        {
            this.Write(obj.x);
            this.Write(obj.y);
            this.Write(obj.z);
        }

		/// <summary>
		/// Writes the vector.
		/// </summary>
		/// <param name="obj">Vector</param>
		public void Write(Vector obj)
        {
            this.Write(obj.x);
            this.Write(obj.y);
            this.Write(obj.z);
        }

		/// <summary>
		/// Writes the vertex.
		/// </summary>
		/// <param name="obj">Vertex obj</param>
		public void Write(Vertex obj)
        {
            this.Write(obj.x);
            this.Write(obj.y);
            this.Write(obj.z);
            this.Write(obj.Bulge);
        }
		/// <summary>
		/// Writes the vertexes.
		/// </summary>
		/// <param name="obj">Obj vertexes</param>
		public void Write(Vertexes obj)
        {
            // The count is cast to short to match ReadVertexesSHORT.
            this.Write((short)obj.Count);
            foreach (Vertex vertex in obj)
            {
                this.Write(vertex);
            }
        }
		/// <summary>
		/// Converts a string into A byteArray
		/// using the current winkodepage codepage
		/// </summary>
		/// <param name="str">String</param>
		/// <returns>A bytearray</returns>
		public ByteArray StringToANSIByteArray(string str)
        {
            return new ByteArray(str, this.ecoASCII);
        }
		/// <summary>
		/// Writes the double.
		/// </summary>
		/// <param name="obj">Object</param>
		/// <param name="count">Count</param>
		public void Write(DoubleArray obj, int count)
        {
            // Writes exactly count doubles: extra items are dropped and missing ones written as 0.
            int i = 0;

            while (i < count && i < obj.Count)
            {
                this.Write(obj[i]);
                i++;
            }
            while (i < count)
            {
                this.Write((double)0);
                i++;
            }
        }
		/// <summary>
		/// Writes the bytes.
		/// </summary>
		/// <param name="obj">Object.</param>
		/// <param name="count">Count.</param>
		public void Write(ByteArray obj, int count)
        {
            // Writes exactly count bytes: truncated or zero-padded.
            int i = 0;

            while (i < count && i < obj.Count)
            {
                this.Write(obj[i]);
                i++;
            }
            while (i < count)
            {
                this.Write((byte)0);
                i++;
            }
        }
		/// <summary>
		/// Writes the ANSI string.
		/// </summary>
		/// <param name="str">Str</param>
		/// <param name="numBytes">Bytes count</param>
		public void WriteAnsiString(string str, int numBytes)
        {
            // Fixed width field: the bytes are truncated or NUL-padded to numBytes, so a cut may
            // split a multi-byte character.
            ByteArray buffer = this.StringToANSIByteArray(str);
            while (buffer.Count > numBytes)
            {
                buffer.RemoveLast();
            }
            while (buffer.Count < numBytes)
            {
                buffer.AddItem(0);
            }
            foreach (byte val in buffer)
            {
                this.Write(val);
            }
        }
		/// <summary>
		/// Writes the UNICODE string.
		/// </summary>
		/// <param name="obj">Object</param>
		public void WriteUNICODEString(string obj)
        {
            // Bytes come from the code-page encoding and no 0xFFFF marker is written, so the
            // reader decodes this as a single-byte code-page string.
            byte[] buffer = this.ecoASCII.GetBytes(obj);
            int nBtyes = buffer.Length;

            // Length prefix mirrors the reader: one byte below 255, 0xFF plus ushort below 65534,
            // else 0xFF, 0xFFFF and a uint32. 65534 is skipped because the reader treats it as a
            // marker.
            if (nBtyes < 255)
                this.Write((byte)nBtyes);
            else if (nBtyes < 65534)
            {
                this.Write((byte)255);
                this.Write((ushort)nBtyes);
            }
            else
            {
                this.Write((byte)255);
                this.Write((ushort)65535);
                this.Write((uint)nBtyes);
            }
            // Only the raw bytes are written, with no terminator.
            this.Write(buffer);
        }
    }
}
