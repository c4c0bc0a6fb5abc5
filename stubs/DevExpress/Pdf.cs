// Stands in for DevExpress.Pdf, XtraPdfViewer, XtraRichEdit and XtraSpellChecker (commercial suite):
// PDF merge, word positions and link annotations (PDFsharp, PdfPig); a page viewer (pages drawn by poppler's
// pdftoppm where the machine has it, else the page text); a rich text editor on RichTextBox with plain PDF
// export; and a Hunspell spell checker (WeCantSpell.Hunspell).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraPrinting;
using PdfSharp.Pdf;
using PdfSharp.Pdf.IO;

namespace DevExpress.Pdf
{
    public enum PdfPrintScaleMode { Fit, ActualSize, CustomScale }

    /// <summary>A rectangle in PDF page space (points, origin bottom-left).</summary>
    public class PdfRectangle
    {
        public PdfRectangle(double left, double bottom, double right, double top) { Left = left; Bottom = bottom; Right = right; Top = top; }
        public double Left { get; }
        public double Bottom { get; }
        public double Right { get; }
        public double Top { get; }
        public double Width => Right - Left;
        public double Height => Top - Bottom;
        public override string ToString() => $"{Left},{Bottom},{Right},{Top}";
    }
    public class PdfOrientedRectangle
    {
        public PdfOrientedRectangle(PdfRectangle r) { BoundingRectangle = r; }
        public PdfRectangle BoundingRectangle { get; }
        public double Left => BoundingRectangle.Left;
        public double Top => BoundingRectangle.Top;
        public double Width => BoundingRectangle.Width;
        public double Height => BoundingRectangle.Height;
    }
    public class PdfPageWord
    {
        internal PdfPageWord(int page, string text, List<PdfOrientedRectangle> rects) { PageNumber = page; Text = text; Rectangles = rects; }
        public int PageNumber { get; }
        public string Text { get; }
        public IList<PdfOrientedRectangle> Rectangles { get; }
    }

    public class PdfPage
    {
        internal PdfPage(int index) { Index = index; }
        internal int Index { get; }
    }
    public class PdfDocument
    {
        internal PdfDocument(int count) { Pages = Enumerable.Range(0, count).Select(i => new PdfPage(i)).ToList(); }
        public IList<PdfPage> Pages { get; }
    }
    public class PdfXYZDestination
    {
        public PdfXYZDestination(PdfPage page, double? left, double? top, double? zoom) { Page = page; Left = left; Top = top; Zoom = zoom; }
        public PdfPage Page { get; }
        public double? Left { get; }
        public double? Top { get; }
        public double? Zoom { get; }
    }
    public class PdfLinkAnnotationFacade
    {
        internal Action<double> SetBorder;
        double border = 1;
        public double BorderWidth { get => border; set { border = value; SetBorder?.Invoke(value); } }
    }
    public class PdfPageFacade
    {
        readonly PdfDocumentProcessor owner; readonly int index;
        internal PdfPageFacade(PdfDocumentProcessor owner, int index) { this.owner = owner; this.index = index; }
        public PdfLinkAnnotationFacade AddLinkAnnotation(PdfRectangle rect, PdfXYZDestination destination)
        {
            var page = owner.Doc.Pages[index];
            var r = new PdfSharp.Pdf.PdfRectangle(new PdfSharp.Drawing.XPoint(rect.Left, rect.Bottom), new PdfSharp.Drawing.XPoint(rect.Right, rect.Top));
            var link = page.AddDocumentLink(r, destination.Page.Index + 1);
            var facade = new PdfLinkAnnotationFacade();
            facade.SetBorder = w => link.Elements.SetObject("/Border", new PdfArray(owner.Doc, new PdfInteger(0), new PdfInteger(0), new PdfReal(w)));
            facade.BorderWidth = 0;
            return facade;
        }
    }
    public class PdfDocumentFacade
    {
        internal PdfDocumentFacade(PdfDocumentProcessor owner) { Pages = Enumerable.Range(0, owner.Doc.PageCount).Select(i => new PdfPageFacade(owner, i)).ToList(); }
        public IList<PdfPageFacade> Pages { get; }
    }

    /// <summary>Loads, merges, searches and saves PDF files.</summary>
    public class PdfDocumentProcessor : IDisposable
    {
        internal PdfSharp.Pdf.PdfDocument Doc;
        byte[] bytes;
        string target;
        IEnumerator<PdfPageWord> words;

        /// <summary>
        /// Each read builds a new object from the page count alone, and its pages hold only their
        /// position; DevExpress returns the loaded document's object model with page content,
        /// bookmarks and other parts.
        /// </summary>
        public PdfDocument Document => new PdfDocument(Doc?.PageCount ?? 0);
        public PdfDocumentFacade DocumentFacade => new PdfDocumentFacade(this);

        public void LoadDocument(string path) => LoadDocument(new MemoryStream(File.ReadAllBytes(path)));
        /// <summary>
        /// The detach flag is ignored here. The file is always read wholly into memory, so it is
        /// never kept open. In DevExpress, false leaves the file in use by the processor after
        /// loading.
        /// </summary>
        public void LoadDocument(string path, bool detach) => LoadDocument(path);
        public void LoadDocument(Stream stream)
        {
            var ms = new MemoryStream();
            stream.CopyTo(ms);
            bytes = ms.ToArray();
            Doc = PdfReader.Open(new MemoryStream(bytes), PdfDocumentOpenMode.Modify);
            words = null;
        }
        public void CreateEmptyDocument() { Doc = new PdfSharp.Pdf.PdfDocument(); bytes = null; }
        public void CreateEmptyDocument(string path) { CreateEmptyDocument(); target = path; }
        public void CreateEmptyDocument(Stream stream) { CreateEmptyDocument(); targetStream = stream; }
        Stream targetStream;
        public void AppendDocument(string path)
        {
            using (var src = PdfReader.Open(path, PdfDocumentOpenMode.Import))
                foreach (var p in src.Pages) Doc.AddPage(p);
            bytes = null;
        }
        public void AppendDocument(Stream stream)
        {
            using (var src = PdfReader.Open(stream, PdfDocumentOpenMode.Import))
                foreach (var p in src.Pages) Doc.AddPage(p);
            bytes = null;
        }
        public void SaveDocument(string path) { Doc.Save(path); }
        public void SaveDocument(Stream stream) { Doc.Save(stream, false); }
        public void CloseDocument() { Flush(); Doc = null; }

        /// <summary>The next word in reading order over the whole document, or Nothing after the last.</summary>
        public PdfPageWord NextWord()
        {
            if (words == null) words = ReadWords().GetEnumerator();
            return words.MoveNext() ? words.Current : null;
        }
        IEnumerable<PdfPageWord> ReadWords()
        {
            var data = bytes;
            if (data == null) { var ms = new MemoryStream(); Doc.Save(ms, false); data = ms.ToArray(); }
            using (var pig = UglyToad.PdfPig.PdfDocument.Open(data))
                foreach (var page in pig.GetPages())
                    foreach (var w in page.GetWords())
                    {
                        var b = w.BoundingBox;
                        yield return new PdfPageWord(page.Number, w.Text, new List<PdfOrientedRectangle> { new PdfOrientedRectangle(new PdfRectangle(b.Left, b.Bottom, b.Right, b.Top)) });
                    }
        }
        void Flush()
        {
            if (Doc == null) return;
            if (target != null) { Doc.Save(target); target = null; }
            else if (targetStream != null) { Doc.Save(targetStream, false); targetStream = null; }
        }
        public void Dispose() { Flush(); Doc?.Dispose(); Doc = null; }
    }

    public class PdfPrinterSettings
    {
        public PdfPrintScaleMode ScaleMode { get; set; } = PdfPrintScaleMode.Fit;
        public float Scale { get; set; } = 100;
        public PrinterSettings Settings { get; } = new PrinterSettings();
    }
    public delegate void PdfPrintPageEventHandler(object sender, PdfPrintPageEventArgs e);
    public class PdfPrintPageEventArgs : CancelEventArgs
    {
        public PdfPrintPageEventArgs(int pageNumber, int pageCount) { PageNumber = pageNumber; PageCount = pageCount; }
        public int PageNumber { get; }
        public int PageCount { get; }
    }
}

namespace DevExpress.XtraPdfViewer
{
    using DevExpress.Pdf;
    public enum PdfNavigationPaneVisibility { Default, Hidden, Visible, Expanded }

    public delegate void PdfPopupMenuShowingEventHandler(object sender, PdfPopupMenuShowingEventArgs e);
    public class PdfPopupMenuShowingEventArgs : EventArgs
    {
        public PdfPopupMenuShowingEventArgs(XtraBars.BarItemLinkCollection links) { ItemLinks = links; }
        public XtraBars.BarItemLinkCollection ItemLinks { get; }
    }
    public delegate void PdfPageSetupDialogShowingEventHandler(object sender, PdfPageSetupDialogShowingEventArgs e);
    public class PdfPageSetupDialogShowingEventArgs : CancelEventArgs
    {
        public PdfPageSetupDialogShowingEventArgs(PdfPrinterSettings settings) { PrinterSettings = settings; }
        public PdfPrinterSettings PrinterSettings { get; }
    }

    /// <summary>Shows a PDF's pages one under another; prints them page by page (each may be cancelled).</summary>
    public class PdfViewer : UserControl, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        readonly FlowLayoutPanel flow = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, WrapContents = false, AutoSize = true, BackColor = Color.Gray };
        readonly List<Image> pages = new List<Image>();
        int current = 1;
        public PdfViewer()
        {
            AutoScroll = true; BackColor = Color.Gray;
            Controls.Add(flow);
            var print = new XtraBars.BarButtonItem { Caption = "Print..." };
            print.ItemClick += (s, e) => Print();
            var props = new XtraBars.BarButtonItem { Caption = "Document Properties" };
            props.ItemClick += (s, e) => MessageBox.Show(this, DocumentFilePath ?? "", "Document Properties");
            menuItems.AddRange(new XtraBars.BarItem[] { print, props });
        }
        readonly XtraBars.BarItemLinkCollection menuItems = new XtraBars.BarItemLinkCollection();
        /// <summary>
        /// The value is only stored, since this viewer has no navigation pane. DevExpress uses it
        /// to show, hide or expand its pane of bookmarks and page thumbnails.
        /// </summary>
        public PdfNavigationPaneVisibility NavigationPaneInitialVisibility { get; set; }
        public string DocumentFilePath { get; private set; }
        public int PageCount => pages.Count;
        public event PdfPrintPageEventHandler PrintPage;
        public event PdfPageSetupDialogShowingEventHandler PageSetupDialogShowing;
        public event PdfPopupMenuShowingEventHandler PopupMenuShowing;
        public event EventHandler DocumentChanged;

        public void LoadDocument(string path)
        {
            CloseDocument();
            DocumentFilePath = path;
            foreach (var img in PdfPageImages.Render(path)) pages.Add(img);
            foreach (var img in pages) flow.Controls.Add(new PictureBox { Image = img, SizeMode = PictureBoxSizeMode.AutoSize, Margin = new Padding(10) });
            current = 1;
            DocumentChanged?.Invoke(this, EventArgs.Empty);
        }
        public void LoadDocument(Stream stream)
        {
            var tmp = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".pdf");
            using (var f = File.Create(tmp)) stream.CopyTo(f);
            LoadDocument(tmp);
        }
        public void CloseDocument()
        {
            flow.Controls.Clear();
            foreach (var p in pages) p.Dispose();
            pages.Clear();
            DocumentFilePath = null;
        }
        public int CurrentPageNumber
        {
            get => current;
            set
            {
                if (value < 1 || value > flow.Controls.Count) return;
                current = value;
                ScrollControlIntoView(flow.Controls[value - 1]);
                AutoScrollPosition = new Point(0, flow.Controls[value - 1].Top);
            }
        }
        public void Print()
        {
            if (pages.Count == 0) return;
            var settings = new PdfPrinterSettings();
            var ps = new PdfPageSetupDialogShowingEventArgs(settings);
            PageSetupDialogShowing?.Invoke(this, ps);
            if (ps.Cancel) return;
            var toPrint = new List<Image>();
            for (int i = 0; i < pages.Count; i++)
            {
                var e = new PdfPrintPageEventArgs(i + 1, pages.Count);
                PrintPage?.Invoke(this, e);
                if (!e.Cancel) toPrint.Add(pages[i]);
            }
            if (toPrint.Count == 0) return;
            using (var doc = new PrintDocument())
            using (var dlg = new PrintDialog { Document = doc, UseEXDialog = true })
            {
                if (dlg.ShowDialog(this) != DialogResult.OK) return;
                int n = 0;
                doc.PrintPage += (s, e) =>
                {
                    var img = toPrint[n++];
                    var area = e.MarginBounds;
                    // Only ActualSize is honoured. CustomScale and its Scale percentage fall
                    // through to fitting the page into the margins. settings.Settings never
                    // reaches the PrintDocument, whose printer comes from the dialog. DevExpress
                    // prints at the Scale percentage under CustomScale and with the given printer
                    // settings.
                    if (settings.ScaleMode == PdfPrintScaleMode.ActualSize)
                        e.Graphics.DrawImage(img, new RectangleF(0, 0, img.Width / img.HorizontalResolution * 100, img.Height / img.VerticalResolution * 100));
                    else
                    {
                        float k = Math.Min(area.Width / (float)img.Width, area.Height / (float)img.Height);
                        e.Graphics.DrawImage(img, area.Left, area.Top, img.Width * k, img.Height * k);
                    }
                    e.HasMorePages = n < toPrint.Count;
                };
                doc.Print();
            }
        }
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button == MouseButtons.Right) ShowMenu(e.Location);
        }
        void ShowMenu(Point p)
        {
            foreach (var l in menuItems) l.Visible = true;
            PopupMenuShowing?.Invoke(this, new PdfPopupMenuShowingEventArgs(menuItems));
            var m = new ContextMenuStrip();
            foreach (var l in menuItems.Where(l => l.Visible)) { var link = l; m.Items.Add(l.Item.Caption, null, (s, e) => link.Item.PerformClick()); }
            if (m.Items.Count > 0) m.Show(this, p);
        }
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            e.Control.MouseUp += (s, a) => { if (a.Button == MouseButtons.Right) ShowMenu(PointToClient(((Control)s).PointToScreen(a.Location))); };
            e.Control.ControlAdded += (s, a) => a.Control.MouseUp += (s2, b) => { if (b.Button == MouseButtons.Right) ShowMenu(PointToClient(((Control)s2).PointToScreen(b.Location))); };
        }
        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            var e = new KeyEventArgs(keyData);
            OnKeyDown(e);
            if (e.Handled) return true;
            if (keyData == (Keys.Control | Keys.P)) { Print(); return true; }
            return base.ProcessCmdKey(ref msg, keyData);
        }
        protected override void Dispose(bool disposing) { if (disposing) CloseDocument(); base.Dispose(disposing); }
    }

    /// <summary>Page pictures of a PDF file.</summary>
    internal static class PdfPageImages
    {
        public static List<Image> Render(string path)
        {
            var list = new List<Image>();
            var dir = Path.Combine(Path.GetTempPath(), "pdfview-" + Guid.NewGuid().ToString("N"));
            try
            {
                Directory.CreateDirectory(dir);
                var psi = new ProcessStartInfo("pdftoppm", "-r 96 -png \"" + path + "\" \"" + Path.Combine(dir, "p") + "\"") { UseShellExecute = false, CreateNoWindow = true, RedirectStandardError = true };
                using (var p = Process.Start(psi)) { p.StandardError.ReadToEnd(); p.WaitForExit(120000); }
                foreach (var f in Directory.GetFiles(dir, "p*.png").OrderBy(f => f.Length).ThenBy(f => f, StringComparer.Ordinal))
                    using (var fs = File.OpenRead(f)) list.Add(new Bitmap(Image.FromStream(fs)));
            }
            catch (Exception) { }
            finally { try { Directory.Delete(dir, true); } catch (Exception) { } }
            if (list.Count > 0) return list;
            // no renderer on this machine: each page shows its words where they stand
            try
            {
                using (var pig = UglyToad.PdfPig.PdfDocument.Open(path))
                    foreach (var page in pig.GetPages())
                    {
                        float k = 96f / 72f;
                        var bmp = new Bitmap(Math.Max(1, (int)(page.Width * k)), Math.Max(1, (int)(page.Height * k)));
                        using (var g = Graphics.FromImage(bmp))
                        using (var font = new Font("Arial", 7f))
                        {
                            g.Clear(Color.White);
                            foreach (var w in page.GetWords())
                                g.DrawString(w.Text, font, Brushes.Black, (float)w.BoundingBox.Left * k, (float)(page.Height - w.BoundingBox.Top) * k);
                        }
                        list.Add(bmp);
                    }
            }
            catch (Exception) { }
            return list;
        }
    }
}

namespace DevExpress.XtraRichEdit
{
    public enum RichEditViewType { Simple, Draft, PrintLayout }
    public enum DocumentFormat { Undefined, PlainText, Rtf, Html, OpenXml, Doc }

    public class RichEditDocument
    {
        readonly RichTextBox box;
        internal RichEditDocument(RichTextBox box) { this.box = box; }
        public int Length => box.TextLength + 1;
        public string Text { get => box.Text; set => box.Text = value; }
        public string RtfText { get => box.Rtf; set => box.Rtf = value; }
    }

    /// <summary>A rich text editor on RichTextBox; loads rtf, txt and docx (its paragraphs) and exports its text to PDF.</summary>
    public partial class RichEditControl : UserControl, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        readonly RichTextBox box = new RichTextBox { Dock = DockStyle.Fill, AcceptsTab = true };
        ToolStrip bar;
        public RichEditControl() { Controls.Add(box); Document = new RichEditDocument(box); box.TextChanged += (s, e) => { OnTextChanged(e); ContentChanged?.Invoke(this, EventArgs.Empty); }; }
        public RichEditDocument Document { get; }
        public RichEditViewType ActiveViewType { get; set; }
        public event EventHandler ContentChanged;
        public string RtfText { get => box.Rtf; set { if (string.IsNullOrEmpty(value)) box.Clear(); else if (value.TrimStart().StartsWith("{\\rtf")) box.Rtf = value; else box.Text = value; } }
        public override string Text { get => box.Text; set => box.Text = value; }
        public bool ReadOnly { get => box.ReadOnly; set => box.ReadOnly = value; }
        public bool Modified { get => box.Modified; set => box.Modified = value; }
        public void CreateBars()
        {
            if (bar != null) return;
            bar = new ToolStrip { Dock = DockStyle.Top };
            bar.Items.Add(new ToolStripButton("B", null, (s, e) => Toggle(FontStyle.Bold)) { Font = new Font(bar.Font, FontStyle.Bold) });
            bar.Items.Add(new ToolStripButton("I", null, (s, e) => Toggle(FontStyle.Italic)) { Font = new Font(bar.Font, FontStyle.Italic) });
            bar.Items.Add(new ToolStripButton("U", null, (s, e) => Toggle(FontStyle.Underline)) { Font = new Font(bar.Font, FontStyle.Underline) });
            Controls.Add(bar);
            box.BringToFront();
        }
        public void CreateRibbon() => CreateBars();
        void Toggle(FontStyle style)
        {
            var f = box.SelectionFont ?? box.Font;
            box.SelectionFont = new Font(f, f.Style ^ style);
        }
        public bool LoadDocument(string path) => LoadDocument(path, FormatOf(path));
        /// <summary>
        /// Doc and Html files take the default branch and are shown as their raw file text, and the
        /// method returns true even then; DevExpress parses both formats into a formatted document.
        /// </summary>
        public bool LoadDocument(string path, DocumentFormat format)
        {
            switch (format)
            {
                case DocumentFormat.Rtf: box.Rtf = File.ReadAllText(path); return true;
                case DocumentFormat.OpenXml: box.Text = DocxText(path); return true;
                default: box.Text = File.ReadAllText(path); return true;
            }
        }
        public void SaveDocument(string path, DocumentFormat format)
        {
            // Every format but Rtf, OpenXml included, is written as plain text; DevExpress writes
            // DOCX, HTML and DOC files in their own formats.
            if (format == DocumentFormat.Rtf) File.WriteAllText(path, box.Rtf); else File.WriteAllText(path, box.Text);
        }
        static DocumentFormat FormatOf(string path)
        {
            switch (Path.GetExtension(path).ToLowerInvariant())
            {
                case ".rtf": return DocumentFormat.Rtf;
                case ".docx": return DocumentFormat.OpenXml;
                case ".doc": return DocumentFormat.Doc;
                case ".htm": case ".html": return DocumentFormat.Html;
                default: return DocumentFormat.PlainText;
            }
        }
        static string DocxText(string path)
        {
            using (var doc = global::DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(path, false))
            {
                var body = doc.MainDocumentPart?.Document?.Body;
                if (body == null) return "";
                return string.Join(Environment.NewLine, body.Descendants<global::DocumentFormat.OpenXml.Wordprocessing.Paragraph>().Select(p => p.InnerText));
            }
        }

        /// <summary>Writes the text on A4 pages (Arial 10, 2 cm margins, bold/italic of each paragraph's first run kept).</summary>
        public void ExportToPdf(string path)
        {
            using (var fs = File.Create(path)) ExportToPdf(fs);
        }
        public void ExportToPdf(Stream stream)
        {
            var pages = new PageList();
            var size = new SizeF(595.3f, 841.9f);
            float margin = 56.7f, width = size.Width - 2 * margin, y = margin;
            var page = new Page(size); pages.Add(page);
            int start = 0;
            foreach (var para in box.Text.Replace("\r\n", "\n").Split('\n'))
            {
                box.Select(start, Math.Max(0, Math.Min(1, para.Length)));
                var sf = box.SelectionFont ?? box.Font;
                start += para.Length + 1;
                var font = new DevExpress.Drawing.DXFont(sf.Name, sf.SizeInPoints, (DevExpress.Drawing.DXFontStyle)(int)sf.Style);
                var lines = TextLayout.BreakLines(para.Length == 0 ? " " : para, font, width, true, GdiMeasure.Measure);
                float lh = TextLayout.LineHeight(font);
                foreach (var line in lines)
                {
                    if (y + lh > size.Height - margin) { page = new Page(size); pages.Add(page); y = margin; }
                    // The colour is that of the paragraph's first character, selected above. That
                    // colour and the font apply to the whole paragraph, so mixed formatting within
                    // a paragraph is lost here, while DevExpress keeps it in its PDF export.
                    page.InnerBricks.Add(new TextBrick { Text = line, Font = font, Rect = new RectangleF(margin, y, width, lh), WordWrap = false, ForeColor = box.SelectionColor.IsEmpty ? Color.Black : box.SelectionColor });
                    y += lh;
                }
            }
            box.Select(0, 0);
            PdfExporter.Export(pages, true, stream);
        }
    }
}

namespace DevExpress.XtraSpellChecker
{
    public enum SpellCheckMode { OnDemand, AsYouType }

    public class SpellCheckerDictionaryBase
    {
        public System.Globalization.CultureInfo Culture { get; set; }
        internal virtual WeCantSpell.Hunspell.WordList Load() => null;
    }
    public class SpellCheckerOpenOfficeDictionary : SpellCheckerDictionaryBase
    {
        public string DictionaryPath { get; set; }
        public string GrammarPath { get; set; }
        internal override WeCantSpell.Hunspell.WordList Load() =>
            File.Exists(DictionaryPath) && File.Exists(GrammarPath) ? WeCantSpell.Hunspell.WordList.CreateFromFiles(DictionaryPath, GrammarPath) : null;
    }
    public class CheckAsYouTypeOptions { public Color Color { get; set; } = Color.Red; public bool CheckControlsInParentContainer { get; set; } }

    /// <summary>Checks the words of a text control against Hunspell dictionaries and offers corrections.</summary>
    public class SpellChecker : Component
    {
        WeCantSpell.Hunspell.WordList[] lists;
        public SpellChecker() { }
        public SpellChecker(IContainer container) { container?.Add(this); }
        public Collection<SpellCheckerDictionaryBase> Dictionaries { get; } = new Collection<SpellCheckerDictionaryBase>();
        /// <summary>
        /// SpellCheckMode, CheckAsYouTypeOptions and ParentContainer are only stored, so misspelt
        /// words are never underlined as the user types. DevExpress does that underlining in
        /// AsYouType mode, using the options' Color.
        /// </summary>
        public SpellCheckMode SpellCheckMode { get; set; }
        public CheckAsYouTypeOptions CheckAsYouTypeOptions { get; } = new CheckAsYouTypeOptions();
        public System.Globalization.CultureInfo Culture { get; set; }
        public Control ParentContainer { get; set; }
        public event EventHandler CheckCompleteFormShowing;
        readonly HashSet<Control> menus = new HashSet<Control>();

        WeCantSpell.Hunspell.WordList[] Lists()
        {
            // Every dictionary is loaded and consulted whatever its Culture or the checker's
            // Culture; DevExpress picks the dictionaries it uses by culture.
            if (lists == null) lists = Dictionaries.Select(d => { try { return d.Load(); } catch (Exception) { return null; } }).Where(l => l != null).ToArray();
            return lists;
        }
        static Control TextHost(Control c)
        {
            if (c is DevExpress.XtraGrid.Views.Base.GridCellEditor ge) return ge.EditingControl;
            if (c is DevExpress.XtraEditors.TextEdit) return c.Controls.OfType<TextBoxBase>().FirstOrDefault();
            return c as TextBoxBase;
        }
        public bool CanCheck(Control control) => TextHost(control) is TextBoxBase tb && !tb.ReadOnly;
        public bool CanCheck(object control) => control is Control c && CanCheck(c);
        public void SetShowSpellCheckMenu(Control control, bool show)
        {
            if (!(TextHost(control) is TextBoxBase tb) || !show || menus.Contains(tb)) return;
            menus.Add(tb);
            tb.MouseUp += (s, e) =>
            {
                if (e.Button != MouseButtons.Right) return;
                int i = tb.GetCharIndexFromPosition(e.Location);
                var word = WordAt(tb.Text, i, out int start);
                if (word.Length == 0 || IsCorrect(word)) return;
                var m = new ContextMenuStrip();
                foreach (var sg in Suggest(word).Take(8)) { var rep = sg; m.Items.Add(rep, null, (o, a) => { tb.Select(start, word.Length); tb.SelectedText = rep; }); }
                if (m.Items.Count == 0) m.Items.Add("(no suggestions)").Enabled = false;
                m.Show(tb, e.Location);
            };
        }
        public void SetShowSpellCheckMenu(object control, bool show) { if (control is Control c) SetShowSpellCheckMenu(c, show); }
        public void Check(object control) { if (control is Control c) Check(c); }
        public void Check(Control control)
        {
            if (!(TextHost(control) is TextBoxBase tb) || Lists().Length == 0) return;
            int pos = 0;
            while (pos < tb.TextLength)
            {
                var word = NextWord(tb.Text, ref pos, out int start);
                if (word == null) break;
                if (IsCorrect(word)) continue;
                tb.Select(start, word.Length);
                var sug = Suggest(word).Take(8).ToList();
                // Each unknown word gets a message box offering only the first suggestion, where
                // DevExpress opens a spelling form with the suggestion list and Ignore, Change and
                // Add actions. No or OK leaves the word and moves on. Cancel stops without raising
                // CheckCompleteFormShowing.
                var answer = MessageBox.Show(control.FindForm(), "\"" + word + "\" is not in the dictionary." + (sug.Count > 0 ? Environment.NewLine + "Replace with \"" + sug[0] + "\"?" : ""),
                    "Spelling", sug.Count > 0 ? MessageBoxButtons.YesNoCancel : MessageBoxButtons.OKCancel, MessageBoxIcon.Information);
                if (answer == DialogResult.Cancel) return;
                if (answer == DialogResult.Yes) { tb.SelectedText = sug[0]; pos = start + sug[0].Length; }
            }
            // The event is raised, but no completion form follows, unlike DevExpress, which tells
            // the user the check is complete.
            CheckCompleteFormShowing?.Invoke(this, EventArgs.Empty);
        }
        public bool IsCorrect(string word) { var l = Lists(); return l.Length == 0 || l.Any(w => w.Check(word)); }
        public IEnumerable<string> Suggest(string word) => Lists().SelectMany(w => w.Suggest(word)).Distinct();
        static string WordAt(string text, int i, out int start)
        {
            start = i;
            if (i < 0 || i >= text.Length || !char.IsLetter(text[i])) return "";
            while (start > 0 && (char.IsLetter(text[start - 1]) || text[start - 1] == '\'')) start--;
            int end = i;
            while (end < text.Length && (char.IsLetter(text[end]) || text[end] == '\'')) end++;
            return text.Substring(start, end - start).Trim('\'');
        }
        static string NextWord(string text, ref int pos, out int start)
        {
            while (pos < text.Length && !char.IsLetter(text[pos])) pos++;
            start = pos;
            if (pos >= text.Length) return null;
            while (pos < text.Length && (char.IsLetter(text[pos]) || text[pos] == '\'')) pos++;
            return text.Substring(start, pos - start).TrimEnd('\'');
        }
    }
}
