/*
 * Bit flags choosing how mouse input drives actions; values combine with bitwise OR and are edited
 * through a flag editor.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using MiviTro.Serialize;
using System.Runtime.InteropServices;
namespace MiviTro.Actions
{
    [Flags]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [TypeConverter(typeof(EnumTypeConverter))]
    [ComVisible(true)]
    public enum MouseLogicActionEnum
    {
        Default= 0x00,
        TouchScreen = 0x01,
        /// <summary>
        /// TouchScreen combined with SingleClkActionPoint gives 0x03, while Default and Normal both
        /// mean that no bit is set.
        /// </summary>
        SingleClkActionPoint = 0x02,
        /// <summary>The usual mouse logic; same as Default.</summary>
        Normal = Default,
    }
}
