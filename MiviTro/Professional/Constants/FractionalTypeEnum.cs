using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// FractionalTypeEnum is used to specify the type enumeration constants for stacked text fractions.
	/// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [ComVisible(true)]
    public enum FractionalTypeEnum
    {
        /// <summary>
        /// Constant specifying horizontal stacked text fractions.
        /// </summary>
        Horizontal = 0,
        /// <summary>
        /// Constant specifying diagonal stacked text fractions.
        /// </summary>
        Diagonal = 1,
        /// <summary>
        /// Constant specifying not stacked text fractions.
        /// </summary>
        NotStacked = 2,     
    }
}
