/*
 * Runs the engine's outer layers end to end on new documents and checks the results through the
 * engine's own API. The COM-style classes wrap a vdDocument, and their calls must show in the
 * wrapped document or in a saved file. The control test hosts VdProControl in a form, opens a
 * saved drawing and counts its per-figure draw events. The ray component exports a one-face model
 * to a scene file, whose text is checked with CountOf. xUnit builds a new instance for each test,
 * so each test gets its own temporary folder, created in the constructor and deleted in Dispose.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using MiviTro.Geometry;
using MiviTro.Professional.Components;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using Xunit;

namespace Engine.Satellites.Tests
{
    /// <summary>Jobs of the engine's outer layers: the COM wrappers (IxreNia), the ActiveX-style control, the ray-tracing scene export.</summary>
    public class EngineLayersTests : IDisposable
    {
        /// <summary>
        /// A GUID in the name keeps repeated or parallel runs from sharing a folder.
        /// </summary>
        readonly string mFolder = Path.Combine(Path.GetTempPath(), "layers_" + Guid.NewGuid().ToString("N"));

        public EngineLayersTests() { Directory.CreateDirectory(mFolder); }

        /// <summary>
        /// Delete failures are swallowed so cleanup never fails a test.
        /// </summary>
        public void Dispose() { try { Directory.Delete(mFolder, true); } catch { } }

        [Fact]
        public void ComClientAddsALineThroughTheWrapperAndSavesTheDrawing()
        {
            vdDocument doc = new vdDocumentComponent().Document;
            doc.New();
            // As a COM client sees it: the document interface, points passed as arrays of doubles.
            IxveVo.vdDocument com = new IxreNia.cvdDocument(doc);
            // COM clients pass points as three-element double arrays of x, y and z.
            IxveVo.vdLine added = com.Entities.AddLine(new double[] { 1, 2, 0 }, new double[] { 11, 7, 0 });
            Assert.NotNull(added);
            string file = Path.Combine(mFolder, "wrapped.vdml");
            // FileError is the assertion message, so a failed save reports the wrapper's error
            // text.
            Assert.True(com.SaveAs(file, IxveVo.VdConstFileVer.DefaultVersion), com.FileError);

            vdDocument reopened = new vdDocumentComponent().Document;
            Assert.True(reopened.Open(file));
            // Reopened through the plain engine API; exactly one figure, a vdLine with the passed
            // coordinates, must come back.
            vdLine line = Assert.IsType<vdLine>(Assert.Single(reopened.Model.Entities.Cast<vdFigure>()));
            Assert.Equal(new gPoint(1, 2, 0), line.StartPoint);
            Assert.Equal(new gPoint(11, 7, 0), line.EndPoint);
        }

        [Fact]
        public void ComClientReordersTheFiguresOfABlock()
        {
            vdDocument doc = new vdDocumentComponent().Document;
            doc.New();
            IxveVo.vdDocument com = new IxreNia.cvdDocument(doc);
            IxveVo.vdBlock block = com.Blocks.Add("PAIR", new double[] { 0, 0, 0 });
            IxveVo.vdLine first = block.AddLine(new double[] { 0, 0, 0 }, new double[] { 1, 0, 0 });
            IxveVo.vdLine second = block.AddLine(new double[] { 0, 1, 0 }, new double[] { 1, 1, 0 });
            // Moves second ahead of first; the block's entity order is then checked by the
            // identity of the wrapped objects.
            Assert.True(block.MoveBefore((IxveVo.vdFigure)second, (IxveVo.vdFigure)first));
            vdBlock wrapped = doc.Blocks.FindName("PAIR");
            Assert.Same(second.WrapperObject, wrapped.Entities[0]);
            Assert.Same(first.WrapperObject, wrapped.Entities[1]);
        }

        [Fact]
        public void ComClientDisablesTheOsnapDialogAndClearTurnsItBackOn()
        {
            vdDocument doc = new vdDocumentComponent().Document;
            doc.New();
            IxreNia.cvdActions actions = new IxreNia.cvdActions(doc);
            // Disabling sets the dialog key and mouse button to None; Clear restores Control with
            // the right button.
            actions.DisableOsnapDialog = true;
            Assert.Equal(Keys.None, doc.OsnapDialogKey);
            Assert.Equal(MouseButtons.None, doc.OsnapDialogButton);
            actions.Clear();
            Assert.Equal(Keys.Control, doc.OsnapDialogKey);
            Assert.Equal(MouseButtons.Right, doc.OsnapDialogButton);
        }

        [Fact]
        public void ActiveXControlInAFormOpensADrawingAndDrawsItsFigures()
        {
            string file = Path.Combine(mFolder, "opened.vdml");
            vdDocument source = new vdDocumentComponent().Document;
            source.New();
            // A single line from (0,0) to (100,50), zoomed to extents before saving.
            source.Model.Entities.AddItem(new vdLine(source, new gPoint(0, 0, 0), new gPoint(100, 50, 0)));
            source.ZoomExtents();
            Assert.True(source.SaveAs(file));

            int drawnFigures = 0;
            string drawnType = null;
            bool opened = false;
            using (Form form = new Form())
            {
                VdProControl.VdProControl control = new VdProControl.VdProControl();
                control.Dock = DockStyle.Fill;
                form.Controls.Add(control);
                control.DrawAfterEntity += delegate (IxveVo.vdRender render, IxveVo.vdFigure figure)
                {
                    drawnFigures++;
                    drawnType = figure.GetType().Name;
                };
                form.Show();
                Application.DoEvents();
                // The control raises no drawing events until its client asks for them.
                control.FreezeDrawEvents(0);
                // Both calls are needed before DrawAfterEntity fires.
                control.FreezeDrawEntityEvents = false;
                // Opening redraws the view; the control paints it.
                opened = control.ActiveDocument.Open(file, 0, 0);
                Application.DoEvents();
                form.Close();
            }
            Assert.True(opened);
            Assert.True(drawnFigures > 0, "the opened line is drawn in the control");
            // The handler receives the COM wrapper type cvdLine, not the engine's vdLine.
            Assert.Equal("cvdLine", drawnType);
        }

        [Fact]
        public void RayComponentExportsTheModelAsARayTracerScene()
        {
            vdDocument doc = new vdDocumentComponent().Document;
            doc.New();
            doc.Model.Entities.AddItem(new vd3DFace(doc, new gPoint(0, 0, 0), new gPoint(10, 0, 0), new gPoint(10, 10, 0), new gPoint(0, 10, 0)));
            doc.ZoomExtents();

            using (vdRay.vdRayComponent ray = new vdRay.vdRayComponent())
            {
                ray.Document = doc;
                string scene = Path.Combine(mFolder, "scene");
                // The "export" verb writes a scene at the given base path and returns the created
                // file names, the .pov file first.
                string[] created = ray.RenderDocumentModel(new object[] { "export", scene }) as string[];
                Assert.NotNull(created);
                Assert.Equal(scene + ".pov", created[0]);
                string text = File.ReadAllText(created[0]);
                Assert.Contains("#declare camera_location", text);
                Assert.DoesNotContain("NaN", text);
                // The face is written as a mesh of two triangles (a quadrilateral split once).
                Assert.Contains("mesh", text);
                // Matches the exact four-space indent and "\n" line ending the export writes.
                Assert.Equal(2, CountOf(text, "    triangle\n"));
            }
        }

        static int CountOf(string text, string part)
        {
            int n = 0;
            // Each search resumes after the end of the previous match, so overlaps are not
            // counted: "aa" in "aaaa" counts 2.
            for (int i = text.IndexOf(part, StringComparison.Ordinal); i >= 0; i = text.IndexOf(part, i + part.Length, StringComparison.Ordinal)) n++;
            return n;
        }
    }
}
