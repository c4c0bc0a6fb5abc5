namespace MiviTro.Professional.Serialize
{
    using System;
    using System.Text;
    using System.IO;
    using MiviTro.Geometry;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdPrimaries;

     
    /// <summary>
    /// Provides the vdf files native reading engine.  
    /// </summary>
    public sealed class vdfReader: BinaryReader
    {
        private vdDocument mDocument;

        /// <summary>
        /// Gets a structure add memory size.
        /// </summary>
        /// <param name="SizeofStructBytes">Size of the StructBytes.</param>
		/// <param name="addbytes">Number of bytes to add in memory</param>
		/// <returns>A number of bytes </returns>
        public static int GetStructAddMemSize(int SizeofStructBytes, ref int addbytes)
        {
            // Rounds up to a multiple of 8; e.g. 13 gives 16 with addbytes 3, and 16 gives 16 with
            // addbytes 0.
            int actualsize = (SizeofStructBytes + 7) / 8 * 8;
            addbytes = actualsize - SizeofStructBytes;
            return actualsize;
        }

		private Encoding ecoASCII = new ASCIIEncoding();
		private Encoding ecoUNICODE = new UnicodeEncoding();

        /// <summary>
        /// If the code page cannot be resolved, the current single-byte encoding is kept and the
        /// error is dropped.
        /// </summary>
        public void SetEncoding(short DrawingCodepage)
        {
            try
            {
                this.ecoASCII = Encoding.GetEncoding(MiviTro.Render.grTextStyle.asWinCodePage(DrawingCodepage));
            }
            catch (Exception)
            {
            }
        }

       

        public static string ConvertString(string str)
        {
            return MiviTro.Serialize.Activator.ConvertString(str);
        }

		 /// <summary>
		 /// Constructor
		 /// </summary>
		 /// <param name="input">Stream input</param>
        public vdfReader(Stream input):base(input)
        {
        }

        /// <summary>
        /// Gets or sets the document.
        /// </summary>
        /// <value>Document</value>
        public vdDocument Document
        {
            get { return this.mDocument; }
            set { this.mDocument = value; }
        }

        /// <summary>
        /// Reads the bytes.
        /// </summary>
        /// <returns>An Int32Array</returns>
        public Int32Array ReadInt32Array()
        {
            Int32Array items = new Int32Array();
            // Count prefix is Int32; a negative count reads nothing.
            int count = this.ReadInt32();
            for (int i = 0; i < count; i++)
            {
                items.AddItem(this.ReadInt32());
            }

            return items;
        }
        /// <summary>
        /// Reads the bytes.
        /// </summary>
        /// <returns>A ByteArray</returns>
        public ByteArray ReadByteArray()
        {
            ByteArray items = new ByteArray();
            int count = this.ReadInt32();
            for (int i = 0; i < count; i++)
            {
                items.AddItem(this.ReadByte());
            }

            return items;
        }
        /// <summary>
        /// Reads the double.
        /// </summary>
		/// <param name="count">Items count</param>
		/// <returns>A DoubleArray</returns>
        public DoubleArray ReadDoubleArray(int count)
        {
            DoubleArray items = new DoubleArray();
            for (int i = 0; i < count; i++)
            {
                items.Add(this.ReadDouble());
            }

            return items;
        }
        /// <summary>
        /// Reads the points.
        /// </summary>
        /// <returns>gPoints</returns>
        public gPoints ReadPointsInt32()
        {
            gPoints items = new gPoints();
            int count = this.ReadInt32();
            for (int i = 0; i < count; i++)
            {
                items.Add(this.ReadPoint());
            }

            return items;
        }
        /// <summary>
        /// Reads the point.
        /// </summary>
        /// <returns>A gPoint</returns>
        public gPoint ReadPoint()
        {
            gPoint point = new gPoint();
            point.x = this.ReadDouble();
            point.y = this.ReadDouble();
            point.z = this.ReadDouble();

            return point;
        }

        /// <summary>
        /// Reads the vector.
        /// </summary>
        /// <returns>Vector</returns>
        public Vector ReadVector()
        {
            Vector point = new Vector();
            point.x = this.ReadDouble();
            point.y = this.ReadDouble();
            point.z = this.ReadDouble();
            return point;
        }

        /// <summary>
        /// Reads a vertex. This vertex has same order as AutoCAD.
        /// A vertex has: x,y,z, bulge.
        /// </summary>
        /// <returns>Vertex</returns>
        public Vertex ReadVertex()
        {
            Vertex vertex = new Vertex();
            vertex.x = this.ReadDouble();
            vertex.y = this.ReadDouble();
            vertex.z = this.ReadDouble();
            vertex.Bulge = this.ReadDouble();
            return vertex;
        }
        /// <summary>
        /// Reads a vertex array
        /// Reads first a short integer as the number of nodes following.
        /// </summary>
        /// <returns>Vertexes</returns>
        public Vertexes ReadVertexesSHORT()
        {
            Vertexes items = new Vertexes();
            // Count prefix is Int16, matching the short written by vdfWriter.Write(Vertexes), so
            // at most 32767 vertices.
            short count = this.ReadInt16();
            for (int i = 0; i < count; i++)
            {
                items.Add(this.ReadVertex());
            }
            return items;
        }

		/// <summary>
		/// AfxReadStringLength
		/// </summary>
		/// <returns>A long value</returns>
		private uint _AfxReadStringLength()
        {
            // Length prefix: one byte below 0xFF; otherwise a ushort follows. 0xFFFE is a marker
            // returned as 0xFFFF, and 0xFFFF means a uint32 length follows.
            byte n = this.ReadByte();

            if (n < 0xff)
            {
                return n;
            }

            ushort wCharCount = this.ReadUInt16();

            if (wCharCount == 0xfffe)
            {
                return 0xffff;
            }

            if (wCharCount == 0xffff)
            {
                return (uint)this.ReadUInt32();
            }
            else
            {
                return wCharCount;
            }
        }
		/// <summary>
		/// Reads A ASCII string
		/// </summary>
		/// <param name="nchars">Length in chars</param>
		/// <returns>A string</returns>
		public string ReadASCIIChars(int nchars)
        {
            byte[] buffer = this.ReadBytes(nchars);
            string str = ecoASCII.GetString(buffer, 0, buffer.Length);
            // Text is cut at the first NUL, so padding in fixed-width fields is dropped.
            int k = str.IndexOf('\0');
            if (k >= 0)
            {
                str = str.Substring(0, k);
            }
            return str;
        }
		/// <summary>
		/// Reads A string
		/// </summary>
		/// <returns>A string</returns>
		public string ReadVDFString()
		{
			string s = "";
			uint nNewLen;
			uint nBytes = 1;    // default to ASCII
			Encoding ecoToUse = ecoASCII;
			nNewLen = _AfxReadStringLength();

			// 0xFFFF marks a UTF-16 string; the real length follows as a second prefix, counted in
			// characters.
			if (nNewLen == 0xffff)
			{
				nBytes = 1 - nBytes;
				nNewLen = _AfxReadStringLength();
				ecoToUse = ecoUNICODE;
			}

			uint nNewLenBytes = nNewLen;
			// For UTF-16 nBytes is 0, so the byte count doubles; e.g. 5 chars read 10 bytes. For
			// ASCII it stays the char count.
			nNewLenBytes += nNewLenBytes * (1 - nBytes);

			if (nNewLen != 0)
			{
				// A zero length reads nothing and gives an empty string.
				byte[] buffer = this.ReadBytes((int)nNewLenBytes);
				s = ecoToUse.GetString(buffer, 0, buffer.Length);
				int k = s.IndexOf('\0');
				if (k >= 0)
				{
					s = s.Substring(0, k);
				}
			}
			s = ConvertString(s);
			return s;
		}
    }
}
