using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// VdConstVerJust is used to specify the vertical alignment of multiline and text entities.
	/// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("B43A5BB5-2D90-4abb-B0D1-C8B50505AA63")]
    [ComVisible(true)]
    public enum VdConstVerJust
    {
        /// <summary>
        /// Constant specifying the base line vertical justification of multiline.
        /// </summary>
        VdTextVerBaseLine = 24,
        /// <summary>
        /// Constant specifying the bottom vertical justification of multiline.
        /// </summary>
        VdTextVerBottom = 8,
        /// <summary>
        /// Constant specifying the centered vertical justification of text.
        /// </summary>
        VdTextVerCen = 100,
        /// <summary>
        /// Constant specifying the top vertical justification of multiline.
        /// </summary>
        VdTextVerTop = 0,
    }
}
