/*
 * Lists which picked points an action accepts, and is edited in property grids through a flag
 * editor and an enum converter.
 */
using System.ComponentModel;
using System.Drawing.Design;
using MiviTro.Serialize;
using System.Runtime.InteropServices;

namespace MiviTro.Actions
{
    [ComVisible(true)]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    [TypeConverter(typeof(EnumTypeConverter))]
    public enum AcceptedPointsFlag
    {
        All= 0x00,
        OsnapsOnly = 0x01
    }

}
