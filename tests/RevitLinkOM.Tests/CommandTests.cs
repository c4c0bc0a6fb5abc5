using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.DB.Mechanical;
using Autodesk.Revit.UI;
using EOMRevitBrowserWFC.Tests;
using RevitLinkOM;
using Xunit;
using Form = System.Windows.Forms.Form;
using TextBox = System.Windows.Forms.TextBox;

namespace RevitLinkOM.Tests
{
    public class CommandTests
    {
        static Result Run(IExternalCommand command, Model m)
        {
            string message = "";
            return command.Execute(new ExternalCommandData(m.UiApp), ref message, new ElementSet());
        }

        [Fact]
        public void ClassIDs_ShowsTheCircuitAndPanelOfTheSelectedDevice()
        {
            using (var m = new Model())
            {
                m.UiDoc.Selection.SetElementIds(new[] { m.Lights[1].Id });
                var shown = new Dictionary<string, string>();
                using (new MessageBoxes(f =>
                {
                    if (f.GetType().Name != "RevitIDs") return;
                    foreach (var box in new[] { "textBox1", "textBox2", "textBox3" })
                        shown[box] = Model.Field<TextBox>(f, box).Text;
                    f.Close();
                }))
                {
                    Assert.Equal(Result.Succeeded, Run(new ClassIDs(), m));
                }
                Assert.Equal(m.Lighting.Id.ToString(), shown["textBox1"]);
                Assert.Equal(m.Lights[1].Id.ToString(), shown["textBox2"]);
                Assert.Equal("DB1\\1", shown["textBox3"]);
            }
        }

        [Fact]
        public void AssignSpaces_StoresThePickedSpacesOnTheBoard()
        {
            using (var m = new Model())
            {
                Space office, store;
                using (var t = new Transaction(m.Doc, "spaces"))
                {
                    t.Start();
                    office = m.Doc.Create.NewSpace(m.Level, new UV(35, 5), new UV(50, 15));
                    store = m.Doc.Create.NewSpace(m.Level, new UV(35, -15), new UV(50, -5));
                    t.Commit();
                }
                m.UiDoc.Selection.SetElementIds(new[] { m.Db1.Id });
                // The user clicks into each space (the second click on the office is refused as a repeat), then Esc.
                m.UiDoc.Selection.QueuePick(m.Lights[0], new XYZ(40, 10, 0));
                m.UiDoc.Selection.QueuePick(m.Socks[0], new XYZ(40, -10, 0));
                m.UiDoc.Selection.QueuePick(m.Lights[1], new XYZ(45, 10, 0));
                using (var boxes = new MessageBoxes())
                {
                    Assert.Equal(Result.Succeeded, Run(new AssignSpaces(), m));
                    Assert.Contains(boxes.Texts, t => t.Contains("Space already added"));
                    Assert.Contains(boxes.Texts, t => t.Contains("Successful assignment of 2 spaces"));
                }
                Assert.Equal("{" + office.Id + "," + store.Id + "}", m.Db1.LookupParameter("EOM_Spaces").AsString());
            }
        }

        [Fact]
        public void AutoRoute_RunsTheCircuitThroughTheConnectedTrays()
        {
            using (var m = new Model())
            {
                CableTray near, far;
                using (var t = new Transaction(m.Doc, "containment"))
                {
                    t.Start();
                    // Two trays end to end at 3 m, from over DB1 to over the luminaires.
                    near = CableTray.Create(m.Doc, new XYZ(30, 2, 9.8), new XYZ(38, 2, 9.8), m.Level, 1, 0.2);
                    far = CableTray.Create(m.Doc, new XYZ(38, 2, 9.8), new XYZ(48, 2, 9.8), m.Level, 1, 0.2);
                    near.ConnectorManager.Lookup(1).ConnectTo(far.ConnectorManager.Lookup(0));
                    m.UiDoc.ActiveView = new ViewPlan(m.Doc, ViewType.FloorPlan, "Level 0", m.Level);
                    t.Commit();
                }
                using (var boxes = new MessageBoxes())
                {
                    var opened = Run(new AutoRouteCommand(), m);
                    Assert.True(opened == Result.Succeeded, string.Join(" | ", boxes.Texts));
                    var form = System.Windows.Forms.Application.OpenForms.Cast<Form>().Single(f => f.GetType().Name == "AutoRouteForm");
                    Click(form, "All in the model");
                    Click(form, "Find routes");
                    m.UiApp.RaiseIdling();
                    Click(form, "Apply accepted");
                    m.UiApp.RaiseIdling();
                    form.Close();
                }
                var path = m.Lighting.GetCircuitPath();
                // The path leaves the panel, runs along both trays at their height and drops to the luminaires.
                Assert.True(path.Count > 4);
                Assert.Contains(path, p => Math.Abs(p.Z - 9.8) < 1e-6 && p.X > 38 && p.X <= 48);
                Assert.True(path[0].IsAlmostEqualTo(new XYZ(30, 0, 0)));
            }
        }

        [Fact]
        public void ContainmentFill_FindsTheCircuitsInTheTrayAndReadsTheirCables()
        {
            using (var m = new Model())
            {
                CableTray tray;
                using (var t = new Transaction(m.Doc, "containment"))
                {
                    t.Start();
                    tray = CableTray.Create(m.Doc, new XYZ(30, 2, 9.8), new XYZ(48, 2, 9.8), m.Level, 100 / 304.8, 50 / 304.8);
                    m.UiDoc.ActiveView = new ViewPlan(m.Doc, ViewType.FloorPlan, "Level 0", m.Level);
                    // The design program's cable for the lighting circuit, and its wiring path along the tray.
                    EOMRevitBrowserWFC.EOMRevitBrowserWF.doc = m.UiDoc;
                    RevitLinkOM.elementOM.SetParameters(m.Lighting, new Dictionary<string, string>
                    {
                        { "[eom] Cable makeup", "1x3C x 2.5" },
                        { "[eom] Cable type", "6242Y" },
                    }, BuiltInCategory.OST_ElectricalCircuit);
                    m.Lighting.SetCircuitPath(new List<XYZ> { new XYZ(30, 0, 0), new XYZ(30, 2, 9.8), new XYZ(47, 2, 9.8), new XYZ(47, 10, 9) });
                    t.Commit();
                }
                m.UiDoc.Selection.SetElementIds(new[] { tray.Id });
                RevitLinkOM.ContainmentFill.CircuitCables found = null;
                var boxes = new MessageBoxes(f =>
                {
                    if (f.GetType().Name != "ContainmentFillForm") return;
                    var session = (RevitLinkOM.ContainmentFill.ContainmentFillSession)f.GetType().GetProperty("Session").GetValue(f);
                    found = session.Items.Single().AllCircuits.Single();
                    f.Close();
                });
                using (boxes)
                {
                    var result = Run(new ContainmentFillCommand(), m);
                    Assert.True(result == Result.Succeeded, string.Join(" | ", boxes.Texts));
                }
                // The lighting circuit was found from its wiring path, and its cable read from the makeup.
                Assert.Same(m.Lighting, found.System);
                Assert.Equal(1, found.CableCount);
                Assert.True(found.TotalDiameter > 5 && found.TotalDiameter < 15, "diameter " + found.TotalDiameter);
            }
        }

        static void Click(Control root, string text)
        {
            foreach (Control c in root.Controls)
            {
                if (c.Text == text)
                {
                    if (c is RadioButton r) r.Checked = true;
                    else if (c is CheckBox cb) cb.Checked = !cb.Checked;
                    else if (c is Button b) b.PerformClick();
                    System.Windows.Forms.Application.DoEvents();
                    return;
                }
                if (c.HasChildren && Find(c, text) != null) { Click(c, text); return; }
            }
            throw new InvalidOperationException("no control '" + text + "'");
        }

        static Control Find(Control root, string text)
        {
            foreach (Control c in root.Controls)
            {
                if (c.Text == text) return c;
                var inner = Find(c, text);
                if (inner != null) return inner;
            }
            return null;
        }
    }
}
