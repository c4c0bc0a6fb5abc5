/*
 * Writes objects as XML to the base Serializer's stream, in the layout MemoryDeSerializer reads
 * back. A document is WriteBegin, any number of Serialize calls and WriteEnd, followed by Flush or
 * Close. WriteBegin opens a Begin element and writes the Activator type table. Serialize writes
 * each value as an O (object with nested content), H (reference to an object already written) or P
 * (plain value) element with F, T and V attributes. WriteEnd appends an end marker and closes
 * Begin, and the handle table in Serializer decides when an object is written in full or only by
 * reference.
 */
using System;
using System.IO;
using System.Xml;
using System.Drawing;
using System.Reflection;

namespace MiviTro.Serialize
{
    /// <summary>
    /// capsules XMLWriter for serialize entities in a file
    /// </summary>
    public class MemorySerializer : Serializer
    {
        #region Variables
        /// <summary>
        /// Written last by WriteEnd; the reader stops when it reads this value back.
        /// </summary>
        internal static readonly string EndOfMiviTroStream = "EndOfMiviTroStream";
        XmlWriter m_XmlWriter;
        #endregion

        #region Methods
        void Init()
        {
            XmlWriterSettings writersettings = new XmlWriterSettings();
            writersettings.Reset();
            writersettings.CheckCharacters = false;
		    
            // Created over Stream, which may already be a compressing stream chosen by the base
            // constructor; with CheckCharacters off, text outside XML's allowed characters does
            // not raise an exception.
            m_XmlWriter = XmlWriter.Create(Stream,writersettings);
        }
        internal MemorySerializer( string filename, int CompressionMethod):base(filename,CompressionMethod)
        {
            Init();
       }

        public MemorySerializer(Stream stream)
            : base(stream)
        {
            Init();
        }
        /// <summary>
        /// Constructor
        /// </summary>
        public MemorySerializer(int CompressionMethod)
            : base(null,CompressionMethod)
        {
            Init();
        }

        /// <summary>
        /// Writes a start element
        /// </summary>
        private void WriteStartElement(string str)
        {
            m_XmlWriter.WriteStartElement(str);
        }
        /// <summary>
        /// Writes a string attribute
        /// </summary>
        private void WriteAttributeString(string attribute, string value)
        {
            m_XmlWriter.WriteAttributeString(attribute, value);
        }
        /// <summary>
        /// Writes an end of element
        /// </summary>
        private void WriteEndElement()
        {
            m_XmlWriter.WriteEndElement();
        }
        /// <summary>
        /// Writes the start of the document
        /// </summary>
        public override void WriteBegin(Serialize.Activator activator)
        {
            base.WriteBegin(activator);
            // Begin stays open until WriteEnd, so every top-level record lands inside it.
            WriteStartElement("Begin");
            if (activator != null)
            {
                MiviTro.Serialize.Activator m_Activator = activator;
                WriteStartElement("Activator");
                // The activator's own properties are written first, then one T element without
                // content per registered type.
                m_Activator.Serialize(this as MiviTro.Serialize.Serializer);
                string[] types;
                string[] typesfull;
                string[] dlls;
                int typecount = m_Activator.getTypes(out types, out typesfull, out dlls);
                for (int i = 0; i < typecount; i++)
                {
                    string type = types[i];
                    string typef = typesfull[i];
                    string dll = dlls[i];
                    WriteStartElement("T");
                    WriteAttributeString("type", type);
                    WriteAttributeString("typefull", typef);
                    WriteAttributeString("dll", dll);
                    WriteEndElement();
                }
                WriteEndElement();
            }
        }
        /// <summary>
        /// Writes the end of the document
        /// </summary>
        public override void WriteEnd()
        {
            // Written with no field name, so it becomes a top-level P element after all records.
            Serialize(EndOfMiviTroStream, null);
            WriteEndElement();
        }
        /// <summary>
        /// Flush the stream
        /// </summary>
        public override void Flush()
        {
            m_XmlWriter.Flush();
            base.Flush();
        }

        /// <summary>
        /// Destructor
        /// </summary>
        public override void Close()
        {
            // XmlWriterSettings.CloseOutput defaults to false, so base.Close is still needed to
            // close the stream; closing the writer first pushes its buffered XML into that stream.
            if (m_XmlWriter != null)
                m_XmlWriter.Close();
            m_XmlWriter = null;
            base.Close();
        }

        /// <summary>
        /// Writes an IVDSerialise to the XmlTextWriter
        /// </summary>
        /// <param name="value"></param>
        /// <param name="_fieldName"></param>
        /// <remarks>included also on runtime</remarks>
        public override void Serialize(object value, string _fieldName)
        {
            string strFieldName = _fieldName;
            // A null value writes nothing, not even its field name.
            if (value == null)
                return;
            Type ObjType = value.GetType();

            // An object that implements both IVDSerialise and IFromString is written as a single P
            // element through IFromString.
            bool IsVDSerialise = (value is IVDSerialise && !(value is IFromString));
            if (IsVDSerialise)
            {
                if (value is IVDHandle)
                {
                    ulong id = (value as IVDHandle).HandleId;
                    // A handle already written for this same object becomes an H reference, but
                    // only for named fields; a top-level record with no field name is always
                    // written in full. A different object with the same id throws inside
                    // ContainsObject unless OnModifyHandle sets modify, and then it is written in
                    // full.
                    if (strFieldName != null && id != 0 && ContainsObject(id, value))
                    {
                        WriteStartElement("H");
                        if (strFieldName != null)
                        {
                            WriteAttributeString("F", strFieldName);
                        }
                        WriteAttributeString("V", id.ToString());
                        WriteEndElement();

                        return;
                    }
                    // Zero handles are never registered, so such objects are written in full at
                    // every occurrence.
                    if (id != 0)
                    {
                        id = (value as IVDHandle).HandleId;
                        AddObjectToArray(value, id);
                    }
             
                }
                WriteStartElement("O");
            }
            else
            {
                WriteStartElement("P");
            }

            if (strFieldName != null) WriteAttributeString("F", strFieldName);

            // Strings omit T. Other values write their type name, replaced by a proxy's CustomType
            // property when present and by 'Enum' for any enum.
            if (!(value is string))
            {
                string typename = ObjType.Name;
                if (value is IvdProxySerializer)
                {
                    PropertyInfo prop = ObjType.GetProperty("CustomType");
                    if (prop != null)
                    {
                        typename = (string)prop.GetValue(value, null);
                    }
                }
                typename = value is System.Enum ? "Enum" : typename;
                WriteAttributeString("T", typename);
            }

            // The object writes its own content between this start tag and the end tag below.
            // Enums write GetHashCode, which for an int-based enum equals its numeric value.
            if (IsVDSerialise)
            {
                (value as IVDSerialise).Serialize(this);
            }
            else if (value is System.Enum)
            {
                    //write Enums as int
                    WriteAttributeString("V", value.GetHashCode().ToString());
            }
            else if (value is IFromString)
            {
                    WriteAttributeString("V", (value as IFromString).ToString(this));
            }
            else if (ObjType == typeof(float))
            {
                    // Floats and doubles use DoublePrecisionFormat with trailing zeros trimmed, so
                    // 1.5 at precision 8 is written as 1.5.
                    string valstring = Serializer.FloatToString((float)value,DoublePrecisionFormat);
                    WriteAttributeString("V", valstring);
            }
            else if (ObjType == typeof(double))
            {
                    string valstring = Serializer.DoubleToString((double)value,DoublePrecisionFormat);
                    WriteAttributeString("V", valstring);
            }
            else if (ObjType == typeof(Color))
            {
                    // Color.Empty is written as 'empty' and Color.Transparent as 'trans'; other
                    // colors are written as the signed ARGB integer, so opaque red gives -65536.
                    Color color = (Color)value;
                    string color_str = color.ToArgb().ToString();
                    if (color.IsEmpty)
                        color_str = "empty";
                    else if (color.Equals(Color.Transparent))
                        color_str = "trans";
                    WriteAttributeString("V", color_str);
            }
            else
            {
                    // Anything else goes through ToString; with ContainsLargeRangeCharacters set,
                    // the text is first converted by Activator.GetUnicodeString.
                    string val_s = value.ToString();
                    if (ContainsLargeRangeCharacters)
                        val_s = Activator.GetUnicodeString(val_s, 0xD800);
                    WriteAttributeString("V", val_s);
             }
            WriteEndElement();
        }
  

        #endregion
    }
    
}
