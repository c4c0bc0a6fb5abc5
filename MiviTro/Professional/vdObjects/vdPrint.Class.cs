/*
 * Holds a layout's print settings and draws that layout onto printer pages, previews, bitmaps and
 * files. A table of 255 print styles, one per palette colour index, belongs to each vdPrint; every
 * style can recolour, grey, lighten and reweight pens and serializes only what it changes. vdPrint
 * keeps the paper size and margins in hundredths of an inch, turns them into a pixel rectangle at
 * the target's dpi, and passes that rectangle to SetupRender. SetupRender stores the clip box in
 * mClipBox, which DrawLayout then reads, so SetupRender has to run before DrawLayout. PrintOut
 * writes a file instead of printing when the extension of PrinterName is one of the export
 * formats.
 */
namespace MiviTro.Professional.vdObjects
{
    using System;
    using System.Collections;
    using System.ComponentModel;
    using System.Drawing;
    using System.Drawing.Printing;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using MiviTro.Generics;
    using MiviTro.Geometry;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Render;
    using MiviTro.Serialize;

    /// <summary>The values of a print style: how a pen of one colour index prints.</summary>
    public interface IvdPrintStyleValues
    {
        /// <summary>
        /// Components of the replacement colour; vdPrintStyle clamps each one to 0..255 and uses
        /// them only while useColor is set.
        /// </summary>
        int red { get; set; }
        int green { get; set; }
        int blue { get; set; }
        bool useColor { get; set; }
        /// <summary>
        /// vdPrintStyle clamps this to 0..100, and 100 leaves the colour as it is.
        /// </summary>
        int Intensity { get; set; }
        bool GrayScale { get; set; }
        double LineWeight { get; set; }
        PSFillStyleFlag FillStyle { get; set; }
        PSLineTypeFlag LineType { get; set; }
    }

    /// <summary>
    /// How the pens of one colour index print: a replacement colour, grey scale, intensity, a
    /// line weight (millimetres, 0 keeps the pen's own) and fill and line type overrides.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdPrintStyle))]
    public class vdPrintStyle : MiviTro.Serialize.BaseObject, IvdPrintStyle, IvdPrintStyleValues, IVDSerialise
    {
        public const string classname = "vdPrintStyle";
        /// <summary>
        /// The colour index 1..255 this style serves. The table's constructor gives slot i the
        /// index i + 1, and the table's DeSerialize uses it to find the slot again.
        /// </summary>
        int mIndex;
        int mRed, mGreen, mBlue;
        bool mUseColor;
        /// <summary>
        /// 100 is the neutral value: Apply lightens only below 100, and IsEmpty and Serialize treat
        /// 100 as unchanged.
        /// </summary>
        int mIntensity = 100;
        bool mGrayScale;
        double mLineWeight;
        string mDescription = "";
        /// <summary>
        /// UseObject in either flag keeps the figure's own fill or line type; any other value makes
        /// the style non-empty and is serialized.
        /// </summary>
        PSFillStyleFlag mFillStyle = PSFillStyleFlag.UseObject;
        PSLineTypeFlag mLineType = PSLineTypeFlag.UseObject;

        /// <summary>
        /// Leaves Index at 0, outside 1..255, so the table's DeSerialize skips such a style unless
        /// an Index field was read into it.
        /// </summary>
        public vdPrintStyle()
        {
        }
        public vdPrintStyle(int index)
        {
            mIndex = index;
        }
        public int Index { get { return mIndex; } }
        internal void SetIndex(int index) { mIndex = index; }
        /// <summary>
        /// The setters clamp to 0..255, which keeps Color.FromArgb in Apply from throwing; for
        /// example red = 300 stores 255 and red = -5 stores 0.
        /// </summary>
        public int red { get { return mRed; } set { mRed = Math.Max(0, Math.Min(255, value)); } }
        public int green { get { return mGreen; } set { mGreen = Math.Max(0, Math.Min(255, value)); } }
        public int blue { get { return mBlue; } set { mBlue = Math.Max(0, Math.Min(255, value)); } }
        public bool useColor { get { return mUseColor; } set { mUseColor = value; } }
        /// <summary>0..100 percent of the colour toward white.</summary>
        public int Intensity { get { return mIntensity; } set { mIntensity = Math.Max(0, Math.Min(100, value)); } }
        public bool GrayScale { get { return mGrayScale; } set { mGrayScale = value; } }
        /// <summary>
        /// A negative weight becomes 0, the value that keeps the pen's own weight.
        /// </summary>
        public double LineWeight { get { return mLineWeight; } set { mLineWeight = Math.Max(0.0, value); } }
        /// <summary>
        /// Null becomes "", so the != "" test in Serialize and the empty default agree.
        /// </summary>
        public string Description { get { return mDescription; } set { mDescription = value ?? ""; } }
        public PSFillStyleFlag FillStyle { get { return mFillStyle; } set { mFillStyle = value; } }
        public PSLineTypeFlag LineType { get { return mLineType; } set { mLineType = value; } }
        /// <summary>True while the style changes nothing.</summary>
        public bool IsEmpty
        {
            get
            {
                // Red, green, blue and Description are not checked. A style that holds only a
                // description therefore counts as empty and is left out of the table's serialized
                // list.
                return !mUseColor && mIntensity == 100 && !mGrayScale && mLineWeight == 0.0 && mFillStyle == PSFillStyleFlag.UseObject && mLineType == PSLineTypeFlag.UseObject;
            }
        }
        /// <summary>Back to the style that changes nothing.</summary>
        public void Initialize()
        {
            // The index is not reset, so the style stays tied to its table slot.
            mRed = mGreen = mBlue = 0;
            mUseColor = false;
            mIntensity = 100;
            mGrayScale = false;
            mLineWeight = 0.0;
            mDescription = "";
            mFillStyle = PSFillStyleFlag.UseObject;
            mLineType = PSLineTypeFlag.UseObject;
        }
        /// <summary>The colour a pen of this index prints with.</summary>
        public Color Apply(Color color)
        {
            // The incoming alpha is kept in every case; only red, green and blue are replaced.
            Color c = mUseColor ? Color.FromArgb(color.A, mRed, mGreen, mBlue) : color;
            // Grey scale runs after the replacement, so a replacement colour is greyed as well.
            if (mGrayScale) c = vdGdiPenStyle.GetGrayColor(c);
            if (mIntensity < 100)
            {
                // Each component moves toward 255 by the missing fraction. At Intensity 50, f =
                // 0.5, so R = 0 gives 255 - 255 * 0.5 = 127.5, which truncates to 127; R = 255
                // stays 255; Intensity 0 gives white.
                double f = mIntensity / 100.0;
                c = Color.FromArgb(c.A, (int)(255 - (255 - c.R) * f), (int)(255 - (255 - c.G) * f), (int)(255 - (255 - c.B) * f));
            }
            return c;
        }
        /// <summary>
        /// Copies every setting except the index, so a style copied into a table slot keeps that
        /// slot's colour index. Null leaves the style unchanged.
        /// </summary>
        public void CopyFrom(vdPrintStyle from)
        {
            if (from == null) return;
            mRed = from.mRed; mGreen = from.mGreen; mBlue = from.mBlue;
            mUseColor = from.mUseColor; mIntensity = from.mIntensity; mGrayScale = from.mGrayScale;
            mLineWeight = from.mLineWeight; mDescription = from.mDescription;
            mFillStyle = from.mFillStyle; mLineType = from.mLineType;
        }
        public void Serialize(Serializer serializer)
        {
            // The index is always written because the table needs it on reading to put the style
            // back in its slot.
            serializer.Serialize(mIndex, "Index");
            // The components are written only together with useColor. On reading, absent fields
            // keep their defaults of 0 and false.
            if (mUseColor)
            {
                serializer.Serialize(mUseColor, "useColor");
                serializer.Serialize(mRed, "red");
                serializer.Serialize(mGreen, "green");
                serializer.Serialize(mBlue, "blue");
            }
            if (mIntensity != 100) serializer.Serialize(mIntensity, "Intensity");
            if (mGrayScale) serializer.Serialize(mGrayScale, "GrayScale");
            if (mLineWeight != 0.0) serializer.Serialize(mLineWeight, "LineWeight");
            if (mDescription != "") serializer.Serialize(mDescription, "Description");
            if (mFillStyle != PSFillStyleFlag.UseObject) serializer.Serialize(mFillStyle, "FillStyle");
            if (mLineType != PSLineTypeFlag.UseObject) serializer.Serialize(mLineType, "LineType");
        }
        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            switch (fieldname)
            {
                // Stored as read, with no range check; the table checks 1..255 before it uses the
                // style.
                case "Index": mIndex = Convert.ToInt32(value); break;
                case "useColor": mUseColor = Convert.ToBoolean(value); break;
                // Goes through the clamping setter, so an out-of-range stored value is clamped on
                // reading.
                case "red": red = Convert.ToInt32(value); break;
                case "green": green = Convert.ToInt32(value); break;
                case "blue": blue = Convert.ToInt32(value); break;
                case "Intensity": Intensity = Convert.ToInt32(value); break;
                case "GrayScale": mGrayScale = Convert.ToBoolean(value); break;
                case "LineWeight": LineWeight = Convert.ToDouble(value); break;
                case "Description": Description = value as string; break;
                // Parses the name that Serialize wrote; a name the enum lacks makes Enum.Parse
                // throw an ArgumentException out to the deserializer.
                case "FillStyle": mFillStyle = (PSFillStyleFlag)Enum.Parse(typeof(PSFillStyleFlag), value.ToString()); break;
                case "LineType": mLineType = (PSLineTypeFlag)Enum.Parse(typeof(PSLineTypeFlag), value.ToString()); break;
                // False tells the deserializer that the field belongs to no member of this class.
                default: return false;
            }
            return true;
        }
    }

    /// <summary>The print styles of a printer, one for each of the 255 colour indexes.</summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdPrintStyleTable))]
    public class vdPrintStyleTable : MiviTro.Serialize.BaseObject, IvdPrintStyleTable, IEnumerable, IVDSerialise
    {
        public const string classname = "vdPrintStyleTable";
        /// <summary>
        /// Slot positions 0..254 map to colour indexes 1..255; index 0 and indexes above 255 have
        /// no style.
        /// </summary>
        public const int StyleCount = 255;
        /// <summary>
        /// The constructor fills every slot and no slot is ever replaced, so the indexer and the
        /// enumerator never yield null; CopyFrom and DeSerialize change the slots in place.
        /// </summary>
        vdPrintStyle[] mStyles = new vdPrintStyle[StyleCount];
        vdPrint mPrinter;
        string mName = "";

        public vdPrintStyleTable()
        {
            // Slot i gets colour index i + 1.
            for (int i = 0; i < StyleCount; i++) mStyles[i] = new vdPrintStyle(i + 1);
        }
        internal vdPrintStyleTable(vdPrint printer)
            : this()
        {
            // The back-reference to the owning printer; the public constructor leaves it null
            // unless SetPrinter is called.
            mPrinter = printer;
        }
        public vdPrint Printer { get { return mPrinter; } }
        internal void SetPrinter(vdPrint printer) { mPrinter = printer; }
        /// <summary>The name of the style file imported last.</summary>
        public string Name { get { return mName; } }
        public int Count { get { return StyleCount; } }
        /// <summary>The style of the colour index (1..255) at position index (0..254).</summary>
        public vdPrintStyle this[int index] { get { return mStyles[index]; } }
        public void Initialize()
        {
            foreach (vdPrintStyle s in mStyles) s.Initialize();
            // The imported name is cleared as well, so Serialize writes nothing for a reset table.
            mName = "";
        }
        public bool IsEmpty
        {
            get
            {
                foreach (vdPrintStyle s in mStyles) if (!s.IsEmpty) return false;
                return true;
            }
        }
        /// <summary>Reads a style file through the converter library; 0 on success.</summary>
        public int Import(string name)
        {
            // The name is updated only when the import returns 0, so a failed import keeps the
            // previous name.
            int ret = MiviTro.Professional.Utilities.Reflections.ImportPrintStyle(this, name);
            if (ret == 0) mName = name ?? "";
            return ret;
        }
        /// <summary>Writes the styles through the converter library; 0 on success.</summary>
        public int Export(string DirectoryName)
        {
            return MiviTro.Professional.Utilities.Reflections.ExportPrintStyle(this, DirectoryName);
        }
        /// <summary>The style applied to pens of the palette index, or null for a true colour.</summary>
        public vdPrintStyle StyleOf(int colorIndex)
        {
            // StyleOf(1) returns slot 0 and StyleOf(255) returns slot 254; 0, negative values and
            // 256 return null.
            if (colorIndex < 1 || colorIndex > StyleCount) return null;
            return mStyles[colorIndex - 1];
        }
        public void CopyFrom(vdPrintStyleTable from)
        {
            // Null and a copy onto itself leave the table unchanged.
            if (from == null || from == this) return;
            // Values are copied into the existing slot objects, so references to these styles held
            // elsewhere see the new values, and the indexes stay as they were.
            for (int i = 0; i < StyleCount; i++) mStyles[i].CopyFrom(from.mStyles[i]);
            mName = from.mName;
        }
        public IEnumerator GetEnumerator()
        {
            // Yields the 255 styles in colour index order.
            return mStyles.GetEnumerator();
        }
        public void Serialize(Serializer serializer)
        {
            if (mName != "") serializer.Serialize(mName, "Name");
            // Only non-empty styles are written, each carrying its Index. A table whose styles are
            // all empty writes no Styles field.
            vdArray<vdPrintStyle> used = new vdArray<vdPrintStyle>();
            foreach (vdPrintStyle s in mStyles) if (!s.IsEmpty) used.AddItem(s);
            if (used.Count > 0) serializer.Serialize(used, "Styles");
        }
        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (fieldname == "Name")
            {
                mName = value as string ?? "";
                return true;
            }
            if (fieldname == "Styles")
            {
                // Entries that are not vdPrintStyle, or whose Index is outside 1..255, are
                // skipped. The table is not reset first, so slots absent from the stream keep
                // their current values.
                IEnumerable items = value as IEnumerable;
                if (items != null)
                    foreach (object o in items)
                    {
                        vdPrintStyle s = o as vdPrintStyle;
                        if (s != null && s.Index >= 1 && s.Index <= StyleCount) mStyles[s.Index - 1].CopyFrom(s);
                    }
                return true;
            }
            return false;
        }
    }

    /// <summary>The print preview dialog of a printer.</summary>
    public class vdPrintDlg
    {
        /// <summary>What the dialog starts with.</summary>
        [Flags]
        public enum vdPrintInitialFlags
        {
            /// <summary>
            /// The values are bit flags and can be combined.
            /// </summary>
            Default = 0,
            EntendsChecked = 1,
            ScaleToFitChecked = 2,
            InchesChecked = 4,
            PartialChecked = 8,
        }
        readonly vdPrint mPrinter;
        public vdPrintDlg(vdPrint printer)
        {
            mPrinter = printer;
        }
        /// <summary>Shows the print preview of the printer; true when the user printed.</summary>
        public bool ShowDialog(vdPrintInitialFlags flags)
        {
            // Extents run before scale to fit because PrintScaleToFit fits whatever print window
            // is current at that moment.
            if ((flags & vdPrintInitialFlags.EntendsChecked) != 0) mPrinter.PrintExtents();
            if ((flags & vdPrintInitialFlags.ScaleToFitChecked) != 0) mPrinter.PrintScaleToFit();
            // A new print document is built from the current settings for each call and disposed
            // when the dialog closes.
            using (PrintDocument pd = mPrinter.CreatePrintDocument())
            using (PrintPreviewDialog dlg = new PrintPreviewDialog())
            {
                dlg.Document = pd;
                bool printed = false;
                // The result depends only on whether the document raised EndPrint while the dialog
                // was open; the dialog's own result is not read.
                pd.EndPrint += delegate { printed = true; };
                dlg.ShowDialog();
                return printed;
            }
        }
    }
}

namespace MiviTro.Professional.vdObjects
{
    using System;
    using System.Drawing;
    using System.Drawing.Printing;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using MiviTro.Geometry;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Render;
    using MiviTro.Serialize;

    /// <summary>
    /// The print settings of a layout (printer, paper, margins, window and scale) and the
    /// printing itself: the layout is drawn by a GDI+ render into the page of a
    /// System.Drawing.Printing document, a preview or a bitmap. Sizes on paper are in hundredths
    /// of an inch; the scale is paper millimetres (Numerator) per drawing units (Denumerator).
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdPrint))]
    public partial class vdPrint : vdObject, IvdPrint
    {
        public const string classname = "vdPrint";
        public enum DrawPaperHWMarginsEnum
        {
            None = 0,
            Draw = 1,
        }
        /// <summary>
        /// Stored, copied and serialized with the other settings.
        /// </summary>
        public enum PrinterLineWeights
        {
            Document = 0,
            On = 1,
            Off = 2,
        }

        #region Fields
        vdLayout mLayout;
        string mDocumentName = "";
        bool mLandScape;
        /// <summary>
        /// Upper bound on width times height in pixels for DrawToBitmap, which halves the page size
        /// until the product fits.
        /// </summary>
        int mMaxBitmapSize = 4000000;
        bool mOutInBlackWhite;
        /// <summary>
        /// Portrait paper of 827 by 1169 hundredths, that is 8.27 by 11.69 inches.
        /// </summary>
        Rectangle mPaperSize = new Rectangle(0, 0, 827, 1169);
        /// <summary>
        /// Pen widths behind the obsolete Penwidth property; CopyFrom copies them element by
        /// element.
        /// </summary>
        DoubleArray mPenwidth = new DoubleArray();
        bool mPrintAsAPIWhenPossible = true;
        string mPrinterName = "";
        short mCopies = 1;
        MARGINS mHardmargins = new MARGINS();
        Box mPrintWindow = new Box();
        int mResolution = 300;
        /// <summary>
        /// Numerator millimetres on paper per Denumerator drawing units.
        /// </summary>
        PrinterScale mPrintScale = new PrinterScale();
        MARGINS mMargins = new MARGINS();
        bool mDisplayStatusDialog = true;
        DrawPaperHWMarginsEnum mDrawPaperHWMargins = DrawPaperHWMarginsEnum.None;
        vdRender.ColorDisplay mColorPalette = vdRender.ColorDisplay.Default;
        /// <summary>
        /// Created in the constructor and never replaced; CopyFrom and DeSerialize copy into it.
        /// </summary>
        vdPrintStyleTable mPrintStyleTable;
        PrinterLineWeights mLineWeights = PrinterLineWeights.Document;
        /// <summary>
        /// Update reads mPreviewExtents and mPreviewScaleToFit; InitializePreviewFormProperties
        /// stores all five.
        /// </summary>
        bool mPreviewExtents, mPreviewScaleToFit, mPreviewInches, mPreviewPartial, mPreviewPenInches;
        #endregion

        public vdPrint()
        {
            // The table gets this printer as its owner.
            mPrintStyleTable = new vdPrintStyleTable(this);
        }
        /// <summary>A copy of the settings of another printer.</summary>
        public vdPrint(vdPrint from)
            : this()
        {
            // Chaining to this() creates the style table before CopyFrom copies into it.
            CopyFrom(from);
        }
        public void CopyFrom(vdPrint from)
        {
            if (from == null || from == this) return;
            mDocumentName = from.mDocumentName;
            mLandScape = from.mLandScape;
            mMaxBitmapSize = from.mMaxBitmapSize;
            mOutInBlackWhite = from.mOutInBlackWhite;
            mPaperSize = from.mPaperSize;
            // A new array, filled element by element, so a later change to either printer's pen
            // widths does not reach the other.
            mPenwidth = new DoubleArray();
            for (int i = 0; i < from.mPenwidth.Count; i++) mPenwidth.AddItem(from.mPenwidth[i]);
            mPrintAsAPIWhenPossible = from.mPrintAsAPIWhenPossible;
            mPrinterName = from.mPrinterName;
            mCopies = from.mCopies;
            // New MARGINS, Box and PrinterScale instances keep the two printers from sharing
            // mutable objects.
            mHardmargins = new MARGINS(from.mHardmargins.Left, from.mHardmargins.Top, from.mHardmargins.Right, from.mHardmargins.Bottom);
            mPrintWindow = new Box(from.mPrintWindow);
            mResolution = from.mResolution;
            mPrintScale = new PrinterScale(from.mPrintScale);
            mMargins = new MARGINS(from.mMargins.Left, from.mMargins.Top, from.mMargins.Right, from.mMargins.Bottom);
            mDisplayStatusDialog = from.mDisplayStatusDialog;
            mDrawPaperHWMargins = from.mDrawPaperHWMargins;
            mColorPalette = from.mColorPalette;
            mLineWeights = from.mLineWeights;
            mPrintStyleTable.CopyFrom(from.mPrintStyleTable);
            // The layout is taken only when this printer has none, so a printer already bound to a
            // layout keeps it.
            if (mLayout == null) mLayout = from.mLayout;
        }

        #region Properties
        public vdLayout Layout { get { return mLayout; } }
        public void SetLayout(vdLayout layout) { mLayout = layout; }
        public string DocumentName { get { return mDocumentName; } set { mDocumentName = value ?? ""; } }
        public bool LandScape { get { return mLandScape; } set { mLandScape = value; } }
        /// <summary>
        /// Kept at 1 or more so the halving loop in DrawToBitmap has a positive limit.
        /// </summary>
        public int MaxBitmapSize { get { return mMaxBitmapSize; } set { mMaxBitmapSize = Math.Max(1, value); } }
        public bool OutInBlackWhite { get { return mOutInBlackWhite; } set { mOutInBlackWhite = value; } }
        /// <summary>The paper, in hundredths of an inch, as seen in portrait.</summary>
        public Rectangle paperSize { get { return mPaperSize; } set { mPaperSize = value; } }
        [Obsolete("Recommended to use the new PrintStyleTable property instead")]
        public DoubleArray Penwidth { get { return mPenwidth; } set { mPenwidth = value ?? new DoubleArray(); } }
        public bool PrintAsAPIWhenPossible { get { return mPrintAsAPIWhenPossible; } set { mPrintAsAPIWhenPossible = value; } }
        public string PrinterName { get { return mPrinterName; } set { mPrinterName = value ?? ""; } }
        /// <summary>
        /// Kept at 1 or more copies.
        /// </summary>
        public short Copies { get { return mCopies; } set { mCopies = Math.Max((short)1, value); } }
        /// <summary>The margins the printer can't print on (hundredths of an inch).</summary>
        public MARGINS Hardmargins { get { return mHardmargins; } }
        public MARGINS HardmarginsMM
        {
            // Each side goes through ToMM; a hard margin of 25 hundredths is 6.35 mm, which rounds
            // to 6.
            get { return new MARGINS(ToMM(mHardmargins.Left), ToMM(mHardmargins.Top), ToMM(mHardmargins.Right), ToMM(mHardmargins.Bottom)); }
        }
        /// <summary>The printable part of the paper in millimetres, with the orientation applied.</summary>
        public SIZE PrintableAreaMM
        {
            get
            {
                Size s = OrientedPaper;
                // Portrait paper 827 wide with a hard margin of 25 on each side leaves 777
                // hundredths; 777 * 0.254 = 197.358, which rounds to 197 mm.
                return new SIZE(ToMM(s.Width - mHardmargins.Left - mHardmargins.Right), ToMM(s.Height - mHardmargins.Top - mHardmargins.Bottom));
            }
        }
        /// <summary>The area of the drawing (world coordinates) that is printed.</summary>
        public Box PrintWindow { get { return mPrintWindow; } set { mPrintWindow = value == null ? new Box() : new Box(value); } }
        public int Resolution { get { return mResolution; } set { mResolution = Math.Max(1, value); } }
        /// <summary>
        /// Unlike PrintWindow, the given scale is stored by reference, not copied.
        /// </summary>
        public PrinterScale PrintScale { get { return mPrintScale; } set { mPrintScale = value == null ? new PrinterScale() : value; } }
        /// <summary>The margins the user keeps free (hundredths of an inch).</summary>
        public MARGINS margins { get { return mMargins; } set { mMargins = value ?? new MARGINS(); } }
        public bool DisplayStatusDialog { get { return mDisplayStatusDialog; } set { mDisplayStatusDialog = value; } }
        public DrawPaperHWMarginsEnum DrawPaperHWMargins { get { return mDrawPaperHWMargins; } set { mDrawPaperHWMargins = value; } }
        public vdRender.ColorDisplay ColorPalette { get { return mColorPalette; } set { mColorPalette = value; } }
        public vdPrintStyleTable PrintStyleTable { get { return mPrintStyleTable; } }
        public PrinterLineWeights LineWeights { get { return mLineWeights; } set { mLineWeights = value; } }
        /// <summary>
        /// One hundredth of an inch is 0.254 mm; the result is rounded to the nearest millimetre.
        /// </summary>
        static int ToMM(int hundredthsInch) { return (int)Math.Round(hundredthsInch * 0.254); }
        /// <summary>
        /// mPaperSize is held in portrait; landscape swaps width and height.
        /// </summary>
        Size OrientedPaper { get { return mLandScape ? new Size(mPaperSize.Height, mPaperSize.Width) : new Size(mPaperSize.Width, mPaperSize.Height); } }
        /// <summary>The part of the paper drawn on (hundredths of an inch, from the paper corner).</summary>
        Rectangle PrintArea
        {
            get
            {
                Size s = OrientedPaper;
                // Each side uses the larger of the hard margin and the user margin. Width and
                // height are floored at 1 so the scale and pixel calculations never see a zero
                // size.
                int l = Math.Max(mHardmargins.Left, mMargins.Left), t = Math.Max(mHardmargins.Top, mMargins.Top);
                int r = Math.Max(mHardmargins.Right, mMargins.Right), b = Math.Max(mHardmargins.Bottom, mMargins.Bottom);
                return new Rectangle(l, t, Math.Max(1, s.Width - l - r), Math.Max(1, s.Height - t - b));
            }
        }
        #endregion

        #region Window and scale
        /// <summary>The print window becomes the extents of the layout.</summary>
        public void PrintExtents()
        {
            // Null or empty extents leave the window unchanged.
            if (mLayout == null) return;
            Box ext = mLayout.GetExtents();
            if (ext != null && !ext.IsEmpty) PrintWindow = ext;
        }
        /// <summary>The scale that fits the print window on the printable area.</summary>
        public void PrintScaleToFit()
        {
            // A missing window is first filled from the extents; if it is still empty, the scale
            // stays as it was.
            if (mPrintWindow == null || mPrintWindow.IsEmpty) PrintExtents();
            if (mPrintWindow == null || mPrintWindow.IsEmpty) return;
            Rectangle area = PrintArea;
            // The printable area, converted to millimetres.
            double wmm = area.Width * 0.254, hmm = area.Height * 0.254;
            // The tiny floor keeps a degenerate window, such as a single horizontal line, from
            // dividing by zero.
            double w = Math.Max(mPrintWindow.Width, 1e-9), h = Math.Max(mPrintWindow.Height, 1e-9);
            // paper mm per drawing unit
            double s = Math.Min(wmm / w, hmm / h);
            // The smaller ratio fits both directions. Example: an area of 727 by 1069 hundredths
            // is 184.658 by 271.526 mm; a window of 1000 by 500 units gives min(0.184658,
            // 0.543052), so the scale is 1 : 5.4154.
            mPrintScale = new PrinterScale(1.0, 1.0 / s);
        }
        /// <summary>Moves the print window so the drawing sits in the middle of the paper at the scale.</summary>
        public void CenterDrawingToPaper()
        {
            if (mPrintWindow == null || mPrintWindow.IsEmpty) return;
            Rectangle area = PrintArea;
            // Drawing units that one millimetre of paper covers at the current scale.
            double unitsPerMM = mPrintScale.Denumerator / mPrintScale.Numerator;
            // The window is resized to exactly what the printable area covers at the scale,
            // centred on the old midpoint; the old z range is kept.
            double w = area.Width * 0.254 * unitsPerMM, h = area.Height * 0.254 * unitsPerMM;
            gPoint c = mPrintWindow.MidPoint;
            mPrintWindow = new Box(new gPoint(c.x - w / 2, c.y - h / 2, mPrintWindow.Min.z), new gPoint(c.x + w / 2, c.y + h / 2, mPrintWindow.Max.z));
        }
        /// <summary>
        /// This overload keeps the current pen-inches flag.
        /// </summary>
        public void InitializePreviewFormProperties(bool Extends, bool ScaleToFit, bool inches, bool partial)
        {
            InitializePreviewFormProperties(Extends, ScaleToFit, inches, partial, mPreviewPenInches);
        }
        public void InitializePreviewFormProperties(bool Extends, bool ScaleToFit, bool inches, bool partial, bool PenAsigmentInches)
        {
            mPreviewExtents = Extends;
            mPreviewScaleToFit = ScaleToFit;
            mPreviewInches = inches;
            mPreviewPartial = partial;
            mPreviewPenInches = PenAsigmentInches;
        }
        /// <summary>
        /// Applies the stored preview choices in order: extents first, then the scale that fits
        /// them.
        /// </summary>
        public void Update()
        {
            if (mPreviewExtents) PrintExtents();
            if (mPreviewScaleToFit) PrintScaleToFit();
        }
        #endregion

        #region Drawing
        /// <summary>
        /// Draws the print window of the layout at the scale into the rectangle of the graphics
        /// (the printable area at dpi dots per inch).
        /// </summary>
        public void DrawToGraphics(Graphics g, Rectangle pixelArea, float dpi)
        {
            // Returns without drawing when there is no graphics, layout or document.
            if (g == null || mLayout == null || mLayout.Document == null) return;
            GDIPlusRender render = new GDIPlusRender(this);
            render.graphics = g;
            SetupRender(render, pixelArea, dpi);
            DrawLayout(render, true);
            // The graphics is detached so the render keeps no reference to the caller's Graphics
            // once drawing is done.
            render.graphics = null;
        }
        /// <summary>Gives the render the view of the print window at the scale on the pixel area.</summary>
        void SetupRender(vdRender render, Rectangle pixelArea, float dpi)
        {
            vdDocument doc = mLayout.Document;
            // Runs first, so the print-specific settings assigned below take precedence over
            // anything it copies from the layout's render.
            render.MatchProperties(mLayout.Render);
            render.GlobalProperties = doc.GlobalRenderProperties;
            render.Palette = doc.Palette.AsSystemPalette();
            render.PrinterObject = this;
            render.Display = vdRender.DisplayMode.PRINT_MAX;
            render.RenderMode = vdRender.Mode.Wire2d;
            // The layout's background is used only when UseDefaultPrinterBkColor is false and that
            // colour is not empty; otherwise the page is white.
            if (!mUseDefaultPrinterBkColor && !vdRender.IsColorEmpty(mLayout.Render.BkColor)) render.BkColor = mLayout.Render.BkColor;
            else render.BkColor = Color.White;
            // The palette background is kept equal to the render background.
            render.Palette.Background = render.BkColor;
            // Black-and-white output overrides the chosen colour palette.
            render.ColorPalette = mOutInBlackWhite ? vdRender.ColorDisplay.BlackAndWhite : mColorPalette;
            render.UpperLeft = pixelArea.Location;
            render.Width = Math.Max(1, pixelArea.Width);
            render.Height = Math.Max(1, pixelArea.Height);
            Box window = mPrintWindow;
            // An empty window falls back to the layout extents.
            if (window == null || window.IsEmpty) window = mLayout.GetExtents();
            Box viewBox = new Box(window);
            // The window is moved into the view coordinates of the render's current matrix.
            viewBox.TransformBy(render.CurrentMatrix);
            // A Numerator of 0 is treated as one unit per millimetre.
            double unitsPerMM = mPrintScale.Numerator == 0 ? 1.0 : mPrintScale.Denumerator / mPrintScale.Numerator;
            // Pixels / dpi gives inches, times 25.4 gives millimetres, times units per millimetre
            // gives the drawing height that is shown. For example, 1000 px at 100 dpi is 10 in, or
            // 254 mm, which is 1270 units at 1 : 5.
            double viewSize = pixelArea.Height / (double)dpi * 25.4 * unitsPerMM;
            // An invalid size falls back to the window height, at least 1.
            if (viewSize <= 0 || double.IsNaN(viewSize) || double.IsInfinity(viewSize)) viewSize = Math.Max(viewBox.Height, 1.0);
            render.ViewSize = viewSize;
            // The view width follows the aspect ratio of the pixel area. The centre sits half a
            // view to the right of the window's left edge and below its top edge, so the window's
            // upper-left corner lands on the upper-left corner of the area rather than being
            // centred.
            double halfWidth = viewSize * render.Width / render.Height / 2.0;
            render.ViewCenter = new gPoint(viewBox.Left + halfWidth, viewBox.Top - viewSize / 2.0, 0.0);
            // Stored for DrawLayout, which clips to this box.
            mClipBox = viewBox;
        }
        /// <summary>
        /// Written by SetupRender and read by DrawLayout; it holds the window of the most recent
        /// setup.
        /// </summary>
        Box mClipBox;
        /// <summary>Adds the page of these settings to the PDF render.</summary>
        internal void DrawToPdf(RenderFormats.PdfRender pdf)
        {
            if (mLayout == null || mLayout.Document == null) return;
            Size s = OrientedPaper;
            // Hundredths of an inch times 0.72 gives PDF points at 72 per inch; 827 becomes
            // 595.44.
            float pw = s.Width * 0.72f, ph = s.Height * 0.72f;
            pdf.StartPage(pw, ph);
            Rectangle area = PrintArea;
            // The printable area, in points; passing 72 as dpi lets SetupRender's inch arithmetic
            // work in points.
            SetupRender(pdf, new Rectangle((int)Math.Round(area.X * 0.72), (int)Math.Round(area.Y * 0.72), (int)Math.Round(area.Width * 0.72), (int)Math.Round(area.Height * 0.72)), 72f);
            // The background is cleared only when the layout's background colour is in use.
            DrawLayout(pdf, !mUseDefaultPrinterBkColor);
            pdf.EndPage();
        }
        /// <summary>Draws the figures of the layout inside the print window on the render.</summary>
        bool DrawLayout(vdRender render, bool clearBackground)
        {
            render.StartDraw(true);
            // A render that fails to start returns false without drawing anything.
            if (!render.Started) return false;
            if (clearBackground) render.Clear(render.BkColor, false);
            // Drawing is limited to the window box by intersecting it with the current clip.
            if (mClipBox != null && !mClipBox.IsEmpty)
                render.PushClipPerigram(new MiviTro.Geometry.Matrix(), mClipBox.TogPoints(), MiviTro.Geometry.GpcWrapper.ClippingOperation.Intersection);
            vdRender.DrawStatus st = vdEntities.DrawScene(mLayout.Document, null, null, mLayout.Entities, render, false);
            // The pop runs under the same condition as the push, so the clip stack stays balanced.
            if (mClipBox != null && !mClipBox.IsEmpty) render.PopClipPerigram();
            render.EndDraw();
            // False only when the scene drawing reports Break.
            return st != vdRender.DrawStatus.Break;
        }
        /// <summary>The page drawn into a bitmap at dpi; with partial only the rectangle (pixels) of the page.</summary>
        public Bitmap DrawToBitmap(float DpiY, Rectangle BitmapRect, bool partial)
        {
            Size s = OrientedPaper;
            // The full page in pixels: at 300 dpi, 827 by 1169 hundredths becomes 2481 by 3507.
            int w = (int)Math.Round(s.Width / 100.0 * DpiY), h = (int)Math.Round(s.Height / 100.0 * DpiY);
            if (w <= 0 || h <= 0) return null;
            // Width, height and dpi are halved together until the pixel count fits. 2481 * 3507 =
            // 8,700,867 exceeds 4,000,000, so one halving gives 1240 by 1753 at 150 dpi.
            while ((long)w * h > mMaxBitmapSize && w > 1 && h > 1)
            {
                w /= 2; h /= 2; DpiY /= 2;
            }
            // With partial set and a non-empty rectangle, only that rectangle, given in pixels of
            // the possibly reduced page, is drawn.
            Rectangle target = partial && !BitmapRect.IsEmpty ? BitmapRect : new Rectangle(0, 0, w, h);
            Bitmap bmp = new Bitmap(Math.Max(1, target.Width), Math.Max(1, target.Height), BitmapWrapper.DefaultPixelFormat);
            bmp.SetResolution(DpiY, DpiY);
            using (Graphics g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.White);
                // Shifts drawing so the corner of the target rectangle lands at the bitmap's
                // origin.
                g.TranslateTransform(-target.X, -target.Y);
                Rectangle area = PrintArea;
                // The print area in pixels at the possibly reduced dpi.
                Rectangle px = new Rectangle((int)(area.X / 100.0 * DpiY), (int)(area.Y / 100.0 * DpiY), (int)(area.Width / 100.0 * DpiY), (int)(area.Height / 100.0 * DpiY));
                DrawToGraphics(g, px, DpiY);
            }
            // The caller owns the bitmap and must dispose it.
            return bmp;
        }
        /// <summary>A print document of the layout for the printer of these settings.</summary>
        internal PrintDocument CreatePrintDocument()
        {
            PrintDocument pd = new PrintDocument();
            // An empty document name is replaced by a fixed default.
            pd.DocumentName = mDocumentName == "" ? "MiviTro Document" : mDocumentName;
            if (mPrinterName != "") pd.PrinterSettings.PrinterName = mPrinterName;
            pd.PrinterSettings.Copies = mCopies;
            pd.DefaultPageSettings.Landscape = mLandScape;
            // The custom paper takes the portrait dimensions in hundredths of an inch; the
            // Landscape flag rotates it.
            pd.DefaultPageSettings.PaperSize = new PaperSize("Custom", mPaperSize.Width, mPaperSize.Height);
            // With OriginAtMargins false, the page graphics start at the corner of the printable
            // area, inside the hard margins.
            pd.OriginAtMargins = false;
            pd.PrintPage += delegate (object sender, PrintPageEventArgs e)
            {
                // PrintPage graphics work in hundredths of an inch.
                e.Graphics.PageUnit = GraphicsUnit.Pixel;
                float dpi = e.Graphics.DpiY;
                Rectangle area = PrintArea;
                // The print area is measured from the paper corner, so the hard margins are
                // subtracted: an area X of 50 with a hard margin of 25 at 600 dpi starts at 150
                // px.
                float hx = e.PageSettings.HardMarginX, hy = e.PageSettings.HardMarginY;
                Rectangle px = new Rectangle((int)((area.X - hx) / 100.0 * dpi), (int)((area.Y - hy) / 100.0 * dpi), (int)(area.Width / 100.0 * dpi), (int)(area.Height / 100.0 * dpi));
                DrawToGraphics(e.Graphics, px, dpi);
                // Each print job is a single page.
                e.HasMorePages = false;
            };
            // The caller owns the document and must dispose it.
            return pd;
        }
        /// <summary>
        /// Prints the layout; a printer name that is a file name of an image, metafile, SVG or
        /// HPGL file writes that file instead. False when nothing could be printed.
        /// </summary>
        public bool PrintOut()
        {
            // A printer name whose extension is an export format writes that file instead of
            // printing.
            if (IsFileExport) return ExportToFile(mPrinterName);
            try
            {
                using (PrintDocument pd = CreatePrintDocument())
                {
                    // An invalid printer returns false before anything is sent.
                    if (!pd.PrinterSettings.IsValid) return false;
                    pd.Print();
                }
                return true;
            }
            catch
            {
                // Any exception while printing is reported as false.
                return false;
            }
        }
        public bool DialogPreview(vdPrintDlg.vdPrintInitialFlags flags = vdPrintDlg.vdPrintInitialFlags.Default)
        {
            return new vdPrintDlg(this).ShowDialog(flags);
        }
        /// <summary>The page setup dialog; the chosen paper, orientation and margins are kept.</summary>
        public DialogResult PrinterSetup(object owner = null)
        {
            using (PrintDocument pd = CreatePrintDocument())
            using (PageSetupDialog dlg = new PageSetupDialog())
            {
                dlg.Document = pd;
                // The owner becomes the dialog's parent only when it is an IWin32Window.
                DialogResult res = owner is IWin32Window ? dlg.ShowDialog((IWin32Window)owner) : dlg.ShowDialog();
                // Settings are taken only when the user confirms with OK.
                if (res == DialogResult.OK) TakePageSettings(pd.DefaultPageSettings, pd.PrinterSettings);
                return res;
            }
        }
        /// <summary>The printer dialog; true when the user chose a printer.</summary>
        public bool DocumentPropertiesDialog(object owner)
        {
            using (PrintDocument pd = CreatePrintDocument())
            using (PrintDialog dlg = new PrintDialog())
            {
                dlg.Document = pd;
                DialogResult res = owner is IWin32Window ? dlg.ShowDialog((IWin32Window)owner) : dlg.ShowDialog();
                if (res != DialogResult.OK) return false;
                TakePageSettings(pd.DefaultPageSettings, pd.PrinterSettings);
                return true;
            }
        }
        void TakePageSettings(PageSettings ps, PrinterSettings printer)
        {
            // Takes the printer name, copies, orientation, paper and margins. PageSettings gives
            // only an X and a Y hard margin, so left equals right and top equals bottom.
            mPrinterName = printer.PrinterName ?? "";
            mCopies = printer.Copies;
            mLandScape = ps.Landscape;
            // A null paper size keeps the previous paper.
            if (ps.PaperSize != null) mPaperSize = new Rectangle(0, 0, ps.PaperSize.Width, ps.PaperSize.Height);
            mMargins = new MARGINS(ps.Margins.Left, ps.Margins.Top, ps.Margins.Right, ps.Margins.Bottom);
            int hx = (int)Math.Round(ps.HardMarginX), hy = (int)Math.Round(ps.HardMarginY);
            mHardmargins = new MARGINS(hx, hy, hx, hy);
        }
        /// <summary>A print document for the printer, paper and orientation of these settings.</summary>
        public PrintDocument UpdatePrinterFromProperties()
        {
            // Builds a new document on each call; the caller disposes it.
            return CreatePrintDocument();
        }
        /// <summary>Takes document name, printer, paper, orientation and margins from the print document.</summary>
        public void UpdatePropertiesFromPrinter(PrintDocument pd)
        {
            if (pd == null) return;
            mDocumentName = pd.DocumentName ?? "";
            TakePageSettings(pd.DefaultPageSettings, pd.PrinterSettings);
        }
        /// <summary>Takes printer, paper, orientation and hard margins from the default printer.</summary>
        public void UpdatePropertiesFromDefaultPrinter()
        {
            try
            {
                // A new PrinterSettings refers to the default printer; an invalid printer or any
                // exception leaves the settings unchanged.
                PrinterSettings ps = new PrinterSettings();
                if (!ps.IsValid) return;
                TakePageSettings(ps.DefaultPageSettings, ps);
            }
            catch
            {
            }
        }
        #endregion

        #region File export
        bool mUseDefaultPrinterBkColor = true;
        /// <summary>White paper (true) or the background of the layout (false).</summary>
        public bool UseDefaultPrinterBkColor { get { return mUseDefaultPrinterBkColor; } set { mUseDefaultPrinterBkColor = value; } }
        /// <summary>Set by the export once it made its evaluation check.</summary>
        public bool isevlchecked;
        /// <summary>
        /// The lower-case extension of PrinterName, or "" when there is none; "plan.PNG" gives
        /// ".png".
        /// </summary>
        string Extension { get { return (System.IO.Path.GetExtension(mPrinterName ?? "") ?? "").ToLowerInvariant(); } }
        public bool IsRasterExprot { get { string e = Extension; return e == ".bmp" || e == ".jpg" || e == ".jpeg" || e == ".png" || e == ".gif" || e == ".tif" || e == ".tiff"; } }
        public bool IsEmfExport { get { string e = Extension; return e == ".emf" || e == ".wmf"; } }
        public bool IsHPGLExport { get { string e = Extension; return e == ".hpg" || e == ".plt" || e == ".hpgl"; } }
        public bool IsPdfExport { get { return Extension == ".pdf"; } }
        public bool IsSvgExport { get { return Extension == ".svg"; } }
        /// <summary>True when the printer name names a file of a format the printer writes.</summary>
        public bool IsFileExport { get { return IsRasterExprot || IsEmfExport || IsHPGLExport || IsPdfExport || IsSvgExport; } }
        /// <summary>True when the folder of the file exists.</summary>
        public bool FilePathNameExist
        {
            get
            {
                try
                {
                    // A relative name is resolved against the current directory; a malformed path
                    // gives false.
                    string dir = System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(mPrinterName));
                    // A name with no folder part counts as existing.
                    return string.IsNullOrEmpty(dir) || System.IO.Directory.Exists(dir);
                }
                catch { return false; }
            }
        }
        public bool IsSplitLayout { get { return mLayout is vdLayoutSplit; } }
        /// <summary>The resolution, 96 when none is set.</summary>
        public int ResolutionPositive { get { return mResolution > 0 ? mResolution : 96; } }
        /// <summary>What the layout shows now, in world coordinates.</summary>
        public Box GetDisplay()
        {
            if (mLayout == null) return new Box();
            vdRender r = mLayout.Render;
            // The render's clip bounds are in view coordinates; the inverse of the current matrix
            // maps them back to world coordinates.
            Box b = r.ClipBounds.ToBox();
            b.TransformBy(r.CurrentMatrix.GetInvertion());
            return b;
        }
        /// <summary>Writes the page to the file in the format of its extension.</summary>
        bool ExportToFile(string filename)
        {
            if (mLayout == null || mLayout.Document == null) return false;
            try
            {
                if (IsRasterExprot)
                {
                    // A raster file gets the whole page, uncropped, at the resolution.
                    using (Bitmap bmp = DrawToBitmap(ResolutionPositive, Rectangle.Empty, false))
                    {
                        if (bmp == null) return false;
                        ImageBind bind = new ImageBind();
                        bind.SelectImage(bmp);
                        bind.Save(filename);
                    }
                    // Success is judged by whether the file exists afterwards.
                    return System.IO.File.Exists(filename);
                }
                if (IsEmfExport)
                {
                    Size s = OrientedPaper;
                    // The Metafile constructor needs a reference device context; a 1 by 1 bitmap
                    // supplies one, and it is released in the finally block.
                    using (Bitmap refBmp = new Bitmap(1, 1))
                    using (Graphics refG = Graphics.FromImage(refBmp))
                    {
                        IntPtr hdc = refG.GetHdc();
                        try
                        {
                            // The frame is the oriented page in millimetres, hundredths of an inch
                            // times 0.254.
                            using (System.Drawing.Imaging.Metafile mf = new System.Drawing.Imaging.Metafile(filename, hdc, new RectangleF(0, 0, s.Width * 0.254f, s.Height * 0.254f), System.Drawing.Imaging.MetafileFrameUnit.Millimeter))
                            using (Graphics g = Graphics.FromImage(mf))
                            {
                                // The pixel rectangle is built with the metafile graphics' own
                                // dpi.
                                float dpi = g.DpiY;
                                Rectangle area = PrintArea;
                                DrawToGraphics(g, new Rectangle((int)(area.X / 100.0 * dpi), (int)(area.Y / 100.0 * dpi), (int)(area.Width / 100.0 * dpi), (int)(area.Height / 100.0 * dpi)), dpi);
                            }
                        }
                        finally { refG.ReleaseHdc(hdc); }
                    }
                    return System.IO.File.Exists(filename);
                }
                if (IsPdfExport)
                    return PrinterRender.ExportMultiPagePDF(new RenderFormats.PdfRender(false, true), mLayout.Document, new vdPrint[] { this }, filename);
                // SVG and HPGL renders are looked up by type name; any other extension gives
                // false.
                string typeName = IsSvgExport ? "RenderFormats.SvgRender" : IsHPGLExport ? "RenderFormats.HPGLRender" : null;
                return typeName != null && ExportWithRenderFormat(typeName, filename);
            }
            catch
            {
                // Any exception during export is reported as false.
                return false;
            }
        }
        /// <summary>
        /// Draws the page with a render of the RenderFormats library (loaded by name, as the
        /// engine loads its other format libraries) into a stream and writes the file.
        /// </summary>
        bool ExportWithRenderFormat(string typeName, string filename)
        {
            Type t = FindType(typeName);
            // The type must derive from vdRender to be drawn through SetupRender and DrawLayout.
            if (t == null || !typeof(vdRender).IsAssignableFrom(t)) return false;
            System.Reflection.ConstructorInfo ctor = null;
            // Takes the first constructor whose parameters are all optional, including a
            // parameterless one.
            foreach (System.Reflection.ConstructorInfo c in t.GetConstructors())
            {
                bool allOptional = true;
                foreach (System.Reflection.ParameterInfo p in c.GetParameters()) allOptional &= p.IsOptional;
                if (allOptional) { ctor = c; break; }
            }
            if (ctor == null) return false;
            object[] args = new object[ctor.GetParameters().Length];
            // Type.Missing with OptionalParamBinding makes each optional parameter take its
            // default value.
            for (int i = 0; i < args.Length; i++) args[i] = Type.Missing;
            vdRender render = (vdRender)ctor.Invoke(System.Reflection.BindingFlags.OptionalParamBinding, null, args, null);
            float dpi = ResolutionPositive;
            Size s = OrientedPaper;
            Rectangle page = new Rectangle(0, 0, (int)(s.Width / 100.0 * dpi), (int)(s.Height / 100.0 * dpi));
            Rectangle area = PrintArea;
            // Unlike the print document path, the pixel area starts at 0,0 and covers only the
            // printable area.
            SetupRender(render, new Rectangle(0, 0, (int)(area.Width / 100.0 * dpi), (int)(area.Height / 100.0 * dpi)), dpi);
            System.IO.MemoryStream ms = new System.IO.MemoryStream();
            System.Reflection.PropertyInfo path = t.GetProperty("PathFileName");
            // When the render has a writable PathFileName, it gets the target folder with a
            // trailing separator.
            if (path != null && path.CanWrite) path.SetValue(render, System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(filename)) + System.IO.Path.DirectorySeparatorChar, null);
            // The methods are found by name. InitializeStream and StreamToFile are required;
            // IntializePaper is called only when it exists.
            System.Reflection.MethodInfo init = t.GetMethod("InitializeStream");
            System.Reflection.MethodInfo paper = t.GetMethod("IntializePaper");
            System.Reflection.MethodInfo write = t.GetMethod("StreamToFile");
            if (init == null || write == null) return false;
            init.Invoke(render, new object[] { ms });
            // The paper origin is given at the page height, with the render's width and height as
            // the paper size.
            if (paper != null) paper.Invoke(render, new object[] { new gPoint(0, page.Height, 0), (double)render.Width, (double)render.Height });
            // No background clear is done for these formats.
            bool ok = DrawLayout(render, false);
            object written = write.Invoke(render, new object[] { ms, filename });
            render.Dispose();
            // Succeeds only when drawing did not break and StreamToFile returned the boolean true.
            return ok && written is bool && (bool)written;
        }
        static Type FindType(string fullName)
        {
            // Assemblies already loaded are searched first, then RenderFormats.dll next to this
            // assembly; load errors give null.
            foreach (System.Reflection.Assembly a in AppDomain.CurrentDomain.GetAssemblies())
            {
                Type t = a.GetType(fullName, false);
                if (t != null) return t;
            }
            try
            {
                string dir = System.IO.Path.GetDirectoryName(typeof(vdPrint).Assembly.Location);
                string file = System.IO.Path.Combine(dir, "RenderFormats.dll");
                if (System.IO.File.Exists(file)) return System.Reflection.Assembly.LoadFrom(file).GetType(fullName, false);
            }
            catch { }
            return null;
        }
        #endregion

        #region Papers
        PrinterSettings CurrentPrinterSettings()
        {
            // Without a printer name these settings refer to the default printer.
            PrinterSettings ps = new PrinterSettings();
            if (mPrinterName != "") ps.PrinterName = mPrinterName;
            return ps;
        }
        /// <summary>The name of the printer's paper that matches the paper size, or "".</summary>
        public string GetPaper()
        {
            try
            {
                foreach (PaperSize p in CurrentPrinterSettings().PaperSizes)
                    if (Math.Abs(p.Width - mPaperSize.Width) <= 2 && Math.Abs(p.Height - mPaperSize.Height) <= 2) return p.PaperName;
            }
            catch { }
            return "";
        }
        public StringArray GetPapers()
        {
            StringArray ret = new StringArray();
            try
            {
                foreach (PaperSize p in CurrentPrinterSettings().PaperSizes) ret.AddItem(p.PaperName);
            }
            catch { }
            return ret;
        }
        /// <summary>Takes the size of the printer's paper of that name; false when the printer has none.</summary>
        public bool SelectPaper(string Paper)
        {
            try
            {
                foreach (PaperSize p in CurrentPrinterSettings().PaperSizes)
                    if (string.Equals(p.PaperName, Paper, StringComparison.OrdinalIgnoreCase))
                    {
                        mPaperSize = new Rectangle(0, 0, p.Width, p.Height);
                        return true;
                    }
            }
            catch { }
            return false;
        }
        #endregion

        /// <summary>
        /// A new document holding the print window of the layout exploded into lines, polylines
        /// and filled outlines.
        /// </summary>
        public vdDocument ExportToLines()
        {
            if (mLayout == null || mLayout.Document == null) return null;
            // A new document receives the figures that GetEntitiesRender collects while each
            // layout figure draws itself.
            vdDocument doc = new vdDocument(true);
            GetEntitiesRender render = new GetEntitiesRender(mLayout.Render);
            render.StartDraw(true);
            if (render.Started)
            {
                foreach (MiviTro.Professional.vdPrimaries.vdFigure f in mLayout.Entities)
                {
                    // Set before each Draw so the collected pieces can be matched to the figure
                    // that produced them.
                    render.MatchPropertiesFigure = f;
                    f.Draw(render);
                }
                render.EndDraw();
            }
            foreach (MiviTro.Professional.vdPrimaries.vdFigure f in render.Entities)
            {
                // Each collected figure is attached to the new document and given that document's
                // defaults before it is added to the model.
                f.SetUnRegisterDocument(doc);
                f.setDocumentDefaults();
                doc.Model.Entities.AddItem(f);
            }
            return doc;
        }

        #region Serialization
        public override void Serialize(Serializer serializer)
        {
            // Base fields are written first, and DeSerialize also checks the base first.
            base.Serialize(serializer);
            if (mDocumentName != "") serializer.Serialize(mDocumentName, "DocumentName");
            serializer.Serialize(mLandScape, "LandScape");
            serializer.Serialize(mOutInBlackWhite, "OutInBlackWhite");
            // The paper is written as the text "width,height"; DeSerialize splits it on the comma.
            serializer.Serialize(mPaperSize.Width.ToString() + "," + mPaperSize.Height.ToString(), "paperSize");
            if (mPrinterName != "") serializer.Serialize(mPrinterName, "PrinterName");
            serializer.Serialize(mCopies, "Copies");
            serializer.Serialize(mHardmargins, "Hardmargins");
            serializer.Serialize(mMargins, "margins");
            // An empty window is not written, so reading such data leaves the current window
            // unchanged.
            if (mPrintWindow != null && !mPrintWindow.IsEmpty) serializer.Serialize(mPrintWindow, "PrintWindow");
            serializer.Serialize(mResolution, "Resolution");
            serializer.Serialize(mPrintScale, "PrintScale");
            serializer.Serialize(mLineWeights, "LineWeights");
            if (mColorPalette != vdRender.ColorDisplay.Default) serializer.Serialize(mColorPalette, "ColorPalette");
            // The table is written when any style is non-empty or a name is set.
            if (!mPrintStyleTable.IsEmpty || mPrintStyleTable.Name != "") serializer.Serialize(mPrintStyleTable, "PrintStyleTable");
        }
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value)) return true;
            switch (fieldname)
            {
                case "DocumentName": mDocumentName = value as string ?? ""; break;
                case "LandScape": mLandScape = Convert.ToBoolean(value); break;
                case "OutInBlackWhite": mOutInBlackWhite = Convert.ToBoolean(value); break;
                case "paperSize":
                    {
                        string[] v = value.ToString().Split(',');
                        // Anything other than two parts is ignored; non-numeric parts make
                        // int.Parse throw a FormatException.
                        if (v.Length == 2) mPaperSize = new Rectangle(0, 0, int.Parse(v[0]), int.Parse(v[1]));
                        break;
                    }
                case "PrinterName": mPrinterName = value as string ?? ""; break;
                case "Copies": mCopies = Convert.ToInt16(value); break;
                case "Hardmargins": mHardmargins = ToMargins(value); break;
                case "margins": mMargins = ToMargins(value); break;
                // The read box is stored by reference.
                case "PrintWindow": if (value is Box) mPrintWindow = (Box)value; break;
                case "Resolution": mResolution = Convert.ToInt32(value); break;
                case "PrintScale":
                    if (value is PrinterScale) mPrintScale = (PrinterScale)value;
                    else if (value != null) mPrintScale.FromString(value.ToString());
                    break;
                case "LineWeights": mLineWeights = (PrinterLineWeights)Enum.Parse(typeof(PrinterLineWeights), value.ToString()); break;
                case "ColorPalette": mColorPalette = (vdRender.ColorDisplay)Enum.Parse(typeof(vdRender.ColorDisplay), value.ToString()); break;
                case "PrintStyleTable":
                    // Copied into this printer's own table, so the table's owner and its slot
                    // objects stay the same.
                    if (value is vdPrintStyleTable) mPrintStyleTable.CopyFrom((vdPrintStyleTable)value);
                    break;
                default: return false;
            }
            return true;
        }
        static MARGINS ToMargins(object value)
        {
            // A MARGINS value is used as it is, text is parsed into new margins, and null gives
            // the default margins.
            MARGINS m = value as MARGINS;
            if (m != null) return m;
            m = new MARGINS();
            if (value != null) m.FromString(value.ToString());
            return m;
        }
        #endregion
    }
}
