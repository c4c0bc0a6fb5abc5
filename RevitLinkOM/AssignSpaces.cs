/*
 * Links an electrical panel to the MEP spaces it serves by storing their element ids on the panel
 * as text such as "{12,34}" in EOM_Spaces. Execute finds a selected electrical-equipment instance,
 * reads and parses any ids already stored, and opens a modeless SpacesToDB form preloaded with
 * those spaces. It then loops on Revit picks, adding each new space to the form and its id list.
 * When picking ends, the form is closed and the joined id list is written back in a transaction.
 * Without a selected panel, the command shows an error and returns Failed.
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

namespace RevitLinkOM
{
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]
    public class AssignSpaces : IExternalCommand
    {
        public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
        {
            if (commandData.Application.ActiveUIDocument == null)
                return Result.Failed;
            UIDocument uidoc = commandData.Application.ActiveUIDocument;
            Util.ResetShareParameters(uidoc.Document);
            bool equipmentFound = false;
            FamilyInstance fi = null;
            // fi ends up as the first selected instance whose category name is "Electrical
            // Equipment"; the match is made on the category's display name.
            foreach (ElementId eId in uidoc.Selection.GetElementIds())
            {
                Element e = uidoc.Document.GetElement(eId);
                if (e is FamilyInstance)
                {
                    fi = (FamilyInstance)e;
                    if ((e as FamilyInstance).Category.Name == "Electrical Equipment")
                    {
                        equipmentFound = true;
                        break;
                    }
                }
            }

            if (equipmentFound)
            {


                System.Drawing.Point p = new System.Drawing.Point(-1, -1);

                string rawSpacesValues = null;
                try
                {
                    Transaction t2 = new Transaction(uidoc.Document);
                    t2.Start("Assign panel spaces parameter");
                    // The read runs inside its own committed transaction, so any change the call
                    // makes to the panel is kept before the form opens.
                    string s = elementOM.GetParameter(fi, "EOM_Spaces", BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.EnergyAnalysisRoomSpaceData, true);
                    t2.Commit();
                    if (s != null)
                    {
                        // Only text wrapped in braces counts as a stored list; anything else is
                        // treated as no spaces saved.
                        if ((s.StartsWith("{") && s.EndsWith("}")))
                        {

                        }
                        else
                        {
                            s = null;
                        }
                    }

                    rawSpacesValues = s;


                    //Check for valid spaces in Parameter

                }
                catch (Exception ex)
                {
                    System.Windows.Forms.MessageBox.Show("Error: " + ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                }

                List<Space> spacesList = new List<Space>();
                List<ElementId> spacesListIds = new List<ElementId>();



                if (rawSpacesValues != null)
                {
                    // For example, "{12,34}" loses its braces and splits into "12" and "34". Each
                    // id is looked up, and ids that no longer resolve to a Space are dropped.
                    string[] spaceValues = rawSpacesValues.Replace("}", "").Replace("{", "").Split(',');
                    foreach (string sp in spaceValues)
                    {
                        ElementId eid = new ElementId(long.Parse(sp));
                        if (eid != null)
                        {
                            Space s = uidoc.Document.GetElement(eid) as Space;
                            if (s != null)
                            {
                                spacesList.Add(s);
                                spacesListIds.Add(s.Id);
                            }

                        }

                    }
                }


                // The form is opened with Show rather than ShowDialog so the pick loop below can
                // run while it stays on screen.
                SpacesToDB assignForm = new SpacesToDB();
                assignForm.spacesList = spacesList;
                assignForm.spacesListIds = spacesListIds;
                assignForm.Panel = fi;
                assignForm.uidoc = uidoc;
                if (p.X >= 0)
                {
                    assignForm.Location = p;
                }

                assignForm.Show();




                // Each pass asks for one pick, and the loop ends when a pick yields no reference.
                do
                {

                    Reference selectedReferenceDistance = null;
                    // Any exception from PickObject, such as the one Revit raises when the user
                    // presses Esc, is swallowed and leaves the reference null, which ends picking.
                    try
                    {
                        selectedReferenceDistance = uidoc.Selection.PickObject(ObjectType.Element, "Pick space");


                    }
                    catch
                    {

                    }

                    if (selectedReferenceDistance != null)
                    {
                        // The space enclosing the picked point is preferred, so clicking an
                        // element that lies inside a space still selects that space; only if no
                        // space is found is the picked element itself tried as a Space.
                        Space s = uidoc.Document.GetSpaceAtPoint(selectedReferenceDistance.GlobalPoint);
                        if (s == null)
                        {
                            s = uidoc.Document.GetElement(selectedReferenceDistance.ElementId) as Space;
                        }
                        if (s != null)
                        {
                            if (assignForm.spacesListIds.Contains(s.Id))
                            {
                                System.Windows.Forms.MessageBox.Show("Space already added: " + s.Name, "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                            }
                            else
                            {
                                assignForm.spacesList.Add(s);
                                assignForm.spacesListIds.Add(s.Id);
                                // Revit stores area in square feet, and 0.092903 converts it to
                                // square metres, so a 100 ft² space is listed as 9m².
                                assignForm.listBoxSpaces.Items.Add(s.Name + " (" + Math.Round(s.Area * 0.092903).ToString() + "m²)");
                                assignForm.UpdateCalcs();
                            }
                        }
                    }
                    else
                    {
                        break;
                    }
                } while (true);

                assignForm.allow_close = true;
                assignForm.Close();

                WaitCursor wait = new WaitCursor();

                //Assign Spaces
                try
                {

                    // Builds the brace-wrapped list that the parse above expects. For example, ids
                    // 12 and 34 give "{12," and then "{12,34,"; the trailing comma is removed and
                    // "}" is added, giving "{12,34}". With no spaces, the result is an empty
                    // string.
                    string spaces = "";
                    int spacesT = 0;
                    foreach (Space s in spacesList)
                    {
                        if (spaces == "")
                        {
                            spaces = "{";
                        }
                        spaces += s.Id.Value.ToString() + ",";
                        spacesT++;
                    }
                    if (spaces != "")
                    {

                        spaces = spaces.Remove(spaces.Length - 1, 1);
                        spaces += "}";
                    }

                    Dictionary<string, string> paranValues = new Dictionary<string, string>();
                    paranValues.Add("EOM_Spaces", spaces);

                    Transaction t2 = new Transaction(uidoc.Document);
                    t2.Start("Assign panel spaces");
                    elementOM.SetParameters(fi, paranValues, BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.EnergyAnalysisRoomSpaceData, false);
                    t2.Commit();

                    // The success message appears only when the stored text changed. For example,
                    // a panel with nothing stored and no picks goes from null to "", so it reports
                    // 0 spaces.
                    if (rawSpacesValues != spaces)
                        System.Windows.Forms.MessageBox.Show("Successful assignment of " + spacesT.ToString() + " spaces to panel: " + fi.Name, "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);



                }
                catch (Exception ex)
                {
                    System.Windows.Forms.MessageBox.Show("Error: " + ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);

                }

                wait = null;

                return Result.Succeeded;

            }
            else
            {
                System.Windows.Forms.MessageBox.Show("Please select a panel first!", "Message", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error);
                return Result.Failed;

            }




        }
    }
}
