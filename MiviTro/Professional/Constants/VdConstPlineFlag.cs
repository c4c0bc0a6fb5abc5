using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// VdConstPlineFlag is used to specify open or close state of a polyline.
	/// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("CF0EDFF5-5D39-451a-B491-D69A986C5927")]
    [ComVisible(true)]
    public enum VdConstPlineFlag
    {
        /// <summary>
        /// Constant specifying closed polyline.
        /// </summary>
        PlFlagCLOSE = 1,
        /// <summary>
        /// Constant specifying open polyline.
        /// </summary>
        PlFlagOPEN = 0,
    }
}
