using System;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using System.Runtime.InteropServices;
using MiviTro.Professional.Constants;
namespace IxreNia
{
    /// <summary>
    /// <para>
    /// [default Interface : <see cref="IxveVo.vdDimstyle">vdDimstyle</see>]
    /// </para>
    /// </summary>
    [ComVisible(true)]
    [Guid("EE1A5D14-1942-4ab7-A917-AAF6038B869E")]
    #region ClassInterfaceAttribute
    [ClassInterface(ClassInterfaceType.None)]
    #endregion
    #region ComDefaultInterface
    [ComDefaultInterface(typeof(IxveVo.vdDimstyle))]
    #endregion
    public class cvdDimstyle : cvdPrimary, IxveVo.vdDimstyle
    {
        #region Utilities
        /// <exclude/>
        internal vdDimstyle Wrapper
        {
            // The cast assumes the wrapped object is a vdDimstyle; the constructor is the only
            // place in this class that assigns it.
            get { return (vdDimstyle)mObj; }
        }
        #endregion
        #region Constructors
        /// <summary>
        /// Constructor
        /// </summary>
        /// <remarks>
        /// Using cvdDimstyle() you construct a cvdDimstyle object that wraps a vdDimstyle.
        /// </remarks>
        internal cvdDimstyle(vdDimstyle wrapObj)
        {
            mObj = wrapObj;
        }
        #endregion
        #region Properties
        /// <summary>
        /// Gets or sets the StyleName.
        /// </summary>
        public string StyleName 
        {
            get { return Wrapper.Name; }
            set
            {
                // Renaming to the same name under different casing is a no-op and skips the
                // duplicate check, which would otherwise find this style itself.
                if (string.Compare(value, Wrapper.Name, true) == 0)
                    return;
                // Names must be unique in the document's DimStyles table; a clash throws and
                // leaves the name unchanged.
                if (Wrapper.Document.DimStyles.FindName(value) != null)
                    throw new Exception("Name already exists.");
                Wrapper.Name = value;
            }
        }
        /// <summary>
        /// Gets or sets the block name to be used as arrow head for the dimension lines.
        /// </summary>
        public string ArrowName
        {
            // Returns a fresh copy of the block name.
            get { return Wrapper.ArrowBlock == null ? string.Empty : new string(Wrapper.ArrowBlock.Name.ToCharArray()); }
            set
            {
                // The lookup result is assigned without a check, so an unknown name stores null.
                Wrapper.ArrowBlock = Wrapper.Document.Blocks.FindName(value);
            }
        }
        /// <summary>
        /// Gets or sets the arrow size.
        /// </summary>
        public double ArrowSize
        {
            get { return Wrapper.ArrowSize; }
            set { Wrapper.ArrowSize = value; }
        }
        /// <summary>
        /// Gets or sets the TextStyle.
        /// </summary>
        public string TextStyle
        {
            // Returns a fresh copy of the text style name.
            get { return Wrapper.TextStyle == null ? string.Empty : new string(Wrapper.TextStyle.Name.ToCharArray()); }
            set
            {
                // The lookup result is assigned without a check, so an unknown style name stores
                // null.
                Wrapper.TextStyle = Wrapper.Document.TextStyles.FindName(value);
            }
        }
        /// <summary>
        /// Gets or sets the text height.
        /// </summary>
        public double TextHeight
        {
            get { return Wrapper.TextHeight; }
            set { Wrapper.TextHeight = value; }
        }
        /// <summary>
        /// Gets or sets the text distance.
        /// The distance between end point of line and dimension text position.
        /// </summary>
        public double TextDist
        {
            get { return Wrapper.TextDist; }
            set { Wrapper.TextDist = value; }
        }
        /// <summary>
        /// Gets or sets the text horizontal justification.
        /// </summary>
        public System.Int16 TextHorJust
        {
            // This value is not backed by the style: it always reads as 0, and assignments are
            // discarded.
            get { return (short)0; }
            set { }
        }
        /// <summary>
        /// Gets or sets the vertical justification of the dimension text.
        /// </summary>
        public IxveVo.VdConstDimTextVerJust TextVerJust
        {
            // Justification and rotation enums are cast by numeric value between the COM and
            // library types, so both must keep the same numbering.
            get { return (IxveVo.VdConstDimTextVerJust)Wrapper.TextVerJust; }
            set { Wrapper.TextVerJust = (VdConstDimTextVerJust)value; }
        }
        /// <summary>
        /// Gets or sets the horizontal rotation of the text.
        /// </summary>
        public IxveVo.VdConstDimTextHorRot TextHorRotation
        {
            get { return (IxveVo.VdConstDimTextHorRot)Wrapper.TextHorRotation; }
            set { Wrapper.TextHorRotation = (VdConstDimTextHorRot)value; }
        }
        /// <summary>
        /// Gets the TextColor.
        /// </summary>
        public IxveVo.vdColor TextColor
        {
            // Each read wraps the style's colour in a new cvdColor; changes made through the
            // wrapper act on the colour the style holds.
            get { return new cvdColor(Wrapper.TextColor); }
        }
        /// <summary>
        /// Gets the ExtLineColor.
        /// </summary>
        public IxveVo.vdColor ExtLineColor
        {
            get { return new cvdColor(Wrapper.ExtLineColor); }
        }
        /// <summary>
        /// Gets or sets the ExtLineDist1.
        /// </summary>
        public double ExtLineDist1
        {
            get { return Wrapper.ExtLineDist1; }
            set { Wrapper.ExtLineDist1 = value; }
        }
        /// <summary>
        /// Gets or sets ExtLineDist2.
        /// </summary>
        public double ExtLineDist2
        {
            get { return Wrapper.ExtLineDist2; }
            set { Wrapper.ExtLineDist2 = value; }
        }
        /// <summary>
        /// Gets or sets the ExtLineVisible flag.
        /// </summary>
        public bool ExtLineVisible
        {
            get { return Wrapper.ExtLineVisible; }
            set { Wrapper.ExtLineVisible = value; }
        }
        /// <summary>
        /// Gets or sets the ScaleFactor.
        /// </summary>
        public double ScaleFactor
        {
            get { return Wrapper.ScaleFactor; }
            set { Wrapper.ScaleFactor = value; }
        }
        /// <summary>
        /// Gets or sets the decimal precision of the dimension text.
        /// </summary>
        public Int16 DecimalPrecision
        {
            get { return Wrapper.DecimalPrecision; }
            set { Wrapper.DecimalPrecision = value; }
        }
        /// <summary>
        /// Gets or sets the linear scale factor.
        /// </summary>
        public double LinearScaleFactor
        {
            get { return Wrapper.LinearScaleFactor; }
            set { Wrapper.LinearScaleFactor = value; }
        }
        /// <summary>
        /// Gets or sets the visibility of the dimension line.  
        /// </summary>
        public bool LineIsInvisible
        {
            get { return Wrapper.LineIsInvisible; }
            set { Wrapper.LineIsInvisible = value; }
        }
        /// <summary>
        /// Gets or sets the DimAunit.
        /// </summary>
        public IxveVo.VdConstAunits DimAunit
        {
            // The unit and zero-suppression properties below also cast between COM and library
            // enums by number and depend on matching values.
            get { return (IxveVo.VdConstAunits)Wrapper.DimAunit; }
            set { Wrapper.DimAunit = (MiviTro.Geometry.AUnits.AUnitType)value; }
        }
        /// <summary>
        /// Gets or sets the DimAdec.
        /// </summary>
        public System.Int16 DimAdec
        {
            get { return Wrapper.DimAdec; }
            set { Wrapper.DimAdec = value; }
        }
        /// <summary>
        /// Gets or sets the DimLunit.
        /// </summary>
        public IxveVo.VdConstLunits DimLunit
        {
            get { return (IxveVo.VdConstLunits)Wrapper.DimLunit; }
            set { Wrapper.DimLunit = (MiviTro.Geometry.LUnits.LUnitType)value; }
        }
        /// <summary>
        /// Gets or sets the DimTol.
        /// </summary>
        public bool DimTol
        {
            get { return Wrapper.DimTol; }
            set { Wrapper.DimTol = value; }
        }
        /// <summary>
        /// Gets or sets the DimTp.
        /// </summary>
        public double DimTp
        {
            get { return Wrapper.DimTp; }
            set { Wrapper.DimTp = value; }
        }
        /// <summary>
        /// Gets or sets the dimzin dimension variable.
        /// </summary>
        public IxveVo.VdConstDimZin DimZin
        {
            get { return (IxveVo.VdConstDimZin)Wrapper.DimZin; }
            set { Wrapper.DimZin = (MiviTro.Geometry.LUnits.LZeroSuppression)value; }
        }
        /// <summary>
        /// Gets or sets the DimaZin.
        /// </summary>
        public IxveVo.VdConstDimAZin DimaZin
        {
            get { return (IxveVo.VdConstDimAZin)Wrapper.DimaZin; }
            set { Wrapper.DimaZin = (MiviTro.Geometry.AUnits.AZeroSuppression)value; }
        }
        /// <summary>
        /// Gets or sets the Dimension Tm.
        /// </summary>
        public double DimTm
        {
            get { return Wrapper.DimTm; }
            set { Wrapper.DimTm = value; }
        }
        /// <summary>
        /// Gets or sets the PostString.
        /// </summary>
        public string PostString
        {
            get { return Wrapper.PostString; }
            set { Wrapper.PostString = value; }
        }
        /// <summary>
        /// Gets the DimLineColor.
        /// </summary>
        public IxveVo.vdColor DimLineColor
        {
            get { return new cvdColor(Wrapper.DimLineColor); }
        }
        #endregion
    }
}
