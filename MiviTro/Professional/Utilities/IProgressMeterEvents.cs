/*
 * Declares the COM dispatch events for progress start, progress steps and progress stop, plus
 * matching .NET delegates with the same parameters.
 */
using System.Runtime.InteropServices;

namespace MiviTro.Professional.Utilities
{
    /// <summary>
    /// The interface is IDispatch only, so COM clients bind by the DispId values and the ids 1 to 3
    /// must stay fixed.
    /// </summary>
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("F5B00BCC-8D6D-4CF1-B8E7-9980C503D6DD"),
    System.Runtime.InteropServices.InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIDispatch)
    ]
    public interface IProgressMeterEvents
    {
        [DispId(1)]
        void OnProgress(object sender, long percent, string jobDescription);
        [DispId(2)]
        void OnProgressStart(object sender, string jobDescription, long meterLimit);
        [DispId(3)]
        void OnProgressStop(object sender, string jobDescription);
    }

    public delegate void ProgressEventHandler(object sender, long percent, string jobDescription);

    public delegate void ProgressStartEventHandler(object sender, string jobDescription, long meterLimit);

    public delegate void ProgressStopEventHandler(object sender, string jobDescription);
}
