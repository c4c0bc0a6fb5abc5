using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// VdConstHelixTwist is used to specify the turning direction of a spring.
	/// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("DB15B447-9E5C-48de-A220-079C12074135")]
    [ComVisible(true)]
    public enum VdConstHelixTwist
    {
        /// <summary>
        /// Constant specifying a spring's counter clockwise direction.
        /// </summary>
        CounterClockWise = 0,
        /// <summary>
        /// Constant specifying a spring's clockwise direction.
        /// </summary>
        ClockWise = 1,
    }
}
