/*
 * Revit external command that finds the first selected family instance with an MEP model belonging
 * to an electrical system and shows the RevitIDs dialog for that element and system. If no
 * selected element matches, it prompts the user to select a circuit.
 */
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.UI;
using RevitLinkOM.Forms;
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace RevitLinkOM
{
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]
    public class ClassIDs : IExternalCommand
    {
        public Result Execute(
          ExternalCommandData commandData,
          ref string message,
          ElementSet elements)
        {
            // Without an open document there is no selection to inspect, so the command cancels.
            if (commandData.Application.ActiveUIDocument == null)
                return Result.Cancelled;
            Document document = commandData.Application.ActiveUIDocument.Document;
            // App.doc is set before the loop, which reads the selection and elements through it.
            App.doc = commandData.Application.ActiveUIDocument;
            List<ElectricalSystem> electricalSystemList = new List<ElectricalSystem>();
            IList<Element> electricalSystems = Util.GetElectricalSystems(commandData.Application.ActiveUIDocument.Document);
            foreach (ElementId id in App.doc.Selection.GetElementIds())
            {
                Element element = App.doc.Document.GetElement(id);
                // Only family instances with an MEP model are checked against the circuits.
                if (element is FamilyInstance && ((FamilyInstance)element).MEPModel != null)
                {
                    FamilyInstance revItem = (FamilyInstance)element;
                    foreach (ElectricalSystem es in (IEnumerable<Element>)electricalSystems)
                    {
                        if (es.Elements.Contains(element) && !electricalSystemList.Contains(es))
                        {
                            new RevitIDs()
                            {
                                el = element,
                                s = es
                            }.ShowDialog();
                            // The first matching pair ends the command, so later selected elements
                            // are not examined.
                            return Result.Succeeded;
                        }
                    }
                }
            }
            // Reached when no selected element is in any electrical system, including an empty
            // selection; the result is still Succeeded.
            MessageBox.Show("Please select a circuit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            return Result.Succeeded;
        }
    }
}
