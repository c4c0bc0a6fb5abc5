using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// VdConstDimTextHorRot is used to specify the rotation type of dimension text.
	/// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("2FAA803F-73ED-4463-B074-D056AC8687AC")]
    [ComVisible(true)]
    public enum VdConstDimTextHorRot
    {
        /// <summary>
        /// Constant specifying align type of texts.
        /// </summary>
        DIMTEXT_ALIGN = 0,
        /// <summary>
        /// Constant specifying horizontal type of texts.
        /// </summary>
        DIMTEXT_HORIZONTAL = 1,
    }
}
