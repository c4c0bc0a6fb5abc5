/*
 * Turns the engine's drawing calls into PDF page content: each call projects its points from world
 * to render pixels, flips y against the page height and appends PDF path, text, image or clip
 * operators to the open page's text buffer. StartPage opens a page and EndPage stores its content
 * as ASCII bytes, while the images drawn on it are kept in a list shared by all pages. Save then
 * numbers the objects (catalog, page tree, a page and content pair per page, the images, info and
 * font) and writes them with a cross-reference table. PrinterRender drives this by letting each
 * printer draw into the render, then saving once. Pages build up in the render across calls,
 * because nothing in the shown code clears them.
 */
namespace RenderFormats
{
    using System;
    using System.Collections.Generic;
    using System.Drawing;
    using System.Drawing.Imaging;
    using System.Globalization;
    using System.IO;
    using System.Text;
    using MiviTro.Geometry;
    using MiviTro.Render;
    using Matrix = MiviTro.Geometry.Matrix;

    /// <summary>
    /// A render that writes PDF pages: lines, polylines and filled areas become PDF paths, text
    /// is drawn as its glyph outlines over the same text written invisible (so it can be searched
    /// and copied) and images are embedded as JPEG. One pixel of the render is
    /// one PDF point (1/72 inch).
    /// </summary>
    public class PdfRender : vdRender
    {
        /// <summary>
        /// This only adds the /Title entry to the info object in Save.
        /// </summary>
        readonly bool mPdfA;
        readonly bool mCompressImages;
        /// <summary>
        /// Holds one finished content stream per page. Index i lines up with mPageSizes[i] and
        /// mPageImages[i].
        /// </summary>
        readonly List<byte[]> mPages = new List<byte[]>();
        readonly List<SizeF> mPageSizes = new List<SizeF>();
        /// <summary>
        /// For each page, this lists the indices into mImages of the images drawn on it. Save turns
        /// them into the page's /XObject resources.
        /// </summary>
        readonly List<List<int>> mPageImages = new List<List<int>>();
        /// <summary>
        /// Images from all pages are kept here. Index i is named /Im{i} in content and is written
        /// as object firstImage + i.
        /// </summary>
        readonly List<ImageData> mImages = new List<ImageData>();
        /// <summary>
        /// This is null when no page is open. CanWrite checks it, so drawing outside
        /// StartPage/EndPage writes nothing.
        /// </summary>
        StringBuilder mContent;
        /// <summary>
        /// Render pixels grow downward and PDF points grow upward, so each y is written as
        /// mPageHeight minus y.
        /// </summary>
        float mPageHeight;
        /// <summary>
        /// Counts the q operators left open by clip pushes, so EndPage can close them with matching
        /// Q.
        /// </summary>
        int mClipDepth;

        class ImageData
        {
            public byte[] Jpeg;
            public int Width, Height;
        }

        /// <param name="pdfA">Write the PDF/A identification.</param>
        /// <param name="compressImages">Embed images as JPEG (always done here).</param>
        public PdfRender(bool pdfA, bool compressImages)
        {
            mPdfA = pdfA;
            mCompressImages = compressImages;
            RenderMode = Mode.Wire2d;
        }
        public override DisplayMode Display { get { return DisplayMode.PRINT_MAX; } }
        /// <summary>
        /// At 72 dpi one render pixel is one PDF point.
        /// </summary>
        public override float DpiY { get { return 72f; } }
        public int PageCount { get { return mPages.Count; } }

        #region Pages
        /// <summary>Starts a page of the size in points; the drawing calls go to it until EndPage.</summary>
        public void StartPage(float widthPoints, float heightPoints)
        {
            // Page size and image list are added here, but the content is added only in EndPage.
            // Each StartPage must therefore be followed by EndPage to keep the three lists the
            // same length.
            mContent = new StringBuilder();
            mPageHeight = heightPoints;
            mClipDepth = 0;
            mPageSizes.Add(new SizeF(widthPoints, heightPoints));
            mPageImages.Add(new List<int>());
            // Sets round line caps and round joins for the whole page.
            mContent.Append("1 J 1 j\n");
        }
        public void EndPage()
        {
            if (mContent == null) return;
            // Closes every clip still open, so each q in the stream has its Q.
            while (mClipDepth > 0) { mContent.Append("Q\n"); mClipDepth--; }
            mPages.Add(Encoding.ASCII.GetBytes(mContent.ToString()));
            mContent = null;
        }
        /// <summary>
        /// Formats a number with at most three decimals and a '.' separator whatever the culture.
        /// NaN and infinity become 0, for example 12.34567 gives "12.346" and 2.0 gives "2".
        /// </summary>
        static string F(double v)
        {
            if (double.IsNaN(v) || double.IsInfinity(v)) v = 0;
            return Math.Round(v, 3).ToString("0.###", CultureInfo.InvariantCulture);
        }
        /// <summary>
        /// Also false while the draw status is Break, so an interrupted drawing stops adding
        /// operators.
        /// </summary>
        bool CanWrite { get { return mContent != null && StatusDraw != DrawStatus.Break; } }
        void Point(gPoint viewPixel, string op)
        {
            // Writes x and the flipped y before the operator. For example, with a page height of
            // 792, pixel (50, 100) becomes "50 692 m".
            mContent.Append(F(viewPixel.x)).Append(' ').Append(F(mPageHeight - viewPixel.y)).Append(' ').Append(op).Append('\n');
        }
        gPoint ToPage(gPoint pt)
        {
            // Projects through the world-to-pixel matrix, then shifts by UpperLeft. The z value is
            // dropped.
            gPoint p = World2Pixelmatrix.projectTransform(pt);
            return new gPoint(p.x + UpperLeft.X, p.y + UpperLeft.Y, 0);
        }
        void SetStroke()
        {
            Color c = CurrentColor();
            mContent.Append(F(c.R / 255.0)).Append(' ').Append(F(c.G / 255.0)).Append(' ').Append(F(c.B / 255.0)).Append(" RG\n");
            // The width is kept at 0.1 or more, because a PDF width of 0 means the thinnest line
            // the device can show.
            double w = PenStyle.GetPixelWidth(this);
            mContent.Append(F(Math.Max(0.1, w))).Append(" w\n");
        }
        void SetFill()
        {
            Color c = CurrentColor();
            mContent.Append(F(c.R / 255.0)).Append(' ').Append(F(c.G / 255.0)).Append(' ').Append(F(c.B / 255.0)).Append(" rg\n");
        }
        void Path(gPoints pts, bool close)
        {
            // The first point starts the subpath with m and every later point adds an l segment.
            for (int i = 0; i < pts.Count; i++) Point(ToPage(pts[i]), i == 0 ? "m" : "l");
            if (close) mContent.Append("h\n");
        }
        #endregion

        #region Drawing calls
        public override void DrawLine(object sender, gPoint sp, gPoint ep)
        {
            LineType lt = PenStyle.LineType;
            // A line type that isn't drawn solid gets the segment to draw its own pattern. This
            // check happens before CanWrite.
            if (lt != null && !lt.IsDrawSolid(this))
            {
                lt.DrawLine(sender, this, sp, ep, 0.0, true);
                return;
            }
            if (!CanWrite) return;
            SetStroke();
            Point(ToPage(sp), "m");
            Point(ToPage(ep), "l");
            mContent.Append("S\n");
        }
        public override void DrawPLine(object sender, gPoints points)
        {
            if (points == null || points.Count == 0) return;
            LineType lt = PenStyle.LineType;
            if (points.Count > 1 && lt != null && !lt.IsDrawSolid(this))
            {
                lt.DrawPLine(sender, this, points, 0.0);
                return;
            }
            if (!CanWrite) return;
            SetStroke();
            Path(points, false);
            // A single point gets a zero-length segment back to itself, which the round caps set
            // in StartPage show as a dot.
            if (points.Count == 1) Point(ToPage(points[0]), "l");
            mContent.Append("S\n");
        }
        public override void DrawSolidPolygon(object sender, gPoints inpoints, PolygonType ptype)
        {
            // A fill of alpha 0 (a transparent solid fill) leaves the page as it is.
            if (inpoints == null || inpoints.Count < 3 || !CanWrite || CurrentColor().A == 0) return;
            // In LINES polygon mode the outline is stroked closed, not filled.
            if (PolygonMode == PolygonModeEnum.LINES)
            {
                SetStroke();
                Path(inpoints, true);
                mContent.Append("S\n");
                return;
            }
            SetFill();
            if (ptype == PolygonType.TriangleStrip)
            {
                // Each window of three points is one closed triangle subpath: 5 points give
                // triangles 0-1-2, 1-2-3 and 2-3-4. They are all filled together by one
                // nonzero-rule f.
                for (int i = 0; i + 2 < inpoints.Count; i++)
                {
                    Point(ToPage(inpoints[i]), "m"); Point(ToPage(inpoints[i + 1]), "l"); Point(ToPage(inpoints[i + 2]), "l");
                    mContent.Append("h\n");
                }
                mContent.Append("f\n");
                return;
            }
            Path(inpoints, true);
            // Uses even-odd filling, so a self-overlapping outline leaves holes where it crosses
            // itself.
            mContent.Append("f*\n");
        }
        public override void DrawPolyPolygon(object sender, IList<gPoints> contours)
        {
            if (contours == null || !CanWrite || CurrentColor().A == 0) return;
            SetFill();
            bool any = false;
            foreach (gPoints c in contours)
            {
                if (c == null || c.Count < 3) continue;
                Path(c, true);
                any = true;
            }
            // All contours form one path filled even-odd, so a square inside another square leaves
            // a ring. When no contour has 3 points, no fill operator is written.
            if (any) mContent.Append("f*\n");
        }
        /// <summary>
        /// Glyph outlines are drawn only while a page is open and drawing isn't broken.
        /// </summary>
        protected override bool CanDrawGlyphs { get { return CanWrite; } }
        public override void DrawString(object sender, grTextStyle style, grTextStyleExtra extra, string str, Box textBox)
        {
            // Text is skipped when the Texts rendering filter is set.
            if (CanWrite && style != null && !string.IsNullOrEmpty(str) && (RenderingFilter & RenderingFilterFlag.Texts) == 0)
            {
                // Helvetica, invisible (3 Tr), one em of the style tall, on the baseline of the outlines.
                grTextStyle gs = style.GlobalStyle(extra);
                double em = gs.EmHeight, y = -gs.Ascent - gs.TopLeftOffsetY;
                // Projects the text origin on the baseline, one em along x and one em along y. The
                // font size is the projected length of the y axis.
                gPoint o = ToPage(new gPoint(0, y, 0)), xa = ToPage(new gPoint(em, y, 0)), ya = ToPage(new gPoint(0, y + em, 0));
                double size = Math.Max(1e-3, Math.Sqrt((ya.x - o.x) * (ya.x - o.x) + (ya.y - o.y) * (ya.y - o.y)));
                // The text matrix holds both projected axes divided by the size, with y
                // differences negated for the flip, and the flipped origin. For unrotated text
                // whose em is 10 pixels and points up the page, size is 10 and the matrix is 1 0 0
                // 1 ox (height - oy).
                mContent.Append("BT 3 Tr /F1 ").Append(F(size)).Append(" Tf ").Append(F((xa.x - o.x) / size)).Append(' ').Append(F((o.y - xa.y) / size)).Append(' ')
                    .Append(F((ya.x - o.x) / size)).Append(' ').Append(F((o.y - ya.y) / size)).Append(' ').Append(F(o.x)).Append(' ').Append(F(mPageHeight - o.y)).Append(" Tm (");
                // Escapes each character for a PDF string. Parentheses and backslash get a
                // backslash, printable ASCII stays as is, codes up to 255 become three octal
                // digits (é, 233, becomes \351) and anything above 255 becomes ?.
                foreach (char c in gs.StringToCharArray(str, false))
                    mContent.Append(c == '(' || c == ')' || c == '\\' ? "\\" + c : c >= ' ' && c < 127 ? c.ToString() : c < 256 ? "\\" + Convert.ToString(c, 8).PadLeft(3, '0') : "?");
                mContent.Append(") Tj ET\n");
            }
            // The base drawing runs in every case, whether or not the invisible text was written.
            base.DrawString(sender, style, extra, str, textBox);
        }
        public override void PixelLineDraw(gPoint p1, gPoint p2)
        {
            if (!CanWrite) return;
            SetStroke();
            // These points are already render pixels, so they are only shifted by UpperLeft and
            // never projected.
            Point(new gPoint(p1.x + UpperLeft.X, p1.y + UpperLeft.Y), "m");
            Point(new gPoint(p2.x + UpperLeft.X, p2.y + UpperLeft.Y), "l");
            mContent.Append("S\n");
        }
        public override void DrawImage(object sender, ImageBind cImage, double cWidth, double cHeight)
        {
            if (cImage == null || !cImage.IsValid() || !CanWrite) return;
            ImageData data = new ImageData();
            // The bitmap is 24-bit RGB on a white background, so transparent parts come out white
            // in the JPEG.
            using (Bitmap bmp = new Bitmap(cImage.Width, cImage.Height, PixelFormat.Format24bppRgb))
            {
                using (Graphics g = Graphics.FromImage(bmp))
                {
                    g.Clear(Color.White);
                    cImage.DrawImage(g, new Rectangle(0, 0, bmp.Width, bmp.Height), new Rectangle(0, 0, cImage.Width, cImage.Height), 255);
                }
                using (MemoryStream ms = new MemoryStream())
                {
                    bmp.Save(ms, ImageFormat.Jpeg);
                    data.Jpeg = ms.ToArray();
                }
                data.Width = bmp.Width;
                data.Height = bmp.Height;
            }
            mImages.Add(data);
            int index = mImages.Count - 1;
            // The image is recorded on the open page. CanWrite has already ensured a page exists.
            mPageImages[mPageImages.Count - 1].Add(index);
            // A PDF image fills the unit square, so the cm matrix maps that square onto the
            // projected image corners. Its columns are the flipped x and y edges, and the last
            // pair is the flipped origin.
            gPoint o = ToPage(new gPoint(0, 0, 0));
            gPoint xa = ToPage(new gPoint(cWidth, 0, 0));
            gPoint ya = ToPage(new gPoint(0, cHeight, 0));
            double ox = o.x, oy = mPageHeight - o.y;
            double ax = xa.x - o.x, ay = -(xa.y - o.y);
            double bx = ya.x - o.x, by = -(ya.y - o.y);
            // The q and Q pair keeps the cm transform limited to this one image.
            mContent.Append("q ").Append(F(ax)).Append(' ').Append(F(ay)).Append(' ').Append(F(bx)).Append(' ').Append(F(by)).Append(' ')
                .Append(F(ox)).Append(' ').Append(F(oy)).Append(" cm /Im").Append(index).Append(" Do Q\n");
        }
        public override void Clear(Color color, bool applyGradient)
        {
            if (mContent == null) return;
            // An empty colour is painted as white. The applyGradient argument is not used here.
            if (IsColorEmpty(color)) color = Color.White;
            mContent.Append(F(color.R / 255.0)).Append(' ').Append(F(color.G / 255.0)).Append(' ').Append(F(color.B / 255.0)).Append(" rg\n");
            // Fills the render's rectangle. Its PDF bottom edge is the page height minus the top
            // minus the height, for example 792 - 0 - 792 = 0 for a full page.
            mContent.Append(F(UpperLeft.X)).Append(' ').Append(F(mPageHeight - UpperLeft.Y - Height)).Append(' ').Append(F(Width)).Append(' ').Append(F(Height)).Append(" re f\n");
        }
        public override void PushClipPerigram(Matrix toView, gPoints perigram, MiviTro.Geometry.GpcWrapper.ClippingOperation oper)
        {
            // The clipping region is pushed in every case, so PopClipPerigram's Pop always has a
            // matching push.
            ClippingRegion.Push(toView ?? CurrentMatrix, perigram, oper);
            // With fewer than 3 points the clip stays as it was, but a q is still written so the
            // later Q pairs up.
            if (mContent == null || perigram == null || perigram.Count < 3) { mClipDepth++; if (mContent != null) mContent.Append("q\n"); return; }
            mContent.Append("q\n");
            mClipDepth++;
            Matrix tv = toView ?? CurrentMatrix;
            for (int i = 0; i < perigram.Count; i++)
            {
                // Goes through the view matrix and then view-to-pixel, instead of the
                // world-to-pixel projection used by ToPage.
                gPoint v = View2PixelMatrix.projectTransform(tv.Transform(perigram[i]));
                Point(new gPoint(v.x + UpperLeft.X, v.y + UpperLeft.Y), i == 0 ? "m" : "l");
            }
            // Closes the outline, makes it the clip with the nonzero rule and paints nothing.
            mContent.Append("h W n\n");
        }
        public override void PopClipPerigram()
        {
            ClippingRegion.Pop();
            // Writes Q only for a clip this page opened, which keeps the page's q and Q count
            // balanced.
            if (mContent != null && mClipDepth > 0)
            {
                mContent.Append("Q\n");
                mClipDepth--;
            }
        }
        #endregion

        #region File
        /// <summary>Writes the pages as a PDF file into the stream.</summary>
        public void Save(Stream output)
        {
            // Closes a page still open, so its content is included.
            if (mContent != null) EndPage();
            List<long> offsets = new List<long>();
            MemoryStream ms = new MemoryStream();
            Action<string> w = s => { byte[] b = Encoding.ASCII.GetBytes(s); ms.Write(b, 0, b.Length); };
            w("%PDF-1.4\n");
            // A comment line of high bytes right after the header marks the file as binary.
            byte[] binaryMark = { (byte)'%', 0xE2, 0xE3, 0xCF, 0xD3, (byte)'\n' };
            ms.Write(binaryMark, 0, binaryMark.Length);
            int pageCount = mPages.Count;
            // objects: 1 catalog, 2 pages, then per page: page, content; then images
            int firstPage = 3;
            // Numbering example: 2 pages and 1 image give pages 3 and 5, contents 4 and 6, image
            // 7, info 8 and font 9, so total is 9.
            int firstImage = firstPage + pageCount * 2;
            int infoObj = firstImage + mImages.Count;
            int fontObj = infoObj + 1;
            int total = fontObj;
            // Records the byte offset where object n starts, at list index n-1, for the
            // cross-reference table.
            Action<int> begin = n => { while (offsets.Count < n) offsets.Add(0); offsets[n - 1] = ms.Position; w(n + " 0 obj\n"); };
            begin(1);
            w("<< /Type /Catalog /Pages 2 0 R >>\nendobj\n");
            begin(2);
            StringBuilder kids = new StringBuilder();
            for (int i = 0; i < pageCount; i++) kids.Append(firstPage + i * 2).Append(" 0 R ");
            w("<< /Type /Pages /Kids [" + kids + "] /Count " + pageCount + " >>\nendobj\n");
            for (int i = 0; i < pageCount; i++)
            {
                int pageObj = firstPage + i * 2;
                begin(pageObj);
                StringBuilder xo = new StringBuilder();
                foreach (int im in mPageImages[i]) xo.Append("/Im").Append(im).Append(' ').Append(firstImage + im).Append(" 0 R ");
                w("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " + F(mPageSizes[i].Width) + " " + F(mPageSizes[i].Height) + "] /Contents " + (pageObj + 1) + " 0 R /Resources << /Font << /F1 " + fontObj + " 0 R >> /XObject << " + xo + ">> >> >>\nendobj\n");
                begin(pageObj + 1);
                // The length counts only the content bytes. The newline before endstream is not
                // part of it.
                w("<< /Length " + mPages[i].Length + " >>\nstream\n");
                ms.Write(mPages[i], 0, mPages[i].Length);
                w("\nendstream\nendobj\n");
            }
            for (int i = 0; i < mImages.Count; i++)
            {
                begin(firstImage + i);
                ImageData im = mImages[i];
                w("<< /Type /XObject /Subtype /Image /Width " + im.Width + " /Height " + im.Height + " /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length " + im.Jpeg.Length + " >>\nstream\n");
                ms.Write(im.Jpeg, 0, im.Jpeg.Length);
                w("\nendstream\nendobj\n");
            }
            begin(infoObj);
            w("<< /Producer (MiviTro PdfRender)" + (mPdfA ? " /Title (PDF/A)" : "") + " >>\nendobj\n");
            begin(fontObj);
            w("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>\nendobj\n");
            long xref = ms.Position;
            // Entry 0 is the free-list head. Then one 10-digit offset line per object follows in
            // object-number order, each entry 20 bytes long.
            w("xref\n0 " + (total + 1) + "\n0000000000 65535 f \n");
            for (int i = 0; i < total; i++) w(offsets[i].ToString("0000000000") + " 00000 n \n");
            // /Size counts object 0 as well, so it is total + 1.
            w("trailer\n<< /Size " + (total + 1) + " /Root 1 0 R /Info " + infoObj + " 0 R >>\nstartxref\n" + xref + "\n%%EOF\n");
            ms.Position = 0;
            // Copies from the start of the buffer, after the position was rewound.
            ms.CopyTo(output);
        }
        #endregion
    }
}

namespace MiviTro.Render
{
    using System;
    using System.IO;
    using MiviTro.Professional.vdObjects;
    using RenderFormats;

    /// <summary>Prints layouts through the renders that write files (PDF pages).</summary>
    public static class PrinterRender
    {
        /// <summary>One PDF page for each printer (its layout, paper, window and scale), saved to the file.</summary>
        public static bool ExportMultiPagePDF(PdfRender pdf, vdDocument document, vdPrint[] pages, string filename)
        {
            // Any exception while drawing or writing is caught and reported as false.
            if (pdf == null || pages == null || pages.Length == 0 || string.IsNullOrEmpty(filename)) return false;
            try
            {
                using (MemoryStream ms = Export(pdf, document, pages))
                {
                    // Null means no page was drawn, so no file is created.
                    if (ms == null) return false;
                    using (FileStream fs = new FileStream(filename, FileMode.Create, FileAccess.Write))
                        ms.CopyTo(fs);
                }
                return true;
            }
            catch
            {
                return false;
            }
        }
        /// <summary>
        /// The document printed into a stream with the render: with the given printer, or else
        /// the extents of the active layout scaled to fit its paper.
        /// </summary>
        public static MemoryStream StreamExport(PdfRender pdf, vdDocument document, vdPrint printer, string name)
        {
            if (document == null || pdf == null) return null;
            if (printer == null)
            {
                // With no printer given, a copy of the active layout's printer is set to its
                // extents, scaled to fit and centred, in that order.
                printer = new vdPrint(document.ActiveLayOut.Printer);
                printer.PrintExtents();
                printer.PrintScaleToFit();
                printer.CenterDrawingToPaper();
            }
            return Export(pdf, document, new vdPrint[] { printer });
        }
        static MemoryStream Export(PdfRender pdf, vdDocument document, vdPrint[] pages)
        {
            // Every printer draws into the same render, so pages add up in order. Null printers
            // are skipped, and a printer without a layout gets the active one when a document is
            // given.
            foreach (vdPrint p in pages)
            {
                if (p == null) continue;
                if (p.Layout == null && document != null) p.SetLayout(document.ActiveLayOut);
                p.DrawToPdf(pdf);
            }
            // With no pages at all there is nothing to save, and null is returned.
            if (pdf.PageCount == 0) return null;
            MemoryStream ms = new MemoryStream();
            pdf.Save(ms);
            // Rewound so the caller reads the PDF from its first byte.
            ms.Position = 0;
            return ms;
        }
    }
}
