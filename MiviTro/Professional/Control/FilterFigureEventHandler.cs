using System.Runtime.InteropServices;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.Control
{
    /// <summary>
    /// Represents a method that handle the filter figure events.
    /// </summary>
    [ComVisible(false)]
    public delegate void FilterFigureEventHandler(object sender, VdConstFilterFig JobId, vdFigure fig, ref bool cancel);
}
