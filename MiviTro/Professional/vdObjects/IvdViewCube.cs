/*
 * Declares the COM contract of a view cube: its size, screen location, byte opacity, display
 * flags, and ContainsMouse, which takes integer x and y coordinates.
 */
using MiviTro.Render;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdObjects
{
  [ComVisible(true), Guid("C8B8C40F-998E-4696-856E-0D5BBC33BA74")]
  public interface IvdViewCube
  {
    vdViewCube.CubeSize Size { get; set; }
    vdViewCube.CubeLocationFlag Location { get; set; }
    byte Opacity { get; set; }
    vdViewCube.ViewCubeDisplayFlags Display { get; set; }
    bool ContainsMouse(int x, int y);
  }
}
