using System.Runtime.InteropServices;

namespace MiviTro.Professional.Control
{
    /// <summary>
    /// Defines the event handler for the OnOpenURL event of the vdFigures. 
    /// If cancel = true the messagebox will not show and default url action will not be called
    /// </summary>
    [ComVisible(false)]
    public delegate void OpenUrlEventHandler(object sender, ref string urlname, ref bool cancel);
}
