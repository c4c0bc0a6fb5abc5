/*
 * Wraps a ContainmentReport's print document in a modal preview window with a toolbar for
 * printing, paging and zoom. The constructor binds the preview to report.Document. The toolbar
 * buttons and zoom list route to Step, Zoom and Print, which all act on that same document.
 * ShowPage refreshes the page label whenever the preview's start page changes and once the form is
 * first shown. Open is the entry point: it refuses to build the form when Windows reports no
 * installed printer, and otherwise shows it modally and disposes of it.
 */
using System;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>
    /// Shows the containment report in a print preview, with a print button.
    /// </summary>
    public class ContainmentReportForm : Form
    {
        readonly ContainmentReport report;
        readonly PrintPreviewControl preview = new PrintPreviewControl();
        readonly ToolStripLabel pageLabel = new ToolStripLabel();
        readonly ToolStripComboBox zoom = new ToolStripComboBox();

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
            // Keeps the page label in step whenever the preview's start page changes, not only
            // when Step sets it.
            preview.StartPageChanged += (s, e) => ShowPage();

            var bar = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden, Padding = new Padding(6, 2, 6, 2) };
            var print = new ToolStripButton("Print…") { Font = new Font(Font, FontStyle.Bold), ToolTipText = "Choose a printer, or Microsoft Print to PDF for a PDF" };
            print.Click += (s, e) => Print();
            var previous = new ToolStripButton("◀") { ToolTipText = "Previous page" };
            previous.Click += (s, e) => Step(-1);
            var next = new ToolStripButton("▶") { ToolTipText = "Next page" };
            next.Click += (s, e) => Step(1);
            zoom.DropDownStyle = ComboBoxStyle.DropDownList;
            zoom.Items.AddRange(new object[] { "Whole page", "Two pages", "50%", "75%", "100%", "150%" });
            zoom.SelectedIndex = 0;
            zoom.SelectedIndexChanged += (s, e) => Zoom();
            var close = new ToolStripButton("Close") { Alignment = ToolStripItemAlignment.Right };
            close.Click += (s, e) => Close();
            bar.Items.AddRange(new ToolStripItem[] { print, new ToolStripSeparator(), previous, pageLabel, next,
                new ToolStripSeparator(), new ToolStripLabel("View"), zoom, close });

            Controls.Add(preview);
            Controls.Add(bar);
            // The label is first filled once the form is on screen; with no pages it stays empty.
            Shown += (s, e) => ShowPage();
        }

        /// <summary>
        /// Moves by a whole screenful, by * Columns pages, so the two-page view steps two at a
        /// time. The result is clamped to 0..count-1; with 5 pages, two columns and start page 3,
        /// Next gives min(4, 5) = 4. Max(1, ...) keeps the upper bound at 0 when the report has no
        /// pages.
        /// </summary>
        void Step(int by)
        {
            int count = Math.Max(1, report.PageCount);
            preview.StartPage = Math.Max(0, Math.Min(count - 1, preview.StartPage + by * preview.Columns));
            ShowPage();
        }

        void ShowPage()
        {
            int count = report.PageCount;
            pageLabel.Text = count == 0 ? "" : "Page " + (preview.StartPage + 1) + " of " + count;
        }

        void Zoom()
        {
            // Only "Two pages" (index 1) shows two columns; every other choice goes back to one.
            preview.Columns = zoom.SelectedIndex == 1 ? 2 : 1;
            switch (zoom.SelectedIndex)
            {
                case 0: preview.AutoZoom = true; break;
                case 1: preview.AutoZoom = true; break;
                // Indexes 2 to 5 map to 0.5, 0.75, 1.0 and 1.5. The two zero entries only pad the
                // array so the list index can be used directly, since indexes 0 and 1 never reach
                // this branch.
                default: preview.AutoZoom = false; preview.Zoom = new[] { 0, 0, 0.5, 0.75, 1.0, 1.5 }[zoom.SelectedIndex]; break;
            }
        }

        void Print()
        {
            using (var dialog = new PrintDialog())
            {
                // Giving the dialog the report's document applies the chosen printer and settings
                // to that document, so the Print call below uses them.
                dialog.Document = report.Document;
                dialog.UseEXDialog = true;
                // Page ranges are not offered, so the whole report is printed.
                dialog.AllowSomePages = false;
                if (dialog.ShowDialog(this) != DialogResult.OK) return;
                // A printing failure is shown in a message box instead of escaping the click
                // handler.
                try { report.Document.Print(); }
                catch (Exception exception)
                {
                    MessageBox.Show(this, "The report could not be printed: " + exception.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
        }

        public static void Open(IWin32Window owner, ContainmentReport report)
        {
            // Checked before any form is built, since without a printer the report cannot be laid
            // out, as the message tells the user.
            if (PrinterSettings.InstalledPrinters.Count == 0)
            {
                MessageBox.Show(owner, "No printer is installed, so the report cannot be laid out. " +
                    "Add a printer, or Microsoft Print to PDF, in Windows settings.",
                    "EOM Containment Fill (Beta)", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            using (var form = new ContainmentReportForm(report)) form.ShowDialog(owner);
        }
    }
}
