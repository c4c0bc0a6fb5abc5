/*
 * Holds a printer scale as two doubles, Numerator and Denumerator, both settable.
 */
using System;
using System.Drawing.Printing;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdObjects
{
    [ComVisible(true), Guid("B256C24E-2E21-4535-9EFE-D069E5355375")]
    public interface IPrinterScale
    {
        double Numerator { get; set; }
        double Denumerator { get; set; }
    }
}
