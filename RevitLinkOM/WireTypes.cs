/*
 * Adds wire types to the document's electrical settings from a cable list embedded as XML in the
 * project resources. Execute collects the names of the existing wire types and takes the first one
 * as a template. It then builds a name for each cable entry and adds every name not already
 * present, copying the template's properties. Types are added only when App.RevitVersion is 2025;
 * otherwise the command returns Succeeded without changes or a message.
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
using RevitLinkOM.Properties;
using System.Xml.Linq;

namespace RevitLinkOM
{
    [Transaction(TransactionMode.Manual)]
    [Regeneration(RegenerationOption.Manual)]

    public class WireTypes : IExternalCommand
    {
        public Result Execute(ExternalCommandData commandData, ref string message, ElementSet elements)
        {
            if (commandData.Application.ActiveUIDocument == null)
                return Result.Failed;

            try
            {
                UIDocument uidoc = commandData.Application.ActiveUIDocument;

                ElectricalSetting electricalSetting = uidoc.Document.Settings.ElectricalSetting;
                List<string> typeList = new List<string>();
                // The first wire type found supplies the material, temperature rating, insulation,
                // max size, neutral settings and conduit for every added type. With no wire type
                // at all there is nothing to copy, so the user is asked to create one.
                WireType refWireType = null;

                foreach (WireType wt in electricalSetting.WireTypes)
                {
                    if (refWireType == null)
                    {
                        refWireType = wt;
                    }
                    typeList.Add(wt.Name);
                }


                if (refWireType != null)
                {

                    if (App.RevitVersion == 2025)
                    {

                        Transaction t = new Transaction(uidoc.Document, "EOM Wiring Types");
                        t.Start();




                        XDocument doc = XDocument.Parse(Resources.cables_min, LoadOptions.PreserveWhitespace);
                        int added = 0;
                        int ttl = 0;
                        // Two levels are read: each child of the root carries Standard, Element
                        // and Description, and each of its children carries R.
                        foreach (XElement ground in doc.Root.Elements())
                        {
                            foreach (XElement cable in ground.Elements())
                            {

                                ttl++;
                                // For example, Standard "A", Element "B", Description "C" and R
                                // "D" give the name "A B C (D)". The name is the only thing
                                // compared against existing types.
                                string tp = ground.Attribute("Standard").Value + " " + ground.Attribute("Element").Value + " " + ground.Attribute("Description").Value + " (" + cable.Attribute("R").Value + ")";
                                if (!typeList.Contains(tp))
                                {
                                    electricalSetting.AddWireType(tp, refWireType.WireMaterial, refWireType.TemperatureRating, refWireType.Insulation,
                                        refWireType.MaxSize, refWireType.NeutralMultiplier, refWireType.NeutralRequired, NeutralMode.Identical, refWireType.Conduit);
                                    added++;
                                }

                            }

                        }

                        t.Commit();

                        // ttl counts every cable entry while added counts only the new ones, so
                        // 3/10 means seven names already existed.
                        MessageBox.Show(added.ToString() + "/" + ttl.ToString() + " EOM wire types included", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information);

                    }




                }
                else
                {
                    MessageBox.Show("Please insert a wire type in Electrical Settings and repeat", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning);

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
