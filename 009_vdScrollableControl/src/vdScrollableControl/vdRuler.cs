/*
 * Draws the measuring bands along the top and left of the scrollable control's drawing area and
 * holds their settings. vdScrollableControl links itself through SelectControl, calls DrawRuler to
 * paint a control-sized ruler bitmap, then calls Refresh(Graphics, Bitmap) to copy the two bands
 * to the screen. IsValid gates the public entry points that need that link and an active document.
 * DrawRuler picks a major spacing that keeps minor ticks between 4 and 12 pixels apart and derives
 * the label precision from it. For each axis it lets DrawRulerXvalue or DrawRulerYvalue test label
 * widths before placing ticks and labels formatted by FormatLength. Most setters repaint the base
 * control, while Width and Visible make the owner re-lay out its children.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.Control;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using MiviTro.Serialize;

namespace vdScrollableControl
{
    public partial class vdScrollableControl
    {
        /// <summary>
        /// Represents the ruler component, which will be used with the scrollableControl
        /// </summary>
        [Guid("B853C20B-CE12-4536-AFF7-9256ADF77640")]
        [ComVisible(true)]
        public interface IvdRuler
        {

            /// <summary>
            /// Gets or Sets the font file - .TTF of Text
            /// </summary>
            string TextFontFile { get; set; }
            /// <summary>
            /// Gets or Sets the TextSize of a ruler graduation.
            /// </summary>
            vdRuler.SizePercentage TextSize { get; set; }
            /// <summary>
            /// Gets or Sets the Width of ruler - Total Width
            /// </summary>
            int Width { get; set; }
            /// <summary>
            /// Refreshes the display of the ruler
            /// </summary>
            void Refresh();
            /// <summary>
            /// Gets or Sets the Maximum value of a Fraction
            /// </summary>
            int FractionalLimit { get; set; }
            /// <summary>
            /// Gets or Sets the Visibility of the Ruler
            /// </summary>
            bool Visible { get; set; }
            /// <summary>
            /// Gets or Sets the metric to Millimeter or Inches  
            /// </summary>
            bool IsMillimeters { get; set; }
            /// <summary>
            /// Gets or Sets the BackColor of the Ruler
            /// </summary>
            Color BackColor { get; set; }
            /// <summary>
            /// Gets or Sets the Cursor Color
            /// </summary>
            Color CursorColor { get; set; }
            /// <summary>
            /// Gets or Sets the Text Color
            /// </summary>
            Color TextColor { get; set; }
            /// <summary>
            /// Gets or Sets the Text format of Graduations
            /// </summary>
            vdRuler.DisplayType DecimalDisplayType { get; set; }
            /// <summary>
            /// Gets or Sets the Scale between How many Primary cad Units there is on a ruler Unit
            /// </summary>
            double UnitScale { get; set; }
            /// <summary>
            /// Gets or Sets the Tick Marks a ruler unit
            /// </summary>
            int TickMarks { get; set; }
            /// <summary>
            /// Gets or Sets the Fractional TickMarks of Ruler
            /// </summary>
            int FractionalTickMarks { get; set; }
            /// <summary>
            /// Gets or Sets if the Ruler must ignore the Viewport Area
            /// </summary>
            bool IsModelInPrinterPaper { get; set; }
        }
        #region Attribute class
        /// <summary>
        /// Ruler Attribute - In Millimeter or Inches
        /// </summary>
        [ComVisible(true)]
        [ClassInterface(ClassInterfaceType.None)]
        [ComDefaultInterface(typeof(IvdRuler))]
        [Guid("2BB79DCA-8CA4-432b-A94E-B48C2C138C52")]
        [System.ComponentModel.DefaultPropertyAttribute("Visible")]
        public class vdRuler : IvdRuler, IDisposable
        {
            /// <summary>
            /// Defines is the ruler type of Unit
            /// </summary>
            [ComVisible(true)]
            public enum DisplayType
            {
                /// <summary>
                /// Decimal Type
                /// </summary>
                Decimal,
                /// <summary>
                /// Fractional Type
                /// </summary>
                Fractional
            }

            /// <summary>
            /// Maps a text height, given as a percentage of the maximum, back to the nearest
            /// SizePercentage. Each threshold lies at or just under the midpoint between
            /// neighbouring values: 55 between 50 and 60, 67 and 82 just under 67.5 and 82.5, and
            /// 95 between 90 and 100. For example, 75 is not below 55 or 67 but is below 82, so it
            /// yields Medium.
            /// </summary>
            internal static SizePercentage PercentageFromValue(double value)
            {
                if (value < 55)
                    return SizePercentage.Small;
                if (value < 67)
                    return SizePercentage.SmallMedium;
                if (value < 82)
                    return SizePercentage.Medium;
                if (value < 95)
                    return SizePercentage.MediumLarge;
                return SizePercentage.Large;
            }

            /// <summary>
            /// Defines the ruler Size of graduation text.
            /// </summary>
            [ComVisible(true)]
            public enum SizePercentage
            {
                /// <summary>
                /// Small text size
                /// </summary>
                Small = 50,
                /// <summary>
                /// Medium small text size
                /// </summary>
                SmallMedium = 60,
                /// <summary>
                /// Medium text size
                /// </summary>
                Medium = 75,
                /// <summary>
                /// Medium large text size
                /// </summary>
                MediumLarge = 90,
                /// <summary>
                /// Large text size
                /// </summary>
                Large = 100
            }
            /// <summary>
            /// Default band thickness in pixels, used for both the top and the left ruler.
            /// </summary>
            private const int mDefaultWidth = 25;
            /// <summary>
            /// Largest label height as a fraction of the band thickness; TextSize stores its choice
            /// in mTextHeight as a share of this value.
            /// </summary>
            private const double mMaxTextHeight = 0.4;
            private double mTextHeight = mMaxTextHeight;
            /// <summary>
            /// Tick lengths as fractions of the band thickness: major ticks at mLineBase (40%),
            /// half-step ticks at mLineHalf and minor ticks at mLineSmall. mLineBase also enters
            /// the label offset in DrawRulerXvalue and DrawRulerYvalue.
            /// </summary>
            private double mLineBase = 0.4;
            private double mLineHalf = 0.3;
            private double mLineSmall = 0.15;
            /// <summary>
            /// Thickness in pixels of the cursor marks that vdScrollableControl draws across each
            /// band at the mouse position.
            /// </summary>
            private int mPanelWidth = 6;
            private MiviTro.Render.grTextStyle mTextstyle = new MiviTro.Render.grTextStyle();
            private MiviTro.Render.grTextStyle Textstyle
            {
                get { return mTextstyle; }
            }

            /// <summary>
            /// When positive, a fractional label whose reduced denominator still exceeds this value
            /// is left out; zero or a negative value sets no limit.
            /// </summary>
            int mFractionalLimit;
            /// <summary>
            /// Gets/Sets the the maximum value of fractional denumerator.
            /// </summary>
            [Description("Get/Set the the maximum value of fractional denumerator.")]
            public int FractionalLimit
            {
                get { return mFractionalLimit; }
                set { mFractionalLimit = value; }
            }
            /// <summary>
            /// Set by DrawRuler from the chosen tick spacing before any label is formatted.
            /// FormatLength uses it as the count of decimal places, or as the power of
            /// FractionalDivider that gives the fraction denominator.
            /// </summary>
            int mCurrentFractionalPrecision;
            int mWidth = mDefaultWidth;
            /// <summary>
            /// Owning control, set through SelectControl; while it is null, IsValid stays false.
            /// </summary>
            vdScrollableControl mcontrol;
            Color mColor = System.Drawing.Color.LightGoldenrodYellow;
            Color mPanelColor = Color.DeepSkyBlue;
            Color mTextColor = Color.Black;
            bool mVisible = false;
            double mScale = 1;
            int mTickMarks = 10;
            int mFractionalTickMarks = 10;
            bool mIsModelInPrinterPaper;
            /// <summary>
            /// Cleared by vdScrollableControl.ResizeBaseControl when the band thickness does not
            /// fit in the client area, which hides the ruler through IsDrawable.
            /// </summary>
            internal bool mCanFit = true;
            /// <summary>
            /// Magnitude above which labels switch to exponential notation; -1 turns the switch
            /// off.
            /// </summary>
            int mExponentialLimit = 100000;
            DisplayType mDecimalDisplayType;
            /// <summary>
            /// Default constructor
            /// </summary>
            public vdRuler()
            {
                // A new ruler starts with the millimetre preset.
                this.SetToMillimiter();
            }
            private void SetToMillimiter()
            {
                mScale = 1d;
                mTickMarks = 10;
                mFractionalTickMarks = 10;
                mDecimalDisplayType = DisplayType.Decimal;
            }
            /// <summary>
            /// Inch preset: 25.4 drawing units per ruler unit, 12 major subdivisions, 16 fractional
            /// ticks (which makes FractionalDivider 2) and fraction labels.
            /// </summary>
            private void SetToInches()
            {
                mScale = 25.4d;
                mTickMarks = 12;
                mFractionalTickMarks = 16;
                mDecimalDisplayType = DisplayType.Fractional;
            }

            internal void SelectControl(vdScrollableControl ctrl)
            {
                mcontrol = ctrl;
            }
            internal int PanelWidth
            {
                get { return mPanelWidth; }
            }

            /// <summary>
            /// Base for label precision: 10 only when FractionalTickMarks is exactly 10, otherwise
            /// 2. With the inch preset's 16 ticks this builds denominators 2, 4, 8, 16 and so on.
            /// </summary>
            uint FractionalDivider
            {
                get
                {
                    return (10 != this.FractionalTickMarks) ? (uint)2 : (uint)10;
                }
            }
            /// <summary>
            /// Gets the size of the ruler bitmap, or an empty size if the control has not been enabled yet.
            /// </summary>
            private Size RulerBitmapSize
            {
                get
                {
                    if (!IsValid)
                        return Size.Empty;
                    // The base control's size grown by one band thickness in each direction, which
                    // is the area the ruler render covers: the drawing plus the top and left
                    // bands.
                    return new Size(mcontrol.BaseControl.Width + Width, mcontrol.BaseControl.Height + Width);
                }
            }
            private bool IsValid
            {
                get { 
                    // All four links must exist. mTextstyle becomes null after Dispose, so a
                    // disposed ruler stops drawing and stops forwarding refreshes.
                    return  mcontrol != null &&
                            mcontrol.BaseControl != null &&
                            mcontrol.BaseControl.ActiveDocument != null && 
                            mTextstyle != null; 
                }
            }
            #region IvdRuler Members
            /// <summary>
            /// Gets/Sets the TrueTypeFont Name used to draw the text.
            /// </summary>
            [Description("Get/Set the TrueTypeFont Name used to draw the text."),
            Category("Size"),
            TypeConverter(typeof(FontFileTypeConverter))]
            public string TextFontFile
            {
                get
                {
                    return mTextstyle.FontFile;
                }
                set
                {
                    mTextstyle.FontFile = value;
                    // A new font changes label widths, so the base control is repainted to redraw
                    // the ruler.
                    Refresh();
                }
            }

            /// <summary>
            /// Gets/Sets the size of the text.
            /// </summary>
            [Description("Get/Set the size of the text."),
            Category("Size")]
            public SizePercentage TextSize
            {
                get
                {
                    // Converts the stored height back to a percentage of the maximum and snaps it
                    // to the nearest preset; a stored 0.3 gives 100 * 0.3 / 0.4 = 75, which is
                    // Medium.
                    return PercentageFromValue(100 * mTextHeight / mMaxTextHeight);
                }
                set
                {
                    // An int-based enum's hash code equals its numeric value, so Medium (75)
                    // stores 0.4 * 75 / 100 = 0.3 of the band thickness.
                    mTextHeight = mMaxTextHeight * value.GetHashCode() / 100.0;
                    Refresh();
                }
            }

            /// <summary>
            /// The width of the ruler in pixels. The default is 25 pixels.
            /// </summary>
            [Description("Get/Set the width of the horizontal and vertical ruler in pixels."),
            Category("Size")]
            public int Width
            {
                get { return mWidth; }
                set
                {
                    // A new thickness changes how much room the owner reserves for the bands, so
                    // the base control is re-laid out rather than only repainted.
                    this.mWidth = value;
                    if (IsValid)
                        mcontrol.ResizeBaseControl();
                }
            }

            /// <summary>
            /// Refreshes the display of the ruler if it is enabled.
            /// </summary>
            public void Refresh()
            {
                // Does nothing until SelectControl has linked an owner whose base control has an
                // active document.
                if (!IsValid)
                    return;
                mcontrol.BaseControl.ReFresh();
            }

            /// <summary>
            /// Gets or sets whether the ruler can be displayed.
            /// </summary>
            [Description("Show/Hide the ruler object.")]
            public bool Visible
            {
                get { return mVisible; }
                set
                {
                    // Showing or hiding the bands changes the space reserved around the base
                    // control, so the owner re-lays it out.
                    mVisible = value;
                    if (IsValid)
                        mcontrol.ResizeBaseControl();
                }
            }
            internal bool IsDrawable
            {
                get
                {
                    // Drawing needs the ruler shown, a positive thickness, and room in the client
                    // area as last judged by ResizeBaseControl.
                    return Visible && Width > 0 && mCanFit;
                }
            }
            /// <summary>
            /// Indicates if the coordinates are in millimeters or inches.
            /// </summary>
            [Description("Get/Set if the selected unit is Millimiter or Inches.")]
            public bool IsMillimeters
            {
                get
                {
                    // True only when all four settings match the millimetre preset; any custom
                    // change, such as a Scale of 2, makes it report false.
                    return (mScale == 1) && (mTickMarks == 10) && (mFractionalTickMarks == 10) && (mDecimalDisplayType == DisplayType.Decimal);
                }
                set
                {
                    // Applies a whole preset, so setting false always switches to inches and
                    // overwrites any custom Scale, TickMarks, FractionalTickMarks and
                    // DecimalDisplayType.
                    if (value)
                        SetToMillimiter();
                    else
                        SetToInches();
                    Refresh();
                }
            }

            /// <summary>
            /// Gets or sets the background color of the ruler.
            /// </summary>
            [Description("Get/Set the background color of the ruler."),
            Category("Colors")]
            public Color BackColor
            {
                get { return mColor; }
                set
                {
                    mColor = value;
                    Refresh();
                }
            }

            /// <summary>
            /// Gets or sets the cursor color of the ruler.
            /// </summary>
            [Description("Get/Set the color of ruler cursor."),
            Category("Colors")]
            public Color CursorColor
            {
                get { return mPanelColor; }
                set
                {
                    mPanelColor = value;
                    Refresh();
                }
            }

            /// <summary>
            /// Gets or sets the text color of the ruler.
            /// </summary>
            [Description("Get/Set the color of the ruler text."),
            Category("Colors")]
            public Color TextColor
            {
                get { return mTextColor; }
                set
                {
                    mTextColor = value;
                    Refresh();
                }
            }

            /// <summary>
            /// What type of units to use for formatting decimal components of the distances. The default is Decimal.
            /// </summary>
            [Description("Get/Set the ruler display type for the decimal part of values. Default value is Decimal.")]
            public DisplayType DecimalDisplayType
            {
                get { return mDecimalDisplayType; }
                set
                {
                    mDecimalDisplayType = value;
                    Refresh();
                }
            }

            /// <summary>
            /// The number of drawing units for one ruler unit. The default is 1.
            /// </summary>
            [Description("Get/Set the number of drawing units for one ruler unit. Default value is 1."),]
            public double Scale
            {
                get { return mScale; }
                set
                {
                    // Every label divides the drawing value by this, and DrawRuler's tick spacing
                    // search starts from one Scale.
                    mScale = value;
                    Refresh();
                }
            }
            /// <summary>
            /// The number of drawing units for one ruler unit. The default is 1.
            /// </summary>
            [Browsable(false), Description("Get/Set the number of drawing units for one ruler unit. Default value is 1.")]
            public double UnitScale
            {
                // Same storage as Scale under a second name, hidden from the property browser.
                get { return Scale; }
                set { Scale = value; }
            }

            /// <summary>
            /// The number of tick marks between whole integer values. The default is 10.
            /// </summary>
            [Description("Get/Set the number of tick marks between whole integer values. Default value is 10.")]
            public int TickMarks
            {
                get { return mTickMarks; }
                set
                {
                    // DrawRuler multiplies or divides the major spacing by this value while
                    // searching for a readable tick size.
                    mTickMarks = value;
                    Refresh();
                }
            }
            /// <summary>
            /// The number of tick marks between fractional values. The default is 10.
            /// </summary>
            [Description("Get/Set the number of tick marks between fractional values. Default value is 10.")]
            public int FractionalTickMarks
            {
                get { return mFractionalTickMarks; }
                set
                {
                    // Also decides FractionalDivider: exactly 10 gives tenth steps of precision,
                    // and any other value gives halving steps.
                    mFractionalTickMarks = value;
                    Refresh();
                }
            }

            /// <summary>
            /// When set, DrawRuler and DrawRulerYvalue use the paper-space mapping even for a model
            /// layout or an active viewport.
            /// </summary>
            [Browsable(false)]
            public bool IsModelInPrinterPaper
            {
                get { return mIsModelInPrinterPaper; }
                set { mIsModelInPrinterPaper = value; Refresh(); }
            }

            /// <summary>
            /// Gets or sets the minimum coordinate value for non exponential dispaly.
            /// </summary>
            [Description("Get/Set the minimum coordinate value for non exponential dispaly.")]
            public int ExponentialLimit
            {
                get { return mExponentialLimit; }
                set { mExponentialLimit = value; Refresh(); }
            }

            #endregion
            /// <summary>
            /// Turns a drawing coordinate into label text in ruler units, using the precision
            /// DrawRuler set. A value within half of the smallest displayable step (1 /
            /// FractionalDivider^precision) of zero prints as "0". The sign is handled separately
            /// and prefixed at the end.
            /// </summary>
            string FormatLength(double value)
            {
                double v = value / this.Scale;
                // For a decimal precision of 2 the step is 1/100, so anything closer than 0.005 to
                // zero prints "0".
                double minTestDisplay = 1.0d / Math.Pow((double)this.FractionalDivider, (double)mCurrentFractionalPrecision);
                if (Globals.AreEqual(v, 0, minTestDisplay * 0.5))
                    return "0";
                string str = "";
                string formatstring = "";
                bool hasNevMinus = v < 0;
                v = Math.Abs(v);
                switch (this.DecimalDisplayType)
                {

                    case DisplayType.Decimal:
                        // A precision of 2 gives the pattern "0.00"; above ExponentialLimit the
                        // pattern "e2" is used instead.
                        formatstring = string.Format("0.{0}", new string('0', mCurrentFractionalPrecision));
                        if ((this.ExponentialLimit != -1) && (v > this.ExponentialLimit))
                            formatstring = string.Format("e{0}", mCurrentFractionalPrecision);
                        str = v.ToString(formatstring, MiviTro.Serialize.Activator.GetNumberFormat());
                        // Leading zeros are stripped, then trailing zeros and a bare trailing
                        // point, but only when there is a decimal point. So 12.00 becomes "12",
                        // 0.50 becomes ".5", and 120 keeps its zero because it has no point.
                        str = str.TrimStart('0');
                        if (str.IndexOf(".", StringComparison.Ordinal) >= 0)
                            str = str.TrimEnd('0');
                        if (str.EndsWith(".", StringComparison.Ordinal))
                            str = str.TrimEnd('.');
                        break;
                    case DisplayType.Fractional:
                        // den is FractionalDivider^precision, num is the whole part, and home is
                        // the numerator after adding 0.5 / den. For 2.375 inches with divider 2
                        // and precision 3: den is 8, num is 2, and home = 0.375 * 8 + 0.0625 =
                        // 3.0625, kept as 3, which gives "2 3/8".
                        uint den = (uint)Math.Pow((double)this.FractionalDivider, (double)mCurrentFractionalPrecision);
                        uint num = (uint)v;
                        uint home = (uint)((v - num) * den + 0.5d / den);
                        // A numerator that reaches a whole unit carries into num: 0.999 at den 8
                        // gives 7.992 + 0.0625, truncated to 8, so the result is 1 with no
                        // fraction.
                        if (home == den)
                        {
                            num++;
                            home = 0;
                        }
                        // With a positive FractionalLimit below den, the fraction is reduced by
                        // the divider while both parts divide evenly. If it still exceeds the
                        // limit, the label is dropped by returning an empty string. With limit 4,
                        // 2/8 reduces to 1/4 and is kept, while 1/8 cannot reduce and yields "".
                        if (this.FractionalLimit > 0 && home > 0 && den > 0 && den > this.FractionalLimit)
                        {
                            while (home >= FractionalDivider && home % FractionalDivider == 0 &&//Check if it can reduce a lower fraction precision 
                                den >= FractionalDivider && den % FractionalDivider == 0)
                            {
                                home /= FractionalDivider;
                                den /= FractionalDivider;
                            }
                            if (den > this.FractionalLimit)
                                return "";
                        }
                        string sden = home.ToString() + "/" + den.ToString();
                        // A zero numerator omits the fraction, and a zero whole part omits the
                        // integer and its trailing space; if both are gone, the label is "0".
                        if (home == 0)
                            sden = "";
                        string snum = num.ToString();
                        // A whole part above ExponentialLimit is written in exponential form with
                        // the current precision.
                        if ((this.ExponentialLimit != -1) && (num > this.ExponentialLimit))
                            snum = num.ToString(string.Format("e{0}", mCurrentFractionalPrecision), MiviTro.Serialize.Activator.GetNumberFormat());
                        snum += " ";
                        if (num == 0)
                            snum = "";
                        str = snum + sden;
                        if (str == "")
                            str = "0";
                        break;
                }
                if (hasNevMinus)
                    str = "-" + str;
                return str;
            }
            /// <summary>
            /// This function refreshes the control. This function is required
            /// if your ruler has no motion.
            /// </summary>
            internal void Refresh(Graphics graphics, Bitmap rulerBitmap)
            {
                // Copies only the two bands from the control-sized ruler bitmap to the same
                // positions on screen. These are the top strip across the full width and the left
                // strip down the full height, each one band thick; the corner square is copied by
                // both.
                if (graphics == null || rulerBitmap == null)
                    return;
                Rectangle rec = new Rectangle(0, 0, rulerBitmap.Width, Width);
                graphics.DrawImage(rulerBitmap, rec, rec, GraphicsUnit.Pixel);
                rec = new Rectangle(0, 0, Width, rulerBitmap.Height);
                graphics.DrawImage(rulerBitmap, rec, rec, GraphicsUnit.Pixel);
            }

            /// <summary>
            /// Renders both bands and the corner box into graph, whose surface vdScrollableControl
            /// sizes to the whole control. Nothing is drawn without an owner, a visible fitting
            /// ruler and a target. The tick and label passes run only when the view looks straight
            /// down the Z axis with no twist; otherwise only the background is cleared.
            /// </summary>
            internal void DrawRuler(Graphics graph)
            {
                if (!IsValid)
                    return;
                if (!IsDrawable)
                    return;
                if (graph == null)
                    return;
                Size RulerSize = RulerBitmapSize;
                vdDocument doc = mcontrol.BaseControl.ActiveDocument;
                vdRender render = doc.ActiveActionRender;
                // Combined view-to-user transform; its offset later places the ruler origin in
                // model space.
                Matrix m = render.View2Worldmatrix * doc.World2UserMatrix;
                Vector n;
                double xx, yy, rad;
                m.GetWorldToViewProperties(out n, out xx, out yy, out rad);
                // For a tilted or rotated view, the view-direction part is factored out of m and
                // the properties are read again.
                if (!n.Is001() || !Globals.AreEqualAngle(rad, 0))
                {
                    Matrix newmat = new Matrix();
                    newmat.SetToViewDirection(n, rad);
                    m.Multiply(newmat.GetInvertion());
                    m.GetWorldToViewProperties(out n, out xx, out yy, out rad);
                }
                // View-space point under the centre of the base control, corrected by the render's
                // graphics offset; it anchors the ruler view so the bands line up with the
                // drawing.
                gPoint mouseWorldPoint = render.Pixel2ViewMatrix.Transform(new gPoint(mcontrol.vDBaseControl.Width / 2.0 - render.OwnerGraphicsOffset.X, mcontrol.vDBaseControl.Height / 2.0 - render.OwnerGraphicsOffset.Y));
                gPoint off = m.Offset;
                double tx = off.x;
                double ty = off.y;
                // A separate GDI+ render over the caller's Graphics, sized to the control plus the
                // bands and with no background colour of its own.
                GDIPlusRender newvector = new GDIPlusRender(null);
                newvector.graphics = graph;
                newvector.Width = RulerSize.Width;
                newvector.Height = RulerSize.Height;
                newvector.BkColor = System.Drawing.Color.Empty;
                newvector.Init();
                newvector.StartDraw(true);
                if (newvector.Started)
                {
                    newvector.Clear(this.BackColor);
                    // If the view is still not a plan view after the correction above, the bands
                    // stay empty apart from the cleared background.
                    if (n.Is001() && Globals.AreEqualAngle(rad, 0))
                    {
                        double xs, ys;
                        xs = m.Properties.Scales.x;
                        ys = m.Properties.Scales.y;
                        Matrix worldScaleMatrix = new Matrix();
                        worldScaleMatrix.ScaleMatrix(xs, ys,1);
                        // Same pixel size as the drawing render, so one ruler pixel covers the
                        // same distance as one drawing pixel.
                        newvector.ViewSize = newvector.Height * render.PixelSize;
                        // The ruler surface extends one band thickness left of and above the base
                        // control, so its centre moves half a band left and half a band up from
                        // the drawing centre.
                        newvector.ViewCenter = mouseWorldPoint + new gPoint(-this.Width * newvector.PixelSize / 2.0, this.Width * newvector.PixelSize / 2.0);

                        // Paper space means a non-model layout with no active viewport, or
                        // IsModelInPrinterPaper being set. There, coordinates are measured from
                        // the paper's upper-left corner and scaled by the print scale numerator
                        // over denominator. Otherwise the offset taken from m is added.
                        if (!doc.ActiveLayOut.IsModel && doc.ActiveLayOut.ActiveViewPort == null || this.IsModelInPrinterPaper) //paperspace
                        {
                            double tscale = (double)doc.ActiveLayOut.Printer.PrintScale.Numerator/doc.ActiveLayOut.Printer.PrintScale.Denumerator;
                            Box box = doc.ActiveLayOut.Printer.WhitePaperDU();
                            newvector.ViewCenter = newvector.ViewCenter - new gPoint(box.UpperLeft.x, box.UpperLeft.y);
                            newvector.ViewCenter *= tscale;
                            newvector.ViewSize *= tscale;
                        }
                        else
                            newvector.ViewCenter = newvector.ViewCenter + new gPoint(tx, ty);

                        // The search starts at one Scale: v is divided by TickMarks while the
                        // minor spacing ps exceeds 12 pixels, then multiplied while ps is under 4.
                        // ps is v / FractionalTickMarks when v is at most Scale, and v / TickMarks
                        // above it. Millimetres at 0.05 mm per pixel give ps = 0.1 mm = 2 pixels,
                        // so v becomes 10 and ps = 1 mm = 20 pixels. That ends the search, because
                        // the second loop does not re-check the upper bound.
                        double smallesttext = 4;
                        double bigesttext = 12;
                        double v = this.Scale;
                        double ps = v / this.FractionalTickMarks;
                        while (ps / newvector.PixelSize > bigesttext)
                        {
                            v /= TickMarks;
                            if (Globals.AreEqual(v, this.Scale, Globals.DefaultLinearEquality) || v < this.Scale)
                            {
                                ps = v / this.FractionalTickMarks;
                            }
                            else
                            {
                                ps = v / this.TickMarks;
                            }
                        }
                        while (ps / newvector.PixelSize < smallesttext)
                        {
                            v *= TickMarks;
                            if (Globals.AreEqual(v, this.Scale, Globals.DefaultLinearEquality) || v < this.Scale)
                            {
                                ps = v / this.FractionalTickMarks;
                            }
                            else
                            {
                                ps = v / this.TickMarks;
                            }
                        }
                        // Counts how many FractionalDivider steps bring Scale / ps down to 1.
                        // Millimetres with ps 0.1 give 10 then 1, so precision 1. The inch preset
                        // with ps = 25.4 / 16 gives 16, 8, 4, 2, 1, so precision 4 and denominator
                        // 16.
                        mCurrentFractionalPrecision = 0;
                        double vf = this.Scale / ps;
                        while (vf > 1)
                        {
                            vf /= this.FractionalDivider;
                            mCurrentFractionalPrecision++;
                        }
                        // Text colour pen for the corner box lines, popped after all tick passes.
                        newvector.PushPenstyle(TextColor,0.0);
                        gPoint topLeft = new gPoint(newvector.ClipBounds.Xmin, newvector.ClipBounds.Ymax);
                        gPoint rightBottom = topLeft + new gPoint(Width * newvector.PixelSize, -Width * newvector.PixelSize);
                        newvector.PushPenstyle(BackColor,0.0);
                        // Corner square: filled with the background colour, then a diagonal and
                        // two lines inset by 4 pixels.
                        Box b = new Box(topLeft, rightBottom);
                        newvector.DrawSolidBoundBox(this, b);
                        newvector.PopPenstyle();
                        gPoint p2 = topLeft + new gPoint(4 * newvector.PixelSize, -4 * newvector.PixelSize);
                        rightBottom -= new gPoint(4 * newvector.PixelSize, -4 * newvector.PixelSize);
                        newvector.DrawLine(this, topLeft, rightBottom);
                        newvector.DrawLine(this, new gPoint(p2.x, topLeft.y), new gPoint(p2.x, rightBottom.y));
                        newvector.DrawLine(this, new gPoint(topLeft.x, p2.y), new gPoint(rightBottom.x, p2.y));
                        // Visible region scaled by the view's axis scales so loop values are in
                        // FormatLength's drawing units; the value helpers divide by the same
                        // scales to return to render coordinates.
                        Box bx = newvector.ClipBounds.ToBox();
                        bx.TransformBy(worldScaleMatrix);
                        try
                        {
                            uint mm1 = 0;
                            uint mm2 = 0;
                            double ts;
                            double maxsize = 0;
                            // Fit test: mm1 counts every major tick, mm2 counts those whose label
                            // is no wider than v, and maxsize keeps the widest label; a tick
                            // outside the clip area also counts as not fitting. The loop starts at
                            // Max.x rounded down to a multiple of v and stops one band thickness
                            // from the left edge, so the corner is skipped.
                            for (double i = bx.Max.x - bx.Max.x % v; i > (double)(bx.Min.x + Width * newvector.PixelSize); i -= v)
                            {
                                if(this.DrawRulerXvalue(xs,
                                i, newvector,
                                DrawTextMod.TestFit, v, true,
                                mLineBase,
                                out ts))
                                    mm2++;
                                maxsize = Math.Max(maxsize, ts);
                                mm1++;
                            }
                            newvector.PushPenstyle(TextColor,newvector.PixelSize * 2);
                            double pts = v;
                            // If any label failed, labels are spaced at a whole multiple of v
                            // chosen from the widest one: v = 10 and maxsize = 14 give (int)(1.4 +
                            // 1.5) = 2, so pts = 20.
                            if(mm1!=mm2)
                                pts *=(int)(maxsize / v + 1.5);
                            // The origin label is drawn at value 0 without a tick line.
                            DrawRulerXvalue(xs, 0,
                              newvector,
                              DrawTextMod.Draw, pts,
                              false,
                              mLineBase,
                              out ts);
                            // Labelled major ticks every pts, drawn with a two-pixel pen.
                            for (double i = bx.Max.x - bx.Max.x % v; i > (double)(bx.Min.x + Width * newvector.PixelSize); i -= pts)
                            {
                                DrawRulerXvalue(xs,
                                i, newvector,
                                DrawTextMod.Draw, pts, true,
                                mLineBase,
                                out ts);
                            }
                            newvector.PopPenstyle();


                            // Unlabelled half-step ticks every v / 2, then minor ticks every ps;
                            // positions that coincide with major ticks are drawn again with
                            // shorter lines.
                            for (double i = bx.Max.x - bx.Max.x % (v / 2); i > (double)(bx.Min.x + Width * newvector.PixelSize); i -= v / 2)
                            {
                                DrawRulerXvalue(xs,
                                i, newvector,
                                DrawTextMod.None, v / 2, true,
                                mLineHalf,
                                out ts);
                            }
                            if (ps > 0)
                            {
                                for (double i = bx.Max.x - bx.Max.x % ps; i > (double)(bx.Min.x + Width * newvector.PixelSize); i -= ps)
                                {
                                    DrawRulerXvalue(xs,
                                    i, newvector,
                                    DrawTextMod.None, ps, true,
                                    mLineSmall,
                                    out ts);
                                }
                            }
                            mm2 = 0;
                            mm1 = 0;
                            maxsize = 0;
                            // The same three passes for the left band, walking upward from Min.y
                            // and stopping one band thickness below the top so the corner is
                            // skipped.
                            for (double i = bx.Min.y - (bx.Min.y % v); i < (double)bx.Max.y - Width * newvector.PixelSize; i += v)
                            {
                                if (this.DrawRulerYvalue(ys,
                                i, newvector,
                                DrawTextMod.TestFit, v, true,
                                mLineBase,
                                out ts))
                                    mm2++;
                                maxsize = Math.Max(maxsize, ts);
                                mm1++;
                            }
                            newvector.PushPenstyle(TextColor, newvector.PixelSize * 2);
                            pts = v;
                            if (mm1 != mm2)
                                pts *= (int)(maxsize / v + 1.5);
                            DrawRulerYvalue(ys, 0,
                              newvector,
                              DrawTextMod.Draw, pts,
                              false,
                              mLineBase,
                              out ts);

                            for (double i = bx.Min.y - bx.Min.y % v; i < (double)(bx.Max.y - Width * newvector.PixelSize); i += pts)
                            {
                               DrawRulerYvalue(ys,  i, newvector,  DrawTextMod.Draw, pts, true, mLineBase,out ts);
                            }
                            newvector.PopPenstyle();
                            for (double i = bx.Min.y - bx.Min.y % (v / 2); i < (double)bx.Max.y - Width * newvector.PixelSize; i += v / 2)
                            {
                                DrawRulerYvalue(ys,
                                i, newvector,
                                DrawTextMod.None, (v / 2), true,
                                mLineHalf,
                                out ts);
                            }
                            if (ps > 0)
                            {
                                for (double i = bx.Min.y - bx.Min.y % ps; i < (double)bx.Max.y - Width * newvector.PixelSize; i += ps)
                                {
                                    DrawRulerYvalue(ys,
                                    i, newvector,
                                    DrawTextMod.None, ps, true,
                                    mLineSmall,
                                    out ts);
                                }
                            }
                        }
                        catch
                        {
                        }
                        // Pops the text colour pen pushed before the corner box.
                        newvector.PopPenstyle();
                    }
                    newvector.EndDraw();
                }
                // The Graphics belongs to the caller, so the render is detached from it before
                // Destroy.
                newvector.graphics.Flush();
                newvector.graphics = null;
                newvector.Destroy(false);

            }

            /// <summary>
            /// Places one tick, and optionally its label, in the top band and reports whether the
            /// label fits. value is in scaled units; dividing by scaleValue gives the render x.
            /// Returns false when the tick is outside the clip area or the label is wider than
            /// testTextsize. With None it returns true after the line, and with TestFit it returns
            /// true without drawing text.
            /// </summary>
            bool DrawRulerXvalue(double scaleValue, double value, //return if there is enough space to draw
               vdRender render, DrawTextMod drawtext, double testTextsize, bool drawline, double lineheightPercent, out double textsize)
            {
                double tv = value / scaleValue;
                textsize = 0;
                if (!render.ClipBounds.Contains(new gPoint(tv, render.ClipBounds.Ymax)))
                    return false;
                if (drawline)
                {
                    // The line rises from the band's bottom edge by lineheightPercent of the band
                    // thickness; mLineBase 0.4 on a 25 pixel band gives 10 pixels.
                    gPoint p1 = new gPoint(tv, render.ClipBounds.Ymax - Width * render.PixelSize * (1 - lineheightPercent));
                    gPoint p2 = new gPoint(tv, render.ClipBounds.Ymax - Width * render.PixelSize);
                    render.DrawLine(this, p1, p2);
                }
                if (drawtext == DrawTextMod.None)
                    return true;
                string strCoord = FormatLength(value);
                // Scale that makes the font's ascent equal mTextHeight of the band thickness, so
                // 0.4 of 25 pixels gives 10 pixels. textsize adds a 10% margin to the label width.
                double ftheight = Width * render.PixelSize * mTextHeight / this.Textstyle.Ascent;
                Box txtBox = this.Textstyle.GetBaseTextBox(strCoord, null);
                textsize = 1.1 * txtBox.Width * ftheight;
                bool flag1 = textsize <= testTextsize;
                if (!flag1)
                    return false;
                if (flag1 && drawtext == DrawTextMod.TestFit)
                    return true;
                Matrix m = new Matrix();
                double cathetos = this.Textstyle.TopLeftOffsetY;
                double xd = -(txtBox.Left + txtBox.Width / 2);
                // Gap below the band's top edge: half of what the text and major tick leave free,
                // e.g. 0.5 * 25 * (1 - 0.8) = 2.5 pixels.
                double yup = 0.5 * Width * render.PixelSize * (1 - (mTextHeight + mLineBase));
                // The label is scaled, centred horizontally on its own box, shifted by the style's
                // top-left offset, and then moved to the tick position.
                m.ScaleMatrix(ftheight, ftheight, 1);
                m.TranslateMatrix(xd * ftheight, cathetos * ftheight, 0);//place text up to ruler line
                m.RotateZMatrix(0);
                m.TranslateMatrix(tv, render.ClipBounds.Ymax - yup, 0);
                render.PushMatrix(m);
                render.DrawString(this, this.Textstyle, null, strCoord, txtBox);
                render.PopMatrix();
                return true;
            }
            /// <summary>
            /// Left-band counterpart of DrawRulerXvalue. The tick grows leftward from the band's
            /// right edge, and the label is turned a quarter turn counterclockwise and placed yup
            /// from the left edge.
            /// </summary>
            bool DrawRulerYvalue(double scaleValue, double value,//return if there is enough space to draw
                vdRender render, DrawTextMod drawtext, double testTextsize, bool drawline, double lineheightPercent, out double textsize)
            {
                double tv = value / scaleValue;
                textsize = 0;
                if (!render.ClipBounds.Contains(new gPoint(render.ClipBounds.Xmin, tv)))
                    return false;
                if (drawline)
                {
                    gPoint p1 = new gPoint(render.ClipBounds.Xmin + Width * render.PixelSize * (1 - lineheightPercent), tv);
                    gPoint p2 = new gPoint(render.ClipBounds.Xmin + Width * render.PixelSize, tv);
                    render.DrawLine(this, p1, p2);
                }
                if (drawtext == DrawTextMod.None)
                    return true;
                // In paper space, under the same condition DrawRuler uses, the value is negated
                // before formatting.
                string strCoord = FormatLength(value * (!mcontrol.BaseControl.ActiveDocument.ActiveLayOut.IsModel && mcontrol.BaseControl.ActiveDocument.ActiveLayOut.ActiveViewPort == null || mIsModelInPrinterPaper ? -1 : 1));
                double ftheight = Width * render.PixelSize * mTextHeight / this.Textstyle.Ascent;
                Box txtBox = this.Textstyle.GetBaseTextBox(strCoord, null);
                textsize = 1.1 * txtBox.Width * ftheight;
                bool flag1 = textsize <= testTextsize;
                if (!flag1)
                    return false;
                if (flag1 && drawtext == DrawTextMod.TestFit)
                    return true;
                Matrix m = new Matrix();
                double cathetos = this.Textstyle.TopLeftOffsetY;
                double xd = -(txtBox.Left + txtBox.Width / 2);
                double yup = 0.5 * Width * render.PixelSize * (1 - (mTextHeight + mLineBase));
                m.ScaleMatrix(ftheight, ftheight, 1);
                m.TranslateMatrix(xd * ftheight, cathetos * ftheight, 0);//place text left to ruler line
                m.RotateZMatrix(1.5707963267948);
                m.TranslateMatrix(render.ClipBounds.Xmin + yup, tv, 0);
                render.PushMatrix(m);
                render.DrawString(this, this.Textstyle, null, strCoord, txtBox);
                render.PopMatrix();
                return true;
            }
            #region InteralLogic
            /// <summary>
            /// None draws only the tick, TestFit only measures the label, and Draw draws both.
            /// </summary>
            enum DrawTextMod
            {
                None,
                TestFit,
                Draw
            }
            #endregion
            #endregion

            #region IDisposable Members

            /// <summary>
            /// Must be called by the client when the control is disposed.
            /// </summary>
            public void Dispose()
            {
                // The null left behind makes IsValid false, so later draw and refresh calls return
                // early.
                mTextstyle.Dispose();
                mTextstyle = null;
            }

            #endregion
            /// <summary>
            /// Offers installed font family names as a drop-down for TextFontFile in a property
            /// grid; GetStandardValuesExclusive keeps its default, so other names can still be
            /// typed.
            /// </summary>
            internal class FontFileTypeConverter : TypeConverter
            {
                public override bool GetStandardValuesSupported(ITypeDescriptorContext context)
                {
                    return true;
                }

                public override TypeConverter.StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
                {
                    System.Collections.ArrayList list = new System.Collections.ArrayList();

                    foreach (FontFamily font in FontFamily.Families)
                    {
                        list.Add(font.Name);
                    }
                    return new TypeConverter.StandardValuesCollection(list);
                }
            }
        }
    }
}
