/*
 * Shows a grid where each parameter can be marked for early-stage export, full-design export and
 * import, and keeps those choices in a text file in the user's Documents folder. On Load,
 * initMagiCadOptions(this) reads the file, merges it with a built-in table of which columns each
 * parameter may use, and fills the grid. On closing, the grid is copied into the static
 * enableExternal table and the global stage flags, and then Save writes the file. Calling
 * initMagiCadOptions(null) fills enableExternal without a form. getIfAllowedParamFromGuid maps a
 * GUID to a parameter through Guids and reads that table, so all of this state is static and
 * shared.
 */
#region Namespaces
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.IO;
#endregion

namespace RevitLinkOM.MagiCADUI
{
    public partial class MagiCADOptions : Form
    {
        #region properties
        /// <summary>
        /// For each parameter, which of the three checkbox columns may be ticked (index 0, 1 and 2
        /// map to grid columns 1, 2 and 3). Every initMagiCadOptions call rebuilds it.
        /// </summary>
        public static Dictionary<eom_mc_parameters, bool[]> enable;
        /// <summary>
        /// For each parameter, the effective ticks as "True"/"False" strings, in the same column
        /// order as enable. It is filled by initMagiCadOptions(null) or on form closing, and read
        /// by getIfAllowedParamFromGuid.
        /// </summary>
        public static Dictionary<eom_mc_parameters, string[]> enableExternal;
        /// <summary>
        /// Maps a parameter name to a GUID. Board_W has three entries, with the suffixes _L1 to
        /// _L3. It is built lazily by initGuids.
        /// </summary>
        public static Dictionary<string, Guid> Guids;
        #endregion properties

        public MagiCADOptions()
        {
            InitializeComponent();
        }

        #region methods
        /// <summary>
        /// Returns settings path.
        /// </summary>
        /// <returns></returns>
        public static string getMagiCadSettingsFile()
        {
            // Personal resolves to the user's Documents folder. Loading and saving both use this
            // path, so they share one file.
            return Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\\" + "Garvavik_MagiCAD.txt";
        }

        /// <summary>
        /// Saves settings into settings file.
        /// </summary>
        private void Save()
        {
            // Commits a checkbox that is still in edit mode, so its new value is the one that gets
            // written.
            dataGridView1.EndEdit();
            List<string> cfile = new List<string>();
            // write each line as key:exportES:exportFD:import
            foreach (DataGridViewRow row in dataGridView1.Rows)
            {
                // Column 4 holds the enum's integer value, so lines are keyed by number, not name,
                // and renumbering the enum would attach saved lines to other parameters. For
                // example, Board_Poles ticked for full design only is written as
                // "2:False:True:False".
                cfile.Add(
                    row.Cells[4].Value.ToString() + ":" +
                    row.Cells[1].Value.ToString() + ":" +
                    row.Cells[2].Value.ToString() + ":" +
                    row.Cells[3].Value.ToString());
            }
            // The trailer line uses key 99999. On load it parses like any other line, but no
            // enable entry has that key, so it never becomes a row.
            cfile.Add("99999" + ":" + checkBoxEnable.Checked.ToString() + ":" + radioButtonEarly.Checked.ToString() + ":" + radioButtonFull.Checked.ToString());
            File.WriteAllLines(getMagiCadSettingsFile(), cfile.ToArray());
        }

        /// <summary>
        /// Initialize GUIDs
        /// </summary>
        public static void initGuids()
        {
            // Created anew on each call, because Add throws on a duplicate key.
            Guids = new Dictionary<string, Guid>();
            Guids.Add(eom_mc_parameters.Board_W.ToString() + "_L1", new Guid("ed9939cd-53ef-449d-9420-6438c9bbb56e"));
            Guids.Add(eom_mc_parameters.Board_W.ToString() + "_L2", new Guid("8fba249c-5727-4655-87e8-238edd0e6259"));
            Guids.Add(eom_mc_parameters.Board_W.ToString() + "_L3", new Guid("e2e7313f-4ae2-41b9-bb25-614682e93b9d"));
            Guids.Add(eom_mc_parameters.Board_PowerFactor.ToString(), new Guid("c8f68baf-35aa-458b-a651-0cef4739a0a4"));
            Guids.Add(eom_mc_parameters.Board_Poles.ToString(), new Guid("1599e925-cd8b-41f6-99bd-8f4dec2307de"));
            Guids.Add(eom_mc_parameters.Board_DiversityFactor.ToString(), new Guid("5b687f59-0e26-41f8-b7fc-f72ee1dfc35b"));
            Guids.Add(eom_mc_parameters.Board_SpareLoadPercentage.ToString(), new Guid("de3d7e53-f90e-428a-8d19-58b68093d510"));
            Guids.Add(eom_mc_parameters.CableCircuit_SubMainLength.ToString(), new Guid("b2b534ea-616a-4dc5-bdd5-df18ceb26899"));
            Guids.Add(eom_mc_parameters.Circuit_MaxIsc.ToString(), new Guid("acc04aa2-90ed-404e-abde-49a326a2e2db"));
            Guids.Add(eom_mc_parameters.Circuit_MinIef.ToString(), new Guid("fbb1c9ce-eaff-4cdb-b18e-1cc30f4b47ff"));
            Guids.Add(eom_mc_parameters.Circuit_MaxIef.ToString(), new Guid("3857087c-d0af-40a3-b8e1-a59df229c8f7"));
            Guids.Add(eom_mc_parameters.CableCircuit_LoadLength.ToString(), new Guid("74f51c7c-4d6c-4665-851a-ef31bca7c49f"));
        }

        /// <summary>
        /// sees if given guid is allowed to be mapped
        /// </summary>
        /// <param name="guid"></param>
        public static bool getIfAllowedParamFromGuid(string guid)
        {
            string key = null;
            if (Guids != null)
            {
                foreach (string k in Guids.Keys)
                {
                    // Guid.ToString gives the lowercase hyphenated form, so the argument matches
                    // only when written exactly that way.
                    if (Guids[k].ToString() == guid)
                    {
                        key = k;
                        break;
                    }
                }
                if (key != null)
                {
                    // enableExternal must already be filled when a key matches, or this loop
                    // dereferences null. The Board_W keys carry a phase suffix, so no enum name
                    // equals them and the method returns false for those GUIDs.
                    foreach (eom_mc_parameters emp in enableExternal.Keys)
                    {
                        if (key == emp.ToString())
                        {
                            // Index 2 is the Import column.
                            return enableExternal[emp][2] == "True";
                        }
                    }
                }
            }
            return false;
        }
        #endregion methods

        #region events
        private void MagiCADOptions_Load(object sender, EventArgs e)
        {
            initMagiCadOptions(this);
        }

        /// <summary>
        /// Initialize MagiCAD options GUI.
        /// </summary>
        /// <param name="options"></param>
        public static void initMagiCadOptions(MagiCADOptions options)
        {
            // Guids is built here if missing, so a headless init also makes GUID lookups possible.
            if (Guids == null)
            {
                initGuids();
            }
            if(options != null)
            {
                options.dataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
                options.dataGridView1.AllowUserToResizeRows = false;
                options.dataGridView1.AllowUserToResizeColumns = false;
                options.dataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect;
                options.dataGridView1.MultiSelect = false;
                // Setting Checked raises CheckedChanged only when the value changes. The explicit
                // Enabled assignments below cover the case where it stays the same.
                options.checkBoxEnable.Checked = EOMRevitBrowserWFC.EOMRevitBrowserWF.MagiCADPropertiesEnabled;
                if (EOMRevitBrowserWFC.EOMRevitBrowserWF.MagiCADPropertiesEarlyStage)
                {
                    options.radioButtonEarly.Checked = true;
                }
                else
                {
                    options.radioButtonFull.Checked = true;
                }
                options.dataGridView1.Enabled = options.checkBoxEnable.Checked;
                options.panelActions.Enabled = options.checkBoxEnable.Checked;
                options.radioButtonEarly.Enabled = options.checkBoxEnable.Checked;
                options.radioButtonFull.Enabled = options.checkBoxEnable.Checked;
                options.labelModel.Enabled = options.checkBoxEnable.Checked;
            }
            else
            {
                // Headless call: start an empty table for the loop at the end to fill.
                enableExternal = new Dictionary<eom_mc_parameters, string[]>();
            }
            string file = getMagiCadSettingsFile();
            Dictionary<int, bool[]> settings = new Dictionary<int, bool[]>();
            try
            {
                if (File.Exists(file))
                {
                    string[] lines = File.ReadAllLines(file);
                    foreach (string l in lines)
                    {
                        // Each line is split on ':', giving an integer key and three bool fields.
                        // A malformed line or a duplicate key throws, and the empty catch ends
                        // reading there. Lines already read stay in settings, and any parameter
                        // still missing falls back to its defaults below.
                        bool[] vals = new bool[] { bool.Parse(l.Split(new char[] { ':' })[1]), bool.Parse(l.Split(new char[] { ':' })[2]), bool.Parse(l.Split(new char[] { ':' })[3]) };
                        settings.Add(int.Parse(l.Split(new char[] { ':' })[0]), vals);
                    }
                }
            }
            catch (Exception) { }
            // True means the column may be ticked, and it is also the default tick when no saved
            // line exists. Enum members not listed here, CableCircuit_Type and
            // CableCircuit_PhaseMaterial, get no row at all.
            enable = new Dictionary<eom_mc_parameters, bool[]>();
            enable.Add(eom_mc_parameters.Board_W, new[] { true, false, false });
            enable.Add(eom_mc_parameters.Board_PowerFactor, new[] { true, false, false });
            enable.Add(eom_mc_parameters.Board_Poles, new[] { true, true, false });
            enable.Add(eom_mc_parameters.Board_DiversityFactor, new[] { false, true, false });
            enable.Add(eom_mc_parameters.Board_SpareLoadPercentage, new[] { false, true, false });
            enable.Add(eom_mc_parameters.Circuit_NoPoles, new[] { false, true, false });
            enable.Add(eom_mc_parameters.Circuit_PowerFactor, new[] { false, true, false });
            enable.Add(eom_mc_parameters.Circuit_W, new[] { false, true, false });

            enable.Add(eom_mc_parameters.Circuit_MaxIsc, new[] { false, false, true });
            enable.Add(eom_mc_parameters.Circuit_MaxIef, new[] { false, false, true });
            enable.Add(eom_mc_parameters.Circuit_MinIef, new[] { false, false, true });

            enable.Add(eom_mc_parameters.CableCircuit_SubMainLength, new[] { true, true, false });
            enable.Add(eom_mc_parameters.CableCircuit_LoadLength, new[] { true, true, false });

            // After this loop, every key in enable is present in settings, so the ContainsKey test
            // below always succeeds.
            foreach (eom_mc_parameters i in enable.Keys)
            {
                int key = (int)i;
                if (!settings.ContainsKey(key))
                {
                    settings.Add(key, enable[i]);
                }
            }

            // Enum.GetValues returns members ordered by value, so the rows appear in the order
            // Board, Circuit, CableCircuit.
            foreach (eom_mc_parameters i in EnumUtil.GetValues<eom_mc_parameters>())
            {
                if (enable.ContainsKey(i))
                {
                    object[] row = new object[] { i.ToString(), false, false, false, (int)i };
                    if (settings.ContainsKey((int)i))
                    {
                        int d = (int)i;
                        // A saved tick survives only where the column is allowed. For example,
                        // Board_Poles saved as "2:False:True:True" with allowed {true, true,
                        // false} gives "False", "True", "False". The cells hold strings here,
                        // while the All/None buttons store bools, and both give the same ToString.
                        row[1] = (settings[d][0] && enable[i][0]).ToString();
                        row[2] = (settings[d][1] && enable[i][1]).ToString();
                        row[3] = (settings[d][2] && enable[i][2]).ToString();
                    }
                    if (options != null)
                    {
                        int index = options.dataGridView1.Rows.Add(row);
                        // Disallowed cells are greyed out and made read-only, so neither the user
                        // nor the All buttons can tick them.
                        options.dataGridView1.Rows[index].Cells[1].Style.BackColor = enable[i][0] ? System.Drawing.Color.White : System.Drawing.Color.LightGray;
                        options.dataGridView1.Rows[index].Cells[2].Style.BackColor = enable[i][1] ? System.Drawing.Color.White : System.Drawing.Color.LightGray;
                        options.dataGridView1.Rows[index].Cells[3].Style.BackColor = enable[i][2] ? System.Drawing.Color.White : System.Drawing.Color.LightGray;
                        options.dataGridView1.Rows[index].Cells[1].ReadOnly = !enable[i][0];
                        options.dataGridView1.Rows[index].Cells[2].ReadOnly = !enable[i][1];
                        options.dataGridView1.Rows[index].Cells[3].ReadOnly = !enable[i][2];
                    }
                    else
                    {
                        // Parsing row[4] back gives the same enum member as i.
                        enableExternal.Add((eom_mc_parameters)int.Parse(row[4].ToString()), new[] { row[1].ToString(), row[2].ToString(), row[3].ToString() });
                    }
                }
            }
        }

        private void MagiCADOptions_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Stores the stage flags in EOMRevitBrowserWF, which initMagiCadOptions reads the next
            // time the form opens.
            EOMRevitBrowserWFC.EOMRevitBrowserWF.MagiCADPropertiesEnabled = checkBoxEnable.Checked;
            EOMRevitBrowserWFC.EOMRevitBrowserWF.MagiCADPropertiesEarlyStage = radioButtonEarly.Checked;
            dataGridView1.EndEdit();
            // Rebuilt from the grid, so the rest of the program sees the edits without reloading
            // the file.
            enableExternal = new Dictionary<eom_mc_parameters, string[]>();
            foreach (DataGridViewRow r in dataGridView1.Rows)
            {
                enableExternal.Add((eom_mc_parameters)int.Parse(r.Cells[4].Value.ToString()), new[] { r.Cells[1].Value.ToString(), r.Cells[2].Value.ToString(), r.Cells[3].Value.ToString() });
            }
            Save();
        }

        /// <summary>
        /// The integer values are the keys in the settings file. The blocks start at 0, 10000 and
        /// 20000, so members added at the end of a block keep the existing numbers.
        /// </summary>
        public enum eom_mc_parameters
        {
            Board_W,
            Board_PowerFactor,
            Board_Poles,
            Board_DiversityFactor,
            Board_SpareLoadPercentage,
            Circuit_NoPoles = 10000,
            Circuit_PowerFactor,
            Circuit_W,
            Circuit_MaxIsc,
            Circuit_MaxIef,
            Circuit_MinIef,
            CableCircuit_Type = 20000,
            CableCircuit_PhaseMaterial,
            CableCircuit_SubMainLength,
            CableCircuit_LoadLength
        }
        public static class EnumUtil
        {
            public static IEnumerable<T> GetValues<T>()
            {
                // Casts the untyped array from Enum.GetValues to a typed sequence.
                return Enum.GetValues(typeof(T)).Cast<T>();
            }
        }

        /// <summary>
        /// Ticks column 1 (early-stage export) in every row where that cell is editable. The other
        /// All/None handlers do the same for columns 1 to 3.
        /// </summary>
        private void button1All_Click(object sender, EventArgs e)
        {
            foreach (DataGridViewRow row in dataGridView1.Rows)
            {
                if (!row.Cells[1].ReadOnly)
                    row.Cells[1].Value = true;
            }
        }

        private void button1None_Click(object sender, EventArgs e)
        {
            foreach (DataGridViewRow row in dataGridView1.Rows)
            {
                if (!row.Cells[1].ReadOnly)
                    row.Cells[1].Value = false;
            }
        }

        private void button2All_Click(object sender, EventArgs e)
        {
            foreach (DataGridViewRow row in dataGridView1.Rows)
            {
                if (!row.Cells[2].ReadOnly)
                    row.Cells[2].Value = true;
            }
        }

        private void button2None_Click(object sender, EventArgs e)
        {
            foreach (DataGridViewRow row in dataGridView1.Rows)
            {
                if (!row.Cells[2].ReadOnly)
                    row.Cells[2].Value = false;
            }
        }

        private void button3All_Click(object sender, EventArgs e)
        {
            foreach (DataGridViewRow row in dataGridView1.Rows)
            {
                if (!row.Cells[3].ReadOnly)
                    row.Cells[3].Value = true;
            }
        }

        private void button3None_Click(object sender, EventArgs e)
        {
            foreach (DataGridViewRow row in dataGridView1.Rows)
            {
                if (!row.Cells[3].ReadOnly)
                    row.Cells[3].Value = false;
            }
        }

        /// <summary>
        /// Toggles the same five controls that initMagiCadOptions sets, and the two lists must stay
        /// in step.
        /// </summary>
        private void checkBoxEnable_CheckedChanged(object sender, EventArgs e)
        {
            dataGridView1.Enabled = checkBoxEnable.Checked;
            panelActions.Enabled = checkBoxEnable.Checked;
            radioButtonEarly.Enabled = checkBoxEnable.Checked;
            radioButtonFull.Enabled = checkBoxEnable.Checked;
            labelModel.Enabled = checkBoxEnable.Checked;
        }
        #endregion events
    }
}
