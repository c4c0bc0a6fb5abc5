/*
 * Declares the COM contract of a named section clip, set by an origin point and a direction, with
 * enable, deleted and section-line flags and visibility tests for points under an object-to-world
 * Matrix.
 */
using MiviTro.DrawElements;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdObjects
{
  [ComVisible(true), Guid("4FAD80E3-055D-4772-B057-52A65094225E")]
  public interface IvdSectionClip : IvdBaseObject
  {
    bool Deleted { get; set; }
    Vector Direction { get; set; }
    bool Enable { get; set; }
    string Name { get; set; }
    gPoint OriginPoint { get; set; }
    bool IsSectionVisible(gPoint pt, Matrix object2World);
    bool IsSectionVisible(gPoints pts, Matrix object2World);
    Matrix Object2SectionMatrix { get; }
    bool DrawSectionLines { get; set; }
    /// <summary>
    /// Returns a bool and hands the clipped ends back through the ref parameters, so the caller
    /// must pass initialized gPoint variables for npt1 and npt2.
    /// </summary>
    bool ClipLine(gPoint p1, gPoint p2, ref gPoint npt1, ref gPoint npt2);
  }
}
