using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
    /// <summary>
    /// Represents a method that handle dimension text events.
    /// </summary>
    [ComVisible(false)]
    public delegate void GetDimensionTextEventHandler(object sender, ref string newText);
}
