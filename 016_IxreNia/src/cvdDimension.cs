/*
 * Exposes a dimension drawing object to COM clients by wrapping the vdDimension held in the
 * inherited mObj field and forwarding each member to it. Point-valued properties cross the COM
 * boundary as variants, converted both ways by the Variants helper. The style is set by name and
 * looked up in the owning document's dimension style table. The dimension type is packed together
 * with a 128 flag that marks a non-default text position. Three methods share the
 * VdConstDimOverWrite codes: a getter that returns doubles or strings, a setter that parses values
 * from their string form, and a check that maps each code to the wrapped object's own enum.
 */
using System;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Professional.Constants;
using System.Drawing.Imaging;
using MiviTro.Professional.Exceptions;
using System.Runtime.InteropServices;
using VdConstDimOverWrite = IxveVo.VdConstDimOverWrite;

namespace IxreNia
{
    /// <summary>
    /// ComVisible class that represents a vdDimension primitive.
    /// <para>
    /// [default Interface : <see cref="IxveVo.vdDimension">vdDimension</see>]
    /// </para>
    /// </summary>
    [ComVisible(true)]
    [Guid("AA92AEC7-E13C-4d8b-9177-607985AD6840")]
    #region ClassInterfaceAttribute
    [ClassInterface(ClassInterfaceType.None)]
    #endregion
    #region ComDefaultInterface
    [ComDefaultInterface(typeof(IxveVo.vdDimension))]
    #endregion
    public class cvdDimension : cvdFigure, IxveVo.vdDimension
    {
        #region Utility Properties
        /// <exclude/>
        internal vdDimension Wrapper
        {
            // Casts mObj on every access, so every member below depends on the constructor having
            // stored a vdDimension; any other object there makes each call fail with an
            // InvalidCastException.
            get { return (vdDimension)mObj; }
        }
        #endregion
        #region Constructors
        /// <summary>
        /// Constructor
        /// </summary>
        /// <remarks>
        /// Using cvdDimension() you construct a cvdDimension object that wraps a vdDimension.
        /// </remarks>
        internal cvdDimension(vdDimension wrapObj)
        {
            // The constructor is internal, so only this assembly creates wrappers; it stores the
            // wrapped object in the inherited field that Wrapper reads.
            mObj = wrapObj;
        }
        #endregion
        #region Properties
        /// <summary>
        /// Gets or sets the extrusion vector of the dimension.
        /// </summary>
        public override object ExtrusionVector
        {
            get { return Variants.GPoint2Variant(Wrapper.ExtrusionVector); }
            // The converted point is wrapped in a new Vector because the wrapped ExtrusionVector
            // member is assigned a Vector, not the point type that Variant2GPoint returns.
            set { Wrapper.ExtrusionVector = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value)); }
        }
        /// <summary>
        /// Gets or sets the Dimension Definition point 1.
        /// </summary>
        /// <remarks>
        /// <para> By using defpointg1 property you retrieve or set the 1st definition point.</para> 
        /// </remarks>
        public object DefPoint1
        {
            // Reads return a fresh variant built from the point, and writes convert the variant
            // back. The same pattern holds for all four definition points and the line position.
            get { return Variants.GPoint2Variant(Wrapper.DefPoint1); }
            set { Wrapper.DefPoint1 = Variants.Variant2GPoint(value); }
        }
        /// <summary>
        /// Gets or sets the Dimension Definition point 2.
        /// </summary>
        /// <remarks>
        /// <para> By using defpointg2 property you retrieve or set the 2nd definition point.</para> 
        /// </remarks>
        public object DefPoint2
        {
            get { return Variants.GPoint2Variant(Wrapper.DefPoint2); }
            set { Wrapper.DefPoint2 = Variants.Variant2GPoint(value); }
        }
        /// <summary>
        /// Gets or sets the Dimension Definition point 3.
        /// </summary>
        /// <remarks>
        /// <para> By using defpointg3 property you retrieve or set the 3rd definition point.</para> 
        /// </remarks>
        public object DefPoint3
        {
            get { return Variants.GPoint2Variant(Wrapper.DefPoint3); }
            set { Wrapper.DefPoint3 = Variants.Variant2GPoint(value); }
        }
        /// <summary>
        /// Gets or sets the Dimension Definition point 4.
        /// </summary>
        /// <remarks>
        /// <para> By using defpointg4 property you retrieve or set the 4th definition point.</para> 
        /// </remarks>
        public object DefPoint4
        {
            get { return Variants.GPoint2Variant(Wrapper.DefPoint4); }
            set { Wrapper.DefPoint4 = Variants.Variant2GPoint(value); }
        }/// <summary>
        /// Gets or sets the Text position of the dimension.
        /// </summary>
        /// <remarks>
        /// <para> By using this property you retrieve or set the text position.</para> 
        /// </remarks>
        public object TextPosition
        {
            // Reads and writes go through different members of the wrapped object: the getter
            // calls GetMtextPosition, while the setter assigns TextPosition.
            get { return Variants.GPoint2Variant(Wrapper.GetMtextPosition()); }
            set { Wrapper.TextPosition = Variants.Variant2GPoint(value); }
        }/// <summary>
        /// Gets or sets the line position of the dimension.
        /// </summary>
        /// <remarks>
        /// <para> By using this property you retrieve or set the line position.</para> 
        /// </remarks>
        public object LinePosition
        {
            get { return Variants.GPoint2Variant(Wrapper.LinePosition); }
            set { Wrapper.LinePosition = Variants.Variant2GPoint(value); }
        }/// <summary>
        /// Gets or sets the rotation.
        /// </summary>
        /// <remarks>
        /// <para> By using rotate2 property you retrieve or set the rotation.</para> 
        /// </remarks>
        public double Rotation
        {
            get { return Wrapper.Rotation; }
            set { Wrapper.Rotation = value; }
        }
        /// <summary>
        /// Gets or sets the dimension style of the dimension.
        /// </summary>
        /// <remarks>
        /// <para> By using dimstyl property you retrieve or set the dimension style.</para>
        /// <para> Retrieved structure is a String object.</para>
        /// </remarks>
        public string StyleName
        {
            // The setter accepts only names that already exist in the document's dimension style
            // table; it does not create styles.
            set
            {
                // The comparison ignores case, so assigning the current name in any casing returns
                // early, without a table lookup and without changing the style.
                if (string.Compare(value, Wrapper.Style.Name, true) == 0)
                    return;
                // Resolves the name through the owning document, so the dimension must belong to a
                // document for this lookup to run.
                vdDimstyle dmst = Wrapper.Document.DimStyles.FindName(value);
                // An unknown name throws and leaves the current style in place.
                if (dmst == null)
                    throw new vdGeneralException("Table Name does not exist.");
                Wrapper.Style = dmst;
            }
            get
            {
                return Wrapper.Style.Name;
            }
        }
        /// <summary>
        /// Gets or sets the dimension text of the dimension.
        /// </summary>
        /// <remarks>
        /// <para> By using dimtxt property you retrieve or set the content of the dimension text.</para>
        /// </remarks>
        public string dimText
        {
            get { return Wrapper.dimText; }
            set { Wrapper.dimText = value; }
        }
        /// <summary>
        /// Gets or sets the Type of Dimension.
        /// </summary>
        public IxveVo.VdConstDimType dimType
        {
            get
            {
                // The wrapped enum is cast numerically to the COM enum, so the two enums must keep
                // matching numeric values for each dimension type.
                IxveVo.VdConstDimType ty = (IxveVo.VdConstDimType)Wrapper.dimType;
                // Adds the 128 flag when the dimension does not use its default text position. For
                // example, a type with value 1 and a moved text reads back as 129.
                if (!Wrapper.UsingDefaultTextPosition) ty += 128;
                return ty;
            }
            set
            {
                int val = (int)value;
                // Tests the 128 bit. For example, 129 sets UsingDefaultTextPosition to false and
                // stores type 1. A value without the bit leaves UsingDefaultTextPosition
                // unchanged.
                if ((val & 128) == 128)
                {
                    Wrapper.UsingDefaultTextPosition = false;
                    // The flag is removed only after the bit test confirms it is set, so the
                    // stored type never carries the 128 flag.
                    val = val - 128;
                }
                Wrapper.dimType = (VdConstDimType)val;
            }
        }
        /// <summary>
        /// Gets the DimLength.
        /// </summary>
        public double DimLength 
        {
            // Read-only; the measured length comes from the wrapped dimension, and no setter is
            // exposed here.
            get { return Wrapper.DimLength; }
        }
        /// <summary>
        /// Gets the OverWriten values of dimension. 
        /// </summary>
        /// <param name="idtype">You must set the ConstDimOverWrite in order to determine the property to get.</param>
        public object GetDimOverWriteValue(VdConstDimOverWrite idtype)
        {
            // Numeric settings come back boxed as double. Short values are converted by formatting
            // them as text and parsing that text, and enum settings by parsing the text of their
            // hash code. The arrow block and the post string come back as strings.
            switch (idtype)
            {
                case VdConstDimOverWrite.DIMBLK:
                    // A dimension without an arrow block yields an empty string rather than null.
                    if (Wrapper.ArrowBlock == null) return "";
                    return Wrapper.ArrowBlock.Name;
                case VdConstDimOverWrite.DIMASZ:
                    return Wrapper.ArrowSize;
                case VdConstDimOverWrite.DIMADEC:
                    // Round-trips the short through text to give a boxed double. For example, a
                    // precision of 2 becomes "2" and then 2.0.
                    return double.Parse(Wrapper.DimAdec.ToString());
                case VdConstDimOverWrite.DIMAUNIT:
                    return double.Parse(Wrapper.DimAunit.GetHashCode().ToString());
                case VdConstDimOverWrite.DIMAZIN:
                    return double.Parse(Wrapper.DimaZin.GetHashCode().ToString());
                case VdConstDimOverWrite.DIMCLRD:
                    // Colors are reported only by their old color index, as a double, so other
                    // color information is not returned by this method.
                    return double.Parse(Wrapper.DimLineColor.OldColorIndex.ToString());
                case VdConstDimOverWrite.DIMDEC:
                    return double.Parse(Wrapper.DecimalPrecision.ToString());
                case VdConstDimOverWrite.DIMLFAC:
                    return Wrapper.LinearScaleFactor;
                case VdConstDimOverWrite.DIMLUNIT:
                    return double.Parse(Wrapper.DimLunit.GetHashCode().ToString());
                case VdConstDimOverWrite.DIMPOST:
                    return Wrapper.PostString;
                case VdConstDimOverWrite.DIMTM:
                    return Wrapper.DimTm;
                case VdConstDimOverWrite.DIMTOL:
                    // Booleans are encoded as 1.0 for true and 0.0 for false. The setter reverses
                    // this by treating any nonzero number as true.
                    if (Wrapper.DimTol) return (double)1;
                    else return (double)0;
                case VdConstDimOverWrite.DIMTP:
                    return Wrapper.DimTp;
                case VdConstDimOverWrite.DIMZIN:
                    return double.Parse(Wrapper.DimZin.GetHashCode().ToString());
                case VdConstDimOverWrite.EXTCLR:
                    return double.Parse(Wrapper.ExtLineColor.OldColorIndex.ToString());
                case VdConstDimOverWrite.EXTLN1:
                    return Wrapper.ExtLineDist1;
                case VdConstDimOverWrite.EXTLN2:
                    return Wrapper.ExtLineDist2;
                case VdConstDimOverWrite.EXTLNON:
                    if (Wrapper.ExtLineVisible) return (double)1;
                    else return (double)0;
                case VdConstDimOverWrite.HIDELN:
                    if (Wrapper.LineIsInvisible) return (double)1;
                    else return (double)0;
                case VdConstDimOverWrite.INSCALE:
                    return Wrapper.ScaleFactor;
                case VdConstDimOverWrite.TEXTCLR:
                    return double.Parse(Wrapper.TextColor.OldColorIndex.ToString());
                case VdConstDimOverWrite.TEXTDIST:
                    return Wrapper.TextDist;
                case VdConstDimOverWrite.TEXTHT:
                    return Wrapper.TextHeight;
                case VdConstDimOverWrite.TEXTREFCOD:
                    // This code always reads as 0, and the matching setter case ignores its value.
                    return (double)0;
                case VdConstDimOverWrite.TEXTROT:
                    return double.Parse(Wrapper.TextHorRotation.GetHashCode().ToString());
                case VdConstDimOverWrite.TEXTVER:
                    return double.Parse(Wrapper.TextVerJust.GetHashCode().ToString());
                default:
                    // Codes without a case throw vdGeneralException instead of returning a
                    // default.
                    throw new vdGeneralException("Wrong input value.");
            }
        }
        /// <summary>
        /// Sets the OverWriten values of dimension. 
        /// </summary>
        /// <param name="idtype">You must set the ConstDimOverWrite in order to determine the property to set.</param>
        /// <param name="nvalue">The new value of the dimension property.</param>
        public void SetDimOverWriteValue(VdConstDimOverWrite idtype,object nvalue)
        {
            // Most cases parse nvalue.ToString() with the current culture. A null value therefore
            // throws in every case except DIMBLK, DIMPOST and TEXTREFCOD, and text that does not
            // parse throws a format exception.
            switch (idtype)
            {
                case VdConstDimOverWrite.DIMBLK:
                    // A non-string or empty value is ignored and leaves the arrow block unchanged.
                    if (nvalue is string && (string)nvalue != "")
                    {
                        vdBlock b = Wrapper.Document.Blocks.FindName((string)nvalue);
                        // A block name not found in the document is ignored silently, unlike
                        // StyleName, which throws for unknown names.
                        if (b == null) break;
                        Wrapper.ArrowBlock = b;
                    }
                    break;
                case VdConstDimOverWrite.DIMASZ:
                    Wrapper.ArrowSize = double.Parse(nvalue.ToString());
                    break;
                case VdConstDimOverWrite.DIMADEC:
                    // The value goes through short.Parse, so a double such as 2.0 works, because
                    // it formats as "2", while 2.5 throws a FormatException.
                    Wrapper.DimAdec = short.Parse(nvalue.ToString());
                    break;
                case VdConstDimOverWrite.DIMAUNIT:
                    // Enum.Parse accepts either a member name or a numeric string. A double read
                    // back from the getter, such as 2.0, formats as "2" and parses back to the
                    // same member, while a fractional value fails to parse.
                    Wrapper.DimAunit = (AUnits.AUnitType)Enum.Parse(typeof(AUnits.AUnitType), nvalue.ToString());
                    break;
                case VdConstDimOverWrite.DIMAZIN:
                    Wrapper.DimaZin = (AUnits.AZeroSuppression)Enum.Parse(typeof(AUnits.AZeroSuppression), nvalue.ToString());
                    break;
                case VdConstDimOverWrite.DIMCLRD:
                    {
                        // Changes a clone and assigns it back, so the new color reaches the
                        // wrapped object through its property setter and the previous color object
                        // is not changed in place. The same steps are used for the extension line
                        // color and the text color.
                        vdColor col = Wrapper.DimLineColor.Clone() as vdColor;
                        col.OldColorIndex = short.Parse(nvalue.ToString());
                        Wrapper.DimLineColor = col;
                    }
                    break;
                case VdConstDimOverWrite.DIMDEC:
                    Wrapper.DecimalPrecision = short.Parse(nvalue.ToString());
                    break;
                case VdConstDimOverWrite.DIMLFAC:
                    Wrapper.LinearScaleFactor = double.Parse(nvalue.ToString());
                    break;
                case VdConstDimOverWrite.DIMLUNIT:
                    Wrapper.DimLunit = (LUnits.LUnitType)Enum.Parse(typeof(LUnits.LUnitType), nvalue.ToString());
                    break;
                case VdConstDimOverWrite.DIMPOST:
                    // DIMPOST handles null explicitly and stores an empty string; any other value
                    // is stored in its string form.
                    if (nvalue == null)
                        Wrapper.PostString = "";
                    else
                        Wrapper.PostString = nvalue.ToString();
                    break;
                case VdConstDimOverWrite.DIMTM:
                    Wrapper.DimTm = double.Parse(nvalue.ToString());
                    break;
                case VdConstDimOverWrite.DIMTOL:
                    // Any nonzero number turns the setting on. For example, "1" and "-1" give
                    // true, and "0" or 0.0 gives false.
                    if (double.Parse(nvalue.ToString()) == 0)
                        Wrapper.DimTol = false;
                    else Wrapper.DimTol = true;
                    break;
                case VdConstDimOverWrite.DIMTP:
                    Wrapper.DimTp = double.Parse(nvalue.ToString());
                    break;
                case VdConstDimOverWrite.DIMZIN:
                    Wrapper.DimZin = (LUnits.LZeroSuppression)Enum.Parse(typeof(LUnits.LZeroSuppression), nvalue.ToString());
                    break;
                case VdConstDimOverWrite.EXTCLR:
                    {
                        vdColor col = Wrapper.ExtLineColor.Clone() as vdColor;
                        col.OldColorIndex = short.Parse(nvalue.ToString());
                        Wrapper.ExtLineColor =col;
                    }
                    break;
                case VdConstDimOverWrite.EXTLN1:
                    Wrapper.ExtLineDist1 = double.Parse(nvalue.ToString());
                    break;
                case VdConstDimOverWrite.EXTLN2:
                    Wrapper.ExtLineDist2 = double.Parse(nvalue.ToString());
                    break;
                case VdConstDimOverWrite.EXTLNON:
                    if (double.Parse(nvalue.ToString()) == 0)
                        Wrapper.ExtLineVisible = false;
                    else Wrapper.ExtLineVisible = true;
                    break;
                case VdConstDimOverWrite.HIDELN:
                    if (double.Parse(nvalue.ToString()) == 0)
                        Wrapper.LineIsInvisible = false;
                    else Wrapper.LineIsInvisible = true;
                    break;
                case VdConstDimOverWrite.INSCALE:
                    Wrapper.ScaleFactor = double.Parse(nvalue.ToString());
                    break;
                case VdConstDimOverWrite.TEXTCLR:
                    {
                        vdColor col = Wrapper.TextColor.Clone() as vdColor;
                        col.OldColorIndex = short.Parse(nvalue.ToString());
                        Wrapper.TextColor = col;
                    }
                    break;
                case VdConstDimOverWrite.TEXTDIST:
                    Wrapper.TextDist = double.Parse(nvalue.ToString());
                    break;
                case VdConstDimOverWrite.TEXTHT:
                    Wrapper.TextHeight = double.Parse(nvalue.ToString());
                    break;
                case VdConstDimOverWrite.TEXTROT:
                    // These casts use the Constants enums, not the IxveVo ones, so the incoming
                    // text must name a member or value of the wrapped object's enum.
                    Wrapper.TextHorRotation = (VdConstDimTextHorRot)Enum.Parse(typeof(VdConstDimTextHorRot), nvalue.ToString());
                    break;
                case VdConstDimOverWrite.TEXTVER:
                    Wrapper.TextVerJust = (VdConstDimTextVerJust)Enum.Parse(typeof(VdConstDimTextVerJust), nvalue.ToString());
                    break;
                case VdConstDimOverWrite.TEXTREFCOD:
                    // Accepted as a valid code but has no effect, which matches the getter always
                    // returning 0 for it.
                    break;
                default:
                    // Unknown codes throw, matching the getter's behavior.
                    throw new vdGeneralException("Wrong input value.");
            }
        }
        /// <summary>
        /// Returns the formatted measurement text.
        /// </summary>
        public string GetFormattedText()
        {
            // Delegates to the wrapped dimension, so the text is formatted with whatever style and
            // overwrite values that object currently holds.
            return Wrapper.GetFormattedText();
        }
        /// <summary>
        /// Determines whether the DimOverWrite has OverWrite value.
        /// </summary>
        /// <param name="idtype">You must set the ConstDimOverWrite in order to determine the property to check.</param>
        public bool HasOverWriteValue(VdConstDimOverWrite idtype)
        {
            // Translates each COM code to the member of the same name in vdDimension.DimOverWrite.
            // A code added to the COM enum needs its own case here, or the default branch throws.
            // TEXTREFCOD is also queried on the wrapped object, even though the setter ignores
            // that code.
            switch (idtype)
            {
                case VdConstDimOverWrite.DIMBLK:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.DIMBLK);
                case VdConstDimOverWrite.DIMASZ:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.DIMASZ);
                case VdConstDimOverWrite.DIMADEC:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.DIMADEC);
                case VdConstDimOverWrite.DIMAUNIT:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.DIMAUNIT);
                case VdConstDimOverWrite.DIMAZIN:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.DIMAZIN);
                case VdConstDimOverWrite.DIMCLRD:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.DIMCLRD);
                case VdConstDimOverWrite.DIMDEC:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.DIMDEC);
                case VdConstDimOverWrite.DIMLFAC:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.DIMLFAC);
                case VdConstDimOverWrite.DIMLUNIT:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.DIMLUNIT);
                case VdConstDimOverWrite.DIMPOST:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.DIMPOST);
                case VdConstDimOverWrite.DIMTM:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.DIMTM);
                case VdConstDimOverWrite.DIMTOL:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.DIMTOL);
                case VdConstDimOverWrite.DIMTP:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.DIMTP);
                case VdConstDimOverWrite.DIMZIN:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.DIMZIN);
                case VdConstDimOverWrite.EXTCLR:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.EXTCLR);
                case VdConstDimOverWrite.EXTLN1:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.EXTLN1);
                case VdConstDimOverWrite.EXTLN2:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.EXTLN2);
                case VdConstDimOverWrite.EXTLNON:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.EXTLNON);
                case VdConstDimOverWrite.HIDELN:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.HIDELN);
                case VdConstDimOverWrite.INSCALE:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.INSCALE);
                case VdConstDimOverWrite.TEXTCLR:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.TEXTCLR);
                case VdConstDimOverWrite.TEXTDIST:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.TEXTDIST);
                case VdConstDimOverWrite.TEXTHT:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.TEXTHT);
                case VdConstDimOverWrite.TEXTREFCOD:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.TEXTREFCOD);
                case VdConstDimOverWrite.TEXTROT:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.TEXTROT);
                case VdConstDimOverWrite.TEXTVER:
                    return Wrapper.HasOverwritevalue(vdDimension.DimOverWrite.TEXTVER);
                default:
                    throw new vdGeneralException("Wrong input value.");
            }
        }
        #endregion
    }
}
