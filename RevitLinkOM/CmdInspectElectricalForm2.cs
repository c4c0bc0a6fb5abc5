/*
 * Fills a form with a tree of electrical equipment instances. Under each instance are the circuits
 * assigned to it, sorted by start slot, and under each circuit are the elements on it. Every
 * node's Tag holds the Revit object it shows.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Form = System.Windows.Forms.Form;

namespace RevitLinkOM
{
    /// <summary>
    /// Lists the document's electrical equipment, the circuits each feeds and the elements on each
    /// circuit.
    /// </summary>
    public class CmdInspectElectricalForm2 : Form
    {
        readonly TreeView tree = new TreeView { Dock = DockStyle.Fill };

        public CmdInspectElectricalForm2(Document doc)
        {
            Text = "Electrical equipment and circuits - " + doc.Title;
            ClientSize = new System.Drawing.Size(420, 520);
            Controls.Add(tree);
            // Redrawing is suspended until EndUpdate, so adding many nodes does not repaint the
            // tree each time.
            tree.BeginUpdate();
            foreach (FamilyInstance equipment in Util.GetElectricalEquipment(doc).OfType<FamilyInstance>())
            {
                TreeNode board = tree.Nodes.Add(UtilBrowser.ElementDescriptionAndId(equipment));
                board.Tag = equipment;
                // Equipment without an MEP model keeps its node but gets no circuit children.
                if (equipment.MEPModel == null) continue;
                foreach (ElectricalSystem circuit in equipment.MEPModel.GetAssignedElectricalSystems().OrderBy(c => c.StartSlot))
                {
                    TreeNode c = board.Nodes.Add(circuit.CircuitNumber + " " + circuit.LoadName);
                    c.Tag = circuit;
                    foreach (Element e in circuit.Elements)
                    {
                        c.Nodes.Add(UtilBrowser.ElementDescriptionAndId(e)).Tag = e;
                    }
                }
            }
            tree.EndUpdate();
            // Runs after EndUpdate, so every level opens at once when the form is shown.
            tree.ExpandAll();
        }
    }
}
