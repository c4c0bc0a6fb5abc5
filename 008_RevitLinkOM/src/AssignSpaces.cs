/*
 * Two Revit commands. The first reads the selected electrical panel's "EOM_Spaces" text parameter,
 * a brace-wrapped, comma-separated list of space element ids, and turns it into Space elements. It
 * shows them in a modeless SpacesToDB dialog and lets the user keep picking spaces to add until a
 * pick is cancelled. It then writes the id list back to the same parameter in its own transaction.
 * The second command only checks for an active document and hands off to App.eom_pane.MagiCAD().
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Autodesk.Revit.UI;
using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI.Selection;
using Autodesk.Revit.DB.Mechanical;
using System.Windows.Forms;
using Autodesk.Revit.DB.Electrical;

namespace RevitLinkOM
{
    /// <summary>
    /// Manual transaction mode means the command must open its own Transactions, as it does for the
    /// read and the write of the parameter.
    /// </summary>
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]
    public class AssignSpaces : IExternalCommand
    {
        /// <summary>
        /// Returns Failed when there is no active document or no panel in the selection. Otherwise
        /// it returns Succeeded, even if reading or saving threw, because those errors are only
        /// shown in message boxes.
        /// </summary>
        public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
        {
            if (commandData.Application.ActiveUIDocument == null)
                return Result.Failed;

            UIDocument UIdoc = commandData.Application.ActiveUIDocument;
            // This runs before the selection check, so it happens even when the command then fails
            // for lack of a panel.
            Util.ResetShareParameters(UIdoc.Document);

            //Check if selection is panel, only 1 panel allowed
            bool selpanel = false;
            FamilyInstance obj = null;
            // obj is overwritten by every FamilyInstance met, so only selpanel says whether it
            // ended on a panel. The loop stops at the first instance whose category name is
            // "Electrical Equipment" and ignores anything selected after it.
            foreach (ElementId id in UIdoc.Selection.GetElementIds())
            {
                Element oElem = UIdoc.Document.GetElement(id);

                if (oElem is FamilyInstance)
                {
                    obj = (FamilyInstance)oElem;
                    if (obj.Category.Name == "Electrical Equipment")
                    {
                        selpanel = true;
                        break;
                    }
                }
            }


            if (selpanel)
            {


                System.Drawing.Point loc = new System.Drawing.Point(-1, -1);
                string esys = null;
                IList<Space> spaces;
                IList<ElementId> spaceIds;
                SpacesToDB dialog;
                WaitCursor wait;
                try
                {
                    // read assigned spaces of the panel
                    Transaction tr0 = new Transaction(UIdoc.Document);
                    // The read is wrapped in a committed transaction, so any document change made
                    // by elementOM.GetParameter is kept.
                    tr0.Start("Assign panel spaces parameter");
                    string curicparams = elementOM.GetParameter(obj, "EOM_Spaces", BuiltInCategory.OST_ElectricalEquipment, BuiltInParameterGroup.PG_ELECTRICAL_CIRCUITING, true);
                    tr0.Commit();

                    //check if param is valid
                    if (curicparams != null)
                    {
                        // Only a value like "{1234,5678}" is accepted. Anything else becomes null,
                        // and the panel starts with no assigned spaces.
                        if (curicparams.StartsWith("{") && curicparams.EndsWith("}"))
                        {
                            //valid, nothing todo..
                        }
                        else
                        {
                            curicparams = null;
                        }
                    }

                    esys = curicparams;
                    
                }
                catch (Exception ex)
                {
                    // On failure esys stays null, so the dialog opens with an empty list.
                    MessageBox.Show("Error: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }


                spaces = new List<Space>();
                spaceIds = new List<ElementId>();

                if (esys != null)
                {
                    // Stripping the braces and splitting turns "{1234,5678}" into "1234" and
                    // "5678". Ids that no longer resolve to a Space are dropped without notice.
                    string[] spacesel = esys.Replace("}", "").Replace("{", "").Split(',');
                    foreach (string number in spacesel)
                    {
                        ElementId iid = new ElementId(int.Parse(number));
                        if (iid != null)
                        {
                            Space sel = UIdoc.Document.GetElement(iid) as Space;
                            if (sel != null)
                            {
                                spaces.Add(sel);
                                spaceIds.Add(sel.Id);
                            }

                        }

                    }

                }


                //init dialog
                dialog = new SpacesToDB();
                // The dialog is given the lists, the panel and the UI document. Show is modeless,
                // so the picking loop below runs while the dialog stays visible.
                dialog.spacesList = spaces;
                dialog.spacesListIds = spaceIds;
                dialog.Panel = obj;
                dialog.uidoc = UIdoc;

                //move to last position
                if (loc.X >= 0 )
                {
                    dialog.Location = loc;
                }


                 dialog.Show();

                //pick space
                while (true)
                {
                    Reference r = null;
                    try
                    {
                        // Revit throws when the user cancels the pick, for example with Esc. The
                        // empty catch leaves r null, which ends the loop.
                        r = UIdoc.Selection.PickObject(ObjectType.Element, "Pick space");
                    }
                    catch
                    {
                    }
                    if (r != null)
                    {
                        
                        // Looking up the space at the clicked point lets the user click any
                        // element lying inside a space. If none is found, the picked element
                        // itself is used when it is a Space.
                        Space pickedSpace = UIdoc.Document.GetSpaceAtPoint(r.GlobalPoint);
                        //in case there is not location point
                        if (pickedSpace == null)
                        {
                            pickedSpace = UIdoc.Document.GetElement(r.ElementId) as Space;
                        }

                        if (pickedSpace != null)
                        {
                            // Duplicates are detected by element id and only reported, so each
                            // space is stored once.
                            if (dialog.spacesListIds.Contains(pickedSpace.Id))
                            {
                                TaskDialog.Show("Notification", "Space already added: " + pickedSpace.Name);
                            }
                            else
                            {
                                dialog.spacesList.Add(pickedSpace);
                                dialog.spacesListIds.Add(pickedSpace.Id);
                                // Space.Area is in Revit's internal square feet, and 0.092903
                                // converts it to square metres. For example, 215.28 ft² shows as
                                // 20 m².
                                dialog.listBoxSpaces.Items.Add(pickedSpace.Name + " (" + Math.Round(pickedSpace.Area * 0.092903) + "m²)");
                                dialog.UpdateCalcs();
                            }

                        }

                    }
                    else
                    {
                        break;
                    }
                }



                //close dialog
                dialog.allow_close = true;
                dialog.Close();

           
                wait = new WaitCursor();
                try
                {

                    // Save space list
                    string serializedf = "";
                    // Builds "{id1,id2,...}": the first item opens the brace, each id is followed
                    // by a comma, and the last comma is then swapped for "}". Ids 101 and 202 give
                    // "{101,202}". An empty list stays "", which the next run rejects and treats
                    // as no spaces.
                    int cnt = 0;
                    foreach (Space item in spaces)
                    {
                        if (serializedf == "")
                        {
                            serializedf = "{";
                        }
                        serializedf = serializedf + item.Id.IntegerValue.ToString() + ",";
                        cnt++;
                    }
                    if (serializedf != "")
                    {
                        serializedf = serializedf.Remove(serializedf.Length - 1, 1);
                        serializedf += "}";
                    }

                    Dictionary<string, string> vals = new Dictionary<string, string>();
                    vals.Add("EOM_Spaces", serializedf);

                    //save new value
                    Transaction tr = new Transaction(UIdoc.Document);
                    tr.Start("Assign panel spaces");
                    elementOM.SetParameters(obj, vals, BuiltInCategory.OST_ElectricalEquipment, BuiltInParameterGroup.PG_ELECTRICAL_CIRCUITING, false, false);
                    tr.Commit();

                    // The message appears only when the saved text differs from what was read, so
                    // confirming an unchanged list stays silent.
                    if (esys != serializedf) MessageBox.Show("Successful assignment of " + cnt + " spaces to panel: " + obj.Name, "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }
                catch (Exception ex)
                {
                    MessageBox.Show("Error: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }

                wait = null;


                return Result.Succeeded;
            }
            else
            {
                MessageBox.Show("Please select a panel first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                return Result.Failed;
            }


        }

       
    }



    /// <summary>
    /// Checks for an active document, then delegates all work to the shared App.eom_pane instance.
    /// </summary>
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]
    public class MagiCAD : IExternalCommand
    {
        public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
        {
            if (commandData.Application.ActiveUIDocument == null)
                return Result.Failed;

            UIDocument UIdoc = commandData.Application.ActiveUIDocument;

            App.eom_pane.MagiCAD();

            return Result.Succeeded;
        }

    }

}
