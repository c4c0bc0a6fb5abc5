/*
 * Writes a vdDocument as text DXF, where every record is a group-code line followed by a value
 * line sent to a shared StreamWriter. The helpers here turn document data into DXF form: they
 * clean and encode names and text, map colours and transparency to DXF values, turn extended
 * properties into application data, and write the common entity header. Other helpers handle
 * ellipse, polyline and view-matrix geometry. Handles come from MainDoc as entities are written,
 * and an entity with no handle gets a new one assigned. At the end, AddMaxHandle_CloseFile seeks
 * back to the offset saved in maxhandlepos and overwrites a placeholder there with the next free
 * handle.
 */
namespace talveRia
{
    using System;
    using System.Collections;
    using System.Drawing;
    using System.IO;
    using System.Text;
    using MiviTro.Generics;
    using MiviTro.Geometry;
    using MiviTro.Presentations;
    using MiviTro.Professional.Constants;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.Vector;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Professional.vdTables;
    using MiviTro.Serialize;

    [IDEVisible(false)]
    public partial class vdDXFSAVE
    {
        /// <summary>
        /// Every AddRecord overload and the final handle patch write through this writer, so its
        /// position is where the next record lands.
        /// </summary>
        private StreamWriter file;
        private SortedList Handlelist;
        /// <summary>
        /// Document being exported; it supplies the handle table and layouts and creates the fresh
        /// handles given to entities and to the final handle count.
        /// </summary>
        private vdDocument MainDoc;
        /// <summary>
        /// Stream offset of a placeholder written earlier; AddMaxHandle_CloseFile seeks here and
        /// writes a 17-character field, so the placeholder must be exactly that wide.
        /// </summary>
        private long maxhandlepos;
        /// <summary>
        /// Builds a two-character base-16 string for a byte by filling a two-slot digit array from
        /// the right. A byte never exceeds 255, so two slots are always enough, and 0 leaves both
        /// slots at zero.
        /// </summary>
        internal static string DecimalToBase(byte _iDec)
        {
            int _iDec2 = _iDec;
            string val = "";
            int[] array = new int[2];
            int length = 2;
            while (_iDec2 > 0)
            {
                // Each pass peels off the lowest base-16 digit; for 233, 233 % 16 = 9 goes to slot
                // 1 and 233 / 16 = 14 goes to slot 0 on the next pass.
                int value = _iDec2 % 0x10;
                _iDec2 /= 0x10;
                array.SetValue(value, --length);
            }

            for (int i = 0; i < array.Length; i++)
            {
                // Digits at or above base10 are looked up in cHexa at index digit % base10; lower
                // digits are appended as their decimal form.
                if (((int)array.GetValue(i)) >= base10)
                {
                    val = val + cHexa[((int)array.GetValue(i)) % base10].ToString();
                }
                else
                {
                    val = val + array.GetValue(i);
                }
            }

            return val;
        }

        /// <summary>
        /// Encodes text for a DXF value: characters up to U+007F are copied, and the zero-width
        /// joiner and non-joiner are dropped. Other characters become \U+ followed by four hex
        /// digits.
        /// </summary>
        private string StringToDXF(string str)
        {
            string str2 = "";
            string str3 = str;
            for (int i = 0; i < str3.Length; i++)
            {
                char ch2 = str3[i];
                if (ch2 <= '\x007f')
                {
                    int num2 = ch2;
                    switch (num2)
                    {
                        case 0xb0:
                        str2 = str2 + "%%d";
                        continue;

                        case 0xb1:
                        str2 = str2 + "%%p";
                        continue;

                        case 0xd8:
                        str2 = str2 + "%%c";
                        continue;

                        case 0xf8:
                        str2 = str2 + "%%248";
                        continue;
                    }
                    str2 = str2 + new string(new char[] { ch2 });
                }
                else if ((ch2 != '\x200d') && (ch2 != '\x200c'))
                {
                    // Encoding.Unicode is UTF-16 little-endian, so byte 1 is the high byte and
                    // byte 0 the low one; 'é' (U+00E9) gives bytes E9 00 and is written as
                    // \U+00E9.
                    byte[] buffer2 = Encoding.Unicode.GetBytes(new char[] { ch2 });
                    if (buffer2.Length == 2)
                    {
                        str2 = str2 + @"\U+" + DecimalToBase(buffer2[1]) + DecimalToBase(buffer2[0]);
                    }
                    else
                    {
                        str2 = str2 + new string(new char[] { ch2 });
                    }
                }
            }

            return str2;
        }

        /// <summary>
        /// Makes a name usable as a DXF table entry. It trims the name and, only when a forbidden
        /// character is present, replaces each of the fourteen listed characters with an
        /// underscore; for example, " A&lt;B:C " becomes "A_B_C".
        /// </summary>
        private string ValidateTableName(string name)
        {
            // A null name throws here, because Trim is called on it directly.
            name = name.Trim();
            if (name.IndexOfAny(new char[] { '<', '>', '/', '\\', '"', ':', ',', '?', '*', '|', ';', '=', '`', '^' }) == -1)
            {
                return name;
            }
            name = name.Replace('<', '_');
            name = name.Replace('>', '_');
            name = name.Replace('/', '_');
            name = name.Replace('\\', '_');
            name = name.Replace('"', '_');
            name = name.Replace(':', '_');
            name = name.Replace(',', '_');
            name = name.Replace('?', '_');
            name = name.Replace('*', '_');
            name = name.Replace('|', '_');
            name = name.Replace(';', '_');
            name = name.Replace('=', '_');
            name = name.Replace('`', '_');
            name = name.Replace('^', '_');
            return name;
        }

        [IDEVisible(false)]
        private vdArray<vdDimension> GetDimensions()
        {
            vdDimension val = null;
            vdArray<vdDimension> list = new vdArray<vdDimension>();
            foreach (DictionaryEntry entry in this.MainDoc.GetSortedHandleTable())
            {
                val = entry.Value as vdDimension;
                if (((val != null) && !val.Deleted))
                {
                    list.AddItem(val);
                }
            }

            return list;
        }

        /// <summary>
        /// Works out a DXF-style target point, view direction and twist angle from a view matrix.
        /// The matrix is first shifted back by the view centre's z so that the inverse maps the
        /// eye-space origin to the target.
        /// </summary>
        private void MatrixViewProperties(Matrix _matview, gPoint viewcenter, out gPoint ptarg, out Vector vdir, out double twist)
        {
            Matrix refObj = new Matrix(_matview);
            refObj.TranslateMatrix(0.0, 0.0, -viewcenter.z);
            // The direction starts as eye-space +Z and is passed through the inverse matrix's
            // TransformVector.
            vdir = new Vector(0.0, 0.0, 1.0);
            refObj.GetInvertion().TransformVector(vdir);
            ptarg = new gPoint(0.0, 0.0, 0.0);
            ptarg = refObj.GetInvertion().Transform(ptarg);
            // The twist is read from a frame built from the inverse view, moved so that the target
            // is at the origin and aligned to the view direction. Inverting that frame gives the
            // rotation about Z that Zangle reports.
            Matrix matrix2 = new Matrix();
            matrix2.Multiply(refObj.GetInvertion());
            matrix2.TranslateMatrix(-ptarg.x, -ptarg.y, -ptarg.z);
            matrix2.ApplyWCS2ECS(vdir);
            matrix2.Invert();
            twist = matrix2.Properties.Zangle;
        }

        /// <summary>
        /// Flushes buffered text first, so the seek on BaseStream lands on bytes that were really
        /// written. It then overwrites the placeholder at maxhandlepos with a new handle from
        /// MainDoc, left-padded with spaces to 17 characters (0x11).
        /// </summary>
        private void AddMaxHandle_CloseFile()
        {
            this.file.Flush();
            this.file.BaseStream.Seek(this.maxhandlepos, SeekOrigin.Begin);
            string stringValue = new vdHandle(this.MainDoc.CreateNewHandle()).ToStringValue();
            int length = stringValue.Length;
            // For a three-character handle like "1A3", 14 spaces are prepended; a handle of 17 or
            // more characters gets no padding.
            for (int index = 0; index < (0x11 - length); index++)
            {
                stringValue = " " + stringValue;
            }

            this.file.Write(stringValue);
        }

        /// <summary>
        /// Maps a colour to a DXF colour number string: null and ByBlock give "0", ByLayer gives
        /// "256", and foreground gives "7". Any other colour uses its OldColorIndex.
        /// </summary>
        private string fixColor(vdColor color)
        {
            if (color == null)
            {
                return "0";
            }
            if (color.ByBlock)
            {
                return "0";
            }
            if (color.ByLayer)
            {
                return "256";
            }
            if (color.IsForGround)
            {
                return "7";
            }
            return color.OldColorIndex.ToString();
        }

        /// <summary>
        /// Adds 0x2000000 to the alpha byte and returns the sum as decimal text; alpha 128 gives
        /// "33554560".
        /// </summary>
        private string GetAlphaValue(byte alpha)
        {
            int num = alpha;
            return (0x2000000 + num).ToString();
        }

        /// <summary>
        /// Builds a copy with red and blue swapped and returns its TrueColor number, so pure red
        /// (255,0,0) is packed from a colour whose Blue is 255.
        /// </summary>
        private string GetRGB(vdColor color)
        {
            vdColor color2 = new vdColor
            {
                Red = color.Blue,
                Green = color.Green,
                Blue = color.Red
            };
            return color2.TrueColor.ToString();
        }

        /// <summary>
        /// Writes one raw line, with no group code and no line-break stripping.
        /// </summary>
        private void AddRecord(string value)
        {
            this.file.WriteLine(value);
        }

        [IDEVisible(false)]
        private void AddRecord(int code, string value)
        {
            value = value.Replace("\r", "");
            value = value.Replace("\n", "");
            this.file.Write("  ");
            this.file.WriteLine(code);
            this.file.WriteLine(value);
        }

        [IDEVisible(false)]
        private void AddRecord(int code, double value)
        {
            this.file.Write("  ");
            this.file.WriteLine(code);
            if (double.IsNaN(value))
            {
                this.file.WriteLine(Serializer.DoubleToString(0.0, this.doubleformat));
            }
            else
            {
                this.file.WriteLine(Serializer.DoubleToString(value, this.doubleformat));
            }
        }

        /// <summary>
        /// Writes the end-of-file marker as a code 0 record; it belongs after all other records.
        /// </summary>
        private void EndFile()
        {
            this.AddRecord(0, "EOF");
        }

        /// <summary>
        /// Picks an extended-data kind from the runtime type of the value, and for doubles and
        /// points also from TransformID. byte, bool, short and int all map to XP_Int16, and long
        /// maps to XP_Int32. An unhandled TransformID falls back to the plain real or point kind,
        /// and any other type gives XP_Invalid.
        /// </summary>
        private VdConstXPropType getXpropType(vdXProperty prop)
        {
            if (prop.PropValue is string)
            {
                return VdConstXPropType.XP_String;
            }
            if ((prop.PropValue is int) || (prop.PropValue is short))
            {
                return VdConstXPropType.XP_Int16;
            }
            if (prop.PropValue is long)
            {
                return VdConstXPropType.XP_Int32;
            }
            if (prop.PropValue is bool)
            {
                return VdConstXPropType.XP_Int16;
            }
            if (prop.PropValue is vdHandle)
            {
                return VdConstXPropType.XP_Handle;
            }
            if (prop.PropValue is ByteArray)
            {
                return VdConstXPropType.XP_BinaryChunck;
            }
            if (prop.PropValue is double)
            {
                if (prop.TransformID == vdXProperty.TransformationType.None)
                {
                    return VdConstXPropType.XP_Real;
                }
                if (prop.TransformID == vdXProperty.TransformationType.Distance)
                {
                    return VdConstXPropType.XP_Distance;
                }
                if (prop.TransformID == vdXProperty.TransformationType.Scale)
                {
                    return VdConstXPropType.XP_ScaleFactor;
                }
                return VdConstXPropType.XP_Real;
            }
            if (prop.PropValue is gPoint)
            {
                if (prop.TransformID == vdXProperty.TransformationType.None)
                {
                    return VdConstXPropType.XP_Point;
                }
                if (prop.TransformID == vdXProperty.TransformationType.Position)
                {
                    return VdConstXPropType.XP_Point3D;
                }
                if (prop.TransformID == vdXProperty.TransformationType.Direction)
                {
                    return VdConstXPropType.XP_3DDirection;
                }
                if (prop.TransformID == vdXProperty.TransformationType.Displacement)
                {
                    return VdConstXPropType.XP_Displacement;
                }
                return VdConstXPropType.XP_Point;
            }
            if (prop.PropValue is byte)
            {
                return VdConstXPropType.XP_Int16;
            }
            return VdConstXPropType.XP_Invalid;
        }

        /// <summary>
        /// Writes a figure's extended properties as DXF application data in sorted order, skipping
        /// deleted and unnamed ones. Nothing is written when the primary or its XPropertiesRef is
        /// null.
        /// </summary>
        private void Addxproperties(vdPrimary primary)
        {
            if (((primary == null) || (primary.XPropertiesRef == null)))
            {
                return;
            }
            // Holds the cleaned name of the previous property written; a 1001 name record is
            // emitted only when the current property.Name differs from it.
            string str = "";
            foreach (vdXProperty property in primary.XProperties.GetSortedXproperties())
            {
                if (!(property.Deleted || ((property.Name == "") || (property.Name == string.Empty))))
                {
                    VdConstXPropType xPropType = this.getXpropType(property);
                    if (str != property.Name)
                    {
                        this.AddRecord(0x3e9, this.StringToDXF(this.ValidateTableName(property.Name)));
                    }
                    str = this.StringToDXF(this.ValidateTableName(property.Name));
                    switch (xPropType)
                    {
                        case VdConstXPropType.XP_String:
                            {
                                string str2 = property.PropValue as string;
                                // Line breaks are stripped so that the 1000 string record stays a
                                // single line.
                                str2 = str2.Replace("\r\n", "");
                                str2 = str2.Replace("\n", "");
                                str2 = str2.Replace("\r", "");
                                this.AddRecord(0x3e8, str2);
                                continue;
                            }
                        case VdConstXPropType.XP_BinaryChunck:
                            {
                                string hexString = (property.PropValue as ByteArray).ToHexString();
                                this.AddRecord(0x3ec, hexString);
                                continue;
                            }
                        case VdConstXPropType.XP_Handle:
                            {
                                vdHandle handle = property.PropValue as vdHandle;
                                this.AddRecord(0x3ed, handle.ToStringValue());
                                continue;
                            }
                        // Each point kind writes x, y and z under codes 10 apart, for example
                        // 1010, 1020 and 1030 for a plain point.
                        case VdConstXPropType.XP_Point:
                            {
                                gPoint point = (gPoint)property.PropValue;
                                this.AddRecord(0x3f2, point.x);
                                this.AddRecord(0x3fc, point.y);
                                this.AddRecord(0x406, point.z);
                                continue;
                            }
                        case VdConstXPropType.XP_Point3D:
                            {
                                gPoint point3 = (gPoint)property.PropValue;
                                this.AddRecord(0x3f3, point3.x);
                                this.AddRecord(0x3fd, point3.y);
                                this.AddRecord(0x407, point3.z);
                                continue;
                            }
                        case VdConstXPropType.XP_Displacement:
                            {
                                gPoint point4 = (gPoint)property.PropValue;
                                this.AddRecord(0x3f4, point4.x);
                                this.AddRecord(0x3fe, point4.y);
                                this.AddRecord(0x408, point4.z);
                                continue;
                            }
                        case VdConstXPropType.XP_3DDirection:
                            {
                                gPoint point5 = (gPoint)property.PropValue;
                                this.AddRecord(0x3f5, point5.x);
                                this.AddRecord(0x3ff, point5.y);
                                this.AddRecord(0x409, point5.z);
                                continue;
                            }
                        case VdConstXPropType.XP_Real:
                            {
                                double dvalue = (double)property.PropValue;
                                this.AddRecord(0x410, dvalue);
                                continue;
                            }
                        case VdConstXPropType.XP_Distance:
                            {
                                double num2 = (double)property.PropValue;
                                this.AddRecord(0x411, num2);
                                continue;
                            }
                        case VdConstXPropType.XP_ScaleFactor:
                            {
                                double num3 = (double)property.PropValue;
                                this.AddRecord(0x412, num3);
                                continue;
                            }
                        case VdConstXPropType.XP_Int16:
                            {
                                int num4 = 0;
                                if (property.PropValue is bool)
                                {
                                    num4 = ((bool)property.PropValue) ? 1 : 0;
                                }
                                else
                                {
                                    // byte, short and int values reach here and are converted
                                    // through their text form; the result is written under 1070.
                                    num4 = int.Parse(property.PropValue.ToString());
                                }
                                this.AddRecord(0x426, num4.ToString());
                                continue;
                            }
                        case VdConstXPropType.XP_Int32:
                            {
                                long num5 = (long)property.PropValue;
                                this.AddRecord(0x427, num5.ToString());
                                continue;
                            }
                    }
                    // A value of an unhandled type still produces a record: the string "ERROR"
                    // under code 1000.
                    this.AddRecord(0x3e8, "ERROR");
                }
            }
        }

        [IDEVisible(false)]
        private void AddURLTool(vdFigure fig)
        {
            if ((fig.URL == "") && (fig.ToolTip == ""))
            {
                return;
            }
            string toolTip = fig.ToolTip;
            // Text longer than 256 characters is cut to its first 255; a 300-character tooltip
            // becomes 255 characters, while one of exactly 256 is kept whole.
            if (toolTip.Length > 0x100)
            {
                toolTip = toolTip.Substring(0, 0xff);
            }
            // Line breaks become spaces so the value stays on one line; the \r\n pair is replaced
            // first so it yields one space, not two.
            toolTip = toolTip.Replace("\r\n", " ");
            toolTip = toolTip.Replace("\n", " ");
            toolTip = toolTip.Replace("\r", " ");
            string uRL = fig.URL;
            if (uRL.Length > 0x100)
            {
                uRL = uRL.Substring(0, 0xff);
            }
            uRL = uRL.Replace("\r\n", " ");
            uRL = uRL.Replace("\n", " ");
            uRL = uRL.Replace("\r", " ");
            this.AddRecord(0x3e9, "PE_URL");
            this.AddRecord(0x3e8, uRL);
            this.AddRecord(0x3ea, "{");
            this.AddRecord(0x3e8, toolTip);
            this.AddRecord(0x3ea, "}");
        }

        /// <summary>
        /// Classifies a figure by trying type tests in a fixed order; the first match wins, so the
        /// order matters for any type that passes more than one test. Proxy figures and point
        /// clouds both map to Proxy, and anything unmatched maps to unknown.
        /// </summary>
        private figuretype GetFigureType(vdFigure fig)
        {
            if (fig is IvdProxyFigure)
            {
                return vdDXFSAVE.figuretype.Proxy;
            }
            if (fig is vdLine)
            {
                return vdDXFSAVE.figuretype.line;
            }
            if (fig is vdCircle)
            {
                return vdDXFSAVE.figuretype.circle;
            }
            if (fig is vdArc)
            {
                return vdDXFSAVE.figuretype.arc;
            }
            if (fig is vdEllipse)
            {
                return vdDXFSAVE.figuretype.ellipse;
            }
            if (fig is vdPolyline)
            {
                return vdDXFSAVE.figuretype.polyline;
            }
            if (fig is vdAttribDef)
            {
                return vdDXFSAVE.figuretype.attdef;
            }
            if (fig is vdAttrib)
            {
                return vdDXFSAVE.figuretype.attrib;
            }
            if (fig is vdMText)
            {
                return vdDXFSAVE.figuretype.Mtext;
            }
            if (fig is vdText)
            {
                return vdDXFSAVE.figuretype.text;
            }
            if (fig is vdDimension)
            {
                return vdDXFSAVE.figuretype.dimension;
            }
            if (fig is vdInsert)
            {
                return vdDXFSAVE.figuretype.insert;
            }
            if (fig is vdPolyhatch)
            {
                return vdDXFSAVE.figuretype.polyhatch;
            }
            if (fig is vdPolyface)
            {
                return vdDXFSAVE.figuretype.polyface;
            }
            if (fig is vdImage)
            {
                return vdDXFSAVE.figuretype.image;
            }
            if (fig is vdRect)
            {
                return vdDXFSAVE.figuretype.rect;
            }
            if (fig is vdMultiline)
            {
                return vdDXFSAVE.figuretype.multiline;
            }
            if (fig is vdPoint)
            {
                return vdDXFSAVE.figuretype.point;
            }
            if (fig is vd3DFace)
            {
                return vdDXFSAVE.figuretype.vd3dface;
            }
            if (fig is vdViewport)
            {
                return vdDXFSAVE.figuretype.viewport;
            }
            if (fig is vdInfinityLine)
            {
                return vdDXFSAVE.figuretype.Infinity;
            }
            if (fig is vdLeader)
            {
                return vdDXFSAVE.figuretype.Leader;
            }
            if (fig is vdArcAlignedText)
            {
                return vdDXFSAVE.figuretype.ArcText;
            }
            if (fig is vdHelix)
            {
                return vdDXFSAVE.figuretype.helix;
            }
            if (fig is vdPointCloud)
            {
                return vdDXFSAVE.figuretype.Proxy;
            }
            return vdDXFSAVE.figuretype.unknown;
        }

        /// <summary>
        /// Adds a layout named "Layout1" to the document and registers a newly created handle for
        /// it.
        /// </summary>
        private void Create1Layout()
        {
            vdLayout item = this.MainDoc.LayOuts.Add("Layout1");
            this.MainDoc.RegisterObjectHandle(item, new vdHandle(this.MainDoc.CreateNewHandle()));
        }

        /// <summary>
        /// Writes the header records that every entity starts with: its handle, any reactors, the
        /// owner, the AcDbEntity marker, layer, optional linetype, colour, transparency,
        /// lineweight, linetype scale and visibility. It ends with the acdb subclass marker, after
        /// which the caller writes the type-specific records.
        /// </summary>
        private void addcommonproperties(vdFigure entity, string owner, string acdb, bool add67, string leaderhandle)
        {
            // An entity without a handle is given a new one, and it is stored on the entity with
            // ModifyHandle so that later references to it see the same value as the one written.
            if (entity.Handle.ToStringValue() == "")
            {
                vdHandle argHandle = new vdHandle(this.MainDoc.CreateNewHandle());
                string str2 = argHandle.ToStringValue();
                this.AddRecord(5, str2);
                entity.ModifyHandle(argHandle, this.MainDoc);
            }
            else
            {
                this.AddRecord(5, entity.Handle.ToStringValue());
            }
            if (leaderhandle != "")
            {
                this.AddRecord(0x66, "{ACAD_REACTORS");
                this.AddRecord(330, leaderhandle);
                this.AddRecord(0x66, "}");
            }
            IvdHatchFigure figure = entity as IvdHatchFigure;
            if (figure != null)
            {
                // For hatch-capable figures, a VDASSOCIATIVE property supplies the reactor handle
                // as a string. Otherwise, a filled figure gets a reactor that points at the
                // document's next valid handle.
                vdXProperty property = (entity.XPropertiesRef == null) ? null : entity.XProperties.FindName("VDASSOCIATIVE");
                if (property != null)
                {
                    this.AddRecord(0x66, "{ACAD_REACTORS");
                    this.AddRecord(330, (string)property.PropValue);
                    this.AddRecord(0x66, "}");
                }
                else if ((figure.HatchProperties != null) && (figure.HatchProperties.FillMode != VdConstFill.VdFillModeNone))
                {
                    this.AddRecord(0x66, "{ACAD_REACTORS");
                    this.AddRecord(330, new vdHandle(this.MainDoc.GetNextValidHandle()).ToStringValue());
                    this.AddRecord(0x66, "}");
                }
            }
            this.AddRecord(330, owner);
            this.AddRecord(100, "AcDbEntity");
            // The 67 record is written only when the caller asks for it and the owner is not
            // generalhandle.
            if ((this.generalhandle != owner) && add67)
            {
                this.AddRecord(0x43, "1");
            }
            this.AddRecord(8, this.StringToDXF(this.ValidateTableName(entity.Layer.Name)));
            if ((entity.LineType != null) && !entity.LineType.IsByLayer())
            {
                this.AddRecord(6, this.StringToDXF(this.ValidateTableName(this.GetLineTypeName(entity.LineType))));
            }
            if (!entity.PenColor.ByLayer)
            {
                this.AddRecord(0x3e, this.fixColor(entity.PenColor));
            }
            // A true-colour 420 record is added only when ColorFlag is 0xc2 and version is above
            // 0x7d3.
            if (((int)entity.PenColor.ColorFlag == 0xc2) && (this.version > 0x7d3))
            {
                this.AddRecord(420, this.GetRGB(entity.PenColor));
            }
            // Transparency (440) is written only when version is above 0x7d7; Color and
            // UserDefinedValue both use the pen colour's alpha, ByLayer uses the layer pen's
            // alpha, and ByBlock writes the fixed value 16777216.
            if (this.version > 0x7d7)
            {
                if (entity.TransparencyMethod == vdFigure.TransparencyMethodEnum.Color)
                {
                    this.AddRecord(440, this.GetAlphaValue(entity.PenColor.AlphaBlending));
                }
                else if (entity.TransparencyMethod == vdFigure.TransparencyMethodEnum.UserDefinedValue)
                {
                    this.AddRecord(440, this.GetAlphaValue(entity.PenColor.AlphaBlending));
                }
                else if (entity.TransparencyMethod == vdFigure.TransparencyMethodEnum.ByBlock)
                {
                    this.AddRecord(440, 16777216.0);
                }
                else if (entity.TransparencyMethod == vdFigure.TransparencyMethodEnum.ByLayer)
                {
                    this.AddRecord(440, this.GetAlphaValue(entity.Layer.PenColor.AlphaBlending));
                }
            }
            // The enum's hash code is its underlying number. A value that VdConstLineWeight does
            // not define is replaced with LW_BYLAYER's number, but 370 is still written whenever
            // the stored value is not LW_BYLAYER.
            int hashCode = entity.LineWeight.GetHashCode();
            if (!Enum.IsDefined(typeof(VdConstLineWeight), hashCode))
            {
                hashCode = VdConstLineWeight.LW_BYLAYER.GetHashCode();
            }
            if (entity.LineWeight != VdConstLineWeight.LW_BYLAYER)
            {
                this.AddRecord(370, hashCode.ToString());
            }
            if (entity.LineTypeScale != 1.0)
            {
                this.AddRecord(0x30, entity.LineTypeScale);
            }
            if (entity.visibility == vdFigure.VisibilityEnum.Invisible)
            {
                this.AddRecord(60, "1");
            }
            this.AddRecord(100, acdb);
        }

        /// <summary>
        /// Writes the entity header for a hatch, using a handle supplied by the caller instead of
        /// the entity's own handle.
        /// </summary>
        private void addhatchcommonproperties(vdFigure entity, string owner, string acdb, string handle, bool add67)
        {
            IvdHatchFigure figure = entity as IvdHatchFigure;
            this.AddRecord(5, handle);
            this.AddRecord(330, owner);
            this.AddRecord(100, "AcDbEntity");
            if ((this.generalhandle != owner) && add67)
            {
                this.AddRecord(0x43, "1");
            }
            this.AddRecord(8, this.StringToDXF(this.ValidateTableName(entity.Layer.Name)));
            if (!entity.LineType.IsByLayer())
            {
                this.AddRecord(6, this.GetLineTypeName(entity.LineType));
            }
            // A missing HatchProperties is replaced with a new solid-fill set on the entity
            // itself, so the export changes the figure.
            if (figure.HatchProperties == null)
            {
                figure.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
            }
            if (figure != null)
            {
                // When the fill colour is ByLayer or ByBlock the pen colour is written as 62;
                // otherwise the fill colour is written.
                if (figure.HatchProperties.FillColor.ByLayer || figure.HatchProperties.FillColor.ByBlock)
                {
                    this.AddRecord(0x3e, this.fixColor(entity.PenColor));
                }
                else
                {
                    this.AddRecord(0x3e, this.fixColor(figure.HatchProperties.FillColor));
                }
            }
            // When version is above 0x7d3, a background pen colour, or failing that a background
            // fill colour, is written as RGB; a fill ColorFlag of 0xc2 adds a further 420 record.
            if (this.version > 0x7d3)
            {
                if (entity.PenColor.IsBackGround)
                {
                    this.AddRecord(420, this.GetRGB(entity.PenColor));
                }
                else if (figure.HatchProperties.FillColor.IsBackGround)
                {
                    this.AddRecord(420, this.GetRGB(figure.HatchProperties.FillColor));
                }
            }
            if (((int)figure.HatchProperties.FillColor.ColorFlag == 0xc2) && (this.version > 0x7d3))
            {
                this.AddRecord(420, this.GetRGB(figure.HatchProperties.FillColor));
            }
            // Writes the first alpha that is not 255, checking in order Solid2dTransparency, then
            // fill alpha, then pen alpha; when all three are 255 no 440 record is written.
            if (this.version > 0x15)
            {
                if (figure.HatchProperties.Solid2dTransparency != 0xff)
                {
                    this.AddRecord(440, this.GetAlphaValue(figure.HatchProperties.Solid2dTransparency));
                }
                else if (figure.HatchProperties.FillColor.AlphaBlending != 0xff)
                {
                    this.AddRecord(440, this.GetAlphaValue(figure.HatchProperties.FillColor.AlphaBlending));
                }
                else if (entity.PenColor.AlphaBlending != 0xff)
                {
                    this.AddRecord(440, this.GetAlphaValue(entity.PenColor.AlphaBlending));
                }
            }
            if (entity.LineWeight != VdConstLineWeight.LW_BYLAYER)
            {
                this.AddRecord(370, entity.LineWeight.GetHashCode().ToString());
            }
            this.AddRecord(100, acdb);
        }

        /// <summary>
        /// Adds extra application data when version is at least 14: the figure's Label under
        /// VDEXTRAPARAM and, for hatch figures, any Solid2dTransparency other than 255. For filled
        /// figures that are not polyhatches, it also hands off to addVDEXTRAhatch with the same
        /// owner and flag.
        /// </summary>
        private void AddVDEXTRAPARAM(vdFigure fig, string owner, bool add67)
        {
            if (this.version >= 14)
            {
                if (fig.Label != "")
                {
                    this.AddRecord(0x3e9, "VDEXTRAPARAM");
                    this.AddRecord(0x3e8, fig.Label);
                }
                IvdHatchFigure figure = fig as IvdHatchFigure;
                if ((figure != null) && (figure.HatchProperties != null))
                {
                    if (figure.HatchProperties.Solid2dTransparency != 0xff)
                    {
                        this.AddRecord(0x3e9, "VDEXTRASOLID2D");
                        this.AddRecord(0x3e8, figure.HatchProperties.Solid2dTransparency.ToString());
                    }
                    if ((!(fig is vdPolyhatch) && (figure != null)) && (figure.HatchProperties.FillMode != VdConstFill.VdFillModeNone))
                    {
                        this.addVDEXTRAhatch(fig, owner, add67);
                    }
                }
            }
        }

        [IDEVisible(false)]
        private void getEllipseDistOnAngle(double angle, gPoint cen, double MajorAngle, double MajorAxis, double MinorAxis, ref double dist, ref double x, ref double y)
        {
            double num = 0.0;
            Globals.FixAngle(angle);
            num = Math.Tan(angle);
            // Solving x²/a² + (x·tanθ)²/b² = 1 gives x = ab / √(b² + a²tan²θ); with a=2, b=1 and
            // θ=π/4, x ≈ 0.894, y ≈ 0.894 and dist ≈ 1.265, and at θ=0 the result is x=2, dist=2.
            x = Math.Sqrt(((MajorAxis * MajorAxis) * (MinorAxis * MinorAxis)) / ((MinorAxis * MinorAxis) + ((MajorAxis * MajorAxis) * (num * num))));
            y = Math.Abs((double)(x * num));
            // The square root only yields positive values, so signs are set by quadrant. Angles
            // outside [0, 2π) receive no sign change.
            if ((angle >= 1.5707963267949) && (angle < 3.1415926535898))
            {
                x *= -1.0;
            }
            if ((angle >= 3.1415926535898) && (angle < 4.7123889803847))
            {
                x *= -1.0;
                y *= -1.0;
            }
            if ((angle >= 4.7123889803847) && (angle < 6.2831853071796))
            {
                y *= -1.0;
            }
            dist = Math.Sqrt((x * x) + (y * y));
        }

        /// <summary>
        /// Returns the point at distance dst from p along angle ang in the XY plane, keeping p's z.
        /// </summary>
        private gPoint polar(ref gPoint p, double ang, double dst)
        {
            return new gPoint { x = (Math.Cos(ang) * dst) + p.x, y = (Math.Sin(ang) * dst) + p.y, z = p.z };
        }

        [IDEVisible(false)]
        private void getEllipseStarts(gPoint cen, double MajorAngle, double MajorAxis, double MinorAxis, double sa, double ea, ref gPoint sp, ref gPoint ep)
        {
            double dist = 0.0;
            double x = 0.0;
            double y = 0.0;
            this.getEllipseDistOnAngle(sa, cen, MajorAngle, MajorAxis, MinorAxis, ref dist, ref x, ref y);
            sp = this.polar(ref cen, sa + MajorAngle, dist);
            this.getEllipseDistOnAngle(ea, cen, MajorAngle, MajorAxis, MinorAxis, ref dist, ref x, ref y);
            ep = this.polar(ref cen, ea + MajorAngle, dist);
        }

        /// <summary>
        /// Returns the direction angle of (dx, dy) in [0, 2π), measured from +X. Components within
        /// equality of zero are treated as exact axis directions.
        /// </summary>
        private double GetEllipseAngle(double dx, double dy)
        {
            double num2 = 0.0;
            if (Globals.AreEqual(dx, 0.0, equality))
            {
                // When both components are zero, dy > 0 fails, so 3π/2 is returned.
                if (dy > 0.0)
                {
                    return 1.5707963267949;
                }
                return 4.7123889803847;
            }
            if (Globals.AreEqual(dy, 0.0, equality))
            {
                if (dx > 0.0)
                {
                    return 0.0;
                }
                return 3.1415926535898;
            }
            // The first-quadrant angle from Atan is mirrored into the right quadrant; for dx=-1
            // and dy=1, π/4 becomes π − π/4 = 3π/4.
            num2 = Math.Atan(Math.Abs(dy) / Math.Abs(dx));
            if ((dy > 0.0) && (dx < 0.0))
            {
                num2 = 3.1415926535898 - num2;
            }
            else if ((dy < 0.0) && (dx < 0.0))
            {
                num2 = 3.1415926535898 + num2;
            }
            else if ((dy < 0.0) && (dx > 0.0))
            {
                num2 = 6.2831853071796 - num2;
            }
            return num2;
        }

        [IDEVisible(false)]
        private Vertexes AddDumpPoint(Vertexes vertexlist)
        {
            gPoint point = new gPoint(((gPoint)vertexlist[0]).x + 1E-07, ((gPoint)vertexlist[0]).y, ((gPoint)vertexlist[0]).z);
            Vertexes vertexess = new Vertexes();
            vertexess.Add(vertexlist[0]);
            vertexess.Add(point);
            return vertexess;
        }

        [IDEVisible(false)]
        private Vertexes fixpoints(Vertexes vertexlist, Vector ev)
        {
            if ((vertexlist == null) || (vertexlist.Count == 0))
            {
                return vertexlist;
            }
            // The first vertex is copied along with its bulge and always stays at the head of the
            // result.
            Vertex destVertex = new Vertex(vertexlist[0].x, vertexlist[0].y, vertexlist[0].z, vertexlist[0].Bulge);
            // The far-off start value for the previous vertex means the first loop pass compares
            // against a point that no real vertex will match; that pass is then skipped anyway,
            // because it equals the first vertex.
            Vertex argRefVertex = new Vertex(500000.0, 500000.0, 500000.0);
            Vertex argSecondRefVertex = new Vertex(0.0, 0.0, 0.0);
            int num = 0;
            Vertexes points = new Vertexes(vertexlist.Count);
            points.Add(destVertex);
            foreach (Vertex vertex3 in vertexlist)
            {
                if (!vertex3.AreEqual(argRefVertex, equality) && !vertex3.AreEqual(destVertex, equality))
                {
                    argSecondRefVertex = new Vertex(vertex3);
                    points.Add(argSecondRefVertex);
                    num++;
                }
                // The previous vertex is tracked from the input, not from the result, so a run of
                // equal points keeps only its first member.
                argRefVertex = vertex3;
            }
            // When every vertex matched the first one, a second point is added so that callers
            // still receive two points.
            if (points.Count == 1)
            {
                points = this.AddDumpPoint(points);
            }
            return points;
        }
    }
}
