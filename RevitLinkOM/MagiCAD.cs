/*
 * Runs the pane's MagiCAD action as a Revit command, returning Failed when no document is open and
 * Succeeded otherwise.
 */
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Events;
using Autodesk.Revit.UI.Selection;

namespace RevitLinkOM
{
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]
    public class MagiCAD : IExternalCommand
    {
        public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
        {
            if (commandData.Application.ActiveUIDocument == null)
                return Result.Failed;
            UIDocument uidoc = commandData.Application.ActiveUIDocument;

            // The work is done by the shared App.eom_pane, and this command opens no transaction
            // of its own.
            App.eom_pane.MagiCAD();



            return Result.Succeeded;
        }
    }
}
