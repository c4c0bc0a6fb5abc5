/*
 * Holds the EOM profiles that the export reads, plus static lookups built once from the design
 * program's cable, method and CPC lists. The form has four tabs, one for each pair of final
 * circuit or board with 1 or 3 phases. Their order matches both NewProfile's Location elements and
 * the index AddRow computes. On Load it fills rows from the circuits in equipment, then loads the
 * profiles. Selecting, adding or deleting a profile rereads the file, edits it, saves it and
 * reloads the form. On close it hands the "Use profiles" toggle and the selected profile to App,
 * where setProfile and setMainBoardProfile read them.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Form = System.Windows.Forms.Form;

namespace RevitLinkOM.Forms
{
    /// <summary>
    /// The EOM profiles: for each family placed on a circuit, the design program's kind, protective
    /// device, cable, method and loads to use for it. One profile is selected at a time; it is kept
    /// with the others in an XML file beside the shared parameter file, as
    /// Profiles(selected) / Profile(name) / Location(FC, Phase) / Revit(Family, ...).
    /// The cable, method and CPC lists the rows choose from are the design program's (Properties.Resources).
    /// </summary>
    public class EOMFamilyDefautlsForm : Form
    {
        /// <summary>
        /// Keyed by a cable's Standard attribute, each list holds, in resource order, the IDs of
        /// cables whose Phase list includes "1". standard_cables_3ph does the same for "3".
        /// </summary>
        public static Dictionary<string, List<string>> standard_cables_1ph;
        public static Dictionary<string, List<string>> standard_cables_3ph;
        /// <summary>
        /// A later cable with an ID already seen replaces the earlier one, and the same holds for
        /// Methods and CPCs.
        /// </summary>
        public static Dictionary<string, XElement> ID_cableX;
        public static Dictionary<string, XElement> Methods;
        public static Dictionary<string, XElement> CPCs;

        /// <summary>The project's circuits; the families on them are the rows.</summary>
        public IList<Element> equipment;
        public ToolStripComboBox toolStripComboBox1;

        readonly ToolStrip toolStrip1 = new ToolStrip();
        readonly ToolStripButton buttonNew = new ToolStripButton("New");
        readonly ToolStripButton buttonDelete = new ToolStripButton("Delete");
        readonly ToolStripButton buttonUse = new ToolStripButton("Use profiles") { CheckOnClick = true };
        readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };
        readonly List<EOMPropertiesSelector> selectors = new List<EOMPropertiesSelector>();
        /// <summary>
        /// While true, SelectProfile ignores combo events. Without it, clearing and refilling the
        /// combo in LoadProfiles would raise SelectedIndexChanged and call LoadProfiles again.
        /// </summary>
        bool under_load = false;

        /// <summary>
        /// Runs once before the type is first used. If a resource can't be read, Resources.Text
        /// throws and the type can't be initialised.
        /// </summary>
        static EOMFamilyDefautlsForm()
        {
            ID_cableX = new Dictionary<string, XElement>();
            Methods = new Dictionary<string, XElement>();
            CPCs = new Dictionary<string, XElement>();
            standard_cables_1ph = new Dictionary<string, List<string>>();
            standard_cables_3ph = new Dictionary<string, List<string>>();
            foreach (XElement cable in XDocument.Parse(Properties.Resources.cables).Root.Elements())
            {
                string id = cable.Attribute("ID").Value;
                ID_cableX[id] = cable;
                string standard = cable.Attribute("Standard").Value;
                // Phase is a comma list matched by whole entries, so "1,3" puts the cable in both
                // dictionaries.
                string[] phases = cable.Attribute("Phase").Value.Split(',');
                if (phases.Contains("1")) AddTo(standard_cables_1ph, standard, id);
                if (phases.Contains("3")) AddTo(standard_cables_3ph, standard, id);
            }
            foreach (XElement method in XDocument.Parse(Properties.Resources.methods).Root.Elements())
            {
                Methods[method.Attribute("ID").Value] = method;
            }
            foreach (XElement cpc in XDocument.Parse(Properties.Resources.cpctypes).Root.Elements())
            {
                CPCs[cpc.Attribute("ID").Value] = cpc;
            }
        }

        static void AddTo(Dictionary<string, List<string>> d, string key, string id)
        {
            // The list is made on first use of a key, so no key maps to an empty list.
            if (!d.ContainsKey(key)) d[key] = new List<string>();
            d[key].Add(id);
        }

        public static string getProfilesFile()
        {
            // The profiles file sits in the same folder as the shared parameters file.
            return Path.GetDirectoryName(UtilBrowser.getParametersFile()) + "\\Garvavik_ElectricalOM_RevitProfiles.xml";
        }

        /// <summary>All profiles; a new file holds one empty profile, "Default".</summary>
        public static XDocument getXDoc()
        {
            // A missing file gives a new document that exists only in memory. LoadProfiles is what
            // saves it.
            string file = getProfilesFile();
            if (File.Exists(file))
            {
                return XDocument.Load(file);
            }
            XDocument xDoc = new XDocument(new XElement("Profiles", new XAttribute("selected", "Default")));
            xDoc.Root.Add(NewProfile("Default"));
            return xDoc;
        }

        static XElement NewProfile(string name)
        {
            XElement profile = new XElement("Profile", new XAttribute("name", name));
            // Gives the four Location elements in the same order as the tabs, each with no rows.
            foreach (bool fc in new[] { true, false })
            {
                foreach (int phase in new[] { 1, 3 })
                {
                    profile.Add(new XElement("Location", new XAttribute("FC", fc.ToString()), new XAttribute("Phase", phase.ToString())));
                }
            }
            return profile;
        }

        /// <summary>The selected profile, made when missing.</summary>
        public static XElement getSelectedProfile(XDocument xDoc)
        {
            // A file without a selected attribute falls back to "Default".
            string name = xDoc.Root.Attribute("selected") != null ? xDoc.Root.Attribute("selected").Value : "Default";
            // Every Profile element needs a name attribute, or Value throws here.
            XElement profile = xDoc.Root.Elements("Profile").FirstOrDefault(p => p.Attribute("name").Value == name);
            if (profile == null)
            {
                // The missing profile is added only in memory, and the caller must save it.
                profile = NewProfile(name);
                xDoc.Root.Add(profile);
                xDoc.Root.SetAttributeValue("selected", name);
            }
            return profile;
        }

        public static void SaveXDoc(XDocument xDoc)
        {
            xDoc.Save(getProfilesFile());
        }

        public EOMFamilyDefautlsForm()
        {
            toolStripComboBox1 = new ToolStripComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 220 };
            toolStrip1.Items.AddRange(new ToolStripItem[] { new ToolStripLabel("Profile"), toolStripComboBox1, buttonNew, buttonDelete, new ToolStripSeparator(), buttonUse });
            toolStrip1.Dock = DockStyle.Top;
            // The Fill tabs go in before the Top strip, so the strip is laid out first and the
            // tabs take the remaining space rather than sliding under it.
            Controls.Add(tabs);
            Controls.Add(toolStrip1);
            Text = "EOM family defaults";
            ClientSize = new System.Drawing.Size(1200, 700);
            StartPosition = FormStartPosition.CenterScreen;

            // The loop order sets the selector indices: 0 is final 1-phase, 1 final 3-phase, 2
            // boards 1-phase, 3 boards 3-phase.
            foreach (bool fc in new[] { true, false })
            {
                foreach (int phase in new[] { 1, 3 })
                {
                    EOMPropertiesSelector selector = new EOMPropertiesSelector { Dock = DockStyle.Fill };
                    selector.init(fc, phase);
                    TabPage page = new TabPage((fc ? "Final circuits" : "Boards") + (phase == 1 ? " 1-phase" : " 3-phase"));
                    page.Controls.Add(selector);
                    tabs.TabPages.Add(page);
                    selectors.Add(selector);
                }
            }

            buttonUse.Checked = App.UseEOMProfiles;
            toolStripComboBox1.SelectedIndexChanged += (s, e) => SelectProfile();
            buttonNew.Click += (s, e) => AddProfile();
            buttonDelete.Click += (s, e) => DeleteProfile();
            // Rows are added before the profiles load, so the selectors' LoadEOM and ShowValues
            // run with every row in place.
            Load += (s, e) => { AddRows(); LoadProfiles(); };
            FormClosed += (s, e) =>
            {
                App.UseEOMProfiles = buttonUse.Checked;
                // This reads the file again instead of using the form's state. A profile made here
                // by getSelectedProfile is not saved.
                App.selectedProfile = getSelectedProfile(getXDoc());
            };
        }

        /// <summary>
        /// One row per family and type (and pole count) on the circuits, in the tab of its kind: the
        /// loads of a board circuit and main boards are boards, the others final circuits.
        /// </summary>
        void AddRows()
        {
            // With no circuits set, the tabs stay empty but profiles still load.
            if (equipment == null) return;
            // fed collects instances that are loads of a circuit, and panels collects each
            // circuit's base equipment once by id. A panel that feeds circuits but is fed by none
            // is treated as a main board.
            HashSet<ElementId> fed = new HashSet<ElementId>();
            Dictionary<ElementId, FamilyInstance> panels = new Dictionary<ElementId, FamilyInstance>();
            foreach (ElectricalSystem circuit in equipment.OfType<ElectricalSystem>())
            {
                bool board = elementOM.IsBoard(circuit);
                // A 2-pole circuit goes to the 1-phase tab, but its key keeps "_2", matching the
                // raw pole count setProfile uses for lookups.
                int phase = circuit.PolesNumber > 2 ? 3 : 1;
                foreach (Element e in circuit.Elements)
                {
                    FamilyInstance fi = e as FamilyInstance;
                    if (fi == null || fi.Symbol == null) continue;
                    fed.Add(fi.Id);
                    // For example, family "DB" with type "A" on a 3-pole circuit gives the key "DB
                    // (A)_3".
                    AddRow(board, phase, fi.Symbol.FamilyName + " (" + fi.Symbol.Name + ")_" + circuit.PolesNumber.ToString());
                }
                if (circuit.BaseEquipment != null) panels[circuit.BaseEquipment.Id] = circuit.BaseEquipment;
            }
            foreach (FamilyInstance panel in panels.Values.Where(p => !fed.Contains(p.Id)))
            {
                int phase;
                // The main board key comes back lowercase, and its phase chooses the boards tab.
                string key = elementOM.MainBoardProfileKey(panel, panel.MEPModel.GetAssignedElectricalSystems(), out phase);
                AddRow(false, phase, key);
            }
        }

        void AddRow(bool board, int phase, string key)
        {
            // For example, a 3-phase board row goes to index 2 + 1 = 3, "Boards 3-phase".
            EOMPropertiesSelector selector = selectors[(board ? 2 : 0) + (phase == 3 ? 1 : 0)];
            foreach (DataGridViewRow row in selector.dg.Rows)
            {
                // Matching ignores case, so the first spelling of a key seen is the one kept.
                if (row.Tag.ToString().ToLower() == key.ToLower()) return;
            }
            int r = selector.dg.Rows.Add();
            selector.dg.Rows[r].Cells[0].Value = key;
            // The Tag holds the key used for the duplicate check above.
            selector.dg.Rows[r].Tag = key;
        }

        void LoadProfiles()
        {
            under_load = true;
            XDocument xDoc = getXDoc();
            XElement selected = getSelectedProfile(xDoc);
            // Saving here keeps a new default file, or a profile made by getSelectedProfile, on
            // disk.
            SaveXDoc(xDoc);
            toolStripComboBox1.Items.Clear();
            foreach (XElement profile in xDoc.Root.Elements("Profile"))
            {
                toolStripComboBox1.Items.Add(profile.Attribute("name").Value);
            }
            // Setting the selection raises SelectedIndexChanged, which under_load makes
            // SelectProfile ignore.
            toolStripComboBox1.SelectedItem = selected.Attribute("name").Value;
            // Deleting is disabled when one profile is left, so the file never ends up with none.
            buttonDelete.Enabled = toolStripComboBox1.Items.Count > 1;
            under_load = false;
            foreach (EOMPropertiesSelector selector in selectors)
            {
                selector.LoadEOM();
                selector.ShowValues();
            }
        }

        void SelectProfile()
        {
            // A null selection happens while the combo is empty.
            if (under_load || toolStripComboBox1.SelectedItem == null) return;
            XDocument xDoc = getXDoc();
            xDoc.Root.SetAttributeValue("selected", toolStripComboBox1.SelectedItem.ToString());
            SaveXDoc(xDoc);
            LoadProfiles();
        }

        void AddProfile()
        {
            ProfileName dialog = new ProfileName();
            if (dialog.ShowDialog(this) != DialogResult.OK) return;
            string name = dialog.textBoxName.Text.Trim();
            XDocument xDoc = getXDoc();
            // Names are compared exactly, so "Main" and "main" can both exist.
            if (name.Length == 0 || xDoc.Root.Elements("Profile").Any(p => p.Attribute("name").Value == name))
            {
                MessageBox.Show("Please give a name no other profile has.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            xDoc.Root.Add(NewProfile(name));
            // The new profile becomes the selected one and starts with four empty locations.
            xDoc.Root.SetAttributeValue("selected", name);
            SaveXDoc(xDoc);
            LoadProfiles();
        }

        void DeleteProfile()
        {
            if (toolStripComboBox1.SelectedItem == null || toolStripComboBox1.Items.Count < 2) return;
            string name = toolStripComboBox1.SelectedItem.ToString();
            if (MessageBox.Show("Delete profile " + name + "?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) return;
            XDocument xDoc = getXDoc();
            // Removes every profile with that name.
            xDoc.Root.Elements("Profile").Where(p => p.Attribute("name").Value == name).Remove();
            // Selection moves to the first profile left in file order. The Count check above
            // ensures one remains.
            xDoc.Root.SetAttributeValue("selected", xDoc.Root.Elements("Profile").First().Attribute("name").Value);
            SaveXDoc(xDoc);
            LoadProfiles();
        }
    }
}
