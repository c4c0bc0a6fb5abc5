/*
 * Writes a drawing document out as DXF text, as pairs of group-code and value lines sent through
 * AddRecord to the shared StreamWriter. The helpers prepare values before they are written:
 * strings get escapes, table names get reserved characters replaced, and colors, transparency and
 * line weights become DXF codes. Other helpers emit extended data, classify figures, compute
 * ellipse geometry and clean polyline vertex lists. The two common-property writers put out the
 * handle, reactors, owner, layer, style and visibility codes and end with the subclass marker
 * passed to them, so entity-specific codes must follow them. AddMaxHandle_CloseFile seeks back to
 * maxhandlepos and overwrites a slot that must already hold 17 characters.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.IO;
using System.Security.Cryptography;
using System.Windows.Forms;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Render;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Utilities;
using MiviTro.Serialize;
using MiviTro.Generics;
using MiviTro.Fonts;

namespace talveRia
{
    /// <summary>
    /// Implements the dxf saving
    /// </summary>
    public partial class vdDXFSAVE
    {
        /// <summary>
        /// Output writer for every record; AddMaxHandle_CloseFile seeks its BaseStream, so the
        /// stream must support seeking.
        /// </summary>
        private StreamWriter file;
        /// <summary>
        /// Document being exported; it supplies the handle table, layouts and new handles.
        /// </summary>
        internal vdDocument MainDoc;
        /// <summary>
        /// Byte offset in file.BaseStream of the 17-character slot that AddMaxHandle_CloseFile
        /// rewrites with the next handle.
        /// </summary>
        private long maxhandlepos;
        private SortedList Handlelist;

        /// <summary>
        /// Turns a byte into exactly two hex digits, most significant first. The value is split by
        /// repeated % 16 and / 16. Digits below base10 are written as numbers, and higher ones come
        /// from cHexa at index digit % base10. For 58, the loop stores 10 at index 1 and 3 at index
        /// 0, giving "3" followed by the cHexa entry for 10.
        /// </summary>
        internal static string DecimalToBase(byte _iDec)
        {
            int _iDecrr = (int)_iDec;
            string _sBase = "";
            int[] _sHex = new int[2];
            int j = 2;
            while (_iDecrr > 0)
            {
                int _iCurrentValue = _iDecrr % 16;
                // Filling from the last index downward puts the high digit first. A byte needs at
                // most two digits, so j never goes below 0.
                _sHex[--j] = _iCurrentValue;
                _iDecrr /= 16;
            }

            // An input of 0 skips the loop and leaves both entries at zero, so the result is still
            // two characters long.
            for (int i = 0; i < _sHex.Length; i++)
            {
                if ((int)_sHex.GetValue(i) >= base10)
                {
                    _sBase += cHexa[(int)_sHex.GetValue(i) % base10].ToString();
                }
                else
                {
                    _sBase += _sHex.GetValue(i).ToString();
                }
            }
            return _sBase;
        }

        /// <summary>
        /// Escapes text for DXF. Characters above 127 become \U+ followed by four hex digits, and
        /// ASCII characters are copied unchanged.
        /// </summary>
        private string StringToDXF(string str)
        {
            StringBuilder builder = new StringBuilder();
            String _sString = str;
            for (int iPtr = 0; iPtr < _sString.Length; iPtr++)
            {
                char ch = _sString[iPtr];
                if (ch > 127)
                {
                    // Zero-width joiner and zero-width non-joiner are dropped from the output
                    // entirely.
                    if (ch == 0x200d || ch == 0x200c)
                        continue;
                    // Encoding.Unicode is little-endian UTF-16, so buffer[1] is the high byte and
                    // is written first. U+00E9 gives bytes {0xE9, 0x00} and is written as \U+ plus
                    // the digits of 0x00 and then those of 0xE9.
                    byte[] buffer = Encoding.Unicode.GetBytes(new char[] { ch });
                    if (buffer.Length == 2)
                    {
                        builder.Append("\\" + "U+" + DecimalToBase(buffer[1]) + DecimalToBase(buffer[0]));
                    }
                    else
                        builder.Append(ch);
                    continue;
                }
                switch (ch)
                {
                    case '\x00b0':
                        builder.Append("%%d");
                        break;

                    case '\x00b1':
                        builder.Append("%%p");
                        break;

                    case '\x00f8':
                        builder.Append("%%248");
                        break;

                    case '\x00d8':
                        builder.Append("%%c");
                        break;

                    default:
                        builder.Append(ch);
                        break;
                }
            }
            return builder.ToString();
        }

        /// <summary>
        /// Trims the name and replaces each of the fourteen listed characters with an underscore.
        /// For example, " A:B/C " becomes "A_B_C". The IndexOfAny test skips the chain of Replace
        /// calls when there is nothing to change.
        /// </summary>
        private string ValidateTableName(string name)
        {
            name = name.Trim();
            if (name.IndexOfAny(new char[] { '<', '>', '/', '\\', '"', ':', ',', '?', '*', '|', ';', '=', '`', '^' }) != -1)
            {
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
            }
            return name;
        }




        /// <summary>
        /// Collects every non-deleted vdDimension from the handle table, in sorted handle order. A
        /// dimension is skipped when its owner's owner is a vdPrimary that is marked deleted.
        /// </summary>
        private vdArray<vdDimension> GetDimensions()
        {
            vdDimension dim = null;
            vdArray<vdDimension> Dims = new vdArray<vdDimension>();
            foreach (DictionaryEntry _verInfo in MainDoc.GetSortedHandleTable())
            {
                dim = _verInfo.Value as vdDimension;
                if (dim != null && !dim.Deleted)
                {
                    if (dim.Owner != null)
                    {
                        if (dim.Owner.Owner != null)
                        {
                            vdPrimary _primary = dim.Owner.Owner as vdPrimary;
                            if (_primary != null)
                                if (_primary.Deleted)
                                    continue;
                        }
                    }
                    Dims.AddItem(dim);
                }
            }
            return Dims;

        }
         

        /// <summary>
        /// Derives a view target point, a view direction and a twist angle from a view matrix. The
        /// caller's matrix is copied, so it is left unchanged.
        /// </summary>
        private void MatrixViewProperties(Matrix _matview, gPoint viewcenter, out gPoint ptarg, out Vector vdir, out double twist)
        {
            Matrix matview = new Matrix(_matview);
            // Moves the copy by the view center's z before inverting, so the origin mapped back
            // through the inverse sits at that depth.
            matview.TranslateMatrix(0, 0, -viewcenter.z);
            // vdir starts as the view's Z axis and is passed through the inverse view matrix.
            // ptarg is the view origin mapped back through the same inverse.
            vdir = new Vector(0, 0, 1);
            matview.GetInvertion().TransformVector(vdir);
            ptarg = new gPoint(0, 0, 0);
            ptarg = matview.GetInvertion().Transform(ptarg);

            // Builds a matrix from the inverse view, moves the target to the origin and applies
            // the ECS of vdir. Its inverse's Z rotation is then read as the twist.
            Matrix tmat = new Matrix();

            tmat.Multiply(matview.GetInvertion());
            tmat.TranslateMatrix(-ptarg.x, -ptarg.y, -ptarg.z);
            tmat.ApplyWCS2ECS(vdir);
            tmat.Invert();
            twist = tmat.Properties.Zangle;
        }

        
        #region AddMaxHandle
        /// <summary>
        /// Fills the max-handle slot reserved earlier in the file. The first Flush pushes buffered
        /// text to the stream so the Seek lands on the real byte offset. The handle is
        /// right-aligned in 17 characters with leading spaces, so "1A3" is written as 14 spaces
        /// followed by "1A3".
        /// </summary>
        private void AddMaxHandle_CloseFile()
        {
            file.Flush();
            file.BaseStream.Seek(maxhandlepos, System.IO.SeekOrigin.Begin);
            vdHandle _hanlde = new vdHandle(MainDoc.CreateNewHandle());
            string _maxHandle = _hanlde.ToStringValue();
            int _iLen = _maxHandle.Length;
            for (int j = 0; j < 17 - _iLen; j++)
                _maxHandle = " " + _maxHandle;
            file.Write(_maxHandle);
            file.Flush();

        }
        #endregion

        #region DXFHelpMethods
        /// <summary>
        /// Maps a color to a DXF 62 index. Null and ByBlock give "0", ByLayer gives "256" and
        /// foreground gives "7"; every other color uses its OldColorIndex.
        /// </summary>
        private string fixColor(vdColor color)
        {
            if (color == null) return "0";
            if (color.ByBlock) return "0";
            if (color.ByLayer) return "256";
            if (color.IsForGround) return 7.ToString();
            if (color.IsBackGround) return color.OldColorIndex.ToString();

            return color.OldColorIndex.ToString();
        }

        /// <summary>
        /// Packs transparency for code 440 as 2·2^24 + alpha. Alpha 128 gives 33554432 + 128 =
        /// 33554560. The ByBlock case in addcommonproperties uses a high byte of 1 instead.
        /// </summary>
        private string GetAlphaValue(byte alpha)
        {
            int al = (int)alpha;
            int alphavalue = (256 * 256 * 256 * 2) + al;
            return alphavalue.ToString();
        }
        /// <summary>
        /// Swaps the red and blue channels in a new color before reading TrueColor, so the input
        /// color is not modified.
        /// </summary>
        private string GetRGB(vdColor color)
        {
            vdColor c = new vdColor();
            c.Red = color.Blue;
            c.Green = color.Green;
            c.Blue = color.Red;
            return c.TrueColor.ToString();
        }
        /// <summary>
        /// Writes a raw line with no group code and no cleanup.
        /// </summary>
        private void AddRecord(string value)
        {
            file.WriteLine(value);
        }
        /// <summary>
        /// Writes one record as two lines: the code after two spaces, then the value. CR and LF are
        /// removed so a value can never spill onto a third line; code 8 with value "0" becomes "
        /// 8" and "0".
        /// </summary>
        private void AddRecord(int code, string value)
        {
            value = value.Replace("\r", "");
            value = value.Replace("\n", "");
            file.Write("  ");
            file.WriteLine(code);
            file.WriteLine(value);
        }
        /// <summary>
        /// NaN is written as 0.0 so the number line stays parseable. Other values are formatted
        /// with doubleformat.
        /// </summary>
        private void AddRecord(int code, double value)
        {
            file.Write("  ");
            file.WriteLine(code);
            if (double.IsNaN(value))
                file.WriteLine(Serializer.DoubleToString(0.0, doubleformat));
            else
                file.WriteLine(Serializer.DoubleToString(value, doubleformat));
        }

        /// <summary>
        /// Writes the EOF record; nothing written after it belongs to the DXF content.
        /// </summary>
        private void EndFile()
        {
            AddRecord(0, "EOF");
        }
        #endregion
        #region XProp
        /// <summary>
        /// Chooses the extended-data kind from the runtime type of PropValue. For doubles and
        /// points, TransformID picks among the world-space variants. Bool, byte, short and int all
        /// map to XD_INT. Types not listed give XD_NULL.
        /// </summary>
        private VdConstXPropType getXpropType(vdXProperty prop)
        {
            if (prop.PropValue is System.String)
            {
                return VdConstXPropType.XD_STRING;
            }
            else if (prop.PropValue is int | prop.PropValue is short)
            {
                return VdConstXPropType.XD_INT;
            }
            else if (prop.PropValue is long)
            {
                return VdConstXPropType.XD_LONG;
            }
            else if (prop.PropValue is bool)
            {
                return VdConstXPropType.XD_INT;
            }
            else if (prop.PropValue is vdHandle)
            {
                return VdConstXPropType.XD_OBJHANDLE;
            }
            else if (prop.PropValue is ByteArray)
            {
                return VdConstXPropType.XD_BINDATA;
            }
            else if (prop.PropValue is double)
            {
                if (prop.TransformID == vdXProperty.TransformationType.None)
                {
                    return VdConstXPropType.XD_REAL;
                }
                else if (prop.TransformID == vdXProperty.TransformationType.WorldSpaceDist)
                {
                    return VdConstXPropType.XD_DIST;
                }
                else if (prop.TransformID == vdXProperty.TransformationType.WorldSpaceScale)
                {
                    return VdConstXPropType.XD_SCALE;
                }
                return VdConstXPropType.XD_REAL;
            }
            else if (prop.PropValue is gPoint)
            {
                if (prop.TransformID == vdXProperty.TransformationType.None)
                {
                    return VdConstXPropType.XD_POINT;
                }
                else if (prop.TransformID == vdXProperty.TransformationType.WorldSpacePosition)
                {
                    return VdConstXPropType.XD_WORLDPOS;
                }
                else if (prop.TransformID == vdXProperty.TransformationType.WorldDirection)
                {
                    return VdConstXPropType.XD_WORLDDIR;
                }
                else if (prop.TransformID == vdXProperty.TransformationType.WorldSpaceDisplacement)
                {
                    return VdConstXPropType.XD_WORLDDISP;
                }
                return VdConstXPropType.XD_POINT;
            }
            else if (prop.PropValue is byte)
            {
                return VdConstXPropType.XD_INT;
            }

            return VdConstXPropType.XD_NULL;
        }
        /// <summary>
        /// Writes a figure's extended properties in sorted order. A 1001 application-name record is
        /// written when the property name differs from oldname, followed by the typed value code.
        /// Returns at once when the primary or its property collection is null.
        /// </summary>
        private void Addxproperties(vdPrimary primary)
        {
            if (primary == null) return;
            if (primary.XPropertiesRef == null) return;

            string oldname = "";
            VdConstXPropType xpType;
            string st;
            string hex;
            vdHandle handle;
            gPoint pt;
            double dbl;
            int intval;
            long lngval;
            foreach (vdXProperty _xp_ in primary.XProperties.GetSortedXproperties())
            {
                if (_xp_.Deleted) continue;
                // Properties with an empty name are skipped and produce no records.
                if (_xp_.Name == "" || _xp_.Name == string.Empty)
                    continue;
                xpType = getXpropType(_xp_);
                // The name goes through the same sanitizing and escaping as table names before it
                // is used as the application name.
                if (oldname != _xp_.Name)
                    AddRecord(1001, StringToDXF(ValidateTableName(_xp_.Name)));
                oldname = StringToDXF(ValidateTableName(_xp_.Name));

                switch (xpType)
                {
                    case VdConstXPropType.XD_STRING:
                        st = _xp_.PropValue as System.String;
                        // Line breaks are removed so the text stays a single value.
                        st = st.Replace("\r\n", "");
                        st = st.Replace("\n", "");
                        st = st.Replace("\r", "");
                        AddRecord(1000, st);
                        break;
                    case VdConstXPropType.XD_BINDATA:
                        // Binary data is written as one hex string under 1004.
                        hex = (_xp_.PropValue as ByteArray).ToHexString();
                        AddRecord(1004, hex);
                        break;
                    case VdConstXPropType.XD_OBJHANDLE:
                        handle = _xp_.PropValue as vdHandle;
                        AddRecord(1005, handle.ToStringValue());
                        break;
                    // Point kinds use x, y and z codes that differ by 10, such as 1010/1020/1030,
                    // with the base code chosen by the point kind.
                    case VdConstXPropType.XD_POINT:
                        pt = _xp_.PropValue as gPoint;
                        AddRecord(1010, pt.x);
                        AddRecord(1020, pt.y);
                        AddRecord(1030, pt.z);
                        break;
                    case VdConstXPropType.XD_WORLDPOS:
                        pt = _xp_.PropValue as gPoint;
                        AddRecord(1011, pt.x);
                        AddRecord(1021, pt.y);
                        AddRecord(1031, pt.z);
                        break;
                    case VdConstXPropType.XD_WORLDDISP:
                        pt = _xp_.PropValue as gPoint;
                        AddRecord(1012, pt.x);
                        AddRecord(1022, pt.y);
                        AddRecord(1032, pt.z);
                        break;
                    case VdConstXPropType.XD_WORLDDIR:
                        pt = _xp_.PropValue as gPoint;
                        AddRecord(1013, pt.x);
                        AddRecord(1023, pt.y);
                        AddRecord(1033, pt.z);
                        break;
                    case VdConstXPropType.XD_REAL:
                        dbl = (double)_xp_.PropValue;
                        AddRecord(1040, dbl);
                        break;
                    case VdConstXPropType.XD_DIST:
                        dbl = (double)_xp_.PropValue;
                        AddRecord(1041, dbl);
                        break;
                    case VdConstXPropType.XD_SCALE:
                        dbl = (double)_xp_.PropValue;
                        AddRecord(1042, dbl);
                        break;
                    case VdConstXPropType.XD_INT:
                        // Bool becomes 1 or 0. Byte, short and int are reparsed from their text,
                        // so a short of 12 is written as "12" under 1070.
                        intval = 0;
                        if (_xp_.PropValue is bool)
                        {
                            if ((bool)_xp_.PropValue == true)
                                intval = 1;
                            else
                                intval = 0;
                        }
                        else
                            intval = int.Parse(_xp_.PropValue.ToString());

                        AddRecord(1070, intval.ToString());
                        break;
                    // Long values go under 1071.
                    case VdConstXPropType.XD_LONG:
                        lngval = (long)_xp_.PropValue;
                        AddRecord(1071, lngval.ToString());
                        break;
                    default:
                        // Any other kind, including XD_NULL, is written as the text ERROR under
                        // 1000.
                        AddRecord(1000, "ERROR");
                        break;
                }
            }
        }
        #endregion

        #region URLTooltip
        /// <summary>
        /// Writes the URL and tooltip as PE_URL extended data, with the tooltip inside a 1002 brace
        /// group. Returns only when both strings are empty, so a tooltip without a URL still writes
        /// an empty URL record.
        /// </summary>
        private void AddURLTool(vdFigure fig)
        {

            if (fig.URL == "")
                if (fig.ToolTip == "")
                    return;

            string ttp = fig.ToolTip;
            // A string longer than 256 characters is cut to its first 255; a string of exactly 256
            // is kept whole. Line breaks then become spaces, which keeps word separation in the
            // single-line value.
            if (ttp.Length > 256) ttp = ttp.Substring(0, 255);

            ttp = ttp.Replace("\r\n", " ");
            ttp = ttp.Replace("\n", " ");
            ttp = ttp.Replace("\r", " ");

            string url = fig.URL;
            if (url.Length > 256) url = url.Substring(0, 255);

            url = url.Replace("\r\n", " ");
            url = url.Replace("\n", " ");
            url = url.Replace("\r", " ");

            AddRecord(1001, "PE_URL");
            AddRecord(1000, url);
            AddRecord(1002, "{");
            AddRecord(1000, ttp);
            AddRecord(1002, "}");
        }
        #endregion

        /// <summary>
        /// Kinds a figure is sorted into by GetFigureType.
        /// </summary>
        private enum figuretype
        {
            unknown,
            line,
            arc,
            ellipse,
            circle,
            polyline,
            text,
            Mtext,
            dimension,
            attdef,
            attrib,
            insert,
            polyhatch,
            polyface,
            image,
            rect,
            multiline,
            point,
            vd3dface,
            viewport,
            Infinity,
            Leader,
            ArcText,
            solid,
            helix,
            Proxy
        };

        /// <summary>
        /// The first matching test wins, so a figure that matches several of these types gets the
        /// earliest one. Proxy figures are tested first, vdPointCloud is also reported as Proxy,
        /// and unmatched figures are unknown.
        /// </summary>
        private figuretype GetFigureType(vdFigure fig)
        {
            if (fig is IvdProxyFigure)
                return figuretype.Proxy;

            if (fig is vdLine)
                return figuretype.line;
            if (fig is vdCircle)
                return figuretype.circle;
            if (fig is vdArc)
                return figuretype.arc;
            if (fig is vdEllipse)
                return figuretype.ellipse;
            if (fig is vdPolyline)
                return figuretype.polyline;
            if (fig is vdAttribDef)
                return figuretype.attdef;
            if (fig is vdAttrib)
                return figuretype.attrib;
            if (fig is vdMText)
                return figuretype.Mtext;
            if (fig is vdText)
                return figuretype.text;
            if (fig is vdDimension)
                return figuretype.dimension;
            if (fig is vdInsert)
                return figuretype.insert;
            if (fig is vdPolyhatch)
                return figuretype.polyhatch;
            if (fig is vdPolyface)
                return figuretype.polyface;
            if (fig is vdImage)
                return figuretype.image;
            if (fig is vdRect)
                return figuretype.rect;
            if (fig is vdMultiline)
                return figuretype.multiline;
            if (fig is vdPoint)
                return figuretype.point;
            if (fig is vd3DFace)
                return figuretype.vd3dface;
            if (fig is vdViewport)
                return figuretype.viewport;
            if (fig is vdInfinityLine)
                return figuretype.Infinity;
            if (fig is vdLeader)
                return figuretype.Leader;
            if (fig is vdArcAlignedText)
                return figuretype.ArcText;
            if (fig is vdHelix)
                return figuretype.helix;
            if (fig is vdPointCloud)
                return figuretype.Proxy;

            return figuretype.unknown;
        }

        #region CreateMyLayOut
        /// <summary>
        /// Name given to the layout created by Create1Layout.
        /// </summary>
        const string _DEFAULT_LAYOUT_ = "Layout1";
        /// <summary>
        /// Adds a layout named Layout1 and registers a freshly created handle for it in the
        /// document.
        /// </summary>
        private void Create1Layout()
        {
            vdLayout _newLayout = MainDoc.LayOuts.Add(_DEFAULT_LAYOUT_);
            MainDoc.RegisterObjectHandle(_newLayout, new vdHandle(MainDoc.CreateNewHandle()));
        }
        #endregion
        
/// <summary>
/// Writes the group codes shared by ordinary entities and ends with the subclass marker acdb. A
/// leaderhandle, when given, is written as a reactor. The default empty string writes none.
/// </summary>
private void addcommonproperties(vdFigure entity, string owner, string acdb, bool add67, string leaderhandle = "")
 {
 // An entity without a handle gets a new one, which is written and assigned back. Later references
 // to the entity then resolve to the same value.
 if (entity.Handle.ToStringValue()=="") 
  { 
     vdHandle _hndl =  new vdHandle(MainDoc.CreateNewHandle());
     string hndl = _hndl.ToStringValue();
     AddRecord(5, hndl);
     entity.ModifyHandle(_hndl, MainDoc);
  }
else
{
AddRecord(5,entity.Handle.ToStringValue());
}
if (leaderhandle!= "")
{
AddRecord(102,"{ACAD_REACTORS");
AddRecord(330, leaderhandle);
AddRecord(102,"}");
}
// Hatch-capable figures get a reactor: the handle stored in the VDASSOCIATIVE property if present,
// otherwise one from GetNextValidHandle when the fill mode is not none.
IvdHatchFigure fig = entity as IvdHatchFigure;
if (fig!=null)
{
vdXProperty xp_ = entity.XPropertiesRef == null ? null : (entity.XProperties.FindName("VDASSOCIATIVE"));
if (xp_ != null)
 {
    AddRecord(102, "{ACAD_REACTORS");
    AddRecord(330, (string)xp_.PropValue);
    AddRecord(102, "}");
 }
 else if (fig.HatchProperties!=null && fig.HatchProperties.FillMode!= VdConstFill.VdFillModeNone)
{
AddRecord(102,"{ACAD_REACTORS");
AddRecord(330, new vdHandle(MainDoc.GetNextValidHandle()).ToStringValue());
AddRecord(102,"}");
}
}

    // An insert with a clip boundary gets an extension dictionary with a new handle. The pair is
    // stored in mInsertsClipBoundaries so the dictionary can be written later under that handle.
    if (entity is vdInsert && (entity as vdInsert).ClipBoundary != null)
    {
        string clipboundary = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();

        AddRecord(102, "{ACAD_XDICTIONARY");
        AddRecord(360, clipboundary);
        AddRecord(102, "}");

        mInsertsClipBoundaries.Add(entity as vdInsert, clipboundary);
    }
AddRecord(330, owner);
AddRecord(100, "AcDbEntity");
// Code 67 is written only when add67 is set and the owner is not generalhandle.
if (generalhandle != owner & add67)
AddRecord(67, "1");

AddRecord(8, StringToDXF(ValidateTableName(entity.Layer.Name)));

if (entity.LineType != null)
 {
 if (!entity.LineType.IsByLayer())
    AddRecord(6, StringToDXF(ValidateTableName(GetLineTypeName(entity.LineType))));
 }
 



// An explicit color writes 62. A ByColor pen color also writes a 420 true color, but only for
// versions after 2003.
if (entity.PenColor.ByLayer == false)
AddRecord(62, fixColor(entity.PenColor));

if (entity.PenColor.ColorFlag == vdColor.ColorType.ByColor)
{
    if (version > 2003)
        AddRecord(420, GetRGB(entity.PenColor));
}
// Transparency 440 is written only for versions after 2007. KeepOwn and Default use the pen's own
// alpha, ByBlock uses the fixed value 2^24, and ByLayer uses the layer pen's alpha.
if (version > 2007)
{
if (entity.TransparencyMethod == vdFigure.TransparencyMethodEnum.KeepOwn)
 {
    AddRecord(440, GetAlphaValue(entity.PenColor.AlphaBlending));
 }
else if (entity.TransparencyMethod == vdFigure.TransparencyMethodEnum.Default)
 {
    AddRecord(440, GetAlphaValue(entity.PenColor.AlphaBlending));
 }
else if (entity.TransparencyMethod == vdFigure.TransparencyMethodEnum.ByBlock)
 {
    AddRecord(440, (256 * 256 * 256 * 1));
 }
else if (entity.TransparencyMethod == vdFigure.TransparencyMethodEnum.ByLayer)
 {
    AddRecord(440, GetAlphaValue(entity.Layer.PenColor.AlphaBlending));
 }
}
// GetHashCode on an enum gives its underlying number. An undefined number is replaced by the
// LW_BYLAYER value, which is then written if the weight itself is not LW_BYLAYER.
int _val_ = entity.LineWeight.GetHashCode();
if (!Enum.IsDefined(typeof(VdConstLineWeight), _val_))
_val_ = VdConstLineWeight.LW_BYLAYER.GetHashCode();

if (entity.LineWeight != VdConstLineWeight.LW_BYLAYER)
AddRecord(370, _val_.ToString());

// Line type scale 48 and invisibility 60 are written only when they differ from the defaults 1 and
// visible.
if (entity.LineTypeScale != 1)
AddRecord(48, entity.LineTypeScale);

if (entity.visibility == vdFigure.VisibilityEnum.Invisible)
AddRecord(60, "1");

AddRecord(100, acdb);
}

/// <summary>
/// Common codes for hatch records. The handle is passed in rather than taken from the entity, and
/// there is no reactor or clip handling. A null HatchProperties is replaced with a solid fill on
/// the figure itself.
/// </summary>
private void addhatchcommonproperties(vdFigure entity, string owner, string acdb, string handle, bool add67)
{
IvdHatchFigure fig = entity as IvdHatchFigure;
AddRecord(5, handle);
AddRecord(330, owner);
AddRecord(100, "AcDbEntity");
if (generalhandle != owner & add67)
AddRecord(67, "1");

AddRecord(8, StringToDXF(ValidateTableName(entity.Layer.Name)));
if (entity.LineType != null)
    {
        if (!entity.LineType.IsByLayer())
            AddRecord(6, StringToDXF(ValidateTableName(GetLineTypeName(entity.LineType))));
    }

if (fig.HatchProperties == null) fig.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);

if (fig != null)
 {   
 // A ByLayer or ByBlock fill color falls back to the pen color for code 62.
 if (fig.HatchProperties.FillColor.ByLayer | fig.HatchProperties.FillColor.ByBlock)
    AddRecord(62, fixColor(entity.PenColor));
  else
    AddRecord(62, fixColor(fig.HatchProperties.FillColor));
 }
// For versions after 2003, a background pen color or fill color writes its true color under 420.
if (version > 2003)
{
    if (entity.PenColor.IsBackGround)
        AddRecord(420, GetRGB(entity.PenColor));
    else if (fig.HatchProperties.FillColor.IsBackGround)
        AddRecord(420, GetRGB(fig.HatchProperties.FillColor));
}

if (fig.HatchProperties.FillColor.ColorFlag == vdColor.ColorType.ByColor)
{
    if (version > 2003)
        AddRecord(420, GetRGB(fig.HatchProperties.FillColor));
}
// The first of Solid2dTransparency, fill alpha and pen alpha that differs from 255 is written as
// 440.
if (version > 21)
{
    if (fig.HatchProperties.Solid2dTransparency != 255)
    {
        AddRecord(440, GetAlphaValue(fig.HatchProperties.Solid2dTransparency));
    }
    else if (fig.HatchProperties.FillColor.AlphaBlending != 255)
    {
        AddRecord(440, GetAlphaValue(fig.HatchProperties.FillColor.AlphaBlending));
    }
    else if (entity.PenColor.AlphaBlending != 255)
    {
        AddRecord(440, GetAlphaValue(entity.PenColor.AlphaBlending));
    }
}
if (entity.LineWeight != VdConstLineWeight.LW_BYLAYER)
AddRecord(370, entity.LineWeight.GetHashCode().ToString());

AddRecord(100, acdb);
}


/// <summary>
/// Writes editor-specific extended data. Writes nothing for versions below 14.
/// </summary>
private void AddVDEXTRAPARAM(vdFigure fig, string owner, bool add67)
{
    if (version < 14) return;
// A non-empty label is written under the VDEXTRAPARAM application.
if (fig.Label != "")
{
    AddRecord(1001, "VDEXTRAPARAM");
    AddRecord(1000, fig.Label);
}
IvdHatchFigure vdfig = (fig as IvdHatchFigure);
if (vdfig != null && vdfig.HatchProperties != null)
{
    // A Solid2dTransparency other than 255 is written as text under VDEXTRASOLID2D.
    if (vdfig.HatchProperties.Solid2dTransparency != (byte)255)
    {
        AddRecord(1001, "VDEXTRASOLID2D");
        AddRecord(1000, vdfig.HatchProperties.Solid2dTransparency.ToString());
    }
    // Filled hatch figures other than vdPolyhatch are passed to addVDEXTRAhatch with the same
    // owner and add67.
    if (!(fig is vdPolyhatch))
        if (vdfig.HatchProperties.FillMode != VdConstFill.VdFillModeNone)
            addVDEXTRAhatch(fig, owner, add67);
}
}

/// <summary>
/// Get the Distance of the origin of the ellipse to point with angle.
/// </summary>
/// <param name="angle">The angle that interset the ellipse.</param>
/// <param name="cen">The ellipse center.</param>
/// <param name="MajorAngle">The major angle.</param>
/// <param name="MajorAxis">The major Radius.</param>
/// <param name="MinorAxis">The minor Radius.</param>
/// <param name="dist">The output distance.</param>
/// <param name="x">The output x.</param>
/// <param name="y">The outpup y.</param>
private void getEllipseDistOnAngle(double angle, gPoint cen, double MajorAngle, double MajorAxis, double MinorAxis, ref double dist, ref double x, ref double y)
{
    // Intersects the ray at angle with an axis-aligned ellipse: x = ab/√(b² + a²·tan²θ). With a=2,
    // b=1 and θ=π/4, x = √0.8 ≈ 0.894, y ≈ 0.894 and dist ≈ 1.265.
    double slope = 0;
    dist = 0;
    Globals.FixAngle(angle);
    slope = Math.Tan(angle);
    x = Math.Sqrt((MajorAxis * MajorAxis * (MinorAxis * MinorAxis)) / (MinorAxis * MinorAxis + MajorAxis * MajorAxis * (slope * slope)));
    y = Math.Abs(x * slope);
    // Signs of x and y are set from the quadrant of angle, for angles in [0, 2π).
    if (angle >= Math.PI / 2 && angle < Math.PI)
        x *= -1;
    if (angle >= Math.PI && angle < 3 * Math.PI / 2)
    {
        x *= -1;
        y *= -1;
    }
    if (angle >= 3 * Math.PI / 2 && angle < 2 * Math.PI)
    {
        y *= -1;
    }
    dist = Math.Sqrt(x * x + y * y);
}

/// <summary>
/// Returns the point at distance dst and angle ang from p, keeping p.z. For p=(1,1,5), ang 0 and
/// dst 2, the result is (3,1,5).
/// </summary>
private gPoint polar(ref gPoint p, double ang, double dst)
{
gPoint _pt = new gPoint();
_pt.x = Math.Cos(ang) * dst + p.x;
_pt.y = Math.Sin(ang) * dst + p.y;
_pt.z = p.z;
return _pt;

}
/// <summary>
/// Get the quardinate values of the ellipse arc start and arc end
/// </summary>
/// <param name="cen">The ellipse center.</param>
/// <param name="MajorAngle">The major angle.</param>
/// <param name="MajorAxis">The major Radius.</param>
/// <param name="MinorAxis">The minor Radius.</param>
/// <param name="sp">The start point of the ellipse.</param>
/// <param name="ep">The end point of the ellipse.</param>
/// <param name="sa">The start angle point of the ellipse arc.</param>
/// <param name="ea">The end angle point of the ellipse arc.</param>
private void getEllipseStarts(gPoint cen, double MajorAngle, double MajorAxis, double MinorAxis, double sa, double ea, ref gPoint sp, ref gPoint ep)
{
    // Each angle is measured from the major axis, so MajorAngle is added before stepping out from
    // the center by the distance found on the axis-aligned ellipse.
    double dist = 0;
    double x = 0, y = 0;
    getEllipseDistOnAngle(sa, cen, MajorAngle, MajorAxis, MinorAxis, ref dist, ref x, ref y);
    sp = polar(ref cen, sa + MajorAngle, dist);
    getEllipseDistOnAngle(ea, cen, MajorAngle, MajorAxis, MinorAxis, ref dist, ref x, ref y);
    ep = polar(ref cen,ea + MajorAngle,dist);

}
/// <summary>
/// Get Ellipse's angle from parametric equations.
/// </summary>
/// <param name="dx">The x</param>
/// <param name="dy">The angle</param>
/// <returns>Angle from vertex, formed by x, y.</returns>
private double GetEllipseAngle(double dx, double dy)
{
    // Returns the direction of (dx, dy) in [0, 2π). Near-zero components are matched within
    // equality and handled first, so atan never divides by zero.
    double dAng = 0;
    if (Globals.AreEqual(dx, 0, equality))
    {
        // When both components are near zero, dy > 0 is false and the result is 3π/2.
        if (dy > 0)
            dAng = Math.PI / 2;
        else
            dAng = 3 * Math.PI / 2;
        return dAng;
    }
    if (Globals.AreEqual(dy, 0, equality))
    {
        if (dx > 0)
            dAng = 0;
        else
            dAng = Math.PI;
        return dAng;
    }
    // Works from the first-quadrant angle and mirrors it into the quadrant of (dx, dy). For dx =
    // -1 and dy = 1, atan(1) = π/4 gives π - π/4 = 3π/4.
    dAng = Math.Atan(Math.Abs(dy) / Math.Abs(dx));

    if (dy > 0 && dx < 0)
        dAng = Math.PI - dAng;
    else if (dy < 0 && dx < 0)
        dAng = Math.PI + dAng;
    else if (dy < 0 && dx > 0)
        dAng = 2 * Math.PI - dAng;
    return dAng;
}

/// <summary>
/// Adds an extra vertex to the polyline which is exactly the same with the first vertex because autoCAD can't
/// deal with polylines that have only one vertext
/// </summary>
/// <param name="vertexlist">The list of the vertizes</param>
/// <returns>The fixed list of vertices</returns>
private Vertexes AddDumpPoint(Vertexes vertexlist)
    {
        // The copy is offset by 0.0000001 in x, so the two vertices are not equal. Only the first
        // vertex and this copy are returned.
        gPoint _pt = new gPoint(vertexlist[0].x + 0.0000001, vertexlist[0].y, vertexlist[0].z);
        Vertex _v_ = new Vertex(_pt);
        return new Vertexes() { vertexlist[0], _v_ };
    }

    /// <summary>
    /// Adds an extra vertex to the polyline which is exactly the same with the first vertex because autoCAD can't
    /// deal with polylines that have less than two vertexes.Also deleted consucentive points that are equals.
    /// </summary>
    /// <param name="vertexlist">The list of the vertizes.</param>
    /// <param name="ev">The extrusion vector of the polylines.</param>
    /// <returns>The fixed list of vertices.</returns>
    private Vertexes fixpoints(Vertexes vertexlist, Vector ev)
    {
        // Null or empty lists are returned unchanged. Otherwise the first vertex is copied into
        // the result.
        if (vertexlist == null || vertexlist.Count == 0)
            return vertexlist;
        Vertex oldvertex = new Vertex(vertexlist[0].x, vertexlist[0].y, vertexlist[0].z, vertexlist[0].Bulge);
        Vertex v;
        // v1 holds the previous input vertex and starts at a sentinel position. A vertex is kept
        // when it differs, within equality, from both the previous input vertex and the first
        // vertex. A,A,B,B,C becomes A,B,C.
        Vertex v1 = new Vertex(500000, 500000, 500000);
        Vertex newv = new Vertex(0, 0, 0);
        int i = 0;
        Vertexes vertexlist1 = new Vertexes();
        vertexlist1.Capacity = vertexlist.Count;
        vertexlist1.Add(oldvertex);
        foreach (Vertex v_ in vertexlist)
        {
            v = v_;
            if (!v.AreEqual(v1, equality))
                if (!v.AreEqual(oldvertex, equality))
                {
                    newv = new Vertex(v);
                    vertexlist1.Add(newv);
                    i++;
                }
            v1 = v;
        }
        // If only the first vertex survives, AddDumpPoint makes it a two-vertex list.
        if (vertexlist1.Count == 1)
            vertexlist1 = AddDumpPoint(vertexlist1);
        return vertexlist1;
    }  
}
}
