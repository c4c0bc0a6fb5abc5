/*
 * A user control that edits per-family electrical defaults, stored as XML attributes, for the
 * families listed in the grid `dg`. `init` fills the pick lists for either final circuits or
 * boards and one phase count, and `LoadEOM` copies the matching profile's attributes into the grid
 * cells. Selecting rows makes `ShowValues` show, in the left-hand editors, the values those rows
 * share. Editing a control calls `Save`, which writes the attribute pair to every selected row's
 * `Revit` element, mirrors it into the grid and saves the document. The `_underShow` flag stops
 * editors that `ShowValues` fills from writing back.
 */
using ElectricalOMCommon.Data.FinalCircuits;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;


namespace RevitLinkOM
{
    public partial class EOMPropertiesSelector : UserControl
    {
        /// <summary>
        /// True when the control edits final circuits rather than boards. Set by `init` and
        /// compared as text ("True"/"False") with each profile's `FC` attribute.
        /// </summary>
        public bool _isFC = false;
        /// <summary>
        /// Phase count passed to `init`. Selects the cable dictionary and filters profiles and
        /// installation methods by their `Phase` attribute.
        /// </summary>
        public int _phase;
        /// <summary>
        /// Set only at the end of `LoadEOM`. Until then, `ShowValues` returns at once, so the
        /// editors stay untouched while the grid is still being filled.
        /// </summary>
        public bool _init = false;
        /// <summary>
        /// Maps each standard code shown in `comboBoxStandard` to the ordered cable IDs for that
        /// standard. Each ID is a key into `ID_cableX`, and the list order matches the items of
        /// `comboBoxWiring`.
        /// </summary>
        public Dictionary<string, List<string>> cablesDic = null;

        /// <summary>
        /// True while `ShowValues` is pushing grid values into the editors. `Save` and the kind
        /// handler check it, so that selection and text events raised by that filling do not write
        /// back to the XML.
        /// </summary>
        public bool _underShow = false;

        /// <summary>
        /// True while `comboBoxStandard_SelectedIndexChanged` rebuilds the wiring list, so the
        /// wiring handler ignores the intermediate selection changes.
        /// </summary>
        bool under_standard = false;

        /// <summary>
        /// Method elements in the same order as `comboBoxMethod` items, so a selected index maps
        /// straight to its method ID. Rebuilt on each wiring change.
        /// </summary>
        List<XElement> method_codes = null;
        /// <summary>
        /// CPC elements in the same order as `comboBoxCPCMethod` items, read by index for their
        /// `Note` and `ID` attributes.
        /// </summary>
        List<XElement> cpc_codes = null;

        public EOMPropertiesSelector()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Call once before `LoadEOM`. Each call adds the sizes, kinds and standards again, so a
        /// second call duplicates the list items.
        /// </summary>
        public void init(bool isFC, int phase)
        {
            // Final-circuit load fields and board rating fields are mutually exclusive. Each group
            // box and its grid columns are shown only for its own mode.
            groupBoxFC.Visible = isFC;
            Watts.Visible = isFC;
            HarmonicPer.Visible = isFC;
            Dfactor.Visible = isFC;
            pfactor.Visible = isFC;

            groupBoxDB.Visible = !isFC;
            BoardRatingCol.Visible = !isFC;
            BoardFaultPeakCol.Visible = !isFC;
            BoardFaultRMSCol.Visible = !isFC;
            

            labelCPC.Visible = false;
            labelStandard.Visible = false;
            

            // Sizes are added as boxed doubles. `ShowValues` selects them with `double.Parse` of
            // the stored text, which matches by value equality. For example, "2.5" becomes 2.5 and
            // finds the third item.
            comboBoxSize.Items.Add(1.0);
            comboBoxSize.Items.Add(1.5);
            comboBoxSize.Items.Add(2.5);
            comboBoxSize.Items.Add(4.0);
            comboBoxSize.Items.Add(6.0);
            comboBoxSize.Items.Add(10.0);
            comboBoxSize.Items.Add(16.0);
            comboBoxSize.Items.Add(25.0);
            comboBoxSize.Items.Add(35.0);
            comboBoxSize.Items.Add(50.0);
            comboBoxSize.Items.Add(70.0);
            comboBoxSize.Items.Add(95.0);
            comboBoxSize.Items.Add(120.0);
            comboBoxSize.Items.Add(150.0);
            comboBoxSize.Items.Add(185.0);
            comboBoxSize.Items.Add(240.0);
            comboBoxSize.Items.Add(300.0);
            comboBoxSize.Items.Add(500.0);
            comboBoxSize.Items.Add(630.0);
            comboBoxSize.Items.Add(1000.0);

            // CPC sizes use the same double list, so a stored `CPC` value is matched the same way
            // as `SIZE`.
            comboBoxCPC.Items.Add(1.0);
            comboBoxCPC.Items.Add(1.5);
            comboBoxCPC.Items.Add(2.5);
            comboBoxCPC.Items.Add(4.0);
            comboBoxCPC.Items.Add(6.0);
            comboBoxCPC.Items.Add(10.0);
            comboBoxCPC.Items.Add(16.0);
            comboBoxCPC.Items.Add(25.0);
            comboBoxCPC.Items.Add(35.0);
            comboBoxCPC.Items.Add(50.0);
            comboBoxCPC.Items.Add(70.0);
            comboBoxCPC.Items.Add(95.0);
            comboBoxCPC.Items.Add(120.0);
            comboBoxCPC.Items.Add(150.0);
            comboBoxCPC.Items.Add(185.0);
            comboBoxCPC.Items.Add(240.0);
            comboBoxCPC.Items.Add(300.0);
            comboBoxCPC.Items.Add(500.0);
            comboBoxCPC.Items.Add(630.0);
            comboBoxCPC.Items.Add(1000.0);


            dg.SuspendLayout();
            dg.AllowUserToResizeRows = false;

            

            _isFC = isFC;
            _phase = phase;
            if (isFC)
            {
                // For final circuits the kind items are `FinalCircuitType` objects. `ShowValues`
                // and the kind handler rely on this type to read `ID` and `Description`.
                comboBoxKind.Items.AddRange(ElectricalOMCommon.RevitEOMCommon.GetFinalCircuitTypesNoSpare(phase).ToArray());
            }
            else
            {
                // For boards the item position acts as the saved `KIND_ID`. For example, "UPS" at
                // index 3 is stored as "3", so reordering or inserting items changes the meaning
                // of IDs already saved.
                comboBoxKind.Items.Add("Switchboard");
                comboBoxKind.Items.Add("Distribution board");
                comboBoxKind.Items.Add("Junction box");
                comboBoxKind.Items.Add("UPS");
                comboBoxKind.Items.Add("Transfer switch");
                comboBoxKind.Items.Add("Transformer");
                comboBoxKind.Items.Add("BTS");
                comboBoxKind.Items.Add("BTS Section");
                comboBoxKind.Items.Add("Solar PV Inverter");
                comboBoxKind.Items.Add("Rectifier");
                comboBoxKind.Items.Add("Lighting column");
                comboBoxKind.Items.Add("None");
            }

            // Phase 1 uses the single-phase cable table, and any other value uses the three-phase
            // one.
            if(phase == 1)
            {
                cablesDic = Forms.EOMFamilyDefautlsForm.standard_cables_1ph;
            }
            else
            {
                cablesDic = Forms.EOMFamilyDefautlsForm.standard_cables_3ph;
            }

            comboBoxStandard.Items.AddRange(cablesDic.Keys.ToArray());


            // The editors stay disabled until a grid row is selected. `dg_SelectionChanged`
            // re-enables them.
            splitContainer1.Panel1.Enabled = false;
        }

        /// <summary>
        /// Opens the protective-device picker, preselected with the current device key, and on OK
        /// saves both its ID and description for every selected row.
        /// </summary>
        private void button1_Click(object sender, EventArgs e)
        {
            ElectricalOMCommon.pdselector2 form = new ElectricalOMCommon.pdselector2();
            form.Revit = true;
            form.Phase = _phase;
            // The device text is stored with "_" between lines and shown with line breaks.
            // Converting back restores the stored key form.
            form.RevitSelectedKey = textBoxPd.Text.Replace(Environment.NewLine, "_");
            if (form.ShowDialog(this) == DialogResult.OK)
            {
                Save("PD_ID", form.RevitPDID, "PD", form.RevitPDDescr);
                ShowValues();
            }

        }

        /// <summary>
        /// Saves the chosen kind for the selected rows. The `_underShow` check stops the selection
        /// set by `ShowValues` from being written back.
        /// </summary>
        private void comboBoxKind_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (_underShow || comboBoxKind.SelectedItem == null) return;

            if (_isFC && comboBoxKind.SelectedItem.GetType() == typeof(FinalCircuitType))
            {
                FinalCircuitType fcT = comboBoxKind.SelectedItem as FinalCircuitType;
                Save("KIND_ID", fcT.ID, "KIND", fcT.Description);
                ShowValues();
            }
            else if(!_isFC && comboBoxKind.SelectedIndex >= 0)
            {
                // Board kinds have no separate ID, so the list index is stored as `KIND_ID` and
                // the visible text as `KIND`.
                Save("KIND_ID", comboBoxKind.SelectedIndex.ToString(), "KIND", comboBoxKind.SelectedItem.ToString());
                ShowValues();
            }

        }

        /// <summary>
        /// Refreshes the editors for the new selection. When nothing is selected, the panel is
        /// disabled, so no edit can reach `Save` with an empty row set.
        /// </summary>
        private void dg_SelectionChanged(object sender, EventArgs e)
        {
            ShowValues();
            splitContainer1.Panel1.Enabled = dg.SelectedRows.Count > 0;
        }

        /// <summary>
        /// Resets every cell except column 0, the family name, to "None", which acts as the "no
        /// value" marker for the rest of the class.
        /// </summary>
        void SetAllToNone()
        {
            foreach(DataGridViewRow row in dg.Rows)
            {
                for (int i = 1; i < row.Cells.Count; i++) row.Cells[i].Value = "None";
            }
            ShowValues();
        }

        /// <summary>
        /// Rebuilds the grid from the stored profile. Rows without a matching `Revit` element keep
        /// "None" in every cell, because `SetAllToNone` runs first.
        /// </summary>
        public void LoadEOM()
        {
            dg.SuspendLayout();
            dg.ClearSelection();
            // During the first load, `_init` is still false, so the `ShowValues` call inside
            // `SetAllToNone` returns without touching the editors.
            SetAllToNone();
            XDocument xDoc = Forms.EOMFamilyDefautlsForm.getXDoc();

            if (xDoc != null)
            {
                // Only the first profile whose `FC` and `Phase` attributes match this control's
                // mode is read. The `break` after the row loop skips any later duplicates.
                foreach (XElement profile in Forms.EOMFamilyDefautlsForm.getSelectedProfile(xDoc).Elements())
                {
                    if (profile.Attribute("FC").Value == _isFC.ToString() && profile.Attribute("Phase").Value == _phase.ToString())
                    {
                        foreach (DataGridViewRow row in dg.Rows)
                        {
                            foreach (XElement revit in profile.Elements())
                            {
                                // Each row's `Tag` holds the key that is compared with a `Family`
                                // attribute. The first matching element wins for that row.
                                if (revit.Attribute("Family").Value == row.Tag.ToString())
                                {
                                    row.Cells[1].Value = revit.Attribute("KIND") != null ? revit.Attribute("KIND").Value : "None";
                                    row.Cells[2].Value = revit.Attribute("PD") != null ? revit.Attribute("PD").Value : "None";
                                    // The wiring cell is rebuilt from `W_ID` through the cable
                                    // table rather than copied from the stored `W` text, so it
                                    // takes the current "Standard|Element - Description" form.
                                    row.Cells[3].Value = revit.Attribute("W_ID") != null ? getSelectedWireDescription(revit.Attribute("W_ID").Value) : "None";
                                    row.Cells[4].Value = revit.Attribute("M") != null ? revit.Attribute("M").Value : "None";
                                    row.Cells[5].Value = revit.Attribute("SIZE") != null ? revit.Attribute("SIZE").Value : "None";
                                    row.Cells[6].Value = revit.Attribute("CPC") != null ? revit.Attribute("CPC").Value : "None";
                                    row.Cells[7].Value = revit.Attribute("CPC_INST") != null ? revit.Attribute("CPC_INST").Value : "None";
                                    row.Cells[8].Value = revit.Attribute("watts") != null ? revit.Attribute("watts").Value : "None";
                                    row.Cells[9].Value = revit.Attribute("pf") != null? revit.Attribute("pf").Value : "None";
                                    row.Cells[10].Value = revit.Attribute("df") != null? revit.Attribute("df").Value : "None";
                                    row.Cells[11].Value = revit.Attribute("harmonics") != null ? revit.Attribute("harmonics").Value : "None";

                                    row.Cells[12].Value = revit.Attribute("BoardRating") != null ? revit.Attribute("BoardRating").Value : "None";
                                    row.Cells[13].Value = revit.Attribute("BoardFaultLevel") != null ? revit.Attribute("BoardFaultLevel").Value : "None";
                                    row.Cells[14].Value = revit.Attribute("BoardRMS1s") != null ? revit.Attribute("BoardRMS1s").Value : "None";
                                    break;
                                }
                            }
                        }
                        break;
                    }
                }
            }

            dg.ResumeLayout();
            // From here on, `ShowValues` is active.
            _init = true;
        }

        /// <summary>
        /// Writes one attribute pair, an ID under `attr_key` and a display value under
        /// `attr_value`, to each selected row's element in the matching profile. It then copies the
        /// display value into that row's grid cell and saves the whole document.
        /// </summary>
        void Save(string attr_key, string key_value, string attr_value, string value_value)
        {
            // Returns while `ShowValues` is filling the editors, so programmatic selections and
            // text changes never change the stored data.
            if (_underShow) return;
            XDocument xDoc = Forms.EOMFamilyDefautlsForm.getXDoc();

            foreach (XElement profile in Forms.EOMFamilyDefautlsForm.getSelectedProfile(xDoc).Elements())
            {
                if (profile.Attribute("FC").Value == _isFC.ToString() && profile.Attribute("Phase").Value == _phase.ToString())
                {
                    foreach (DataGridViewRow row in dg.SelectedRows)
                    {
                        XElement revit_family = null;
                        foreach (XElement revit in profile.Elements())
                        {
                            if (revit.Attribute("Family").Value == row.Tag.ToString())
                            {
                                revit_family = revit;
                                break;
                            }
                        }
                        // A family with no element yet gets a new `Revit` element keyed by the row
                        // tag and added to the profile, so the first edit of a family creates its
                        // entry.
                        if (revit_family == null)
                        {
                            revit_family = new XElement("Revit", new XAttribute("Family", row.Tag.ToString()));
                            profile.Add(revit_family);
                        }

                        // The pair is added only when the ID attribute is absent. Otherwise both
                        // attributes are overwritten in place.
                        if (revit_family.Attribute(attr_key) == null)
                        {
                            revit_family.Add(new XAttribute(attr_key, key_value));
                            revit_family.Add(new XAttribute(attr_value, value_value));
                        }
                        else
                        {
                            revit_family.Attribute(attr_key).Value = key_value;
                            revit_family.Attribute(attr_value).Value = value_value;
                        }

                        // The display attribute name chooses the grid column. The mapping matches
                        // the one `LoadEOM` uses, so the grid shows the same value after a reload.
                        if (attr_value == "KIND")
                        {
                            row.Cells[1].Value = value_value;
                        }
                        else if (attr_value == "PD")
                        {
                            row.Cells[2].Value = value_value;
                        }
                        else if (attr_value == "W")
                        {
                            row.Cells[3].Value = value_value;
                        }
                        else if (attr_value == "M")
                        {
                            row.Cells[4].Value = value_value;
                        }
                        else if (attr_value == "SIZE")
                        {
                            row.Cells[5].Value = value_value;
                        }
                        else if (attr_value == "CPC")
                        {
                            row.Cells[6].Value = value_value;
                        }
                        else if (attr_value == "CPC_INST")
                        {
                            row.Cells[7].Value = value_value;
                        }
                        else if (attr_value == "watts")
                        {
                            row.Cells[8].Value = value_value;
                        }
                        else if (attr_value == "pf")
                        {
                            row.Cells[9].Value = value_value;
                        }
                        else if (attr_value == "df")
                        {
                            row.Cells[10].Value = value_value;
                        }
                        else if (attr_value == "harmonics")
                        {
                            row.Cells[11].Value = value_value;
                        }
                        else if (attr_value == "BoardRating")
                        {
                            row.Cells[12].Value = value_value;
                        }
                        else if (attr_value == "BoardFaultLevel")
                        {
                            row.Cells[13].Value = value_value;
                        }
                        else if (attr_value == "BoardRMS1s")
                        {
                            row.Cells[14].Value = value_value;
                        }

                    }
                    break;
                }
            }
            // The document is saved even when no profile matched and nothing changed.
            Forms.EOMFamilyDefautlsForm.SaveXDoc(xDoc);
        }

        /// <summary>
        /// Loads the editors from the selected rows. Each field shows a value only when every
        /// selected row has the same text, and otherwise shows "None". For example, sizes
        /// "2.5","2.5" give "2.5", while "2.5","4" give "None".
        /// </summary>
        public void ShowValues()
        {
            // Painting of the left panel is suspended and `_underShow` is raised before any
            // control is set. Both are undone at the end of the method, so the handlers that fire
            // in between do not save.
            if (!_init || _underShow) return;
            ElectricalOMCommon.ControlSuspendLayout.SuspendPaint(splitContainer1.Panel1);
            _underShow = true;
            SuspendLayout();
            ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en";
            labelStandard.Visible = false;
            labelCPCdetails.Visible = false;
            string pds = null;
            string fcs = null;
            string W = null;
            string M = null;
            string SIZE = null;
            string CPC = null;
            string CPC_INST = null;
            string watts = null;
            string pf = null;
            string df = null;
            string h = null;

            string InA = null;
            string Peak = null;
            string RMS = null;

            foreach (DataGridViewRow row in dg.SelectedRows)
            {
                // The first row seeds each value. Any later row that differs turns it into "None",
                // and once it is "None" it stays "None" unless a row's cell is "None" as well.
                pds = (pds == null || pds == row.Cells[2].Value.ToString()) ? row.Cells[2].Value.ToString() : "None";
                fcs = (fcs == null || fcs == row.Cells[1].Value.ToString()) ? row.Cells[1].Value.ToString() : "None";
                W = (W == null || W == row.Cells[3].Value.ToString()) ? row.Cells[3].Value.ToString() : "None";
                M = (M == null || M == row.Cells[4].Value.ToString()) ? row.Cells[4].Value.ToString() : "None";
                SIZE = (SIZE == null || SIZE == row.Cells[5].Value.ToString()) ? row.Cells[5].Value.ToString() : "None";
                CPC = (CPC == null || CPC == row.Cells[6].Value.ToString()) ? row.Cells[6].Value.ToString() : "None";
                CPC_INST = (CPC_INST == null || CPC_INST == row.Cells[7].Value.ToString()) ? row.Cells[7].Value.ToString() : "None";
                watts = (watts == null || watts == row.Cells[8].Value.ToString()) ? row.Cells[8].Value.ToString() : "None";
                pf = (pf == null || pf == row.Cells[9].Value.ToString()) ? row.Cells[9].Value.ToString() : "None";
                df = (df == null || df == row.Cells[10].Value.ToString()) ? row.Cells[10].Value.ToString() : "None";
                h = (h == null || h == row.Cells[11].Value.ToString()) ? row.Cells[11].Value.ToString() : "None";
                InA = (InA == null || InA == row.Cells[12].Value.ToString()) ? row.Cells[12].Value.ToString() : "None";
                Peak = (Peak == null || Peak == row.Cells[13].Value.ToString()) ? row.Cells[13].Value.ToString() : "None";
                RMS = (RMS == null || RMS == row.Cells[14].Value.ToString()) ? row.Cells[14].Value.ToString() : "None";
            }

            double dValueOut = 0;

            // "None" and empty text fail to parse and leave the box blank. Parsed values are shown
            // in the culture's number format. The `TextChanged` event this raises re-validates the
            // box, but `Save` is blocked by `_underShow`.
            if(double.TryParse(watts, out dValueOut))
            {
                textBoxWatts.Text = dValueOut.ToString();
            }
            else
            {
                textBoxWatts.Text = "";
            }
            if (double.TryParse(pf, out dValueOut))
            {
                textBoxPf.Text = dValueOut.ToString();
            }
            else
            {
                textBoxPf.Text = "";
            }
            if (double.TryParse(df, out dValueOut))
            {
                textBoxDf.Text = dValueOut.ToString();
            }
            else
            {
                textBoxDf.Text = "";
            }
            if (double.TryParse(h, out dValueOut))
            {
                textBoxH.Text = dValueOut.ToString();
            }
            else
            {
                textBoxH.Text = "";
            }

            if (double.TryParse(InA, out dValueOut))
            {
                textBoxInA.Text = dValueOut.ToString();
            }
            else
            {
                textBoxInA.Text = "";
            }
            if (double.TryParse(Peak, out dValueOut))
            {
                textBoxPeak.Text = dValueOut.ToString();
            }
            else
            {
                textBoxPeak.Text = "";
            }
            if (double.TryParse(RMS, out dValueOut))
            {
                textBoxRMS.Text = dValueOut.ToString();
            }
            else
            {
                textBoxRMS.Text = "";
            }

            if (SIZE == null || SIZE == "None")
            {
                comboBoxSize.SelectedItem = null;
            }
            else
            {
                // Selection is by numeric value, so "2.50" in the cell still selects the 2.5 item.
                comboBoxSize.SelectedItem = double.Parse(SIZE);
            }

            if (W == null || W == "None")
            {
                comboBoxStandard.SelectedItem = null;
                comboBoxWiring.SelectedItem = null;
                comboBoxWiring.Items.Clear();
                comboBoxMethod.SelectedItem = null;
                comboBoxMethod.Items.Clear();
            }
            else
            {
                // Stored wiring is "Standard|Element - Description". The part before '|' selects
                // the standard, and the part after matches the text of a wiring item.
                string standard = W.Split('|')[0];
                string wiring = W.Split('|')[1];
                // Setting the standard fires its handler, which rebuilds the wiring items and so
                // must run before the wiring text is selected.
                comboBoxStandard.SelectedItem = standard;
                comboBoxWiring.SelectedItem = wiring;
                // The wiring handler is called directly because `SelectedIndexChanged` does not
                // fire when the index is unchanged. The method and CPC lists must still be rebuilt
                // from this wiring before `M` and `CPC_INST` below are selected.
                comboBoxWiring_SelectedIndexChanged(null, null);
                labelStandard.Visible = true;
            }

            if (M == null || M == "None")
            {
                comboBoxMethod.SelectedItem = null;
            }
            else
            {
                comboBoxMethod.SelectedItem = M;
            }

            if (CPC_INST == null || CPC_INST == "None")
            {
                comboBoxCPCMethod.SelectedItem = null;
            }
            else
            {
                comboBoxCPCMethod.SelectedItem = CPC_INST;
                labelCPCdetails.Visible = true;
            }
            

            if (CPC == null || CPC == "None")
            {
                comboBoxCPC.SelectedItem = null;
            }
            else
            {
                comboBoxCPC.SelectedItem = double.Parse(CPC);
            }

            if (pds == null || pds == "None")
            {
                textBoxPd.Text = "";
            }
            else
            {
                // Line breaks replace the "_" separators for display. `button1_Click` reverses
                // this.
                textBoxPd.Text = pds.Replace("_", Environment.NewLine);
            }

            if (fcs == null || fcs == "None")
            {
                comboBoxKind.SelectedItem = null;
            }
            else
            {
                if (_isFC)
                {
                    // Final-circuit kinds are objects, so they are matched by `Description`
                    // against the text stored in column 1.
                    foreach (FinalCircuitType x in comboBoxKind.Items)
                    {
                        if (x.Description == fcs)
                        {
                            comboBoxKind.SelectedItem = x;
                            break;
                        }
                    }
                }
                else
                {
                    comboBoxKind.SelectedItem = fcs;
                }
            }
            _underShow = false;
            ElectricalOMCommon.ControlSuspendLayout.ResumePaint(splitContainer1.Panel1, true);
            ResumeLayout();
        }

        /// <summary>
        /// Maps a standard code from `cablesDic` to the long name shown beside the combo box and in
        /// its drop-down. An unknown code gives an empty string.
        /// </summary>
        string getStandardText(string ST)
        {
            string text = "";
            if (ST == "BS")
                text = "British Standard (IEC)";
            else if (ST == "IS")
                text = "Indian Standard (IEC)";
            else if (ST == "AS")
                text = "Australian Standard (IEC)";
            else if (ST == "NEC US")
                text = "USA National Electrical Code";
            else if (ST == "BTS")
                text = "Busbar Trunking System (IEC)";
            else if (ST == "ET")
                text = "Irish Wiring Regulations (IEC)";
            else if (ST == "EN")
                text = "European Standard (IEC)";
            else if (ST == "Eland")
                text = "Eland Cables UK (IEC)";
            else if (ST == "NR")
                text = "Network Rail (IEC)";
            else if (ST == "SANS")
                text = "South African National Standard (IEC)";
            else if (ST == "AS/NZS (AU)")
                text = "AS/NZS 3008.1.1 (Australian conditions)";
            else if (ST == "AS/NZS (NZ)")
                text = "AS/NZS 3008.1.2 (New Zealand conditions)";
            return text;
        }
        /// <summary>
        /// Shows the long standard name and refills the wiring list with "Element - Description"
        /// entries from `ID_cableX`, in the same order as the standard's ID list, so list indexes
        /// stay aligned with `cablesDic`.
        /// </summary>
        private void comboBoxStandard_SelectedIndexChanged(object sender, EventArgs e)
        {
            labelStandard.Visible = false;
            if (comboBoxStandard.SelectedIndex < 0) return;
            labelStandard.Text = getStandardText(comboBoxStandard.SelectedItem.ToString());
            labelStandard.Visible = true;

            // Raised while the list is cleared and refilled, so the intermediate wiring changes do
            // not save or rebuild methods.
            under_standard = true;

            List<string> wireIDs = cablesDic[comboBoxStandard.SelectedItem.ToString()];
            
            string old = null;
            if (comboBoxWiring.SelectedIndex >= 0) old = comboBoxWiring.SelectedItem.ToString();
            comboBoxWiring.Items.Clear();

            foreach(string ID in wireIDs)
            {
                comboBoxWiring.Items.Add(Forms.EOMFamilyDefautlsForm.ID_cableX[ID].Attribute("Element").Value + " - " + Forms.EOMFamilyDefautlsForm.ID_cableX[ID].Attribute("Description").Value);
            }


            under_standard = false;

            // The previous wiring is kept if it exists under the new standard, otherwise the first
            // entry is chosen. This selection fires the wiring handler with `under_standard`
            // already false, so the choice is saved and dependent lists are rebuilt.
            if (old != null && comboBoxWiring.Items.IndexOf(old) >= 0) comboBoxWiring.SelectedIndex = comboBoxWiring.Items.IndexOf(old);
            else if (comboBoxWiring.Items.Count > 0) comboBoxWiring.SelectedIndex = 0;
        }

        /// <summary>
        /// Saves the chosen cable and rebuilds the method and CPC lists from that cable's `Methods`
        /// and `CPCtypes` children. Both lists keep the previous choice when it still exists.
        /// </summary>
        private void comboBoxWiring_SelectedIndexChanged(object sender, EventArgs e)
        {
            
            if (comboBoxWiring.SelectedIndex < 0 || under_standard) return;
            // Indexes here rely on `comboBoxWiring` items being in the same order as this
            // standard's ID list.
            List<string> wireIDs = cablesDic[comboBoxStandard.SelectedItem.ToString()];

            XElement cableX_type = Forms.EOMFamilyDefautlsForm.ID_cableX[wireIDs[comboBoxWiring.SelectedIndex]];

            Save("W_ID", wireIDs[comboBoxWiring.SelectedIndex], "W", getSelectedWireDescription(wireIDs[comboBoxWiring.SelectedIndex]));

            string oldmethod = null;
            if (comboBoxMethod.SelectedItem != null)
            {
                oldmethod = comboBoxMethod.SelectedItem.ToString();
            }

            comboBoxMethod.Items.Clear();
            method_codes = new List<XElement>();
            foreach (XElement method in cableX_type.Element("Methods").Elements())
            {
                // Only methods that are in the global method table and whose `Phase` equals this
                // control's phase are offered. `method_codes` is filled in step with the items.
                if (Forms.EOMFamilyDefautlsForm.Methods.ContainsKey(method.Attribute("ID").Value))
                {
                    XElement theMethod = Forms.EOMFamilyDefautlsForm.Methods[method.Attribute("ID").Value];
                    if(theMethod.Attribute("Phase").Value == _phase.ToString())
                    {
                        method_codes.Add(method);
                        comboBoxMethod.Items.Add(getSelectedMethodDescription(theMethod.Attribute("ID").Value));
                    }
                }
            }

            // If the previous method text is missing from the new list, nothing is selected, and
            // the stored `M` is left as it was.
            if (oldmethod != null)
            {
                int i = comboBoxMethod.Items.IndexOf(oldmethod);
                if(i >= 0)
                {
                    comboBoxMethod.SelectedIndex = i;
                }
                
            }


            string oldCPC = null;
            // A previous CPC choice is remembered only when the old list had more than one entry.
            if (comboBoxCPCMethod.SelectedItem != null && comboBoxCPCMethod.Items.Count > 1) oldCPC = comboBoxCPCMethod.SelectedItem.ToString();
            comboBoxCPCMethod.Items.Clear();
            labelCPCdetails.Text = "";
            cpc_codes = new List<XElement>();
            foreach (XElement cpc in cableX_type.Element("CPCtypes").Elements())
            {
                XElement cpc_code = Forms.EOMFamilyDefautlsForm.CPCs[cpc.Attribute("ID").Value];
                cpc_codes.Add(cpc_code);
                comboBoxCPCMethod.Items.Add(cpc_code.Attribute("Description").Value);
            }

            if(oldCPC != null)
            {
                int i = comboBoxCPCMethod.Items.IndexOf(oldCPC);
                if(i >= 0)
                {
                    comboBoxCPCMethod.SelectedIndex = i;
                }
                else
                {
                    comboBoxCPCMethod.SelectedIndex = 0;
                }
            }
            else
            {
                // Selecting an entry fires `comboBoxCPCMethod_SelectedIndexChanged`, which saves
                // `CPC_INST` and shows the CPC size box when needed. Changing the wiring therefore
                // always stores a CPC arrangement.
                comboBoxCPCMethod.SelectedIndex = 0;
            }
            
        }

        /// <summary>
        /// Builds the stored wiring text "Standard|Element - Description". `ShowValues` splits this
        /// text on '|', so neither part may contain that character.
        /// </summary>
        string getSelectedWireDescription(string ID)
        {
            XElement cableX_type = Forms.EOMFamilyDefautlsForm.ID_cableX[ID];
            return cableX_type.Attribute("Standard").Value + "|" +cableX_type.Attribute("Element").Value + " - " + cableX_type.Attribute("Description").Value;
        }

        /// <summary>
        /// Builds the method text "Reference No. n  -  Description". It is used both as the combo
        /// item and as the stored `M` value, so `ShowValues` can select the item by text.
        /// </summary>
        string getSelectedMethodDescription(string ID)
        {
            XElement method_type = Forms.EOMFamilyDefautlsForm.Methods[ID];
            return method_type.Attribute("Reference").Value + " No. " + method_type.Attribute("No").Value + "  -  " + method_type.Attribute("Description").Value;
        }

        private void comboBoxMethod_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Saving needs a standard, a cable and a method to be selected, because the method ID
            // comes from `method_codes`, which the wiring handler fills.
            if (comboBoxMethod.SelectedIndex < 0 || comboBoxWiring.SelectedIndex < 0 || comboBoxStandard.SelectedIndex< 0) return;

            string method_id = method_codes[comboBoxMethod.SelectedIndex].Attribute("ID").Value;

            Save("M_ID", method_id, "M", getSelectedMethodDescription(method_id));
            ShowValues();
        }

        /// <summary>
        /// Validates one numeric field and reports through `error`. "OK" means valid or cleared,
        /// "N/A" means null text, and anything else is a message for the user. Valid values are
        /// saved in normalised form, for example "0.850" is saved as "0.85". Empty text saves an
        /// empty display value with ID "0".
        /// </summary>
        void saveNumericText(string txt, string id, out string error, bool only_check = false)
        {
            error = "OK";

            double dValueOut = 0;
            if (double.TryParse(txt, out dValueOut) || txt == "")
            {
                if (txt == "")
                {
                    Save(id + "_id", dValueOut.ToString(), id, "");
                }
                else
                {
                    // Accepted ranges are watts > 0, power and diversity factor in (0, 1],
                    // harmonics in [0, 100], and board ratings > 0. For example, pf 1.2 sets an
                    // error and is not saved.
                    if (id == "watts" && dValueOut <= 0)
                    {
                        error = "Please enter a value greater than 0!";
                    }
                    else if (id == "pf" && (dValueOut <= 0 || dValueOut > 1))
                    {
                        error = "Please enter a value in the rage [0.1 - 1]!";
                    }
                    else if (id == "df" && (dValueOut <= 0 || dValueOut > 1))
                    {
                        error = "Please enter a value in the rage [0.1 - 1]!";
                    }
                    else if(id == "harmonics" && (dValueOut < 0 || dValueOut > 100))
                    {
                        error = "Please enter a value in the rage [0 - 100]!";
                    }
                    else if((id == "BoardRating" || id == "BoardFaultLevel" || id == "BoardRMS1s") && dValueOut <= 0)
                    {
                        error = "Please enter a value greater than 0!";
                    }
                    else
                    {
                        error = "OK";
                        // `only_check` lets a caller validate without writing. Every caller shown
                        // passes false.
                        if(!only_check) Save(id + "_id", dValueOut.ToString(), id, dValueOut.ToString());
                    }
                }
            }
            else
            {
                // Text that is not a number is reported as an error. Null text is "N/A", which
                // `saveNumericTextShowError` does not display.
                if(txt != null && txt.Length > 0)
                {
                    error = "Please enter a number!";
                }
                else
                {
                    error = "N/A";
                }
               
            }
        }

        /// <summary>
        /// Saves again when focus leaves the box. `TextChanged` has already saved each valid edit,
        /// so this mainly repeats the last value.
        /// </summary>
        private void textBoxWatts_Leave(object sender, EventArgs e)
        {
            string text;
            saveNumericText((sender as TextBox).Text, "watts", out text, false);
        }

        private void textBoxPf_Leave(object sender, EventArgs e)
        {
            string text;
            saveNumericText((sender as TextBox).Text, "pf", out text, false);
        }

        private void textBoxDf_Leave(object sender, EventArgs e)
        {
            string text;
            saveNumericText((sender as TextBox).Text, "df", out text, false);
        }

        private void textBoxH_Leave(object sender, EventArgs e)
        {
            string text;
            saveNumericText((sender as TextBox).Text, "harmonics", out text, false);
        }

        private void comboBoxSize_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (comboBoxSize.SelectedIndex < 0) return;
            // The size text is both the ID and the display value, for example "2.5".
            Save("SIZE_ID", comboBoxSize.SelectedItem.ToString(), "SIZE", comboBoxSize.SelectedItem.ToString());
        }

        private void comboBoxCPC_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (comboBoxCPC.SelectedIndex < 0) return;
            Save("CPC_ID", comboBoxCPC.SelectedItem.ToString(), "CPC", comboBoxCPC.SelectedItem.ToString());
        }

        /// <summary>
        /// Shows the separate CPC size fields only for arrangements whose description contains
        /// "separa" in any letter case. Also shows the arrangement's note and saves its ID with the
        /// description.
        /// </summary>
        private void comboBoxCPCMethod_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (comboBoxCPCMethod.SelectedIndex < 0) return;

            comboBoxCPC.Visible = comboBoxCPCMethod.SelectedItem.ToString().ToLower().Contains("separa");
            labelCPC.Visible = comboBoxCPCMethod.SelectedItem.ToString().ToLower().Contains("separa");

            labelCPCdetails.Text = cpc_codes[comboBoxCPCMethod.SelectedIndex].Attribute("Note").Value;

            Save("CPC_INST_ID", cpc_codes[comboBoxCPCMethod.SelectedIndex].Attribute("ID").Value, "CPC_INST", comboBoxCPCMethod.SelectedItem.ToString());
        }

        /// <summary>
        /// Owner-draws the standard list. The short code is always drawn, and the long name is
        /// added only while the list is open, so the closed 84-pixel box shows just the code.
        /// </summary>
        private void comboBoxStandard_DrawItem(object sender, DrawItemEventArgs e)
        {

            if (e.Index < 0) return;
            e.DrawBackground();

            string std = comboBoxStandard.Items[e.Index].ToString();
            string text = getStandardText(std);

            double x1 = e.Bounds.Location.X;
            double x2 = x1 + e.Bounds.Width;
            // The long name's offset depends on the item width. With a 300-pixel drop-down, 300 /
            // 15 + 15 = 35, and the text is drawn at x = 50.
            double middle = (x2 - x1) / 15 + 15;
            double y1 = e.Bounds.Location.Y;
            double y2 = y1 + e.Bounds.Height;
            TextRenderer.DrawText(e.Graphics, std, e.Font, new System.Drawing.Point((int)x1, (int)y1), e.ForeColor);
            if(comboBoxStandard.DroppedDown) TextRenderer.DrawText(e.Graphics, text, e.Font, new System.Drawing.Point((int)middle + 15, (int)y1), e.ForeColor, TextFormatFlags.Default);
            e.DrawFocusRectangle();
        }

        /// <summary>
        /// Validates and saves on every keystroke, showing or hiding the red error label next to
        /// the box.
        /// </summary>
        private void textBoxWatts_TextChanged(object sender, EventArgs e)
        {
            saveNumericTextShowError((sender as TextBox).Text, "watts", labelErrWatts);
        }

        private void textBoxPf_TextChanged(object sender, EventArgs e)
        {
            saveNumericTextShowError((sender as TextBox).Text, "pf", labelErrPF);
        }

        private void textBoxDf_TextChanged(object sender, EventArgs e)
        {
            saveNumericTextShowError((sender as TextBox).Text, "df", labelErrDF);
        }

        private void textBoxH_TextChanged(object sender, EventArgs e)
        {
            saveNumericTextShowError((sender as TextBox).Text, "harmonics", labelErrHarm);
        }

        private void textBoxInA_Leave(object sender, EventArgs e)
        {
            string text;
            saveNumericText((sender as TextBox).Text, "BoardRating", out text, false);
        }

        private void textBoxPeak_Leave(object sender, EventArgs e)
        {
            string text;
            saveNumericText((sender as TextBox).Text, "BoardFaultLevel", out text, false);
        }

        private void textBoxRMS_Leave(object sender, EventArgs e)
        {
            string text;
            saveNumericText((sender as TextBox).Text, "BoardRMS1s", out text, false);
        }

        private void textBoxInA_TextChanged(object sender, EventArgs e)
        {
            saveNumericTextShowError((sender as TextBox).Text, "BoardRating", labelErrInA);
        }

        private void textBoxPeak_TextChanged(object sender, EventArgs e)
        {
            saveNumericTextShowError((sender as TextBox).Text, "BoardFaultLevel", labelErrPeak);
        }

        private void textBoxRMS_TextChanged(object sender, EventArgs e)
        {
            saveNumericTextShowError((sender as TextBox).Text, "BoardRMS1s", labelErrRMS);
        }

        /// <summary>
        /// Runs `saveNumericText` and shows its message in `labelErr` for real errors only. "OK"
        /// and "N/A" hide the label.
        /// </summary>
        void saveNumericTextShowError(string txt, string id, Label labelErr)
        {
            string error;
            saveNumericText(txt, id, out error, false);
            if (error != null && error != "OK" && error != "N/A")
            {
                labelErr.Text = error;
                labelErr.Visible = true;
            }
            else
            {
                labelErr.Visible = false;
            }
        }

        public event EventHandler SplitMoved;

        private void splitContainer1_SplitterMoved(object sender, SplitterEventArgs e)
        {
        }

        public void moveSplit(int to)
        {
        }
        /// <summary>
        /// Returns the current splitter position of the editor and grid panes.
        /// </summary>
        public int SplitDist()
        {
            return splitContainer1.SplitterDistance;
        }
    }
}
