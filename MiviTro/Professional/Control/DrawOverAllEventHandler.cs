using System.Runtime.InteropServices;
using MiviTro.Render;

namespace MiviTro.Professional.Control
{
    /// <summary>
    /// Represents a method that handle drawing events, called after the backgroung and the geometry of drawing are drawn. Can be used to draw over the background, the geometry and any other object.
    /// </summary>
    [ComVisible(false)]
    public delegate void DrawOverAllEventHandler(object sender, vdRender render, ref bool cancel);
}
