/*
 * Declares the COM contract of a named hatch pattern extending IvdPrimary: its pattern lines, a
 * solid test, transforms by a Matrix or by rotation and scale, and IsByDpiy with ModifyByDpi,
 * which takes a dpi and a pixel size.
 */
using System.Runtime.InteropServices;
using MiviTro.DrawElements;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdPrimaries
{
  [ComVisible(true), Guid("B7BD2DC7-40BD-4F69-8B33-6AE4CCA749D5")]
  public interface IvdHatchPattern : IvdPrimary
  {
    void CopyFrom(vdHatchPattern from);
    bool IsSolid();
    string Name { get; set; }
    grPatternLines PatternLines { get; set; }
    void Transform(Matrix mat);
    void Transform(double rotation, double scale);
    bool VisibleOnForms { get; set; }
    bool IsByDpiy();
    void ModifyByDpi(double dpi, double pixelsize);
  }
}
