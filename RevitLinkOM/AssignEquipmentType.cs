/*
 * Sets an equipment-type value on electrical circuits that are chosen through their connected
 * devices. Execute gathers each distinct electrical system that contains a selected family
 * instance with an MEP model. It then asks the user for a tag through the EquipmentTagTemplates
 * dialog and writes two parameters on every gathered system inside one transaction. Any exception
 * in the try block is reported in a message box, and the command returns Failed.
 */
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.DB.Mechanical;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Events;
using Autodesk.Revit.UI.Selection;
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using ElectricalOMCommon;

namespace RevitLinkOM
{
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]
    public class AssignEquipmentType : IExternalCommand
    {
        public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
        {
            if (commandData.Application.ActiveUIDocument == null)
                return Result.Failed;
            UIDocument uidoc = commandData.Application.ActiveUIDocument;
            Util.ResetShareParameters(uidoc.Document);

            try
            {

                // Holds the distinct systems to update; the Contains check below keeps a system
                // from being added twice when several selected devices share it.
                List<ElectricalSystem> sList = new List<ElectricalSystem>();

                IList<Element> systemList = Util.GetElectricalSystems(commandData.Application.ActiveUIDocument.Document);
                foreach (ElementId eId in uidoc.Selection.GetElementIds())
                {
                    Element e = uidoc.Document.GetElement(eId);
                    if (e is FamilyInstance)
                    {
                        FamilyInstance fi = (FamilyInstance)e;
                        // Only instances with an MEP model can belong to electrical systems, so
                        // other instances are skipped, and each remaining one is checked against
                        // every system in the document.
                        MEPModel mm = fi.MEPModel;
                        if (mm != null)
                        {
                            foreach (ElectricalSystem es in systemList)
                            {
                                if (es.Elements.Contains(e) && !(sList.Contains(es)))
                                {
                                    sList.Add(es);
                                }
                            }
                        }

                    }
                }

                if (sList.Count > 0)
                {
                    EquipmentTagTemplates eTp = new EquipmentTagTemplates();
                    // Cancelling the dialog writes nothing, and the command still returns
                    // Succeeded.
                    if (eTp.ShowDialog() == DialogResult.OK)
                    {
                        // The tag string may hold '|'-separated parts. For example, "A|B" stores
                        // "A|B" in EOM_EquipmentType and "A" in [eom] Equipment type; with no '|',
                        // both parameters get the whole string.
                        string v = eTp.SelectedEquipmentTag();
                        Dictionary<string, string> paramsList = new Dictionary<string, string>();
                        paramsList.Add("EOM_EquipmentType", v);
                        paramsList.Add("[eom] Equipment type", v.Split('|')[0]);

                        // All circuits are updated in one transaction, so the change appears as a
                        // single undo step.
                        Transaction t = new Transaction(uidoc.Document);
                        t.Start("Set EOM Equipment Type");
                        foreach (ElectricalSystem s in sList)
                        {
          
                            elementOM.SetParameters(s, paramsList, BuiltInCategory.OST_ElectricalCircuit, null, true);
                        }
                        t.Commit();

                        System.Windows.Forms.MessageBox.Show("Function Succeeded: EOM Type: '" + v.Split('|')[0] + "' assigned to " + sList.Count.ToString() + " circuit(s)", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                    }
                }
                else
                {
                    System.Windows.Forms.MessageBox.Show("Please select one or more circuits to assign the EOM Equipment type to", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);

                }
                return Result.Succeeded;
            }
            catch (System.Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("Function failed:" + ex.Message + "\n\n\n", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                return Result.Failed;
            }


        }


    }
}
