using System;
using System.Drawing;
using System.IO;
using MiviTro.Geometry;
using MiviTro.Professional.Components;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using Xunit;

namespace MiviTro.Tests
{
    // Each test takes the path a caller of the engine takes: a vdDocumentComponent's document,
    // figures added to the model, then the job.
    public class EngineJobsTests
    {
        static vdDocument NewDocument()
        {
            return new vdDocumentComponent().Document;
        }

        static vdDocument DocumentWithFigures()
        {
            vdDocument doc = NewDocument();
            doc.Model.Entities.AddItem(new vdLine(doc, new gPoint(0, 0, 0), new gPoint(10, 5, 0)));
            doc.Model.Entities.AddItem(new vdCircle(doc, new gPoint(20, 0, 0), 3));
            // The further figures lie inside the line's and circle's box, so the extents stay the same.
            doc.Model.Entities.AddItem(new vdArc(doc, new gPoint(5, 0, 0), 2, Math.PI / 6, Math.PI / 2));
            doc.Model.Entities.AddItem(new vdPolyline(doc, new gPoints(new gPoint[] { new gPoint(2, -2, 0), new gPoint(6, -2, 0), new gPoint(6, -1, 0) })));
            doc.Model.Entities.AddItem(new vdText(doc, "AB", new gPoint(1, 3, 0), 1));
            vdPolyline hatch = new vdPolyline(doc, new gPoints(new gPoint[] { new gPoint(12, -2, 0), new gPoint(15, -2, 0), new gPoint(15, 1, 0), new gPoint(12, 1, 0) }));
            hatch.Flag = VdConstPlineFlag.PlFlagCLOSE;
            hatch.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModePattern);
            hatch.HatchProperties.HatchPattern = doc.HatchPatterns.FindName("ANSI31");
            hatch.HatchProperties.HatchScale = 0.3;
            hatch.HatchProperties.FillColor = new vdColor(Color.Red);
            doc.Model.Entities.AddItem(hatch);
            vdBlock block = new vdBlock(doc, "MARK");
            block.Entities.AddItem(new vdLine(doc, new gPoint(0, 0, 0), new gPoint(1, 1, 0)));
            doc.Blocks.AddItem(block);
            doc.Model.Entities.AddItem(new vdInsert(doc, block, new gPoint(16, 2, 0), Math.PI / 2, 1, 1, 1));
            return doc;
        }

        [Fact]
        public void Extents_of_the_model_cover_its_figures()
        {
            vdDocument doc = DocumentWithFigures();
            Box box = doc.Model.Entities.GetBoundingBox(true, true);
            Assert.Equal(0.0, box.Min.x, 6);
            Assert.Equal(-3.0, box.Min.y, 6);
            Assert.Equal(23.0, box.Max.x, 6);
            Assert.Equal(5.0, box.Max.y, 6);
        }

        [Theory]
        [InlineData(".vdml")]
        [InlineData(".vdcl")]
        public void Saved_document_opens_with_the_same_figures(string extension)
        {
            vdDocument doc = DocumentWithFigures();
            string file = Path.Combine(Path.GetTempPath(), "mivitro_job_" + Guid.NewGuid().ToString("N") + extension);
            try
            {
                Assert.True(doc.SaveAs(file));
                vdDocument opened = NewDocument();
                Assert.True(opened.Open(file));
                vdEntities figures = opened.Model.Entities;
                Assert.Equal(7, figures.Count);
                Assert.Equal(10.0, ((vdLine)figures[0]).EndPoint.x, 6);
                Assert.Equal(3.0, ((vdCircle)figures[1]).Radius, 6);
                vdArc arc = (vdArc)figures[2];
                Assert.Equal(5.0, arc.Center.x, 6);
                Assert.Equal(2.0, arc.Radius, 6);
                Assert.Equal(Math.PI / 6, arc.StartAngle, 6);
                Assert.Equal(Math.PI / 2, arc.EndAngle, 6);
                vdPolyline polyline = (vdPolyline)figures[3];
                Assert.Equal(3, polyline.VertexList.Count);
                Assert.Equal(-1.0, polyline.VertexList[2].y, 6);
                vdText text = (vdText)figures[4];
                Assert.Equal("AB", text.TextString);
                Assert.Equal(1.0, text.Height, 6);
                Assert.Equal(3.0, text.InsertionPoint.y, 6);
                vdPolyline hatch = (vdPolyline)figures[5];
                Assert.Equal(VdConstPlineFlag.PlFlagCLOSE, hatch.Flag);
                Assert.Equal(4, hatch.VertexList.Count);
                Assert.Equal(VdConstFill.VdFillModePattern, hatch.HatchProperties.FillMode);
                Assert.Same(opened.HatchPatterns.FindName("ANSI31"), hatch.HatchProperties.HatchPattern);
                Assert.Equal(0.3, hatch.HatchProperties.HatchScale, 6);
                Assert.Equal(Color.Red.ToArgb(), hatch.HatchProperties.FillColor.SystemColor.ToArgb());
                vdInsert insert = (vdInsert)figures[6];
                Assert.Equal(16.0, insert.InsertionPoint.x, 6);
                Assert.Equal(Math.PI / 2, insert.Rotation, 6);
                Assert.Equal("MARK", insert.Block.Name);
                Assert.Same(opened.Blocks.FindName("MARK"), insert.Block);
                Assert.Equal(1.0, ((vdLine)insert.Block.Entities[0]).EndPoint.y, 6);
            }
            finally
            {
                if (File.Exists(file)) File.Delete(file);
            }
        }

        [Fact]
        public void Zoom_extents_centres_the_view_on_the_figures()
        {
            vdDocument doc = DocumentWithFigures();
            doc.Model.ZoomExtents();
            Assert.Equal(11.5, doc.Model.ViewCenter.x, 3);
            Assert.Equal(1.0, doc.Model.ViewCenter.y, 3);
            Assert.True(doc.Model.ViewSize >= 8.0);
        }

        [Fact]
        public void Extents_after_inserting_a_figure_at_the_front_cover_all_figures()
        {
            vdDocument doc = DocumentWithFigures();
            doc.Model.Entities.InsertAt(0, new vdCircle(doc, new gPoint(5, 1, 0), 0.5));
            Box box = doc.Model.GetExtents();
            Assert.Equal(0.0, box.Min.x, 6);
            Assert.Equal(-3.0, box.Min.y, 6);
            Assert.Equal(23.0, box.Max.x, 6);
            Assert.Equal(5.0, box.Max.y, 6);
        }

        [Fact]
        public void Loading_a_pattern_file_adds_each_of_its_patterns()
        {
            vdDocument doc = NewDocument();
            string pat = "*TESTA, first\n0, 0,0, 0,2\n*TESTB, second\n45, 0,0, 0,1, 1,-0.5\n90, 0,0, 0,1\n";
            using (MemoryStream stream = new MemoryStream(System.Text.Encoding.ASCII.GetBytes(pat)))
                Assert.True(doc.HatchPatterns.Load(stream, false));
            Assert.Equal(1, doc.HatchPatterns.FindName("TESTA").PatternLines.Count);
            vdHatchPattern second = doc.HatchPatterns.FindName("TESTB");
            Assert.NotNull(second);
            Assert.Equal(2, second.PatternLines.Count);
        }

        [Fact]
        public void Gdi_render_draws_the_figures_on_the_background()
        {
            vdDocument doc = DocumentWithFigures();
            Box box = doc.Model.Entities.GetBoundingBox(true, true);
            using (Bitmap bmp = new Bitmap(200, 100))
            {
                using (Graphics g = Graphics.FromImage(bmp))
                    doc.Model.RenderToGraphics(g, box, bmp.Width, bmp.Height);
                Color background = bmp.GetPixel(100, 99);
                int drawn = 0;
                for (int x = 0; x < bmp.Width; x++)
                    for (int y = 0; y < bmp.Height; y++)
                        if (bmp.GetPixel(x, y).ToArgb() != background.ToArgb())
                            drawn++;
                Assert.True(drawn > 50, "figure pixels: " + drawn);
                Assert.True(drawn < bmp.Width * bmp.Height / 4, "figure pixels: " + drawn);
            }
        }

        [Fact]
        public void Undo_and_redo_of_an_edit()
        {
            vdDocument doc = DocumentWithFigures();
            vdLine line = (vdLine)doc.Model.Entities[0];
            doc.UndoHistory.StoreUndoGroup(true, "EDIT");
            line.EndPoint = new gPoint(30, 5, 0);
            doc.UndoHistory.StoreUndoGroup(false, "EDIT");
            doc.UndoHistory.Undo();
            Assert.Equal(10.0, line.EndPoint.x, 6);
            doc.UndoHistory.Redo();
            Assert.Equal(30.0, line.EndPoint.x, 6);
        }
    }
}
