using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
    /// <summary>
    /// VdConstAngDir is used to specify the direction of dimension lines.
    /// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("F1CE2E2D-8ADF-4e24-9D30-AF8409C70D81")]
    [ComVisible(true)]
    public enum VdConstAngDir
    {
        /// <summary>
        /// Constant specifying clockwise direction of dimension lines.
        /// </summary>
        CLOCKWISE = 1,
        /// <summary>
        /// Constant specifying counter clockwise direction of dimension lines.
        /// </summary>
        COUNTER_CLOCKWISE = 0,
    }
}
