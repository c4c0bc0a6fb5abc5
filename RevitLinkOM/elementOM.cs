/*
 * Wraps each Revit electrical circuit as a Windows Forms tree node whose XML element x collects
 * the string attributes used for export: loads, currents, ratings, voltage, space data, board
 * settings, profile rows and mc values. The constructor builds x from the circuit and, for
 * ordinary circuits, calls setXAtributesForExport, which reads loads and EOM shared parameters and
 * then optionally adds circuit spaces and a matching profile row. Public methods such as
 * setMaxWays, setFamilyInstanceId, setSpaces, setMagiCAD and setMainBoardProfile take a family
 * instance and add board data to a node that already exists. Static helpers read, create, bind,
 * write and delete EOM shared parameters on Revit elements through a lazily built name-to-GUID
 * table.
 */
using Autodesk.Revit.ApplicationServices;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Analysis;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.DB.Mechanical;
using Autodesk.Revit.DB.Structure;
using EOMRevitBrowser;
using RevitLinkOM.MagiCADUI;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using Color = Autodesk.Revit.DB.Color;
using Group = Autodesk.Revit.DB.Group;

namespace RevitLinkOM
{
    /// <summary>
    /// Tree node for one circuit or board. Every exported value lives as a string attribute on x,
    /// and the properties are thin views over those attributes, so a value written through a setter
    /// becomes part of the exported element at once.
    /// </summary>
    internal class elementOM : TreeNode
    {
        /// <summary>
        /// Label built during construction: it starts as the constructor's text and gains suffixes
        /// such as " [spare]", " [space]" or " [load name|classification]", while the node's Text
        /// keeps the plain text.
        /// </summary>
        public string _init_txt;
        /// <summary>
        /// Attribute bag exported for this node; the constructor creates it before anything else
        /// because every property setter writes into it.
        /// </summary>
        public XElement x;
        /// <summary>
        /// Circuit behind the node; may be null, in which case the constructor records only the id,
        /// the spare and space flags and no circuit data.
        /// </summary>
        public ElectricalSystem _revit;
        /// <summary>
        /// Returns the node's visible Text, so the node shows its label wherever it is displayed as
        /// a plain object.
        /// </summary>
        public override string ToString()
        {
            return this.Text;
        }

        public bool _isPanel
        {
            // Reads false when x is null or isPanel was never written, so nodes never marked as
            // panels read as non-panels instead of throwing.
            get { return x != null && x.Attribute("isPanel") != null && Convert.ToBoolean(x.Attribute("isPanel").Value); }
            set { setXElementValue("isPanel", value.ToString()); }
        }
        public string _txt
        {
            // Write-only; stores the value under the "txt" attribute without touching the node's
            // visible Text.
            set { setXElementValue("txt", value.ToString()); }
        }
        public bool _isSpare
        {
            // Reads the attribute with no null check; the constructor always writes isSpare, so it
            // exists for every node created here.
            get { return Convert.ToBoolean(x.Attribute("isSpare").Value); }
            set { setXElementValue("isSpare", value.ToString()); }
        }
        public bool _isSpace
        {
            // Same pattern as _isSpare: the constructor writes isSpace to false first and sets it
            // to true only for space circuits.
            get { return Convert.ToBoolean(x.Attribute("isSpace").Value); }
            set { setXElementValue("isSpace", value.ToString()); }
        }
        public string _EOM_ATS
        {                 // used for exporting (source and output board)
            // Returns null when the attribute is absent; setXAtributesForExport writes it as an
            // empty string when the circuit has no EOM_ATS value.
            get { return getXElementValue("EOM_ATS"); }
            set
            {
                setXElementValue("EOM_ATS", value);
            }
        }
        public string _level
        {
            get { return getXElementValue("level"); }
            set { setXElementValue("level", value); }
        }
        public string _EOM_Kind
        {
            // Empty for spare and space circuits; a value starting with "0:" marks a distribution
            // board, which setXAtributesForExport and setProfile both test.
            get { return getXElementValue("EOM_Kind"); }
            set { setXElementValue("EOM_Kind", value); }
        }
        public string _EOM_SWB
        {
            // Written only by setProfile from a profile row's KIND_ID: "1" for KIND_ID "0", "0"
            // for KIND_ID "1", and empty for any other value.
            get { return getXElementValue("EOM_SWB"); }
            set { setXElementValue("EOM_SWB", value); }
        }
        public string _EOM_EquipmentType
        {
            get { return getXElementValue("EOM_EquipmentType"); }
            set { setXElementValue("EOM_EquipmentType", value); }
        }
        public string _EOM_Kind_Source            // used for exporting (source and output board)
        {
            // Reads the attribute with no null check, so it is only usable on nodes where
            // setXAtributesForExport ran; that method writes it on every path, empty when the
            // parameter is missing.
            get { return x.Attribute("EOM_Kind_Source").Value; }
            set { setXElementValue("EOM_Kind_Source", value); }
        }
        public bool _EOM_supplied_by_source            // used for exporting (output board)
        {
            // True only when this node sits directly under a root (see CanHaveMainSupplyParent)
            // and the stored flag is "True"; at any other depth the stored value is ignored.
            get { return this.CanHaveMainSupplyParent() && x.Attribute("EOM_supplied_by_source")!=null && Convert.ToBoolean(x.Attribute("EOM_supplied_by_source").Value); }
            set { setXElementValue("EOM_supplied_by_source", value.ToString()); }
        }

        public string _EOM_Note
        {
            // Write-only; note the attribute name is "EOM_Notes", not the property name.
            set { setXElementValue("EOM_Notes", value.ToString()); }
        }

        /// <summary>
        /// True only for a node with x set whose parent is itself a root, that is, a node at depth
        /// one; roots and deeper nodes return false.
        /// </summary>
        public bool CanHaveMainSupplyParent()
        {
            if (this.x != null)
            {
                TreeNode parent = this.Parent;
                return parent != null && parent.Parent == null;
            }
            return false;
        }

        public bool IsSupplyNode()
        {
            // A root counts as a supply node when it has children and its first child reports
            // _EOM_supplied_by_source; a root's child is always at depth one, so only the child's
            // stored flag decides. The cast assumes that first child is an elementOM.
            return
            (this.Parent == null) &&       // Is root
            (this.Nodes.Count > 0) &&        // has some nodes
            ((this.Nodes[0] as elementOM)._EOM_supplied_by_source); // First node is Utility
        }
        

        public string _id
        {
            // Reads the attribute directly; the constructor always sets the id, so it exists on
            // every node.
            get { return x.Attribute("id").Value; }
            set { setXElementValue("id", value); }
        }
        public string _poles
        {
            // Write-only; the constructor fills it from the circuit's pole count when a circuit is
            // present.
            set { setXElementValue("poles", value); }
        }
        public string _volts
        {
            // Reads the attribute directly; it exists only after setXAtributesForExport has
            // written the converted voltage.
            get { return x.Attribute("volts").Value; }
            set { setXElementValue("volts", value); }
        }
        private bool IsElectricalSystem()
        {
            // Exact type comparison, so a subclass would not match; _revit must be non-null, which
            // setXAtributesForExport checks before calling this.
            return this._revit.GetType() == typeof(ElectricalSystem);
        }
        public string _spaces
        {             // used for circuits only
            // Written by setSpace as each space name followed by "|", for example "A|B|" for two
            // spaces.
            get { return getXElementValue("spaces"); }
            set { setXElementValue("spaces", value); }
        }
        public string _spacesID
        {             // used for circuits only
            get { return getXElementValue("spacesID"); }
            set { setXElementValue("spacesID", value); }
        }
        public string _spacesNo
        {             // used for circuits only
            // Number of distinct space names found by setSpace, as a string; "0" when none.
            get { return getXElementValue("spacesNo"); }
            set { setXElementValue("spacesNo", value); }
        }
        public string _spacesTotalArea
        {             // used for circuits only
            // Written by setSpace as the sum of the per-space areas after each was rounded to two
            // decimals in square metres.
            get { return getXElementValue("spacesTotalArea"); }
            set { setXElementValue("spacesTotalArea", value); }
        }
        public string _spacesArea
        {             // used for circuits only
            // Per-space areas from setSpace in square metres, pipe-separated in the same order as
            // _spaces.
            get { return getXElementValue("spacesArea"); }
            set { setXElementValue("spacesArea", value); }
        }
        public string _space
        {             // used for circuits only
            get { return getXElementValue("space"); }
            set { setXElementValue("space", value); }
        }
        public string _spaceType
        {             // used for circuits only
            get { return getXElementValue("spaceType"); }
            set { setXElementValue("spaceType", value); }
        }
        public string _spaceArea
        {             // used for circuits only
            get { return getXElementValue("spaceArea"); }
            set { setXElementValue("spaceArea", value); }
        }
        public string _spaceLightsWm2
        {             // used for circuits only
            get { return getXElementValue("spaceLightsWm2"); }
            set { setXElementValue("spaceLightsWm2", value); }
        }
        public string _spacePowerWm2
        {             // used for circuits only
            get { return getXElementValue("spacePowerWm2"); }
            set { setXElementValue("spacePowerWm2", value); }
        }
        public string _TotalAssignedSpaces
        {             // used for distribution boards only
            // Written by setSpaces; equals the number of indexed SpaceN_/SpaceID_/SpaceF_/SpaceA_
            // attribute groups on this node.
            get { return getXElementValue("TotalAssignedSpaces"); }
            set { setXElementValue("TotalAssignedSpaces", value); }
        }
        public string _FamilyInstanceId
        {             // used for distribution boards only
            // Written by setFamilyInstanceId and read by setMainBoardProfile to re-resolve the
            // placed panel from the document.
            get { return getXElementValue("FamilyInstanceId"); }
            set { setXElementValue("FamilyInstanceId", value);}
        }
        public string _MaxWays
        {             // used for distribution boards only
            // Integer text written by setMaxWays; "0" when the breaker count could not be read.
            get { return getXElementValue("MaxWays"); }
            set { setXElementValue("MaxWays", value);}
        }
        public void MapKindToFamily()
        {
        }
        public void setMagiCAD(FamilyInstance rvt)
        {
            // Sets the culture of the current thread, so numbers formatted afterwards on this
            // thread, including the ToString calls below, use en-GB separators such as 0.85 rather
            // than 0,85.
            CultureInfo.CurrentCulture = new CultureInfo("en-GB");

            // Nothing is written unless MagiCADPropertiesEnabled is on.
            if (App.MagiCADPropertiesEnabled)
            {
                Util.Log("Start elementOM set MagiCAD");
                try
                {
                    // Added only once, because XElement.Add rejects a second attribute of the same
                    // name, so repeated calls leave the first value in place.
                    if (x.Attribute("mc") == null) x.Add(new XAttribute("mc", "true"));

                    // stageIndex picks the column of each enableExternal entry that applies: 0 for
                    // the early stage, 1 otherwise.
                    int stageIndex = 0;
                    if (!App.MagiCADPropertiesEarlyStage)
                    {
                        stageIndex = 1;
                    }

                    // Recorded only on the first call; a later call made with a different stage
                    // setting keeps the old mc_stage value.
                    if (x.Attribute("mc_stage") == null) x.Add(new XAttribute("mc_stage", stageIndex));

                    // Assign options through their own static boolean variable
                    if (MagiCADOptions.enableExternal == null)
                    {
                        // Builds the option table when it is still null, so the loop below always
                        // has keys to iterate.
                        MagiCADOptions.initMagiCadOptions();
                    }
                    foreach (var mcpar in MagiCADOptions.enableExternal.Keys)
                    {
                        // A parameter is exported only when its flag for the current stage is
                        // exactly the string "True".
                        if (MagiCADOptions.enableExternal[mcpar][stageIndex] == "True")
                        {
                            // cable circuit parameters up to this point 
                            if (mcpar == MagiCADOptions.eom_mc_parameters.Board_W)
                            {
                                // Each phase reading has its own try, so a missing key in Guids or
                                // a parameter absent from the instance (get_Parameter returning
                                // null) skips only that phase.
                                try
                                {
                                    // The Guids key is the enum name plus "_L1"; Split()[0] keeps
                                    // the first whitespace-separated token of the formatted value,
                                    // so "4.5 kW" is stored as "4.5".
                                    if (x.Attribute("mc_Board_W_L1") == null) x.Add(new XAttribute("mc_Board_W_L1", rvt.get_Parameter(MagiCADOptions.Guids[mcpar.ToString() + "_L1"]).AsValueString().Split()[0]));
                                }
                                catch (Exception)
                                {
                                }

                                try
                                {
                                    if (x.Attribute("mc_Board_W_L2") == null) x.Add(new XAttribute("mc_Board_W_L2", rvt.get_Parameter(MagiCADOptions.Guids[mcpar.ToString() + "_L2"]).AsValueString().Split()[0]));
                                }
                                catch (Exception)
                                {
                                }

                                try
                                {
                                    if (x.Attribute("mc_Board_W_L3") == null) x.Add(new XAttribute("mc_Board_W_L3", rvt.get_Parameter(MagiCADOptions.Guids[mcpar.ToString() + "_L3"]).AsValueString().Split()[0]));
                                }
                                catch (Exception)
                                {
                                }
                            }
                            else if (mcpar == MagiCADOptions.eom_mc_parameters.Board_PowerFactor)
                            {
                                try
                                {
                                    // Stored from AsDouble, the raw internal value formatted with
                                    // the culture set above, not from the display string used for
                                    // the per-phase readings.
                                    if (x.Attribute("mc_Board_pf") == null) x.Add(new XAttribute("mc_Board_pf", rvt.get_Parameter(MagiCADOptions.Guids[mcpar.ToString()]).AsDouble().ToString()));
                                }
                                catch (Exception)
                                {
                                }
                            }
                            else if (mcpar == MagiCADOptions.eom_mc_parameters.Board_DiversityFactor)
                            {
                                try
                                {
                                    // Same pattern as the power factor: raw double, added only
                                    // when mc_Board_df is not yet present.
                                    if (x.Attribute("mc_Board_df") == null) x.Add(new XAttribute("mc_Board_df", rvt.get_Parameter(MagiCADOptions.Guids[mcpar.ToString()]).AsDouble().ToString()));
                                }
                                catch (Exception)
                                {
                                }
                            }
                            else if (mcpar == MagiCADOptions.eom_mc_parameters.Board_SpareLoadPercentage)
                            {
                                try
                                {
                                    // Same pattern again for the spare load percentage, stored
                                    // under mc_Board_sp.
                                    if (x.Attribute("mc_Board_sp") == null) x.Add(new XAttribute("mc_Board_sp", rvt.get_Parameter(MagiCADOptions.Guids[mcpar.ToString()]).AsDouble().ToString()));
                                }
                                catch (Exception)
                                {
                                }
                            }
                        }
                    }

                }
                catch (Exception e)
                {
                    // Failures outside the per-parameter tries, such as a null x, end the whole
                    // method after logging; attributes added before the failure stay.
                    Util.Log("**** Error set MagiCAD: " + e.Message);
                }
            }
        }
        public void setMaxWays(FamilyInstance rvt)
        {
            Util.Log("Start elementOM set Max Ways");
            try 
            {
                int maxways = 0;
                try
                {
                    // Reads the board's maximum number of single-pole breakers as display text,
                    // which int.Parse must accept as a plain integer.
                    Parameter parameter = rvt.get_Parameter(BuiltInParameter.RBS_ELEC_MAX_POLE_BREAKERS);
                    if (parameter != null)
                    {
                        var value = parameter.AsValueString();
                        // A null value or text that is not a plain integer leaves maxways at 0,
                        // since the inner catch swallows the parse error.
                        if (value != null) maxways = int.Parse(value);
                    }
                }
                catch (Exception e)
                { 

                }

                // MaxWays is always written, as "0" when the parameter was missing or unreadable.
                _MaxWays = maxways.ToString();

            }
            catch (Exception e)
            {
                Util.Log("**** Error set Max Ways: " + e.Message);
            }

        }
        public void setFamilyInstanceId(FamilyInstance rvt)
        {
            Util.Log("Start elementOM set FamilyInstanceId");
            try
            {
                // Id.Value is the element id as a long; a null rvt throws here and is only logged,
                // leaving FamilyInstanceId unset.
                _FamilyInstanceId = rvt.Id.Value.ToString();
            }
            catch (Exception e)
            {
                Util.Log("**** Error assigned FamilyInstanceId: " + e.Message);
            }
        }
        public void setSpaces(FamilyInstance rvt)
        {
            Util.Log("Start elementOM set assigned spaces");
            try
            {
                if (rvt != null)
                {
                    // EOM_Spaces holds the assigned space ids as text of the form {id,id,...}; any
                    // other shape, including null, is ignored and nothing is written.
                    String spaceFormParamenter = GetParameter(rvt, "EOM_Spaces", BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.EnergyAnalysisRoomSpaceData);
                    if (spaceFormParamenter != null && spaceFormParamenter.StartsWith("{") && spaceFormParamenter.EndsWith("}"))
                    {
                        List<Space> spacesAssigned = new List<Space>();
                        // Removes the braces and splits on commas, so "{101,205}" yields the
                        // pieces "101" and "205".
                        string[] spacesIDsm = spaceFormParamenter.Replace("}", "").Replace("{", "").Split(',');
                        foreach (String spaceIDText in spacesIDsm)
                        {
                            // long.Parse throws on an empty or non-numeric piece, for instance the
                            // single empty piece from "{}", which aborts the method before any
                            // attribute is written; the error is only logged.
                            ElementId eid = new ElementId(long.Parse(spaceIDText));
                            if (eid != null)
                            {
                                // Ids that do not resolve to a Space are dropped, so the indices
                                // below run from 0 to Count-1 over the spaces actually found.
                                Space s = rvt.Document.GetElement(eid) as Space;
                                if (s != null)
                                {
                                    spacesAssigned.Add(s);
                                }
                            }
                        }
                        // The count is written before the groups, and equals the number of groups
                        // that follow.
                        _TotalAssignedSpaces = spacesAssigned.Count.ToString();
                        for (int i = 0; i < spacesAssigned.Count; i++)
                        {
                            // Each space gets a group of attributes sharing suffix i: name, id,
                            // level name (empty when the space has no level) and area.
                            setXElementValue("SpaceN_" + i.ToString(), spacesAssigned[i].Name);
                            setXElementValue("SpaceID_" + i.ToString(), spacesAssigned[i].Id.ToString());
                            if (spacesAssigned[i].Level != null) setXElementValue("SpaceF_" + i.ToString(), spacesAssigned[i].Level.Name); else setXElementValue("SpaceF_" + i.ToString(), "");
                            // Space area is in square feet; multiplied by 0.092903 and rounded to
                            // a whole number, so 1076.39 ft² is written as "100".
                            setXElementValue("SpaceA_" + i.ToString(), Math.Round(spacesAssigned[i].Area * 0.092903).ToString()); // m2
                            // Type name and load densities are written only when the space has an
                            // HVAC load space type, so some indices may lack the T, L and P
                            // attributes.
                            HVACLoadSpaceType stype = rvt.Document.GetElement(spacesAssigned[i].SpaceTypeId) as HVACLoadSpaceType;
                            if (stype != null)
                            {
                                setXElementValue("SpaceT_" + i.ToString(), stype.SpaceTypeName);
                                setXElementValue("SpaceL_" + i.ToString(), Math.Round(stype.LightingLoadDensity, 2).ToString()); // W/m2
                                setXElementValue("SpaceP_" + i.ToString(), Math.Round(stype.PowerLoadDensity, 2).ToString()); // W/m2
                            }
                        }

                    }
                }
            }
            catch (Exception e)
            {
                Util.Log("**** Error assigned spaces: " + e.Message);
            }
        }
        private void setSpace()
        {
            try
            {
                // Parallel lists kept in step: name i belongs with area i.
                List<string> spacesNames = new List<string>();
                List<double> spacesAreas = new List<double>();
                List<string> spacesElementIds = new List<string>();
                Util.Log("Start elementOM set space");
                // Without a located base equipment no spaces are collected, and the attributes
                // below are written as empty text with a count of 0.
                if (this._revit.BaseEquipment != null && this._revit.BaseEquipment.Location != null)
                {
                    foreach (Element element in this._revit.Elements)
                    {
                        // Only point-located elements are tested; elements without a
                        // LocationPoint, such as line-based ones, are skipped.
                        LocationPoint lp = element.Location as LocationPoint;
                        if (lp != null)
                        {
                            // GetSpaceAtPoint returns the space containing the element's insertion
                            // point, or null when the point is in no space.
                            Space spc = this._revit.Document.GetSpaceAtPoint(lp.Point);
                            // Spaces are deduplicated by name, so two distinct spaces sharing a
                            // name count once and only the first one's area is kept; unnamed
                            // spaces are ignored.
                            if (spc != null && spc.Name != null && spc.Name != "" && !spacesNames.Contains(spc.Name))
                            {
                                spacesNames.Add(spc.Name);
                                spacesAreas.Add(spc.Area);
                                spacesElementIds.Add(spc.Id.Value.ToString());
                            }
                        }
                    }
                }

                // Overwrites any earlier values; each name is followed by "|", so spaces A and B
                // give "A|B|".
                _spaces = "";
                _spacesNo = spacesNames.Count.ToString();
                foreach (String s in spacesNames) { _spaces += s + "|"; }
                _spacesArea = "";
                Double totalArea = 0.0;
                // Areas are divided by 10.7639111056 square feet per square metre and rounded to
                // two decimals; the total sums the rounded values, so 215.28 and 107.64 ft² give
                // "20|10|" and a total of 30.
                foreach (double a in spacesAreas) { totalArea += Math.Round(a / 10.7639111056, 2); _spacesArea += (Math.Round(a / 10.7639111056, 2).ToString() + "|"); }
                _spacesTotalArea = totalArea.ToString();
            }
            catch (Exception ee)
            {
                Util.Log("****** Error: Exception setting spaces: " + ee.Message);
            }
        }
        public elementOM(String txt, String id, ElectricalSystem revitElement)
        {

            if (revitElement != null)
            {
                // Logs the circuit id only when a circuit is given; the null branch avoids
                // dereferencing it.
                Util.Log("Start elementOM creation ==> RevitID: " + revitElement.Id.Value.ToString() + " txt: " + txt + " ID: " + id);
            }
            else
            {
                Util.Log("Start elementOM creation ==> RevitID: null  txt: " + txt + " ID: " + id);
            }

            // x must exist before any property setter below, since every setter writes into it.
            this.x = new XElement("elementOM");
            this._revit = revitElement;
            this._id = id;
            this._init_txt = txt;
            // Text keeps the plain txt; the suffixes added further down go to _init_txt only.
            Text = txt;
            // Both flags are written for every node so their getters never meet a missing
            // attribute.
            _isSpare = false;
            _isSpace = false;

            if (_revit != null)
            {
                _poles = _revit.PolesNumber.ToString();
            }

            // Spare circuits record their id, apparent loads and currents, rating and load name
            // with empty kind and ATS; setXAtributesForExport is not called for them, so no true
            // load, voltage or EOM parameters are read.
            if (revitElement != null && revitElement.CircuitType == CircuitType.Spare)
            {
                _init_txt += " [spare]";
                _isSpare = true;
                _EOM_Kind = "";
                _EOM_ATS = "";
                x.Add(new XAttribute("rvt_id", _revit.Id.Value.ToString()));
                // XAttribute built from a double formats it through XmlConvert, independent of the
                // current culture.
                x.Add(new XAttribute("apparent_load", _revit.ApparentLoad));
                x.Add(new XAttribute("apparent_load_a", _revit.ApparentLoadPhaseA));
                x.Add(new XAttribute("apparent_load_b", _revit.ApparentLoadPhaseB));
                x.Add(new XAttribute("apparent_load_c", _revit.ApparentLoadPhaseC));
                x.Add(new XAttribute("apparent_current", _revit.ApparentCurrent));
                x.Add(new XAttribute("apparent_current_a", _revit.ApparentCurrentPhaseA));
                x.Add(new XAttribute("apparent_current_b", _revit.ApparentCurrentPhaseB));
                x.Add(new XAttribute("apparent_current_c", _revit.ApparentCurrentPhaseC));
                x.Add(new XAttribute("rating", _revit.Rating));
                _EOM_Kind = "";
                x.Add(new XAttribute("load_name", _revit.LoadName));
            }
            else if (revitElement != null && revitElement.CircuitType == CircuitType.Space)
            {
                // Space circuits record only their Revit id and load name besides the empty kind
                // and ATS.
                _init_txt += " [space]";
                _isSpace = true;
                _EOM_Kind = "";
                _EOM_ATS = "";
                x.Add(new XAttribute("rvt_id", _revit.Id.Value.ToString()));
                x.Add(new XAttribute("load_name", _revit.LoadName));
            }
            else
            {            // Electrical system type can be power, Circuit
                // Runs for every other case, including a null circuit, where
                // setXAtributesForExport does nothing.
                this.setXAtributesForExport();
            }
        }
        public static Autodesk.Revit.DB.PartType GetFamilyPartType(FamilyInstance familyInstance)
        {
            // Returns Undefined when the instance, its symbol or its family is missing.
            if (familyInstance != null)
            {
                Family family = familyInstance?.Symbol?.Family;
                if (family != null)
                {
                    // FAMILY_CONTENT_PART_TYPE stores the part type as an integer that is cast
                    // directly onto the PartType enum.
                    int type = family.get_Parameter(BuiltInParameter.FAMILY_CONTENT_PART_TYPE).AsInteger();
                    return (Autodesk.Revit.DB.PartType)type;
                }
            }
            return Autodesk.Revit.DB.PartType.Undefined; // default if can't get type
        }
        public static Boolean IsBoard(ElectricalSystem e)
        {
            // An empty system returns false, because boardOnly starts false and the loop never
            // runs.
            Boolean boardOnly = false;
            int elemOnElecSystem = 0;
            foreach (Element element in e.Elements)
            {
                elemOnElecSystem++;
                // Normal is the fallback when the part type lookup throws, so for such elements
                // the category test below decides.
                Autodesk.Revit.DB.PartType pt = Autodesk.Revit.DB.PartType.Normal;

                try { 
                    pt = Util.GetFamilyPartType((element as FamilyInstance)); 
                } 
                catch
                {
                }

                // A switch part type makes the element count as not a board.
                if (pt == Autodesk.Revit.DB.PartType.EquipmentSwitch)
                {
                    boardOnly = false;
                }
                else
                {
                    // Panel boards and other panels are boards; any other element counts as a
                    // board unless its category name contains "Fixtures" or is exactly "Mechanical
                    // Equipment".
                    if (pt == Autodesk.Revit.DB.PartType.PanelBoard || pt == Autodesk.Revit.DB.PartType.OtherPanel)
                        boardOnly = true;
                    // if it's not family, want to check category
                    else if (!(element.Category.Name.Contains("Fixtures") || element.Category.Name == "Mechanical Equipment"))
                        boardOnly = true;
                }
                // A second element ends the loop with false, so only a system with exactly one
                // qualifying element is treated as a board.
                if (elemOnElecSystem>1)  {
                    boardOnly = false;
                    break;
                }
             
            }
            return boardOnly;
        }
        public void setXAtributesForExport()
        {
            // Does nothing without a circuit. It must run only once per node, since the x.Add
            // calls below throw on an attribute name that already exists.
            if (this._revit != null)
            {
                if (IsElectricalSystem())
                {
                    x.Add(new XAttribute("rvt_id", _revit.Id.Value.ToString()));
                    // Revit lengths are in feet; multiplied by 0.3048 they become metres, so 100
                    // ft is written as 30.48.
                    x.Add(new XAttribute("length", _revit.Length * 0.3048));
                    // Revit keeps voltage in foot-based internal units; multiplying by 0.09290304,
                    // the square-foot-to-square-metre factor, gives volts, so an internal value of
                    // about 2475.7 becomes about 230.
                    _volts = (_revit.Voltage * 0.09290304).ToString();
                    // All load reads share one try: if any getter throws, attributes added before
                    // it remain and the catch overwrites the whole set.
                    try
                    {
                        x.Add(new XAttribute("true_load", _revit.TrueLoad));
                        x.Add(new XAttribute("true_load_a", _revit.TrueLoadPhaseA));
                        x.Add(new XAttribute("true_load_b", _revit.TrueLoadPhaseB));
                        x.Add(new XAttribute("true_load_c", _revit.TrueLoadPhaseC));
                        x.Add(new XAttribute("apparent_load", _revit.ApparentLoad));
                        x.Add(new XAttribute("apparent_load_a", _revit.ApparentLoadPhaseA));
                        x.Add(new XAttribute("apparent_load_b", _revit.ApparentLoadPhaseB));
                        x.Add(new XAttribute("apparent_load_c", _revit.ApparentLoadPhaseC));
                        x.Add(new XAttribute("apparent_current", _revit.ApparentCurrent));
                        x.Add(new XAttribute("apparent_current_a", _revit.ApparentCurrentPhaseA));
                        x.Add(new XAttribute("apparent_current_b", _revit.ApparentCurrentPhaseB));
                        x.Add(new XAttribute("apparent_current_c", _revit.ApparentCurrentPhaseC));
                        x.Add(new XAttribute("pf", _revit.PowerFactor));
                        x.Add(new XAttribute("rating", _revit.Rating));

                        // Same gate as setMagiCAD: mc attributes are written only when
                        // MagiCADPropertiesEnabled is on.
                        if (App.MagiCADPropertiesEnabled)
                        {
                            if (x.Attribute("mc") == null) x.Add(new XAttribute("mc", "true"));

                            int stageIndex = 0;
                            // Same stage choice as setMagiCAD: column 0 for the early stage, 1
                            // otherwise.
                            if (App.MagiCADPropertiesEarlyStage)
                            {
                                stageIndex = 0;
                            }
                            else
                            {
                                stageIndex = 1;
                            }

                            if (x.Attribute("mc_stage") == null) x.Add(new XAttribute("mc_stage", stageIndex));

                            // Assign options through their own static boolean variable
                            foreach (var mcpar in MagiCADOptions.enableExternal.Keys)
                            {
                                // enableExternal is read here without the null check made in
                                // setMagiCAD, so it must already be initialised whenever
                                // MagiCADPropertiesEnabled is on.
                                if (MagiCADOptions.enableExternal[mcpar][stageIndex] == "True")
                                {
                                    // cable circuit parameters up to this point 
                                    if (mcpar == MagiCADOptions.eom_mc_parameters.CableCircuit_SubMainLength)
                                    {
                                        try
                                        {
                                            // Keeps the first token of the formatted sub-main
                                            // length; a missing GUID key or parameter skips it
                                            // silently.
                                            if (x.Attribute("mc_SubMainLength") == null) x.Add(new XAttribute("mc_SubMainLength", _revit.get_Parameter(MagiCADOptions.Guids[mcpar.ToString()]).AsValueString().Split()[0]));
                                        }
                                        catch (Exception)
                                        {
                                        }
                                    }

                                    if (mcpar == MagiCADOptions.eom_mc_parameters.CableCircuit_LoadLength)
                                    {
                                        try
                                        {
                                            // Same treatment for the load length, stored under
                                            // mc_LoadLength.
                                            if (x.Attribute("mc_LoadLength") == null) x.Add(new XAttribute("mc_LoadLength", _revit.get_Parameter(MagiCADOptions.Guids[mcpar.ToString()]).AsValueString().Split()[0]));
                                        }
                                        catch (Exception)
                                        {
                                        }
                                    }

                                }
                            }

                        }

                    }
                    catch (Exception e)
                    {
                        // Sets the shared error flag and falls back to zero loads and a power
                        // factor of 1 so export can continue; setXElementValue overwrites
                        // attributes the try already added instead of adding duplicates.
                        Util.eom_errors = true;
                        Util.Log("****** Error setting eom load attributes: (zero will be used to continue...). Revit error message: " + e.Message);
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
                    // num is the number of elements connected to the circuit.
                    x.Add(new XAttribute("num", _revit.Elements.Size.ToString()));
                    x.Add(new XAttribute("system_type", _revit.SystemType));
                    x.Add(new XAttribute("load_class", _revit.LoadClassifications));
                    x.Add(new XAttribute("load_name", _revit.LoadName));
                    // The label gains "[load name|classification]" only when both values are
                    // non-null.
                    if (_revit.LoadName != null && _revit.LoadClassifications != null)
                        this._init_txt += " [" + _revit.LoadName + "|" + _revit.LoadClassifications + "]";
                    // Each EOM value goes through GetParameter, which tries the known GUID first
                    // and then the shared parameter file; a missing value is stored as an empty
                    // string.
                    String ats_param = GetParameter(_revit, "EOM_ATS", BuiltInCategory.OST_ElectricalCircuit, GroupTypeId.Electrical);
                    if (ats_param != null)
                    {
                        _EOM_ATS = ats_param;
                    }
                    else
                    {
                        _EOM_ATS = "";
                    }
                    foreach (Element el in this._revit.Elements)
                    {
                        // The level is taken from the first element only, since the loop breaks
                        // after one pass; an element that is not a FamilyInstance passes null to
                        // Util.getLevel.
                        this._level = Util.getLevel(el as FamilyInstance);
                        break;
                    }

                    // An explicit EOM_Kind parameter wins; otherwise a circuit whose elements pass
                    // IsBoard gets the generic board kind "0:0", and every other circuit stays
                    // empty.
                    String kind_param = GetParameter(_revit, "EOM_Kind", BuiltInCategory.OST_ElectricalCircuit, GroupTypeId.Electrical);
                    if (kind_param != null)
                    {
                        _EOM_Kind = kind_param;
                    }
                    else
                    {
                        _EOM_Kind = "";
                        if (elementOM.IsBoard(this._revit))
                        {
                            _EOM_Kind = "0:0";
                        }
                    }
                    // For boards the load name is replaced by the first element's name unless that
                    // element's category name marks it as a fixture; only the first element is
                    // examined.
                    if (_EOM_Kind != null && _EOM_Kind.StartsWith("0:")) // Distribution Boards
                    {
                        ElementSet es = this._revit.Elements;
                        foreach (Element e in es)
                        {
                            if (!(e.Category.Name.Contains("Fixtures") || e.Category.Name == "Mechanical Fixtures"))
                                x.Attribute("load_name").Value = e.Name;
                            break;
                        }
                    }
                    // Stored as empty text when missing, so the unchecked _EOM_Kind_Source getter
                    // always finds the attribute afterwards.
                    String kindsource_param = GetParameter(_revit, "EOM_Kind_Source", BuiltInCategory.OST_ElectricalCircuit, GroupTypeId.Electrical);
                    if (kindsource_param != null)
                    {
                        _EOM_Kind_Source = kindsource_param;
                    }
                    else
                    {
                        _EOM_Kind_Source = "";
                    }
                    String supplied_by_source_param = GetParameter(_revit, "EOM_supplied_by_source", BuiltInCategory.OST_ElectricalCircuit, GroupTypeId.Electrical);
                    if (supplied_by_source_param != null)
                    {
                        try
                        {
                            // Convert.ToBoolean accepts only "True" or "False" in any case with
                            // surrounding spaces; any other text throws and is stored as false.
                            _EOM_supplied_by_source = Convert.ToBoolean(supplied_by_source_param);
                        }
                        catch (Exception e) { _EOM_supplied_by_source = false; }
                    }
                    else
                    {
                        _EOM_supplied_by_source = false;
                    }

                    // Notes and equipment type are written only when non-empty, so circuits
                    // without them have no such attribute at all rather than an empty one.
                    String notesParameter = GetParameter(_revit, "[eom] Notes", BuiltInCategory.OST_ElectricalCircuit, GroupTypeId.Electrical);
                    if (notesParameter != null && notesParameter.Length > 0)
                    {
                        try
                        {
                            _EOM_Note = notesParameter;
                        }
                        catch (Exception e)
                        { 
                        }
                    }

                    String equipmentTypeParameter = GetParameter(_revit, "EOM_EquipmentType", BuiltInCategory.OST_ElectricalCircuit, GroupTypeId.Electrical);
                    if (equipmentTypeParameter != null && equipmentTypeParameter.Length > 0)
                    {
                        try
                        {
                            _EOM_EquipmentType = equipmentTypeParameter;
                        }
                        catch (Exception e) 
                        { 
                        }
                    }

                    // Spaces and profile come last because setProfile reads _EOM_Kind, which is
                    // final only after the steps above.
                    if (App.IncludeCircuitSpaces)
                    {
                        this.setSpace();
                    }

                    if (App.UseEOMProfiles)
                    {
                        // Profile matching needs a selected profile; without one the node gets no
                        // prof_ attributes.
                        if (App.selectedProfile != null) this.setProfile();
                    }
                }
            }
        }
        /// <summary>
        /// Builds the profile lookup key of a main board from its family name, type name and phase (1 or 3).
        /// The phase comes from the board's distribution system, or else from the poles of the given circuits.
        /// </summary>
        public static string MainBoardProfileKey(FamilyInstance panel, IEnumerable<ElectricalSystem> circuits, out int phase)
        {
            // Defaults to single phase when neither the distribution system nor the circuits
            // indicate three phases.
            phase = 1;
            DistributionSysType sysType = null;
            try
            {
                // Any failure reading or resolving the distribution system is swallowed and
                // treated as having none.
                Parameter distSysTypeParameter = panel.get_Parameter(BuiltInParameter.RBS_FAMILY_CONTENT_DISTRIBUTION_TYPE_PARAM);
                if (distSysTypeParameter != null) sysType = panel.Document.GetElement(distSysTypeParameter.AsElementId()) as DistributionSysType;
            }
            catch { }

            if (sysType != null)
            {
                // A known distribution system decides on its own: a single-phase system keeps
                // phase 1 even if a circuit has three poles.
                if (sysType.ElectricalPhase == ElectricalPhase.ThreePhase) phase = 3;
            }
            else if (circuits != null && circuits.Any(c => c.PolesNumber > 2))
            {
                // Only without a distribution system does any circuit with more than two poles
                // make the board three-phase.
                phase = 3;
            }

            // Lower-cased family and type names plus phase, so family "Board X" with type "250A"
            // on three phases gives "board x (250a)_3".
            return (panel.Symbol.FamilyName + " (" + panel.Symbol.Name + ")_" + phase).ToLower();
        }
        public void setMainBoardProfile(FamilyInstance panel)
        {
            // Profile rows are keyed on the family/type of the PLACED instance (symbol.family.name + (symbol.name)_{phase}),
            // so re-resolve the panel from _FamilyInstanceId.
            long instanceId;
            // A stored FamilyInstanceId that parses and resolves to a family instance replaces the
            // passed panel; otherwise the argument is used as given.
            if (panel != null && long.TryParse(_FamilyInstanceId, out instanceId))
            {
                FamilyInstance fromId = panel.Document.GetElement(new ElementId(instanceId)) as FamilyInstance;
                if (fromId != null) panel = fromId;
            }
            if (panel == null || panel.Symbol == null) return; // not a placed main board

            // Phase is taken from the board's distribution system, or else from the poles of its child circuits.
            List<ElectricalSystem> circuits = new List<ElectricalSystem>();
            foreach (TreeNode tn in this.Nodes)
            {
                // Only child nodes that carry a circuit feed the pole-based phase fallback in
                // MainBoardProfileKey.
                if (tn is elementOM && ((elementOM)tn)._revit != null) circuits.Add(((elementOM)tn)._revit);
            }
            int phase;
            string key = MainBoardProfileKey(panel, circuits, out phase);
            // familyRoot is the key up to and including its last underscore, for example "board x
            // (250a)_", used to find the same board type at another phase.
            string familyRoot = key.Substring(0, key.LastIndexOf('_') + 1);

            XElement profileRow = null;
            foreach (XElement location in App.selectedProfile.Elements())
            {
                // Only locations whose FC is "False" hold board rows; every location must carry FC
                // and Phase, since their values are read unchecked.
                if (location.Attribute("FC").Value != false.ToString()) continue; // board profile locations
                bool phaseMatches = location.Attribute("Phase").Value == phase.ToString();
                foreach (XElement row in location.Elements())
                {
                    string family = row.Attribute("Family").Value.ToLower();
                    // An exact key in a location of the matching phase wins at once and replaces
                    // any fallback found earlier.
                    if (phaseMatches && family == key) { profileRow = row; break; }
                    // Otherwise the first row with the same family root and no further underscore
                    // is kept as a fallback from any phase: "board x (250a)_1" qualifies for key
                    // "board x (250a)_3", while "board x (250a)_1_b" does not.
                    if (profileRow == null && family.StartsWith(familyRoot) && family.IndexOf('_', familyRoot.Length) < 0)
                        profileRow = row; // same board type, different phase
                }
                // The outer loop stops only on an exact match; with just a fallback the search
                // goes on through later locations.
                if (profileRow != null && phaseMatches && profileRow.Attribute("Family").Value.ToLower() == key) break;
            }

            // Diagnostics: shows which family key was looked up and whether a profile row was found.
            Util.Log("Main board " + this.Text + " (FamilyInstanceId " + _FamilyInstanceId + "): profile key '" + key
                     + "', " + (profileRow == null ? "no profile row" : "profile row '" + profileRow.Attribute("Family").Value + "'"));
            // Without any matching row nothing is written.
            if (profileRow == null) return;
            // Copies only these four fields, each under a prof_ prefix and only when present on
            // the row; earlier values are overwritten.
            foreach (string fieldName in new[] { "Family", "BoardRating", "BoardFaultLevel", "BoardRMS1s" })
            {
                if (profileRow.Attribute(fieldName) != null) setXElementValue("prof_" + fieldName, profileRow.Attribute(fieldName).Value);
            }
        }
        private void setProfile()
        {
            // The node counts as a board when marked as a panel or when its kind is exactly "0:0";
            // when called during construction isPanel has not been written, so only the kind
            // decides.
            bool IsDistOrSub = this._isPanel || this._EOM_Kind == "0:0";
            int phase = this._revit.PolesNumber;
            // Maps poles to the profile's phase values: three or more poles give 3, one or two
            // give 1.
            if (phase > 2) phase = 3; else phase = 1; // to match EOM profile convention (1 or 3)

            // The foreach casts every element on the circuit to FamilyInstance.
            foreach (FamilyInstance circuitElement in _revit.Elements)
            {
                // The key ends with the raw pole count rather than the mapped phase, so a two-pole
                // circuit searches phase-1 locations for a row whose family ends in "_2".
                string familyKey = (circuitElement.Symbol.FamilyName + " (" + circuitElement.Symbol.Name + ")_" + this._revit.PolesNumber).ToLower();
                foreach (XElement location in App.selectedProfile.Elements())
                {
                    // Board rows sit in locations whose FC is "False" and final-circuit rows in
                    // those whose FC is "True"; the location's Phase must equal the mapped phase.
                    if (location.Attribute("FC").Value == (!IsDistOrSub).ToString() && location.Attribute("Phase").Value == phase.ToString())
                    {
                        foreach (XElement row in location.Elements())
                        {
                            // Both sides are lower-cased, so the match ignores case.
                            if (row.Attribute("Family").Value.ToLower() == familyKey.ToLower())
                            {
                                foreach (XAttribute attribute in row.Attributes())
                                {
                                    // Every attribute of the row is added with a prof_ prefix
                                    // through x.Add, which throws on an existing name, so only one
                                    // row can be applied to a node.
                                    x.Add(new XAttribute("prof_" + attribute.Name.LocalName, attribute.Value));
                                    if (IsDistOrSub == true && attribute.Name.LocalName == "KIND_ID")
                                    {
                                        // For boards, KIND_ID "0" sets SWB to "1", "1" sets it to
                                        // "0", and any other value leaves SWB empty.
                                        if (attribute.Value == "0") _EOM_SWB = "1"; else if (attribute.Value == "1") _EOM_SWB = "0"; else _EOM_SWB = "";
                                        if (attribute.Value != "0" && attribute.Value != "1" && attribute.Value != "")
                                        {
                                            // Other KIND_ID values refine the kind only when it is
                                            // unset or the generic "0:0", so a kind from the
                                            // EOM_Kind parameter is kept; for example KIND_ID "3"
                                            // turns "0:0" into "0:1" and "10" gives "0:5", while
                                            // unlisted values leave it unchanged.
                                            if (_EOM_Kind == null || _EOM_Kind == "0:0")
                                            {
                                                if (attribute.Value == "2") { _EOM_Kind = "0:4"; }
                                                else if (attribute.Value == "3") { _EOM_Kind = "0:1"; }
                                                else if (attribute.Value == "4") { _EOM_Kind = "0:2"; }
                                                else if (attribute.Value == "5") { _EOM_Kind = "0:3"; }
                                                else if (attribute.Value == "6") { _EOM_Kind = "0:6"; }
                                                else if (attribute.Value == "7") { _EOM_Kind = "0:7"; }
                                                else if (attribute.Value == "8") { _EOM_Kind = "0:8"; }
                                                else if (attribute.Value == "9") { _EOM_Kind = "0:9"; }
                                                else if (attribute.Value == "10") { _EOM_Kind = "0:5"; }
                                            }
                                        }
                                    }
                                }
                                // Returns after the first matching row, so later circuit elements
                                // and locations are never examined.
                                return;
                            }
                        }
                    }
                }
            }
        }
        private void setXElementValue(String arg, String value)
        {
            // Creates the attribute or overwrites it, so setting a property twice never produces a
            // duplicate attribute.
            if (x.Attribute(arg) == null) x.Add(new XAttribute(arg, value));
            else x.Attribute(arg).Value = value;
        }
        private String getXElementValue(String arg)
        {
            // Returns null for a missing attribute, letting string getters tell never written
            // apart from empty.
            if (x.Attribute(arg) == null) return null;
            else return x.Attribute(arg).Value;
        }
        /// <summary>
        /// Map from EOM parameter display names to shared parameter GUIDs; stays null until
        /// initParams runs.
        /// </summary>
        public static Dictionary<string, Guid> EOM_PARAM_GUIDS;

        public static void initParams()
        {
            // Built on first use only; a name repeated among the Add calls below would throw, so
            // each name must appear once.
            if (EOM_PARAM_GUIDS == null)
            {
                EOM_PARAM_GUIDS = new Dictionary<string, Guid>();

                // These first names are the ones setXAtributesForExport and setSpaces pass to
                // GetParameter, so they take the GUID fast path.
                EOM_PARAM_GUIDS.Add("EOM_Kind", new Guid("1ed7f869-5de3-4a12-8beb-78684126f575"));
                EOM_PARAM_GUIDS.Add("EOM_EquipmentType", new Guid("e250a83b-8dbd-4435-ba3a-9f8eb31dba32"));
                EOM_PARAM_GUIDS.Add("EOM_Spaces", new Guid("61771e40-3070-4f17-848a-ae79724725d1"));
                EOM_PARAM_GUIDS.Add("EOM_ATS", new Guid("e70d74d4-32c2-42e4-babe-0859a05d746a"));
                EOM_PARAM_GUIDS.Add("EOM_Kind_Source", new Guid("54f8b413-d796-4eee-8b8c-1453bf2fd335"));
                EOM_PARAM_GUIDS.Add("EOM_supplied_by_source", new Guid("6c629974-e37e-474c-b739-65a7064abb78"));
                

                // The "[eom]" names are matched by exact text, including spacing, units and
                // symbols.
                EOM_PARAM_GUIDS.Add("[eom] Notes", new Guid("00291511-6606-4251-8e37-919a0c9ee62b"));
                EOM_PARAM_GUIDS.Add("[eom] Equipment type", new Guid("5ab0cbfd-5ace-4bc2-a4a9-d9d4ad515cf7"));
                EOM_PARAM_GUIDS.Add("[eom] Prefix-Description", new Guid("5eff209f-e156-48ea-8a67-cea6f75624b6"));
                EOM_PARAM_GUIDS.Add("[eom] Prefix", new Guid("75e0db09-ffed-4abd-b17d-676ab4b1c242"));
                EOM_PARAM_GUIDS.Add("[eom] Description", new Guid("4b9c78cc-1a7c-4d18-ab94-32cff64be9cf"));
                EOM_PARAM_GUIDS.Add("[eom] Cable ID", new Guid("f3daa3e6-6231-4303-a4b5-675c7176c1ac"));
                EOM_PARAM_GUIDS.Add("[eom] Supply from", new Guid("3608d0d3-bd93-4d8f-b84f-f7673cd8c406"));
                EOM_PARAM_GUIDS.Add("[eom] Way", new Guid("50ceb032-2433-45f9-a536-8812098adc14"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage", new Guid("e15b9abb-bef0-41c3-a709-b6eda3c67c9e"));
                EOM_PARAM_GUIDS.Add("[eom] Circuit type", new Guid("af37dfa5-6e23-4beb-925d-1f2c71a0b27a"));
                EOM_PARAM_GUIDS.Add("[eom] Installation points", new Guid("68cab9c6-619d-456f-88ee-a3fb3c46e775"));
                EOM_PARAM_GUIDS.Add("[eom] Diversity factor", new Guid("a620b5c8-4710-4efd-af1e-9b01fb3696ff"));
                EOM_PARAM_GUIDS.Add("[eom] Power factor L1", new Guid("911d3a5f-8fda-4668-97f5-44f65a3c65a2"));
                EOM_PARAM_GUIDS.Add("[eom] Power factor L2", new Guid("704a14a1-fde8-4fce-8ef1-9b69a8123661"));
                EOM_PARAM_GUIDS.Add("[eom] Power factor L3", new Guid("4ba64924-f6ea-4892-bd45-465284aad563"));
                EOM_PARAM_GUIDS.Add("[eom] Harmonics - L1 (%)", new Guid("e1ecace0-d1d6-421c-be0b-85c44b3159cf"));
                EOM_PARAM_GUIDS.Add("[eom] Harmonics - L2 (%)", new Guid("3a24fa15-8eae-46be-9c92-8a8d9eadff2b"));
                EOM_PARAM_GUIDS.Add("[eom] Harmonics - L3 (%)", new Guid("abc1d56f-bcf8-462c-bab5-ca8abe004595"));
                EOM_PARAM_GUIDS.Add("[eom] Diversity factor - L1", new Guid("fa5dccd4-1378-4f69-af07-e35cf6a13ee6"));
                EOM_PARAM_GUIDS.Add("[eom] Diversity factor - L2", new Guid("0a01419b-9de4-43fa-86ef-0ddd4d7c0742"));
                EOM_PARAM_GUIDS.Add("[eom] Diversity factor - L3", new Guid("a201c46c-5860-4174-8593-f9b5b10e1b26"));
                EOM_PARAM_GUIDS.Add("[eom] Spare load (%)", new Guid("a4133800-b7aa-4c47-99d9-bf34f0f1f525"));
                EOM_PARAM_GUIDS.Add("[eom] kVA L1", new Guid("c04932a1-f6f0-4b4f-840c-5b9c5893708f"));
                EOM_PARAM_GUIDS.Add("[eom] kVA L2", new Guid("4db43ba0-d343-4d20-ac1f-afb8ec85bf41"));
                EOM_PARAM_GUIDS.Add("[eom] kVA L3", new Guid("5fcd8c43-6256-4743-bda9-87af68a33636"));
                EOM_PARAM_GUIDS.Add("[eom] kVA Total", new Guid("a6ee95d5-a408-4d05-b882-ecc8e6bb9a43"));
                EOM_PARAM_GUIDS.Add("[eom] kW L1", new Guid("dd47e28d-c3bc-4942-a8b1-022e1521698a"));
                EOM_PARAM_GUIDS.Add("[eom] kW L2", new Guid("001d183c-1503-4273-938f-e06e1e11835b"));
                EOM_PARAM_GUIDS.Add("[eom] kW L3", new Guid("feb49ceb-3d62-476b-8248-fabc91823324"));
                EOM_PARAM_GUIDS.Add("[eom] kW Total", new Guid("b96583bc-05db-4dc5-a864-c01b5b9e1fc6"));
                EOM_PARAM_GUIDS.Add("[eom] kVAr L1", new Guid("73bdd647-7b48-4724-ac36-c013bcc4f484"));
                EOM_PARAM_GUIDS.Add("[eom] kVAr L2", new Guid("9a07118d-5615-41c4-958f-713fa3f9738e"));
                EOM_PARAM_GUIDS.Add("[eom] kVAr L3", new Guid("5b470cda-8391-4c95-9b27-3d2099ab1232"));
                EOM_PARAM_GUIDS.Add("[eom] kVAr Total", new Guid("4dc569d6-3baf-4efd-93b0-c8aac4097768"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop from source L1 (%)", new Guid("e0601af4-3506-4268-ad3d-f26d359d6a84"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop from source L2 (%)", new Guid("7e57830b-9dd7-48fa-a59d-28c612819820"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop from source L3 (%)", new Guid("05a58fe0-fc67-491a-a6d0-2ba23b916f91"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop within circuit L1 (%)", new Guid("7873ea56-3f43-49c3-a0e3-a8aa000a2586"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop within circuit L2 (%)", new Guid("5d264b24-57b4-40df-939c-bcfbe7db6c2d"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop within circuit L3 (%)", new Guid("f540d060-df43-4723-833e-a81f0307f50c"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop Total L1 (%)", new Guid("7204350e-2014-4553-8d9e-8c087dcb3a57"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop Total L2 (%)", new Guid("3eaf3e53-a2c0-43cf-95a0-248bfe45972f"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop Total L3 (%)", new Guid("db96a04b-7d46-4bff-b9e0-965719e9766d"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop limit", new Guid("349f31fc-d25f-4fbe-808e-bfa3dfc4357f"));
                EOM_PARAM_GUIDS.Add("[eom] Wiring arrangment", new Guid("d21d4c7c-7c7f-401f-8ad2-dff9af9ad5b1"));
                EOM_PARAM_GUIDS.Add("[eom] Cable type", new Guid("8faef305-b949-4b2c-841f-d1824ec70f56"));
                EOM_PARAM_GUIDS.Add("[eom] Cable makeup", new Guid("8914118d-cf9c-4397-84b8-c228e19bf9c7"));
                EOM_PARAM_GUIDS.Add("[eom] Cable description", new Guid("9ef46a64-9ec0-43f0-8ed3-340d74519fdd"));
                EOM_PARAM_GUIDS.Add("[eom] Cable settings", new Guid("ac306f0e-faa6-4c6c-8977-b22a0d17ca99"));
                EOM_PARAM_GUIDS.Add("[eom] Cable length (m)", new Guid("b056dd39-c2a2-483c-aed7-e464712b67d6"));
                EOM_PARAM_GUIDS.Add("[eom] Cable temperature (°C)", new Guid("bf0e720b-c6de-4806-b72c-6f9f701532ca"));
                EOM_PARAM_GUIDS.Add("[eom] Cable table", new Guid("ccae299a-9fa0-4422-9660-89c611a4d1b1"));
                EOM_PARAM_GUIDS.Add("[eom] Cable cores", new Guid("fddcc0d0-499d-4660-b1fe-4872115600e5"));
                EOM_PARAM_GUIDS.Add("[eom] Installation method - Reference", new Guid("87528375-7457-4fd3-ae47-91eaacddf902"));
                EOM_PARAM_GUIDS.Add("[eom] Installation method settings", new Guid("29eac1a3-5618-4935-82e3-02b99fe44550"));
                EOM_PARAM_GUIDS.Add("[eom] Installation method", new Guid("f769971e-d938-4bc1-b4ae-36c0fe1bb51e"));
                EOM_PARAM_GUIDS.Add("[eom] Installation method reference", new Guid("c7e5a82e-e481-4558-b3bc-512dcb88b217"));
                EOM_PARAM_GUIDS.Add("[eom] CPC Installation", new Guid("4a7ebf55-4138-4dc0-b35f-a9ebd681ec95"));
                EOM_PARAM_GUIDS.Add("[eom] CPC total csa (mm²)", new Guid("4512f98f-68e7-4035-a219-1eac52c1c011"));
                EOM_PARAM_GUIDS.Add("[eom] CPC conductor (mm²)", new Guid("5437cd6a-e762-4beb-b7ad-97d24326b389"));
                EOM_PARAM_GUIDS.Add("[eom] CPC other (mm²)", new Guid("a124c7c0-25ba-4ca9-a45d-be58c5ead3df"));
                EOM_PARAM_GUIDS.Add("[eom] Correction Factors", new Guid("11169eb3-94e1-4860-9341-0bdf5e3d4253"));
                EOM_PARAM_GUIDS.Add("[eom] Overcurrent protective device", new Guid("08f32bbc-0d1c-43d2-b878-6b87031f0716"));
                EOM_PARAM_GUIDS.Add("[eom] Overcurrent protective device rating", new Guid("6f7582ea-753f-4124-8c1a-1807b2002c75"));
                EOM_PARAM_GUIDS.Add("[eom] Overcurrent Protective device type", new Guid("718b9b07-bd73-4aa7-bda5-ba6d2f8eabc4"));
                EOM_PARAM_GUIDS.Add("[eom] Overcurrent Protective device details", new Guid("18815517-ceab-488a-938b-d41867845a8b"));
                EOM_PARAM_GUIDS.Add("[eom] Overcurrent protective device BS(EN)", new Guid("50e156ad-e767-46b2-8d45-1ce2e09f2bdb"));
                EOM_PARAM_GUIDS.Add("[eom] RCD Operating Current (mA)", new Guid("613f9ca9-7487-4133-8952-75766940f264"));
                EOM_PARAM_GUIDS.Add("[eom] RCD Type", new Guid("9e29e3bf-ddde-477a-af07-3f288c6e2a02"));
                EOM_PARAM_GUIDS.Add("[eom] AFDD", new Guid("57c5e8a1-65ff-4376-8239-4322621761b4"));
                EOM_PARAM_GUIDS.Add("[eom] Short Circuit Capacity - Icu (kA)", new Guid("653fbf16-15c7-4ca0-9ae4-bc9119ec0981"));
                EOM_PARAM_GUIDS.Add("[eom] Short Circuit Capacity - Ics (kA)", new Guid("593c953f-f6d5-4382-9e95-6d61da3e7912"));
                EOM_PARAM_GUIDS.Add("[eom] Ib - Design Current", new Guid("3a8f0c86-d4eb-487f-8191-ce38ba8e1d44"));
                EOM_PARAM_GUIDS.Add("[eom] Ib L1 (A)", new Guid("a5daa46c-257b-4f61-b88e-754a3e671227"));
                EOM_PARAM_GUIDS.Add("[eom] Ib L2 (A)", new Guid("f1446498-d280-4322-80d9-bead7a60c138"));
                EOM_PARAM_GUIDS.Add("[eom] Ib L3 (A)", new Guid("aa2a23ed-4a91-4999-b2ea-26e980390e89"));
                EOM_PARAM_GUIDS.Add("[eom] Ib N (A)", new Guid("645e8da6-edec-4341-bb7c-899e3714c4d9"));
                EOM_PARAM_GUIDS.Add("[eom] min Iz - Conductor's effective capacity (A)", new Guid("943bfecb-2026-4452-8066-3dd1e0944059"));
                EOM_PARAM_GUIDS.Add("[eom] It - Conductor's tabulated capacity (A)", new Guid("9a3d4358-6c00-43c1-8531-e7a7599d98d3"));
                EOM_PARAM_GUIDS.Add("[eom] Z1 - Phase conductor impedance (Ω)", new Guid("62c66ba8-087e-4334-bfac-cd60bdf3dfe2"));
                EOM_PARAM_GUIDS.Add("[eom] Z2 - Earthing conductor impedance (Ω)", new Guid("af17c192-2c2f-455c-8fd7-4faf7e1ebe9c"));
                EOM_PARAM_GUIDS.Add("[eom] Ze Phase - External Phase Fault impedance (Ω)", new Guid("8488e5bf-b08b-41b4-b64f-c3f20acb4a18"));
                EOM_PARAM_GUIDS.Add("[eom] Ze Earth - External Earth Fault impedance (Ω)", new Guid("c986ed48-4787-4486-9880-534a21538a25"));
                EOM_PARAM_GUIDS.Add("[eom] Earth fault protection", new Guid("b3858113-9258-40ac-b875-ecc349bcb11a"));
                EOM_PARAM_GUIDS.Add("[eom] Phase fault max (kA)", new Guid("877b7113-8a86-447b-8433-6cbe995e4526"));
                EOM_PARAM_GUIDS.Add("[eom] Phase fault min (kA)", new Guid("ef45bccc-e619-4c3a-aec3-9875866ca020"));
                EOM_PARAM_GUIDS.Add("[eom] Phase fault at starting point (kA)", new Guid("40ac0066-1534-477f-92fe-72f0131115ea"));
                EOM_PARAM_GUIDS.Add("[eom] Device disconnection time at phase fault (sec)", new Guid("b26c5e2a-a86a-4124-961a-1e45f5a97b91"));
                EOM_PARAM_GUIDS.Add("[eom] Earth fault (kA)", new Guid("5f43cf18-3fc4-445e-9a06-118be4d2bd40"));
                EOM_PARAM_GUIDS.Add("[eom] Earth fault Max (kA)", new Guid("4d03a2fb-65fc-4216-a783-5f5c37335ace"));
                EOM_PARAM_GUIDS.Add("[eom] Earth Fault Loop Impedance - Zs (Ω)", new Guid("bab641bb-8a65-4fcf-9848-c9db124aa214"));
                EOM_PARAM_GUIDS.Add("[eom] Maximum Earth Fault Loop Impedance - max Zs (Ω)", new Guid("3ed00bb5-a036-4426-a7d1-07bbe062779d"));
                EOM_PARAM_GUIDS.Add("[eom] Maximum Earth Fault Disconnection time (sec)", new Guid("a5abf3a4-4125-48a0-91bf-11a1d4b95510"));
                EOM_PARAM_GUIDS.Add("[eom] Touch voltage (V)", new Guid("ea4e25a3-dbc0-46e4-aab2-b03de133b6dd"));
                EOM_PARAM_GUIDS.Add("[eom] Maximum touch voltage (V)", new Guid("3450b695-15eb-468c-86de-046f4c19fc28"));
                EOM_PARAM_GUIDS.Add("[eom] Incomer device", new Guid("68508024-66b8-4ae4-b905-9ee46a26b07a"));
                EOM_PARAM_GUIDS.Add("[eom] IsDB", new Guid("3be9230f-efb2-4396-91f1-989e2a7387f9"));
                EOM_PARAM_GUIDS.Add("[eom] Cable remarks", new Guid("60d022bb-5cc1-4ea7-adee-fd62ef8dac49"));
                EOM_PARAM_GUIDS.Add("[eom] General notes", new Guid("ad7e3d7a-74d2-460d-82e7-10fdd1a51f21"));
                EOM_PARAM_GUIDS.Add("[eom] Cable classification", new Guid("27201faa-7a9c-4c4b-9ead-cc68dd79a4d8"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device type", new Guid("7dbaeed8-d592-4e53-9388-dabe57dfcde0"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device poles", new Guid("6f799869-d6b8-4963-8712-c0ae9aa9aacb"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device rating", new Guid("60531c99-a02c-4543-9e23-0e6c867912bf"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device overload setting", new Guid("dcdba28d-243a-4f77-aba9-b00f3f59caeb"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device settings", new Guid("b2d9e35d-6921-49aa-b481-d976d82f0e02"));
                EOM_PARAM_GUIDS.Add("[eom] Way no.", new Guid("f5567bc9-85bd-4a96-a48b-1accd1151986"));
                EOM_PARAM_GUIDS.Add("[eom] Phase", new Guid("18423a87-9060-4691-8a56-a511ee120a30"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Incomer device", new Guid("ca8c1e57-f471-419d-a584-4617b3ba5ed0"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Incomer device details", new Guid("63f239e7-7621-4078-96d1-da76a308a5e0"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Phase fault max (kA)", new Guid("6638b9e8-f9ba-4c59-bf0a-b4b844335ecf"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Earth fault (kA)", new Guid("a001f269-a5d0-40d9-ba76-5c5d5cf0f728"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Cable type", new Guid("a65402ba-17bc-4925-aea4-27f0a812459e"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Cable makeup", new Guid("06b184b1-9f8a-496e-baa7-09abfa8a61c5"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Cable description", new Guid("881b8f32-d9a6-41fe-9f1e-580ab3671003"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Cable length", new Guid("44c17c76-d623-4efa-a871-f6e16d99b804"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Ib - Design Current", new Guid("0fad954a-7032-4082-9032-b2c23725de10"));
                EOM_PARAM_GUIDS.Add("[eom] Circuit Way (ElectricalEquipment)", new Guid("dbed5558-340c-4786-a91f-55b8855f94bc"));
                EOM_PARAM_GUIDS.Add("[eom] Circuit Way (MechanicalEquipment)", new Guid("758a0c83-e8c2-4b4f-a20d-f969bcac2a3a"));
                EOM_PARAM_GUIDS.Add("[eom] Circuit Way (ElectricalFixtures)", new Guid("87a49558-af70-45a8-8926-19c44e4ef809"));
                EOM_PARAM_GUIDS.Add("[eom] Circuit Way (LightingFixtures)", new Guid("1f0a7460-9c71-492b-819d-339d050f10ba"));
            }
        }
        public static bool getEOM_PARAM_GUID(string param, ref Guid guid)
        {
            // Ensures the table exists; copies the GUID into guid and returns true for a known
            // name, leaving guid unchanged otherwise.
            initParams();
            if (EOM_PARAM_GUIDS.ContainsKey(param))
            {
                guid = EOM_PARAM_GUIDS[param];
                return true;
            }
            else return false;
        }
        public static String GetParameter(Element _revit, String parameter_name, BuiltInCategory category, ForgeTypeId parameterGroup, bool silent = true)
        {
            // Fast path: a known name is read directly by GUID, and a present parameter returns
            // AsString, which is null for parameters whose storage is not text.
            Guid guid = new Guid();
            if (getEOM_PARAM_GUID(parameter_name, ref guid)) {
                Parameter p = _revit.get_Parameter(guid);
                if (p == null) {
                    // then we don't have the parameter and probably we don't need to read it
                } else {
                    return p.AsString();
                }
            }

            // Reached for unknown names or elements lacking the parameter; falls back to the
            // shared parameter file.
            Document doc = _revit.Document;
            Autodesk.Revit.ApplicationServices.Application appRevit = _revit.Document.Application;
            ElementCategoryFilter efilter = new ElementCategoryFilter(category);
            Category Param_Cat = null;
            String SP_GroupName = "ElectricalOM Parameters";
            try
            {
                // A failing category lookup returns null; silent, true by default, suppresses
                // every log line in this method.
                Param_Cat = doc.Settings.Categories[category];
            }
            catch (Exception ee)
            {
                if (!silent) Util.Log("Error obtaining the shared parameter document category: " + ee.Message);
                return null;
            }

            if (Param_Cat != null)
            {
                // No shared parameter file means nothing can be resolved, so null is returned.
                DefinitionFile SP_File = Util.GetSharedParamsFile(appRevit);
                if (SP_File == null)
                {
                    if (!silent) Util.Log("[1] Error getting the shared parameters file.");
                    return null;
                }

                // The group "ElectricalOM Parameters" is fetched from the shared file or created
                // in it.
                DefinitionGroup SP_Group = Util.GetOrCreateSharedParamsGroup(SP_File, SP_GroupName);
                if (SP_Group == null)
                {
                    if (!silent) Util.Log("[2] Error getting the shared parameters group.");
                    return null;
                }
                // Whether the category allows bound parameters is passed on to the definition
                // lookup.
                Boolean TypeBinding = Param_Cat.AllowsBoundParameters;
                CategorySet myCategories = appRevit.Create.NewCategorySet();
                Autodesk.Revit.DB.Binding Param_Binding = null;
                try
                {
                    myCategories.Insert(Param_Cat);
                    Param_Binding = appRevit.Create.NewInstanceBinding(myCategories);
                }
                catch (Exception myEx)
                {
                    if (!silent) Util.Log($"Error adding '{Param_Cat.Name}' category to parameters binding set." + myEx.Message);
                    return null;
                }

                Element e = _revit;
                // The definition is looked up, or created, by name in the shared group; its GUID
                // is then used to read the value from the element.
                Definition Param_Definition = Util.GetOrCreateSharedParamsDefinition(SP_Group, parameter_name, TypeBinding);

                if (Param_Definition != null)
                {
                    Autodesk.Revit.DB.Parameter ep = e.get_Parameter(((ExternalDefinition)Param_Definition).GUID);
                    if (ep != null)
                    {
                        // Other parameters with the same name but a different GUID are deleted,
                        // leaving only the one matching the shared file; Document.Delete changes
                        // the model, so the caller must have an open transaction.
                        IList<Parameter> parameters = e.GetParameters(parameter_name);
                        foreach (Parameter p in parameters)
                        {
                            if (ep.GUID != p.GUID) e.Document.Delete(p.Id); // To delete possible previous shared parameters created.
                        }
                        // Returns the text value of the surviving parameter; a missing parameter
                        // or definition falls through to null.
                        return ep.AsString();
                    }
                }
                else
                {
                    if (!silent) Util.Log("Error in creating shared parameter.");
                }
            }

            return null;
        }
        /// <summary>
        /// Same shared-file lookup as GetParameter's fallback, fixed to the electrical circuit
        /// category, with no GUID fast path, no deletions and no logging; returns AsValueString,
        /// the formatted display text, or null on any failure.
        /// </summary>
        public static String GetParameterForExport(ElectricalSystem _revit, String pname)
        {

            Document doc = _revit.Document;
            Autodesk.Revit.ApplicationServices.Application appRevit = _revit.Document.Application;
            ElementCategoryFilter efilter = new ElementCategoryFilter(BuiltInCategory.OST_ElectricalCircuit);

            Category Param_Cat = null;
            String SP_GroupName = "ElectricalOM Parameters";
            try
            {
                // A failing category lookup returns null without logging.
                Param_Cat = doc.Settings.Categories[BuiltInCategory.OST_ElectricalCircuit];
            }
            catch (Exception ee)
            {
                return null;
            }

            if (Param_Cat != null)
            {
                DefinitionFile SP_File = Util.GetSharedParamsFile(appRevit);
                if (SP_File == null)
                {
                    return null;
                }

                DefinitionGroup SP_Group = Util.GetOrCreateSharedParamsGroup(SP_File, SP_GroupName);
                if (SP_Group == null)
                {
                    return null;
                }
                Boolean TypeBinding = Param_Cat.AllowsBoundParameters;
                CategorySet myCategories = appRevit.Create.NewCategorySet();
                Autodesk.Revit.DB.Binding Param_Binding = null;
                try
                {
                    myCategories.Insert(Param_Cat);
                    Param_Binding = appRevit.Create.NewInstanceBinding(myCategories);
                }
                catch (Exception myEx)
                {
                    return null;
                }
                Boolean add = false;
                Element e = _revit;
                Definition Param_Definition = Util.GetOrCreateSharedParamsDefinition(SP_Group, pname, TypeBinding);
                if (Param_Definition != null)
                {
                    // Reads the parameter by the definition's GUID; a missing definition or
                    // parameter both end in null.
                    Autodesk.Revit.DB.Parameter ep = e.get_Parameter(((ExternalDefinition)Param_Definition).GUID);
                    if (ep != null)
                    {
                        return ep.AsValueString();
                    }
                }
            }
 
            return null;
        }
        /// <summary>
        /// Deletes every parameter on the element whose name is a key of parameters, ignoring the
        /// values; each delete changes the document, so an open transaction is needed.
        /// </summary>
        public static void CleanEOMParameters(Element element, Dictionary<String, String> parameters)
        {
            foreach (String pname in parameters.Keys)
            {
                IList<Parameter> eps = element.GetParameters(pname);
                // Clean all parameters with pname (delete to recreate them later if duplicated or shared parameter does not match correct guid)
                foreach (Parameter ep in eps)
                {
                    element.Document.Delete(ep.Id);
                }
            }
        }
        public static bool SetParameters(Element _revit, Dictionary<String, String> parameters, BuiltInCategory category, ForgeTypeId parameter_group = null, bool visible = true)
        {
            // Without a group the parameters are placed under the Electrical group.
            if (parameter_group == null) parameter_group = GroupTypeId.Electrical;
            Document doc = _revit.Document;
            Autodesk.Revit.ApplicationServices.Application appRevit = _revit.Document.Application;
            ElementCategoryFilter efilter = new ElementCategoryFilter(category);

            Category Param_Cat = null;
            String SP_GroupName = "ElectricalOM Parameters";
            try
            {
                Param_Cat = doc.Settings.Categories[category];
            }
            catch (Exception ee)
            {
                // Each setup failure is shown to the user in a message box and ends the call with
                // false.
                MessageBox.Show("Error obtaining the shared parameter document category: " + ee.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error); // There may not be any elements fitting this category filter in the document.
                return false;
            }

            if (Param_Cat != null)
            {
                DefinitionFile SP_File = Util.GetSharedParamsFile(appRevit);
                if (SP_File == null)
                {
                    MessageBox.Show("[-1] Error getting the shared parameters file.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return false;
                }

                DefinitionGroup SP_Group = Util.GetOrCreateSharedParamsGroup(SP_File, SP_GroupName);
                if (SP_Group == null)
                {
                    MessageBox.Show("[0] Error getting the shared parameters group.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return false;
                }
                // TypeBinding is false whenever visible is false; it is passed on to the
                // definition lookup for each name.
                Boolean TypeBinding = visible && Param_Cat.AllowsBoundParameters;
                CategorySet myCategories = appRevit.Create.NewCategorySet();
                Autodesk.Revit.DB.Binding Param_Binding = null;
                try
                {
                    myCategories.Insert(Param_Cat);
                    Param_Binding = appRevit.Create.NewInstanceBinding(myCategories);
                }
                catch (Exception myEx)
                {
                    MessageBox.Show($"Error adding '{Param_Cat.Name}' category to parameters binding set." + myEx.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return false;
                }
                Boolean add = false;
                Element e = _revit;

                // GUIDs of parameters written in the first pass; the second pass keeps only
                // parameters carrying these GUIDs.
                List<String> remainingGUIDs = new List<String>();

                foreach (String pname in parameters.Keys)
                {
                    Definition Param_Definition = Util.GetOrCreateSharedParamsDefinition(SP_Group, pname, TypeBinding);
                    if (Param_Definition != null)
                    {
                        // Binds each definition to the category as an instance parameter in the
                        // chosen group before reading it, so the element can expose the parameter
                        // in the same call.
                        doc.ParameterBindings.Insert(Param_Definition, Param_Binding, parameter_group);
                        Autodesk.Revit.DB.Parameter ep = e.get_Parameter(((ExternalDefinition)Param_Definition).GUID);
                        if (ep != null)
                        {
                            String value = parameters[pname];

                            // Stores the raw string; Set returns false for a parameter whose
                            // storage is not text, and that result is not checked.
                            ep.Set(value);
                            // add turns true once any named parameter was found on the element,
                            // whatever Set returned.
                            add = true;
                            remainingGUIDs.Add(ep.GUID.ToString());

                            if (App.ImportDeviceRating)
                            {
                                double d;

                                // With ImportDeviceRating on, the protective device rating text
                                // also sets the circuit rating after removing "A", so "32A"
                                // becomes 32; text that does not parse leaves the rating
                                // unchanged.
                                if (pname=="[eom] Overcurrent protective device rating" && double.TryParse(value.Replace("A", ""), out d))
                                    (_revit as ElectricalSystem).Rating = d; 
                            }
                        }
                    }
                    else
                    {
                        // A missing definition shows an error but the loop carries on with the
                        // remaining names.
                        MessageBox.Show("Error in creating shared parameter.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    }
                }
                
                // Second pass: for each name, parameters whose GUID was not written above are
                // deleted, removing stale copies of the same name.
                foreach (String pname in parameters.Keys)
                {
                    IList<Parameter> namedParameters = e.GetParameters(pname);
                    foreach (Parameter p in namedParameters)
                    {
                        if (!remainingGUIDs.Contains(p.GUID.ToString())) e.Document.Delete(p.Id); // To delete possible previous shared parameters created.
                    }
                }

                // True when at least one parameter existed on the element and was written.
                return add;
            }
            else return false;
        }
    }
}
