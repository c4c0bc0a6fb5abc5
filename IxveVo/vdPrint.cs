/*
 * Declares a COM-visible dual interface for setting up and driving print output, covering page
 * scale and window, margins, orientation, paper, printer choice, copies, preview, and
 * whole-document or per-page printing. Each member has an explicit DispId, so late-bound IDispatch
 * callers and vtable callers reach the same entry, and every getter and setter repeats the DispId
 * of its property. Values of loose shape, such as points, scale pairs and paper lists, are typed
 * as object and travel as VARIANTs. Strings cross as BSTRs, and another drawing object is passed
 * as an interface pointer.
 */
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace IxveVo
{
    /// <summary>
    /// FDual together with FDispatchable exposes the interface both through IDispatch and through a
    /// direct vtable. The Guid is its COM interface identity, so changing it breaks clients already
    /// bound to it. DefaultMember points at PrinterName, the DispId 0 member.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual)]
    [Guid("168B06A3-38FB-469D-AD86-E5F5F94754DE")]
    [ComVisible(true)]
    [DefaultMember("PrinterName")]
    public interface vdPrint
    {
        /// <summary>
        /// Returned as a raw IDispatch pointer, so a script client can call into the result
        /// late-bound without a type library.
        /// </summary>
        [DispId(6010)]
        object WrapperObject
        {
            [DispId(6010)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        /// <summary>
        /// FHidden keeps objectptr out of type library browsers and IntelliSense-style listings,
        /// but it stays callable through its DispId.
        /// </summary>
        [DispId(5000)]
        int objectptr
        {
            [DispId(5000)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }
        
        /// <summary>
        /// An object marked MarshalAs Struct crosses the boundary as a VARIANT, so this declaration
        /// does not fix the shape of the value; the same holds for PrintWindow, Margins and Mode.
        /// </summary>
        [DispId(3)]
        object PrintScale
        {
            [DispId(3)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(3)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        
        [DispId(4)]
        object PrintWindow
        {
            [DispId(4)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(4)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        
        [DispId(5)]
        bool OutInBlackWhite
        {
            [DispId(5)]
            get;
            [DispId(5)]
            [param: In]
            set;
        }
        
        /// <summary>
        /// Only a get accessor is declared, so COM clients can read this value but cannot assign
        /// it.
        /// </summary>
        [DispId(6)]
        double PrinterDC
        {
            [DispId(6)]
            get;
        }
        
        /// <summary>
        /// Because this value takes a ColorIndex argument, it is declared as a get_ and set_ method
        /// pair sharing DispId 7. C# callers pass the same ColorIndex to both methods to read and
        /// write one entry.
        /// </summary>
        [DispId(7)]
        double get_PenWidth([In] short ColorIndex);
        
        [DispId(7)]
        void set_PenWidth([In] short ColorIndex, [In] double retvalue);
        
        [DispId(9)]
        void PrintExtends();
        
        [DispId(10)]
        void Preview();
        
        [DispId(11)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object PrintScaleToFit();
        
        [DispId(12)]
        void PrintOut();
        
        /// <summary>
        /// The window handle is passed by value as a double, that is a VT_R8, not as an IntPtr, and
        /// the result comes back as a bool.
        /// </summary>
        [DispId(13)]
        bool AttachPreview([In] double WindowHandle);
        
        [DispId(14)]
        string DocumentName
        {
            [DispId(14)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(14)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispId(15)]
        VdConstPrintOrient Orientation
        {
            [DispId(15)]
            get;
            [DispId(15)]
            [param: In]
            set;
        }
        
        /// <summary>
        /// Returns a short rather than void, so the caller gets a value back from the setup call.
        /// </summary>
        [DispId(16)]
        short PrinterSetup();
        
        [DispId(18)]
        object Margins
        {
            [DispId(18)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(18)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        
        [DispId(19)]
        bool PrintAsAPIWhenPossible
        {
            [DispId(19)]
            get;
            [DispId(19)]
            [param: In]
            set;
        }
        
        /// <summary>
        /// All seven arguments are ref and In/Out. C# requires each variable to be initialized
        /// before the call, and the caller reads the results from those same variables afterwards.
        /// The three strings marshal as BSTRs in both directions.
        /// </summary>
        [DispId(23)]
        void GetPrinterInfo(            
            [In, Out, MarshalAs(UnmanagedType.BStr)] ref string DriverName, 
            [In, Out, MarshalAs(UnmanagedType.BStr)] ref string DeviceName, 
            [In, Out, MarshalAs(UnmanagedType.BStr)] ref string PortName, 
            [In, Out] ref int WidthInMM, 
            [In, Out] ref int HeightInMM, 
            [In, Out] ref int WindthInPixels, 
            [In, Out] ref int HeightInRasterLines);
        
        [DispId(24)]
        short MaxBitmapSize
        {
            [DispId(24)]
            get;
            [DispId(24)]
            [param: In]
            set;
        }
        
        /// <summary>
        /// DispId 0 is DISPID_VALUE, which is why DefaultMember names this property. A late-bound
        /// client that uses the object itself as a value reads or writes the printer name.
        /// </summary>
        [DispId(0)]
        string PrinterName
        {
            [DispId(0)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [DispId(0)]
            [param: In]
            [param: MarshalAs(UnmanagedType.BStr)]
            set;
        }
        
        [DispId(25)]
        object Mode
        {
            [DispId(25)]
            [return: MarshalAs(UnmanagedType.Struct)]
            get;
            [DispId(25)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Struct)]
            set;
        }
        
        [DispId(5036)]
        short Copies
        {
            [DispId(5036)]
            get;
            [DispId(5036)]
            [param: In]
            set;
        }
        
        [DispId(6001)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GetPaper();
        
        [DispId(6002)]
        void SelectPaper([In] [MarshalAs(UnmanagedType.BStr)] string Paper);
        
        /// <summary>
        /// The paper list comes back as a single VARIANT, not as a typed array.
        /// </summary>
        [DispId(6003)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object GetPapers();
        
        [DispId(6005)]
        int Resolution
        {
            [DispId(6005)]
            get;
            [DispId(6005)]
            [param: In]
            set;
        }
        
        [DispId(5091)]
        int ActivePaperWidth
        {
            [DispId(5091)]
            get;
            [DispId(5091)]
            [param: In]
            set;
        }
        
        [DispId(5092)]
        int ActivePaperHeight
        {
            [DispId(5092)]
            get;
            [DispId(5092)]
            [param: In]
            set;
        }
        
        /// <summary>
        /// The layout goes in as an interface pointer (MarshalAs Interface), not as a VARIANT.
        /// </summary>
        [DispId(5123)]
        void SetLayout([In] [MarshalAs(UnmanagedType.Interface)] vdLayout layout);
        
        /// <summary>
        /// Each of the four document and page calls returns an int instead of void, giving the
        /// caller a value to check after each step.
        /// </summary>
        [DispId(5125)]
        int StartDocumentPrinting();
        
        [DispId(5126)]
        int EndDocumentPrinting();
        
        [DispId(5127)]
        int StartPagePrinting();
        
        [DispId(5128)]
        int EndPagePrinting();
        
        [DispId(5129)]
        void PrintOutPage();
        
        /// <summary>
        /// GetDevMode, GetDevNames and SelectPrinterDeviceDefaults all carry their handle values as
        /// doubles.
        /// </summary>
        [DispId(6040)]
        double GetDevMode();
        
        [DispId(6041)]
        double GetDevNames();
        
        [DispId(6042)]
        void SelectPrinterDeviceDefaults([In] double hDevNames, [In] double hDevMode);
    }
}
