/*
 * Declares the COM contract of a dimension style, extending IvdPrimary with arrow blocks and size,
 * unit types, precision and zero suppression for linear and angular values, tolerances, scale
 * factors, colors, line types and weights of dimension and extension lines, and text height,
 * placement, style, symbols and background mask with its border.
 */
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdPrimaries
{
  [ComVisible(true), Guid("BDDFEC06-9752-46D6-A2E1-9C82121C04C0")]
  public interface IvdDimstyle : IvdPrimary
  {
    vdBlock ArrowBlock { get; set; }
    vdBlock ArrowBlock2 { get; set; }
    double ArrowSize { get; set; }
    short DecimalPrecision { get; set; }
    short DimAdec { get; set; }
    /// <summary>
    /// Angular settings use the AUnits enums and linear ones the LUnits enums, so their values
    /// cannot be swapped without an explicit cast.
    /// </summary>
    AUnits.AUnitType DimAunit { get; set; }
    AUnits.AZeroSuppression DimaZin { get; set; }
    vdColor DimLineColor { get; set; }
    LUnits.LUnitType DimLunit { get; set; }
    double DimTm { get; set; }
    bool DimTol { get; set; }
    double DimTp { get; set; }
    LUnits.LZeroSuppression DimZin { get; set; }
    vdColor ExtLineColor { get; set; }
    /// <summary>
    /// Each extension line has its own distance and line type, while ExtLineVisible, ExtLineColor
    /// and ExtLineLineWeight are single values.
    /// </summary>
    double ExtLineDist1 { get; set; }
    double ExtLineDist2 { get; set; }
    bool ExtLineVisible { get; set; }
    double LinearScaleFactor { get; set; }
    bool LineIsInvisible { get; set; }
    string Name { get; set; }
    string PostString { get; set; }
    double ScaleFactor { get; set; }
    vdColor TextColor { get; set; }
    double TextDist { get; set; }
    double TextHeight { get; set; }
    VdConstDimTextHorRot TextHorRotation { get; set; }
    vdTextstyle TextStyle { get; set; }
    VdConstDimTextVerJust TextVerJust { get; set; }
    VdConstDimTextMovement TextMovement { get; set; }
    string DiameterSymbol { get; set; }
    string RadialSymbol { get; set; }
    bool VisibleOnForms { get; set; }
    bool LineForced { get; set; }
    bool TextBackGroundMask { get; set; }
    vdColor TextBackGroundMaskColor { get; set; }
    double ExtLineFixedLength { get; set; }
    /// <summary>
    /// Pairs with ExtLineFixedLength above: one property holds the length, this one the flag.
    /// </summary>
    bool EnableExtLineFixedLength { get; set; }
    FractionalTypeEnum FractionalType { get; set; }
    bool TextBackgroundMaskBorder { get; set; }
    /// <summary>
    /// The mask border width uses VdConstLineWeight, the same type as the dimension and extension
    /// line weights.
    /// </summary>
    VdConstLineWeight TextBackGroundMaskBorderPenWidth { get; set; }
    vdColor TextBackGroundMaskBorderColor { get; set; }
    double TextBackGroundMaskOffset { get; set; }
    vdLineType DimLineLineType { get; set; }
    vdLineType ExtLineLineType1 { get; set; }
    vdLineType ExtLineLineType2 { get; set; }
    VdConstLineWeight DimLineLineWeight { get; set; }
    VdConstLineWeight ExtLineLineWeight { get; set; }
  }
}
