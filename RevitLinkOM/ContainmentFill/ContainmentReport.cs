/*
 * Turns a running containment-fill session into report data, then lays that data out as printable,
 * previewable pages. ContainmentReportBuilder.Build makes one overview row and one section per
 * item: facts, circuit rows, compartment rows and left-out circuits. ContainmentReport flattens
 * that data into blocks, measures each block against the page body and places them on pages. It
 * then draws each page inside a header and footer frame. For printing, BeginPrint clears the
 * layout and the first PrintPage paginates with the printer's Graphics. For the preview, Layout
 * must run before DrawPage, because DrawPage reads the pages it builds.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.Linq;

// Prints and previews the report, and draws every page.  The preview draws each page
// the same way the print does.

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>
    /// Width is a relative share, not a size: Widths divides each column's share by the sum of all
    /// shares in its table.
    /// </summary>
    public class ReportColumn
    {
        public string Title;
        public float Width;             // shares of the width
        /// <summary>
        /// Right-aligns both the header title and the cells of this column.
        /// </summary>
        public bool Right;
    }

    /// <summary>
    /// Cells are matched to columns by index. Cells past the last column are not drawn, and a null
    /// cell prints as empty.
    /// </summary>
    public class ReportRow
    {
        public string[] Cells;
        public Color CellColour;        // on a coloured cell — trunking A modes
        /// <summary>
        /// The default of -1 matches no column index, so no cell is filled.
        /// </summary>
        public int ColouredCell = -1;   // which column it is on
        /// <summary>
        /// When set, TableRow draws every cell's text in dark red instead of black.
        /// </summary>
        public bool Problem;            // bold red — a circuit that makes the tray larger
    }

    // One containment element: its facts, the drawing, and the lists under it.
    public class ReportSection
    {
        /// <summary>
        /// Printed as the heading above the section's block, on the page the section starts.
        /// </summary>
        public string Title;            // the element's kind, Id and type
        /// <summary>
        /// Drawn in order as label/value pairs on the left of SectionHead; drawing stops at the
        /// first fact that no longer fits.
        /// </summary>
        public List<KeyValuePair<string, string>> Facts = new List<KeyValuePair<string, string>>();
        public string Status;
        /// <summary>
        /// Fills the stamp drawn behind the status text.
        /// </summary>
        public Color StatusColour;
        /// <summary>
        /// Called with the Graphics clipped to the drawing box and a rectangle inset 4 units inside
        /// it; if null, the box stays empty.
        /// </summary>
        public Action<Graphics, RectangleF, Font> DrawSection;  // the drawing — the setout's painter
        public List<ReportRow> Compartments = new List<ReportRow>();
        public List<ReportRow> Circuits = new List<ReportRow>();
        /// <summary>
        /// An empty string adds no block for this line.
        /// </summary>
        public string LeftOut = "";     // "Left out of this containment: e.g. 1/10 (Boiler Controls)"
    }

    public class ReportData
    {
        /// <summary>
        /// Used both as the print document's name and as the header title on every page.
        /// </summary>
        public string Title;            // the report's title
        public string Project;          // the project's number and name
        public string Date;
        /// <summary>
        /// Printed small in the footer, to the left of the date and page number.
        /// </summary>
        public string Notes;            // what is and isn't counted
        /// <summary>
        /// Each array is shared by every table of its kind, so all compartment tables and all
        /// circuit tables line up alike.
        /// </summary>
        public ReportColumn[] OverviewColumns, CircuitColumns, CompartmentColumns;
        public List<ReportRow> Overview = new List<ReportRow>();
        public List<ReportSection> Sections = new List<ReportSection>();  // one per element
    }

    public class ContainmentReport
    {
        /// <summary>
        /// Raises PrintPage once per page; the caller prints or previews through it.
        /// </summary>
        public readonly PrintDocument Document;

        /// <summary>
        /// The fonts are made once per report and passed into the blocks, so measuring and drawing
        /// use the same fonts.
        /// </summary>
        readonly Font titleFont = new Font("Segoe UI", 11, FontStyle.Bold);
        readonly Font headingFont = new Font("Segoe UI", 10, FontStyle.Bold);
        readonly Font bodyFont = new Font("Segoe UI", 7.5f);
        readonly Font boldFont = new Font("Segoe UI", 7.5f, FontStyle.Bold);
        readonly Font tableFont = new Font("Segoe UI", 7);
        readonly Font tableHeaderFont = new Font("Segoe UI", 7, FontStyle.Bold);
        readonly Font smallFont = new Font("Segoe UI", 6.5f);

        /// <summary>
        /// Page units. HeaderHeight and FooterHeight are removed from the top and bottom of the
        /// margin bounds to give the body the blocks are laid into.
        /// </summary>
        const float HeaderHeight = 30, FooterHeight = 34, Pad = 3;

        readonly ReportData data;
        /// <summary>
        /// Null until paginated; BeginPrint sets it back to null so each print job lays out again
        /// with its own Graphics.
        /// </summary>
        List<List<Placed>> pages;       // what each page carries; laid out when printed
        /// <summary>
        /// Zero-based index of the next page PrintPage will draw.
        /// </summary>
        int printing;

        /// <summary>
        /// 0 before any layout has been made.
        /// </summary>
        public int PageCount { get { return pages == null ? 0 : pages.Count; } }

        /// <summary>
        /// Landscape with margins of 40 and 36 hundredths of an inch. If the printer offers several
        /// A4 entries, the first one wins; if it has none, the printer's default paper stays.
        /// </summary>
        public ContainmentReport(ReportData data)
        {
            this.data = data;
            Document = new PrintDocument { DocumentName = data.Title };
            Document.DefaultPageSettings.Landscape = true;
            Document.DefaultPageSettings.Margins = new Margins(40, 40, 36, 36);
            try     // no printer: the default paper will do
            {
                // Reading PaperSizes can raise InvalidPrinterException when no printer is
                // installed, which the catch swallows.
                foreach (PaperSize ps in Document.PrinterSettings.PaperSizes)
                    if (ps.Kind == PaperKind.A4) { Document.DefaultPageSettings.PaperSize = ps; break; }
            }
            catch (InvalidPrinterException) { }

            // Without this reset, a second print of the same Document would start past the last
            // page and reuse a layout measured for another device.
            Document.BeginPrint += (s, e) => { pages = null; printing = 0; };
            Document.PrintPage += PrintPage;
        }

        /// <summary>
        /// Draws one page per call. The first call in a job paginates; each call draws
        /// pages[printing], then advances the counter.
        /// </summary>
        private void PrintPage(object sender, PrintPageEventArgs e)
        {
            Graphics g = e.Graphics;
            // On a printer, Display units are hundredths of an inch, the same unit as
            // MarginBounds, so margins and fonts share one scale.
            g.PageUnit = GraphicsUnit.Display;
            RectangleF bounds = e.MarginBounds;
            // A4 landscape is 1169 by 827 hundredths. With these margins the bounds are 1089 by
            // 755, which gives a body of 1089 by 755 − 30 − 34 = 691.
            RectangleF body = new RectangleF(bounds.Left, bounds.Top + HeaderHeight,
                                             bounds.Width, bounds.Height - HeaderHeight - FooterHeight);

            // Paginated here because PrintPage is where the printer's Graphics first becomes
            // available for measuring text.
            if (pages == null) pages = Paginate(g, body.Width, body.Height);
            DrawFrame(g, bounds, printing + 1, pages.Count);

            // Each block is drawn at its place on the page, with the height it was measured to.
            if (printing < pages.Count)
                foreach (Placed p in pages[printing])
                    p.Block.Draw(g, new RectangleF(body.Left, body.Top + p.Y, body.Width, p.Block.Height));

            printing++;
            // Setting this to false after the last page ends the print job.
            e.HasMorePages = printing < pages.Count;
        }

        // ---- For the preview window --------------------------------------------------

        public int Layout(Graphics g, float width, float height)
        {
            // The caller passes the whole page rectangle. The header and footer bands are taken
            // off here just as PrintPage does, so preview and print break at the same places. This
            // replaces any earlier layout.
            pages = Paginate(g, width, height - HeaderHeight - FooterHeight);
            return pages.Count;
        }

        /// <summary>
        /// The index is zero-based and must be below PageCount. Block positions and heights come
        /// from the last Layout, so bounds should have the size that Layout was given.
        /// </summary>
        public void DrawPage(Graphics g, RectangleF bounds, int index)
        {
            RectangleF body = new RectangleF(bounds.Left, bounds.Top + HeaderHeight,
                                             bounds.Width, bounds.Height - HeaderHeight - FooterHeight);
            DrawFrame(g, bounds, index + 1, pages.Count);
            foreach (Placed p in pages[index])
                p.Block.Draw(g, new RectangleF(body.Left, body.Top + p.Y, body.Width, p.Block.Height));
        }

        /// <summary>
        /// Header: the title is left-aligned and the project right-aligned, with a rule 8 units
        /// above the body, at Top + 22.
        /// </summary>
        void DrawFrame(Graphics g, RectangleF bounds, int page, int count)
        {
            using (StringFormat right = new StringFormat { Alignment = StringAlignment.Far })
            using (Pen rule = new Pen(Color.FromArgb(160, 160, 160)))
            using (Brush faded = new SolidBrush(Color.FromArgb(110, 110, 110)))
            {
                g.DrawString(data.Title, titleFont, Brushes.Black, bounds.Left, bounds.Top);
                g.DrawString(data.Project, bodyFont, faded,
                             new RectangleF(bounds.Left, bounds.Top + 3, bounds.Width, 20), right);
                g.DrawLine(rule, bounds.Left, bounds.Top + HeaderHeight - 8, bounds.Right, bounds.Top + HeaderHeight - 8);

                // The foot: page number and date on the right, the notes next to them
                // (the notes are the long line)
                float foot = bounds.Bottom - FooterHeight + 6;
                // The footer rule lies 6 units into the footer band, 28 above the bottom of the
                // bounds.
                g.DrawLine(rule, bounds.Left, foot, bounds.Right, foot);
                string folio = data.Date + "    Page " + page + " of " + count;
                // The folio is measured so the notes' rectangle ends 20 units before it. The notes
                // wrap inside that width and are clipped below a height of 28.
                float folioWidth = g.MeasureString(folio, bodyFont).Width;
                g.DrawString(data.Notes, smallFont, faded,
                             new RectangleF(bounds.Left, foot + 3, bounds.Width - folioWidth - 20, 28));
                g.DrawString(folio, bodyFont, faded,
                             new RectangleF(bounds.Left, foot + 3, bounds.Width, 28), right);
            }
        }

        // ---- What goes on each page --------------------------------------------------

        private struct Placed { public Block Block; public float Y; }

        // A page break starts a new page; a heading or table header keeps with what
        // follows it, and a table row that runs onto a new page brings its header.
        private List<List<Placed>> Paginate(Graphics g, float width, float height)
        {
            // Each block is measured once at the body width. The stored Height is reused both for
            // stacking and as the height of the draw rectangle. pageHeight sets the size of
            // SectionHead.
            List<Block> blocks = Blocks(height);
            foreach (Block b in blocks) b.Height = b.Measure(g, width);

            List<List<Placed>> pages = new List<List<Placed>>();
            List<Placed> page = new List<Placed>();
            float y = 0;
            for (int i = 0; i < blocks.Count; i++)
            {
                Block b = blocks[i];
                // A break closes the current page only if that page has content, so breaks never
                // leave a blank page.
                if (b is PageBreak)
                {
                    if (page.Count > 0) { pages.Add(page); page = new List<Placed>(); y = 0; }
                    continue;
                }
                // Only the block right after counts. For example, a 20-high heading followed by an
                // 18-high header at y = 660 needs 38; since 698 > 691, both move to a new page.
                float needed = b.Height + (b.KeepWithNext && i + 1 < blocks.Count
                                               ? blocks[i + 1].Height : 0);
                // A block is never moved off an empty page. A block taller than the body is
                // therefore placed alone and runs past the body's bottom.
                if (y + needed > height && page.Count > 0)
                {
                    pages.Add(page);
                    page = new List<Placed>();
                    y = 0;
                    // A table that runs on would otherwise be numbers, not cables
                    TableRow row = b as TableRow;
                    // Only a TableRow brings its header onto the new page. The same TableHeader
                    // object is placed again, with its already measured height.
                    if (row != null && row.Header != null)
                    {
                        page.Add(new Placed { Block = row.Header, Y = y });
                        y += row.Header.Height;
                    }
                }
                page.Add(new Placed { Block = b, Y = y });
                y += b.Height;
            }
            // Closes the last page; the Overview heading means there is always at least one.
            if (page.Count > 0) pages.Add(page);
            return pages;
        }

        // The blocks, in the order they print in.
        private List<Block> Blocks(float pageHeight)
        {
            List<Block> blocks = new List<Block>
            {
                new Heading("Overview", headingFont, 0),
            };

            // Every overview row keeps a reference to this header, so a page break inside the
            // table repeats it.
            TableHeader overviewHeader = new TableHeader(data.OverviewColumns, tableHeaderFont);
            blocks.Add(overviewHeader);
            for (int i = 0; i < data.Overview.Count; i++)
                blocks.Add(new TableRow(data.OverviewColumns, data.Overview[i], tableFont,
                                        i % 2 == 1, overviewHeader));

            foreach (ReportSection s in data.Sections)
            {
                // Each section starts on a fresh page, since the page before always holds at least
                // the overview.
                blocks.Add(new PageBreak());

                blocks.Add(new Heading(s.Title, headingFont, 0));
                // The facts and drawing area get a fixed height of 42% of the body, but never less
                // than 240. A 691 body gives 290.2, and any body under about 571 gets 240.
                blocks.Add(new SectionHead(s, bodyFont, boldFont, tableFont,
                                           Math.Max(240, pageHeight * 0.42f)));

                // The compartment table appears only for elements that have compartments, and it
                // gets its own header.
                if (s.Compartments.Count > 0)
                {
                    blocks.Add(new Heading("Compartments, left to right", boldFont, before: 10));
                    TableHeader head = new TableHeader(data.CompartmentColumns, tableHeaderFont);
                    blocks.Add(head);
                    for (int i = 0; i < s.Compartments.Count; i++)
                        blocks.Add(new TableRow(data.CompartmentColumns, s.Compartments[i], tableFont,
                                                i % 2 == 1, head));
                }

                // The heading is always printed; when there are no circuits, a grey line stands in
                // for the table.
                blocks.Add(new Heading(s.Compartments.Count > 0 ? "ElectricalOM circuits" : "Circuits", boldFont, before: 10));
                if (s.Circuits.Count == 0)
                    blocks.Add(new Text("No circuits run in this containment.", bodyFont, Color.Gray));
                else
                {
                    TableHeader head = new TableHeader(data.CircuitColumns, tableHeaderFont);
                    blocks.Add(head);
                    for (int i = 0; i < s.Circuits.Count; i++)
                        blocks.Add(new TableRow(data.CircuitColumns, s.Circuits[i], tableFont,
                                                i % 2 == 1, head));
                }

                // Added only when the builder found circuits left out.
                if (s.LeftOut.Length > 0)
                    blocks.Add(new Text(s.LeftOut, bodyFont, Color.FromArgb(90, 90, 90)));
            }

            return blocks;
        }

        /// <summary>
        /// Splits a width in proportion to the shares. The overview shares sum to 137.5, so across
        /// 1089 the "Element" column (7) gets 1089 × 7 / 137.5 ≈ 55.4.
        /// </summary>
        private static float[] Widths(ReportColumn[] columns, float width)
        {
            float total = columns.Sum(c => c.Width);
            return columns.Select(c => width * c.Width / total).ToArray();
        }

        // ---- The blocks --------------------------------------------------------------

        private abstract class Block
        {
            /// <summary>
            /// Set by Paginate from Measure before any drawing; Draw receives a rectangle of
            /// exactly this height.
            /// </summary>
            public float Height;
            public bool KeepWithNext;   // a heading stays with what it introduces
            public abstract float Measure(System.Drawing.Graphics g, float width);
            public abstract void Draw(System.Drawing.Graphics g, RectangleF r);
        }

        private class PageBreak : Block
        {
            /// <summary>
            /// Zero height and no drawing; Paginate acts on its type and never places it.
            /// </summary>
            public override float Measure(System.Drawing.Graphics g, float width) { return 0; }
            public override void Draw(System.Drawing.Graphics g, RectangleF r) { }
        }

        private class Heading : Block
        {
            private string text;
            private Font font;
            private float before;
            /// <summary>
            /// Always keeps with the next block, so a heading is not left alone at the foot of a
            /// page.
            /// </summary>
            public Heading(string text, Font font, float before) { this.text = text; this.font = font; this.before = before; KeepWithNext = true; }
            /// <summary>
            /// Height is the blank space above, plus the text wrapped to the width, plus 4. Draw
            /// shifts the text down by the same space above.
            /// </summary>
            public override float Measure(Graphics g, float width) { return before + g.MeasureString(text, font, (int)width).Height + 4; }
            public override void Draw(Graphics g, RectangleF r)
            {
                g.DrawString(text, font, Brushes.Black, new RectangleF(r.Left, r.Top + before, r.Width, r.Height - before));
            }
        }

        private class Text : Block
        {
            private string text;
            private Font font;
            private Color colour;
            public Text(string text, Font font, Color colour) { this.text = text; this.font = font; this.colour = colour; }
            /// <summary>
            /// The 8 added units give 4 above the text, where Draw starts, and 4 below it.
            /// </summary>
            public override float Measure(Graphics g, float width) { return g.MeasureString(text, font, (int)width).Height + 8; }
            public override void Draw(Graphics g, RectangleF r)
            {
                using (Brush b = new SolidBrush(colour))
                    g.DrawString(text, font, b, new RectangleF(r.Left, r.Top + 4, r.Width, r.Height - 4));
            }
        }

        private class TableHeader : Block
        {
            private ReportColumn[] columns;
            private Font font;
            public TableHeader(ReportColumn[] columns, Font font) { this.columns = columns; this.font = font; KeepWithNext = true; }

            public override float Measure(Graphics g, float width)
            {
                // The tallest title, wrapped 3 units inside each side of its column, plus 6 sets
                // the height. Max(1, …) keeps the wrap width positive for very narrow columns.
                float[] cols = Widths(columns, width);
                float h = 0;
                for (int i = 0; i < columns.Length; i++)
                    h = Math.Max(h, g.MeasureString(columns[i].Title, font, (int)Math.Max(1, cols[i] - 6)).Height);
                return h + 6;
            }

            public override void Draw(Graphics g, RectangleF r)
            {
                float[] cols = Widths(columns, r.Width);
                using (Brush back = new SolidBrush(Color.FromArgb(225, 230, 238)))
                using (Pen line = new Pen(Color.FromArgb(170, 175, 185), 0.8f))
                {
                    // The background fills the whole row before the titles and the bottom rule are
                    // drawn on it.
                    g.FillRectangle(back, r);
                    float x = r.Left;
                    for (int i = 0; i < columns.Length; i++)
                    {
                        using (StringFormat f = new StringFormat { Alignment = columns[i].Right ? StringAlignment.Far : StringAlignment.Near })
                            g.DrawString(columns[i].Title, font, Brushes.Black, new RectangleF(x + 3, r.Top + 3, cols[i] - 6, r.Height - 6), f);
                        x += cols[i];
                    }
                    g.DrawLine(line, r.Left, r.Bottom, r.Right, r.Bottom);
                }
            }
        }

        private class TableRow : Block
        {
            private ReportColumn[] columns;
            private ReportRow row;
            private Font font;
            private bool shaded;
            /// <summary>
            /// Read by Paginate to repeat the table's header when this row starts a new page.
            /// </summary>
            public readonly TableHeader Header;

            public TableRow(ReportColumn[] columns, ReportRow row, Font font, bool shaded, TableHeader header)
            { this.columns = columns; this.row = row; this.font = font; this.shaded = shaded; Header = header; }

            public override float Measure(Graphics g, float width)
            {
                float[] cols = Widths(columns, width);
                float h = 0;
                // Only indices present in both arrays count. Missing cells leave their columns
                // blank, and extra cells are ignored.
                for (int i = 0; i < columns.Length && i < row.Cells.Length; i++)
                    h = Math.Max(h, g.MeasureString(row.Cells[i] ?? "", font, (int)Math.Max(1, cols[i] - 6)).Height);
                return h + 6;
            }

            public override void Draw(Graphics g, RectangleF r)
            {
                float[] cols = Widths(columns, r.Width);
                // The builders pass true for odd indices, so the second, fourth and later rows of
                // each table get a light band.
                if (shaded)
                    using (Brush b = new SolidBrush(Color.FromArgb(246, 247, 249))) g.FillRectangle(b, r);

                using (Brush words = new SolidBrush(row.Problem ? Color.DarkRed : Color.Black))
                using (Pen line = new Pen(Color.FromArgb(222, 222, 222), 0.6f))
                {
                    float x = r.Left;
                    for (int i = 0; i < columns.Length && i < row.Cells.Length; i++)
                    {
                        // The coloured fill goes under the text, so the cell's words stay on top.
                        if (i == row.ColouredCell)
                            using (Brush c = new SolidBrush(row.CellColour)) g.FillRectangle(c, x, r.Top, cols[i], r.Height);

                        using (StringFormat f = new StringFormat { Alignment = columns[i].Right ? StringAlignment.Far : StringAlignment.Near })
                            g.DrawString(row.Cells[i] ?? "", font, words, new RectangleF(x + 3, r.Top + 3, cols[i] - 6, r.Height - 6), f);
                        x += cols[i];
                    }
                    g.DrawLine(line, r.Left, r.Bottom, r.Right, r.Bottom);
                }
            }
        }

        // The element's facts and status on the left, its drawing in a box on the right.
        private class SectionHead : Block
        {
            private ReportSection s;
            private Font body, bold, drawing;
            private float height;
            public SectionHead(ReportSection s, Font body, Font bold, Font drawing, float height)
            { this.s = s; this.body = body; this.bold = bold; this.drawing = drawing; this.height = height; }

            /// <summary>
            /// The height is fixed at construction, whatever the facts need; facts that do not fit
            /// are cut in Draw.
            /// </summary>
            public override float Measure(Graphics g, float width) { return height; }

            public override void Draw(Graphics g, RectangleF r)
            {
                // Facts take 40% of the width, and labels 40% of that. At 1089 that means facts
                // 435.6, labels 174.2 and values 255.4, after a 6 gap.
                float factsWidth = r.Width * 0.4f, labelWidth = factsWidth * 0.4f;
                float y = r.Top, used;

                foreach (KeyValuePair<string, string> fact in s.Facts)
                {
                    float h = Math.Max(g.MeasureString(fact.Key, bold, (int)labelWidth).Height,
                                       g.MeasureString(fact.Value ?? "", body, (int)(factsWidth - labelWidth - 6)).Height);
                    // Leaves 22 units at the bottom for the status stamp. Once a fact fails to
                    // fit, the facts after it are not drawn either.
                    if (y + h > r.Bottom - 22) break;      // the facts that fit
                    g.DrawString(fact.Key, bold, Brushes.Black, new RectangleF(r.Left, y, labelWidth, h));
                    g.DrawString(fact.Value ?? "", body, Brushes.Black, new RectangleF(r.Left + labelWidth + 6, y, factsWidth - labelWidth - 6, h));
                    used = h;
                    y += used + 1.5f;
                }

                // The status is measured unwrapped; the stamp adds 16 units of width and 4 of
                // height around it.
                SizeF size = g.MeasureString(s.Status, bold);
                // The stamp sits 4 below the last fact but is pulled up when needed, so it ends 2
                // units above the block's bottom.
                RectangleF stamp = new RectangleF(r.Left, Math.Min(y + 4, r.Bottom - size.Height - 6), size.Width + 16, size.Height + 4);
                using (Brush b = new SolidBrush(s.StatusColour)) g.FillRectangle(b, stamp);
                using (StringFormat f = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
                    g.DrawString(s.Status, bold, Brushes.Black, stamp, f);

                // The drawing box starts 12 units right of the facts and ends 6 units above the
                // block's bottom.
                RectangleF box = new RectangleF(r.Left + factsWidth + 12, r.Top, r.Width - factsWidth - 12, r.Height - 6);
                using (Pen line = new Pen(Color.FromArgb(200, 200, 200)))
                    g.DrawRectangle(line, box.X, box.Y, box.Width, box.Height);
                if (s.DrawSection != null)
                {
                    // Save, SetClip and Restore keep the painter inside the box and give the clip
                    // back to the later blocks.
                    var save = g.Save();
                    g.SetClip(box);
                    s.DrawSection(g, RectangleF.Inflate(box, -4, -4), drawing);
                    g.Restore(save);
                }
            }
        }
    }

    // What goes into a report, taken once, from the running session.
    internal static class ContainmentReportBuilder
    {
        /// <summary>
        /// Makes one overview row and one section per item, in the order of items, so section pages
        /// follow the same order.
        /// </summary>
        public static ReportData Build(ContainmentFillSession session, IList<ContainmentItem> items)
        {
            var doc = session.Doc;
            var info = doc.ProjectInformation;
            // Number and name are joined, with blank parts skipped. If there is no project
            // information, or both parts are blank, the document title is used.
            string project = info == null ? doc.Title
                : string.Join("  ·  ", new[] { info.Number, info.Name }.Where(s => !string.IsNullOrWhiteSpace(s)));

            ReportData data = new ReportData
            {
                Title = "Containment fill report (Beta)",
                Project = string.IsNullOrWhiteSpace(project) ? doc.Title : project,
                Date = DateTime.Now.ToString("d MMMM yyyy HH:mm", CultureInfo.InvariantCulture),
                Notes = "Circuits: those wired along the containment in Revit, and those added in Containment Fill. Trays: circuit groups side by side in one layer, single cores as the installation method lays them. Trunking and conduit: the cables' area against the fill allowed. Compartments: each sized against its own width; other services' cables by area, typical catalogue values; check against the manufacturer's data. Diameters and weights: typical catalogue values by cable type (ElectricalOM [eom] Cable table, description and type); check against the manufacturer's data. Beta.",
                OverviewColumns = new[]
                {
                    Col("Element", 7), Col("Type", 18), Col("Level", 9), Col("Modelled (mm)", 9),
                    Col("Sized as", 12), Col("Circuits", 6.5f, true), Col("Cables", 5, true),
                    Col("Fill (%)", 5, true), Col("Required", 14), Col("Recommended", 10),
                    Col("kg/m", 5, true), Col("Status", 7), Col("Compartments", 14), Col("Warnings", 16),
                },
                CompartmentColumns = new[]
                {
                    Col("No.", 3), Col("Services", 12), Col("Width (mm)", 6, true),
                    Col("Parted from the one before by", 11), Col("Holds", 30), Col("Needs (mm)", 6, true),
                    Col("Fill (%)", 5, true), Col("Status", 8),
                },
                CircuitColumns = new[]
                {
                    Col("No.", 3), Col("Circuit", 8), Col("Load", 11), Col("Found by", 6),
                    Col("Cable type / sized as", 11), Col("[eom] Cable makeup", 12), Col("Lies / installation method", 13), Col("Cables taken", 20), Col("ΣØ (mm)", 5, true),
                    Col("Area (mm²)", 5, true), Col("kg/m", 4, true), Col("Note", 13),
                },
            };

            // The cell order must match OverviewColumns. ColouredCell 11 is the "Status" column,
            // filled with the status colour.
            foreach (ContainmentItem item in items)
            {
                data.Overview.Add(new ReportRow
                {
                    Cells = new[]
                    {
                        item.Element.Id.ToString(), item.TypeName, item.LevelName, item.ModelledSize,
                        session.MethodDescription(item), Num(item.CircuitCount), Num(item.CableCount),
                        Mm(item.FillPercent, "0.#"), item.Required, item.Recommended,
                        Mm(item.WeightPerMetre, "0.00"), ContainmentFillSession.StatusText(item.Status),
                        ContainmentFillSession.CompartmentsResult(item), item.Warnings,
                    },
                    ColouredCell = 11,
                    CellColour = SectionPainter.StatusColour(item.Status),
                });

                data.Sections.Add(Section(session, item));
            }

            return data;
        }

        private static ReportSection Section(ContainmentFillSession session, ContainmentItem item)
        {
            // IsConduit is tested first, so a conduit is called "Conduit" whatever its Method.
            string kind = item.IsConduit ? "Conduit" : item.Method == FillMethod.Trunking ? "Trunking" : "Cable tray";
            // The drawing lambda captures the item and makes a new SectionPainter on each draw, so
            // the preview and the print each paint afresh.
            ReportSection s = new ReportSection
            {
                Title = kind + " " + item.Element.Id + "  ·  " + item.TypeName,
                Status = ContainmentFillSession.StatusText(item.Status),
                StatusColour = SectionPainter.StatusColour(item.Status),
                DrawSection = (g, r, font) => new SectionPainter().Paint(g, r, item, null, "", font),
            };

            // Circuits in AllCircuits whose system Id is in Excluded. They feed the left-out count
            // in the facts and the closing LeftOut line.
            List<CircuitCables> left = item.AllCircuits.Where(c => item.Excluded.Contains(c.System.Id)).ToList();

            Fact(s, "Element Id", item.Element.Id.ToString());
            Fact(s, "Type", item.TypeName);
            Fact(s, "Reference level", item.LevelName);
            // Length is divided by 1000 for metres, so 12500 shows as "12.50 m".
            Fact(s, "Length", Mm(item.Length / 1000, "0.00") + " m");
            Fact(s, "Modelled size", item.ModelledSize + " mm");
            Fact(s, "Sized as", session.MethodDescription(item));
            Fact(s, "Spare capacity", Mm(item.SparePercent, "0.#") + "%");
            // The allowed fill is shown only for trunking and conduit, each with its own
            // percentage.
            if (item.Method == FillMethod.Trunking)
                Fact(s, "Fill allowed", Mm(item.TrunkingFillPercent, "0.#") + "% of the cross-section");
            else if (item.Method == FillMethod.Conduit)
                Fact(s, "Fill allowed", Mm(item.ConduitFillPercent, "0.#") + "% of the bore");
            if (item.HasCompartments)
            {
                Fact(s, "Compartments", item.CompartmentsText);
                if (item.OtherCableCount > 0)
                    Fact(s, "Other services", item.OtherCableCount + " cables" +
                         (item.Method == FillMethod.Tray
                          ? ", at most " + Mm(item.OtherFillPercent, "0.#") + "% of their compartment's cross-section" : ""));
            }
            Fact(s, "Circuits", item.CircuitCount + (left.Count > 0 ? " (" + left.Count + " left out)" : ""));
            Fact(s, "Cables", Num(item.CableCount));
            Fact(s, "Sum of cable Ø", Mm(item.SumDiameter, "0.#") + " mm");
            Fact(s, "Cable area", Mm(item.SumArea, "0") + " mm²");
            Fact(s, "Fill", Mm(item.FillPercent, "0.#") + "%" + (item.Method == FillMethod.Tray ? " of the width" : ""));
            Fact(s, "Required", item.Required);
            Fact(s, "Recommended", item.Recommended);
            // The total weight is kg/m × length / 1000; 1.25 kg/m over 12500 gives "15.6 kg".
            Fact(s, "Cable weight", Mm(item.WeightPerMetre, "0.00") + " kg/m, " + Mm(item.WeightPerMetre * item.Length / 1000, "0.#") + " kg over its length");
            if (item.Warnings.Length > 0) Fact(s, "Warnings", item.Warnings);

            // Rows come from item.Circuits, while the left-out list above comes from AllCircuits.
            foreach (CircuitCables c in item.Circuits)
            {
                // A circuit with no number keeps 0, which leaves "No." blank and cell 0
                // uncoloured.
                item.Numbers.TryGetValue(c, out int number);
                // Arrangement text appears only when cables were found; the installation method
                // follows on its own line.
                string how = c.Cables == null ? "" : CircuitCables.ArrangementText(c.Arrangement);
                if (!string.IsNullOrWhiteSpace(c.InstallationMethod)) how += (how.Length > 0 ? "\n" : "") + c.InstallationMethod;
                // The totals stay blank when no cables were found. TotalWeight is divided by 1000
                // for the kg/m column. Note shows the problem if there is one, otherwise the notes
                // joined by "; ".
                s.Circuits.Add(new ReportRow
                {
                    Cells = new[]
                    {
                        number > 0 ? Num(number) : "", c.Reference, c.LoadName, item.FoundBy(c),
                        c.CableType + (c.Kind == null ? "" : "\n" + c.Kind.Label), c.Makeup ?? "", how, c.CablesText,
                        c.Cables == null ? "" : Mm(c.TotalDiameter, "0.#"), c.Cables == null ? "" : Mm(c.TotalArea, "0"),
                        c.Cables == null ? "" : Mm(c.TotalWeight / 1000, "0.00"), c.Problem ?? string.Join("; ", c.Notes),
                    },
                    ColouredCell = number > 0 ? 0 : -1,
                    CellColour = SectionPainter.Colour(number),
                    Problem = c.Problem != null,
                });
            }

            // Compartments are numbered from 1 in list order. The first has "—" as its separator
            // because nothing comes before it.
            if (item.HasCompartments)
                for (int i = 0; i < item.Compartments.Count; i++)
                {
                    Compartment c = item.Compartments[i];
                    // "Needs" is rounded up and shown for filled or reserved compartments. Fill
                    // and the coloured status cell (index 7) appear only when the compartment has
                    // contents.
                    s.Compartments.Add(new ReportRow
                    {
                        Cells = new[]
                        {
                            Num(i + 1), c.Label + (c.Power ? "\n(ElectricalOM circuits)" : ""), Mm(c.Placed, "0"),
                            i == 0 ? "—" : c.SeparatorText, c.Holds(item.CircuitCount).Replace(" + ", "\n"),
                            c.HasContents || c.Reserved ? Mm(Math.Ceiling(c.Need), "0") : "", c.HasContents ? Mm(c.FillPercent, "0") : "",
                            !c.HasContents ? (c.Reserved ? "Kept free" : "Empty") : ContainmentFillSession.StatusText(c.Status),
                        },
                        ColouredCell = c.HasContents ? 7 : -1,
                        CellColour = SectionPainter.StatusColour(c.Status),
                    });
                }

            // References are joined by commas; a load name is added in parentheses only when it is
            // not empty.
            if (left.Count > 0)
                s.LeftOut = "Left out of this containment: " + string.Join(", ",
                    left.Select(c => c.Reference + (c.LoadName.Length > 0 ? " (" + c.LoadName + ")" : "")));

            return s;
        }

        private static ReportColumn Col(string title, float width, bool right = false)
        { return new ReportColumn { Title = title, Width = width, Right = right }; }

        /// <summary>
        /// A null value is stored as an empty string, so SectionHead always has text to measure.
        /// </summary>
        private static void Fact(ReportSection s, string label, string value)
        { s.Facts.Add(new KeyValuePair<string, string>(label, value ?? "")); }

        /// <summary>
        /// The invariant culture keeps the digits free of any group separators the machine's
        /// culture would add.
        /// </summary>
        private static string Num(int v) { return v.ToString(CultureInfo.InvariantCulture); }
        /// <summary>
        /// The invariant culture always uses "." as the decimal point; Mm(12.345, "0.#") gives
        /// "12.3".
        /// </summary>
        private static string Mm(double v, string format) { return v.ToString(format, CultureInfo.InvariantCulture); }
    }
}
