// The Revit add-in's example host. Revit can't run here, so this does the host's part and no more: it builds a small
// model in the Revit stand-in (a main board feeding a distribution board with a lighting and a socket circuit, and a
// cable tray they run in), loads the add-in as Revit does from RevitLinkOM8.addin, and runs the command named on its
// command line (a name from App's command table) through its Execute, as the ribbon button would. Its forms show as in
// Revit; no one clicks them under Xvfb, so the buttons named after the command are clicked, in turn, in the dialogs
// that hold them, and any other dialog is closed with its default button (a message box with its first). Then it
// prints what the command changed in the model and the files it wrote to the link folder.
//   ExampleHost <command> ["button text" ...]
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Xml.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.DB.Structure;
using Autodesk.Revit.UI;
using Form = System.Windows.Forms.Form;

namespace ExampleHost
{
    static class Program
    {
        static Queue<string> clicks;
        static readonly HashSet<Form> seen = new HashSet<Form>();

        [STAThread]
        static int Main(string[] args)
        {
            // Revit reads the manifest in its add-ins folder and loads the assembly it names, beside it.
            string dir = AppDomain.CurrentDomain.BaseDirectory;
            XElement addIn = XDocument.Load(Path.Combine(dir, "RevitLinkOM8.addin")).Root.Element("AddIn");
            Assembly addInAssembly = Assembly.LoadFrom(Path.Combine(dir, (string)addIn.Element("Assembly")));
            Type app = addInAssembly.GetType((string)addIn.Element("FullClassName"), true);
            Console.WriteLine("loaded " + app.FullName + " from " + (string)addIn.Element("Assembly"));
            Console.WriteLine("App.OnStartup not run: it makes the WPF pane, which Mono can't load; App's settings keep their defaults (the pane's jobs: README)");
            var table = (string[,])app.GetField("Commands", BindingFlags.NonPublic | BindingFlags.Static).GetValue(null);
            var commands = Enumerable.Range(0, table.GetLength(0)).ToDictionary(i => table[i, 0], i => table[i, 2]);
            if (args.Length == 0 || !commands.ContainsKey(args[0]))
            {
                Console.WriteLine("usage: ExampleHost <command> [\"button text\" ...], command one of: " + string.Join(", ", commands.Keys));
                return 2;
            }
            clicks = new Queue<string>(args.Skip(1));

            var uiApp = new UIApplication(new Autodesk.Revit.ApplicationServices.Application("2025"));
            Document doc = new Document(uiApp.Application, "Example project");
            uiApp.ActiveUIDocument = new UIDocument(uiApp, doc);
            List<ElementId> devices = BuildModel(uiApp.ActiveUIDocument);
            // The user has selected the devices of both circuits.
            uiApp.ActiveUIDocument.Selection.SetElementIds(devices);
            Console.WriteLine("selected: " + string.Join(", ", devices.Select(id => Describe(doc.GetElement(id)))));
            // The link folder, as the user picks it in the pane (which can't run here).
            string link = Path.Combine(Path.GetTempPath(), "eom-link-" + Guid.NewGuid().ToString("N").Substring(0, 8));
            Directory.CreateDirectory(link);
            addInAssembly.GetReferencedAssemblies().Where(a => a.Name == "EOMRevitBrowserWFC").Select(Assembly.Load).Single()
                .GetType("EOMRevitBrowserWFC.EOMRevitBrowserWF").GetField("LinkDirectory").SetValue(null, link);

            var before = Snapshot(doc);
            var timer = new Timer { Interval = 500 };
            timer.Tick += delegate { Answer(); };
            timer.Start();
            Console.WriteLine("running " + args[0] + " (" + commands[args[0]] + ")");
            var command = (IExternalCommand)Activator.CreateInstance(addInAssembly.GetType(commands[args[0]], true));
            string message = "";
            Result result = command.Execute(new ExternalCommandData(uiApp), ref message, new ElementSet());
            timer.Stop();
            Console.WriteLine("result: " + result + (message.Length > 0 ? " (" + message + ")" : ""));
            foreach (string shown in TaskDialog.Shown) Console.WriteLine("task dialog: " + shown);

            var after = Snapshot(doc);
            Console.WriteLine("changed in the model:");
            int changes = 0;
            foreach (var key in before.Keys.Union(after.Keys))
            {
                before.TryGetValue(key, out string was);
                after.TryGetValue(key, out string now);
                if (was == now || (was == null && now == "")) continue;
                changes++;
                string[] k = key.Split('\t');
                if (k.Length == 1) Console.WriteLine("  " + (now == null ? "deleted " + was : was == null ? "new " + now : was + " now " + now));
                else Console.WriteLine("  " + (after.ContainsKey(k[0]) ? after[k[0]] : before[k[0]]) + ": " + k[1] + ": " + (was ?? "(none)") + " -> " + (now ?? "(none)"));
            }
            if (changes == 0) Console.WriteLine("  nothing");
            Console.WriteLine("files in the link folder " + link + ":");
            foreach (var f in Directory.GetFiles(link)) Console.WriteLine("  " + Path.GetFileName(f) + " (" + new FileInfo(f).Length + " bytes)");
            if (Directory.GetFiles(link).Length == 0) { Console.WriteLine("  none"); Directory.Delete(link); }
            return result == Result.Succeeded ? 0 : 1;
        }

        /// <summary>
        /// MDB feeds DB1, whose circuit 1 serves two downlights and circuit 2 two sockets; both circuits run in a
        /// 100 x 50 cable tray from over DB1, with the cables the design program gave them. Gives the devices.
        /// </summary>
        static List<ElementId> BuildModel(UIDocument ui)
        {
            Document doc = ui.Document;
            using (var t = new Transaction(doc, "example model"))
            {
                t.Start();
                Level level = Level.Create(doc, 0.0);
                FamilyInstance Place(FamilySymbol symbol, double x, double y, double z, double va)
                {
                    var fi = doc.Create.NewFamilyInstance(new XYZ(x, y, z), symbol, level, StructuralType.NonStructural);
                    fi.get_Parameter(BuiltInParameter.RBS_ELEC_APPARENT_LOAD).Set(va);
                    fi.get_Parameter(BuiltInParameter.RBS_ELEC_VOLTAGE).Set(230.0);
                    fi.get_Parameter(BuiltInParameter.RBS_ELEC_POWER_FACTOR).Set(0.9);
                    return fi;
                }
                ElectricalSystem Circuit(FamilyInstance panel, params FamilyInstance[] loads)
                {
                    var es = ElectricalSystem.Create(doc, loads.Select(l => l.Id).ToList(), ElectricalSystemType.PowerCircuit);
                    es.SelectPanel(panel);
                    return es;
                }
                var board = new FamilySymbol(new Family(doc, "Distribution Board", BuiltInCategory.OST_ElectricalEquipment, PartType.PanelBoard), "12 way");
                var light = new FamilySymbol(new Family(doc, "Downlight", BuiltInCategory.OST_LightingFixtures), "LED 20W");
                var socket = new FamilySymbol(new Family(doc, "Socket Outlet", BuiltInCategory.OST_ElectricalFixtures), "Twin 13A");
                FamilyInstance mdb = Place(board, 0, 0, 0, 0), db1 = Place(board, 30, 0, 0, 4000);
                mdb.get_Parameter(BuiltInParameter.RBS_ELEC_PANEL_NAME).Set("MDB");
                db1.get_Parameter(BuiltInParameter.RBS_ELEC_PANEL_NAME).Set("DB1");
                db1.get_Parameter(BuiltInParameter.RBS_ELEC_NUMBER_OF_POLES).Set(3);
                var lights = new[] { Place(light, 40, 10, 9, 25), Place(light, 45, 10, 9, 25) };
                var sockets = new[] { Place(socket, 40, -10, 1, 1000), Place(socket, 45, -10, 1, 1000) };
                Circuit(mdb, db1);
                ElectricalSystem lighting = Circuit(db1, lights), power = Circuit(db1, sockets);
                CableTray.Create(doc, new XYZ(30, 0, 9.8), new XYZ(48, 0, 9.8), level, 100 / 304.8, 50 / 304.8);
                // Each circuit's wiring path leaves DB1, runs along the tray and drops to its devices; its cable is the
                // one the design program sized, as the pane's import leaves it on the circuit.
                foreach (var (circuit, to, makeup) in new[] { (lighting, new XYZ(45, 10, 9), "1x3C x 1.5"), (power, new XYZ(45, -10, 1), "1x3C x 2.5") })
                {
                    circuit.SetCircuitPath(new List<XYZ> { new XYZ(30, 0, 0), new XYZ(30, 0, 9.8), new XYZ(45, 0, 9.8), to });
                    circuit.AddSharedParameter(Guid.NewGuid(), "[eom] Cable makeup", StorageType.String, makeup);
                    circuit.AddSharedParameter(Guid.NewGuid(), "[eom] Cable type", StorageType.String, "6242Y");
                }
                t.Commit();
                Console.WriteLine("model: MDB feeds DB1; DB1 circuit " + lighting.CircuitNumber + " feeds 2 downlights, circuit "
                    + power.CircuitNumber + " 2 sockets; both run in a 100 x 50 cable tray");
                return lights.Concat(sockets).Select(d => d.Id).ToList();
            }
        }

        static string Describe(Element e) => (e.Category?.Name ?? e.GetType().Name) + " " + (e is FamilyInstance ? e.ToString() : e.Name) + " (" + e.Id + ")";

        /// <summary>Each element (by id) with its description, and each of its parameters (by element id and name) with its value.</summary>
        static Dictionary<string, string> Snapshot(Document doc)
        {
            var s = new Dictionary<string, string>();
            var all = new FilteredElementCollector(doc).WhereElementIsNotElementType().Concat(new FilteredElementCollector(doc).WhereElementIsElementType());
            foreach (Element e in all)
            {
                s[e.Id.ToString()] = Describe(e);
                foreach (Parameter p in e.Parameters) s[e.Id + "\t" + p.Definition.Name] = p.AsValueString() ?? "";
            }
            return s;
        }

        /// <summary>What the user would do in the dialog on top, one step at a time, once it has shown.</summary>
        static void Answer()
        {
            Form f = Application.OpenForms.Cast<Form>().LastOrDefault(o => o.Modal && o.Visible);
            if (f == null) return;
            bool box = f.GetType().Name.Contains("MessageBox");
            if (seen.Add(f))
            {
                // Mono's message box keeps its text in a private field; a form shows its read-only boxes.
                string text = box ? f.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic)?.GetValue(f) as string
                    : string.Join(" | ", All(f).OfType<TextBoxBase>().Where(t => t.ReadOnly && t.Text.Length > 0).Select(t => t.Text));
                Console.WriteLine((box ? "message: " : "dialog: ") + f.Text + (string.IsNullOrEmpty(text) ? "" : ": " + text));
                return;
            }
            Action step;
            string next = clicks.Count > 0 ? clicks.Peek() : null;
            Control control = next == null ? null : All(f).FirstOrDefault(c => c.Text == next && c.Visible && c.Enabled && (c is ButtonBase));
            ToolStripItem item = next == null ? null : All(f).OfType<ToolStrip>().SelectMany(s => s.Items.Cast<ToolStripItem>()).FirstOrDefault(i => i.Text == next && i.Enabled);
            if (box)
            {
                Button first = All(f).OfType<Button>().OrderBy(b => b.Left).First();
                Console.WriteLine("  answered " + first.Text);
                step = first.PerformClick;
            }
            else if (control != null || item != null)
            {
                Console.WriteLine("  clicked " + clicks.Dequeue());
                step = control is RadioButton r ? () => r.Checked = true : control is CheckBox c ? () => c.Checked = !c.Checked
                    : control is Button b ? b.PerformClick : (Action)item.PerformClick;
            }
            else if (f.AcceptButton is Button ok && ok.Enabled)
            {
                Console.WriteLine("  pressed " + ok.Text);
                step = ok.PerformClick;
            }
            else
            {
                Console.WriteLine("  closed");
                step = f.Close;
            }
            // Out of the timer's tick, so a dialog the click opens runs its own loop.
            f.BeginInvoke(step);
        }

        static IEnumerable<Control> All(Control root) => root.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(All(c)));
    }
}
