/*
 * Defines a COM-visible progress meter. It is started with a job description and a limit, advanced
 * by Progress or set by percent, and stopped with stop.
 */
using System;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.Utilities
{
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("8C0AD5C1-60BA-45F4-B007-FC0EBCF9FA54")
    ]
    public interface IProgressMeter
    {
        string JobDescription { get;}
        void Progress();
        void SetProgressBarPercent(double percent);
        void start(string jobDescription, long maxLimit);
        void stop();

        bool IsEmpty { get;}

        bool RaiseOnPaint { get;set;}

        long MeterLimit { get;set;}

        long CurrentPosition { get;}
    }
}
