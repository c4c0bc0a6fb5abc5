using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Application = Autodesk.Revit.ApplicationServices.Application;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.DB.Structure;
using Autodesk.Revit.UI;
using EOMRevitBrowserWFC;

namespace EOMRevitBrowserWFC.Tests
{
    /// <summary>
    /// A small electrical model in the Revit stand-in: a main board MDB feeding a distribution board DB1,
    /// which feeds a lighting circuit (two luminaires), a socket circuit (two sockets) and a spare.
    /// The link directory and the user folders the add-in writes to are a temporary folder.
    /// </summary>
    public sealed class Model : IDisposable
    {
        public readonly Application App;
        public readonly UIApplication UiApp;
        public readonly UIDocument UiDoc;
        public readonly Document Doc;
        public readonly string LinkDir;
        public Level Level;
        public FamilyInstance Mdb, Db1;
        public ElectricalSystem Feeder, Lighting, Sockets, Spare;
        public List<FamilyInstance> Lights = new List<FamilyInstance>(), Socks = new List<FamilyInstance>();

        public Model()
        {
            LinkDir = Path.Combine(Path.GetTempPath(), "eomlink-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(LinkDir);
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", LinkDir);
            // The add-in keeps the shared parameter file it opened; each model starts without one.
            UtilBrowser.pfile = null;
            App = new Application("2025");
            UiApp = new UIApplication(App);
            Doc = new Document(App, "Test project");
            UiDoc = new UIDocument(UiApp, Doc);
            UiApp.ActiveUIDocument = UiDoc;

            using (var t = new Transaction(Doc, "build model"))
            {
                t.Start();
                Level = Level.Create(Doc, 0.0);
                var board = new FamilySymbol(new Family(Doc, "Distribution Board", BuiltInCategory.OST_ElectricalEquipment, PartType.PanelBoard), "12 way");
                var light = new FamilySymbol(new Family(Doc, "Downlight", BuiltInCategory.OST_LightingFixtures), "LED 20W");
                var socket = new FamilySymbol(new Family(Doc, "Socket Outlet", BuiltInCategory.OST_ElectricalFixtures), "Twin 13A");

                Mdb = Place(board, 0, 0, 0, 0);
                Mdb.get_Parameter(BuiltInParameter.RBS_ELEC_PANEL_NAME).Set("MDB");
                Db1 = Place(board, 30, 0, 0, 4000);
                Db1.get_Parameter(BuiltInParameter.RBS_ELEC_PANEL_NAME).Set("DB1");
                Db1.get_Parameter(BuiltInParameter.RBS_ELEC_NUMBER_OF_POLES).Set(3);

                for (int i = 0; i < 2; i++) Lights.Add(Place(light, 40 + 5 * i, 10, 9, 25));
                for (int i = 0; i < 2; i++) Socks.Add(Place(socket, 40 + 5 * i, -10, 1, 1000));

                Feeder = Circuit(Mdb, Db1);
                Lighting = Circuit(Db1, Lights.ToArray());
                Sockets = Circuit(Db1, Socks.ToArray());
                var spareSocket = Place(socket, 60, -10, 1, 0);
                Spare = Circuit(Db1, spareSocket);
                Spare.CircuitType = CircuitType.Spare;
                t.Commit();
            }
        }

        FamilyInstance Place(FamilySymbol symbol, double x, double y, double z, double va)
        {
            var fi = Doc.Create.NewFamilyInstance(new XYZ(x, y, z), symbol, Level, StructuralType.NonStructural);
            fi.get_Parameter(BuiltInParameter.RBS_ELEC_APPARENT_LOAD).Set(va);
            fi.get_Parameter(BuiltInParameter.RBS_ELEC_VOLTAGE).Set(230.0);
            fi.get_Parameter(BuiltInParameter.RBS_ELEC_POWER_FACTOR).Set(0.9);
            return fi;
        }

        ElectricalSystem Circuit(FamilyInstance panel, params FamilyInstance[] loads)
        {
            var es = ElectricalSystem.Create(Doc, loads.Select(l => l.Id).ToList(), ElectricalSystemType.PowerCircuit);
            es.SelectPanel(panel);
            return es;
        }

        /// <summary>The browser as the pane holds it: in a shown window, pointed at the link folder.</summary>
        public EOMRevitBrowserWF Browser()
        {
            EOMRevitBrowserWF.LinkDirectory = LinkDir;
            EOMRevitBrowserWF.RevitVersion = 2025;
            EOMRevitBrowserWF.doc = null;
            var wf = new EOMRevitBrowserWF(Doc, UiDoc);
            wf._uiapp = UiApp;
            wf.ResetPfile();
            var host = new Form { Width = 500, Height = 700 };
            wf.Dock = DockStyle.Fill;
            host.Controls.Add(wf);
            host.Show();
            System.Windows.Forms.Application.DoEvents();
            return wf;
        }

        public static T Field<T>(object o, string name) =>
            (T)o.GetType().GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).GetValue(o);

        public void Dispose()
        {
            foreach (Form f in System.Windows.Forms.Application.OpenForms.Cast<Form>().ToList()) f.Close();
            EOMRevitBrowserWF.MagiCADPropertiesEnabled = false;
            EOMRevitBrowserWF.MagiCADPropertiesEarlyStage = false;
            try { Directory.Delete(LinkDir, true); } catch { }
            // Without MONO_IOMAP the add-in's "dir\\file" paths are files beside the folder.
            foreach (var f in Directory.GetFiles(Path.GetDirectoryName(LinkDir), Path.GetFileName(LinkDir) + "*")) File.Delete(f);
        }
    }

    /// <summary>
    /// Answers the add-in's modal windows while an action runs: message boxes with OK (their texts are
    /// kept), any other dialog through the handler given, which closes it.
    /// </summary>
    public sealed class MessageBoxes : IDisposable
    {
        readonly Timer _timer = new Timer { Interval = 50 };
        public readonly List<string> Texts = new List<string>();

        public MessageBoxes(Action<Form> dialog = null)
        {
            _timer.Tick += (s, e) =>
            {
                foreach (Form f in System.Windows.Forms.Application.OpenForms.Cast<Form>().ToList())
                {
                    if (!f.Modal) continue;
                    if (f.GetType().Name.Contains("MessageBox"))
                    {
                        // Mono's message box draws its text, which it keeps in a private field.
                        var text = f.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic)?.GetValue(f);
                        Texts.Add(f.Text + ": " + text);
                        f.DialogResult = DialogResult.OK;
                        f.Close();
                    }
                    else if (dialog != null)
                    {
                        dialog(f);
                    }
                }
            };
            _timer.Start();
        }

        public void Dispose() => _timer.Dispose();
    }
}
