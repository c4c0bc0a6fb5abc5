/*
 * Opens one auto-route window over Revit and, in a separate class, relates the project's
 * electrical equipment to the electrical systems on its connectors. AutoRouteCommand keeps the
 * open form and its queue in static fields, so a repeat run refocuses or rebuilds the window
 * instead of stacking another. CmdElectricalConnectors makes two passes over one equipment list:
 * the first marks equipment sharing a system with other listed equipment, the second passes
 * unmarked equipment, each system and each system member to MapParentToChildren.Add, then an
 * inspection form is shown.
 */
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.DB.Mechanical;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Selection;
using RevitLinkOM.AutoRoute;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace RevitLinkOM
{
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]
    public class AutoRouteCommand : IExternalCommand
    {
        // On its own screen, rather than a modal dialog sat on top of Revit: what had to be done with the
        // trays then had to be done blind, in a window already closed.
        static AutoRouteForm open;
        /// <summary>
        /// Kept across runs of the command, so every form built later is handed this same instance.
        /// </summary>
        static RevitQueue queue;

        public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
        {
            UIDocument uidoc = commandData.Application.ActiveUIDocument;
            if (uidoc == null) return Result.Failed;
            try
            {
                // A second run while the window is still up only brings it to the front.
                if (open != null && !open.IsDisposed) { open.Activate(); return Result.Succeeded; }
                // Made once, on the command's own thread.
                if (queue == null) queue = RevitQueue.Create();
                open = new AutoRouteForm(uidoc, queue);
                // Clearing the static field on close lets the next run build a fresh form.
                open.FormClosed += (s, e) => open = null;
                // Show rather than ShowDialog, so Execute returns at once while the form stays up,
                // owned by and kept above Revit's main window.
                open.Show(new RevitWindow(commandData.Application.MainWindowHandle));
            }
            catch (Exception ex)
            {
                // A form that failed partway is forgotten so the next run starts over; the queue
                // is kept.
                open = null;
                System.Windows.Forms.MessageBox.Show("Auto route failed: " + ex.Message, "EOM Auto Route (Beta)",
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
                return Result.Failed;
            }
            return Result.Succeeded;
        }

        // A form shown over Revit gets Revit's main window as its owner.
        class RevitWindow : System.Windows.Forms.IWin32Window
        {
            public RevitWindow(IntPtr handle) { Handle = handle; }
            public IntPtr Handle { get; }
        }
    }
    /// <summary>
    /// Only reads the model and shows messages and a form; no transaction is opened here.
    /// </summary>
    public class CmdElectricalConnectors
    {
        public static void Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
        {
            UIApplication uiApp = commandData.Application;
            Document doc = uiApp.ActiveUIDocument.Document;

            List<Element> electricalOM = Util.GetElectricalEquipment(doc);

            int counter = electricalOM.Count;


            // A connector met in several qualifying systems keeps the last system found.
            Dictionary<Connector, ElementId> _connectorPortNumber = new Dictionary<Connector, ElementId>();

            // An id can be added more than once; it is only ever read with Contains.
            List<ElementId> parentList = new List<ElementId>();
            //find all instance that is a parent/child

            foreach (FamilyInstance element in electricalOM)
            {

                ConnectorSet connectorSet = element.MEPModel.ConnectorManager.Connectors;

                foreach (Connector conn in connectorSet)
                {
                    ConnectorSet set = conn.AllRefs;

                    foreach (Connector c in set)
                    {
                        //is the connector owner an electrical system? trying to avoid parent system
                        ElectricalSystem electricSys = c.Owner as ElectricalSystem;
                        if (electricSys == null) continue;

                        foreach (Element elem in electricSys.Elements)
                        {
                            // The equipment is a member of its own system, so only the other
                            // members count.
                            if (!elem.Id.Equals(element.Id))
                            {
                                if (electricalOM.Exists((Element e) => { return e.Id.Equals(elem.Id);})) // we have found a parent
                                {
                                    _connectorPortNumber[conn] = electricSys.Id;
                                    parentList.Add(element.Id);
                                }
                            }
                        }
                    }

                }
            }



            // Never reassigned, so every unmarked equipment is added under InvalidElementId.
            ElementId parentId = ElementId.InvalidElementId;
            MapParentToChildren parentChild = new MapParentToChildren();

            foreach (FamilyInstance element in electricalOM)
            {
                //first equipment
                if (!parentList.Contains(element.Id))
                {
                    parentChild.Add(parentId, element);
                }

                foreach (Connector conn in element.MEPModel.ConnectorManager.Connectors)
                {
                    // A message box opens for every connector, and below for every reference,
                    // before the inspection form appears.
                    MessageBox.Show(element.Name + " --> ? ");

                    ConnectorSet set = conn.AllRefs;

                    foreach (Connector c in set)
                    {
                        MessageBox.Show(element.Name + " --> " + c.Owner.Name);

                        ElectricalSystem electricSys = c.Owner as ElectricalSystem;
                        if (electricSys == null) continue;
                        // A system reached through several references is passed to Add each time
                        // it is met.
                        parentChild.Add(element.Id, electricSys);

                        foreach (Element elem in electricSys.Elements)
                        {

                            parentChild.Add(electricSys.Id, elem);
                        }
                    }
                }
            }


            Categories cats = doc.Settings.Categories;
            ElementId lineCat = cats[BuiltInCategory.OST_ElectricalEquipment].Id;

            CmdInspectElectricalForm2 form = new CmdInspectElectricalForm2(commandData.Application.ActiveUIDocument.Document);
            form.Show();

        }
    }
}
