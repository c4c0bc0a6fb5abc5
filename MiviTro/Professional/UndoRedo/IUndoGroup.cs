/*
 * Exposes to COM clients a read-only Group flag and a Description string for undo grouping.
 */
using System.Runtime.InteropServices;
using System.ComponentModel;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Utilities;

namespace MiviTro.Professional.UndoRedo
{
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("9BA1C384-47A4-4FEC-AA72-29527212C403")
    ]
    public interface IUndoGroup
    {
        bool Group { get;}
        string Description { get;}
    }
}
