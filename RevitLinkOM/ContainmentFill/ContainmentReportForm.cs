/*
 * Shows the report's print document in a modal preview window, with a toolbar for printing, paging
 * and zoom. The constructor binds the preview to report.Document and wires each toolbar item to a
 * small handler. Step moves the preview's StartPage, and ShowPage rewrites the page label; the
 * label is also refreshed on every page change and once when the form first appears. Print passes
 * the same document to the Windows print dialog, and Open refuses to show the window when Windows
 * lists no printer.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Printing;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>
    /// The report's print preview: the report is laid out for a real page, and the preview
    /// steps through that printout with its own ◀ page ▶.  Printing goes through the Windows
    /// dialog, so an installed printer and a PDF printer both work from it.
    /// </summary>
    public class ContainmentReportForm : Form
    {
        private readonly ContainmentReport report;
        private readonly PrintPreviewControl preview = new PrintPreviewControl();
        private readonly ToolStripLabel pageLabel = new ToolStripLabel();
        private readonly ToolStripComboBox zoom = new ToolStripComboBox();

        public ContainmentReportForm(ContainmentReport report)
        {
            this.report = report;
            Text = "EOM Containment Fill report (Beta)";
            Size = new Size(1200, 860);
            MinimumSize = new Size(700, 500);
            StartPosition = FormStartPosition.CenterParent;
            ShowIcon = false;
            ShowInTaskbar = false;
            Font = new Font("Segoe UI", 9f);

            preview.Dock = DockStyle.Fill;
            preview.Document = report.Document;
            preview.AutoZoom = true;
            preview.UseAntiAlias = true;
            preview.BackColor = Color.FromArgb(200, 203, 208);
            // Keeps the label in step whenever the start page changes, whatever changed it.
            preview.StartPageChanged += (s, e) => ShowPage();

            var bar = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden, Padding = new Padding(6, 2, 6, 2) };
            var print = new ToolStripButton("Print…")
            {
                Font = new Font(Font, FontStyle.Bold),
                ToolTipText = "Choose a printer, or Microsoft Print to PDF for a PDF"
            };
            print.Click += (s, e) => Print();
            var prev = new ToolStripButton("◀") { ToolTipText = "Previous page" };
            prev.Click += (s, e) => Step(-1);
            var next = new ToolStripButton("▶") { ToolTipText = "Next page" };
            next.Click += (s, e) => Step(1);
            zoom.DropDownStyle = ComboBoxStyle.DropDownList;
            // The order of these entries is the index Zoom reads: 0 and 1 fit whole pages, and 2
            // to 5 map to fixed factors.
            zoom.Items.AddRange(new object[] { "Whole page", "Two pages", "50%", "75%", "100%", "150%" });
            zoom.SelectedIndex = 0;
            zoom.SelectedIndexChanged += (s, e) => Zoom();
            var close = new ToolStripButton("Close") { Alignment = ToolStripItemAlignment.Right };
            close.Click += (s, e) => Close();

            bar.Items.AddRange(new ToolStripItem[]
            {
                print, new ToolStripSeparator(),
                prev, pageLabel, next, new ToolStripSeparator(),
                new ToolStripLabel("View"), zoom, close
            });
            // The preview is added before the bar, so the top-docked tool strip takes its strip
            // first and the fill-docked preview takes what remains.
            Controls.Add(preview);
            Controls.Add(bar);
            Shown += (s, e) => ShowPage();
        }

        /// <summary>
        /// Moves by a whole screenful (one page, or two in "Two pages") and clamps to the first and
        /// last page. With 5 pages, two columns and StartPage 4, Step(1) gives min(4, 6) = 4, and
        /// Step(-1) from 0 gives 0.
        /// </summary>
        private void Step(int by)
        {
            // A report with no pages counts as one, so the clamp keeps StartPage at 0 instead of
            // -1.
            int pages = Math.Max(1, report.PageCount);
            preview.StartPage = Math.Max(0, Math.Min(pages - 1, preview.StartPage + by * preview.Columns));
            ShowPage();
        }

        private void ShowPage()
        {
            int pages = report.PageCount;
            // StartPage is zero-based, hence the + 1.
            pageLabel.Text = pages == 0 ? "" : "Page " + (preview.StartPage + 1) + " of " + pages;
        }

        private void Zoom()
        {
            preview.Columns = zoom.SelectedIndex == 1 ? 2 : 1;
            // The two fit modes leave the scale to AutoZoom; the fixed ones index the factor
            // table, whose first two entries are never read.
            if (zoom.SelectedIndex == 0 || zoom.SelectedIndex == 1) preview.AutoZoom = true;
            else { preview.AutoZoom = false; preview.Zoom = new[] { 0, 0, 0.5, 0.75, 1.0, 1.5 }[zoom.SelectedIndex]; }
        }

        private void Print()
        {
            // PrintDialog, because it lets Windows do the choosing: its own printer list, and a
            // PDF printer among them.
            using (var pd = new PrintDialog())
            {
                // Giving the dialog the report's document means the printer chosen there is set on
                // that document, and Print() then uses it.
                pd.Document = report.Document;
                pd.UseEXDialog = true;
                pd.AllowSomePages = false;
                if (pd.ShowDialog(this) != DialogResult.OK) return;
                // A print failure appears in a message box instead of escaping from the click
                // handler.
                try { report.Document.Print(); }
                catch (Exception ex)
                {
                    MessageBox.Show(this, "The report could not be printed: " + ex.Message,
                        Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
        }

        /// <summary>
        /// Opens the preview modally over owner and disposes of it once it closes.
        /// </summary>
        public static void Open(IWin32Window owner, ContainmentReport report)
        {
            // With no printer at all the preview cannot lay the report out, so name the way out.
            if (PrinterSettings.InstalledPrinters.Count == 0)
            {
                MessageBox.Show(owner,
                    "No printer is installed, so the report cannot be laid out. Add a printer, or "
                    + "Microsoft Print to PDF, in Windows settings.",
                    "EOM Containment Fill (Beta)", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            using (var f = new ContainmentReportForm(report)) f.ShowDialog(owner);
        }
    }
}
