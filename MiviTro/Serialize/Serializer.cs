/*
 * Base of the writers: it owns the output stream, optional gzip compression, number formatting and
 * the handle table that lets an object be written once and referenced afterwards. The constructors
 * choose a file or memory stream and wrap it for compression. Subclasses override WriteBegin,
 * Serialize, WriteEnd, Flush and Close to produce the format, and call ContainsObject and
 * AddObjectToArray from Serialize, with OnModifyHandle deciding duplicate and zero handles.
 * ToMemoryStream hands back a copy of in-memory output.
 */
using System;
using System.IO;
using System.IO.Compression;
using System.Collections.Generic;
using System.Xml;
using ICSharpCode.SharpZipLib.GZip;

namespace MiviTro.Serialize
{
    /// <summary>
    /// The Class for Writing a MiviTro Object to a Stream
    /// </summary>
    public abstract class Serializer : BaseObject, System.IDisposable
    {
        #region Variables

        vdExportFlagsEnum mvdExportFlags = vdExportFlagsEnum.UseStreamedArrays;
        /// <summary>
        /// Buffer size for the file streams opened here and by the file deserializers.
        /// </summary>
        internal static int StreamBufferSize = 4096;
        /// <summary>
        /// details the vdExportFlags. Default UseStreamedArrays.
        /// </summary>
        public vdExportFlagsEnum vdExportFlags
        {
            get { return mvdExportFlags; }
            set { mvdExportFlags = value; }
        }

        bool mContainsLargeRangeCharacters;
        /// <summary>
        /// contains Large Range Characters (If true, unicode characters shrink)
        /// </summary>
        public bool ContainsLargeRangeCharacters
        {
            get { return mContainsLargeRangeCharacters; }
            set { mContainsLargeRangeCharacters = value; }
        }

        /// <summary>
        /// Trimming uses one character set at a time: first all trailing zeros, then a trailing
        /// dot.
        /// </summary>
        static char[] trimzeros = new char[] { '0' };
        static char[] trimzerosdot = new char[] { '.' };
        public static string DoubleToString(double value, string format)
        {
            // Only text containing '.' and no exponent is trimmed, so integers keep their zeros
            // and exponent digits stay intact. For example, 2.5 with '0.00000000' gives 2.50000000
            // and then 2.5, and 3.0 becomes '3.' and then 3. If the number format uses another
            // decimal separator, nothing is trimmed.
            string vald = value.ToString(format, Activator.GetNumberFormat());
            if (!vald.Contains("."))
                return vald;
            if (vald.Contains("E"))
                return vald;
            vald = vald.TrimEnd(trimzeros);
            vald = vald.TrimEnd(trimzerosdot);
            return vald;
        }
        public static string FloatToString(float value, string format)
        {
            // Same trimming rules as DoubleToString, applied to a float.
            string valf = value.ToString(format, Activator.GetNumberFormat());
            if (!valf.Contains("."))
                return valf;
            if (valf.Contains("E"))
                return valf;
            valf = valf.TrimEnd(trimzeros);
            valf = valf.TrimEnd(trimzerosdot);
            return valf;
        }
        int mDoublePrecision = 8;
        string mDoublePrecisionFormat="0.00000000";


        /// <summary>
        /// Raised on a duplicate or zero handle; a handler that sets modify to true prevents the
        /// exception.
        /// </summary>
        public event ModifyHandleEventHandler OnModifyHandle;

        public string DoublePrecisionFormat
        {
            get { return mDoublePrecisionFormat; }
        }
        public int DoublePrecision
        {
            get { return mDoublePrecision; }
            set
            {
                // Clamped to 2 through 17. Above 15 the round-trip 'R' format is used, otherwise a
                // fixed pattern: 4 gives '0.0000', and 0 becomes 2, giving '0.00'.
                mDoublePrecision = Math.Max(value, 2);
                mDoublePrecision = Math.Min(17, mDoublePrecision);
                mDoublePrecision = Math.Max(0, mDoublePrecision);
                    if(mDoublePrecision>15)
                        mDoublePrecisionFormat="R";
                    else 
                        mDoublePrecisionFormat=string.Format("0.{0}",new string('0',mDoublePrecision));
            }
        }
        /// <summary>
        /// Gets the stream to write to.
        /// </summary>
        public Stream Stream
        {
            get { return mStream; }
        }

        #endregion

        #region Methods


        /// <summary>
        /// Constructor
        /// </summary>
        public Serializer()
            : this(null, 0)
        {
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="stream">The stream to write to.</param>
        public Serializer(Stream stream)
        {
            mStream = stream;
            // A null stream falls back to an in-memory stream, so Stream is never null after this
            // constructor.
            if (mStream == null)
                mStream = new MemoryStream();
 
        }

        Dictionary<ulong,object> mHandleTable = new Dictionary<ulong, object>();

        Stream mStream;
        // The stream under a compressing stream (SharpZipLib's GZipOutputStream does not expose it).
        Stream mBaseStream;
        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="filename">The filename to write to.</param>
        public Serializer(string filename, int CompressionMethod)
        {
            // FileMode.Create overwrites an existing file.
            if (filename != null)
                mStream = new FileStream(filename, FileMode.Create, FileAccess.ReadWrite, FileShare.Read, StreamBufferSize);
            else
                mStream = new MemoryStream();
            // CompressionMethod 0 writes plain output, 2 wraps it in SharpZipLib's
            // GZipOutputStream, and any other value in the framework GZipStream; the unwrapped
            // stream is kept in mBaseStream.
            if (CompressionMethod != 0)
            {
                Stream stream_new = null;
                mBaseStream = mStream;
                if(CompressionMethod == 2)
                    stream_new = new GZipOutputStream(mStream);
                else                
                     stream_new = new GZipStream(mStream, CompressionMode.Compress);
                mStream = stream_new as Stream;             
            }
        }

        /// <returns></returns>
        public MemoryStream ToMemoryStream()
        {
            MemoryStream memstream = null;
            // Uncompressed memory output is rewound and copied without closing; nothing is flushed
            // here, so buffered subclass output must be flushed first.
            if (mStream is MemoryStream)
            {
                mStream.Position = 0;
                memstream = mStream as MemoryStream;
            }
            else if (mStream is GZipOutputStream)
            {
                // Compressed output is closed first so the gzip data is complete;
                // MemoryStream.ToArray still works after the stream is closed.
                memstream = mBaseStream as MemoryStream;
                Close();
            }
            else if (mStream is GZipStream)
            {
                memstream = (mStream as GZipStream).BaseStream as MemoryStream;
                Close();
            }
            if (memstream != null)
            {
                // The result is a separate copy positioned at 0; output written to a file yields
                // null.
                MemoryStream Outs = new MemoryStream();
                var buffer = memstream.ToArray();
                Outs.Write(buffer, 0, buffer.Length);
                Outs.Seek(0, SeekOrigin.Begin);
                return Outs;
            }
            return null;
        }
        /// <summary>
        /// Flushes the XmlTextWriter
        /// </summary>
        public virtual void Flush()
        {
            if (mStream != null)
                mStream.Flush();
        }
        /// <summary>
        /// Closes the XmlTextWriter
        /// </summary>
        public virtual void Close()
        {
            if (mStream != null)
                mStream.Close();
        }
        vdGuidTable mHandleTableGuid;
        public vdGuidTable HandleTableGuid
        {
            get {return mHandleTableGuid;}
            set{mHandleTableGuid = value;}
        }
        Serialize.Activator m_Activator;
        public Serialize.Activator actiVator
        {
            get { return m_Activator; }
        }
        /// <summary>
        /// Writes the Begin of the document
        /// </summary>
        public virtual void WriteBegin(Serialize.Activator activator)
        {
            // Subclasses call this first so actiVator is set before they write.
            m_Activator = activator;
        }
        /// <summary>
        /// Writes the End of the document
        /// </summary>
        /// <summary>Begins a stream that carries no type table.</summary>
        public void WriteBegin()
        {
            WriteBegin(null);
        }
        /// <summary>Writes an object with no field name (a top-level record).</summary>
        public void Serialize(object value)
        {
            Serialize(value, null);
        }
        public virtual void WriteEnd()
        {
        }

        /// <summary>
        /// Serializes the object
        /// </summary>
        /// <param name="value"></param>
        /// <param name="fieldName"></param>
        public virtual void Serialize(object value, string fieldName)
        {
        }
        /// <summary>
        /// Returns true only when this same instance is already registered under id. A different
        /// instance with that id raises OnModifyHandle with the duplicate reason, then throws
        /// unless the handler set modify; in that case it returns false so the caller writes the
        /// object in full.
        /// </summary>
        internal bool ContainsObject(ulong id, object obj)
        {
            if (id == 0)
                return false;

            bool ContainsObject = mHandleTable.ContainsKey(id);
            if (!ContainsObject)
                return false;
            object objfound = mHandleTable[id];
            if (objfound != obj)
            {
                bool modify = false;
                if (OnModifyHandle != null)
                    OnModifyHandle(this, objfound, obj, id, ModifyHandlereason.Dublicate,ref modify);
                if (!modify)
                    throw new Exception("Duplicate handle!!!");
                return false;
            }

            return ContainsObject;
        }

        internal void AddObjectToArray(object obj, ulong id)
        {
            // A zero handle throws unless OnModifyHandle sets modify; the object is then
            // registered under 0 like any other id.
            if (id == 0)
            {
                bool modify = false;
                if (OnModifyHandle != null)
                    OnModifyHandle(this, null, obj, id, ModifyHandlereason.IsZero, ref modify);
                if (!modify)
                    throw new Exception("Serializing an object with Handle = 0");
            }
            // The first object registered under an id is kept, and later ones are ignored.
            if (mHandleTable.ContainsKey(id))
                return;
            mHandleTable.Add(id, obj);

        }
        /// <param name="obj"></param>
        public void AddReferenceObject( object obj)
        {
            // Pre-registers an object so named fields pointing at it are written as H references
            // and the object itself is never written; the reading side can register the same
            // object with DeSerializer.AddReferenceObject. Null, handle-less and zero-handle
            // objects, and ids already present, are ignored.
            if (obj == null)
                return;
            if (!(obj is IVDHandle))
                return;
            ulong id = (obj as IVDHandle).HandleId;
            if (id == 0)
                return;
            if (mHandleTable.ContainsKey(id))
                return;
            mHandleTable.Add(id, obj);
        }
        /// <param name="obj"></param>
        public  bool ContainsObject(IVDHandle obj)
        {
            if (obj == null)
                return false;
            // Checks only the id, not whether the same instance is stored.
            return mHandleTable.ContainsKey(obj.HandleId);
        }

        #endregion

        /// <summary>
        /// Destructor
        /// </summary>
        public override void Dispose()
        {
            // Close is virtual, so a subclass's Close runs here too.
            Close();
            base.Dispose();
        }

        /// <summary>
        /// Destructor
        /// </summary>
        ~Serializer()
        {
             // The finalizer does not call Close, so the stream is closed only through Close or
             // Dispose.
             base.Dispose();
        }

    }
}
