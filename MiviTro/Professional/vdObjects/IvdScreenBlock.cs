/*
 * Declares the COM contract of a screen block: integer Width, Height, Left and Top, the vdBlock it
 * shows, location and transformation flags, a render mode, a byte alpha-blending value from 0 to
 * 255, and visibility.
 */
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdObjects
{
  [ComVisible(true), Guid("D7A18ED7-697B-433b-A61E-6465A621C0EC")]
  public interface IvdScreenBlock
  {
    int Width { get; set; }
    int Height { get; set; }
    int Left { get; set; }
    int Top { get; set; }
    vdBlock Block { get; set; }
    vdScreenBlock.LocationFlag Location { get; set; }
    vdScreenBlock.TranformationFlag Tranformation { get; set; }
    vdRender.Mode Rendermode { get; set; }
    byte AlphaBlending { get; set; }
    bool Visible { get; set; }
  }
}
