/*
 * Declares the COM contract for the hatch and fill settings of a figure: fill mode and colors, a
 * gradient with a second color and angle, a hatch pattern, block or image with scale, angle,
 * origin and block offsets, and boundary drawing, plus copying, transforming, exploding into
 * entities and computing filled regions.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
using static MiviTro.Render.vdGdiPenStyle;
using static MiviTro.Render.vdRender;

namespace MiviTro.Professional.vdObjects
{
  /// <summary>
  /// The Guid fixes the interface identity for COM clients, and with no InterfaceType given the
  /// interface is dual, so adding, removing or reordering members changes the layout that
  /// early-bound clients rely on.
  /// </summary>
  [ComVisible(true), Guid("65389899-84F6-4F42-9130-B4B093186B72")]
  public interface IvdHatchProperties : IvdBaseObject
  {
    void CopyFrom(vdHatchProperties from);
    bool DrawBoundary { get; set; }
    vdColor FillBkColor { get; set; }
    vdColor FillColor { get; set; }
    VdConstFill FillMode { get; set; }
    double HatchAngle { get; set; }
    vdBlock HatchBlock { get; set; }
    vdImageDef HatchImage { get; set; }
    vdHatchPattern HatchPattern { get; set; }
    double HatchScale { get; set; }
    /// <summary>
    /// A byte, so the value always lies between 0 and 255.
    /// </summary>
    byte Solid2dTransparency { get; set; }
    void Transformby(Matrix mat);
    /// <summary>
    /// Unlike the Matrix overload, this one applies only a rotation and a scale factor.
    /// </summary>
    void Transformby(double rotation, double scale);
    void Update();
    GradientType gradientTypeProp { get; set; }
    vdColor gradientColor2 { get; set; }
    double gradientAngle { get; set; }
    HatchingMethod HatchMode { get; set; }
    gPoint HatchOrigin { get; set; }
    double BlockOffsetXdir { get; set; }
    double BlockOffsetYdir { get; set; }
    vdEntities Explode();
    vdCurves GetFilledRegions(int curveResolution, double pixelSize);
    bool Is2D(double equality);
  }
}
