/*
 * Sequential-layout structs for passing font data to native code: a 2x2 scaling matrix and a table
 * field, with fields kept in declared order.
 */
using System.Runtime.InteropServices;

namespace MiviTro.Fonts
{
    [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Ansi)]
    internal struct OTFScale
    {
        public double xx;
        public double xy;
        public double yx;
        public double yy;
    };

    [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
    internal struct OTFTable
    {
        public int entrySelector;
    }
}
