using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
namespace MiviTro.Professional.Constants
{
    /// <summary>
    /// Flags enum laid out by nibble: bits 1 and 2 hold fill and miters, 0x10 to 0x40 the start
    /// cap, and 0x100 to 0x400 the end cap. Shifting a start-cap bit left by 4 gives the matching
    /// end-cap bit, for example Start_Inner_Arc 0x20 &lt;&lt; 4 = End_Inner_Arc 0x200.
    /// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("8A2C12CE-5EC4-4a07-BCBD-B364D9843769")]
    [ComVisible(true)]
    [System.FlagsAttribute()]
    public enum VdMultilineFlags
    {
        /// <summary>
        /// None flag
        /// </summary>
        None = 0,
        /// <summary>
        /// Fill is Turned on flag 
        /// </summary>
        Fill_on = 1,
        /// <summary>
        /// Display miters flag 
        /// </summary>
        DisplayMiters = 2,
        /// <summary>
        /// Start Cap is a square line
        /// </summary>
        Start_Square_Line = 0x10,
        /// <summary>
        /// Start Cap is an inner arc (for round caps)
        /// </summary>
        Start_Inner_Arc = 0x20,
        /// <summary>
        ///Start Cap is an outer arc
        /// </summary>
        Start_Outer_Arc = 0x40,
        /// <summary>
        ///End Cap is a square line
        /// </summary>
        End_Square_Line = 0x100,
        /// <summary>
        /// End Cap is an inner arc (for round caps)
        /// </summary>
        End_Inner_Arc = 0x200,
        /// <summary>
        /// End Cap is an outer arc
        /// </summary>
        End_Outer_Arc = 0x400,
    }
}
