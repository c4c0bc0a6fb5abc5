/*
 * Drives the electrical browser control against a freshly built Model in every test: MDB feeds
 * DB1, and DB1 feeds a lighting, a socket and a spare circuit. Tests sometimes add elements inside
 * a transaction, then call Refreshed. After that they inspect the browser's tree views and search
 * list, the XML link file it exports, or the shared parameters it writes back to elements. Private
 * controls are reached by field name through Model.Field, and modal windows opened during an
 * action are answered by MessageBoxes. Several tests set static fields on EOMRevitBrowserWF, which
 * outlive the browser instance, so each such test resets or reassigns them.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using EOMRevitBrowserWFC;
using RevitLinkOM;
using Xunit;

namespace EOMRevitBrowserWFC.Tests
{
    public class BrowserTests
    {
        /// <summary>
        /// Builds the hosted browser and invokes the network refresh handler directly with a null
        /// sender, so the handler must not depend on its sender; the returned browser already holds
        /// the populated trees.
        /// </summary>
        static EOMRevitBrowserWF Refreshed(Model m)
        {
            var wf = m.Browser();
            wf.toolStripButtonRefreshNet_Click(null, EventArgs.Empty);
            return wf;
        }

        /// <summary>
        /// Depth-first, pre-order search: a node is tested before its children and siblings in
        /// collection order, so the first match in that order wins; nodes that are not elementOM
        /// are not tested but their children still are, and null comes back when nothing matches.
        /// </summary>
        static elementOM Find(TreeNodeCollection nodes, Func<elementOM, bool> match)
        {
            foreach (TreeNode n in nodes)
            {
                if (n is elementOM e && match(e)) return e;
                var inner = Find(n.Nodes, match);
                if (inner != null) return inner;
            }
            return null;
        }

        [Fact]
        public void RefreshNetwork_ShowsBoardsCircuitsAndLoads()
        {
            using (var m = new Model())
            {
                var wf = Refreshed(m);
                var tv = Model.Field<TreeView>(wf, "tv");

                // The only root is MDB; its first child is the feeding circuit, and DB1 hangs
                // under that circuit, so boards and circuits alternate level by level.
                Assert.Single(tv.Nodes);
                var mdb = (elementOM)tv.Nodes[0];
                Assert.Equal("MDB", mdb.Text);
                var feeder = (elementOM)mdb.Nodes[0];
                Assert.Same(m.Feeder, feeder._revit);
                var db1 = (elementOM)feeder.Nodes[0];
                Assert.Equal("DB1", db1.Text);
                // DB1's circuits in way order, each with its loads under it.
                Assert.Equal(new[] { m.Lighting, m.Sockets, m.Spare }, db1.Nodes.Cast<elementOM>().Select(n => n._revit));
                // The lighting circuit node holds exactly its two luminaires.
                Assert.Equal(2, db1.Nodes[0].Nodes.Count);
                // The spare circuit passes if either its text ends in "[spare]" or its _isSpare
                // flag is set.
                Assert.True(db1.Nodes[2].Text.EndsWith("[spare]") || ((elementOM)db1.Nodes[2])._isSpare);

                // The search list holds both boards.
                var list = Model.Field<ListBox>(wf, "listBox1");
                // Sorted before comparing, so the order the browser fills the list in does not
                // matter.
                Assert.Equal(new[] { "DB1", "MDB" }, list.Items.Cast<object>().Select(o => o.ToString()).OrderBy(t => t));
            }
        }

        [Fact]
        public void SimplifiedTree_KeepsASubBoardOnACircuitThatAlsoFeedsALoad()
        {
            using (var m = new Model())
            {
                using (var t = new Transaction(m.Doc, "sub-board"))
                {
                    t.Start();
                    // One of DB1's circuits feeds a luminaire and a board SB1, which sorts after the luminaire.
                    var sb1 = m.Doc.Create.NewFamilyInstance(new XYZ(60, 10, 0), m.Db1.Symbol, m.Level, Autodesk.Revit.DB.Structure.StructuralType.NonStructural);
                    sb1.get_Parameter(BuiltInParameter.RBS_ELEC_PANEL_NAME).Set("SB1");
                    var light = m.Doc.Create.NewFamilyInstance(new XYZ(55, 10, 9), m.Lights[0].Symbol, m.Level, Autodesk.Revit.DB.Structure.StructuralType.NonStructural);
                    Autodesk.Revit.DB.Electrical.ElectricalSystem.Create(m.Doc, new List<ElementId> { light.Id, sb1.Id }, Autodesk.Revit.DB.Electrical.ElectricalSystemType.PowerCircuit).SelectPanel(m.Db1);
                    t.Commit();
                }
                var wf = Refreshed(m);
                Func<TreeNodeCollection, bool> hasSb1 = null;
                // Declared as null first so the lambda can call itself; it finds a node titled SB1
                // at any depth.
                hasSb1 = nodes => nodes.Cast<TreeNode>().Any(n => n.Text == "SB1" || hasSb1(n.Nodes));
                Assert.True(hasSb1(Model.Field<TreeView>(wf, "tv").Nodes), "detailed tree");
                // tv_eom is the simplified tree; SB1 must survive there even though its circuit
                // also carries the luminaire.
                Assert.True(hasSb1(Model.Field<TreeView>(wf, "tv_eom").Nodes), "simplified tree");
            }
        }

        [Fact]
        public void ExportSelected_WritesTheBoardAndItsCircuitsToTheLinkFile()
        {
            using (var m = new Model())
            using (var boxes = new MessageBoxes())
            {
                var wf = Refreshed(m);
                var tv = Model.Field<TreeView>(wf, "tv");
                var db1 = Find(tv.Nodes, n => n.Text == "DB1");
                // The export button acts on the selected node, so DB1 must be selected first.
                tv.SelectedNode = db1;
                Model.Field<ToolStripButton>(wf, "toolStripButtonExportSelected").PerformClick();

                // Joined with a backslash as the add-in joins it, not with Path.Combine, so the
                // test reads the same path the add-in wrote.
                string file = EOMRevitBrowserWF.LinkDirectory + "\\rvt_eom.xml";
                Assert.True(File.Exists(file));
                var root = XDocument.Parse(File.ReadAllText(file)).Root;
                Assert.Equal("DB1", (string)root.Attribute("txt"));
                var circuits = root.Elements().ToList();
                // One element per DB1 circuit: lighting, sockets and spare.
                Assert.Equal(3, circuits.Count);
                var lighting = circuits.Single(c => (string)c.Attribute("rvt_id") == m.Lighting.Id.ToString());
                // num is 2 and apparent_load is 50 VA: two luminaires placed at 25 VA each,
                // compared to six decimal places.
                Assert.Equal(2, (int)lighting.Attribute("num"));
                Assert.Equal(50.0, (double)lighting.Attribute("apparent_load"), 6);
                // The supply's details were merged in from the feeding circuit.
                Assert.Equal(m.Feeder.Id.ToString(), (string)root.Attribute("rvt_id"));
                // The success message box was answered by MessageBoxes, which kept its text.
                Assert.Contains(boxes.Texts, t => t.Contains("Export successful"));
            }
        }

        [Fact]
        public void MultiExport_WritesTheTickedSupplyTreesUnderOneNet()
        {
            using (var m = new Model())
            {
                using (var t = new Transaction(m.Doc, "second supply"))
                {
                    t.Start();
                    var board = m.Mdb.Symbol;
                    // A second main board with its own socket circuit gives the model a second
                    // supply tree beside MDB.
                    var mdb2 = m.Doc.Create.NewFamilyInstance(new XYZ(0, 50, 0), board, m.Level, Autodesk.Revit.DB.Structure.StructuralType.NonStructural);
                    mdb2.get_Parameter(BuiltInParameter.RBS_ELEC_PANEL_NAME).Set("MDB2");
                    var load = m.Doc.Create.NewFamilyInstance(new XYZ(5, 50, 1), m.Socks[0].Symbol, m.Level, Autodesk.Revit.DB.Structure.StructuralType.NonStructural);
                    Autodesk.Revit.DB.Electrical.ElectricalSystem.Create(m.Doc, new List<ElementId> { load.Id }, Autodesk.Revit.DB.Electrical.ElectricalSystemType.PowerCircuit).SelectPanel(mdb2);
                    t.Commit();
                }
                var wf = Refreshed(m);
                // Ticks every entry of the selection dialog and confirms with OK; any other
                // non-message-box modal form returns early and is left alone.
                using (var boxes = new MessageBoxes(f =>
                {
                    if (!(f is MultiExportSelection dialog)) return;
                    for (int i = 0; i < dialog.checkedListBox1.Items.Count; i++) dialog.checkedListBox1.SetItemChecked(i, true);
                    dialog.DialogResult = DialogResult.OK;
                    dialog.Close();
                }))
                {
                    // The click opens the dialog modally; the timer in MessageBoxes answers it
                    // while the click is still running.
                    Model.Field<ToolStripButton>(wf, "toolStripButtonMultiExport").PerformClick();
                }
                var net = XDocument.Parse(File.ReadAllText(EOMRevitBrowserWF.LinkDirectory + "\\rvt_eom.xml")).Root;
                Assert.Equal("net", net.Name.LocalName);
                // Both supply trees, MDB and MDB2, were ticked, so the net element has two
                // children.
                Assert.Equal(2, net.Elements().Count());
            }
        }

        [Fact]
        public void ApplyKind_WritesTheSharedParameterThroughThePanesExternalEvent()
        {
            using (var m = new Model())
            {
                var wf = Refreshed(m);
                // The pane joins the browser's change to its external event (EOMRevitBrowser.Init/SetPropergy).
                var handler = new EOMRevitBrowser.PropertyChange();
                var ev = ExternalEvent.Create(handler);
                // The element and parameters are copied from the event args into the handler
                // before raising, so the handler has them when the event runs.
                wf.PropergyChange += (s, e) => { handler.eom = e._e; handler.parameters = e._params; ev.Raise(); };

                var tv = Model.Field<TreeView>(wf, "tv");
                var sockets = Find(tv.Nodes, n => n._revit == m.Sockets);
                tv.SelectedNode = sockets;
                Model.Field<ComboBox>(wf, "comboBox1").SelectedIndex = 2;   // "SPD"
                Model.Field<Button>(wf, "buttonSetParameters").PerformClick();
                // The raised external event runs only when the application idles; without this
                // call the parameter would still be unset.
                m.UiApp.RaiseIdling();

                Guid kind = Guid.Empty;
                // Fills kind by ref and returns whether the name was found.
                Assert.True(elementOM.getEOM_PARAM_GUID("EOM_Kind", ref kind));
                Assert.Equal("1:2", m.Sockets.get_Parameter(kind).AsString());
                Assert.Equal("1:2", sockets._EOM_Kind);
                // The document is no longer modifiable, so the handler's transaction was closed.
                Assert.False(m.Doc.IsModifiable);
            }
        }

        [Fact]
        public void ImportResults_SetsCircuitAndDeviceParametersFromTheResultsFile()
        {
            using (var m = new Model())
            {
                // One EOM entry keyed by the lighting circuit's id, with an empty FI_Id and three
                // parameters to import.
                string file = Path.Combine(m.LinkDir, "eom_rvt_res.xml");
                new XDocument(new XElement("EOMS",
                    new XElement("EOM", new XAttribute("id", m.Lighting.Id.ToString()), new XAttribute("FI_Id", ""),
                        new XElement("param", new XAttribute("name", "[eom] Way"), new XAttribute("value", "L1-3")),
                        new XElement("param", new XAttribute("name", "[eom] Cable type"), new XAttribute("value", "6242Y 1.5mm")),
                        new XElement("param", new XAttribute("name", "[eom] Overcurrent protective device rating"), new XAttribute("value", "6A"))))).Save(file);
                // The import reads these statics; pfile is cleared so the shared parameter file is
                // opened afresh.
                EOMRevitBrowserWF.doc = m.UiDoc;
                EOMRevitBrowserWF.RevitVersion = 2025;
                EOMRevitBrowserWF.ImportDeviceRating = true;
                UtilBrowser.pfile = null;
                try
                {
                    var ids = new Dictionary<string, string>();
                    var mc = new Dictionary<string, Dictionary<string, string>>();
                    var mcPanel = new Dictionary<string, Dictionary<string, string>>();
                    // Fills ids, mc and mcPanel by ref; importEOMRes takes the results, ids and
                    // mcPanel packed into a list in that order.
                    var results = UtilBrowser.getEOMParameters(file, ref ids, ref mc, ref mcPanel);
                    using (var t = new Transaction(m.Doc, "ElectricalOM import"))
                    {
                        t.Start();
                        UtilBrowser.importEOMRes(m.Lighting, new List<object> { results, ids, mcPanel });
                        t.Commit();
                    }
                }
                finally { EOMRevitBrowserWF.ImportDeviceRating = false; }

                Assert.Equal("6242Y 1.5mm", m.Lighting.LookupParameter("[eom] Cable type").AsString());
                // "6A" becomes a rating of 6.0 because device rating import was switched on.
                Assert.Equal(6.0, m.Lighting.Rating);
                // The way value is copied to each luminaire under a parameter named for its
                // category; the socket on another circuit gets nothing, and the null-conditional
                // treats a missing parameter as null.
                foreach (var light in m.Lights)
                    Assert.Equal("L1-3", light.LookupParameter("[eom] Circuit Way (LightingFixtures)").AsString());
                Assert.Null(m.Socks[0].LookupParameter("[eom] Circuit Way (ElectricalFixtures)")?.AsString());
            }
        }

        [Fact]
        public void MagiCadBoardLoads_AreReadPerPhaseWhenMagiCadPropertiesAreOn()
        {
            using (var m = new Model())
            {
                // initGuids must run before Guids is read.
                RevitLinkOM.MagiCADUI.MagiCADOptions.initGuids();
                var g = RevitLinkOM.MagiCADUI.MagiCADOptions.Guids;
                using (var t = new Transaction(m.Doc, "MagiCAD data"))
                {
                    t.Start();
                    // Distinct per-phase loads on DB1 (1200, 800, 400 W), so each attribute can be
                    // told apart.
                    m.Db1.AddSharedParameter(g["Board_W_L1"], "MC Board W L1", StorageType.Double, 1200.0);
                    m.Db1.AddSharedParameter(g["Board_W_L2"], "MC Board W L2", StorageType.Double, 800.0);
                    m.Db1.AddSharedParameter(g["Board_W_L3"], "MC Board W L3", StorageType.Double, 400.0);
                    t.Commit();
                }
                // Both flags are static; Model.Dispose switches them off again.
                EOMRevitBrowserWF.MagiCADPropertiesEnabled = true;
                EOMRevitBrowserWF.MagiCADPropertiesEarlyStage = true;
                var wf = Refreshed(m);
                var db1 = Find(Model.Field<TreeView>(wf, "tv").Nodes, n => n.Text == "DB1");
                // The per-phase values appear as attributes on DB1's node, written without a
                // decimal part.
                Assert.Equal("1200", (string)db1.x.Attribute("mc_Board_W_L1"));
                Assert.Equal("400", (string)db1.x.Attribute("mc_Board_W_L3"));
            }
        }
            [Fact]
        public void WiringPath_RunsFromThePanelAtTheElevationDownToEachDevice()
        {
            using (var m = new Model())
            {
                using (var t = new Transaction(m.Doc, "ElectricalOM Wiring"))
                {
                    t.Start();
                    // A wiring height of 3.0 m; false means the path does not return to the panel.
                    UtilBrowser.setWiringPath(m.Lighting, 3.0, false);
                    t.Commit();
                }
                // Converts the 3 m height to model units with the add-in's own factor.
                double z = 3.0 * UtilBrowser.mToInch;
                // The path rises from DB1 at (30,0,0) to the height. For each luminaire in turn (x
                // 40 then 45, y 10), it runs across at that height, drops to the fitting at z 9
                // and climbs back.
                var expected = new[]
                {
                    new XYZ(30, 0, 0), new XYZ(30, 0, z),
                    new XYZ(40, 10, z), new XYZ(40, 10, 9), new XYZ(40, 10, z),
                    new XYZ(45, 10, z), new XYZ(45, 10, 9), new XYZ(45, 10, z),
                };
                var path = m.Lighting.GetCircuitPath();
                Assert.Equal(expected.Length, path.Count);
                // Compared point by point with a 1e-9 tolerance.
                for (int i = 0; i < expected.Length; i++) Assert.True(expected[i].IsAlmostEqualTo(path[i], 1e-9), "point " + i);

                // A ring circuit comes back to the panel.
                var ring = UtilBrowser.WiringPath(m.Sockets, 3.0, true);
                // With ring true, the last point is DB1's location again.
                Assert.True(new XYZ(30, 0, 0).IsAlmostEqualTo(ring[ring.Count - 1]));
            }
        }
    }
}
