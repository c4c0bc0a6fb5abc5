/*
 * Selects one of three coordinate systems, World, User or RenderView, numbered 0 to 2.
 */
using System.Runtime.InteropServices;

namespace MiviTro.Actions
{
    [ComVisible(true)]
    public enum ValuePointCoordinateSystem
    {
        World,
        User,
        RenderView
    }
}
