using System.ComponentModel;
using System.Drawing.Design;
using MiviTro.Serialize;

namespace MiviTro.Professional.Constants
{
    /// <summary>
    /// PrinterFlag is used to specify the way a drawing is sent to the printer.
    /// </summary>
    [TypeConverter(typeof(EnumTypeConverter))]
    [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
    public enum PrinterFlag
    {
        /// <summary>
        /// Constant specifying printing through a device context bitmap.
        /// </summary>
        Prn_DCBitmap = 1,
        /// <summary>
        /// Constant specifying the default printing.
        /// </summary>
        Prn_Default = 0,
    }
}
