using System.Runtime.InteropServices;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.Control
{
    /// <summary>
    /// Represents a method that handle grip selection events.
    /// </summary>
    [ComVisible(false)]
    public delegate void GripSelectionModifiedEventHandler(object sender, vdLayout layout, vdSelection gripSelection);
}
