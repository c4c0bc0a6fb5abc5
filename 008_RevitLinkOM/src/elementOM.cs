/*
 * Builds tree nodes that mirror a Revit electrical circuit hierarchy, with each node carrying an
 * XElement whose attributes hold the data exported for that circuit. The constructor creates the
 * XElement first, then picks a path. Spare circuits get their loads recorded, space circuits get
 * only their id, and every other circuit goes through setXAtributesForExport. That method reads
 * loads, wiring and the shared circuit parameters through GetParameter, then optionally fills in
 * served spaces and profile data. Each underscore property reads or writes an attribute of x
 * through setXElementValue and getXElementValue, so x must exist before any setter runs. The
 * static helpers look up, create, write and prune the shared parameters on Revit elements, and the
 * calls that delete or set parameters change the document, so they need an open Revit transaction.
 */
#region Namespaces
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Mechanical;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.ApplicationServices;
using Autodesk.Revit.DB.Analysis;
#endregion

namespace RevitLinkOM
{
    /// <summary>
    /// OM class
    /// </summary>
    class elementOM : TreeNode
    {

        /// <summary>
        /// Original text displayed
        /// </summary>
        public String _init_txt;

        /// <summary>
        /// XML object
        /// </summary>
        public XElement x;

        /// <summary>
        /// EOM Guids
        /// </summary>
        public static Dictionary<string, System.Guid> EOM_PARAM_GUIDS;

        /// <summary>
        /// Revit object
        /// </summary>
        public ElectricalSystem _revit;

        /// <summary>
        /// Return the text
        /// </summary>
        /// <returns>Return the text</returns>
        public override string ToString()
        {
            // Returns the node's current display text rather than the type name, so anything that
            // formats the node as a string shows what the tree shows. Text can differ from
            // _init_txt, which collects suffixes such as " [spare]" without changing Text.
            return this.Text;
        }


        /// <summary>
        /// Is panel
        /// </summary>
        public bool _isPanel
        {
            get
            {
                // Reads as false when there is no XElement or no isPanel attribute. Otherwise the
                // stored text goes through Convert.ToBoolean, which accepts "True"/"False" in any
                // case and throws on any other text.
                return x != null && (x.Attribute("isPanel") != null && (System.Convert.ToBoolean(x.Attribute("isPanel").Value)));
            }
            set
            {
                // bool.ToString stores "True" or "False", which is exactly what the getter's
                // Convert.ToBoolean parses back.
                setXElementValue("isPanel", value.ToString());
            }

        }
        /// <summary>
        /// Electrical circuit description (Txt)
        /// </summary>
        public string _txt
        {
            set
            {
                // The property is write-only: the description is stored under the "txt" attribute
                // and is never read back through this class.
                setXElementValue("txt", value.ToString());
            }
        }


        /// <summary>
        /// OM circuit is Spare
        /// </summary>
        public bool _isSpare
        {
            get
            {
                // There is no guard for a missing attribute here. This works because the
                // constructor always writes isSpare (and isSpace) as "False" before any other code
                // can read them.
                return (System.Convert.ToBoolean(x.Attribute("isSpare").Value));
            }

            set
            {
                setXElementValue("isSpare", value.ToString());
            }
        }

        /// <summary>
        /// OM circuit is Space
        /// </summary>
        public bool _isSpace
        {
            get
            {
                // Relies on the constructor having written isSpace. Only the space-circuit branch
                // of the constructor sets it to "True".
                return (System.Convert.ToBoolean(x.Attribute("isSpace").Value));
            }

            set
            {
                setXElementValue("isSpace", value.ToString());
            }
        }

        /// <summary>
        /// ATS id
        /// </summary>
        public string _EOM_ATS
        {
            get
            {
                // Returns null when the attribute is absent. For non-spare, non-space circuits the
                // export path always writes it, as an empty string when the circuit has no EOM_ATS
                // parameter value.
                return getXElementValue("EOM_ATS");
            }
            set { setXElementValue("EOM_ATS", value); }
        }

        /// <summary>
        /// Level
        /// </summary>
        public string _level
        {
            // Filled during export from the first element of the circuit only (through
            // Util.getLevel), and null for spare and space circuits.
            get { return getXElementValue("level"); }
            set { setXElementValue("level", value); }
        }


        /// <summary>
        /// EOM kind kVA4W...
        /// </summary>
        public string _EOM_Kind
        {
            get
            {
                // Holds "" when neither a parameter value nor a board was found, and "0:0" as the
                // default for single-element board circuits. Later steps in the export, the
                // load_name override and setProfile's distribution test, read this value, so it
                // must be set before them.
                return getXElementValue("EOM_Kind");

            }
            set { setXElementValue("EOM_Kind", value); }
        }


        /// <summary>
        /// EOM type kVA4W...
        /// </summary>
        public string _EOM_EquipmentType
        {
            get
            {
                // Written only when the shared parameter has a non-empty value, so the getter can
                // return null.
                return getXElementValue("EOM_EquipmentType");

            }
            set { setXElementValue("EOM_EquipmentType", value); }
        }


        /// <summary>
        /// EOM kind from external source kVA4W...
        /// </summary>
        public string _EOM_Kind_Source
        {
            // Reads the attribute directly and throws NullReferenceException when it is missing.
            // The export path always writes it, falling back to an empty string, but spare and
            // space nodes never get it.
            get { return x.Attribute("EOM_Kind_Source").Value; }
            set { setXElementValue("EOM_Kind_Source", value); }
        }

        /// <summary>
        /// EOM supplied by source
        /// </summary>
        public bool _EOM_supplied_by_source
        {
            // Even when the stored attribute says true, this reports false unless the node sits
            // exactly one level below a root (see CanHaveMainSupplyParent). The setter stores the
            // value regardless of position.
            get { return CanHaveMainSupplyParent() && x.Attribute("EOM_supplied_by_source") != null && (System.Convert.ToBoolean(x.Attribute("EOM_supplied_by_source").Value)); }
            set { setXElementValue("EOM_supplied_by_source", value.ToString()); }
        }

        /// <summary>
        /// EOM note
        /// </summary>
        public string _EOM_Note
        {
            // Write-only. The value goes to the attribute "EOM_Notes", whose name differs from the
            // property name.
            set { setXElementValue("EOM_Notes", value.ToString()); }
        }


        /// <summary>
        /// True only for a node that has its XElement and whose parent is itself a root of the
        /// tree, i.e. a node at depth one. Roots and deeper nodes return false.
        /// </summary>
        public bool CanHaveMainSupplyParent()
        {
            if (x != null)
            {
                if (this.Parent != null && this.Parent.Parent == null)
                    return true;
            }
            return false;
        }

        /// <summary>
        /// A supply node is a root whose first child reports _EOM_supplied_by_source. Because that
        /// getter also requires depth one, this check holds only for a root's direct first child.
        /// Only Nodes[0] is inspected; later children are ignored.
        /// </summary>
        public bool IsSupplyNode()
        {
            return this.Parent == null && this.Nodes.Count > 0 && ((this.Nodes[0]) as elementOM)._EOM_supplied_by_source;
        }

        /// <summary>
        /// Node Id
        /// </summary>
        public string _id
        {
            get { return x.Attribute("id").Value; }
            set { setXElementValue("id", value); }
        }


        /// <summary>
        /// Compares the exact runtime type, so a subclass of ElectricalSystem would not count.
        /// Callers check _revit for null first, because GetType on null throws.
        /// </summary>
        private bool IsElectricalSystem()
        {
            return _revit.GetType() == typeof(ElectricalSystem);
        }



        /// <summary>
        /// Filled by setSpace as the space names joined with "|", including a trailing separator,
        /// e.g. "Office|Store|".
        /// </summary>
        public string _spaces
        {
            get { return getXElementValue("spaces"); }
            set { setXElementValue("spaces", value); }
        }

        public string _spacesID
        {
            get { return getXElementValue("spacesID"); }
            set { setXElementValue("spacesID", value); }
        }
        /// <summary>
        /// Number of distinct space names found by setSpace, as a decimal string ("0" when none
        /// were found).
        /// </summary>
        public string _spacesNo
        {
            get { return getXElementValue("spacesNo"); }
            set { setXElementValue("spacesNo", value); }
        }
        /// <summary>
        /// Sum of the per-space areas in square metres. Each area is rounded to two decimals before
        /// adding, so the total matches the sum of the listed values.
        /// </summary>
        public string _spacesTotalArea
        {
            get { return getXElementValue("spacesTotalArea"); }
            set { setXElementValue("spacesTotalArea", value); }
        }
        /// <summary>
        /// Per-space areas in square metres, rounded to two decimals and "|"-separated in the same
        /// order as _spaces.
        /// </summary>
        public string _spacesArea
        {
            get { return getXElementValue("spacesArea"); }

            set { setXElementValue("spacesArea", value); }
        }
        public string _space
        {
            get { return getXElementValue("space"); }
            set { setXElementValue("space", value); }
        }
        public string _spaceType
        {
            get { return getXElementValue("spaceType"); }
            set { setXElementValue("spaceType", value); }
        }
        public string _spaceArea
        {
            get { return getXElementValue("spaceArea"); }
            set { setXElementValue("spaceArea", value); }
        }
        public string _spaceLightsWm2
        {
            get { return getXElementValue("spaceLightsWm2"); }
            set { setXElementValue("spaceLightsWm2", value); }
        }
        public string _spacePowerWm2
        {
            get { return getXElementValue("spacePowerWm2"); }
            set { setXElementValue("spacePowerWm2", value); }
        }

        /// <summary>
        /// Count of spaces resolved by setSpaces. The SpaceN_i/SpaceID_i/... attributes use indices
        /// 0 to count-1, and indices above that left over from an earlier call are not removed, so
        /// readers should use this value as the bound.
        /// </summary>
        public string _TotalAssignedSpaces
        {
            get { return getXElementValue("TotalAssignedSpaces"); }
            set { setXElementValue("TotalAssignedSpaces", value); }
        }

        /// <summary>
        /// The Revit element id of the board's family instance, stored as its integer text.
        /// </summary>
        public string _FamilyInstanceId
        {
            get { return getXElementValue("FamilyInstanceId"); }
            set { setXElementValue("FamilyInstanceId", value); }
        }


        /// <summary>
        /// Maximum number of ways for the board, written by setMaxWays ("0" when the instance has
        /// no such parameter).
        /// </summary>
        public string _MaxWays
        {
            get { return getXElementValue("MaxWays"); }
            set { setXElementValue("MaxWays", value); }
        }


        public void MapKindToFamily()
        {
        }

        /// <summary>
        /// Set the MagiCAD parameters
        /// </summary>
        /// <param name="rvt"></param>
        public void setMagiCAD(FamilyInstance rvt)
        {
            // Sets the current thread's culture to en-GB, so that this and any later
            // double-to-string conversion on the thread uses "." as the decimal separator, e.g.
            // 0.85 is written as "0.85". The change persists after the method returns.
            System.Globalization.CultureInfo.CurrentCulture = new System.Globalization.CultureInfo("en-GB");
            // add the MagiCAD Attributes if requested...
            if (App.MagiCADPropertiesEnabled)
            {
                Util.Log("Start elementOM set MagiCAD");
                try
                {
                    // Marks the node as carrying the extra mc_ attributes. Every attribute here is
                    // added only when absent, so a repeated call keeps the first values and never
                    // hits XElement's duplicate-attribute exception.
                    if (x.Attribute("mc") == null) x.Add(new XAttribute("mc", "true"));

                    // Stage index 0 is used when App.MagiCADPropertiesEarlyStage is set and 1
                    // otherwise. It selects which entry of each option's string array decides
                    // whether that parameter is exported.
                    int i_stage = 0; if (!App.MagiCADPropertiesEarlyStage) { i_stage = 1; }
                    if (x.Attribute("mc_stage") == null) x.Add(new XAttribute("mc_stage", i_stage));

                    //initialize mc parameters if needed
                    if (RevitLinkOM.MagiCADUI.MagiCADOptions.enableExternal == null)
                    {
                        // The options table is filled lazily on first use, so that the lookup
                        // below never walks a null dictionary.
                        RevitLinkOM.MagiCADUI.MagiCADOptions.initMagiCadOptions(null);
                    }

                    foreach (RevitLinkOM.MagiCADUI.MagiCADOptions.eom_mc_parameters epar in RevitLinkOM.MagiCADUI.MagiCADOptions.enableExternal.Keys)
                    {
                        // This is a case-sensitive string comparison, so only the exact text
                        // "True" enables a parameter for the selected stage.
                        if (RevitLinkOM.MagiCADUI.MagiCADOptions.enableExternal[epar][i_stage] == "True")
                        {
                            if (epar == RevitLinkOM.MagiCADUI.MagiCADOptions.eom_mc_parameters.Board_W)
                            {
                                try
                                {
                                    // Reads the three per-phase parameters whose GUID keys are the
                                    // enum name plus "_L1", "_L2" and "_L3" (e.g. "Board_W_L1").
                                    // Only the first whitespace-separated token of the formatted
                                    // value is kept, e.g. "1500 W" becomes "1500". If one phase
                                    // throws, the phases already added stay and the remaining ones
                                    // are skipped.
                                    if (x.Attribute("mc_Board_W_L1") == null) x.Add(new XAttribute("mc_Board_W_L1", rvt.get_Parameter(RevitLinkOM.MagiCADUI.MagiCADOptions.Guids[epar + "_L1"]).AsValueString().Split()[0]));
                                    if (x.Attribute("mc_Board_W_L2") == null) x.Add(new XAttribute("mc_Board_W_L2", rvt.get_Parameter(RevitLinkOM.MagiCADUI.MagiCADOptions.Guids[epar + "_L2"]).AsValueString().Split()[0]));
                                    if (x.Attribute("mc_Board_W_L3") == null) x.Add(new XAttribute("mc_Board_W_L3", rvt.get_Parameter(RevitLinkOM.MagiCADUI.MagiCADOptions.Guids[epar + "_L3"]).AsValueString().Split()[0]));
                                }
                                catch (Exception)
                                {
                                }
                            }
                            else if (epar == RevitLinkOM.MagiCADUI.MagiCADOptions.eom_mc_parameters.Board_PowerFactor)
                            {
                                try
                                {
                                    // `epar + ""` turns the enum value into its name for the GUID
                                    // lookup. The raw double is stored under the en-GB culture set
                                    // above, so 0.9 is written as "0.9".
                                    if (x.Attribute("mc_Board_pf") == null) x.Add(new XAttribute("mc_Board_pf", rvt.get_Parameter(RevitLinkOM.MagiCADUI.MagiCADOptions.Guids[epar + ""]).AsDouble().ToString()));
                                }
                                catch (Exception)
                                {
                                }
                            }
                            else if (epar == RevitLinkOM.MagiCADUI.MagiCADOptions.eom_mc_parameters.Board_DiversityFactor)
                            {
                                try
                                {
                                    // Same pattern as the power factor: the GUID is keyed by the
                                    // enum name and only added when absent. A failure leaves this
                                    // attribute out without affecting the others.
                                    if (x.Attribute("mc_Board_df") == null) x.Add(new XAttribute("mc_Board_df", rvt.get_Parameter(RevitLinkOM.MagiCADUI.MagiCADOptions.Guids[epar + ""]).AsDouble().ToString()));
                                }
                                catch (Exception)
                                {
                                }
                            }
                            else if (epar == RevitLinkOM.MagiCADUI.MagiCADOptions.eom_mc_parameters.Board_SpareLoadPercentage)
                            {
                                try
                                {
                                    // Same pattern for the spare load percentage. Each option has
                                    // its own try block, so one missing parameter does not stop
                                    // the loop.
                                    if (x.Attribute("mc_Board_sp") == null) x.Add(new XAttribute("mc_Board_sp", rvt.get_Parameter(RevitLinkOM.MagiCADUI.MagiCADOptions.Guids[epar + ""]).AsDouble().ToString()));
                                }
                                catch (Exception)
                                {
                                }
                            }

                        }
                    }
                }
                catch (Exception ex)
                {
                    // Catches anything thrown outside the per-parameter try blocks, such as a null
                    // x or a failing option initialisation; the node keeps whatever attributes
                    // were added before the failure.
                    Util.Log("**** Error set MagiCAD: " + ex.Message);
                }
            }
        }





        /// <summary>
        /// Set the Max number of ways for the board
        /// </summary>
        /// <param name="rvt"></param>
        public void setMaxWays(FamilyInstance rvt)
        {
            // Reads the built-in maximum pole breakers parameter of the board instance and stores
            // it as _MaxWays.
            Util.Log("Start elementOM set Max Ways");
            try
            {
                int no = 0;
                // When the instance has no such parameter, the count stays 0 and "0" is stored.
                Parameter p = rvt.get_Parameter(BuiltInParameter.RBS_ELEC_MAX_POLE_BREAKERS);
                if (p != null)
                {
                    String pv = p.AsValueString();
                    // If the formatted value is not a plain integer, int.Parse throws before the
                    // assignment below, so _MaxWays keeps any earlier value and only the log
                    // records the failure.
                    no = int.Parse(pv);
                }
                _MaxWays = no.ToString();
            }
            catch (Exception ex)
            {
                Util.Log("**** Error set Max Ways: " + ex.Message);
            }
        }

        /// <summary>
        /// Set the family instance is for the board/panel
        /// </summary>
        /// <param name="rvt"></param>
        public void setFamilyInstanceId(FamilyInstance rvt)
        {
            Util.Log("Start elementOM set FamilyInstanceId");
            try
            {
                // Stores the integer id of the instance. A null instance throws here and is only
                // logged.
                _FamilyInstanceId = rvt.Id.IntegerValue.ToString();
            }
            catch (Exception ex)
            {
                Util.Log("**** Error assigned FamilyInstanceId: " + ex.Message);
            }
        }



        /// <summary>
        /// Set spaces fields
        /// </summary>
        /// <param name="rvt"></param>
        public void setSpaces(FamilyInstance rvt)
        {
            Util.Log("Start elementOM set assigned spaces");
            try
            {
                if (rvt != null)
                {
                    // Reads the EOM_Spaces shared parameter of the equipment instance. It is
                    // expected to hold element ids in braces, e.g. "{1201,1305}".
                    string spaces = GetParameter(rvt, "EOM_Spaces", BuiltInCategory.OST_ElectricalEquipment, BuiltInParameterGroup.PG_ELECTRICAL_ENGINEERING);
                    if (spaces != null)
                    {
                        // Text that is not wrapped in braces is ignored and no space attributes
                        // are written.
                        if (spaces.StartsWith("{") && spaces.EndsWith("}"))
                        {
                            // we have space Ids
                            List<Space> spacesAssigned = new List<Space>();
                            // Removes every brace and splits on commas, so "{1201,1305}" yields
                            // "1201" and "1305". Spaces around a number are accepted by int.Parse.
                            string[] ss = spaces.Replace("}", "").Replace("{", "").Split(',');
                            foreach (string s in ss)
                            {
                                // Any token that is not an integer, including the empty token
                                // produced by "{}", throws and is caught below. In that case
                                // nothing is written, not even _TotalAssignedSpaces.
                                ElementId idspace = new ElementId(int.Parse(s));
                                if (idspace != null)
                                {
                                    Element elemspace = rvt.Document.GetElement(idspace);
                                    // Ids that resolve to something other than a Space are
                                    // silently skipped, so the count can be lower than the number
                                    // of ids listed.
                                    Space spaceObj = elemspace as Space;
                                    if (spaceObj != null)
                                    {
                                        spacesAssigned.Add(spaceObj);
                                    }
                                }
                            }
                            _TotalAssignedSpaces = spacesAssigned.Count.ToString();
                            for (int i = 0; i < spacesAssigned.Count; i++)
                            {
                                // For each resolved space i, this writes its name, its element id,
                                // its level name (empty when there is no level), its area and,
                                // when it has an HVAC load space type, the type name and the
                                // lighting and power densities.
                                setXElementValue("SpaceN_" + i.ToString(), spacesAssigned[i].Name);
                                setXElementValue("SpaceID_" + i.ToString(), spacesAssigned[i].Id.ToString());
                                if (spacesAssigned[i].Level != null)
                                    setXElementValue("SpaceF_" + i.ToString(), spacesAssigned[i].Level.Name);
                                else
                                    setXElementValue("SpaceF_" + i.ToString(), "");
                                // Area is converted from Revit's internal square feet to square
                                // metres and rounded to a whole number, e.g. 215.28 ft² × 0.092903
                                // ≈ 20.0 becomes "20".
                                setXElementValue("SpaceA_" + i.ToString(), Math.Round(spacesAssigned[i].Area * 0.092903).ToString());
                                HVACLoadSpaceType spaceST = rvt.Document.GetElement(spacesAssigned[i].SpaceTypeId) as HVACLoadSpaceType;
                                if (spaceST != null)
                                {
                                    setXElementValue("SpaceT_" + i.ToString(), spaceST.SpaceTypeName);
                                    // The densities are rounded to two decimals as returned by the
                                    // API, with no unit conversion.
                                    setXElementValue("SpaceL_" + i.ToString(), Math.Round(spaceST.LightingLoadDensity, 2).ToString());
                                    setXElementValue("SpaceP_" + i.ToString(), Math.Round(spaceST.PowerLoadDensity, 2).ToString());
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Util.Log("**** Error assigned spaces: " + ex.Message);
            }
        }

        /// <summary>
        /// Set space field
        /// </summary>
        private void setSpace()
        {
            try
            {
                // Parallel lists are kept in step: the index of a space name in fSpaceName matches
                // its area and id in the other two lists.
                List<string> fSpaceName = new List<string>();
                List<double> fSpaceArea = new List<double>();
                List<string> fID = new List<string>();

                Util.Log("Start elementOM set space");
                // When the circuit has no base equipment or that equipment has no location, the
                // lists stay empty and the fields below become "", "0", "" and "0".
                if (_revit.BaseEquipment != null && _revit.BaseEquipment.Location != null)
                {
                    foreach (Element circElem in _revit.Elements)
                    {
                        // Elements without a point location, such as line-based ones, are not
                        // placed in any space.
                        LocationPoint locationPoint = circElem.Location as LocationPoint;
                        if (locationPoint != null)
                        {
                            //set space
                            Space space = _revit.Document.GetSpaceAtPoint(locationPoint.Point);
                            // Spaces are de-duplicated by name, and the first occurrence wins. Two
                            // distinct spaces sharing a name count once.
                            if (space != null && space.Name != null && space.Name != "" && !fSpaceName.Contains(space.Name))
                            {
                                fSpaceName.Add(space.Name);
                                fSpaceArea.Add(space.Area);
                                fID.Add(space.Id.IntegerValue.ToString());
                            }
                            else
                            {
                                // no space
                            }
                        }
                    }
                }
                // The string is reset before appending, so a repeated call does not accumulate
                // names from a previous run.
                _spaces = "";
                _spacesNo = fSpaceName.Count.ToString();
                foreach (string s in fSpaceName)
                {
                    _spaces += s + "|";
                }
                _spacesArea = "";
                double fTotal = 0;
                foreach (double d in fSpaceArea)
                {
                    // Divides square feet by 10.7639111056 to get square metres, e.g. 215.278 ft²
                    // becomes 20.0 m².
                    fTotal += Math.Round(d / (10.7639111056), 2);
                    _spacesArea += Math.Round(d / 10.7639111056, 2) + "|";
                }
                _spacesTotalArea = fTotal.ToString();
            }
            catch (Exception ex)
            {
                Util.Log("****** Error: Exception setting spaces: " + ex.Message);
            }
        }

        /// <summary>
        /// Create the node for an electrical system
        /// </summary>
        /// <param name="txt"></param>
        /// <param name="id"></param>
        /// <param name="revitElement"></param>
        public elementOM(String txt, String id, ElectricalSystem revitElement)
        {
            // The log line uses the Revit id when available. Logging happens before any state is
            // set, so a failure later in construction can still be traced to this node.
            if (revitElement != null)
            {
                Util.Log("Start elementOM creation ==> RevitID: " + revitElement.Id.IntegerValue.ToString() + " txt: " + txt + " ID: " + id);
            }
            else
            {
                Util.Log("Start elementOM creation ==> RevitID: null  txt: " + txt + " ID: " + id);
            }
            // The XElement must exist before any property setter runs, because each setter writes
            // an attribute into it.
            this.x = new XElement("elementOM");
            this._revit = revitElement;
            // The id is written as the first attribute, followed by isSpare and isSpace as
            // "False". This guarantees the unguarded getters of those two flags can always read a
            // value.
            this._id = id;
            this._init_txt = txt;
            this.Text = txt;
            _isSpare = false;
            _isSpace = false;
            // A spare circuit keeps its rating and apparent loads and currents (total and per
            // phase), but not its true loads, length or wiring, and _EOM_Kind and _EOM_ATS are
            // blanked.
            if (revitElement != null && revitElement.CircuitType == CircuitType.Spare)
            {
                _init_txt += " [spare]";
                _isSpare = true;
                _EOM_Kind = "";
                _EOM_ATS = "";
                // These use x.Add directly, which is safe because none of these attribute names
                // has been written yet at this point.
                x.Add(new XAttribute("rvt_id", this._revit.Id.IntegerValue.ToString()));
                x.Add(new XAttribute("apparent_load", this._revit.ApparentLoad));
                x.Add(new XAttribute("apparent_load_a", this._revit.ApparentLoadPhaseA));
                x.Add(new XAttribute("apparent_load_b", this._revit.ApparentLoadPhaseB));
                x.Add(new XAttribute("apparent_load_c", this._revit.ApparentLoadPhaseC));
                x.Add(new XAttribute("apparent_current", this._revit.ApparentCurrent));
                x.Add(new XAttribute("apparent_current_a", this._revit.ApparentCurrentPhaseA));
                x.Add(new XAttribute("apparent_current_b", this._revit.ApparentCurrentPhaseB));
                x.Add(new XAttribute("apparent_current_c", this._revit.ApparentCurrentPhaseC));
                x.Add(new XAttribute("rating", this._revit.Rating));
                _EOM_Kind = "";
            }
            else if (revitElement != null && revitElement.CircuitType == CircuitType.Space)
            {
                // A space circuit records only its Revit id, with blank kind and ATS values.
                _init_txt += " [space]";
                _isSpace = true;
                _EOM_Kind = "";
                _EOM_ATS = "";
                x.Add(new XAttribute("rvt_id", this._revit.Id.IntegerValue.ToString()));
            }
            else
            {
                // Every other circuit, including one with a null Revit element, goes through the
                // full export. With a null element that method adds nothing.
                setXAtributesForExport();
            }
        }


        /// <summary>
        /// Get electrical fixture family part type
        /// </summary>
        /// <param name="familyInstance">Family Instance element</param>
        /// <returns></returns>
        public static PartType GetFamilyPartType(FamilyInstance familyInstance)
        {
            // Reads the family's built-in part type parameter and casts its integer value to
            // PartType. It returns (PartType)(-1), which is outside the named values, when the
            // instance or its family is missing.
            if (familyInstance != null)
            {
                var family = familyInstance?.Symbol?.Family;
                if (family != null)
                {
                    var familyPartTypeParameter = family.get_Parameter(BuiltInParameter.FAMILY_CONTENT_PART_TYPE);
                    int familyPartTypeValue = familyPartTypeParameter.AsInteger();
                    return (PartType)familyPartTypeValue;
                }
            }
            return (PartType)(-1);
        }
        /// <summary>
        /// Check if the electrical system is a board
        /// </summary>
        /// <param name="e"></param>
        /// <returns></returns>
        public static bool IsBoard(ElectricalSystem e)
        {
            // Decides whether a circuit feeds a board from its elements alone. Only a circuit with
            // exactly one element can return true; an empty circuit returns false, and the second
            // element forces false and ends the loop.
            bool ret = false;
            int i = 0;

            foreach (Element elems in e.Elements)
            {
                i++;
                PartType partType = PartType.Normal;
                try
                {
                    // A failing part-type lookup is ignored and the element is then treated as
                    // PartType.Normal.
                    partType = Util.GetFamilyPartType(elems as FamilyInstance);
                }
                catch
                {
                }
                // An equipment switch is never a board, whatever its category.
                if (partType == PartType.EquipmentSwitch)
                {
                    ret = false;
                }
                else
                {
                    // A panel board or other panel is a board. Any other part type counts as a
                    // board unless its category name contains "Fixtures" or equals "Mechanical
                    // Equipment", and these are display-name string comparisons.
                    if (partType == PartType.PanelBoard || partType == PartType.OtherPanel) ret = true;
                    else if (!(elems.Category.Name.Contains("Fixtures") || elems.Category.Name == "Mechanical Equipment")) ret = true;
                }
                // Once a second element is seen, the result is forced to false whatever the first
                // element was.
                if (i > 1)
                {
                    ret = false;
                    break;
                }
            }
            return ret;
        }

        /// <summary>
        /// Add the export attributes of the electrical system
        /// </summary>
        public void setXAtributesForExport()
        {
            // Adds the Revit circuit data to x as attributes. The outer try ensures any remaining
            // exception is only logged, leaving the node with whatever attributes were already
            // added.
            try {
            if (_revit != null)
            {
                // Only an object whose exact type is ElectricalSystem is exported; anything else
                // leaves x with just the constructor's attributes.
                if (IsElectricalSystem())
                {
                    x.Add(new XAttribute("rvt_id", this._revit.Id.IntegerValue.ToString()));

                    //feet to metres
                    x.Add(new XAttribute("length", this._revit.Length * 0.3048));

                    // Load values are read together. If any getter throws, the catch below writes
                    // zeros for the loads and currents, "1" for the power factor and "0" for the
                    // rating, and flags Util.eom_errors.
                    try
                    {
                        x.Add(new XAttribute("true_load", this._revit.TrueLoad));
                        x.Add(new XAttribute("true_load_a", this._revit.TrueLoadPhaseA));
                        x.Add(new XAttribute("true_load_b", this._revit.TrueLoadPhaseB));
                        x.Add(new XAttribute("true_load_c", this._revit.TrueLoadPhaseC));
                        x.Add(new XAttribute("apparent_load", this._revit.ApparentLoad));
                        x.Add(new XAttribute("apparent_load_a", this._revit.ApparentLoadPhaseA));
                        x.Add(new XAttribute("apparent_load_b", this._revit.ApparentLoadPhaseB));
                        x.Add(new XAttribute("apparent_load_c", this._revit.ApparentLoadPhaseC));
                        x.Add(new XAttribute("apparent_current", this._revit.ApparentCurrent));
                        x.Add(new XAttribute("apparent_current_a", this._revit.ApparentCurrentPhaseA));
                        x.Add(new XAttribute("apparent_current_b", this._revit.ApparentCurrentPhaseB));
                        x.Add(new XAttribute("apparent_current_c", this._revit.ApparentCurrentPhaseC));
                        // The power factor is recorded only on this full export path; spare
                        // circuits do not get it.
                        x.Add(new XAttribute("pf", this._revit.PowerFactor));
                        x.Add(new XAttribute("rating", this._revit.Rating));

                        //add the MagiCAD Attributes if requested...
                        if (App.MagiCADPropertiesEnabled)
                        {
                            // Mirrors setMagiCAD for circuits. The options table is not
                            // initialised here, so it must already be filled, and any exception in
                            // this block ends in the catch below, which overwrites the loads with
                            // zeros.
                            if (x.Attribute("mc") == null) x.Add(new XAttribute("mc", "true"));
                            // Stage 0 when early-stage properties are enabled, otherwise 1,
                            // matching setMagiCAD's choice.
                            int i_stage = 0;
                            if (App.MagiCADPropertiesEarlyStage) { i_stage = 0; }
                            else { i_stage = 1; }
                            if (x.Attribute("mc_stage") == null) x.Add(new XAttribute("mc_stage", i_stage));
                            foreach (RevitLinkOM.MagiCADUI.MagiCADOptions.eom_mc_parameters epar in RevitLinkOM.MagiCADUI.MagiCADOptions.enableExternal.Keys)
                            {
                                if (RevitLinkOM.MagiCADUI.MagiCADOptions.enableExternal[epar][i_stage] == "True")
                                {
                                    try
                                    {
                                        if (epar == RevitLinkOM.MagiCADUI.MagiCADOptions.eom_mc_parameters.CableCircuit_SubMainLength)
                                        {
                                            // Keeps only the numeric token of the formatted
                                            // length, e.g. "12.5 m" becomes "12.5". Each length is
                                            // added only when absent, and a failure skips just
                                            // that parameter.
                                            if (x.Attribute("mc_SubMainLength") == null) x.Add(new XAttribute("mc_SubMainLength", _revit.get_Parameter(RevitLinkOM.MagiCADUI.MagiCADOptions.Guids[epar + ""]).AsValueString().Split()[0]));
                                        }
                                        else if (epar == RevitLinkOM.MagiCADUI.MagiCADOptions.eom_mc_parameters.CableCircuit_LoadLength)
                                        {
                                            if (x.Attribute("mc_LoadLength") == null) x.Add(new XAttribute("mc_LoadLength", _revit.get_Parameter(RevitLinkOM.MagiCADUI.MagiCADOptions.Guids[epar + ""]).AsValueString().Split()[0]));
                                        }
                                    }
                                    catch (Exception)
                                    {
                                    }
                                }
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // Sets the shared error flag so the caller can report that default values
                        // were used.
                        Util.eom_errors = true;
                        Util.Log("****** Error setting eom load attributes: (zero will be used to continue...). Revit error message: " + ex.Message);
                        // setXElementValue is used instead of x.Add because some of these
                        // attributes may already have been added before the failure, and adding a
                        // duplicate attribute name to an XElement throws.
                        setXElementValue("true_load", "0");
                        setXElementValue("true_load_a", "0");
                        setXElementValue("true_load_b", "0");
                        setXElementValue("true_load_c", "0");
                        setXElementValue("apparent_load", "0");
                        setXElementValue("apparent_load_a", "0");
                        setXElementValue("apparent_load_b", "0");
                        setXElementValue("apparent_load_c", "0");
                        setXElementValue("apparent_current", "0");
                        setXElementValue("apparent_current_a", "0");
                        setXElementValue("apparent_current_b", "0");
                        setXElementValue("apparent_current_c", "0");
                        setXElementValue("pf", "1");
                        setXElementValue("rating", "0");
                    }

                    // "num" is the number of elements on the circuit, as text.
                    x.Add(new XAttribute("num", this._revit.Elements.Size.ToString()));
                    x.Add(new XAttribute("system_type", this._revit.SystemType));

                    x.Add(new XAttribute("load_class", this._revit.LoadClassifications));
                    x.Add(new XAttribute("load_name", this._revit.LoadName));

                    // The load name and classification are appended to _init_txt, e.g. "
                    // [Lights|Lighting]", but Text is not changed.
                    if (this._revit.LoadName != null && this._revit.LoadClassifications != null)
                        _init_txt += " [" + this._revit.LoadName + "|" + this._revit.LoadClassifications + "]";
                    // Without a wire type no wiring attributes are written. When reading the
                    // wiring fails, fixed fallback texts are stored and the error flag is raised.
                    if (this._revit.WireType != null)
                    {

                        try
                        {
                            x.Add(new XAttribute("wire_size", this._revit.WireSizeString));
                            x.Add(new XAttribute("wire_name", this._revit.WireType.Name));
                        }
                        catch (Exception ex)
                        {

                            Util.eom_errors = true;
                            Util.Log("****** Error setting eom wiring attributes (3Ph cable will be used to continue...). Revit error message: " + ex.Message);
                            x.Add(new XAttribute("wire_size", "3-#1mm, 1-#1mm, 1-#2.5mm"));
                            x.Add(new XAttribute("wire_name", "LSF Singles"));
                        }
                    }
                    // Each shared value below is looked up through GetParameter. A null result
                    // (parameter absent or not resolvable) becomes an empty string, so the
                    // attribute always exists.
                    string _ats = GetParameter(_revit, "EOM_ATS", BuiltInCategory.OST_ElectricalCircuit, BuiltInParameterGroup.PG_ELECTRICAL);
                    if (_ats != null)
                    {
                        _EOM_ATS = _ats;
                    }
                    else
                    {
                        _EOM_ATS = "";
                    }

                    // Takes the level from the first element only and then stops. A circuit with
                    // no elements leaves _level unset.
                    foreach (Element elems in _revit.Elements)
                    {
                        _level = Util.getLevel(elems as FamilyInstance);
                        break;
                    }
                    // A parameter value always wins. Without one, a single-element board circuit
                    // gets the default "0:0" and every other circuit gets "".
                    string _kind = GetParameter(_revit, "EOM_Kind", BuiltInCategory.OST_ElectricalCircuit, BuiltInParameterGroup.PG_ELECTRICAL);
                    if (_kind != null)
                    {
                        _EOM_Kind = _kind;
                    }
                    else
                    {
                        _EOM_Kind = "";
                        if (IsBoard(_revit))
                        {
                            _EOM_Kind = "0:0";
                        }
                    }
                    // For kinds starting with "0:", the load name is replaced with the name of the
                    // first element, unless its category name contains "Fixtures" or is
                    // "Mechanical Fixtures". Only the first element is examined.
                    if (_EOM_Kind != null && _EOM_Kind.StartsWith("0:"))
                    {
                        ElementSet es = _revit.Elements;
                        foreach (Element e in es)
                        {
                            if (!(e.Category.Name.Contains("Fixtures") || e.Category.Name == "Mechanical Fixtures"))
                            {
                                // The load_name attribute was added above, so it can be assigned
                                // directly here.
                                x.Attribute("load_name").Value = e.Name;
                            }
                            break;
                        }
                    }
                    string _kindSource = GetParameter(_revit, "EOM_Kind_Source", BuiltInCategory.OST_ElectricalCircuit, BuiltInParameterGroup.PG_ELECTRICAL);
                    if (_kindSource != null)
                    {
                        _EOM_Kind_Source = _kindSource;
                    }
                    else
                    {
                        _EOM_Kind_Source = "";
                    }
                    // Any text that Convert.ToBoolean cannot parse, e.g. "yes", is stored as false
                    // instead of failing the export.
                    string _ss = GetParameter(_revit, "EOM_supplied_by_source", BuiltInCategory.OST_ElectricalCircuit, BuiltInParameterGroup.PG_ELECTRICAL);
                    if (_ss != null)
                    {
                        try
                        {
                            _EOM_supplied_by_source = System.Convert.ToBoolean(_ss);
                        }
                        catch (Exception)
                        {
                            _EOM_supplied_by_source = false;
                        }
                    }
                    else
                    {
                        _EOM_supplied_by_source = false;
                    }

                    // The parameter is read under the name "[eom] Notes" and stored through
                    // _EOM_Note under "EOM_Notes". An empty or missing value writes nothing.
                    string _notes = GetParameter(_revit, "[eom] Notes", BuiltInCategory.OST_ElectricalCircuit, BuiltInParameterGroup.PG_ELECTRICAL);
                    if (_notes != null && _notes.Length > 0)
                    {
                        try
                        {
                            _EOM_Note = _notes;
                        }
                        catch (Exception)
                        {
                        }
                    }

                    // Only a non-empty equipment type is stored, so nodes without one have no such
                    // attribute.
                    string _equip_type = GetParameter(_revit, "EOM_EquipmentType", BuiltInCategory.OST_ElectricalCircuit, BuiltInParameterGroup.PG_ELECTRICAL);
                    if (_equip_type != null && _equip_type.Length > 0)
                    {
                        try
                        {
                            _EOM_EquipmentType = _equip_type;
                        }
                        catch (Exception)
                        {
                        }
                    }

                    // Space collection runs only when enabled in App, after the load attributes
                    // exist.
                    if (App.IncludeCircuitSpaces)
                    {
                        setSpace();
                    }

                    // The profile runs last because it reads _EOM_Kind and _isPanel, which must
                    // already be set. An exception it throws is caught and logged by the outer
                    // catch.
                    if (App.UseEOMProfiles && App.selectedProfile != null)
                    {
                        setProfile();
                    }

                }
            }
            }
            catch (Exception e) {
                Util.Log("**ERROR: Adding Eom Attributes for Revit Electrical System, Message: " + e.Message);
            }

        }


        private void setProfile()
        {

            // The node counts as distribution when flagged as a panel or when its kind is the
            // board default "0:0". Profile entries carry the opposite flag in their FC attribute.
            bool isDistr = (_isPanel || _EOM_Kind == "0:0");
            // Three or more poles map to phase 3, and one or two poles map to phase 1. For
            // example, PolesNumber 2 gives phase "1".
            int phase = _revit.PolesNumber;
            if (phase > 2) phase = 3; else phase = 1;

            // Each circuit element is cast to FamilyInstance, and an element of another type
            // throws. The outer export catch then logs it.
            foreach (FamilyInstance fi in _revit.Elements)
            {
                // Builds the match key as "family (type)_poles" in lower case, e.g. "fitting (type
                // a)_1" for a single-pole circuit.
                string famname = (fi.Symbol.FamilyName + " (" + fi.Symbol.Name + ")_" + _revit.PolesNumber.ToString()).ToLower();
                // Profile groups are matched on FC equal to "True" or "False" (bool.ToString of
                // !isDistr) and on Phase equal to "1" or "3". Both comparisons are case-sensitive.
                foreach (XElement e in App.selectedProfile.Elements())
                {
                    //must check Phase and FC also
                    if (e.Attribute("FC").Value == (!isDistr).ToString() && e.Attribute("Phase").Value == phase.ToString())
                    {
                        //lookup the family exact match
                        foreach (XElement ee in e.Elements())
                        {
                            // The family name is compared case-insensitively against the key.
                            if (ee.Attribute("Family").Value.ToLower() == famname.ToLower())
                            {
                                foreach (XAttribute xa in ee.Attributes())
                                {
                                    // Copies every attribute of the matching entry with a "prof_"
                                    // prefix, including its Family attribute. x.Add throws if a
                                    // prof_ attribute already exists, so this is meant to run once
                                    // per node.
                                    x.Add(new XAttribute("prof_" + xa.Name.LocalName, xa.Value));
                                }

                                // The first match across all elements and groups wins, and later
                                // elements are not examined.
                                return;
                            }
                        }
                    }
                }
            }

        }


        /// <summary>
        /// Adds the attribute when missing and overwrites it otherwise, so every property setter
        /// can be called any number of times without XElement's duplicate-name exception.
        /// </summary>
        private void setXElementValue(string arg, string value)
        {
            if (x.Attribute(arg) == null) x.Add(new XAttribute(arg, value));
            else x.Attribute(arg).Value = value;
        }

        /// <summary>
        /// Returns null when the attribute is missing, which the string properties pass straight to
        /// their callers.
        /// </summary>
        private string getXElementValue(string arg)
        {
            if (x.Attribute(arg) == null) return null;
            else return x.Attribute(arg).Value;
        }

        /// <summary>
        /// Init the shared paramemters GUIDs
        /// </summary>
        public static void initParams()
        {
            // Builds the name-to-GUID map once, on first use. Every later call finds it non-null
            // and returns at once.
            if (EOM_PARAM_GUIDS == null)
            {
                // Keys are the exact shared parameter names used by GetParameter and
                // SetParameters, so a name must match its key character for character to use the
                // direct GUID lookup.
                EOM_PARAM_GUIDS = new Dictionary<string, Guid>
                {
                    { "EOM_Kind", new Guid("1ed7f869-5de3-4a12-8beb-78684126f575") },
                    { "EOM_EquipmentType", new Guid("e250a83b-8dbd-4435-ba3a-9f8eb31dba32") },
                    { "EOM_Spaces", new Guid("61771e40-3070-4f17-848a-ae79724725d1") },
                    { "EOM_ATS", new Guid("e70d74d4-32c2-42e4-babe-0859a05d746a") },
                    { "EOM_Kind_Source", new Guid("54f8b413-d796-4eee-8b8c-1453bf2fd335") },
                    { "EOM_supplied_by_source", new Guid("6c629974-e37e-474c-b739-65a7064abb78") },
                    { "[eom] Notes", new Guid("00291511-6606-4251-8e37-919a0c9ee62b") },
                    { "[eom] Equipment type", new Guid("5ab0cbfd-5ace-4bc2-a4a9-d9d4ad515cf7") },
                    { "[eom] Prefix-Description", new Guid("5eff209f-e156-48ea-8a67-cea6f75624b6")},
                    { "[eom] Prefix", new Guid("75e0db09-ffed-4abd-b17d-676ab4b1c242")},
                    { "[eom] Description", new Guid("4b9c78cc-1a7c-4d18-ab94-32cff64be9cf")},
                    { "[eom] Cable ID", new Guid("f3daa3e6-6231-4303-a4b5-675c7176c1ac")},
                    { "[eom] Supply from", new Guid("3608d0d3-bd93-4d8f-b84f-f7673cd8c406")},
                    { "[eom] Way", new Guid("50ceb032-2433-45f9-a536-8812098adc14")},
                    { "[eom] Voltage", new Guid("e15b9abb-bef0-41c3-a709-b6eda3c67c9e")},
                    { "[eom] Circuit type", new Guid("af37dfa5-6e23-4beb-925d-1f2c71a0b27a")},
                    { "[eom] Installation points", new Guid("68cab9c6-619d-456f-88ee-a3fb3c46e775")},
                    { "[eom] Diversity factor", new Guid("a620b5c8-4710-4efd-af1e-9b01fb3696ff")},
                    { "[eom] Power factor L1", new Guid("911d3a5f-8fda-4668-97f5-44f65a3c65a2")},
                    { "[eom] Power factor L2", new Guid("704a14a1-fde8-4fce-8ef1-9b69a8123661")},
                    { "[eom] Power factor L3", new Guid("4ba64924-f6ea-4892-bd45-465284aad563")},
                    { "[eom] Harmonics - L1 (%)", new Guid("e1ecace0-d1d6-421c-be0b-85c44b3159cf")},
                    { "[eom] Harmonics - L2 (%)", new Guid("3a24fa15-8eae-46be-9c92-8a8d9eadff2b")},
                    { "[eom] Harmonics - L3 (%)", new Guid("abc1d56f-bcf8-462c-bab5-ca8abe004595")},
                    { "[eom] Diversity factor - L1", new Guid("fa5dccd4-1378-4f69-af07-e35cf6a13ee6")},
                    { "[eom] Diversity factor - L2", new Guid("0a01419b-9de4-43fa-86ef-0ddd4d7c0742")},
                    { "[eom] Diversity factor - L3", new Guid("a201c46c-5860-4174-8593-f9b5b10e1b26")},
                    { "[eom] Spare load (%)", new Guid("a4133800-b7aa-4c47-99d9-bf34f0f1f525")},
                    { "[eom] kVA L1", new Guid("c04932a1-f6f0-4b4f-840c-5b9c5893708f")},
                    { "[eom] kVA L2", new Guid("4db43ba0-d343-4d20-ac1f-afb8ec85bf41")},
                    { "[eom] kVA L3", new Guid("5fcd8c43-6256-4743-bda9-87af68a33636")},
                    { "[eom] kVA Total", new Guid("a6ee95d5-a408-4d05-b882-ecc8e6bb9a43")},
                    { "[eom] kW L1", new Guid("dd47e28d-c3bc-4942-a8b1-022e1521698a")},
                    { "[eom] kW L2", new Guid("001d183c-1503-4273-938f-e06e1e11835b")},
                    { "[eom] kW L3", new Guid("feb49ceb-3d62-476b-8248-fabc91823324")},
                    { "[eom] kW Total", new Guid("b96583bc-05db-4dc5-a864-c01b5b9e1fc6")},
                    { "[eom] kVAr L1", new Guid("73bdd647-7b48-4724-ac36-c013bcc4f484")},
                    { "[eom] kVAr L2", new Guid("9a07118d-5615-41c4-958f-713fa3f9738e")},
                    { "[eom] kVAr L3", new Guid("5b470cda-8391-4c95-9b27-3d2099ab1232")},
                    { "[eom] kVAr Total", new Guid("4dc569d6-3baf-4efd-93b0-c8aac4097768")},
                    { "[eom] Voltage drop from source L1 (%)", new Guid("e0601af4-3506-4268-ad3d-f26d359d6a84")},
                    { "[eom] Voltage drop from source L2 (%)", new Guid("7e57830b-9dd7-48fa-a59d-28c612819820")},
                    { "[eom] Voltage drop from source L3 (%)", new Guid("05a58fe0-fc67-491a-a6d0-2ba23b916f91")},
                    { "[eom] Voltage drop within circuit L1 (%)", new Guid("7873ea56-3f43-49c3-a0e3-a8aa000a2586")},
                    { "[eom] Voltage drop within circuit L2 (%)", new Guid("5d264b24-57b4-40df-939c-bcfbe7db6c2d")},
                    { "[eom] Voltage drop within circuit L3 (%)", new Guid("f540d060-df43-4723-833e-a81f0307f50c")},
                    { "[eom] Voltage drop Total L1 (%)", new Guid("7204350e-2014-4553-8d9e-8c087dcb3a57")},
                    { "[eom] Voltage drop Total L2 (%)", new Guid("3eaf3e53-a2c0-43cf-95a0-248bfe45972f")},
                    { "[eom] Voltage drop Total L3 (%)", new Guid("db96a04b-7d46-4bff-b9e0-965719e9766d")},
                    { "[eom] Voltage drop limit", new Guid("349f31fc-d25f-4fbe-808e-bfa3dfc4357f")},
                    { "[eom] Wiring arrangment", new Guid("d21d4c7c-7c7f-401f-8ad2-dff9af9ad5b1")},
                    { "[eom] Cable type", new Guid("8faef305-b949-4b2c-841f-d1824ec70f56")},
                    { "[eom] Cable makeup", new Guid("8914118d-cf9c-4397-84b8-c228e19bf9c7")},
                    { "[eom] Cable description", new Guid("9ef46a64-9ec0-43f0-8ed3-340d74519fdd")},
                    { "[eom] Cable settings", new Guid("ac306f0e-faa6-4c6c-8977-b22a0d17ca99")},
                    { "[eom] Cable length (m)", new Guid("b056dd39-c2a2-483c-aed7-e464712b67d6")},
                    { "[eom] Cable temperature (°C)", new Guid("bf0e720b-c6de-4806-b72c-6f9f701532ca")},
                    { "[eom] Cable table", new Guid("ccae299a-9fa0-4422-9660-89c611a4d1b1")},
                    { "[eom] Installation method - Reference", new Guid("87528375-7457-4fd3-ae47-91eaacddf902")},
                    { "[eom] Installation method settings", new Guid("29eac1a3-5618-4935-82e3-02b99fe44550")},
                    { "[eom] Installation method", new Guid("f769971e-d938-4bc1-b4ae-36c0fe1bb51e")},
                    { "[eom] Installation method reference", new Guid("c7e5a82e-e481-4558-b3bc-512dcb88b217")},
                    { "[eom] CPC Installation", new Guid("4a7ebf55-4138-4dc0-b35f-a9ebd681ec95")},
                    { "[eom] CPC total csa (mm²)", new Guid("4512f98f-68e7-4035-a219-1eac52c1c011")},
                    { "[eom] CPC conductor (mm²)", new Guid("5437cd6a-e762-4beb-b7ad-97d24326b389")},
                    { "[eom] CPC other (mm²)", new Guid("a124c7c0-25ba-4ca9-a45d-be58c5ead3df")},
                    { "[eom] Correction Factors", new Guid("11169eb3-94e1-4860-9341-0bdf5e3d4253")},
                    { "[eom] Overcurrent protective device", new Guid("08f32bbc-0d1c-43d2-b878-6b87031f0716")},
                    { "[eom] Overcurrent protective device rating", new Guid("6f7582ea-753f-4124-8c1a-1807b2002c75")},
                    { "[eom] Overcurrent Protective device type", new Guid("718b9b07-bd73-4aa7-bda5-ba6d2f8eabc4")},
                    { "[eom] Overcurrent Protective device details", new Guid("18815517-ceab-488a-938b-d41867845a8b")},
                    { "[eom] Overcurrent protective device BS(EN)", new Guid("50e156ad-e767-46b2-8d45-1ce2e09f2bdb")},
                    { "[eom] RCD Operating Current (mA)", new Guid("613f9ca9-7487-4133-8952-75766940f264")},
                    { "[eom] RCD Type", new Guid("9e29e3bf-ddde-477a-af07-3f288c6e2a02")},
                    { "[eom] AFDD", new Guid("57c5e8a1-65ff-4376-8239-4322621761b4")},
                    { "[eom] Short Circuit Capacity - Icu (kA)", new Guid("653fbf16-15c7-4ca0-9ae4-bc9119ec0981")},
                    { "[eom] Short Circuit Capacity - Ics (kA)", new Guid("593c953f-f6d5-4382-9e95-6d61da3e7912")},
                    { "[eom] Ib - Design Current", new Guid("3a8f0c86-d4eb-487f-8191-ce38ba8e1d44")},
                    { "[eom] Ib L1 (A)", new Guid("a5daa46c-257b-4f61-b88e-754a3e671227")},
                    { "[eom] Ib L2 (A)", new Guid("f1446498-d280-4322-80d9-bead7a60c138")},
                    { "[eom] Ib L3 (A)", new Guid("aa2a23ed-4a91-4999-b2ea-26e980390e89")},
                    { "[eom] Ib N (A)", new Guid("645e8da6-edec-4341-bb7c-899e3714c4d9")},
                    { "[eom] min Iz - Conductor's effective capacity (A)", new Guid("943bfecb-2026-4452-8066-3dd1e0944059")},
                    { "[eom] It - Conductor's tabulated capacity (A)", new Guid("9a3d4358-6c00-43c1-8531-e7a7599d98d3")},
                    { "[eom] Z1 - Phase conductor impedance (Ω)", new Guid("62c66ba8-087e-4334-bfac-cd60bdf3dfe2")},
                    { "[eom] Z2 - Earthing conductor impedance (Ω)", new Guid("af17c192-2c2f-455c-8fd7-4faf7e1ebe9c")},
                    { "[eom] Ze Phase - External Phase Fault impedance (Ω)", new Guid("8488e5bf-b08b-41b4-b64f-c3f20acb4a18")},
                    { "[eom] Ze Earth - External Earth Fault impedance (Ω)", new Guid("c986ed48-4787-4486-9880-534a21538a25")},
                    { "[eom] Earth fault protection", new Guid("b3858113-9258-40ac-b875-ecc349bcb11a")},
                    { "[eom] Phase fault max (kA)", new Guid("877b7113-8a86-447b-8433-6cbe995e4526")},
                    { "[eom] Phase fault min (kA)", new Guid("ef45bccc-e619-4c3a-aec3-9875866ca020")},
                    { "[eom] Phase fault at starting point (kA)", new Guid("40ac0066-1534-477f-92fe-72f0131115ea")},
                    { "[eom] Device disconnection time at phase fault (sec)", new Guid("b26c5e2a-a86a-4124-961a-1e45f5a97b91")},
                    { "[eom] Earth fault (kA)", new Guid("5f43cf18-3fc4-445e-9a06-118be4d2bd40")},
                    { "[eom] Earth fault Max (kA)", new Guid("4d03a2fb-65fc-4216-a783-5f5c37335ace")},
                    { "[eom] Earth Fault Loop Impedance - Zs (Ω)", new Guid("bab641bb-8a65-4fcf-9848-c9db124aa214")},
                    { "[eom] Maximum Earth Fault Loop Impedance - max Zs (Ω)", new Guid("3ed00bb5-a036-4426-a7d1-07bbe062779d")},
                    { "[eom] Maximum Earth Fault Disconnection time (sec)", new Guid("a5abf3a4-4125-48a0-91bf-11a1d4b95510")},
                    { "[eom] Touch voltage (V)", new Guid("ea4e25a3-dbc0-46e4-aab2-b03de133b6dd")},
                    { "[eom] Maximum touch voltage (V)", new Guid("3450b695-15eb-468c-86de-046f4c19fc28")},
                    { "[eom] Incomer device", new Guid("68508024-66b8-4ae4-b905-9ee46a26b07a")},
                    { "[eom] IsDB", new Guid("3be9230f-efb2-4396-91f1-989e2a7387f9")},
                    { "[eom] Cable remarks", new Guid("60d022bb-5cc1-4ea7-adee-fd62ef8dac49")},
                    { "[eom] General notes", new Guid("ad7e3d7a-74d2-460d-82e7-10fdd1a51f21")},

                };
            }
        }

        /// <summary>
        /// Get GUID given the name of the parameter
        /// </summary>
        /// <param name="param">EOM parameter name</param>
        /// <param name="guid">GUID</param>
        /// <returns></returns>
        public static bool getEOM_PARAM_GUID(string param, ref Guid guid)
        {
            // Ensures the map exists, so this can be called before anything else has initialised
            // it.
            initParams();
            if (EOM_PARAM_GUIDS.ContainsKey(param))
            {
                // When the name is not known, the ref argument is left unchanged and false is
                // returned.
                guid = EOM_PARAM_GUIDS[param];
                return true;
            }
            else return false;
        }

        /// <summary>
        /// Returns the text value of a named shared parameter on an element, or null. Known names
        /// are read directly by GUID. Otherwise the definition is found or created in the shared
        /// parameters file and read by its GUID. With silent false, each failure also shows a
        /// message box.
        /// </summary>
        public static string GetParameter( Element _revit, string parameter_name, BuiltInCategory category, BuiltInParameterGroup parameterGroup, bool silent = true)
        {
            Guid g = new Guid();
            if (elementOM.getEOM_PARAM_GUID(parameter_name, ref g))
            {
                // Fast path: when the element carries the known GUID, its value is returned
                // without touching the shared parameters file.
                Parameter p = _revit.get_Parameter(g);

                if (p == null)
                {

                }
                else
                {
                    // AsString returns text only for string parameters, so a parameter of another
                    // storage type yields null here.
                    return p.AsString();
                }
            }


            // The fallback runs when the name has no known GUID or the element lacks that
            // parameter.
            Document doc = _revit.Document;
            Autodesk.Revit.ApplicationServices.Application app = _revit.Document.Application;

            ElementCategoryFilter cFilter = new ElementCategoryFilter(category);

            Autodesk.Revit.DB.Category c = null;

            // All definitions are looked up or created in this single group of the shared
            // parameters file.
            string group = "ElectricalOM Parameters";

            try
            {
                // A category lookup failure returns null, with a message box only when silent is
                // false.
                c = doc.Settings.Categories.get_Item(category);
            }
            catch (Exception ex)
            {
                if (!silent)
                    System.Windows.Forms.MessageBox.Show("Error obtaining the shared parameter document category: " + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return null;
            }

            if (c != null)
            {
                // Without a shared parameters file, nothing can be resolved and null is returned.
                DefinitionFile spFile = Util.GetSharedParamsFile(app);
                if (spFile == null)
                {
                    if (!silent)
                        System.Windows.Forms.MessageBox.Show("[1] Error getting the shared parameters file.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return null;
                }

                DefinitionGroup spGroup = Util.GetOrCreateSharedParamsGroup(spFile, group);
                if (spGroup == null)
                {
                    if (!silent)
                        System.Windows.Forms.MessageBox.Show("[2] Error getting the shared parameters group.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return null;
                }

                // The category's AllowsBoundParameters flag is passed to the definition helper
                // unchanged; SetParameters additionally combines it with its visible argument.
                bool AllowVaryBetweenGroupsProperty = c.AllowsBoundParameters;

                // Builds a one-category instance binding. Here it is not inserted into the
                // document; only SetParameters binds definitions.
                CategorySet myCS = app.Create.NewCategorySet();
                Autodesk.Revit.DB.Binding BindingInstaceOrType = null;
                try
                {
                    myCS.Insert(c); // must not be null
                    BindingInstaceOrType = app.Create.NewInstanceBinding(myCS);
                }
                catch (Exception ex)
                {
                    if (!silent)
                        System.Windows.Forms.MessageBox.Show(String.Format("Error adding '{0}' category to parameters binding set.", c.Name) + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return null;
                }

                Element theElem = _revit;
                // Finds the definition by name in the group, or creates it there.
                Definition myDefinition_01 = Util.GetOrCreateSharedParamsDefinition(spGroup, parameter_name, AllowVaryBetweenGroupsProperty);

                if (myDefinition_01 != null)
                {
                    // The definition is cast to ExternalDefinition to get its GUID, and the
                    // element is then read by that GUID.
                    Parameter p = theElem.get_Parameter((myDefinition_01 as ExternalDefinition).GUID);
                    if (p != null)
                    {
                        // Any other parameter with the same name but a different GUID is deleted
                        // from the document. This modifies the model, so the caller must hold an
                        // open transaction.
                        IList<Parameter> pList = theElem.GetParameters(parameter_name);
                        foreach (Parameter par in pList)
                        {
                            if (p.GUID != par.GUID)
                                theElem.Document.Delete(par.Id);
                        }
                        return p.AsString();
                    }
                }
                else
                {
                    if (!silent)
                        System.Windows.Forms.MessageBox.Show("Error in creating shared parameter.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }

            // Also reached when the definition exists but the element has no parameter with its
            // GUID.
            return null;
        }

        /// <summary>
        /// Resolves a shared parameter on a circuit by name and returns its formatted value
        /// (AsValueString, with units), or null on any failure. It shows no dialogs, has no
        /// known-GUID fast path and deletes nothing.
        /// </summary>
        public static string GetParameterForExport(ElectricalSystem _revit, string pname)
        {

            Document doc = _revit.Document;
            Autodesk.Revit.ApplicationServices.Application app = _revit.Document.Application;

            ElementCategoryFilter cFilter = new ElementCategoryFilter(BuiltInCategory.OST_ElectricalCircuit);

            Autodesk.Revit.DB.Category c = null;

            string group = "ElectricalOM Parameters";

            try
            {
                // The category is always Electrical Circuits, whatever the element.
                c = doc.Settings.Categories.get_Item(BuiltInCategory.OST_ElectricalCircuit);
            }
            catch (Exception ex)
            {
                return null;
            }

            if (c != null)
            {
                DefinitionFile spFile = Util.GetSharedParamsFile(app);
                if (spFile == null)
                {
                    return null;
                }

                DefinitionGroup spGroup = Util.GetOrCreateSharedParamsGroup(spFile, group);
                if (spGroup == null)
                {
                    return null;
                }

                bool AllowVaryBetweenGroupsProperty = c.AllowsBoundParameters;

                CategorySet myCS = app.Create.NewCategorySet();
                Autodesk.Revit.DB.Binding BindingInstaceOrType = null;
                try
                {
                    myCS.Insert(c); // must not be null
                    BindingInstaceOrType = app.Create.NewInstanceBinding(myCS);
                }
                catch (Exception ex)
                {
                    return null;
                }

                bool ret = false;

                Element theElem = _revit;
                Definition myDefinition_01 = Util.GetOrCreateSharedParamsDefinition(spGroup, pname, AllowVaryBetweenGroupsProperty);

                if (myDefinition_01 != null)
                {
                    Parameter p = theElem.get_Parameter((myDefinition_01 as ExternalDefinition).GUID);
                    if (p != null)
                    {
                        // Unlike GetParameter, this returns the display-formatted value, which can
                        // include units.
                        return p.AsValueString();
                    }
                }
            }
            return null;
        }

        /// <summary>
        /// Deletes every parameter on the element whose name matches a key. The dictionary values
        /// are ignored, and the deletions need an open transaction.
        /// </summary>
        public static void CleanEOMParameters(Element element, Dictionary<string, string> parameters)
        {
            foreach (string pname in parameters.Keys)
            {
                // A name can match several parameters, e.g. shared and project parameters of the
                // same name, and all of them are deleted.
                IList<Parameter> pList = element.GetParameters(pname);
                foreach (Parameter par in pList)
                {
                    element.Document.Delete(par.Id);
                }
            }
        }
        /// <summary>
        /// Set the shared project parameters
        /// </summary>
        /// <param name="_revit"></param>
        /// <param name="parameters"></param>
        /// <returns></returns>
        public static bool SetParameters(Element _revit, Dictionary<string, string> parameters, BuiltInCategory category, BuiltInParameterGroup parameter_group = BuiltInParameterGroup.PG_ELECTRICAL, bool visible = true)
        {
            // Writes each name/value pair as a shared parameter on the element, binding
            // definitions to the category as needed, then deletes same-named parameters that were
            // not written. Returns true when at least one value was set. It changes the document,
            // so it requires an open transaction.
            Document doc = _revit.Document;
            Autodesk.Revit.ApplicationServices.Application app = _revit.Document.Application;

            ElementCategoryFilter cFilter = new ElementCategoryFilter(category);

            Autodesk.Revit.DB.Category c = null;

            string group = "ElectricalOM Parameters";

            try
            {
                c = doc.Settings.Categories.get_Item(category);
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("Error obtaining the shared parameter document category: " + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return false;
            }

            if (c != null)
            {
                DefinitionFile spFile = Util.GetSharedParamsFile(app);
                if (spFile == null)
                {
                    System.Windows.Forms.MessageBox.Show("[-1] Error getting the shared parameters file.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return false;
                }

                DefinitionGroup spGroup = Util.GetOrCreateSharedParamsGroup(spFile, group);
                if (spGroup == null)
                {
                    System.Windows.Forms.MessageBox.Show("[0] Error getting the shared parameters group.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return false;
                }

                // With visible false, false is passed to the definition helper even when the
                // category allows bound parameters.
                bool AllowVaryBetweenGroupsProperty = c.AllowsBoundParameters & visible;

                CategorySet myCS = app.Create.NewCategorySet();
                Autodesk.Revit.DB.Binding BindingInstaceOrType = null;
                try
                {
                    myCS.Insert(c); // must not be null
                    BindingInstaceOrType = app.Create.NewInstanceBinding(myCS);
                }
                catch (Exception ex)
                {
                    System.Windows.Forms.MessageBox.Show(String.Format("Error adding '{0}' category to parameters binding set.", c.Name) + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);//depends on localization...
                    return false;
                }

                bool ret = false;

                Element theElem = _revit;

                List<string> valid = new List<string>();
                // Definitions are created in the shared parameters file when missing, so the first
                // call for a new name also writes that file.
                foreach (string pname in parameters.Keys)
                {
                    Definition myDefinition_01 = Util.GetOrCreateSharedParamsDefinition(spGroup, pname, AllowVaryBetweenGroupsProperty);

                    if (myDefinition_01 != null)
                    {
                        // Binds the definition as an instance parameter of the category under the
                        // given group before the element is read, so the parameter can then exist
                        // on the element.
                        doc.ParameterBindings.Insert(myDefinition_01, BindingInstaceOrType, parameter_group);
                        Parameter p = theElem.get_Parameter((myDefinition_01 as ExternalDefinition).GUID);
                        if (p != null)
                        {
                            string value = parameters[pname];
                            // The value is written as text. Parameters with other storage types
                            // are not converted first.
                            p.Set(value);
                            ret = true;
                            // The GUID of every parameter written is recorded, so the cleanup pass
                            // below keeps these and deletes other parameters with the same names.
                            valid.Add(p.GUID.ToString());

                            //override the circuit device rating with the value given for it
                            if (App.ImportDeviceRating)
                            {
                                double val = 0;
                                // A trailing "A" unit is stripped before parsing, e.g. "32A" sets
                                // the circuit rating to 32. The element must be an
                                // ElectricalSystem for this cast to work.
                                if (pname == "[eom] Overcurrent protective device rating" && double.TryParse(value.Replace("A", ""), out val))
                                    (_revit as ElectricalSystem).Rating = val;
                            }

                            //override the circuit wire type with the value given for it
                            if (App.ImportWireType)
                            {
                                if (pname == "[eom] Wiring arrangment")
                                {
                                    // The wire type is looked up by name in the active document
                                    // (App.doc), not necessarily the element's own document. No
                                    // change is made when no type matches.
                                    WireType wt = getWireTypeFromEOMParameter(value, App.doc);
                                    if (wt!=null)
                                       (_revit as ElectricalSystem).WireType = wt;
                                }
                            }

                        }
                    }
                    else
                    {
                        System.Windows.Forms.MessageBox.Show("Error in creating shared parameter.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                //delete unnecessary parameters
                foreach (string pname in parameters.Keys)
                {
                    // For a name whose parameter could not be found, none of its same-named
                    // parameters is in the valid list, so all of them are deleted.
                    IList<Parameter> pList = theElem.GetParameters(pname);
                    foreach (Parameter par in pList)
                    {
                        if (!valid.Contains(par.GUID.ToString()))
                            theElem.Document.Delete(par.Id);
                    }
                }
                // False when no parameter was set, e.g. when every definition was missing or no
                // element parameter matched.
                return ret;
            }
            else return false;
        }

        /// <summary>
        /// REturns the Wire type with a given name
        /// </summary>
        /// <param name="param"></param>
        /// <param name="doc"></param>
        /// <returns></returns>
        public static WireType getWireTypeFromEOMParameter(string param, Autodesk.Revit.UI.UIDocument doc)
        {
            // Searches the document's electrical settings for a wire type whose name equals the
            // text, ignoring case.
            ElectricalSetting elecSettings = doc.Document.Settings.ElectricalSetting;

            foreach (WireType wt in elecSettings.WireTypes)
            {
                // The first matching type is returned, and null is returned when none matches. A
                // null text would throw at ToLower.
                if (wt!= null && wt.Name.ToLower() == param.ToLower())
                {
                    return wt;
                }
            }
            return null;
        }
    }


    }
