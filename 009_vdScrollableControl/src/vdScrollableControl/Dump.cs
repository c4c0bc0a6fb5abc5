/*
 * Exposes a StartUp flag that always reads true and discards anything assigned to it.
 */
using MiviTro.Geometry;

namespace vdScrollableControl
{
    public static class Dump
    {
        public static bool StartUp { get { return true; } set { } }
    }
}
