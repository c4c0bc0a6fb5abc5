using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
    /// <summary>
    /// Length is zero, so a default-initialized value selects the length type. Angle is the only
    /// other named value.
    /// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("21D5C4EA-CC5C-49f6-898B-363795A1CED5")]
    [ComVisible(true)]
    public enum VdConstDimAngularType
    {
        /// <summary>
        /// Constant specifying length type of angular dimension.
        /// </summary>
        Length = 0,
        /// <summary>
        /// Constant specifying angle type of angular dimension.
        /// </summary>
        Angle = 1,
    }
}
