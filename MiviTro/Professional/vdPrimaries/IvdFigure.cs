/*
 * Declares the COM contract of a figure, extending IvdPrimary with drawing and grip drawing on a
 * vdRender, grip points and their movement, object snaps, intersections, explosion into entities,
 * transforms, and the layer, line type, weight, color, visibility, highlight and transparency
 * properties.
 */
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;

namespace MiviTro.Professional.vdPrimaries
{
  [ComVisible(true), Guid("6E086475-EE85-4128-8DDF-C23041C6055E")]
  public interface IvdFigure : IvdPrimary
  {
    Box BoundingBox { get; }
    /// <summary>
    /// Returns a vdRender.DrawStatus rather than void, so the caller gets a status back from each
    /// draw.
    /// </summary>
    vdRender.DrawStatus Draw(vdRender render);
    void DrawGrips(vdRender render);
    Matrix ECSMatrix { get; }
    vdEntities Explode();
    gPoints GetGripPoints();
    /// <summary>
    /// Takes the object-to-view Matrix, snap mode, pick and last points, a segment count and an
    /// OsnapPoints collection supplied by the caller.
    /// </summary>
    bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, OsnapPoints osnaps);
    bool IntersectWith(vdFigure pEntity, VdConstInters intersectOption, gPoints intPoints);
    void Invalidate();
    bool IsVisible();
    vdLayer Layer { get; set; }
    vdLineType LineType { get; set; }
    double LineTypeScale { get; set; }
    VdConstLineWeight LineWeight { get; set; }
    /// <summary>
    /// Takes a list of grip indexes and one dx, dy, dz displacement.
    /// </summary>
    void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz);
    vdColor PenColor { get; set; }
    double PenWidth { get; set; }
    bool ShowGrips { get; set; }
    string ToolTip { get; set; }
    void Transformby(Matrix mat);
    string URL { get; set; }
    vdFigure.VisibilityEnum visibility { get; set; }
    bool HighLight { get; set; }
    bool Is3dSectionVisible(Matrix object2World);
    Draw3DFlagEnum Draw3DFlag { get; set; }
    vdFigure.TransparencyMethodEnum TransparencyMethod { get; set; }
    /// <summary>
    /// A byte, so the value always lies between 0 and 255.
    /// </summary>
    byte FadeEffect { get; set; }
  }
}
