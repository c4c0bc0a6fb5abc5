using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
	/// <summary>
	/// VdConstDimTextMovement is used to define what happens if dimension text is moved.
	/// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [ComVisible(true)]
    public enum VdConstDimTextMovement
    {
        /// <summary>
        /// Constant specifying the dimension line moves with text.
        /// </summary>
        KeepDimLineWithText = 0,
        /// <summary>
        /// Constant specifying an additional leader line is placed.
        /// </summary>
        MoveAddLeader = 1,
        /// <summary>
        /// Constant specifying neither the dimension line moves nor a new leader is added.
        /// </summary>
        MoveNoLeader = 2,
    }
}
