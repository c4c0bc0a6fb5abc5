using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
    /// <summary>
    /// Represents a method that handle the creation of a control.
    /// </summary>
    [ComVisible(false)]
    public delegate void ControlCreatedEventHandler();
}
