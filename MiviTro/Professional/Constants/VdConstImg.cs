using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
    /// <summary>
    /// Flags enum. ShowRect is zero, so it is what remains when no bit is set, and HasFlag always
    /// reports it as present. The named combinations are unions of bits: for example
    /// WithClipNoBorder = 1 | 4 | 16 = 21, and ShowImageTransparent = 1 | 16 | 8 = 25.
    /// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("87619B75-3092-4436-B5F3-4ADDEA20E686")]
    [ComVisible(true)]
    [System.FlagsAttribute()]
    public enum VdConstImg
    {
        /// <summary>
        /// Constant specifying image Show Rect.
        /// </summary>
        VdImageShowRect = 0,
        /// <summary>
        /// Constant specifying image Show All.
        /// </summary>
        VdImageShowAll = 1,
        /// <summary>
        /// Constant specifying image Apply Clip.
        /// </summary>
        VdImageApplyClip = 4,
        /// <summary>
        /// Constant specifying image Transparent.
        /// </summary>
        VdImageTransparent = 8,
        /// <summary> 
        /// Constant specifying image No Border.
        /// </summary>
        VdImageNoBorder = 16,
        /// <summary>
        /// Constant specifying image Show All Transparent.
        /// </summary>
        VdImageShowAllTransparent = VdImageShowAll | VdImageTransparent,
        /// <summary>
        /// Constant specifying image Show Image.
        /// </summary>
        VdImageShowImage = VdImageShowAll | VdImageNoBorder,
        /// <summary>
        /// Constant specifying image Show Image Transparent.
        /// </summary>
        VdImageShowImageTransparent = VdImageShowImage | VdImageTransparent,
        /// <summary>
        /// Constant specifying image With Clip.
        /// </summary>
        VdImageWithClip = VdImageShowAll | VdImageApplyClip,
        /// <summary>
        /// Constant specifying image With Clip and Transparent.
        /// </summary>
        VdImageWithClipAndTransparent = VdImageWithClip | VdImageTransparent,
        /// <summary>
        /// Constant specifying image With Clip and No Border.
        /// </summary>
        VdImageWithClipNoBorder = VdImageWithClip | VdImageNoBorder
    }
}
