/*
 * Draws one containment run's cross-section into a given rectangle by fitting a real-millimetre
 * world onto the page. Paint takes the world extents, chooses one uniform scale, and centres the
 * picture in the space left after padding, the header strip, the dimension row and the caption. It
 * then draws the outline, separators, cables, labels and dimensions in that order, so later items
 * paint over earlier ones. Paint stores the scale, origin and item in fields, which Point, Rect
 * and HitTest all read. So HitTest only maps a mouse point correctly after a Paint on the same
 * bounds.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Linq;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>The plan-view drawing of one containment run - outline, cables, compartment dividers,
    /// the separation zones, dimensions - parameterised so that the diagram tab and the PDF report
    /// draw identical pictures.
    /// All geometry is millimetres in real units with y increasing upwards (Point() flips that for
    /// the page); a round conduit draws as a bounding circle, everything else as a rectangle.</summary>
    public class SectionPainter
    {
        /// <summary>Section colours - one per circuit number, reused cyclically.</summary>
        private static readonly Color[] Palette =
        {
            Color.FromArgb(255,223,186), Color.FromArgb(186,225,255), Color.FromArgb(200,240,200),
            Color.FromArgb(255,204,229), Color.FromArgb(229,214,255), Color.FromArgb(255,250,190),
            Color.FromArgb(190,240,235), Color.FromArgb(240,215,200), Color.FromArgb(215,230,190),
            Color.FromArgb(205,215,240), Color.FromArgb(250,210,210), Color.FromArgb(225,225,225)
        };

        public static Color Colour(int number)
        {
            // Numbers below 1 are clamped to 1, and the twelve colours wrap around: circuit 1
            // gives the first colour, circuit 12 the last, and circuit 13 gives (13-1)%12 = 0, the
            // first again.
            return Palette[(Math.Max(1, number) - 1) % Palette.Length];
        }

        public static Color StatusColour(FillStatus s)
        {
            switch (s)
            {
                case FillStatus.OK: return Color.FromArgb(214, 240, 214);
                case FillStatus.NoSpare: return Color.FromArgb(255, 236, 196);
                case FillStatus.Undersized: return Color.FromArgb(250, 206, 206);
                // Any status not listed above gets the neutral grey used for unknown fill.
                default: return Color.FromArgb(235, 235, 235);
            }
        }

        /// <summary>
        /// Scale is in pixels per millimetre, and the origin is the page position of world (0,0),
        /// which sits at the bottom-left of the drawn section. Paint sets them and every later
        /// drawing or hit-test call reads them.
        /// </summary>
        double scale = 1, originX, originY;
        ContainmentItem item;

        /// <summary>Draw the whole section of <paramref name="item"/> into <paramref name="bounds"/>.
        /// <paramref name="highlighted"/> (nullable) strokes a circuit's cables.
        /// <paramref name="caption"/> (may be empty) is drawn below the picture and its height is
        /// reserved.</summary>
        public void Paint(Graphics g, RectangleF bounds, ContainmentItem item,
            CircuitCables highlighted, string caption, Font font)
        {
            // The item is stored before the null check so that HitTest sees null and returns null
            // after an empty paint.
            this.item = item;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            if (item == null) return; // nothing to draw
            SectionLayout layout = item.Layout;
            bool conduit = item.Method == FillMethod.Conduit;
            double iw = conduit ? item.InnerDiameter : item.Width;
            double ih = conduit ? item.InnerDiameter : item.Height;
            // A layout with no cables is treated like no layout for the cable drawing, the "do not
            // fit" label and the tray's overall dimension.
            bool hasLayout = layout != null && layout.Cables.Count > 0;
            List<Compartment> compartments = layout == null ? null : layout.Compartments;
            // world extents: covers whatever is drawn, including an over-filled run that sticks out
            double worldW = Math.Max(1.0, Math.Max(iw, hasLayout
                ? layout.Cables.Max(c => c.X + c.Diameter / 2.0) : 0.0));
            // Compartment bands can reach past the inner width, so the world widens to show every
            // one of them.
            if (compartments != null && compartments.Count > 0)
                worldW = Math.Max(worldW, compartments.Max(c => c.Right));
            double worldH = Math.Max(1.0, Math.Max(ih, hasLayout
                ? layout.Cables.Max(c => c.Y + c.Diameter / 2.0) : 0.0));
            // Pad is 1/20 of the shorter side, but never below 12 px; a 400x300 area gets max(12,
            // 15) = 15 px.
            float lineH = font.GetHeight(g);
            float pad = Math.Max(12, Math.Min(bounds.Width, bounds.Height) / 20);
            float captionH = string.IsNullOrEmpty(caption) ? 0 : 2 * lineH + pad / 2;
            // The header strip and the dimension row each reserve one text line plus 8 px. The
            // dimension row is reserved for a tray with cables or for any compartmented run, the
            // cases that draw dimensions.
            float groupRow = compartments != null ? lineH + 8 : 0;
            float dimRow = (item.Method == FillMethod.Tray && hasLayout) || compartments != null
                ? lineH + 8 : 0;
            // Clamping to 10 px keeps the scale positive when the bounds are tiny. The 1.0 floor
            // on the world size above avoids a division by zero.
            double availW = Math.Max(10, bounds.Width - 2 * pad);
            double availH = Math.Max(10, bounds.Height - 2 * pad - captionH - dimRow - groupRow);
            // One scale for both axes keeps circles round. Example: 370x270 px available for a
            // 100x50 mm world gives min(3.7, 5.4) = 3.7, so the width fills and the height is
            // centred.
            scale = Math.Min(availW / worldW, availH / worldH);
            originX = bounds.Left + pad + (availW - worldW * scale) / 2.0;
            // The origin is the bottom edge of the centred picture, because world y grows upwards
            // while page y grows downwards.
            originY = bounds.Top + pad + groupRow + (availH + worldH * scale) / 2.0;

            DrawContainment(g, iw, ih, conduit);
            if (compartments != null)
                DrawSeparators(g, compartments, ih, font);
            if (hasLayout)
            {
                // On an undivided tray, a cable whose right edge is past the inner width, beyond a
                // 1e-6 tolerance, is flagged to draw as overflowing even if the layout did not
                // mark it Outside.
                foreach (PlacedCable c in layout.Cables)
                    DrawCable(g, c, highlighted, font,
                        compartments == null && !conduit && item.Method == FillMethod.Tray && c.X + c.Diameter / 2.0 > iw + 1e-6);
                List<PlacedCable> outside = layout.Cables.Where(c => c.Outside).ToList();
                if (outside.Count > 0)
                {
                    // The warning sits above the top-left corner of the box around all outside
                    // cables, one text line plus 3 px higher.
                    PointF at = Point(outside.Min(c => c.X - c.Diameter / 2.0), outside.Max(c => c.Y + c.Diameter / 2.0));
                    using (Brush b = new SolidBrush(Color.FromArgb(190, 30, 30)))
                        g.DrawString("do not fit", font, b, at.X, at.Y - font.GetHeight(g) - 3);
                }
                // An undivided tray is dimensioned across the layout width with a "mm" suffix.
                // Divided runs are dimensioned per compartment further down.
                if (item.Method == FillMethod.Tray && compartments == null)
                    DrawDimension(g, 0, layout.Width, ContainmentItem.Mm(layout.Width, "0") + " mm", font);
            }
            if (compartments != null)
            {
                DrawLabels(g, compartments, ih, font);
                // Only compartments with something placed get a dimension, and its number carries
                // no unit.
                foreach (Compartment c in compartments.Where(c => c.Placed > 0))
                    DrawDimension(g, c.Left, c.Right, ContainmentItem.Mm(c.Placed, "0"), font);
            }
            if (captionH > 0)
            {
                // The caption fills the space reserved at the bottom of the bounds, two text lines
                // plus half the pad, centred across the padded width.
                RectangleF r = new RectangleF(bounds.Left + pad, bounds.Bottom - captionH, bounds.Width - 2 * pad, captionH);
                using (StringFormat f = new StringFormat { Alignment = StringAlignment.Center })
                using (Brush b = new SolidBrush(Color.Black))
                    g.DrawString(caption, font, b, r, f);
            }
        }

        /// <summary>Which circuit's cables the drawn point lies on, if any - a centre/diameter test
        /// against the cables in draw order (the first match wins).</summary>
        public CircuitCables HitTest(PointF p)
        {
            // This reverses Point using the values from the last Paint: page x gives (x -
            // originX)/scale, and page y is flipped the same way.
            if (item == null || item.Layout == null) return null;
            double x = (p.X - originX) / scale;
            double y = (originY - p.Y) / scale;
            // Cables with no circuit are skipped, so a click on them gives null. Overlapping
            // cables resolve to the first one in the list.
            PlacedCable hit = item.Layout.Cables.FirstOrDefault(c => c.Circuit != null &&
                (c.X - x) * (c.X - x) + (c.Y - y) * (c.Y - y) <= c.Diameter * c.Diameter / 4.0);
            // Tag is what Paint compares against its highlighted argument, so the result can be
            // passed back in to stroke that circuit.
            return hit == null ? null : hit.Circuit.Tag as CircuitCables;
        }

        void DrawContainment(Graphics g, double w, double h, bool conduit)
        {
            using (Pen pen = new Pen(Color.FromArgb(90, 90, 90), 3))
            using (Brush fill = new SolidBrush(Color.FromArgb(246, 247, 249)))
            {
                if (conduit)
                {
                    // A conduit is a circle of diameter w centred on (w/2, h/2); the caller passes
                    // the inner diameter for both w and h.
                    RectangleF r = Rect(w / 2.0, h / 2.0, w);
                    g.FillEllipse(fill, r);
                    g.DrawEllipse(pen, r);
                    return;
                }
                // World y = h maps to the top of the screen, so the fill starts at the first point
                // and runs down and right.
                PointF bl = Point(0, h), tl = Point(0, 0), tr = Point(w, 0), br = Point(w, h);
                g.FillRectangle(fill, bl.X, bl.Y, tr.X - bl.X, tr.Y - bl.Y); // interior
                pen.LineJoin = LineJoin.Round;
                if (item.Method == FillMethod.Trunking)
                    g.DrawPolygon(pen, new[] { bl, tl, tr, br }); // closed lid
                else
                    g.DrawLines(pen, new[] { bl, tl, tr, br }); // tray - open top
            }
        }

        /// <summary>Vertical bands along each interior boundary: a solid bar for a divider, a
        /// hatched band with dashed edges for a reserved space.</summary>
        void DrawSeparators(Graphics g, List<Compartment> list, double h, Font font)
        {
            // The gap between compartment i-1's right edge and compartment i's left edge is the
            // separator, and its kind is read from compartment i.
            for (int i = 1; i < list.Count; i++)
            {
                double x0 = list[i - 1].Right, x1 = list[i].Left;
                PointF tl = Point(x0, h), br = Point(x1, 0);
                // A zero or negative gap is clamped to 0 px wide.
                float width = Math.Max(0f, br.X - tl.X);
                if (list[i].Separator == SeparatorKind.Divider)
                {
                    // A divider is drawn at least 2.5 px wide and centred on the gap, so it stays
                    // visible when the gap is zero.
                    using (Brush b = new SolidBrush(Color.FromArgb(90, 90, 90)))
                        g.FillRectangle(b, tl.X + width / 2 - Math.Max(width, 2.5f) / 2, tl.Y,
                            Math.Max(width, 2.5f), br.Y - tl.Y);
                    continue;
                }
                using (Brush hatch = new HatchBrush(HatchStyle.BackwardDiagonal, Color.FromArgb(200, 200, 200), Color.FromArgb(246, 247, 249)))
                    g.FillRectangle(hatch, tl.X, tl.Y, width, br.Y - tl.Y);
                using (Pen p = new Pen(Color.FromArgb(150, 150, 150), 1f) { DashStyle = DashStyle.Dash })
                {
                    g.DrawLine(p, tl.X, tl.Y, tl.X, br.Y);
                    g.DrawLine(p, br.X, tl.Y, br.X, br.Y);
                }
                string label = ContainmentItem.Mm(list[i].SeparatorWidth, "0") + " space";
                // vertical text in the band when there is room
                SizeF size = g.MeasureString(label, font);
                // The label is turned to run vertically and is drawn only if its text height fits
                // within the band width plus 2 px; otherwise it is left out.
                if (size.Height < width + 2)
                {
                    GraphicsState st = g.Save();
                    g.TranslateTransform(tl.X + width / 2, (tl.Y + br.Y) / 2);
                    g.RotateTransform(-90);
                    using (Brush b = new SolidBrush(Color.FromArgb(90, 90, 90)))
                    using (StringFormat f = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
                        g.DrawString(label, font, b, 0, 0, f);
                    // Restoring the saved state undoes the rotation and translation before the
                    // next band is drawn.
                    g.Restore(st);
                }
            }
        }

        /// <summary>Header strip above the section, one cell per compartment across its width,
        /// coloured by its fill status.</summary>
        void DrawLabels(Graphics g, List<Compartment> list, double h, Font font)
        {
            float lineH = font.GetHeight(g);
            using (StringFormat f = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center,
                Trimming = StringTrimming.EllipsisCharacter, FormatFlags = StringFormatFlags.NoWrap })
            using (Pen outline = new Pen(Color.FromArgb(170, 170, 170)))
            {
                foreach (Compartment c in list)
                {
                    PointF tl = Point(c.Left, h), br = Point(c.Right, h);
                    // Cells narrower than 4 px are skipped, because after the 1 px inset on each
                    // side nothing would be left.
                    if (br.X - tl.X < 4) continue;
                    // The cell sits in the strip Paint reserved above the top edge, lineH + 7 px
                    // above it and lineH + 3 px tall.
                    RectangleF cell = new RectangleF(tl.X + 1, tl.Y - lineH - 7, br.X - tl.X - 2, lineH + 3);
                    using (Brush b = new SolidBrush(c.HasContents ? StatusColour(c.Status) : Color.FromArgb(240, 240, 240)))
                        g.FillRectangle(b, cell);
                    g.DrawRectangle(outline, cell.X, cell.Y, cell.Width, cell.Height);
                    string text = c.Label + (c.HasContents ? "  " + ContainmentItem.Mm(c.FillPercent, "0") + "%" : "");
                    // Power compartments get a bold label.
                    using (Font boldFont = new Font(font, c.Power ? FontStyle.Bold : FontStyle.Regular))
                        g.DrawString(text, boldFont, Brushes.Black, cell, f);
                }
            }
        }

        void DrawCable(Graphics g, PlacedCable c, CircuitCables highlighted, Font font, bool beyond)
        {
            // A cable with no circuit is drawn without a number or highlight: grey, or red when it
            // is outside.
            if (c.Circuit == null)
            {
                RectangleF r = Rect(c.X, c.Y, c.Diameter);
                using (Brush b = new SolidBrush(c.Outside ? Color.FromArgb(255, 225, 225) : Color.FromArgb(222, 224, 228)))
                    g.FillEllipse(b, r);
                using (Pen p = new Pen(c.Outside ? Color.Red : Color.FromArgb(120, 124, 130), c.Outside ? 2f : 1f))
                    g.DrawEllipse(p, r);
                return;
            }
            int n = c.Circuit.Number;
            RectangleF rc = Rect(c.X, c.Y, c.Diameter);
            bool sel = highlighted != null && c.Circuit.Tag == highlighted;
            // Overflow from either source (Paint's beyond flag or the layout's Outside) turns the
            // fill pale red and the outline red.
            bool over = beyond || c.Outside;
            using (Brush b = new SolidBrush(over ? Color.FromArgb(255, 225, 225) : Colour(n)))
                g.FillEllipse(b, rc);
            // Cores are only drawn once the cable is at least 14 px across, where they can still
            // be told apart.
            if (c.Cores > 1 && rc.Width >= 14)
            {
                // a multicore drawn without its cores quietly lies about its size - draw them too
                double lay = c.Diameter / CableCatalogue.LayUpFactor(c.Cores);
                // Core circles of diameter lay sit half from the centre, so they touch the outer
                // circle. They are shrunk to 92% to leave gaps, and the first core sits directly
                // below the centre.
                double half = c.Diameter / 2.0 - lay / 2.0;
                using (Pen p = new Pen(Color.FromArgb(150, 110, 110, 110), 1f))
                    for (int i = 0; i < c.Cores; i++)
                    {
                        double a = -Math.PI / 2.0 + 2.0 * Math.PI * i / c.Cores;
                        g.DrawEllipse(p, Rect(c.X + half * Math.Cos(a), c.Y + half * Math.Sin(a), lay * 0.92));
                    }
            }
            // Red for overflow takes priority; otherwise CPC is green, Neutral blue, and any other
            // role dark grey. Every role other than "Line" gets the heavier 2 px outline.
            Color line = over ? Color.Red : c.Role == "CPC" ? Color.FromArgb(0, 150, 60)
                : c.Role == "Neutral" ? Color.FromArgb(30, 90, 210) : Color.FromArgb(60, 60, 60);
            using (Pen p = new Pen(line, over || c.Role != "Line" ? 2f : 1.2f))
                g.DrawEllipse(p, rc);
            if (sel)
                using (Pen p = new Pen(Color.FromArgb(255, 120, 0), 3f))
                    g.DrawEllipse(p, RectangleF.Inflate(rc, 2, 2));
            if (rc.Width >= 10)
            {
                // The number is about 0.42 of the drawn width, kept within 6 to 16 world units; a
                // 30 px cable gets 12.6. Cables narrower than 10 px get no number.
                float size = (float)Math.Max(6.0, Math.Min(16.0, rc.Width * 0.42));
                using (Font f = new Font(font.FontFamily, size, FontStyle.Bold, GraphicsUnit.World))
                using (StringFormat s = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
                    g.DrawString(n.ToString(CultureInfo.InvariantCulture), f, Brushes.Black, rc, s);
            }
        }

        void DrawDimension(Graphics g, double x0, double x1, string text, Font font)
        {
            PointF a = Point(x0, 0), b = Point(x1, 0);
            // The arrow runs below the bottom edge (world y = 0) in the dimension row Paint
            // reserved.
            float y = a.Y + font.GetHeight(g) / 2f + 6;
            using (Pen p = new Pen(Color.FromArgb(120, 120, 120), 1f) { StartCap = LineCap.ArrowAnchor, EndCap = LineCap.ArrowAnchor })
                g.DrawLine(p, a.X, y, b.X, y);
            SizeF sz = g.MeasureString(text, font);
            RectangleF label = new RectangleF((a.X + b.X - sz.Width) / 2f, y - sz.Height / 2f, sz.Width, sz.Height);
            // A white box behind the text breaks the arrow line so the label stays readable.
            g.FillRectangle(Brushes.White, label);
            using (Brush brush = new SolidBrush(Color.FromArgb(90, 90, 90)))
                g.DrawString(text, font, brush, label.Location);
        }

        PointF Point(double x, double y)
        {
            // This maps world millimetres to the page: x scales from the left origin, and y is
            // subtracted so that upwards in the world is upwards on the page.
            return new PointF((float)(originX + x * scale), (float)(originY - y * scale));
        }

        RectangleF Rect(double cx, double cy, double diameter)
        {
            PointF c = Point(cx, cy);
            float d = (float)(diameter * scale);
            // This returns the square page box around a circle centred on (cx, cy), for
            // FillEllipse and DrawEllipse.
            return new RectangleF(c.X - d / 2f, c.Y - d / 2f, d, d);
        }
    }
}
