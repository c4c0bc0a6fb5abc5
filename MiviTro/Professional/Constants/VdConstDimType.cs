using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
    /// <summary>
    /// Values are not declared in numeric order: Rotated 0, Aligned 1, Diameter 3, Radial 4,
    /// Angular 5. No member has the value 2, so casting the integer 2 gives an unnamed value.
    /// Rotated is the default.
    /// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("4E2AF3D0-319C-4adf-B95B-7DED6E75C339")]
    [ComVisible(true)]
    public enum VdConstDimType
    {
        /// <summary>
        /// Constant specifying aligned dimension type.
        /// </summary>
        dim_Aligned = 1,
        /// <summary>
        /// Constant specifying angular dimension type.
        /// </summary>
        dim_Angular = 5,
        /// <summary>
        /// Constant specifying diameter dimension type.
        /// </summary>
        dim_Diameter = 3,
        /// <summary>
        /// Constant specifying radial dimension type.
        /// </summary>
        dim_Radial = 4,
        /// <summary>
        /// Constant specifying rotated dimension type.
        /// </summary>
        dim_Rotated = 0,
    }
}
