/*
 * Exposes a static StartUp flag whose getter returns true on every read.
 */
using MiviTro.Geometry;
using MiviTro.Serialize;

namespace vdgrAPI
{
    public static class Dump
    {

        public static bool StartUp
        {
            get
            {
                return true;
            }
            set
            {
            }
        }
    }
}
