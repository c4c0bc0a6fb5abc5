using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
    /// <summary>
    /// Represents a method that return password string of secured drawing.
    /// </summary>
    [ComVisible(false)]
    public delegate void GetPassWordEventHandler(string drawingname, ref string password, ref bool cancel);
}
