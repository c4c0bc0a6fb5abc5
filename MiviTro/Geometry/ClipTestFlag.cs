/*
 * Result of a clip test; CompletelyVisible is zero, so it means that no flag is set.
 */
using System;
using System.Drawing.Design;
using System.Runtime.InteropServices;
namespace MiviTro.Geometry
{
    [Flags]
    [ComVisible(true)]
    public enum ClipTestFlag
    {
        CompletelyVisible = 0x00,
        InVisible = 0x01,
        PartialVisible = 0x02
    }

}
