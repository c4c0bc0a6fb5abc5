/*
 * Runs the add-in's external commands against a Model fixture and checks what they change in it.
 * Each test makes a Model and sets a selection, queued picks or elements built in a transaction,
 * then calls Run. Dialogs the command opens are handled inside a MessageBoxes scope, whose
 * optional callback is given forms as they are shown. The callback fills or clicks each form
 * through reflection helpers such as Model.Field and Friend, then closes it. Values and exceptions
 * caught in a callback are kept in locals and checked or rethrown once Run returns. Resource
 * writes the XML lists that some commands read, and Click and Find drive forms by their controls'
 * text.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.DB.Mechanical;
using Autodesk.Revit.UI;
using EOMRevitBrowserWFC;
using EOMRevitBrowserWFC.Tests;
using RevitLinkOM;
using Xunit;
using Form = System.Windows.Forms.Form;
using TextBox = System.Windows.Forms.TextBox;

namespace RevitLinkOM.Tests
{
    public class CommandTests
    {
        /// <summary>
        /// The command gets an empty message and an empty element set, with the fixture's UI
        /// application wrapped in command data; its Result is returned, and any message it writes
        /// back is dropped.
        /// </summary>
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
                // Only Lights[1] is selected, so the dialog describes that device.
                m.UiDoc.Selection.SetElementIds(new[] { m.Lights[1].Id });
                var shown = new Dictionary<string, string>();
                using (new MessageBoxes(f =>
                {
                    // The callback also sees other forms; the name check leaves them alone.
                    if (f.GetType().Name != "RevitIDs") return;
                    foreach (var box in new[] { "textBox1", "textBox2", "textBox3" })
                        shown[box] = Model.Field<TextBox>(f, box).Text;
                    // Closing the form lets Execute finish and return its result.
                    f.Close();
                }))
                {
                    Assert.Equal(Result.Succeeded, Run(new ClassIDs(), m));
                }
                // The first box must hold the lighting circuit's id, the second the device's own
                // id, and the third the text DB1\1.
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
                // The spaces are created in a started and committed transaction before the command
                // runs.
                using (var t = new Transaction(m.Doc, "spaces"))
                {
                    t.Start();
                    // The office spans (35,5) to (50,15) and the store (35,-15) to (50,-5). The
                    // queued pick points (40,10), (40,-10) and (45,10) fall inside them.
                    office = m.Doc.Create.NewSpace(m.Level, new UV(35, 5), new UV(50, 15));
                    store = m.Doc.Create.NewSpace(m.Level, new UV(35, -15), new UV(50, -5));
                    t.Commit();
                }
                // DB1 is the selected board, and it is on DB1 that the spaces end up stored.
                m.UiDoc.Selection.SetElementIds(new[] { m.Db1.Id });
                // The user clicks into each space (the second click on the office is refused as a repeat), then Esc.
                m.UiDoc.Selection.QueuePick(m.Lights[0], new XYZ(40, 10, 0));
                m.UiDoc.Selection.QueuePick(m.Socks[0], new XYZ(40, -10, 0));
                m.UiDoc.Selection.QueuePick(m.Lights[1], new XYZ(45, 10, 0));
                using (var boxes = new MessageBoxes())
                {
                    Assert.Equal(Result.Succeeded, Run(new AssignSpaces(), m));
                    // Texts holds the message texts shown during the run. The repeated pick must
                    // raise its message, and the summary must count 2 spaces, not 3.
                    Assert.Contains(boxes.Texts, t => t.Contains("Space already added"));
                    Assert.Contains(boxes.Texts, t => t.Contains("Successful assignment of 2 spaces"));
                }
                // EOM_Spaces lists the space ids in braces, comma-separated and in pick order
                // (office, then store), with the repeat left out.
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
                    // Connector 1 of the near tray is joined to connector 0 of the far one, at x
                    // 38.
                    near.ConnectorManager.Lookup(1).ConnectTo(far.ConnectorManager.Lookup(0));
                    // The active view is set inside the transaction, so the command finds a floor
                    // plan there when it runs.
                    m.UiDoc.ActiveView = new ViewPlan(m.Doc, ViewType.FloorPlan, "Level 0", m.Level);
                    t.Commit();
                }
                using (var boxes = new MessageBoxes())
                {
                    var opened = Run(new AutoRouteCommand(), m);
                    // The assertion message joins the box texts, so a failing result shows what
                    // the command reported.
                    Assert.True(opened == Result.Succeeded, string.Join(" | ", boxes.Texts));
                    // The command returns with its form still open, so the form is found among the
                    // open forms; Single fails if there is none or more than one.
                    var form = System.Windows.Forms.Application.OpenForms.Cast<Form>().Single(f => f.GetType().Name == "AutoRouteForm");
                    Click(form, "All in the model");
                    Click(form, "Find routes");
                    // RaiseIdling after each of the two steps lets the fixture's idling handlers
                    // run before the next click relies on their result.
                    m.UiApp.RaiseIdling();
                    Click(form, "Apply accepted");
                    m.UiApp.RaiseIdling();
                    form.Close();
                }
                var path = m.Lighting.GetCircuitPath();
                // The path leaves the panel, runs along both trays at their height and drops to the luminaires.
                Assert.True(path.Count > 4);
                // A point at height 9.8 with x over 38 and up to 48 lies on the far tray, so the
                // route went through the connection.
                Assert.Contains(path, p => Math.Abs(p.Z - 9.8) < 1e-6 && p.X > 38 && p.X <= 48);
                // The path must begin at (30,0,0), the panel end of the circuit path that the
                // other tests also use.
                Assert.True(path[0].IsAlmostEqualTo(new XYZ(30, 0, 0)));
            }
        }

        [Fact]
        public void ContainmentFill_FindsTheCircuitsInTheTrayAndReadsTheirCables()
        {
            using (var m = new Model())
            {
                CableTray tray = TrayWithLightingCircuit(m);
                m.UiDoc.Selection.SetElementIds(new[] { tray.Id });
                RevitLinkOM.ContainmentFill.CircuitCables found = null;
                var boxes = new MessageBoxes(f =>
                {
                    if (f.GetType().Name != "ContainmentFillForm") return;
                    // Session is read from the form through reflection; the Single calls demand
                    // exactly one item with exactly one circuit in it.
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
                // The diameter is only checked to lie between 5 and 15, not against one exact
                // value.
                Assert.True(found.TotalDiameter > 5 && found.TotalDiameter < 15, "diameter " + found.TotalDiameter);
            }
        }

        [Fact]
        public void ContainmentFill_ReadsACableSizeWrittenWithADecimalComma()
        {
            using (var m = new Model())
            {
                // This makeup uses a comma as its decimal separator, where the helper's default is
                // "1x3C x 2.5".
                CableTray tray = TrayWithLightingCircuit(m, "1x3C x 2,5");
                m.UiDoc.Selection.SetElementIds(new[] { tray.Id });
                RevitLinkOM.ContainmentFill.CircuitCables found = null;
                using (var boxes = new MessageBoxes(f =>
                {
                    if (f.GetType().Name != "ContainmentFillForm") return;
                    var session = (RevitLinkOM.ContainmentFill.ContainmentFillSession)f.GetType().GetProperty("Session").GetValue(f);
                    found = session.Items.Single().AllCircuits.Single();
                    f.Close();
                }))
                {
                    Assert.True(Run(new ContainmentFillCommand(), m) == Result.Succeeded, string.Join(" | ", boxes.Texts));
                }
                // Csa must come out as 2.5, the same as with a point.
                Assert.Equal(2.5, found.Cables.Single().Csa);
            }
        }

        [Fact]
        public void WireTypes_AddsAWireTypeForEachCableAndInstallationReference()
        {
            using (var m = new Model())
            {
                // The design program's "Gen cables list min" file: each cable with one Methods entry per installation reference.
                string file = Resource("cables.min.xml", new XElement("Cables",
                    MinCable("2", "Twin and earth", "C", "A"),
                    MinCable("5", "SWA 3 core", "D")));
                // App.RevitVersion is set for the command's runs and put back to 0 in the finally
                // block, which also deletes the list file.
                App.RevitVersion = 2025;
                try
                {
                    using (var boxes = new MessageBoxes())
                    {
                        Assert.Equal(Result.Succeeded, Run(new WireTypes(), m));
                        // A second run finds them all in the project.
                        Assert.Equal(Result.Succeeded, Run(new WireTypes(), m));
                        // Two cables with two and one references give 3 wire types: the first run
                        // adds all 3, and the second finds them present and adds 0. Only the text
                        // after the first ": " is compared, so any prefix is ignored.
                        Assert.Equal(new[] { "3/3 EOM wire types included", "0/3 EOM wire types included" },
                            boxes.Texts.Select(t => t.Substring(t.IndexOf(": ") + 2)));
                    }
                }
                finally { App.RevitVersion = 0; File.Delete(file); }
                var types = m.Doc.Settings.ElectricalSetting.WireTypes.Cast<WireType>().ToList();
                // After the project's Default type the new types follow the file's order, cable by
                // cable and reference by reference. Each name joins the standard, the element and
                // the description, with the reference in brackets.
                Assert.Equal(new[] { "Default", "BS Cu Twin and earth (C)", "BS Cu Twin and earth (A)", "BS Cu SWA 3 core (D)" }, types.Select(t => t.Name));
                // Every type, Default included, must share the same wire material object as the
                // first.
                Assert.All(types, t => Assert.Same(types[0].WireMaterial, t.WireMaterial));
            }
        }

        /// <summary>
        /// Every cable gets the same fixed attributes and one Methods child per reference, with R
        /// set to the reference and M counting up from 10: references C and A give M 10 and 11.
        /// </summary>
        static XElement MinCable(string id, string description, params string[] references) =>
            new XElement("Cable", new XAttribute("ID", id), new XAttribute("Description", description), new XAttribute("Core", "M"),
                new XAttribute("Phase", "1,3"), new XAttribute("Element", "Cu"), new XAttribute("Standard", "BS"),
                new XAttribute("Insultation", "PVC"), new XAttribute("Armour", "No"), new XAttribute("DC", "False"), new XAttribute("Flexible_Cable", "False"),
                references.Select((r, i) => new XElement("Methods", new XAttribute("R", r), new XAttribute("M", (10 + i).ToString()))));

        /// <summary>A list the design program writes, where the add-in built without it reads it: its Resources folder.</summary>
        static string Resource(string name, XElement root)
        {
            // The folder sits beside the App assembly and is created if absent, and Save
            // overwrites any file of the same name. The path is returned so the caller can delete
            // the file.
            string dir = Path.Combine(Path.GetDirectoryName(typeof(App).Assembly.Location), "Resources");
            Directory.CreateDirectory(dir);
            string file = Path.Combine(dir, name);
            new XDocument(root).Save(file);
            return file;
        }

        [Fact]
        public void AssignEquipmentType_TagsTheCircuitsOfTheSelectedDevices()
        {
            using (var m = new Model())
            {
                // Two luminaires and one socket are selected; the assertions expect the lighting
                // and sockets circuits tagged and the feeder left alone.
                m.UiDoc.Selection.SetElementIds(new[] { m.Lights[0].Id, m.Lights[1].Id, m.Socks[0].Id });
                Exception failed = null;
                // answered lets the callback act on the templates form only once, however often it
                // is called for it.
                bool answered = false;
                // The program's data folders are made once a run; the types file's may have gone with an earlier model's folder.
                Directory.CreateDirectory(ElectricalOMCommon.Directories.Dir.EquipmentTagTypes.ToString());
                using (var boxes = new MessageBoxes(f =>
                {
                    if (f.GetType().Name != "EquipmentTagTemplates" || answered) return;
                    answered = true;
                    try
                    {
                        // The user adds a category and a type in it, names the type and takes it.
                        ((ToolStripButton)Friend(f, "ToolStripButtonAddCatogory")).PerformClick();
                        ((ToolStripButton)Friend(f, "ToolStripButtonAddDensity")).PerformClick();
                        ((Control)Friend(f, "TextBoxName")).Text = "Emergency lighting";
                        ((Button)Friend(f, "OK_Button")).PerformClick();
                    }
                    catch (Exception ex) { failed = ex; }
                    // Closed after this answer, so a question on closing gets its own.
                    f.BeginInvoke(new Action(f.Close));
                }))
                {
                    var result = Run(new AssignEquipmentType(), m);
                    // The rethrow comes before the result check, so a dialog failure is reported
                    // ahead of the command's result.
                    if (failed != null) throw new Exception("in the dialog", failed);
                    Assert.True(result == Result.Succeeded, string.Join(" | ", boxes.Texts));
                    Assert.Contains(boxes.Texts, t => t.Contains("EOM Type: 'Emergency lighting' assigned to 2 circuit(s)"));
                }
                foreach (var circuit in new[] { m.Lighting, m.Sockets })
                {
                    Assert.Equal("Emergency lighting", circuit.LookupParameter("[eom] Equipment type").AsString());
                    // EOM_EquipmentType joins the type name and black's ARGB value with a bar.
                    Assert.Equal("Emergency lighting|" + System.Drawing.Color.Black.ToArgb(), circuit.LookupParameter("EOM_EquipmentType").AsString());
                }
                // The feeder's parameter must be absent or empty; ?. turns a missing parameter
                // into null.
                Assert.Null(m.Feeder.LookupParameter("[eom] Equipment type")?.AsString());
            }
        }

        /// <summary>
        /// Friend reads an instance property by name, public or not. GetProperty returns null for
        /// an unknown name, so a wrong name throws NullReferenceException here.
        /// </summary>
        static object Friend(object o, string name) =>
            o.GetType().GetProperty(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).GetValue(o);

        /// <summary>
        /// The pane (002's EOMRevitBrowser, a WPF control) can't be made under Mono; this does what its
        /// MagiCAD() does with the browser it hosts, which is all the command asks of it.
        /// </summary>
        public class Pane
        {
            /// <summary>
            /// The test sets this to the fixture's browser.
            /// </summary>
            public EOMRevitBrowserWF EOMRevit;
            public void MagiCAD()
            {
                // MagiCADOptions runs first, so the two flags copied into App afterwards carry the
                // choice made there.
                EOMRevit.MagiCADOptions();
                App.MagiCADPropertiesEarlyStage = EOMRevitBrowserWF.MagiCADPropertiesEarlyStage;
                App.MagiCADPropertiesEnabled = EOMRevitBrowserWF.MagiCADPropertiesEnabled;
            }
        }

        [Fact]
        public void MagiCAD_SwitchesMagiCadPropertiesOnAndKeepsTheChoice()
        {
            // The settings file's contents are kept beforehand, so the finally block can put the
            // file back as it was, or delete it if it did not exist.
            string file = RevitLinkOM.MagiCADUI.MagiCADOptions.getMagiCadSettingsFile();
            string before = File.Exists(file) ? File.ReadAllText(file) : null;
            using (var m = new Model())
            {
                try
                {
                    // The command reaches the browser through App.eom_pane, which here is a Pane.
                    App.eom_pane = new Pane { EOMRevit = m.Browser() };
                    using (new MessageBoxes(f =>
                    {
                        if (f.GetType().Name != "MagiCADOptions") return;
                        // Enabling and choosing full must lead to Enabled true and EarlyStage
                        // false below.
                        Model.Field<CheckBox>(f, "checkBoxEnable").Checked = true;
                        Model.Field<RadioButton>(f, "radioButtonFull").Checked = true;
                        f.Close();
                    }))
                    {
                        Assert.Equal(Result.Succeeded, Run(new MagiCAD(), m));
                    }
                    Assert.True(App.MagiCADPropertiesEnabled);
                    Assert.False(App.MagiCADPropertiesEarlyStage);
                    Assert.Equal("99999:True:False:True", File.ReadAllLines(file).Last());
                }
                finally
                {
                    App.eom_pane = null;
                    // Both App flags are cleared and the pane dropped, so later tests start
                    // without them.
                    App.MagiCADPropertiesEnabled = App.MagiCADPropertiesEarlyStage = false;
                    if (before == null) File.Delete(file); else File.WriteAllText(file, before);
                }
            }
        }

        [Fact]
        public void FamilyDefaults_KeepsTheCableChosenForAFamilyInTheSelectedProfile()
        {
            using (var m = new Model())
            {
                // The design program's "Gen cables list" files: cables with their methods and CPC types, the methods, the CPC types.
                var files = new[]
                {
                    Resource("cables.xml", new XElement("Cables", new XElement("Cable",
                        new XAttribute("ID", "2"), new XAttribute("Description", "Twin and earth"), new XAttribute("Core", "M"),
                        new XAttribute("Phase", "1"), new XAttribute("Element", "Cu"), new XAttribute("Standard", "BS"),
                        new XAttribute("Insultation", "PVC"), new XAttribute("Armour", "No"), new XAttribute("DC", "False"), new XAttribute("Flexible_Cable", "False"),
                        new XElement("Methods", new XElement("Method", new XAttribute("ID", "12"))),
                        new XElement("Categories", new XElement("Category", new XAttribute("ID", "1"))),
                        new XElement("CPCtypes", new XElement("CPCtype", new XAttribute("ID", "7")))))),
                    Resource("methods.xml", new XElement("Methods", new XElement("Method", new XAttribute("ID", "12"), new XAttribute("Phase", "1"),
                        new XAttribute("Reference", "C"), new XAttribute("Category", "1"), new XAttribute("Description", "Clipped direct"), new XAttribute("No", "20")))),
                    Resource("cpctypes.xml", new XElement("CPCTypes", new XElement("CPCType", new XAttribute("ID", "7"),
                        new XAttribute("Description", "Integral conductor"), new XAttribute("Note", "The CPC will be the earthing conductor of the cable")))),
                };
                Exception failed = null;
                try
                {
                    using (new MessageBoxes(f =>
                    {
                        // The type pattern both filters for the family defaults form and gives it
                        // a typed name.
                        if (!(f is RevitLinkOM.Forms.EOMFamilyDefautlsForm form)) return;
                        try
                        {
                            // On the 1-phase final circuits tab the user picks the luminaires' row and the BS cables.
                            var finals = Model.Field<List<EOMPropertiesSelector>>(form, "selectors")[0];
                            // Rows are told apart by their Tag; Single fails unless exactly one
                            // row carries this family's tag.
                            var row = finals.dg.Rows.Cast<DataGridViewRow>().Single(r => (string)r.Tag == "Downlight (LED 20W)_1");
                            // Clearing first leaves the luminaires' row as the only selected row
                            // when the standard is chosen.
                            finals.dg.ClearSelection();
                            row.Selected = true;
                            Model.Field<ComboBox>(finals, "comboBoxStandard").SelectedItem = "BS";
                        }
                        catch (Exception ex) { failed = ex; }
                        form.Close();
                    }))
                    {
                        Assert.Equal(Result.Succeeded, Run(new EOMFamilyDefaults(), m));
                    }
                }
                finally { foreach (var f in files) File.Delete(f); }
                if (failed != null) throw new Exception("in the dialog", failed);

                // The profile's location with FC True and phase 1 must hold exactly one Revit
                // entry: the luminaires'.
                var location = App.selectedProfile.Elements("Location").Single(l => (string)l.Attribute("FC") == "True" && (string)l.Attribute("Phase") == "1");
                var luminaires = location.Elements("Revit").Single();
                Assert.Equal("Downlight (LED 20W)_1", (string)luminaires.Attribute("Family"));
                Assert.Equal("2", (string)luminaires.Attribute("W_ID"));
                // W is the standard, a bar, then the element and description joined by " - ",
                // taken from the cable's Standard, Element and Description.
                Assert.Equal("BS|Cu - Twin and earth", (string)luminaires.Attribute("W"));
                Assert.Equal("Default", (string)App.selectedProfile.Attribute("name"));
            }
        }

        [Fact]
        public void FamilyDefaults_OffersTheMethodsOfARowWithACableAndNoMethod()
        {
            using (var m = new Model())
            {
                var files = new[]
                {
                    Resource("cables.xml", new XElement("Cables", new XElement("Cable",
                        new XAttribute("ID", "2"), new XAttribute("Description", "Twin and earth"), new XAttribute("Core", "M"),
                        new XAttribute("Phase", "1"), new XAttribute("Element", "Cu"), new XAttribute("Standard", "BS"),
                        new XAttribute("Insultation", "PVC"), new XAttribute("Armour", "No"), new XAttribute("DC", "False"), new XAttribute("Flexible_Cable", "False"),
                        new XElement("Methods", new XElement("Method", new XAttribute("ID", "12"))),
                        new XElement("Categories", new XElement("Category", new XAttribute("ID", "1"))),
                        new XElement("CPCtypes", new XElement("CPCtype", new XAttribute("ID", "7")))))),
                    Resource("methods.xml", new XElement("Methods", new XElement("Method", new XAttribute("ID", "12"), new XAttribute("Phase", "1"),
                        new XAttribute("Reference", "C"), new XAttribute("Category", "1"), new XAttribute("Description", "Clipped direct"), new XAttribute("No", "20")))),
                    Resource("cpctypes.xml", new XElement("CPCTypes", new XElement("CPCType", new XAttribute("ID", "7"),
                        new XAttribute("Description", "Integral conductor"), new XAttribute("Note", "The CPC will be the earthing conductor of the cable")))),
                };
                Exception failed = null;
                try
                {
                    using (new MessageBoxes(f =>
                    {
                        if (!(f is RevitLinkOM.Forms.EOMFamilyDefautlsForm form)) return;
                        try
                        {
                            // The luminaires' row gets the BS cable, is left and picked again, then the user picks its method.
                            var finals = Model.Field<List<EOMPropertiesSelector>>(form, "selectors")[0];
                            var row = finals.dg.Rows.Cast<DataGridViewRow>().Single(r => (string)r.Tag == "Downlight (LED 20W)_1");
                            finals.dg.ClearSelection();
                            row.Selected = true;
                            Model.Field<ComboBox>(finals, "comboBoxStandard").SelectedItem = "BS";
                            // After the cable is chosen, the row is cleared and selected again,
                            // then the first method offered is taken. The data lists one method,
                            // ID 12.
                            finals.dg.ClearSelection();
                            row.Selected = true;
                            Model.Field<ComboBox>(finals, "comboBoxMethod").SelectedIndex = 0;
                        }
                        catch (Exception ex) { failed = ex; }
                        form.Close();
                    }))
                    {
                        Assert.Equal(Result.Succeeded, Run(new EOMFamilyDefaults(), m));
                    }
                }
                finally { foreach (var f in files) File.Delete(f); }
                if (failed != null) throw new Exception("in the dialog", failed);

                var location = App.selectedProfile.Elements("Location").Single(l => (string)l.Attribute("FC") == "True" && (string)l.Attribute("Phase") == "1");
                var luminaires = location.Elements("Revit").Single();
                // M_ID must be 12, the only method in methods.xml and in the cable's Methods list.
                Assert.Equal("12", (string)luminaires.Attribute("M_ID"));
            }
        }

        /// <summary>A 100 x 50 tray from DB1 to the luminaires, with the lighting circuit's cable and wiring path along it.</summary>
        static CableTray TrayWithLightingCircuit(Model m, string makeup = "1x3C x 2.5")
        {
            using (var t = new Transaction(m.Doc, "containment"))
            {
                t.Start();
                // The 100 x 50 of the summary goes in as 100/304.8 and 50/304.8, where the
                // AutoRoute trays take 1 and 0.2 as they stand.
                var tray = CableTray.Create(m.Doc, new XYZ(30, 2, 9.8), new XYZ(48, 2, 9.8), m.Level, 100 / 304.8, 50 / 304.8);
                m.UiDoc.ActiveView = new ViewPlan(m.Doc, ViewType.FloorPlan, "Level 0", m.Level);
                // The design program's cable for the lighting circuit, and its wiring path along the tray.
                EOMRevitBrowserWFC.EOMRevitBrowserWF.doc = m.UiDoc;
                RevitLinkOM.elementOM.SetParameters(m.Lighting, new Dictionary<string, string>
                {
                    { "[eom] Cable makeup", makeup },
                    { "[eom] Cable type", "6242Y" },
                }, BuiltInCategory.OST_ElectricalCircuit);
                // The path runs from the panel at (30,0,0) up to (30,2,9.8), along the tray's line
                // to x 47, and off to (47,10,9). The middle leg lies within the tray's span of x
                // 30 to 48.
                m.Lighting.SetCircuitPath(new List<XYZ> { new XYZ(30, 0, 0), new XYZ(30, 2, 9.8), new XYZ(47, 2, 9.8), new XYZ(47, 10, 9) });
                t.Commit();
                return tray;
            }
        }

        [Fact]
        public void ContainmentFill_WritesTheFillToTheTrayAndReportsIt()
        {
            using (var m = new Model())
            {
                CableTray tray = TrayWithLightingCircuit(m);
                m.UiDoc.Selection.SetElementIds(new[] { tray.Id });
                // step counts the callback's handled calls for the fill form: call 0 clicks Write
                // to model, and call 1 builds the report and closes the form.
                int step = 0, pages = 0;
                RevitLinkOM.ContainmentFill.ReportData report = null;
                Exception failed = null;
                using (var boxes = new MessageBoxes(f =>
                {
                    // The callback does nothing for other forms, nor while a form whose type name
                    // contains MessageBox is open, so step only moves on calls made with no
                    // message box showing.
                    if (f.GetType().Name != "ContainmentFillForm" || Application.OpenForms.Cast<Form>().Any(o => o.GetType().Name.Contains("MessageBox"))) return;
                    try
                    {
                        // BeginInvoke defers the click until the callback has returned, so Write
                        // to model runs from the form's message loop rather than inside the
                        // callback.
                        if (step == 0) f.BeginInvoke(new Action(() => Click(f, "Write to model")));
                        if (step == 1)
                        {
                            // What Report… lays out for the printer, with all shown; this machine has no printer to preview it on.
                            var session = (RevitLinkOM.ContainmentFill.ContainmentFillSession)f.GetType().GetProperty("Session").GetValue(f);
                            // The builder type is found by name in the report's assembly, and its
                            // static Build is invoked with the session and a list of its items.
                            var builder = typeof(RevitLinkOM.ContainmentFill.ContainmentReport).Assembly.GetType("RevitLinkOM.ContainmentFill.ContainmentReportBuilder");
                            report = (RevitLinkOM.ContainmentFill.ReportData)builder.GetMethod("Build").Invoke(null, new object[] { session, session.Items.ToList() });
                            // The page is 1100 by 850 and the area 1020 by 778 at (40,36), leaving
                            // 40 at the left and right and 36 at the top and bottom. Layout counts
                            // the pages before page 0 is drawn.
                            using (var page = new System.Drawing.Bitmap(1100, 850))
                            using (var g = System.Drawing.Graphics.FromImage(page))
                            {
                                var printout = new RevitLinkOM.ContainmentFill.ContainmentReport(report);
                                pages = printout.Layout(g, 1020, 778);
                                printout.DrawPage(g, new System.Drawing.RectangleF(40, 36, 1020, 778), 0);
                            }
                            f.BeginInvoke(new Action(f.Close));
                        }
                    }
                    catch (Exception ex) { failed = ex; f.BeginInvoke(new Action(f.Close)); }
                    // step rises on every call that gets past the guard, whether it failed or not.
                    step++;
                }))
                {
                    var result = Run(new ContainmentFillCommand(), m);
                    if (failed != null) throw new Exception("in the dialog", failed);
                    Assert.True(result == Result.Succeeded, string.Join(" | ", boxes.Texts));
                    // With the one tray selected and shown, the command must report writing to 1
                    // of 1.
                    Assert.Contains(boxes.Texts, t => t.Contains("Results written to 1 of the 1 element(s) shown."));
                }
                // The tray carries its fill: one circuit, one cable, a few per cent of 100 x 50.
                string circuits = tray.LookupParameter("[eom] Containment circuits").AsString();
                Assert.StartsWith("1: ", circuits);
                // The fill is parsed with the invariant culture, so the result doesn't depend on
                // the test machine's settings; it must lie between 0.1 and 20 per cent.
                double fill = double.Parse(tray.LookupParameter("[eom] Containment fill (%)").AsString(), System.Globalization.CultureInfo.InvariantCulture);
                Assert.InRange(fill, 0.1, 20);
                Assert.Single(report.Overview);
                Assert.Single(report.Sections.Single().Circuits);
                Assert.True(pages >= 1);
            }
        }

        /// <summary>
        /// Click searches the tree depth-first in Controls order and acts on the first control with
        /// the text: a radio button is checked, a check box toggled, a button clicked, and any
        /// other kind left as it is. DoEvents then runs the messages this raised. If no control
        /// matches anywhere, it throws.
        /// </summary>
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
                // When the text lies somewhere below a child, Click recurses into that child; Find
                // only decides which branch to enter.
                if (c.HasChildren && Find(c, text) != null) { Click(c, text); return; }
            }
            throw new InvalidOperationException("no control '" + text + "'");
        }

        /// <summary>
        /// Find returns the first control with the text, depth-first in Controls order, or null if
        /// there is none. Only root's descendants are compared, never root itself.
        /// </summary>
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
