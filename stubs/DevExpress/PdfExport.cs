// Stands in for DevExpress.XtraPrinting's PDF export (commercial reporting suite): pages drawn with PDFsharp,
// fonts found among the machine's TrueType files by their family names.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Linq;
using System.Text;
using DevExpress.Drawing;
using DevExpress.XtraPrinting.Drawing;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace DevExpress.XtraPrinting
{
    internal static class PdfExporter
    {
        internal static IEnumerable<Brick> AllBricks(IEnumerable<Brick> bricks)
        {
            foreach (var b in bricks) { yield return b; foreach (var c in AllBricks(b.InnerBricks)) yield return c; }
        }
        public static void Export(IList<Page> pages, bool continuous, string path)
        {
            using (var fs = File.Create(path)) Export(pages, continuous, fs);
        }

        public static void Export(IList<Page> pages, bool continuous, Stream stream)
        {
            SystemFontResolver.Install();
            var doc = new PdfDocument();
            var ctx = PageRenderContext.For(pages, continuous);
            for (int i = 0; i < pages.Count; i++)
            {
                var p = doc.AddPage();
                p.Width = XUnit.FromPoint(pages[i].PageSize.Width);
                p.Height = XUnit.FromPoint(pages[i].PageSize.Height);
                using (var g = XGraphics.FromPdfPage(p))
                    PageDrawer.Draw(new PdfCanvas(g), pages[i], ctx[i]);
            }
            if (pages.Count == 0) doc.AddPage();
            // internal links: a brick with a navigation pair jumps to its target's page
            for (int i = 0; i < pages.Count; i++)
                foreach (var b in AllBricks(pages[i].InnerBricks).OfType<VisualBrick>().Where(b => b.NavigationPair?.Page != null))
                {
                    // Only bricks whose navigation pair points at a page in this export become
                    // links; web links, which DevExpress also writes into the PDF, are not created
                    // here.
                    int target = pages.IndexOf(b.NavigationPair.Page);
                    if (target < 0) continue;
                    float h = pages[i].PageSize.Height; var r = b.Rect;
                    doc.Pages[i].AddDocumentLink(new PdfSharp.Pdf.PdfRectangle(new XPoint(r.Left, h - r.Bottom), new XPoint(r.Right, h - r.Top)), target + 1);
                }
            doc.Save(stream, false);
        }
    }


    internal class PdfCanvas : ICanvas
    {
        readonly XGraphics g;
        readonly Dictionary<Image, XImage> images = new Dictionary<Image, XImage>();
        static readonly Dictionary<string, XFont> fonts = new Dictionary<string, XFont>();
        public PdfCanvas(XGraphics g) { this.g = g; }

        static XColor C(Color c) => XColor.FromArgb(c.A, c.R, c.G, c.B);
        internal static XFont Font(DXFont f)
        {
            f = f ?? new DXFont("Times New Roman", 9.75f);
            var key = f.Name + "|" + f.SizeInPoints + "|" + (int)f.Style;
            lock (fonts)
            {
                if (!fonts.TryGetValue(key, out var xf))
                {
                    var style = XFontStyleEx.Regular;
                    if (f.Bold) style |= XFontStyleEx.Bold;
                    if (f.Italic) style |= XFontStyleEx.Italic;
                    if (f.Underline) style |= XFontStyleEx.Underline;
                    if (f.Strikeout) style |= XFontStyleEx.Strikeout;
                    fonts[key] = xf = new XFont(f.Name, f.SizeInPoints, style);
                }
                return xf;
            }
        }
        public void FillRectangle(Color color, RectangleF r) => g.DrawRectangle(new XSolidBrush(C(color)), r.X, r.Y, r.Width, r.Height);
        public void DrawLine(Color color, float width, DashStyle dash, float x1, float y1, float x2, float y2)
        {
            var pen = new XPen(C(color), Math.Max(0.1, width));
            if (dash == DashStyle.Dot) pen.DashStyle = XDashStyle.Dot;
            else if (dash == DashStyle.Dash) pen.DashStyle = XDashStyle.Dash;
            g.DrawLine(pen, x1, y1, x2, y2);
        }
        public void DrawEllipse(Color color, float width, Color fill, RectangleF r)
        {
            if (fill.A > 0) g.DrawEllipse(new XSolidBrush(C(fill)), r.X, r.Y, r.Width, r.Height);
            g.DrawEllipse(new XPen(C(color), width), r.X, r.Y, r.Width, r.Height);
        }
        public void DrawImage(Image image, RectangleF r)
        {
            if (!images.TryGetValue(image, out var xi))
            {
                var ms = new MemoryStream();
                image.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                ms.Position = 0;
                images[image] = xi = XImage.FromStream(ms);
            }
            g.DrawImage(xi, r.X, r.Y, r.Width, r.Height);
        }
        public void DrawText(string text, DXFont font, Color color, float x, float y)
        {
            if (string.IsNullOrEmpty(text)) return;
            g.DrawString(text, Font(font), new XSolidBrush(C(color)), x, y, XStringFormats.TopLeft);
        }
        public SizeF MeasureText(string text, DXFont font)
        {
            var s = g.MeasureString(string.IsNullOrEmpty(text) ? " " : text, Font(font));
            return new SizeF((float)(string.IsNullOrEmpty(text) ? 0 : s.Width), (float)s.Height);
        }
        readonly Stack<XGraphicsState> states = new Stack<XGraphicsState>();
        public void PushRotation(PointF center, float degrees) { states.Push(g.Save()); g.RotateAtTransform(degrees, new XPoint(center.X, center.Y)); }
        public void PopRotation() { if (states.Count > 0) g.Restore(states.Pop()); }
        public void DrawWatermark(PageWatermark w, SizeF size)
        {
            if (w.Image != null) DrawImage(w.Image, new RectangleF(0, 0, size.Width, size.Height));
            if (string.IsNullOrEmpty(w.Text)) return;
            var st = g.Save();
            g.TranslateTransform(size.Width / 2, size.Height / 2);
            double angle = Math.Atan2(size.Height, size.Width) * 180 / Math.PI;
            if (w.TextDirection == DirectionMode.ForwardDiagonal) g.RotateTransform(-angle);
            else if (w.TextDirection == DirectionMode.BackwardDiagonal) g.RotateTransform(angle);
            else if (w.TextDirection == DirectionMode.Vertical) g.RotateTransform(-90);
            var f = Font(w.Font ?? new DXFont("Verdana", 72f));
            var ts = g.MeasureString(w.Text, f);
            var c = w.ForeColor;
            g.DrawString(w.Text, f, new XSolidBrush(XColor.FromArgb(255 - Math.Max(0, Math.Min(255, w.TextTransparency)), c.R, c.G, c.B)), -ts.Width / 2, -ts.Height / 2, XStringFormats.TopLeft);
            g.Restore(st);
        }
    }

    /// <summary>Finds TrueType files by family name (read from their 'name' table); common Windows families map to metric-compatible ones.</summary>
    internal class SystemFontResolver : IFontResolver
    {
        static readonly object gate = new object();
        static bool installed;
        readonly Dictionary<string, string> faces = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase); // "family|style" -> file
        readonly Dictionary<string, byte[]> data = new Dictionary<string, byte[]>();

        public static void Install()
        {
            lock (gate)
            {
                if (installed) return;
                installed = true;
                if (GlobalFontSettings.FontResolver == null) GlobalFontSettings.FontResolver = new SystemFontResolver();
            }
        }

        SystemFontResolver()
        {
            var dirs = new List<string> { "/usr/share/fonts", "/usr/local/share/fonts", Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".fonts") };
            var win = Environment.GetFolderPath(Environment.SpecialFolder.Fonts);
            if (!string.IsNullOrEmpty(win)) dirs.Add(win);
            foreach (var d in dirs.Where(Directory.Exists))
                foreach (var f in SafeFiles(d))
                {
                    var ext = Path.GetExtension(f).ToLowerInvariant();
                    if (ext != ".ttf" && ext != ".otf") continue;
                    var names = ReadNames(f);
                    if (names == null) continue;
                    var key = names.Item1 + "|" + StyleKey(names.Item2);
                    if (!faces.ContainsKey(key)) faces[key] = f;
                }
        }

        static IEnumerable<string> SafeFiles(string dir)
        {
            try { return Directory.GetFiles(dir, "*", SearchOption.AllDirectories); } catch (Exception) { return new string[0]; }
        }

        static string StyleKey(string sub)
        {
            sub = (sub ?? "").ToLowerInvariant();
            bool b = sub.Contains("bold"), i = sub.Contains("italic") || sub.Contains("oblique");
            return b && i ? "BI" : b ? "B" : i ? "I" : "R";
        }

        static readonly string[][] aliases =
        {
            new[] { "arial", "helvetica", "microsoft sans serif", "tahoma", "segoe ui", "calibri", "verdana", "century gothic", "franklin gothic medium" },
            new[] { "Liberation Sans", "Arimo", "DejaVu Sans" },
            new[] { "times new roman", "times", "cambria", "georgia", "garamond" },
            new[] { "Liberation Serif", "Tinos", "DejaVu Serif" },
            new[] { "courier new", "courier", "consolas", "lucida console" },
            new[] { "Liberation Mono", "Cousine", "DejaVu Sans Mono" },
        };

        public FontResolverInfo ResolveTypeface(string familyName, bool bold, bool italic)
        {
            var candidates = new List<string> { familyName };
            for (int i = 0; i < aliases.Length; i += 2)
                if (aliases[i].Contains((familyName ?? "").ToLowerInvariant())) candidates.AddRange(aliases[i + 1]);
            candidates.AddRange(new[] { "Liberation Sans", "DejaVu Sans" });
            string style = bold && italic ? "BI" : bold ? "B" : italic ? "I" : "R";
            foreach (var fam in candidates)
            {
                if (faces.TryGetValue(fam + "|" + style, out var file)) return new FontResolverInfo(file);
                if (faces.TryGetValue(fam + "|R", out file)) return new FontResolverInfo(file, bold, italic);
            }
            var any = faces.Values.FirstOrDefault();
            return any == null ? null : new FontResolverInfo(any, bold, italic);
        }

        public byte[] GetFont(string faceName)
        {
            lock (data)
            {
                if (!data.TryGetValue(faceName, out var bytes)) data[faceName] = bytes = File.ReadAllBytes(faceName);
                return bytes;
            }
        }

        /// <summary>Family (name id 1) and subfamily (name id 2) of a TrueType/OpenType file.</summary>
        static Tuple<string, string> ReadNames(string path)
        {
            try
            {
                using (var fs = File.OpenRead(path))
                using (var r = new BinaryReader(fs))
                {
                    Func<ushort> u16 = () => (ushort)((r.ReadByte() << 8) | r.ReadByte());
                    Func<uint> u32 = () => ((uint)u16() << 16) | u16();
                    u32();
                    int numTables = u16(); u16(); u16(); u16();
                    uint nameOffset = 0;
                    for (int i = 0; i < numTables; i++)
                    {
                        var tag = Encoding.ASCII.GetString(r.ReadBytes(4)); u32(); var off = u32(); u32();
                        if (tag == "name") nameOffset = off;
                    }
                    if (nameOffset == 0) return null;
                    fs.Position = nameOffset;
                    u16(); int count = u16(); int strOff = u16();
                    string fam = null, sub = null, famMac = null, subMac = null, typoFam = null, typoSub = null;
                    for (int i = 0; i < count; i++)
                    {
                        int platform = u16(), enc = u16(), lang = u16(), id = u16(), len = u16(), off = u16();
                        if (id != 1 && id != 2 && id != 16 && id != 17) continue;
                        long keep = fs.Position;
                        fs.Position = nameOffset + strOff + off;
                        var bytes = r.ReadBytes(len);
                        fs.Position = keep;
                        if (platform == 3 && (lang == 0x409 || fam == null))
                        {
                            var s = Encoding.BigEndianUnicode.GetString(bytes);
                            if (id == 1) fam = s; else if (id == 2) sub = s; else if (id == 16) typoFam = s; else typoSub = s;
                        }
                        else if (platform == 1)
                        {
                            var s = Encoding.ASCII.GetString(bytes);
                            if (id == 1) famMac = s; else if (id == 2) subMac = s;
                        }
                    }
                    fam = fam ?? famMac; sub = sub ?? subMac;
                    return fam == null ? null : Tuple.Create(fam, sub ?? "Regular");
                }
            }
            catch (Exception) { return null; }
        }
    }
}
