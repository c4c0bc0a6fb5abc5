using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// VdConstHorJust is used to specify the horizontal alignment of multiline and text entities.
	/// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("0C500861-F08E-42ef-8748-117CC42D3DA7")]
    [ComVisible(true)]
    public enum VdConstHorJust
    {
        /// <summary>
        /// Constant specifying aligned text.
        /// </summary>
        VdTextHorAligned = 103,
        /// <summary>
        /// Constant specifying centered text.
        /// </summary>
        VdTextHorCenter = 6,
        /// <summary>
        /// Constant specifying fit text.
        /// </summary>
        VdTextHorFit = 105,
        /// <summary>
        /// Constant specifying leftmost position text.
        /// </summary>
        VdTextHorLeft = 0,
        /// <summary>
        /// Constant specifying rightmost position text.
        /// </summary>
        VdTextHorRight= 2,
    }
}
