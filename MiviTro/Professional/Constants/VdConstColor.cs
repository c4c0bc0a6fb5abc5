using System.Runtime.InteropServices;

namespace MiviTro.Professional.Constants
{
    /// <summary>
    /// These values are color indices, not bit flags. ByLayer is zero, so a default-initialized
    /// field means by layer. ByBlock is 256, outside the range 1 to 7 used by the named colors.
    /// </summary>
    [GuidAttribute("7D27BD35-B84C-4d61-B4DF-4CC50946AADB")]
    [ComVisible(true)]
    public enum VdConstColor
    {
        /// <summary>
        /// Constant specifying blue color.
        /// </summary>
        VdColorBlue = 5,
        /// <summary>
        /// Constant specifying the color determined by block.
        /// </summary>
        VdColorByBlock = 256,
        /// <summary>
        /// Constant specifying the color determined by layer.
        /// </summary>
        VdColorByLayer = 0,
        /// <summary>
        /// Constant specifying cyan color.
        /// </summary>
        VdColorCyan = 4,
        /// <summary>
        /// Constant specifying green color.
        /// </summary>
        VdColorGreen = 3,
        /// <summary>
        /// Constant specifying magenta color.
        /// </summary>
        VdColorMagenta = 6,
        /// <summary>
        /// Constant specifying red color.
        /// </summary>
        VdColorRed = 1,
        /// <summary>
        /// Constant specifying white color.
        /// </summary>
        VdColorWhite = 7,
        /// <summary>
        /// Constant specifying yellow color.
        /// </summary>
        VdColorYellow = 2,
    }
}
