using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
    /// <summary>
    /// Flags enum whose members use bits 2, 4 and 8 and combine with OR. A closed line with both
    /// caps suppressed is 2 | 4 | 8 = 14, and zero keeps both caps.
    /// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("8032B087-067E-4215-8389-E5975AEAFBE3")]
    [ComVisible(true)]
    [System.FlagsAttribute()]
    public enum VdConstMultilineFlags
    {
        /// <summary>
        /// None flag
        /// </summary>
        None = 0,
        /// <summary>
        /// flag used to specify if close 
        /// </summary>
        IsClosed = 2,
        /// <summary>
        /// flag used to specify if show start cap 
        /// </summary>
        SupressStartCaps = 4,
        /// <summary>
        /// flag used to specify if show end cap 
        /// </summary>
        SupressEndCaps = 8,
    }
}
