using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.UI;
using EOMRevitBrowserWFC;
using RevitLinkOM.MagiCADUI;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;

using Frag = EOMRevitBrowserWFC.EOMRevitBrowserWF;
using sysRvt = Autodesk.Revit.DB.Electrical.ElectricalSystem;
using static RevitLinkOM.MagiCADUI.MagiCADOptions;

namespace RevitLinkOM
{
    public class elementOM : TreeNode
    {
        public static bool PhSet = false;
        public static string PhA = "L1";
        public static string PhB = "L2";
        public static string PhC = "L3";
        public static string[] sources = new string[2] { "Transformer", "Generator" };
        public static string[] boards = new string[10] { "Board", "UPS", "ATS", "Transformer", "Junction Box", "Lighting Column", "Busbar Trunking System", "Busbar Section", "Solar PV Inverter", "Rectifier" };
        public static string[] finalCircuits = new string[4] { "Final circuit", "PFC", "SPD", "Floating final circuit" };

        public String _init_txt;
        public XElement x;
        public sysRvt _revit;

        public override string ToString()
        {
            return this.Text;
        }

        public bool _isPanel
        {
            get
            {
                return x != null && x.Attribute("isPanel") != null && Convert.ToBoolean(x.Attribute("isPanel").Value);
            }
            set
            {
                setXElementValue("isPanel", value.ToString());
            }
        }

        public string _txt
        {
            set
            {
                setXElementValue("txt", value.ToString());
            }
        }

        public string _txt_sys
        {
            set
            {
                setXElementValue("txt_sys", value.ToString());
            }
        }

        public bool _isSpare
        {
            get
            {
                return Convert.ToBoolean(x.Attribute("isSpare").Value);
            }
            set
            {
                setXElementValue("isSpare", value.ToString());
            }
        }

        public bool _isSpace
        {
            get
            {
                return Convert.ToBoolean(x.Attribute("isSpace").Value);
            }
            set
            {
                setXElementValue("isSpace", value.ToString());
            }
        }

        public string _startSlot
        {
            get { return (x.Attribute("startSlot").Value); }
            set
            {
                setXElementValue("startSlot", value);
            }
        }

        public string _EOM_ATS
        {
            get { return getXElementValue("EOM_ATS"); }
            set
            {
                setXElementValue("EOM_ATS", value);
            }
        }

        public string _level
        {
            get { return getXElementValue("level"); }
            set
            {
                setXElementValue("level", value);
            }
        }

        public string _EOM_Kind
        {
            get { return getXElementValue("EOM_Kind"); }
            set
            {
                setXElementValue("EOM_Kind", value);
            }
        }

        public string _EOM_SWB
        {
            get { return getXElementValue("EOM_SWB"); }
            set
            {
                setXElementValue("EOM_SWB", value);
            }
        }

        public string _EOM_EquipmentType
        {
            get { return getXElementValue("EOM_EquipmentType"); }
            set
            {
                setXElementValue("EOM_EquipmentType", value);
            }
        }

        public string _EOM_Kind_Source
        {
            get { return (x.Attribute("EOM_Kind_Source").Value); }
            set
            {
                setXElementValue("EOM_Kind_Source", value);
            }
        }

        public bool _EOM_supplied_by_source
        {
            get
            {
                return x.Attribute("EOM_supplied_by_source") != null && Convert.ToBoolean(x.Attribute("EOM_supplied_by_source").Value);
            }
            set { setXElementValue("EOM_supplied_by_source", value.ToString()); }
        }

        public string _EOM_Note
        {
            set { setXElementValue("EOM_Notes", value.ToString()); }
        }

        public bool CanHaveMainSupplyParent()
        {
            if (x != null && this.Parent != null && this.Parent.Parent == null) { return true; }
            return false;
        }

        public bool IsSupply()
        {
            return (this.Parent == null) && _EOM_supplied_by_source;
        }


        public string _id
        {
            get { return (x.Attribute("id").Value); }
            set
            {
                setXElementValue("id", value);
            }
        }

        public string getEOMKindDescription()
        {
            string kind = _EOM_Kind;
            bool node_is_panel = false;
            if (kind != null)
            {
                string[] split = kind.Split(':');
                int index = 0;
                if (split.Length > 1) 
                { 
                    int.TryParse(split[1], out index);
                    if (split[0] == "0")
                    {
                        node_is_panel = true;
                    }
                }
                if (node_is_panel)
                {
                    if (isSourceNode() && IsSupply())
                    {
                        return sources[index];

                    }
                    else
                    {
                        return boards[index];
                    }
                }
                else
                {
                    return finalCircuits[index];
                }
            }
            return "";
        }

        public bool isPanelNode()
        {
            foreach (TreeNode node in this.Nodes)
            {
                foreach (TreeNode subchild in this.Nodes)
                {
                    return true;
                }
            }
            return false;
        }

        public bool isSourceNode()
        {
            if (this.Parent == null)
            {
                return true;
            }
            return false;
        }

        public string _poles
        {
            set { setXElementValue("poles", value.ToString()); }
        }

        public string _ph_label
        {
            set
            {
                setXElementValue("ph_label", value.ToString());
            }
        }

        public string _volts
        {
            get { return (x.Attribute("volts").Value); }
            set { setXElementValue("volts", value); }
        }

        private bool IsElectricalSystem()
        {
            return (_revit != null && (_revit.GetType() == typeof(sysRvt)));
        }

        public string _spaces
        {
            get { return getXElementValue("spaces"); }
            set { setXElementValue("spaces", value.ToString()); }
        }
        public string _spacesID
        {
            get { return getXElementValue("spacesID"); }
            set { setXElementValue("spacesID", value.ToString()); }
        }
        public string _spacesNo
        {
            get { return getXElementValue("spacesNo"); }
            set { setXElementValue("spacesNo", value.ToString()); }
        }
        public string _spacesTotalArea
        {
            get { return getXElementValue("spacesTotalArea"); }
            set { setXElementValue("spacesTotalArea", value.ToString()); }
        }
        public string _spacesArea
        {
            get { return getXElementValue("spacesArea"); }
            set { setXElementValue("spacesArea", value.ToString()); }
        }

        public string _space
        {
            get { return getXElementValue("space"); }
            set { setXElementValue("space", value.ToString()); }
        }
        public string _spaceType
        {
            get { return getXElementValue("spaceType"); }
            set { setXElementValue("spaceType", value.ToString()); }
        }
        public string _spaceArea
        {
            get { return getXElementValue("spaceArea"); }
            set { setXElementValue("spaceArea", value.ToString()); }
        }
        public string _spaceLightsWm2
        {
            get { return getXElementValue("spaceLightsWm2"); }
            set { setXElementValue("spaceLightsWm2", value.ToString()); }
        }
        public string _spacePowerWm2
        {
            get { return getXElementValue("spacePowerWm2"); }
            set { setXElementValue("spacePowerWm2", value.ToString()); }
        }

        public string _TotalAssignedSpaces
        {
            get { return getXElementValue("TotalAssignedSpaces"); }
            set { setXElementValue("TotalAssignedSpaces", value.ToString()); }
        }

        public string _FamilyInstanceId
        {
            get { return getXElementValue("FamilyInstanceId"); }
            set { setXElementValue("FamilyInstanceId", value.ToString()); }
        }

        public string _MaxWays
        {
            get { return getXElementValue("MaxWays"); }
            set { setXElementValue("MaxWays", value.ToString()); }
        }

        public void MapKindToFamily()
        { 
        }

        public void setMagiCAD(FamilyInstance rvt)
        {

            System.Globalization.CultureInfo.CurrentCulture = new System.Globalization.CultureInfo("en-GB");

            if (Frag.MagiCADPropertiesEnabled)
            {
                UtilBrowser.Log("Start elementOM set MagiCAD");

                #region main magicad props
                try
                {
                    if (x.Attribute("mc") == null) { x.Add(new XAttribute("mc", "true")); }

                    //early=0 checkbox=1
                    int ee = 0;
                    if (Frag.MagiCADPropertiesEarlyStage == false) { ee = 1; }
                    if (x.Attribute("mc_stage") == null) { x.Add(new XAttribute("mc_stage", ee)); }

                    if (MagiCADOptions.enableExternal == null) { MagiCADOptions.initMagiCadOptions(null); }

                    //panels
                    foreach (eom_mc_parameters e in MagiCADOptions.enableExternal.Keys)
                    {
                        if (MagiCADOptions.enableExternal[e][ee] == "True")
                        {
                            if (e == eom_mc_parameters.Board_W)
                            {
                                try
                                {
                                    if (x.Attribute("mc_Board_W_L1") == null) { x.Add(new XAttribute("mc_Board_W_L1", rvt.get_Parameter(MagiCADOptions.Guids[e.ToString() + "_L1"]).AsValueString().Split()[0])); }
                                    if (x.Attribute("mc_Board_W_L2") == null) { x.Add(new XAttribute("mc_Board_W_L2", rvt.get_Parameter(MagiCADOptions.Guids[e.ToString() + "_L2"]).AsValueString().Split()[0])); }
                                    if (x.Attribute("mc_Board_W_L3") == null) { x.Add(new XAttribute("mc_Board_W_L3", rvt.get_Parameter(MagiCADOptions.Guids[e.ToString() + "_L3"]).AsValueString().Split()[0])); }
                                }
                                catch (Exception) { continue; }
                            }
                            else if (e == eom_mc_parameters.Board_PowerFactor)
                            {
                                try
                                {
                                    if (x.Attribute("mc_Board_pf") == null) { x.Add(new XAttribute("mc_Board_pf", rvt.get_Parameter(MagiCADOptions.Guids[e.ToString()]).AsDouble().ToString())); }
                                }
                                catch (Exception) { continue; }
                            }
                            else if (e == eom_mc_parameters.Board_DiversityFactor)
                            {
                                try
                                {
                                    if (x.Attribute("mc_Board_df") == null) { x.Add(new XAttribute("mc_Board_df", rvt.get_Parameter(MagiCADOptions.Guids[e.ToString()]).AsDouble().ToString())); }
                                }
                                catch (Exception) { continue; }
                            }
                            else if (e == eom_mc_parameters.Board_SpareLoadPercentage)
                            {
                                try
                                {
                                    if (x.Attribute("mc_Board_sp") == null) { x.Add(new XAttribute("mc_Board_sp", rvt.get_Parameter(MagiCADOptions.Guids[e.ToString()]).AsDouble().ToString())); }
                                }
                                catch (Exception) { continue; }
                            }

                        }
                    }


                }
                catch (Exception ex)
                {
                    UtilBrowser.Log("**** Error set MagiCAD: " + ex.Message);
                }
                #endregion
            }
        }

        public void setMaxWays(FamilyInstance rvt)
        {
            UtilBrowser.Log("Start elementOM set Max Ways");

            #region max ways
            try
            {
                int maxWaysInt = 0;
                Parameter pnlRating = rvt.get_Parameter(BuiltInParameter.RBS_ELEC_MAX_POLE_BREAKERS);
                if (pnlRating != null) {

                    var cbRating = pnlRating.AsValueString();
                    if (cbRating != null)
                    {
                        maxWaysInt = pnlRating.AsInteger();
                    }
                }
                _MaxWays = maxWaysInt.ToString();
            }
            catch (Exception loadparameterex)
            {
                UtilBrowser.Log("**** Error set Max Ways: " + loadparameterex.Message);
            }
            #endregion
        }

        public void setFamilyInstanceId(FamilyInstance rvt)
        {
            UtilBrowser.Log("Start elementOM set FamilyInstanceId");

            #region get the id in the tag
            try
            {
                this._FamilyInstanceId = rvt.Id.IntegerValue.ToString();
            }
            catch (Exception tageerr_)
            {
                UtilBrowser.Log("**** Error assigned FamilyInstanceId: " + tageerr_.Message);
            }
            #endregion
        }
        public void setSpaces(FamilyInstance rvt)
        {
            UtilBrowser.Log("Start elementOM set assigned spaces");

            #region spaces new logic
            try
            {
                if (rvt != null)
                {
                    String spacesIDs = GetParameter(rvt, "EOM_Spaces", BuiltInCategory.OST_ElectricalEquipment, BuiltInParameterGroup.PG_ELECTRICAL_CIRCUITING);
                    if (spacesIDs != null && spacesIDs.StartsWith("{") && spacesIDs.EndsWith("}"))
                    {
                        List<Autodesk.Revit.DB.Mechanical.Space> spaceobj = new List<Autodesk.Revit.DB.Mechanical.Space>();
                        foreach (String spaceID in spacesIDs.Replace("}", "").Replace("{", "").Split(','))
                        {
                            ElementId spaceEleId = new ElementId(int.Parse(spaceID));
                            if (spaceEleId != null)
                            {
                                Autodesk.Revit.DB.Mechanical.Space tspace = rvt.Document.GetElement(spaceEleId) as Autodesk.Revit.DB.Mechanical.Space;
                                if (tspace != null)
                                {
                                    spaceobj.Add(tspace);
                                }
                            }
                        }
                        int countAssignedSpaces = spaceobj.Count;
                        _TotalAssignedSpaces = countAssignedSpaces.ToString();
                        for (int z = 0; z < spaceobj.Count; z++)
                        {

                            setXElementValue("SpaceN_" + z, spaceobj[z].Name);
                            setXElementValue("SpaceID_" + z, spaceobj[z].Id.ToString());
                            if (spaceobj[z].Level != null)
                            {
                                setXElementValue("SpaceF_" + z, spaceobj[z].Level.Name); 
                            }
                            else
                            {
                                setXElementValue("SpaceF_" + z, "");
                            }
                            setXElementValue("SpaceA_" + z, Math.Round(spaceobj[z].Area * 0.092903).ToString());


                            Autodesk.Revit.DB.Analysis.HVACLoadSpaceType spaceTypeObj = rvt.Document.GetElement(spaceobj[z].SpaceTypeId) as Autodesk.Revit.DB.Analysis.HVACLoadSpaceType;
                            if (spaceTypeObj != null)
                            {
                                setXElementValue("SpaceT_" + z, spaceTypeObj.SpaceTypeName);
                                setXElementValue("SpaceL_" + z, Math.Round(spaceTypeObj.LightingLoadDensity, 2).ToString());
                                setXElementValue("SpaceP_" + z, Math.Round(spaceTypeObj.PowerLoadDensity, 2).ToString());
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                UtilBrowser.Log("**** Error assigned spaces: " + ex.Message);
            }
            #endregion
        }

        private void setSpace()
        {
            try
            {
                List<String> s = new List<string>();
                List<double> a = new List<double>();
                List<String> id = new List<string>();

                UtilBrowser.Log("Start elementOM set space");

                if (this._revit.BaseEquipment != null && this._revit.BaseEquipment.Location != null)
                {
                    //spaces
                    foreach (Element item in this._revit.Elements)
                    {
                        if (item.Location as LocationPoint != null)
                        {
                            var space = _revit.Document.GetSpaceAtPoint((item.Location as LocationPoint).Point);
                            if (space != null)
                            {
                                if (space.Name != null && space.Name != "")
                                {
                                    if (!s.Contains(space.Name))
                                    {
                                        s.Add(space.Name);
                                        a.Add(space.Area);
                                        id.Add(space.Id.IntegerValue.ToString());
                                    }

                                }
                            }
                        }
                    }
                }
                _spaces = "";
                _spacesNo = s.Count.ToString();
                foreach (var item in s)
                {
                    _spaces += item + "|";
                }
                _spacesArea = "";
                double totalArea = 0;
                foreach (var item in a)
                {
                    totalArea += Math.Round((item / 10.7639111056), 2);
                    _spacesArea += Math.Round((item / 10.7639111056), 2).ToString() + "|";
                }
                _spacesTotalArea = totalArea.ToString();

            }
            catch (Exception ex)
            {
                UtilBrowser.Log("****** Error: Exception setting spaces: " + ex.Message);
            }
        }

        public elementOM(String txt, String id, sysRvt revitElement)
        {
            if (revitElement != null)
            {
                UtilBrowser.Log("Start elementOM creation ==> RevitID: " + revitElement.Id.IntegerValue.ToString() + " txt: " + txt + " ID: " + id);
            }
            else
            {
                UtilBrowser.Log("Start elementOM creation ==> RevitID: null " + " txt: " + txt + " ID: " + id);
            }

            this.x = new XElement("elementOM");
            this._revit = revitElement;

            this._id = id;
            this._init_txt = txt;
            this.Text = txt;
            this._isSpare = false;
            this._isSpace = false;
            this._startSlot = "";

            #region phase names
            if (this._revit != null)
            {
                if (PhSet == false)
                {
                    try
                    {
                        sysRvt system = _revit;
                        ElectricalSetting rcs = ElectricalSetting.GetElectricalSettings(system.Document);
                        PhA = rcs.CircuitNamePhaseA;
                        PhB = rcs.CircuitNamePhaseB;
                        PhC = rcs.CircuitNamePhaseC;
                    }
                    catch (Exception) { }
                }
                this._startSlot = _revit.StartSlot.ToString();
                this._poles = _revit.PolesNumber.ToString();

                if (_revit.PhaseLabel != null)
                {
                    if (PhA == _revit.PhaseLabel) { _ph_label = "L1"; }
                    else if (PhB == _revit.PhaseLabel) { _ph_label = "L2"; }
                    else if (PhC == _revit.PhaseLabel) { _ph_label = "L3"; }
                    else if (PhA + PhB + PhC == _revit.PhaseLabel) { _ph_label = "L1L2L3"; }
                    else if (PhA + PhB == _revit.PhaseLabel) { _ph_label = "L1L2"; }
                    else if (PhA + PhC == _revit.PhaseLabel) { _ph_label = "L1L3"; }
                    else if (PhB + PhA == _revit.PhaseLabel) { _ph_label = "L2L1"; }
                    else if (PhB + PhC == _revit.PhaseLabel) { _ph_label = "L2L3"; }
                    else if (PhC + PhA == _revit.PhaseLabel) { _ph_label = "L3L1"; }
                    else if (PhC + PhB == _revit.PhaseLabel) { _ph_label = "L3L2"; }
                    else { _ph_label = ""; }
                }
                else
                {
                    _ph_label = "";
                }
            }

            #endregion

            #region spares and spaces
            if (revitElement != null && revitElement.CircuitType == CircuitType.Spare)
            {
                _init_txt += " [spare]";
                this._isSpare = true;
                this._EOM_Kind = "";
                this._EOM_ATS = "";

                this.x.Add(new XAttribute("rvt_id", _revit.Id.IntegerValue.ToString()));
                this.x.Add(new XAttribute("apparent_load", _revit.ApparentLoad));
                this.x.Add(new XAttribute("apparent_load_a", _revit.ApparentLoadPhaseA));
                this.x.Add(new XAttribute("apparent_load_b", _revit.ApparentLoadPhaseB));
                this.x.Add(new XAttribute("apparent_load_c", _revit.ApparentLoadPhaseC));
                this.x.Add(new XAttribute("apparent_current", _revit.ApparentCurrent));
                this.x.Add(new XAttribute("apparent_current_a", _revit.ApparentCurrentPhaseA));
                this.x.Add(new XAttribute("apparent_current_b", _revit.ApparentCurrentPhaseB));
                this.x.Add(new XAttribute("apparent_current_c", _revit.ApparentCurrentPhaseC));
                this.x.Add(new XAttribute("rating", _revit.Rating));
                this.x.Add(new XAttribute("load_name", _revit.LoadName));

                this._EOM_Kind = "";
            }
            else if (revitElement != null && revitElement.CircuitType == CircuitType.Space)
            {
                _init_txt += " [space]";
                this._isSpace = true;

                this._EOM_Kind = "";
                this._EOM_ATS = "";

                this.x.Add(new XAttribute("rvt_id", _revit.Id.IntegerValue.ToString()));
                this.x.Add(new XAttribute("load_name", _revit.LoadName));
            }
            #endregion
            else
            {
                setXAtributesForExport();
            }
        }

        public static PartType GetFamilyPartType(FamilyInstance familyInstance)
        {
            if (familyInstance != null)
            {
                Family family = (familyInstance?.Symbol?.Family);

                if (family != null)
                {
#if PREREVIT2024
                    return (PartType)family.get_Parameter(BuiltInParameter.FAMILY_CONTENT_PART_TYPE).AsInteger();
#else
                    return (PartType)(family.get_Parameter(BuiltInParameter.FAMILY_CONTENT_PART_TYPE).AsInteger());
#endif
                }
            }
            return PartType.Undefined;
        }

        public static bool IsBoard(sysRvt e)
        {
            bool isBoard = false;
            int counter = 0;

            foreach (object a in e.Elements)
            {
                counter++;
                PartType partType = PartType.Normal;

                try
                {
                    partType = UtilBrowser.GetFamilyPartType(a as FamilyInstance);
                }
                catch { }

                if (partType == PartType.EquipmentSwitch)
                {
                    isBoard = false;
                    break;
                }
                else if (partType == PartType.PanelBoard || partType == PartType.OtherPanel)
                {
                    isBoard = true;
                }
                else if (((Element)a).Category.Id.IntegerValue == (int)BuiltInCategory.OST_ElectricalEquipment)
                {
                    isBoard = true;
                }
            }

            return isBoard;
        }

        public void setXAtributesForExport()
        {
            if (isSourceNode() && !IsElectricalSystem())
            {
                #region Source eom settings
                try
                {
                    ElementId eid = new ElementId(int.Parse(this._id));
                    Element rvtElem = null;
                    if (EOMRevitBrowserWFC.EOMRevitBrowserWF.doc == null)
                    {
                        rvtElem = _revit.Document.GetElement(eid);
                    }
                    else
                    {
                        rvtElem = EOMRevitBrowserWFC.EOMRevitBrowserWF.doc.Document.GetElement(eid);
                    }
                    if (rvtElem != null)
                    {
                        String ats = GetParameter(rvtElem, "EOM_ATS_EQ", BuiltInCategory.OST_ElectricalEquipment, BuiltInParameterGroup.PG_ELECTRICAL_CIRCUITING);
                        if (ats != null) { this._EOM_ATS = ats; } else { this._EOM_ATS = ""; }

                        String kind = GetParameter(rvtElem, "EOM_Kind_EQ", BuiltInCategory.OST_ElectricalEquipment, BuiltInParameterGroup.PG_ELECTRICAL_CIRCUITING);
                        if (kind != null) { this._EOM_Kind = kind; } else { this._EOM_Kind = "0:0"; }

                        String kind_source = GetParameter(rvtElem, "EOM_Kind_Source_EQ", BuiltInCategory.OST_ElectricalEquipment, BuiltInParameterGroup.PG_ELECTRICAL_CIRCUITING);
                        if (kind_source != null) { this._EOM_Kind_Source = kind_source; } else { this._EOM_Kind_Source = ""; }

                        String supply_source = GetParameter(rvtElem, "EOM_supplied_by_source_EQ", BuiltInCategory.OST_ElectricalEquipment, BuiltInParameterGroup.PG_ELECTRICAL_CIRCUITING);
                        if (supply_source != null) { try { this._EOM_supplied_by_source = Convert.ToBoolean(supply_source); } catch (Exception) { this._EOM_supplied_by_source = false; } } else { this._EOM_supplied_by_source = false; }
                    }
                }
                catch { }
                #endregion
            }
            else if (_revit != null && _revit.CircuitNumber != "<unnamed>")
            {
                #region basic eoms
                this.x.Add(new XAttribute("rvt_id", this._revit.Id.IntegerValue.ToString()));

                double len = 15.00;
                try { len = this._revit.Length * 0.3048; } catch { len = 15.00; }
                this.x.Add(new XAttribute("length", len));

                double volts = this._revit.Voltage * 0.09290304;
                this._volts = volts.ToString();

                try
                {
                    this.x.Add(new XAttribute("true_load", this._revit.TrueLoad));
                    this.x.Add(new XAttribute("true_load_a", this._revit.TrueLoadPhaseA));
                    this.x.Add(new XAttribute("true_load_b", this._revit.TrueLoadPhaseB));
                    this.x.Add(new XAttribute("true_load_c", this._revit.TrueLoadPhaseC));

                    this.x.Add(new XAttribute("apparent_load", this._revit.ApparentLoad));
                    this.x.Add(new XAttribute("apparent_load_a", this._revit.ApparentLoadPhaseA));
                    this.x.Add(new XAttribute("apparent_load_b", this._revit.ApparentLoadPhaseB));
                    this.x.Add(new XAttribute("apparent_load_c", this._revit.ApparentLoadPhaseC));

                    this.x.Add(new XAttribute("apparent_current", this._revit.ApparentCurrent));
                    this.x.Add(new XAttribute("apparent_current_a", this._revit.ApparentCurrentPhaseA));
                    this.x.Add(new XAttribute("apparent_current_b", this._revit.ApparentCurrentPhaseB));
                    this.x.Add(new XAttribute("apparent_current_c", this._revit.ApparentCurrentPhaseC));

                    this.x.Add(new XAttribute("pf", this._revit.PowerFactor));

                    this.x.Add(new XAttribute("rating", this._revit.Rating));

                    // MagiCAD Properties export
                    if (Frag.MagiCADPropertiesEnabled)
                    {
                        #region main magicad props
                        if (x.Attribute("mc") == null) { x.Add(new XAttribute("mc", "true")); }

                        //early=0 checkbox=1
                        int ee = 0;
                        if (Frag.MagiCADPropertiesEarlyStage == true) { ee = 0; }
                        else { ee = 1; }
                        if (x.Attribute("mc_stage") == null) { x.Add(new XAttribute("mc_stage", ee)); }


                        foreach (eom_mc_parameters e in MagiCADOptions.enableExternal.Keys)
                        {
                            if (MagiCADOptions.enableExternal[e][ee] == "True")
                            {
                                if (e == eom_mc_parameters.CableCircuit_SubMainLength)
                                {
                                    try
                                    {
                                        if (x.Attribute("mc_SubMainLength") == null) { x.Add(new XAttribute("mc_SubMainLength", _revit.get_Parameter(MagiCADOptions.Guids[e.ToString()]).AsValueString().Split()[0])); }
                                    }
                                    catch (Exception) { }

                                }

                                if (e == eom_mc_parameters.CableCircuit_LoadLength)
                                {
                                    try
                                    {
                                        if (x.Attribute("mc_LoadLength") == null) { x.Add(new XAttribute("mc_LoadLength", _revit.get_Parameter(MagiCADOptions.Guids[e.ToString()]).AsValueString().Split()[0])); }
                                    }
                                    catch (Exception) { }

                                }
                            }
                        }
                        #endregion
                    }
                }
                catch (Exception revitinerr)
                {
                    UtilBrowser.eom_errors = true;
                    UtilBrowser.Log("****** Error setting eom load attributes: (zero will be used to continue...). Revit error message: " + revitinerr.Message);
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
                #endregion

                this.x.Add(new XAttribute("num", this._revit.Elements.Size.ToString()));
                this.x.Add(new XAttribute("system_type", _revit.SystemType));
                this.x.Add(new XAttribute("load_class", _revit.LoadClassifications));
                this.x.Add(new XAttribute("load_name", _revit.LoadName));

                if (_revit.LoadName == "Other" && _revit.Elements.Size == 1)
                {
                    foreach (var q in _revit.Elements)
                    {
                        Parameter loadParam = ((FamilyInstance)q).get_Parameter(BuiltInParameter.ALL_MODEL_INSTANCE_COMMENTS);
                        if (loadParam != null)
                        {
                            String loadNameParam = loadParam.AsString();
                            if (loadNameParam != null && loadNameParam.Length > 0)
                            {
                                this.x.Attribute("load_name").Value = loadNameParam;
                                break;
                            }

                        }
                    }

                }

                if (_revit.LoadName != null && _revit.LoadClassifications != null) { _init_txt = _init_txt + " [" + _revit.LoadName + "|" + _revit.LoadClassifications + "]"; }

                #region wire size + wirename
                if (_revit.WireType != null)
                {
                    try
                    {
                        this.x.Add(new XAttribute("wire_size", this._revit.WireSizeString));
                        this.x.Add(new XAttribute("wire_name", _revit.WireType.Name));
                    }
                    catch (Exception wireinerr)
                    {
                        UtilBrowser.eom_errors = true;
                        UtilBrowser.Log("****** Error setting eom wiring attributes (3Ph cable will be used to continue...). Revit error message: " + wireinerr.Message);
                        this.x.Add(new XAttribute("wire_size", "3-#1mm, 1-#1mm, 1-#2.5mm"));
                        this.x.Add(new XAttribute("wire_name", "LSF Singles"));
                    }
                }
                #endregion
                #region phys eoms
                String ats = GetParameter(_revit, "EOM_ATS", BuiltInCategory.OST_ElectricalCircuit, BuiltInParameterGroup.PG_ELECTRICAL_CIRCUITING);
                if (ats != null) { this._EOM_ATS = ats; } else { this._EOM_ATS = ""; }
                foreach (Element e in _revit.Elements)
                {
                    this._level = UtilBrowser.getLevel((e as FamilyInstance));
                    break;
                }
                String kind = GetParameter(_revit, "EOM_Kind", BuiltInCategory.OST_ElectricalCircuit, BuiltInParameterGroup.PG_ELECTRICAL_CIRCUITING);
                if (kind != null) { this._EOM_Kind = kind; }
                else
                {
                    this._EOM_Kind = "";
                    if (IsBoard(_revit)) { this._EOM_Kind = "0:0"; }
                }
                if (this._EOM_Kind != null && this._EOM_Kind.StartsWith("0:"))
                {
                    foreach (Element e in _revit.Elements)
                    {
                        if (!e.Category.Name.Contains("Fixtures") && e.Category.Name != "Mechanical Fixtures")
                        {
                            this.x.Attribute("load_name").Value = e.Name;
                        }
                        break;
                    }
                }
                String kind_source = GetParameter(_revit, "EOM_Kind_Source", BuiltInCategory.OST_ElectricalCircuit, BuiltInParameterGroup.PG_ELECTRICAL_CIRCUITING);
                if (kind_source != null) { this._EOM_Kind_Source = kind_source; } else { this._EOM_Kind_Source = ""; }
                String supply_source = GetParameter(_revit, "EOM_supplied_by_source", BuiltInCategory.OST_ElectricalCircuit, BuiltInParameterGroup.PG_ELECTRICAL_CIRCUITING);
                if (supply_source != null) { try { this._EOM_supplied_by_source = Convert.ToBoolean(supply_source); } catch (Exception) { this._EOM_supplied_by_source = false; } } else { this._EOM_supplied_by_source = false; }

                String _panelNote = GetParameter(_revit, "[eom] Notes", BuiltInCategory.OST_ElectricalCircuit, BuiltInParameterGroup.PG_ELECTRICAL_CIRCUITING);
                if (_panelNote != null && _panelNote.Length > 0) { try { this._EOM_Note = _panelNote; } catch (Exception) { } }

                String _panelEQ = GetParameter(_revit, "EOM_EquipmentType", BuiltInCategory.OST_ElectricalCircuit, BuiltInParameterGroup.PG_ELECTRICAL_CIRCUITING);
                if (_panelEQ != null && _panelEQ.Length > 0) { try { this._EOM_EquipmentType = _panelEQ; } catch (Exception) { } }
                #endregion
                if (Frag.IncludeCircuitSpaces)
                {
                    setSpace();
                }
                if (EOMRevitBrowserWF.UseEOMProfiles && EOMRevitBrowserWFC.EOMRevitBrowserWF.selectedProfile != null)
                {
                    setProfile();
                }
            }
        }

        public void setProfile()
        {
            bool pannelNode = this._isPanel || this._EOM_Kind == "0:0";
            int phase = _revit.PolesNumber;
            if (phase <= 2) { phase = 1; }
            else { phase = 3; }

            foreach (var x in _revit.Elements)
            {
                FamilyInstance fi = (FamilyInstance)x;
                string typename = ((fi.Symbol.FamilyName + " (" + fi.Symbol.Name + ")_" + _revit.PolesNumber.ToString()).ToLower());

                foreach (XElement xn in EOMRevitBrowserWF.selectedProfile.Elements())
                {
                    if (xn.Attribute("FC").Value == (!pannelNode).ToString() && xn.Attribute("Phase").Value == phase.ToString())
                    {
                        foreach (XElement xfamily in xn.Elements())
                        {
                            if (xfamily.Attribute("Family").Value.ToLower() == typename.ToLower())
                            {
                                foreach (XAttribute xa in xfamily.Attributes())
                                {
                                    this.x.Add(new XAttribute("prof_" + xa.Name.LocalName, xa.Value));
                                    //update also elementOM attributes that are redundant with circuit profiles
                                    if (pannelNode && xa.Name.LocalName == "KIND_ID")
                                    {
                                        if (xa.Value == "0")
                                        {
                                            this._EOM_SWB = "1";
                                        }
                                        else if (xa.Value == "1")
                                        {
                                            this._EOM_SWB = "0";
                                        }
                                        else
                                        {
                                            this._EOM_SWB = "";
                                        }
                                        if (xa.Value != "0" && xa.Value != "1" && xa.Value != "")
                                        {
                                            if (this._EOM_Kind == null || this._EOM_Kind == "0:0")
                                            {
                                                if (xa.Value == "2") { this._EOM_Kind = "0:4"; }
                                                else if (xa.Value == "3") { this._EOM_Kind = "0:1"; }
                                                else if (xa.Value == "4") { this._EOM_Kind = "0:2"; }
                                                else if (xa.Value == "5") { this._EOM_Kind = "0:3"; }
                                                else if (xa.Value == "6") { this._EOM_Kind = "0:6"; }
                                                else if (xa.Value == "7") { this._EOM_Kind = "0:7"; }
                                                else if (xa.Value == "8") { this._EOM_Kind = "0:8"; }
                                                else if (xa.Value == "9") { this._EOM_Kind = "0:9"; }
                                                else if (xa.Value == "10") { this._EOM_Kind = "0:5"; }
                                            }
                                        }
                                    }
                                }
                                return;
                            }
                        }

                    }

                }
            }
        }

        // Builds the profile key of a main board from its family name, type name and phase count.
        // The phase count comes from the board's distribution system, or from its sub-circuits
        // when the distribution system cannot be resolved.
        public static string MainBoardProfileKey(FamilyInstance panel, IEnumerable<sysRvt> circuits, out int phase)
        {
            phase = 1;
            DistributionSysType dist = null;
            try
            {
                if (panel.get_Parameter(BuiltInParameter.RBS_FAMILY_CONTENT_DISTRIBUTION_SYSTEM) is Parameter distParam)
                {
                    dist = panel.Document.GetElement(distParam.AsElementId()) as DistributionSysType;
                }
            }
            catch { }

            if (dist != null)
            {
                // actual phase of the main board distribution system, the authoritative value
                if (dist.ElectricalPhase == ElectricalPhase.ThreePhase) { phase = 3; }
            }
            else if (circuits != null)
            {
                // fallback when the distribution system is not resolvable from the family instance:
                // a board is three phase if any sub-circuit runs on three phases
                if (circuits.Any(c => c.PolesNumber > 2)) { phase = 3; }
            }

            return (panel.Symbol.FamilyName + " (" + panel.Symbol.Name + ")_" + phase.ToString()).ToLower();
        }

        public void setMainBoardProfile()
        {
            // Resets any previously set profile values first.
            clearProfile();
            if (!EOMRevitBrowserWFC.EOMRevitBrowserWF.UseEOMProfiles || EOMRevitBrowserWFC.EOMRevitBrowserWF.selectedProfile == null) { return; }

            // Prefers the family instance recorded by id, falling back to the node's tag.
            FamilyInstance panel = null;
            int fid;
            if (EOMRevitBrowserWFC.EOMRevitBrowserWF.doc != null && int.TryParse(_FamilyInstanceId, out fid))
            {
                panel = EOMRevitBrowserWFC.EOMRevitBrowserWF.doc.Document.GetElement(new ElementId(fid)) as FamilyInstance;
            }
            if (panel == null) { panel = this.Tag as FamilyInstance; }
            setMainBoardProfile(panel, EOMRevitBrowserWFC.EOMRevitBrowserWF.selectedProfile);
        }

        // profile: root profile element (the one holding the FC/Phase blocks)
        public void setMainBoardProfile(FamilyInstance panel, XElement profile)
        {
            if (panel == null || panel.Symbol == null)
            {
                UtilBrowser.Log("Main board " + Text + " (FamilyInstanceId " + _FamilyInstanceId + "): family instance not found, no profile values");
                return;
            }

            List<sysRvt> circuits = new List<sysRvt>();
            foreach (TreeNode child in this.Nodes)
            {
                if (child is elementOM && ((elementOM)child)._revit != null) { circuits.Add(((elementOM)child)._revit); }
            }

            int phase;
            string key = MainBoardProfileKey(panel, circuits, out phase);
            string prefix = key.Substring(0, key.LastIndexOf('_') + 1);
            XElement row = null;

            // Exact key first (family name + type name + phases), otherwise the first row of the
            // same family and type name with any phase suffix.
            foreach (XElement el in profile.Elements())
            {
                if (el.Attribute("FC").Value != false.ToString()) { continue; } // board rows only
                bool phaseMatch = el.Attribute("Phase").Value == phase.ToString();
                foreach (XElement fel in el.Elements())
                {
                    string fam = fel.Attribute("Family").Value.ToLower();
                    if (phaseMatch && fam == key)
                    {
                        row = fel;
                        break;
                    }
                    // partial prefix match: same family and type name, no further suffix after the phase
                    if (row == null && fam.StartsWith(prefix) && fam.IndexOf('_', prefix.Length) < 0)
                    {
                        row = fel;
                    }
                }
                // stop once the exact row is found
                if (row != null && phaseMatch && row.Attribute("Family").Value.ToLower() == key) { break; }
            }

            UtilBrowser.Log("Main board " + Text + " (FamilyInstanceId " + _FamilyInstanceId + "): profile key '" + key + "', " + (row == null ? "no profile row" : "profile row '" + row.Attribute("Family").Value + "'"));
            if (row == null) { return; }

            foreach (string attr in new string[] { "Family", "BoardRating", "BoardFaultLevel", "BoardRMS1s" })
            {
                if (row.Attribute(attr) != null) { setXElementValue("prof_" + attr, row.Attribute(attr).Value); }
            }
        }

        public void clearProfile()
        {
            List<XAttribute> xa = new List<XAttribute>();
            foreach (XAttribute x in this.x.Attributes())
            {
                if (x.Name.LocalName.ToString().StartsWith("prof_"))
                {
                    xa.Add(x);
                }
            }
            foreach (var x in xa)
            {
                x.Remove();
            }
        }

        private void setXElementValue(String arg, String value)
        {
            if (x.Attribute(arg) == null) { x.Add(new XAttribute(arg, value)); }
            else { x.Attribute(arg).Value = value; }
        }

        private String getXElementValue(String arg)
        {
            if (x.Attribute(arg) == null) { return null; }
            else { return x.Attribute(arg).Value; }
        }

        #region set parameters

        public static Dictionary<string, Guid> EOM_PARAM_GUIDS;

        public static void initParams()
        {
            if (EOM_PARAM_GUIDS == null)
            {
                EOM_PARAM_GUIDS = new Dictionary<string, Guid>();
                EOM_PARAM_GUIDS.Add("EOM_Kind",	new Guid("1ed7f869-5de3-4a12-8beb-78684126f575"));
                EOM_PARAM_GUIDS.Add("EOM_EquipmentType",	new Guid("e250a83b-8dbd-4435-ba3a-9f8eb31dba32"));
                EOM_PARAM_GUIDS.Add("EOM_Spaces",	new Guid("61771e40-3070-4f17-848a-ae79724725d1"));
                EOM_PARAM_GUIDS.Add("EOM_ATS",	new Guid("e70d74d4-32c2-42e4-babe-0859a05d746a"));
                EOM_PARAM_GUIDS.Add("EOM_Kind_Source",	new Guid("54f8b413-d796-4eee-8b8c-1453bf2fd335"));
                EOM_PARAM_GUIDS.Add("EOM_supplied_by_source",	new Guid("6c629974-e37e-474c-b739-65a7064abb78"));
                EOM_PARAM_GUIDS.Add("[eom] Notes",	new Guid("00291511-6606-4251-8e37-919a0c9ee62b"));
                EOM_PARAM_GUIDS.Add("[eom] Equipment type",	new Guid("5ab0cbfd-5ace-4bc2-a4a9-d9d4ad515cf7"));
                EOM_PARAM_GUIDS.Add("[eom] Prefix-Description",	new Guid("5eff209f-e156-48ea-8a67-cea6f75624b6"));
                EOM_PARAM_GUIDS.Add("[eom] Prefix",	new Guid("75e0db09-ffed-4abd-b17d-676ab4b1c242"));
                EOM_PARAM_GUIDS.Add("[eom] Description",	new Guid("4b9c78cc-1a7c-4d18-ab94-32cff64be9cf"));
                EOM_PARAM_GUIDS.Add("[eom] Cable ID",	new Guid("f3daa3e6-6231-4303-a4b5-675c7176c1ac"));
                EOM_PARAM_GUIDS.Add("[eom] Supply from",	new Guid("3608d0d3-bd93-4d8f-b84f-f7673cd8c406"));
                EOM_PARAM_GUIDS.Add("[eom] Way",	new Guid("50ceb032-2433-45f9-a536-8812098adc14"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage",	new Guid("e15b9abb-bef0-41c3-a709-b6eda3c67c9e"));
                EOM_PARAM_GUIDS.Add("[eom] Circuit type",	new Guid("af37dfa5-6e23-4beb-925d-1f2c71a0b27a"));
                EOM_PARAM_GUIDS.Add("[eom] Installation points",	new Guid("68cab9c6-619d-456f-88ee-a3fb3c46e775"));
                EOM_PARAM_GUIDS.Add("[eom] Diversity factor",	new Guid("a620b5c8-4710-4efd-af1e-9b01fb3696ff"));
                EOM_PARAM_GUIDS.Add("[eom] Power factor L1",	new Guid("911d3a5f-8fda-4668-97f5-44f65a3c65a2"));
                EOM_PARAM_GUIDS.Add("[eom] Power factor L2",	new Guid("704a14a1-fde8-4fce-8ef1-9b69a8123661"));
                EOM_PARAM_GUIDS.Add("[eom] Power factor L3",	new Guid("4ba64924-f6ea-4892-bd45-465284aad563"));
                EOM_PARAM_GUIDS.Add("[eom] Harmonics - L1 (%)",	new Guid("e1ecace0-d1d6-421c-be0b-85c44b3159cf"));
                EOM_PARAM_GUIDS.Add("[eom] Harmonics - L2 (%)",	new Guid("3a24fa15-8eae-46be-9c92-8a8d9eadff2b"));
                EOM_PARAM_GUIDS.Add("[eom] Harmonics - L3 (%)",	new Guid("abc1d56f-bcf8-462c-bab5-ca8abe004595"));
                EOM_PARAM_GUIDS.Add("[eom] Diversity factor - L1",	new Guid("fa5dccd4-1378-4f69-af07-e35cf6a13ee6"));
                EOM_PARAM_GUIDS.Add("[eom] Diversity factor - L2",	new Guid("0a01419b-9de4-43fa-86ef-0ddd4d7c0742"));
                EOM_PARAM_GUIDS.Add("[eom] Diversity factor - L3",	new Guid("a201c46c-5860-4174-8593-f9b5b10e1b26"));
                EOM_PARAM_GUIDS.Add("[eom] Spare load (%)",	new Guid("a4133800-b7aa-4c47-99d9-bf34f0f1f525"));
                EOM_PARAM_GUIDS.Add("[eom] kVA L1",	new Guid("c04932a1-f6f0-4b4f-840c-5b9c5893708f"));
                EOM_PARAM_GUIDS.Add("[eom] kVA L2",	new Guid("4db43ba0-d343-4d20-ac1f-afb8ec85bf41"));
                EOM_PARAM_GUIDS.Add("[eom] kVA L3",	new Guid("5fcd8c43-6256-4743-bda9-87af68a33636"));
                EOM_PARAM_GUIDS.Add("[eom] kVA Total",	new Guid("a6ee95d5-a408-4d05-b882-ecc8e6bb9a43"));
                EOM_PARAM_GUIDS.Add("[eom] kW L1",	new Guid("dd47e28d-c3bc-4942-a8b1-022e1521698a"));
                EOM_PARAM_GUIDS.Add("[eom] kW L2",	new Guid("001d183c-1503-4273-938f-e06e1e11835b"));
                EOM_PARAM_GUIDS.Add("[eom] kW L3",	new Guid("feb49ceb-3d62-476b-8248-fabc91823324"));
                EOM_PARAM_GUIDS.Add("[eom] kW Total",	new Guid("b96583bc-05db-4dc5-a864-c01b5b9e1fc6"));
                EOM_PARAM_GUIDS.Add("[eom] kVAr L1",	new Guid("73bdd647-7b48-4724-ac36-c013bcc4f484"));
                EOM_PARAM_GUIDS.Add("[eom] kVAr L2",	new Guid("9a07118d-5615-41c4-958f-713fa3f9738e"));
                EOM_PARAM_GUIDS.Add("[eom] kVAr L3",	new Guid("5b470cda-8391-4c95-9b27-3d2099ab1232"));
                EOM_PARAM_GUIDS.Add("[eom] kVAr Total",	new Guid("4dc569d6-3baf-4efd-93b0-c8aac4097768"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop from source L1 (%)",	new Guid("e0601af4-3506-4268-ad3d-f26d359d6a84"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop from source L2 (%)",	new Guid("7e57830b-9dd7-48fa-a59d-28c612819820"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop from source L3 (%)",	new Guid("05a58fe0-fc67-491a-a6d0-2ba23b916f91"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop within circuit L1 (%)",	new Guid("7873ea56-3f43-49c3-a0e3-a8aa000a2586"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop within circuit L2 (%)",	new Guid("5d264b24-57b4-40df-939c-bcfbe7db6c2d"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop within circuit L3 (%)",	new Guid("f540d060-df43-4723-833e-a81f0307f50c"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop Total L1 (%)",	new Guid("7204350e-2014-4553-8d9e-8c087dcb3a57"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop Total L2 (%)",	new Guid("3eaf3e53-a2c0-43cf-95a0-248bfe45972f"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop Total L3 (%)",	new Guid("db96a04b-7d46-4bff-b9e0-965719e9766d"));
                EOM_PARAM_GUIDS.Add("[eom] Voltage drop limit",	new Guid("349f31fc-d25f-4fbe-808e-bfa3dfc4357f"));
                EOM_PARAM_GUIDS.Add("[eom] Wiring arrangment",	new Guid("d21d4c7c-7c7f-401f-8ad2-dff9af9ad5b1"));
                EOM_PARAM_GUIDS.Add("[eom] Cable type",	new Guid("8faef305-b949-4b2c-841f-d1824ec70f56"));
                EOM_PARAM_GUIDS.Add("[eom] Cable makeup",	new Guid("8914118d-cf9c-4397-84b8-c228e19bf9c7"));
                EOM_PARAM_GUIDS.Add("[eom] Cable csa (mm²)",	new Guid("a640214d-0057-4ed8-81f9-09a8676fc0d9"));
                EOM_PARAM_GUIDS.Add("[eom] Cable parallel runs",	new Guid("7b106b22-dd01-4fb2-b8f3-5acf4b7bbb4a"));
                EOM_PARAM_GUIDS.Add("[eom] Cable description",	new Guid("9ef46a64-9ec0-43f0-8ed3-340d74519fdd"));
                EOM_PARAM_GUIDS.Add("[eom] Cable settings",	new Guid("ac306f0e-faa6-4c6c-8977-b22a0d17ca99"));
                EOM_PARAM_GUIDS.Add("[eom] Cable length (m)",	new Guid("b056dd39-c2a2-483c-aed7-e464712b67d6"));
                EOM_PARAM_GUIDS.Add("[eom] Cable temperature (°C)",	new Guid("bf0e720b-c6de-4806-b72c-6f9f701532ca"));
                EOM_PARAM_GUIDS.Add("[eom] Cable table",	new Guid("ccae299a-9fa0-4422-9660-89c611a4d1b1"));
                EOM_PARAM_GUIDS.Add("[eom] Cable cores",	new Guid("fddcc0d0-499d-4660-b1fe-4872115600e5"));
                EOM_PARAM_GUIDS.Add("[eom] Installation method - Reference",	new Guid("87528375-7457-4fd3-ae47-91eaacddf902"));
                EOM_PARAM_GUIDS.Add("[eom] Installation method settings",	new Guid("29eac1a3-5618-4935-82e3-02b99fe44550"));
                EOM_PARAM_GUIDS.Add("[eom] Installation method",	new Guid("f769971e-d938-4bc1-b4ae-36c0fe1bb51e"));
                EOM_PARAM_GUIDS.Add("[eom] Installation method reference",	new Guid("c7e5a82e-e481-4558-b3bc-512dcb88b217"));
                EOM_PARAM_GUIDS.Add("[eom] CPC Installation",	new Guid("4a7ebf55-4138-4dc0-b35f-a9ebd681ec95"));
                EOM_PARAM_GUIDS.Add("[eom] CPC total csa (mm²)",	new Guid("4512f98f-68e7-4035-a219-1eac52c1c011"));
                EOM_PARAM_GUIDS.Add("[eom] CPC conductor (mm²)",	new Guid("5437cd6a-e762-4beb-b7ad-97d24326b389"));
                EOM_PARAM_GUIDS.Add("[eom] CPC other (mm²)",	new Guid("a124c7c0-25ba-4ca9-a45d-be58c5ead3df"));
                EOM_PARAM_GUIDS.Add("[eom] Correction Factors",	new Guid("11169eb3-94e1-4860-9341-0bdf5e3d4253"));
                EOM_PARAM_GUIDS.Add("[eom] Overcurrent protective device",	new Guid("08f32bbc-0d1c-43d2-b878-6b87031f0716"));
                EOM_PARAM_GUIDS.Add("[eom] Overcurrent protective device rating",	new Guid("6f7582ea-753f-4124-8c1a-1807b2002c75"));
                EOM_PARAM_GUIDS.Add("[eom] Overcurrent Protective device type",	new Guid("718b9b07-bd73-4aa7-bda5-ba6d2f8eabc4"));
                EOM_PARAM_GUIDS.Add("[eom] Overcurrent Protective device details",	new Guid("18815517-ceab-488a-938b-d41867845a8b"));
                EOM_PARAM_GUIDS.Add("[eom] Overcurrent protective device BS(EN)",	new Guid("50e156ad-e767-46b2-8d45-1ce2e09f2bdb"));
                EOM_PARAM_GUIDS.Add("[eom] RCD Operating Current (mA)",	new Guid("613f9ca9-7487-4133-8952-75766940f264"));
                EOM_PARAM_GUIDS.Add("[eom] RCD Type",	new Guid("9e29e3bf-ddde-477a-af07-3f288c6e2a02"));
                EOM_PARAM_GUIDS.Add("[eom] AFDD",	new Guid("57c5e8a1-65ff-4376-8239-4322621761b4"));
                EOM_PARAM_GUIDS.Add("[eom] Short Circuit Capacity - Icu (kA)",	new Guid("653fbf16-15c7-4ca0-9ae4-bc9119ec0981"));
                EOM_PARAM_GUIDS.Add("[eom] Short Circuit Capacity - Ics (kA)",	new Guid("593c953f-f6d5-4382-9e95-6d61da3e7912"));
                EOM_PARAM_GUIDS.Add("[eom] Ib - Design Current",	new Guid("3a8f0c86-d4eb-487f-8191-ce38ba8e1d44"));
                EOM_PARAM_GUIDS.Add("[eom] Ib L1 (A)",	new Guid("a5daa46c-257b-4f61-b88e-754a3e671227"));
                EOM_PARAM_GUIDS.Add("[eom] Ib L2 (A)",	new Guid("f1446498-d280-4322-80d9-bead7a60c138"));
                EOM_PARAM_GUIDS.Add("[eom] Ib L3 (A)",	new Guid("aa2a23ed-4a91-4999-b2ea-26e980390e89"));
                EOM_PARAM_GUIDS.Add("[eom] Ib N (A)",	new Guid("645e8da6-edec-4341-bb7c-899e3714c4d9"));
                EOM_PARAM_GUIDS.Add("[eom] min Iz - Conductor's effective capacity (A)",	new Guid("943bfecb-2026-4452-8066-3dd1e0944059"));
                EOM_PARAM_GUIDS.Add("[eom] It - Conductor's tabulated capacity (A)",	new Guid("9a3d4358-6c00-43c1-8531-e7a7599d98d3"));
                EOM_PARAM_GUIDS.Add("[eom] Z1 - Phase conductor impedance (Ω)",	new Guid("62c66ba8-087e-4334-bfac-cd60bdf3dfe2"));
                EOM_PARAM_GUIDS.Add("[eom] Z2 - Earthing conductor impedance (Ω)",	new Guid("af17c192-2c2f-455c-8fd7-4faf7e1ebe9c"));
                EOM_PARAM_GUIDS.Add("[eom] Ze Phase - External Phase Fault impedance (Ω)",	new Guid("8488e5bf-b08b-41b4-b64f-c3f20acb4a18"));
                EOM_PARAM_GUIDS.Add("[eom] Ze Earth - External Earth Fault impedance (Ω)",	new Guid("c986ed48-4787-4486-9880-534a21538a25"));
                EOM_PARAM_GUIDS.Add("[eom] Earth fault protection",	new Guid("b3858113-9258-40ac-b875-ecc349bcb11a"));
                EOM_PARAM_GUIDS.Add("[eom] Phase fault max (kA)",	new Guid("877b7113-8a86-447b-8433-6cbe995e4526"));
                EOM_PARAM_GUIDS.Add("[eom] Phase fault min (kA)",	new Guid("ef45bccc-e619-4c3a-aec3-9875866ca020"));
                EOM_PARAM_GUIDS.Add("[eom] Phase fault at starting point (kA)",	new Guid("40ac0066-1534-477f-92fe-72f0131115ea"));
                EOM_PARAM_GUIDS.Add("[eom] Device disconnection time at phase fault (sec)",	new Guid("b26c5e2a-a86a-4124-961a-1e45f5a97b91"));
                EOM_PARAM_GUIDS.Add("[eom] Earth fault (kA)",	new Guid("5f43cf18-3fc4-445e-9a06-118be4d2bd40"));
                EOM_PARAM_GUIDS.Add("[eom] Earth fault Max (kA)",	new Guid("4d03a2fb-65fc-4216-a783-5f5c37335ace"));
                EOM_PARAM_GUIDS.Add("[eom] Earth Fault Loop Impedance - Zs (Ω)",	new Guid("bab641bb-8a65-4fcf-9848-c9db124aa214"));
                EOM_PARAM_GUIDS.Add("[eom] Maximum Earth Fault Loop Impedance - max Zs (Ω)",	new Guid("3ed00bb5-a036-4426-a7d1-07bbe062779d"));
                EOM_PARAM_GUIDS.Add("[eom] Maximum Earth Fault Disconnection time (sec)",	new Guid("a5abf3a4-4125-48a0-91bf-11a1d4b95510"));
                EOM_PARAM_GUIDS.Add("[eom] Touch voltage (V)",	new Guid("ea4e25a3-dbc0-46e4-aab2-b03de133b6dd"));
                EOM_PARAM_GUIDS.Add("[eom] Maximum touch voltage (V)",	new Guid("3450b695-15eb-468c-86de-046f4c19fc28"));
                EOM_PARAM_GUIDS.Add("[eom] Incomer device",	new Guid("68508024-66b8-4ae4-b905-9ee46a26b07a"));
                EOM_PARAM_GUIDS.Add("[eom] IsDB",	new Guid("3be9230f-efb2-4396-91f1-989e2a7387f9"));
                EOM_PARAM_GUIDS.Add("[eom] Cable remarks",	new Guid("60d022bb-5cc1-4ea7-adee-fd62ef8dac49"));
                EOM_PARAM_GUIDS.Add("[eom] DB Assembly rating - InA (A)",	new Guid("a6048a0e-58f0-4af4-a405-3912a7d51c87"));
                EOM_PARAM_GUIDS.Add("[eom] DB Peak Fault Rating (kA)",	new Guid("702c8829-12b0-4051-89cb-513741bd923b"));
                EOM_PARAM_GUIDS.Add("[eom] DB Fault RMS Rating (kA@1s)",	new Guid("16bbc2a2-96f2-4703-8bfd-231115388840"));
                EOM_PARAM_GUIDS.Add("[eom] General notes",	new Guid("ad7e3d7a-74d2-460d-82e7-10fdd1a51f21"));
                EOM_PARAM_GUIDS.Add("[eom] Cable classification",	new Guid("27201faa-7a9c-4c4b-9ead-cc68dd79a4d8"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device type",	new Guid("7dbaeed8-d592-4e53-9388-dabe57dfcde0"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device poles",	new Guid("6f799869-d6b8-4963-8712-c0ae9aa9aacb"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device rating",	new Guid("60531c99-a02c-4543-9e23-0e6c867912bf"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device overload setting",	new Guid("dcdba28d-243a-4f77-aba9-b00f3f59caeb"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device settings",	new Guid("b2d9e35d-6921-49aa-b481-d976d82f0e02"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device curve",	new Guid("e6e5761a-e712-4c2a-89df-7b86bc289c4c"));
                EOM_PARAM_GUIDS.Add("[eom] Way no.",	new Guid("f5567bc9-85bd-4a96-a48b-1accd1151986"));
                EOM_PARAM_GUIDS.Add("[eom] Phase",	new Guid("18423a87-9060-4691-8a56-a511ee120a30"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Incomer device",	new Guid("ca8c1e57-f471-419d-a584-4617b3ba5ed0"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Incomer device details",	new Guid("63f239e7-7621-4078-96d1-da76a308a5e0"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Phase fault max (kA)",	new Guid("6638b9e8-f9ba-4c59-bf0a-b4b844335ecf"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Earth fault (kA)",	new Guid("a001f269-a5d0-40d9-ba76-5c5d5cf0f728"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Cable type",	new Guid("a65402ba-17bc-4925-aea4-27f0a812459e"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Cable makeup",	new Guid("06b184b1-9f8a-496e-baa7-09abfa8a61c5"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Cable description",	new Guid("881b8f32-d9a6-41fe-9f1e-580ab3671003"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Cable length",	new Guid("44c17c76-d623-4efa-a871-f6e16d99b804"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Ib - Design Current",	new Guid("0fad954a-7032-4082-9032-b2c23725de10"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Rating Assembly - InA (A)",	new Guid("73be03ad-5719-4955-8954-613cf5b90f83"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Rating Peak Fault (kA)",	new Guid("366f6d48-71c2-4233-94fb-2749a4fb0c45"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Rating Fault RMS (kA@1s)",	new Guid("2f0cdbdb-4b01-41e9-8c66-57c683b9fd8c"));
                EOM_PARAM_GUIDS.Add("[eom] Circuit Way (ElectricalEquipment)",	new Guid("dbed5558-340c-4786-a91f-55b8855f94bc"));
                EOM_PARAM_GUIDS.Add("[eom] Circuit Way (MechanicalEquipment)",	new Guid("758a0c83-e8c2-4b4f-a20d-f969bcac2a3a"));
                EOM_PARAM_GUIDS.Add("[eom] Circuit Way (ElectricalFixtures)",	new Guid("87a49558-af70-45a8-8926-19c44e4ef809"));
                EOM_PARAM_GUIDS.Add("[eom] Circuit Way (LightingFixtures)",	new Guid("1f0a7460-9c71-492b-819d-339d050f10ba"));
                EOM_PARAM_GUIDS.Add("EOM_ATS_EQ",	new Guid("7a096037-099a-4699-bba5-a236126d2d52"));
                EOM_PARAM_GUIDS.Add("EOM_Kind_Source_EQ",	new Guid("ed21c5e7-edb0-48e6-8649-1cdb4e12f3dc"));
                EOM_PARAM_GUIDS.Add("EOM_supplied_by_source_EQ",	new Guid("c242cbc0-6a7e-42e2-beec-5f43dc665ef2"));

            }
        }

        public static bool getEOM_PARAM_GUID(String param, ref Guid guid)
        {
            initParams();
            if (EOM_PARAM_GUIDS.ContainsKey(param))
            {
                guid = EOM_PARAM_GUIDS[param];
                return true;
            }
            else
            {
                return false;
            }
        }

        public static String GetParameter(Element _revit, String parameter_name, BuiltInCategory category, BuiltInParameterGroup parameterGroup, bool silent = true)
        {
            Guid parameter_guid = new Guid();
            if (getEOM_PARAM_GUID(parameter_name, ref parameter_guid))
            {
                Parameter p = _revit.get_Parameter(parameter_guid);
                if (p != null) { return p.AsString(); }
            }

            Autodesk.Revit.DB.Document doc = _revit.Document;
            Autodesk.Revit.ApplicationServices.Application revApp = _revit.Document.Application;
            ElementCategoryFilter catFilter = new ElementCategoryFilter(category);

            Autodesk.Revit.DB.Category cat = null;
            String param_prefix = "ElectricalOM Parameters";

            try { cat = doc.Settings.Categories[category]; }
            catch (Exception ex)
            {
                if (!silent) { MessageBox.Show("Error obtaining the shared parameter document category: " + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                return null;
            }
            if (cat != null)
            {
                DefinitionFile sharedParamsFile = UtilBrowser.GetSharedParamsFile(revApp);
                if (sharedParamsFile == null)
                {
                    if (!silent) { MessageBox.Show("[1] Error getting the shared parameters file.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                    return null;
                }
                DefinitionGroup definitionGroup = UtilBrowser.GetOrCreateSharedParamsGroup(sharedParamsFile, param_prefix);
                if (definitionGroup == null)
                {
                    if (!silent) { MessageBox.Show("[2] Error getting the shared parameters group.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                    return null;
                }
                bool isInstance = cat.AllowsBoundParameters;

                CategorySet set = revApp.Create.NewCategorySet();
#if PREREVIT2024
                // For Revit 2023 and 2022
                try
                {
                    set.Insert(cat);
                    (revApp).Create.NewInstanceBinding(set);
                }
                catch (Exception ex)
                {
                    if (!silent) { MessageBox.Show(string.Format("Error adding '{0}' category to parameters binding set.", cat.Name) + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                    return null;
                }
#else
                // Revit 2024 and newer
                try
                {
                    set.Insert(cat);
                    InstanceBinding binding = (revApp).Create.NewInstanceBinding(set);
                }
                catch (Exception ex)
                {
                    if (!silent) { MessageBox.Show(string.Format("Error adding '{0}' category to parameters binding set.", cat.Name) + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                    return null;
                }
#endif
                var element = _revit;
                var def = UtilBrowser.GetOrCreateSharedParamsDefinition(definitionGroup, parameter_name, isInstance);
                if (def != null)
                {
                    var param = element.get_Parameter((def as ExternalDefinition).GUID);
                    if (param != null)
                    {
                        foreach (Parameter p in element.GetParameters(parameter_name))
                        {
                            if (param.GUID != p.GUID)
                            {
                                element.Document.Delete(p.Id);
                            }
                        }
                        return param.AsString();
                    }
                }
                else
                {
                    if (!silent) { MessageBox.Show("Error in creating shared parameter (get params browser).", "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                }
            }
            return null;
        }

        public static String GetParameterForExport(sysRvt _revit, String pname)
        {
            Autodesk.Revit.DB.Document doc = _revit.Document;
            Autodesk.Revit.ApplicationServices.Application revApp = _revit.Document.Application;
            ElementCategoryFilter catFilter = new ElementCategoryFilter(BuiltInCategory.OST_ElectricalCircuit);

            Autodesk.Revit.DB.Category cat = null;
            String param_prefix = "ElectricalOM Parameters";

            try { cat = doc.Settings.Categories[BuiltInCategory.OST_ElectricalCircuit]; }
            catch (Exception)
            {
                return null;
            }

            if (cat != null)
            {
                DefinitionFile sharedParamsFile = UtilBrowser.GetSharedParamsFile(revApp);
                if (sharedParamsFile == null)
                {
                    return null;
                }
                DefinitionGroup definitionGroup = UtilBrowser.GetOrCreateSharedParamsGroup(sharedParamsFile, param_prefix);
                if (definitionGroup == null)
                {
                    return null;
                }
                bool isInstance = cat.AllowsBoundParameters;

                CategorySet set = revApp.Create.NewCategorySet();
#if PREREVIT2024
                // For Revit 2023 and 2022
                try
                {
                    set.Insert(cat);
                    (revApp).Create.NewInstanceBinding(set);
                }
                catch (Exception)
                {
                    return null;
                }
#else
                // Revit 2024 and newer
                try
                {
                    set.Insert(cat);
                    InstanceBinding binding = (revApp).Create.NewInstanceBinding(set);
                }
                catch (Exception)
                {
                    return null;
                }
#endif
                var element = _revit;
                var def = UtilBrowser.GetOrCreateSharedParamsDefinition(definitionGroup, pname, isInstance);
                if (def != null)
                {
                    var param = element.get_Parameter((def as ExternalDefinition).GUID);
                    if (param != null)
                    {
                        return param.AsValueString();
                    }
                }
            }
            return null;
        }


        public static void CleanEOMParameters(Element element, Dictionary<string, String> parameters)
        {
            foreach (var item in parameters.Keys)
            {
                foreach (Parameter p in element.GetParameters(item))
                {
                    Autodesk.Revit.DB.Document doc = element.Document;
                    element.Document.Delete(p.Id);
                }
            }

        }

        public static bool SetParameters(Element _revit, Dictionary<string, String> parameters, BuiltInCategory category, BuiltInParameterGroup parameter_group = BuiltInParameterGroup.PG_ELECTRICAL_CIRCUITING, bool visible = true, bool silent = false)
        {
            Autodesk.Revit.DB.Document doc = _revit.Document;
            Autodesk.Revit.ApplicationServices.Application revApp = _revit.Document.Application;
            ElementCategoryFilter catFilter = new ElementCategoryFilter(category);

            Autodesk.Revit.DB.Category cat = null;
            String param_prefix = "ElectricalOM Parameters";

            try { cat = doc.Settings.Categories[category]; }
            catch (Exception ex)
            {
                MessageBox.Show("Error obtaining the shared parameter document category: " + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                return false;
            }

            //test if shared file and the proper category exist
            if (cat != null)
            {
                DefinitionFile sharedParamsFile = UtilBrowser.GetSharedParamsFile(revApp);
                if (sharedParamsFile == null)
                {
                    MessageBox.Show("[-1] Error getting the shared parameters file.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    return false;
                }
                DefinitionGroup definitionGroup = UtilBrowser.GetOrCreateSharedParamsGroup(sharedParamsFile, param_prefix);
                if (definitionGroup == null)
                {
                    MessageBox.Show("[0] Error getting the shared parameters group.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    return false;
                }
                bool isInstance = cat.AllowsBoundParameters && visible;

                CategorySet set = revApp.Create.NewCategorySet();
#if PREREVIT2024
                // For Revit 2023 and 2022
                Binding binding = null;
                try
                {
                    set.Insert(cat);
                    binding = (revApp).Create.NewInstanceBinding(set);
                }
                catch (Exception ex)
                {
                    MessageBox.Show(string.Format("Error adding '{0}' category to parameters binding set.", cat.Name) + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    return false;
                }
#else
                // Revit 2024 and newer
                InstanceBinding binding = null;
                try
                {
                    set.Insert(cat);
                    binding = (revApp).Create.NewInstanceBinding(set);
                }
                catch (Exception ex)
                {
                    MessageBox.Show(string.Format("Error adding '{0}' category to parameters binding set.", cat.Name) + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    return false;
                }
#endif
                bool flag = false;
                var element = _revit;
                List<String> updatedGuids = new List<string>();
                foreach (String parameterName in parameters.Keys)
                {
                    var def = UtilBrowser.GetOrCreateSharedParamsDefinition(definitionGroup, parameterName, isInstance);
                    if (def != null)
                    {
                        doc.ParameterBindings.Insert(def, binding, parameter_group);
                        // get the parameter from the categories
                        var param = element.get_Parameter((def as ExternalDefinition).GUID);
                        if (param != null)
                        {
                            String setParam_value = parameters[parameterName];
                            param.Set(setParam_value);
                            flag = true;
                            updatedGuids.Add(param.GUID.ToString());

                            if (_revit is sysRvt)
                            {
                                if (Frag.ImportDeviceRating == true)
                                {
                                    if (parameterName == "[eom] Overcurrent protective device rating")
                                    {
                                        if (Double.TryParse(setParam_value.Replace("A", ""), out double doubleResult))
                                        {
                                            (_revit as sysRvt).Rating = doubleResult;
                                        }
                                    }
                                }

                                if (Frag.ImportWireType == true)
                                {
                                    if (parameterName == "[eom] Wiring arrangment")
                                    {
                                        var putativeWiringArrangment = getWireTypeFromEOMParameter(setParam_value, EOMRevitBrowserWFC.EOMRevitBrowserWF.doc);
                                        if (putativeWiringArrangment != null)
                                        {
                                            (_revit as sysRvt).WireType = putativeWiringArrangment;
                                        }
                                    }
                                }
                            }
                        }
                    }
                    else
                    {
                        if (!silent) { MessageBox.Show("Error in creating shared parameter (set params browser).", "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand); }
                    }
                }

                foreach (String parameterName in parameters.Keys)
                {
                    foreach (Parameter p in element.GetParameters(parameterName))
                    {
                        if (!updatedGuids.Contains(p.GUID.ToString()))
                        {
                            element.Document.Delete(p.Id);
                        }
                    }
                }
                return flag;
            }
            return false;
        }

        public static WireType getWireTypeFromEOMParameter(String param, UIDocument doc)
        {
            foreach (WireType wireType in doc.Document.Settings.ElectricalSetting.WireTypes)
            {
                if (wireType != null)
                {
                    if (wireType.Name.ToLower() == param.ToLower())
                    {
                        return wireType;
                    }
                }
            }
            return null;
        }
        
        #endregion
    }

}
