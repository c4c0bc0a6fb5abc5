using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// VdConstSpaceMode is used to specify the space mode. When the space mode is set, entities are added in space model or paper space.
	/// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("3775CFA5-5D6F-4f88-9AB0-06DF8A25C097")]
    [ComVisible(true)]
    public enum VdConstSpaceMode
    {
        /// <summary>
        /// Constant specifying model space mode.
        /// </summary>
        SPACEMOD_MODEL = 0,
        /// <summary>
        /// Constant specifying paper space mode.
        /// </summary>
        SPACEMOD_PAPER = 1,
    }
}
