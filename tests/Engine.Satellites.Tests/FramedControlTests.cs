using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using Xunit;

namespace Engine.Satellites.Tests
{
    public class FramedControlTests
    {
        [Fact]
        public void FramedControlInAFormRunsACommandTypedOnItsCommandLine()
        {
            string folder = Path.Combine(Path.GetTempPath(), "framed_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            try
            {
                // A commands file as the program ships one: name, shortcut, library, type, method.
                File.WriteAllText(Path.Combine(folder, "Commands.txt"),
                    "hide,hi,MiviTro.dll,MiviTro.Professional.ActionUtilities.vdCommandAction,View3D_Hide\r\n");
                using (Form form = new Form())
                {
                    vdControls.vdFramedControl framed = new vdControls.vdFramedControl();
                    framed.Dock = DockStyle.Fill;
                    form.Controls.Add(framed);
                    form.Show();
                    Application.DoEvents();

                    vdDocument doc = framed.BaseControl.ActiveDocument;
                    Assert.NotNull(doc);
                    // A new drawing hands the document to the command line and the property grid.
                    doc.New();
                    doc.Model.Entities.AddItem(new vdLine(doc, new gPoint(0, 0, 0), new gPoint(100, 50, 0)));
                    doc.ZoomExtents();
                    Application.DoEvents();
                    // Drawn at one size, resized, then the mouse moves over the drawing before it repaints:
                    // the status bar measures the coordinates with the render's graphics (no GDI+ error).
                    Control view = doc.ActiveLayOut.ActiveActionRender.control;
                    form.Size = new System.Drawing.Size(640, 480);
                    view.Refresh();
                    form.Size = new System.Drawing.Size(800, 600);
                    Cursor.Position = view.PointToScreen(new System.Drawing.Point(view.Width / 2, view.Height / 2));
                    doc.ActiveLayOut.MouseMove(view, new MouseEventArgs(MouseButtons.None, 0, view.Width / 2, view.Height / 2, 0));

                    Assert.True(framed.CommandLine.LoadCommands(folder + Path.DirectorySeparatorChar, "Commands.txt"));
                    Assert.True(framed.CommandLine.ExecuteCommand("hi"));
                    Assert.Equal(vdRender.Mode.Hide, doc.RenderMode);
                    Assert.False(framed.CommandLine.ExecuteCommand("nosuchcommand"));
                    form.Close();
                }
            }
            finally
            {
                try { Directory.Delete(folder, true); } catch { }
            }
        }

        [Fact]
        public void FramedControlDrawsALineFromTypedPointsAndShowsItInItsPropertyGrid()
        {
            string folder = Path.Combine(Path.GetTempPath(), "framed_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            try
            {
                File.WriteAllText(Path.Combine(folder, "Commands.txt"),
                    "line,l,MiviTro.dll,MiviTro.Professional.ActionUtilities.vdCommandAction,LineEx\r\n");
                // Typed one entry a tick, as a user types them: the command, two points, Enter on an empty line
                // (ends the command), then Escape (cancels whatever still waits, so the form can close).
                string[] typed = { "line\r", "0,0\r", "10,5\r", "\r", "\x1b" };
                int next = 0;
                vdDocument doc = null;
                vdFigure[] drawn = null;
                object shown = null;
                using (Form form = new Form())
                using (Timer timer = new Timer())
                {
                    vdControls.vdFramedControl framed = new vdControls.vdFramedControl();
                    framed.Dock = DockStyle.Fill;
                    framed.BaseControl.EnableAutoGripOn = true; // as the program's forms set it: picked figures get grips
                    form.Controls.Add(framed);
                    timer.Interval = 100;
                    timer.Tick += delegate
                    {
                        if (next < typed.Length)
                        {
                            foreach (char c in typed[next++])
                                framed.CommandLine.SendKeyPress(new KeyPressEventArgs(c));
                            return;
                        }
                        timer.Stop();
                        // Selecting the drawn line hands the selection to the property grid.
                        drawn = doc.Model.Entities.Cast<vdFigure>().ToArray();
                        if (drawn.Length > 0)
                            doc.GetGripSelection().AddItem(drawn[0], true, vdSelection.AddItemCheck.Nochecking);
                        shown = framed.vdGrid.SelectedObject;
                        form.Close();
                    };
                    form.Shown += delegate
                    {
                        doc = framed.BaseControl.ActiveDocument;
                        doc.New();
                        framed.CommandLine.LoadCommands(folder + Path.DirectorySeparatorChar, "Commands.txt");
                        timer.Start();
                    };
                    Application.Run(form);
                }
                vdLine line = Assert.IsType<vdLine>(Assert.Single(drawn));
                Assert.Equal(new gPoint(0, 0, 0), line.StartPoint);
                Assert.Equal(new gPoint(10, 5, 0), line.EndPoint);
                // The grid shows the figures of the selection.
                Assert.Same(line, Assert.Single(Assert.IsType<object[]>(shown)));
            }
            finally
            {
                try { Directory.Delete(folder, true); } catch { }
            }
        }

        [Fact]
        public void BoundaryPickedInAViewLeavesTheHatchDisplayAsItWas()
        {
            using (Form form = new Form())
            {
                vdControls.vdFramedControl framed = new vdControls.vdFramedControl();
                framed.Dock = DockStyle.Fill;
                form.Controls.Add(framed);
                form.Show();
                Application.DoEvents();
                vdDocument doc = framed.BaseControl.ActiveDocument;
                doc.New();
                gPoint[] c = { new gPoint(0, 0, 0), new gPoint(10, 0, 0), new gPoint(10, 10, 0), new gPoint(0, 10, 0) };
                for (int i = 0; i < 4; i++)
                    doc.Model.Entities.AddItem(new vdLine(doc, c[i], c[(i + 1) % 4]));
                doc.ZoomExtents();
                Application.DoEvents();
                // No cancel key, so the pick does not peek at the Windows message queue.
                Vertexes boundary = BoundaryPoly.getBoundaryPoly(new gPoint(5, 5, 0), doc, doc.Model.Entities, 0.001, Keys.None, BoundaryPoly.BoundaryPolyFlags.None);
                Assert.Equal(5, boundary.Count); // the four corners and the first again
                Assert.True(doc.GlobalRenderProperties.ShowHatches);
                form.Close();
            }
        }
    }
}
