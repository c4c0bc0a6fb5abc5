/*
 * Lets an object expose its ModificationHistory and report whether undo writing is supported; both
 * are read-only.
 */
using System.Runtime.InteropServices;

namespace MiviTro.Professional.UndoRedo
{
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("474EAAC9-1299-4FB7-B4D8-DB0D54A34FCF")
    ]
    public interface ISupportUndoStream
    {
        ModificationHistory UndoHistory { get;  }

        bool SupportUndoWrite { get;}
    }
}
