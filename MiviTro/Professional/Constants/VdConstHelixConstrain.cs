using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// VdConstHelixConstrain is used to specify the determining factor of a spring. 
	/// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("4CB16BB5-A84B-4ea2-B3A5-39974FC29A64")]
    [ComVisible(true)]
    public enum VdConstHelixConstrain
    {
        /// <summary>
        /// Constant specifying spring's turn height as the determining factor of a spring.
        /// </summary>
        TurnHeight = 0,
        /// <summary>
        /// Constant specifying spring's number of turns as the determining factor of a spring.
        /// </summary>
        Turns = 1,
        /// <summary>
        /// Constant specifying spring's height as the determining factor of a spring.
        /// </summary>
        Height = 2,
    }
}
