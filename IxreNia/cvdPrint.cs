/*
 * Exposes a layout's print settings to COM clients by forwarding each member to the held engine
 * object and converting between COM variants and engine types on the way. Setters read arrays
 * through the Variants helpers and fill in defaults for short input, so a client may pass fewer
 * elements than the matching getter returns. Pen widths live in a growable double array indexed by
 * colour, which the setter pads with zeros. Printing itself is delegated to the engine, and the
 * handle-based members fail with a shared exception that NoHandles builds.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;

namespace IxreNia
{
    /// <summary>
    /// COM wrapper of a layout's printer settings (the engine's vdPrint). Scales, windows and margins
    /// travel as variants: a scale as (numerator, denominator), a window as its two corner points,
    /// margins as (left, top, right, bottom). The members that hand out or take Windows printer
    /// handles (device context, DEVMODE/DEVNAMES, a preview window, page-by-page API printing) have
    /// no counterpart in the engine's managed printing and raise NotSupportedException.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdPrint))]
    public class cvdPrint : IxveVo.vdPrint
    {
        /// <summary>
        /// The engine object that the members forward to. It is set once by the constructor and
        /// exposed as WrapperObject and objectptr.
        /// </summary>
        internal MiviTro.Professional.vdObjects.vdPrint Wrapper;

        public cvdPrint(MiviTro.Professional.vdObjects.vdPrint wrapObj)
        {
            Wrapper = wrapObj;
        }

        /// <summary>
        /// Builds the exception but does not throw it, so each caller writes throw NoHandles(...)
        /// and the compiler sees that member end in a throw.
        /// </summary>
        static NotSupportedException NoHandles(string member)
        {
            return new NotSupportedException(member + " works on Windows printer handles, which the engine's printing does not use.");
        }

        public object WrapperObject { get { return Wrapper; } }

        /// <summary>
        /// Takes the IUnknown pointer of the engine object and narrows it to 32 bits. Unchecked
        /// makes the cast truncate rather than throw when the pointer's high bits are set, as they
        /// can be in a 64-bit process.
        /// </summary>
        public int objectptr { get { return unchecked((int)Marshal.GetIUnknownForObject(Wrapper).ToInt64()); } }

        public object PrintScale
        {
            // Returns a two-element array, numerator first: numerator 1 and denominator 50 give
            // {1, 50}.
            get { return new double[] { Wrapper.PrintScale.Numerator, Wrapper.PrintScale.Denumerator }; }
            set
            {
                DoubleArray d = Variants.Variant2Doubles(value);
                // Missing elements default to 1.0 and extra ones are ignored: an empty variant
                // sets 1/1, and {2} sets 2/1.
                Wrapper.PrintScale = new PrinterScale(d.Count > 0 ? d[0] : 1.0, d.Count > 1 ? d[1] : 1.0);
            }
        }

        public object PrintWindow
        {
            get { return Variants.Box2variant(Wrapper.PrintWindow); }
            set { Wrapper.PrintWindow = Variants.Variant2Box(value); }
        }

        public bool OutInBlackWhite
        {
            get { return Wrapper.OutInBlackWhite; }
            set { Wrapper.OutInBlackWhite = value; }
        }

        public double PrinterDC { get { throw NoHandles("PrinterDC"); } }

        /// <summary>The pen width of a colour index; 0 where none was set.</summary>
        public double get_PenWidth(short ColorIndex)
        {
            DoubleArray w = Wrapper.Penwidth;
            // Any index outside the stored list reads as 0, so a colour index with no entry, or a
            // negative one, returns 0 instead of throwing.
            return ColorIndex >= 0 && ColorIndex < w.Count ? w[ColorIndex] : 0.0;
        }

        public void set_PenWidth(short ColorIndex, double retvalue)
        {
            DoubleArray w = Wrapper.Penwidth;
            while (w.Count <= ColorIndex) w.AddItem(0.0);
            w[ColorIndex] = retvalue;
        }

        public void PrintExtends() { Wrapper.PrintExtents(); }

        public void Preview() { Wrapper.DialogPreview(); }

        public object PrintScaleToFit()
        {
            Wrapper.PrintScaleToFit();
            // Reads the scale back through the PrintScale getter, so the caller gets the fitted
            // scale as {numerator, denominator}.
            return PrintScale;
        }

        public void PrintOut() { Wrapper.PrintOut(); }

        public bool AttachPreview(double WindowHandle) { throw NoHandles("AttachPreview"); }

        public string DocumentName
        {
            get { return Wrapper.DocumentName; }
            set { Wrapper.DocumentName = value; }
        }

        public IxveVo.VdConstPrintOrient Orientation
        {
            // Only the landscape flag is stored, so on set any value other than landscape becomes
            // portrait.
            get { return Wrapper.LandScape ? IxveVo.VdConstPrintOrient.VD_ORIENT_LANDSCAPE : IxveVo.VdConstPrintOrient.VD_ORIENT_PORTRAIT; }
            set { Wrapper.LandScape = value == IxveVo.VdConstPrintOrient.VD_ORIENT_LANDSCAPE; }
        }

        /// <summary>1 when the user confirmed the printer dialog, else 0.</summary>
        public short PrinterSetup()
        {
            // Any dialog result other than OK, such as Cancel, gives 0.
            return (short)(Wrapper.PrinterSetup() == DialogResult.OK ? 1 : 0);
        }

        public object Margins
        {
            get { MARGINS m = Wrapper.margins; return new int[] { m.Left, m.Top, m.Right, m.Bottom }; }
            set
            {
                Int32Array a = Variants.Variant2Int32Array(value);
                // Missing sides default to 0: {10, 20} sets left 10, top 20, and right and bottom
                // 0.
                Wrapper.margins = new MARGINS(a.Count > 0 ? a[0] : 0, a.Count > 1 ? a[1] : 0, a.Count > 2 ? a[2] : 0, a.Count > 3 ? a[3] : 0);
            }
        }

        public bool PrintAsAPIWhenPossible
        {
            get { return Wrapper.PrintAsAPIWhenPossible; }
            set { Wrapper.PrintAsAPIWhenPossible = value; }
        }

        /// <summary>The printer's name and its printable area, in millimetres and in pixels at the print resolution.</summary>
        public void GetPrinterInfo(ref string DriverName, ref string DeviceName, ref string PortName, ref int WidthInMM, ref int HeightInMM, ref int WindthInPixels, ref int HeightInRasterLines)
        {
            System.Drawing.Printing.PrinterSettings ps = new System.Drawing.Printing.PrinterSettings();
            // Starts from default printer settings and switches to the layout's printer only when
            // it has a name, so an empty name reports the default printer's name.
            if (!string.IsNullOrEmpty(Wrapper.PrinterName)) ps.PrinterName = Wrapper.PrinterName;
            // Driver and port are always returned empty.
            DriverName = "";
            DeviceName = ps.PrinterName;
            PortName = "";
            SIZE mm = Wrapper.PrintableAreaMM;
            WidthInMM = mm.Width;
            HeightInMM = mm.Height;
            // Converts millimetres to pixels by dividing by 25.4 mm per inch: 210 mm at a
            // resolution of 600 gives 210 * 600 / 25.4 ≈ 4960.6, which rounds to 4961.
            WindthInPixels = (int)Math.Round(mm.Width * Wrapper.ResolutionPositive / 25.4);
            HeightInRasterLines = (int)Math.Round(mm.Height * Wrapper.ResolutionPositive / 25.4);
        }

        public short MaxBitmapSize
        {
            // Clamps to short.MaxValue (32767) so that a larger engine value does not wrap when it
            // is narrowed to short.
            get { return (short)Math.Min(short.MaxValue, Wrapper.MaxBitmapSize); }
            set { Wrapper.MaxBitmapSize = value; }
        }

        public string PrinterName
        {
            get { return Wrapper.PrinterName; }
            set { Wrapper.PrinterName = value; }
        }

        public object Mode
        {
            get { throw NoHandles("Mode"); }
            set { throw NoHandles("Mode"); }
        }

        public short Copies
        {
            get { return Wrapper.Copies; }
            set { Wrapper.Copies = value; }
        }

        public string GetPaper() { return Wrapper.GetPaper(); }

        public void SelectPaper(string Paper) { Wrapper.SelectPaper(Paper); }

        public object GetPapers() { return Variants.StringsArray2Variant(Wrapper.GetPapers()); }

        public int Resolution
        {
            get { return Wrapper.Resolution; }
            set { Wrapper.Resolution = value; }
        }

        public int ActivePaperWidth
        {
            get { return Wrapper.paperSize.Width; }
            // paperSize is a Rectangle struct, so it is copied, changed and assigned back.
            // Assigning Wrapper.paperSize.Width directly would not compile.
            set { System.Drawing.Rectangle r = Wrapper.paperSize; r.Width = value; Wrapper.paperSize = r; }
        }

        public int ActivePaperHeight
        {
            get { return Wrapper.paperSize.Height; }
            set { System.Drawing.Rectangle r = Wrapper.paperSize; r.Height = value; Wrapper.paperSize = r; }
        }

        public void SetLayout(IxveVo.vdLayout layout)
        {
            // A null layout passes null through. Any other value must be a cvdLayout, because the
            // cast throws InvalidCastException for another implementation of the interface.
            Wrapper.SetLayout(layout == null ? null : ((cvdLayout)layout).Wrapper);
        }

        /// <summary>
        /// These document and page steps always throw, so the whole-document path through PrintOut
        /// is the only way to print here.
        /// </summary>
        public int StartDocumentPrinting() { throw NoHandles("StartDocumentPrinting"); }

        public int EndDocumentPrinting() { throw NoHandles("EndDocumentPrinting"); }

        public int StartPagePrinting() { throw NoHandles("StartPagePrinting"); }

        public int EndPagePrinting() { throw NoHandles("EndPagePrinting"); }

        public void PrintOutPage() { throw NoHandles("PrintOutPage"); }

        public double GetDevMode() { throw NoHandles("GetDevMode"); }

        public double GetDevNames() { throw NoHandles("GetDevNames"); }

        public void SelectPrinterDeviceDefaults(double hDevNames, double hDevMode) { throw NoHandles("SelectPrinterDeviceDefaults"); }
    }
}
