using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// VdConstMultilineJustification is used to specify the alignment of the multistring entities.
	/// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [GuidAttribute("9EEC3903-D3B4-42e0-B5C9-220643CB6915")]
    [ComVisible(true)]
    public enum VdConstMultilineJustification
    {
        /// <summary>
        /// Constant specifying the top justification type of multiline text.
        /// </summary>
        Top = 0,
        /// <summary>
        /// Constant specifying the middle justification type of multiline text.
        /// </summary>
        Middle = 1,
        /// <summary>
        /// Constant specifying the bottom justification type of multiline text.
        /// </summary>
        Bottom = 2,
    }
}
