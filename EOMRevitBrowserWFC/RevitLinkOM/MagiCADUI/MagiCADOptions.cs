/*
 * Stores and edits three flags per parameter for a set of electrical parameters: export at early
 * stage, export at full design stage, and import. The flags are kept as colon-separated lines in a
 * text file under the user's Documents folder. initMagiCadOptions merges the saved flags with a
 * fixed table of which flags each parameter allows. It then fills either the form's grid or, when
 * called without a form, the static enableExternal dictionary. On closing, the form rebuilds
 * enableExternal from the grid, copies the enable and stage choices to EOMRevitBrowserWF, and
 * rewrites the file via Save.
 */
using System;
using System.CodeDom;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EOMRevitBrowserWFC;

namespace RevitLinkOM.MagiCADUI
{
	public partial class MagiCADOptions : Form
	{

		public MagiCADOptions()
		{
			InitializeComponent();
		}

		/// <summary>
		/// Joins the Documents folder and a fixed file name with a backslash. Both Save and
		/// initMagiCadOptions use this path, so changing it moves where settings are read and
		/// written.
		/// </summary>
		public static string getMagiCadSettingsFile()
		{
			string settingsPath =
				System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments);
			// concatenate the rest of your intended file path
			return settingsPath + "\\Garvavik_MagiCAD.txt";
		}

		/// <summary>
		/// Writes one line per grid row as key:earlyExport:fullExport:import, taking the integer
		/// key from the hidden KeyValue column (cell 4), then appends one line with key 99999.
		/// EndEdit first commits a checkbox still being edited, so its latest value is written. A
		/// null cell value would throw here.
		/// </summary>
		private void Save()
		{
			dataGridView1.EndEdit();
			List<string> values = new List<string>();
			foreach (DataGridViewRow row in dataGridView1.Rows)
			{
				values.Add(row.Cells[4].Value.ToString() + ":" + row.Cells[1].Value.ToString() + ":" + row.Cells[2].Value.ToString() + ":" + row.Cells[3].Value.ToString());
			}
			// Key 99999 matches no enum value, so initMagiCadOptions parses it into its lookup but
			// never shows it as a row; on load, the enable and stage state come from
			// EOMRevitBrowserWF instead.
			values.Add("99999:" + checkBoxEnable.Checked.ToString() + ":" + radioButtonEarly.Checked.ToString() + ":" + radioButtonFull.Checked.ToString());
			System.IO.File.WriteAllLines(getMagiCadSettingsFile(), values.ToArray());
		}

		/// <summary>
		/// Maps parameter names to fixed GUIDs; built on first use by initMagiCadOptions and read
		/// by getIfAllowedParamFromGuid.
		/// </summary>
		public static Dictionary<string, Guid> Guids;

		/// <summary>
		/// Replaces Guids with a fresh dictionary; Add throws on a repeated name, so each key here
		/// must stay unique.
		/// </summary>
		public static void initGuids()
		{
			//add all the guids
			Guids = new Dictionary<string, Guid>();
			Guids.Add(eom_mc_parameters.Board_W.ToString() + "_L1", Guid.Parse("ed9939cd-53ef-449d-9420-6438c9bbb56e"));
			Guids.Add(eom_mc_parameters.Board_W.ToString() + "_L2", Guid.Parse("8fba249c-5727-4655-87e8-238edd0e6259"));
			Guids.Add(eom_mc_parameters.Board_W.ToString() + "_L3", Guid.Parse("e2e7313f-4ae2-41b9-bb25-614682e93b9d"));
			Guids.Add(eom_mc_parameters.Board_PowerFactor.ToString(), Guid.Parse("c8f68baf-35aa-458b-a651-0cef4739a0a4"));
			Guids.Add(eom_mc_parameters.Board_Poles.ToString(), Guid.Parse("1599e925-cd8b-41f6-99bd-8f4dec2307de")); 
			Guids.Add(eom_mc_parameters.Board_DiversityFactor.ToString(), Guid.Parse("5b687f59-0e26-41f8-b7fc-f72ee1dfc35b"));
			Guids.Add(eom_mc_parameters.Board_SpareLoadPercentage.ToString(), Guid.Parse("de3d7e53-f90e-428a-8d19-58b68093d510"));
			Guids.Add(eom_mc_parameters.CableCircuit_SubMainLength.ToString(), Guid.Parse("b2b534ea-616a-4dc5-bdd5-df18ceb26899"));
			Guids.Add(eom_mc_parameters.Circuit_MaxIsc.ToString(), Guid.Parse("acc04aa2-90ed-404e-abde-49a326a2e2db"));
			Guids.Add(eom_mc_parameters.Circuit_MinIef.ToString(), Guid.Parse("fbb1c9ce-eaff-4cdb-b18e-1cc30f4b47ff"));
			Guids.Add(eom_mc_parameters.Circuit_MaxIef.ToString(), Guid.Parse("3857087c-d0af-40a3-b8e1-a59df229c8f7"));
			Guids.Add(eom_mc_parameters.CableCircuit_LoadLength.ToString(), Guid.Parse("74f51c7c-4d6c-4665-851a-ef31bca7c49f"));
		}

		/// <summary>
		/// Finds the key whose GUID, formatted by Guid.ToString as lowercase hyphenated digits,
		/// equals guid exactly, then returns whether that parameter's import flag (third element in
		/// enableExternal) is the string "True". Returns false when Guids is null, when no GUID
		/// matches, or when the key is not an enum name. enableExternal must already be built, or
		/// the second loop throws.
		/// </summary>
		public static bool getIfAllowedParamFromGuid(string guid)
		{
			string param = null;
			if (Guids != null)
			{
				foreach (string key in Guids.Keys)
				{
					if (Guids[key].ToString() == guid)
					{
						param = key;
						break;
					}
				}
				if (param != null)
				{
					//now get the rule
					foreach (eom_mc_parameters e_param in enableExternal.Keys)
					{
						if (param == e_param.ToString())
						{
							return enableExternal[e_param][2] == "True" ? true : false;
						}
					}
				}
			}
			return false;
		}

		/// <summary>
		/// enable holds which of the three columns each parameter may set; enableExternal holds the
		/// effective flags as "True"/"False" strings for callers that read settings without the
		/// form.
		/// </summary>
		public static Dictionary<eom_mc_parameters, bool[]> enable;
		public static Dictionary<eom_mc_parameters, string[]> enableExternal;
		/// <summary>
		/// The integer value is the key written to the file, so renumbering a member detaches its
		/// saved settings. Members are grouped from 0, 10000 and 20000.
		/// </summary>
		public enum eom_mc_parameters
		{
			Board_W = 0,
			Board_PowerFactor = 1,
			Board_Poles = 2,
			Board_DiversityFactor = 3,
			Board_SpareLoadPercentage = 4,
			Circuit_NoPoles = 10000,
			Circuit_PowerFactor = 10001,
			Circuit_W = 10002,
			Circuit_MaxIsc = 10003,
			Circuit_MaxIef = 10004,
			Circuit_MinIef = 10005,
			CableCircuit_Type = 20000,
			CableCircuit_PhaseMaterial = 20001,
			CableCircuit_SubMainLength = 20002,
			CableCircuit_LoadLength = 20003,
		};


		private void MagiCADOptions_Load(object sender, EventArgs e)
		{
			initMagiCadOptions(this);
		}

		/// <summary>
		/// With a form, sets up the grid and controls from EOMRevitBrowserWF and adds one row per
		/// parameter; with null, resets enableExternal and fills it instead. Either way it reads
		/// the saved file and combines it with the enable table.
		/// </summary>
		public static void initMagiCadOptions(MagiCADOptions options = null)
		{
			if (Guids == null)
			{
				initGuids();
			}
			if (options != null)
			{
				options.dataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None;
				options.dataGridView1.AllowUserToResizeRows = false;
				options.dataGridView1.AllowUserToResizeColumns = false;
				options.dataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect;
				options.dataGridView1.MultiSelect = false;
				options.checkBoxEnable.Checked = EOMRevitBrowserWF.MagiCADPropertiesEnabled;
				if (EOMRevitBrowserWF.MagiCADPropertiesEarlyStage)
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
				enableExternal = new Dictionary<eom_mc_parameters, string[]>();
			}
			string settingsFile = getMagiCadSettingsFile();
			Dictionary<int, bool[]> toinit = new Dictionary<int, bool[]>();


			// Each line is split on ':' into an integer key and three booleans; bool.Parse accepts
			// the "True"/"False" text Save writes. A malformed line or a repeated key throws and
			// is swallowed, so lines before it are kept and the rest fall back to defaults below.
			try
			{
				if (System.IO.File.Exists(settingsFile))
				{
					string[] strings = System.IO.File.ReadAllLines(settingsFile);
					foreach (string str in strings)
					{
						bool[] aux = new bool[3];
						aux[0] = bool.Parse(str.Split(':')[1]);
						aux[1] = bool.Parse(str.Split(':')[2]);
						aux[2] = bool.Parse(str.Split(':')[3]);
						toinit.Add(int.Parse(str.Split(':')[0]), aux);
					}
				}
			}
			catch (Exception ex)
			{

					
			}

			// Fixed table of which columns each parameter allows; parameters absent here
			// (CableCircuit_Type, CableCircuit_PhaseMaterial) get no row and no enableExternal
			// entry.
			enable = new Dictionary<eom_mc_parameters, bool[]>();
			enable.Add(eom_mc_parameters.Board_W, new bool[3] { true, false, false });
			enable.Add(eom_mc_parameters.Board_PowerFactor, new bool[3] { true, false, false });
			enable.Add(eom_mc_parameters.Board_Poles, new bool[3] { true, true, false });
			enable.Add(eom_mc_parameters.Board_DiversityFactor, new bool[3] { false, true, false });
			enable.Add(eom_mc_parameters.Board_SpareLoadPercentage, new bool[3] { false, true, false });
			enable.Add(eom_mc_parameters.Circuit_NoPoles, new bool[3] { false, true, false });
			enable.Add(eom_mc_parameters.Circuit_PowerFactor, new bool[3] { false, true, false });
			enable.Add(eom_mc_parameters.Circuit_W, new bool[3] { false, true, false });
			enable.Add(eom_mc_parameters.Circuit_MaxIsc, new bool[3] { false, false, true });
			enable.Add(eom_mc_parameters.Circuit_MaxIef, new bool[3] { false, false, true });
			enable.Add(eom_mc_parameters.Circuit_MinIef, new bool[3] { false, false, true });
			enable.Add(eom_mc_parameters.CableCircuit_SubMainLength, new bool[3] { true, true, false });
			enable.Add(eom_mc_parameters.CableCircuit_LoadLength, new bool[3] { true, true, false });

			//get for the missing parameters the defaults
			foreach (eom_mc_parameters param in enable.Keys)
			{
				int i = (int)param;
				if (!toinit.ContainsKey(i))
				{
					toinit.Add(i, enable[param]);
				}
			}
	
			foreach (eom_mc_parameters param in EnumUtil.GetValues<eom_mc_parameters>())
			{
				if (enable.ContainsKey(param))
				{
					object[] rowData = new object[] { param.ToString(), false, false, false, (int)param };
					if (toinit.ContainsKey(((int)param)))
					{
						int idx = (int)param;
						rowData[1] = (toinit[idx][0] && enable[param][0]).ToString();
						rowData[2] = (toinit[idx][1] && enable[param][1]).ToString();
						rowData[3] = (toinit[idx][2] && enable[param][2]).ToString();
					}
					// Disallowed columns are grey and read-only, which also makes the All/None
					// buttons skip them.
					if (options != null)
					{
						int r = options.dataGridView1.Rows.Add(rowData);
						options.dataGridView1.Rows[r].Cells[1].Style.BackColor = enable[param][0] ? System.Drawing.Color.White : System.Drawing.Color.LightGray;
						options.dataGridView1.Rows[r].Cells[2].Style.BackColor = enable[param][1] ? System.Drawing.Color.White : System.Drawing.Color.LightGray;
						options.dataGridView1.Rows[r].Cells[3].Style.BackColor = enable[param][2] ? System.Drawing.Color.White : System.Drawing.Color.LightGray;
						options.dataGridView1.Rows[r].Cells[1].ReadOnly = !enable[param][0];
						options.dataGridView1.Rows[r].Cells[2].ReadOnly = !enable[param][1];
						options.dataGridView1.Rows[r].Cells[3].ReadOnly = !enable[param][2];
					}
					else
					{
						enableExternal.Add((eom_mc_parameters)int.Parse(rowData[4].ToString()), new string[] { rowData[1].ToString(), rowData[2].ToString(), rowData[3].ToString() });
					}

				}
			}

		}

		/// <summary>
		/// On any close the grid is written back. EndEdit commits the pending edit. enableExternal
		/// is rebuilt from the grid so later getIfAllowedParamFromGuid calls see the new flags, and
		/// Save then persists them.
		/// </summary>
		private void MagiCADOptions_FormClosing(object sender, FormClosingEventArgs e)
		{
			EOMRevitBrowserWF.MagiCADPropertiesEnabled = checkBoxEnable.Checked;
			EOMRevitBrowserWF.MagiCADPropertiesEarlyStage = radioButtonEarly.Checked;
			dataGridView1.EndEdit();
			enableExternal = new Dictionary<eom_mc_parameters, string[]>();
			foreach (DataGridViewRow row in dataGridView1.Rows)
			{
				enableExternal.Add((MagiCADUI.MagiCADOptions.eom_mc_parameters)int.Parse(row.Cells[4].Value.ToString()), new string[] 
				{ 
					row.Cells[1].Value.ToString(), 
					row.Cells[2].Value.ToString(),
					row.Cells[3].Value.ToString()
				});
			}
			Save();
		}

		/// <summary>
		/// Sets the early-stage export column in every row whose cell is not read-only; the other
		/// five buttons do the same for their own column and value.
		/// </summary>
		private void button1All_Click(object sender, EventArgs e)
		{
			foreach (DataGridViewRow row in dataGridView1.Rows)
			{
				if (!row.Cells[1].ReadOnly)
				{
					row.Cells[1].Value = true;
				}
			}
		}

		private void button1None_Click(object sender, EventArgs e)
		{
			foreach (DataGridViewRow row in dataGridView1.Rows)
			{
				if (!row.Cells[1].ReadOnly)
				{
					row.Cells[1].Value = false;
				}
			}
		}

		private void button2All_Click(object sender, EventArgs e)
		{
			foreach (DataGridViewRow row in dataGridView1.Rows)
			{
				if (!row.Cells[2].ReadOnly)
				{
					row.Cells[2].Value = bool.Parse("true");
				}
			}
		}

		private void button2None_Click(object sender, EventArgs e)
		{
			foreach (DataGridViewRow row in dataGridView1.Rows)
			{
				if (!row.Cells[2].ReadOnly)
				{
					row.Cells[2].Value = bool.Parse("false");
				}
			}
		}

		private void button3All_Click(object sender, EventArgs e)
		{
			foreach (DataGridViewRow row in dataGridView1.Rows)
			{
				if (!row.Cells[3].ReadOnly)
				{
					row.Cells[3].Value = bool.Parse("true");
				}
			}
		}

		private void button3None_Click(object sender, EventArgs e)
		{
			foreach (DataGridViewRow row in dataGridView1.Rows)
			{
				if (!row.Cells[3].ReadOnly)
				{
					row.Cells[3].Value = bool.Parse("false");
				}
			}
		}

		/// <summary>
		/// Typed wrapper over Enum.GetValues so the enum members can be iterated as T.
		/// </summary>
		public static class EnumUtil
		{
			public static IEnumerable<T> GetValues<T>()
			{
				return Enum.GetValues(typeof(T)).Cast<T>();
			}
		}

		/// <summary>
		/// Disables or restores the grid, quick-selection panel and stage choice together;
		/// initMagiCadOptions applies the same rule when the form loads.
		/// </summary>
		private void checkBoxEnable_CheckedChanged(object sender, EventArgs e)
		{
			dataGridView1.Enabled = checkBoxEnable.Checked;
			panelActions.Enabled = checkBoxEnable.Checked;
			radioButtonEarly.Enabled = checkBoxEnable.Checked;
			radioButtonFull.Enabled = checkBoxEnable.Checked;
			labelModel.Enabled = checkBoxEnable.Checked;
		}

	}
}
