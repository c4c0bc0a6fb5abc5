using System;
using System.IO;
using System.Windows.Forms;
using MiviTro.Geometry;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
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
    }
}
