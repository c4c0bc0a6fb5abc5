using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// VdConstSplineFlag is used to describe the type of a spline entity.
	/// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("305114D2-B6EF-48a2-AB31-BD9A16C4A409")]
    [ComVisible(true)]
    public enum VdConstSplineFlag
    {
        /// <summary>
        /// Constant specifying control point spline type.
        /// </summary>
        SFlagCONTROLPOINTS = 2,
        /// <summary>
        /// Constant specifying fitting spline type.
        /// </summary>
        SFlagFITTING = 1,
        /// <summary>
        /// Constant specifying quadratic spline type.
        /// </summary>
        SFlagQUADRATIC = 4,
        /// <summary>
        /// Constant specifying standard spline type.
        /// </summary>
        SFlagSTANDARD = 0,
    }
}
