using System;
using System.Drawing;
using System.IO;
using MiviTro.Geometry;
using MiviTro.Professional.Components;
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
                Assert.Equal(2, opened.Model.Entities.Count);
                vdLine line = opened.Model.Entities[0] as vdLine;
                Assert.NotNull(line);
                Assert.Equal(10.0, line.EndPoint.x, 6);
                vdCircle circle = opened.Model.Entities[1] as vdCircle;
                Assert.NotNull(circle);
                Assert.Equal(3.0, circle.Radius, 6);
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
