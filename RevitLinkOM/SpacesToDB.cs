/*
 * Displays the caller's spacesList in a tool window that stays on top, with each area converted
 * from square feet to m², plus a count and total. Callers set Panel and spacesList before showing
 * it, because Shown reads them once. UpdateCalcs refreshes only the totals label, not the list.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Mechanical;
using Autodesk.Revit.UI;
using Form = System.Windows.Forms.Form;

namespace RevitLinkOM
{
    /// <summary>
    /// Shown beside the model while AssignSpaces lets the user pick spaces for a board: the spaces
    /// chosen so far, how many and their total area. It stays open until the command closes it.
    /// </summary>
    public class SpacesToDB : Form
    {
        public List<Space> spacesList = new List<Space>();
        public List<ElementId> spacesListIds = new List<ElementId>();
        public FamilyInstance Panel;
        public UIDocument uidoc;
        /// <summary>
        /// When false, a user close is cancelled, but closes for other reasons still go through.
        /// </summary>
        public bool allow_close = false;
        public ListBox listBoxSpaces;
        Label labelPanel;
        Label labelTotals;

        public SpacesToDB()
        {
            listBoxSpaces = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };
            labelPanel = new Label { Dock = DockStyle.Top, Height = 24, TextAlign = ContentAlignment.MiddleLeft };
            labelTotals = new Label { Dock = DockStyle.Bottom, Height = 24, TextAlign = ContentAlignment.MiddleLeft };
            Label hint = new Label { Dock = DockStyle.Bottom, Height = 20, Text = "Pick spaces in the model; press Esc to finish.", ForeColor = SystemColors.GrayText };
            Controls.Add(listBoxSpaces);
            Controls.Add(labelPanel);
            Controls.Add(hint);
            Controls.Add(labelTotals);
            Text = "Assign spaces";
            TopMost = true;
            ShowInTaskbar = false;
            FormBorderStyle = FormBorderStyle.SizableToolWindow;
            StartPosition = FormStartPosition.Manual;
            // Screen coordinates, since StartPosition is Manual.
            Location = new Point(40, 40);
            ClientSize = new Size(300, 320);
            Shown += (s, e) => { labelPanel.Text = Panel == null ? "" : "Panel: " + Panel.Name; FillList(); };
            FormClosing += (s, e) => { if (!allow_close && e.CloseReason == CloseReason.UserClosing) e.Cancel = true; };
        }

        void FillList()
        {
            listBoxSpaces.Items.Clear();
            foreach (Space s in spacesList)
            {
                // Areas are in square feet. For example, 215.28 ft² × 0.092903 is 20.0, shown as
                // "20m²".
                listBoxSpaces.Items.Add(s.Name + " (" + Math.Round(s.Area * 0.092903).ToString() + "m²)");
            }
            UpdateCalcs();
        }

        /// <summary>Shows the number of spaces and their total area (m²).</summary>
        public void UpdateCalcs()
        {
            double area = 0;
            // The total is summed before rounding. Two spaces of 10.4 m² each show 10 in the list
            // but total 21.
            foreach (Space s in spacesList) area += s.Area * 0.092903;
            labelTotals.Text = spacesList.Count + " space" + (spacesList.Count == 1 ? "" : "s") + ", " + Math.Round(area).ToString() + " m²";
        }
    }
}
