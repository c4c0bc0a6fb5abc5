using System;
using System.Reflection;
using System.Xml.Linq;
using Autodesk.Revit.Attributes;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Events;

namespace RevitLinkOM
{
    /// <summary>
    /// The add-in's start, named in RevitLinkOM8.addin: puts a button for each command on the ribbon,
    /// registers the network browser pane, and holds the settings the commands, the elements and the
    /// pane (through EOMRevitBrowser.SetApp) read.
    /// </summary>
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]
    public class App : IExternalApplication
    {
        public static readonly DockablePaneId PaneId = new DockablePaneId(new Guid("6f3b2a9e-4c1d-4e57-9a0b-5d8e7c21b3f4"));
        public const string PanelName = "ElectricalOM";

        public static UIDocument doc;
        /// <summary>The browser pane (EOMRevitBrowser, a WPF control), held late-bound as it holds this.</summary>
        public static dynamic eom_pane;
        public static XElement selectedProfile;
        public static int RevitVersion;
        public static bool _MagiCAD;
        public static bool MagiCADPropertiesEnabled;
        public static bool MagiCADPropertiesEarlyStage;
        public static bool UseEOMProfiles;
        public static bool IncludeCircuitSpaces;
        public static bool ImportWireType;
        public static bool ImportDeviceRating;
        public static bool ShareParamsReset;
        public static TextBox txt_profile;

        static readonly string[,] Commands =
        {
            { "EOMFamilyDefaults", "Family\ndefaults", "RevitLinkOM.EOMFamilyDefaults", "Cables, protective devices and methods per family (EOM profiles)" },
            { "AssignEquipmentType", "Equipment\ntype", "RevitLinkOM.AssignEquipmentType", "Tag the circuits of the selected devices with an equipment type" },
            { "AssignSpaces", "Assign\nspaces", "RevitLinkOM.AssignSpaces", "Assign spaces to the selected distribution board" },
            { "AutoRoute", "Auto\nroute", "RevitLinkOM.AutoRouteCommand", "Route circuits through the containment" },
            { "ContainmentFill", "Containment\nfill", "RevitLinkOM.ContainmentFillCommand", "Size cable trays, trunking and conduits for their cables" },
            { "WireTypes", "Wire\ntypes", "RevitLinkOM.WireTypes", "Create wire types from the design program's cables" },
            { "ClassIDs", "Circuit\nids", "RevitLinkOM.ClassIDs", "Show the circuit, panel and ids of the selected device" },
            { "MagiCAD", "MagiCAD", "RevitLinkOM.MagiCAD", "MagiCAD property options" },
        };

        public Result OnStartup(UIControlledApplication application)
        {
            RevitVersion = int.Parse(application.ControlledApplication.VersionNumber);
            string assembly = Assembly.GetExecutingAssembly().Location;
            RibbonPanel panel = application.CreateRibbonPanel(PanelName);
            for (int i = 0; i < Commands.GetLength(0); i++)
            {
                PushButtonData button = new PushButtonData(Commands[i, 0], Commands[i, 1], assembly, Commands[i, 2]);
                button.ToolTip = Commands[i, 3];
                panel.AddItem(button);
            }
            txt_profile = panel.AddItem(new TextBoxData("SelectedProfile")) as TextBox;
            setTextBox("", txt_profile, "Selected profile");

            EOMRevitBrowser.EOMRevitBrowser pane = new EOMRevitBrowser.EOMRevitBrowser();
            application.RegisterDockablePane(PaneId, "ElectricalOM", pane);
            eom_pane = pane;
            application.Idling += OnIdling;
            return Result.Succeeded;
        }

        public Result OnShutdown(UIControlledApplication application)
        {
            application.Idling -= OnIdling;
            return Result.Succeeded;
        }

        /// <summary>
        /// The pane needs an open document and Revit's API context for its external events, so it is
        /// started on the first idle moment with a document, and pointed at each newly active one.
        /// </summary>
        void OnIdling(object sender, IdlingEventArgs e)
        {
            UIApplication uiapp = sender as UIApplication;
            if (uiapp == null || uiapp.ActiveUIDocument == null || eom_pane == null) return;
            if (doc == null)
            {
                doc = uiapp.ActiveUIDocument;
                eom_pane.Init(doc.Document, doc, this);
                eom_pane.InitMCad();
                eom_pane.SetApp();
            }
            else if (doc.Document != uiapp.ActiveUIDocument.Document)
            {
                doc = uiapp.ActiveUIDocument;
                eom_pane.CustomInitiator(doc.Document, doc);
            }
        }

        /// <summary>Shows a value in a ribbon text box, with its label as the tip.</summary>
        public static void setTextBox(string text, TextBox box, string label)
        {
            if (box == null) return;
            box.Value = text;
            box.ToolTip = label + ": " + (string.IsNullOrEmpty(text) ? "none" : text);
        }
    }
}
