using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
    /// <summary>
    /// Represents a method that handle unknown file name, when the extension of filename is not registered handler for save.
    /// </summary>
    [ComVisible(false)]
    public delegate void SaveUnknownFileNameEventHandler(object sender, string fileName, out bool success);
}
