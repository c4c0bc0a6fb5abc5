using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
    /// <summary>
    /// This enum is not marked Flags, yet BACKWARD_UPSIDEDOWN = 6 equals BACKWARD | UPSIDEDOWN (2 |
    /// 4), so the combined setting appears as that named member. LEFTTORIGHT (0) means neither bit
    /// is set.
    /// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("CFE76376-9CF4-4414-928E-180044777B62")]
    [ComVisible(true)]
    public enum VdConstTextstyleFlag
    {
        /// <summary>
        /// Constant specifying a text written backwards.
        /// </summary>
        BACKWARD = 2,
        /// <summary>
        /// Constant specifying a text written backwards and up side down.
        /// </summary>
        BACKWARD_UPSIDEDOWN = 6,
        /// <summary>
        /// Constant specifying a text written left to right.
        /// </summary>
        LEFTTORIGHT = 0,
        /// <summary>
        /// Constant specifying a text written up side down.
        /// </summary>
        UPSIDEDOWN = 4,
    }
}
