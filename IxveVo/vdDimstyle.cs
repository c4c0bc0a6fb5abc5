/*
 * Declares a COM interface to a dimension-style object, so .NET code can read and set its label,
 * arrow, text, extension-line, scale and unit settings. It can also update, erase or copy the
 * object. Each call crosses to the COM server by its DispId, so the ids, not the member order or
 * names, tie this declaration to the server.
 */
using System;
using System.Runtime.InteropServices;

namespace IxveVo
{
    /// <summary>
    /// TypeLibType 4160 combines the FDual and FDispatchable flags, so the interface can be called
    /// through a vtable or through IDispatch. The Guid is the interface id COM matches on, so
    /// changing it breaks the binding.
    /// </summary>
    [ComVisible(true), TypeLibType((short)4160), Guid("351BDD26-1A32-4462-9A7A-C4BE407F4F63")]
    public interface vdDimstyle

    {
        [DispId(6010)]
        object WrapperObject { [DispId(6010)] [return: MarshalAs(UnmanagedType.IDispatch)]
get; }

        [DispId(5000)]
        int objectptr { [DispId(5000), TypeLibFunc((short)64)]
get; }

        [DispId(1)]
        string Label { [DispId(1)] [return: MarshalAs(UnmanagedType.BStr)]
get; [DispId(1)]
set; }
        [DispId(7)]
        string Type { [DispId(7)] [return: MarshalAs(UnmanagedType.BStr)]
get; }

        [DispId(8)]
        int ID { [DispId(8)]
get; }

        [DispId(54)]
        string Handle { [DispId(54)] [return: MarshalAs(UnmanagedType.BStr)]
get; [DispId(54)]
set; }
        [DispId(12)]
        void Update();
        [DispId(13)]
        void Erase();
        [DispId(14)]
        [return: MarshalAs(UnmanagedType.Interface)]
        vdPrimary Copy();

        [DispId(100)]
        vdXProperties XProperties { [DispId(100)] [return: MarshalAs(UnmanagedType.Interface)]
get; }

        [DispId(4096)]
        bool Deleted { [DispId(4096)]
get; [DispId(4096)] [param: In]
set; }
        [DispId(16)]
        string StyleName { [DispId(16)] [return: MarshalAs(UnmanagedType.BStr)]
get; [DispId(16)]
set; }
        [DispId(18)]
        string ArrowName { [DispId(18)] [return: MarshalAs(UnmanagedType.BStr)]
get; [DispId(18)]
set; }
        [DispId(19)]
        double ArrowSize { [DispId(19)]
get; [DispId(19)]
set; }
        [DispId(20)]
        string TextStyle { [DispId(20)] [return: MarshalAs(UnmanagedType.BStr)]
get; [DispId(20)]
set; }
        [DispId(21)]
        double TextHeight { [DispId(21)]
get; [DispId(21)]
set; }
        [DispId(22)]
        double TextDist { [DispId(22)]
get; [DispId(22)]
set; }
        [DispId(23)]
        short TextHorJust { [DispId(23)]
get; [DispId(23)]
set; }
        [DispId(24)]
        VdConstDimTextVerJust TextVerJust { [DispId(24)]
get; [DispId(24)]
set; }
        [DispId(25)]
        VdConstDimTextHorRot TextHorRotation { [DispId(25)]
get; [DispId(25)]
set; }
        [DispId(26)]
        vdColor TextColor { [DispId(26)] [return: MarshalAs(UnmanagedType.Interface)]
get; }

        [DispId(27)]
        vdColor ExtLineColor { [DispId(27)] [return: MarshalAs(UnmanagedType.Interface)]
get; }

        [DispId(28)]
        double ExtLineDist1 { [DispId(28)]
get; [DispId(28)]
set; }
        [DispId(29)]
        double ExtLineDist2 { [DispId(29)]
get; [DispId(29)]
set; }
        [DispId(30)]
        bool ExtLineVisible { [DispId(30)]
get; [DispId(30)]
set; }
        [DispId(31)]
        double ScaleFactor { [DispId(31)]
get; [DispId(31)]
set; }
        [DispId(32)]
        short DecimalPrecision { [DispId(32)]
get; [DispId(32)]
set; }
        [DispId(33)]
        double LinearScaleFactor { [DispId(33)]
get; [DispId(33)]
set; }
        [DispId(3791)]
        bool LineIsInvisible { [DispId(3791)]
get; [DispId(3791)]
set; }

        [DispId(3792)]
        VdConstAunits DimAunit { [DispId(3792)]
get; [DispId(3792)]
set; }

        [DispId(3793)]
        short DimAdec { [DispId(3793)]
get; [DispId(3793)]
set; }

        [DispId(3794)]
        VdConstLunits DimLunit { [DispId(3794)]
get; [DispId(3794)]
set; }
        [DispId(3799)]
        bool DimTol { [DispId(3799)]
get; [DispId(3799)]
set; }

        [DispId(3701)]
        double DimTp { [DispId(3701)]
get; [DispId(3701)]
set; }

        [DispId(3708)]
        VdConstDimZin DimZin { [DispId(3708)]
get; [DispId(3708)]
set; }

        [DispId(3709)]
        VdConstDimAZin DimaZin { [DispId(3709)]
get; [DispId(3709)]
set; }
        [DispId(3710)]
        double DimTm { [DispId(3710)]
get; [DispId(3710)]
set; }

        [DispId(5043)]
        string PostString { [DispId(5043)] [return: MarshalAs(UnmanagedType.BStr)]
get; [DispId(5043)]
set; }

        [DispId(5044)]
        vdColor DimLineColor { [DispId(5044)] [return: MarshalAs(UnmanagedType.Interface)]
get; }
        /// <summary>
        /// This property is read-only and marshalled as a BSTR, like Type.
        /// </summary>
        [DispId(6017)]
        string ObjectType { [DispId(6017)] [return: MarshalAs(UnmanagedType.BStr)]
get; }
    }
}
