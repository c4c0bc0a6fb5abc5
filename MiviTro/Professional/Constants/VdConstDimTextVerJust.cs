using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// VdConstDimTextVerJust is used to define the assignment of center, above, below of dimension text.
	/// </summary>
	/// <remarks>
	/// The optimization of dimension text location is determined by the values specified by the dimension fields.
	/// </remarks>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("5C9CEA00-F3E8-4dfa-B2CE-455A77575A9D")]
    [ComVisible(true)]
    public enum VdConstDimTextVerJust
    {
        /// <summary>
        /// Constant specifying center justification.
        /// </summary>
        DIMTEXT_CENTER = 0,
        /// <summary>
        /// Constant specifying text above justification .
        /// </summary>
        DIMTEXT_ABOVE = 1,
        /// <summary>
        /// Constant specifying text below justification .
        /// </summary>
        DIMTEXT_BELOW = 4,
        /// <summary>
        /// Constant specifying align text behind dimension line justification.
        /// </summary>
        DIMTEXT_ALIGN_LEFT = 8,               
        /// <summary>
        /// Constant specifying align text behind extension line justification.
        /// </summary>
        DIMTEXT_ALIGN_RIGHT = 16,                
    }
}
