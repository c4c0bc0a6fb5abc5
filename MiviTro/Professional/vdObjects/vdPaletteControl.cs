/*
 * Two owner-drawn pickers share the same paint and mouse pattern. vdPaletteControl turns the
 * indexes of one Style range into a grid of cells and maps clicks and hovers back to an index
 * through the same CellRect geometry. HSLColor turns a hue/saturation field and a luminance strip
 * into colours with FromHSL, and Pick reverses that mapping from the mouse position. Each setter
 * or pick updates its fields, then calls Invalidate, so painting always reads the current state.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// A grid of the colours of a palette to pick from: all colours (indexes 10 to 248), the
    /// standard ones (1 to 9) or the gray shades (249 to 254), depending on Style. A click selects a
    /// colour (OnColorSelect), moving the mouse reports the colour under it (OnMouseOverColor).
    /// </summary>
    internal class vdPaletteControl : System.Windows.Forms.Control
    {
        vdPalette mPalette;
        PaleteStyle mStyle = PaleteStyle.AllColors;
        /// <summary>The selected colour index; -1 for none.</summary>
        internal int mSelIndex = -1;

        public event ColorSelectedHandler OnColorSelect;
        public event ColorSelectedHandler OnMouseOverColor;

        public vdPaletteControl()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
        }

        [Browsable(false)]
        public vdPalette Palette
        {
            get { return mPalette; }
            set { mPalette = value; Invalidate(); }
        }

        public PaleteStyle Style
        {
            get { return mStyle; }
            set { mStyle = value; Invalidate(); }
        }

        public void ClearSelection()
        {
            mSelIndex = -1;
            Invalidate();
        }

        /// <summary>
        /// Any style other than Standard or GrayShades falls to the default, which is the AllColors
        /// range.
        /// </summary>
        void Range(out int first, out int last, out int rows)
        {
            switch (mStyle)
            {
                case PaleteStyle.Standard: first = 1; last = 9; rows = 1; break;
                case PaleteStyle.GrayShades: first = 249; last = 254; rows = 1; break;
                default: first = 10; last = 248; rows = 10; break;
            }
        }

        /// <summary>
        /// Cells run column by column: pos / rows is the column and pos % rows is the row. In
        /// AllColors there are 239 indexes over 10 rows, so (239 + 9) / 10 = 24 columns. Index 25
        /// gives pos 15, which is column 1 and row 5. Math.Max keeps cells at least one pixel on a
        /// tiny client, and integer division leaves spare pixels at the right and bottom that
        /// belong to no cell.
        /// </summary>
        Rectangle CellRect(int index)
        {
            int first, last, rows;
            Range(out first, out last, out rows);
            int count = last - first + 1;
            int cols = (count + rows - 1) / rows;
            int w = Math.Max(1, ClientSize.Width / cols);
            int h = Math.Max(1, ClientSize.Height / rows);
            int pos = index - first;
            return new Rectangle((pos / rows) * w, (pos % rows) * h, w, h);
        }

        /// <summary>
        /// This is a linear scan over the range. The cells do not overlap, so the first hit is the
        /// only one, and a point in the spare margin gives -1.
        /// </summary>
        int IndexAt(Point p)
        {
            int first, last, rows;
            Range(out first, out last, out rows);
            for (int i = first; i <= last; i++)
                if (CellRect(i).Contains(p))
                    return i;
            return -1;
        }

        /// <summary>
        /// The index is used directly as a palette item index. A missing palette or an index past
        /// Count gives Color.Empty, and OnPaint then draws only the cell border.
        /// </summary>
        Color ColorOf(int index)
        {
            if (mPalette != null && index >= 0 && index < mPalette.Count)
                return mPalette[index].SystemColor;
            return Color.Empty;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            int first, last, rows;
            Range(out first, out last, out rows);
            for (int i = first; i <= last; i++)
            {
                Rectangle rc = CellRect(i);
                Color c = ColorOf(i);
                if (!c.IsEmpty)
                    using (SolidBrush b = new SolidBrush(Color.FromArgb(255, c)))
                        e.Graphics.FillRectangle(b, rc);
                // The border is drawn one pixel smaller because DrawRectangle includes its right
                // and bottom edges, so it stays inside the cell.
                e.Graphics.DrawRectangle(i == mSelIndex ? Pens.Black : SystemPens.ControlDark, rc.X, rc.Y, rc.Width - 1, rc.Height - 1);
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            int index = IndexAt(e.Location);
            // This fires on every move over a cell, even when the index repeats, and it leaves the
            // selection unchanged.
            if (index >= 0 && OnMouseOverColor != null)
                OnMouseOverColor(index);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            int index = IndexAt(e.Location);
            if (index < 0)
                return;
            // The selection is stored and repainted with a black border before the handler runs.
            mSelIndex = index;
            Invalidate();
            if (OnColorSelect != null)
                OnColorSelect(index);
        }
    }

    /// <summary>
    /// A hue/saturation field with a luminance strip beside it; the colour picked (CurentColor)
    /// is reported through OnColorChange. Hue is 0 to 360, saturation and luminance 0 to 100.
    /// </summary>
    internal class HSLColor : System.Windows.Forms.Control
    {
        int mHue = 0, mSaturation = 100, mLuminance = 50;
        const int StripWidth = 16;

        public event ColorChangedHandler OnColorChange;

        public HSLColor()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
        }

        /// <summary>
        /// The setters clamp their values, but SelectFromColor and Pick write the fields directly.
        /// </summary>
        public int Hue { get { return mHue; } set { mHue = Math.Max(0, Math.Min(360, value)); Invalidate(); } }
        public int Saturation { get { return mSaturation; } set { mSaturation = Math.Max(0, Math.Min(100, value)); Invalidate(); } }
        public int Luminance { get { return mLuminance; } set { mLuminance = Math.Max(0, Math.Min(100, value)); Invalidate(); } }

        /// <summary>The colour of the current hue, saturation and luminance.</summary>
        public Color CurentColor
        {
            get { return FromHSL(mHue, mSaturation / 100.0, mLuminance / 100.0); }
            set { SelectFromColor(value); }
        }

        /// <summary>Sets hue, saturation and luminance from a colour.</summary>
        public void SelectFromColor(Color c)
        {
            // GetBrightness is the HSL lightness (max + min) / 2, so these values round-trip
            // through FromHSL. Grays get hue 0.
            mHue = (int)Math.Round(c.GetHue());
            mSaturation = (int)Math.Round(c.GetSaturation() * 100.0);
            mLuminance = (int)Math.Round(c.GetBrightness() * 100.0);
            Invalidate();
        }

        /// <summary>
        /// This uses the chroma form: h is in degrees and s and l are from 0 to 1. For h = 120, s =
        /// 1 and l = 0.5, c = 1, hp = 2 and x = 0, so the third branch gives g = 1, and with m = 0
        /// the result is (0, 255, 0). Because of h % 360, a hue of 360 wraps to red.
        /// </summary>
        internal static Color FromHSL(double h, double s, double l)
        {
            double c = (1.0 - Math.Abs(2.0 * l - 1.0)) * s;
            double hp = (h % 360.0) / 60.0;
            double x = c * (1.0 - Math.Abs(hp % 2.0 - 1.0));
            double r = 0, g = 0, b = 0;
            if (hp < 1) { r = c; g = x; }
            else if (hp < 2) { r = x; g = c; }
            else if (hp < 3) { g = c; b = x; }
            else if (hp < 4) { g = x; b = c; }
            else if (hp < 5) { r = x; b = c; }
            else { r = c; b = x; }
            double m = l - c / 2.0;
            return Color.FromArgb(ToByte(r + m), ToByte(g + m), ToByte(b + m));
        }

        static int ToByte(double v)
        {
            return Math.Max(0, Math.Min(255, (int)Math.Round(v * 255.0)));
        }

        /// <summary>
        /// StripWidth plus 4 pixels are kept free on the right: the strip and a gap that Pick
        /// ignores.
        /// </summary>
        Rectangle Field { get { return new Rectangle(0, 0, Math.Max(1, ClientSize.Width - StripWidth - 4), Math.Max(1, ClientSize.Height)); } }
        Rectangle Strip { get { return new Rectangle(ClientSize.Width - StripWidth, 0, StripWidth, Math.Max(1, ClientSize.Height)); } }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Rectangle f = Field;
            using (Bitmap bmp = new Bitmap(f.Width, f.Height))
            {
                // The field is rebuilt pixel by pixel on every paint at lightness 0.5. Hue runs
                // left to right, and saturation runs from 1 at the top to 0 at the bottom.
                for (int x = 0; x < f.Width; x++)
                    for (int y = 0; y < f.Height; y++)
                        bmp.SetPixel(x, y, FromHSL(360.0 * x / f.Width, 1.0 - (double)y / f.Height, 0.5));
                e.Graphics.DrawImage(bmp, f.Location);
            }
            Rectangle s = Strip;
            // The strip uses the current hue and saturation, with lightness running from 1 at the
            // top to 0 at the bottom.
            for (int y = 0; y < s.Height; y++)
                using (Pen p = new Pen(FromHSL(mHue, mSaturation / 100.0, 1.0 - (double)y / s.Height)))
                    e.Graphics.DrawLine(p, s.Left, s.Top + y, s.Right, s.Top + y);
            // The markers invert Pick's mapping. With a field width of 200 and hue 90, mx = 50.
            int mx = f.Left + f.Width * mHue / 360;
            int my = f.Top + f.Height * (100 - mSaturation) / 100;
            e.Graphics.DrawEllipse(Pens.Black, mx - 3, my - 3, 6, 6);
            int ly = s.Top + s.Height * (100 - mLuminance) / 100;
            e.Graphics.DrawLine(Pens.Black, s.Left - 3, ly, s.Right, ly);
        }

        void Pick(Point p)
        {
            Rectangle f = Field, s = Strip;
            if (f.Contains(p))
            {
                // This uses integer arithmetic. Contains excludes the right and bottom edges, so
                // hue stays below 360 and saturation above 0. With width 200 and X = 50, hue is
                // 90.
                mHue = 360 * (p.X - f.Left) / f.Width;
                mSaturation = 100 - 100 * (p.Y - f.Top) / f.Height;
            }
            else if (s.Contains(p))
                mLuminance = 100 - 100 * (p.Y - s.Top) / s.Height;
            else
                return;
            // A point in the gap returns earlier, with no redraw and no event.
            Invalidate();
            if (OnColorChange != null)
                OnColorChange(CurentColor);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button == MouseButtons.Left)
                Pick(e.Location);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            // Dragging with the left button held keeps picking and raising OnColorChange.
            if (e.Button == MouseButtons.Left)
                Pick(e.Location);
        }
    }
}
