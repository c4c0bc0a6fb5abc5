using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// VdConstFill is used to specify the hatching type of geometry.
	/// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("56C88459-7C8D-4475-96FC-C1FE0EBAD231")]
    [ComVisible(true)]
    public enum VdConstFill
    {
        /// <summary>
        /// Constant specifying hatch block filling.
        /// </summary>
        VdFillModeHatchBlock = 11,
        /// <summary>
        /// Constant specifying image filling.
        /// </summary>
        VdFillModeImage = 8,
        /// <summary>
        /// Constant specifying no filling.
        /// </summary>
        VdFillModeNone = 0,
        /// <summary>
        /// Constant specifying solid filling.
        /// </summary>
        VdFillModeSolid = 1,
        /// <summary>
        /// Constant specifying BDiagonal hatch filling.
        /// </summary>
        VdFillModeHatchBDiagonal = 2,
        /// <summary>
        /// Constant specifying Cross hatching filling.
        /// </summary>
        VdFillModeHatchCross = 3,
        /// <summary>
        /// Constant specifying DiagCross filling.
        /// </summary>
        VdFillModeHatchDiagCross = 4,
        /// <summary>
        /// Constant specifying FDiagonal hatch filling.
        /// </summary>
        VdFillModeHatchFDiagonal = 5,
        /// <summary>
        /// Constant specifying Horizontal hatch filling.
        /// </summary>
        VdFillModeHatchHorizontal = 6,
        /// <summary>
        /// Constant specifying vertical hatch filling.
        /// </summary>
        VdFillModeHatchVertical = 7,
        /// <summary>
        /// Constant specifying single hatch filling.
        /// </summary>
        VdFillModeSingleHatch = 9,
        /// <summary>
        /// Constant specifying double hatch filling.
        /// </summary>
        VdFillModeDoubleHatch = 10,
        /// <summary>
        /// Constant specifying pattern filling.
        /// </summary>
        VdFillModePattern = 12,
        /// <summary>
        /// Constant specifying no filling (the figure shows its outline only); same as VdFillModeNone.
        /// </summary>
        VdFillModeOff = VdFillModeNone,
        /// <summary>
        /// Constant specifying outline-only drawing; same as VdFillModeNone.
        /// </summary>
        VdFillModeOutlines = VdFillModeNone,
    }
}
