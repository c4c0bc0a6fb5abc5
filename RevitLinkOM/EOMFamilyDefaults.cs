/*
 * Opens the family-defaults dialog with the document's electrical systems, then records the
 * profile chosen in its toolbar combo box. ShowDialog blocks until the form closes, and the combo
 * box text is pushed to App.txt_profile however the dialog was closed.
 */
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.DB.Mechanical;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Events;
using Autodesk.Revit.UI.Selection;
using ElectricalOMCommon;
using RevitLinkOM.Forms;
using System.Collections.Generic;
using System.Windows.Forms;
using static RevitLinkOM.App;

namespace RevitLinkOM
{
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]

    public class EOMFamilyDefaults : IExternalCommand
    {
        public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
        {
            if (commandData.Application.ActiveUIDocument == null)
                return Result.Failed;
            UIDocument uidoc = commandData.Application.ActiveUIDocument;

 
            IList<Element> systemList = Util.GetElectricalSystems(commandData.Application.ActiveUIDocument.Document);

            EOMFamilyDefautlsForm ff = new EOMFamilyDefautlsForm();
            ff.equipment = systemList;
            ff.ShowDialog();

            App.setTextBox(ff.toolStripComboBox1.Text, App.txt_profile, "Selected profile");
            // The pane may not exist yet; when it does, it is refreshed so that it shows the newly
            // selected profile.
            if (App.eom_pane != null)
            {
                App.eom_pane.SetApp();
                App.eom_pane.UpdateProfiles();
            }


            return Result.Succeeded;
        }


    }
}
