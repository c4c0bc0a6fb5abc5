/*
 * Mirrors one electrical circuit, or a board or source at a tree root, as a TreeNode whose
 * XElement x collects the attributes that are exported. The constructor creates x and writes the
 * header: id, slot, poles and phase label. It stops there for spare and space circuits, and
 * otherwise calls setXAtributesForExport to copy loads, length, voltage, EOM parameters, spaces
 * and profile values from Revit. Every property goes through setXElementValue or getXElementValue
 * on x. The static members read, write and delete EOM shared parameters, each found first by name
 * in the GUID table that initParams builds on first use.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Analysis;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.DB.Mechanical;
using System.Globalization;
using System.Xml.Linq;
using RevitLinkOM.MagiCADUI;

namespace RevitLinkOM
{
    public class elementOM : TreeNode
    {
        /// <summary>
        /// Starts as the constructor text and has suffixes appended: " [spare]", " [space]" or "
        /// [load name|classification]". Text itself is set once in the constructor and is not
        /// changed by these appends.
        /// </summary>
        public string _init_txt;

        /// <summary>
        /// Returning Text makes list boxes and other controls that call ToString show the node's
        /// display text.
        /// </summary>
        public override string ToString()
        {
            return Text;
        }

        public bool _isPanel
        {
            get
            {
                // The isPanel getter tolerates a missing element or attribute. By contrast
                // _isSpare, _isSpace, _startSlot, _EOM_Kind_Source, _volts and _id read .Value
                // directly and throw while the attribute is unset.
                return x != null && x.Attribute("isPanel") != null && Convert.ToBoolean(x.Attribute("isPanel").Value);
            }
            // The flag is stored as bool.ToString(), "True" or "False", and Convert.ToBoolean in
            // the getter reads that form back.
            set
            {
                setXElementValue("isPanel", value.ToString());
            }
        }

        /// <summary>
        /// Holds every exported attribute. All properties of this class read or write it, so it has
        /// to be set before any of them is used, and the constructor creates it first.
        /// </summary>
        public XElement x;
        /// <summary>
        /// The circuit this node mirrors. When the constructor gets null, the node carries only id,
        /// isSpare, isSpace and an empty startSlot, and setXAtributesForExport returns at once.
        /// </summary>
        public ElectricalSystem _revit;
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
        /// <summary>
        /// This property is write-only, like _txt_sys, _EOM_Note, _poles and _ph_label. Each adds
        /// an attribute for the export, and nothing in this class reads it back.
        /// </summary>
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
        /// <summary>
        /// Kept as text: the constructor writes StartSlot.ToString() for a circuit, or "" when
        /// there is none. The getter throws until the constructor has written it.
        /// </summary>
        public string _startSlot
        {
            get
            {
                return x.Attribute("startSlot").Value;    
            }
            set
            {
                setXElementValue("startSlot", value);
            }
        }

        /// <summary>
        /// Getters built on getXElementValue return null, not an exception, while the attribute has
        /// never been written. The export paths write "" for a missing ATS parameter, so an
        /// exported node has the attribute.
        /// </summary>
        public string _EOM_ATS
        {
            get
            {
                return getXElementValue("EOM_ATS");
            }
            set
            {
                setXElementValue("EOM_ATS", value);
            }
        }

        /// <summary>
        /// Written during export from UtilBrowser.getLevel for the circuit's first connected
        /// element.
        /// </summary>
        public string _level
        {
            get
            {
                return getXElementValue("level");
            }
            set
            {
                setXElementValue("level", value);
            }
        }

        /// <summary>
        /// Holds a "group:index" string that getEOMKindDescription decodes. "" means no kind, and
        /// "0:0" is the default board kind that setProfile may replace from a profile row.
        /// </summary>
        public string _EOM_Kind
        {
            get
            {
                return getXElementValue("EOM_Kind");
            }
            set
            {
                setXElementValue("EOM_Kind", value);
            }
        }

        /// <summary>
        /// Written only by setProfile from a profile row's KIND_ID on a board: "1" for KIND_ID 0,
        /// "0" for KIND_ID 1, and "" for any other value.
        /// </summary>
        public string _EOM_SWB
        {
            get
            {
                return getXElementValue("EOM_SWB");
            }
            set
            {
                setXElementValue("EOM_SWB", value);
            }
        }

        /// <summary>
        /// Written only when the circuit's EOM_EquipmentType parameter is non-empty. An empty
        /// parameter leaves the attribute as it was.
        /// </summary>
        public string _EOM_EquipmentType
        {
            get
            {
                return getXElementValue("EOM_EquipmentType");
            }
            set
            {
                setXElementValue("EOM_EquipmentType", value);
            }
        }

        /// <summary>
        /// The named-circuit export path always writes this attribute, as "" when the parameter is
        /// missing. After that export the getter has a value to read.
        /// </summary>
        public string _EOM_Kind_Source
        {
            get
            {
                return x.Attribute("EOM_Kind_Source").Value;
            }
            set
            {
                setXElementValue("EOM_Kind_Source", value);
            }
        }

        /// <summary>
        /// A missing attribute reads as false here. IsSupply combines this flag with having no
        /// parent to mark a supply root.
        /// </summary>
        public bool _EOM_supplied_by_source
        {
            get
            {
                return x.Attribute("EOM_supplied_by_source") != null && Convert.ToBoolean(x.Attribute("EOM_supplied_by_source").Value);                
            }
            set
            {
                setXElementValue("EOM_supplied_by_source", value.ToString());
            }
        }

        public string _EOM_Note
        {
            set
            {
                setXElementValue("EOM_Notes", value.ToString());
            }
        }

        public bool CanHaveMainSupplyParent()
        {
            // This is true only for a node directly under a root, so a main supply can be set only
            // one level below the top.
            if (x != null && this.Parent != null && this.Parent.Parent == null)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// True only for a root whose supplied-by-source flag is set. getEOMKindDescription uses it
        /// to choose the two-entry source table over the board table.
        /// </summary>
        public bool IsSupply()
        {
            return (this.Parent == null && this._EOM_supplied_by_source);
        }

        /// <summary>
        /// Holds the id passed to the constructor. For a root equipment node,
        /// setXAtributesForExport parses it as a long element id, and a non-numeric id ends that
        /// path in its catch without writing anything more.
        /// </summary>
        public string _id
        {
            get
            {
                return x.Attribute("id").Value;
            }
            set
            {
                setXElementValue("id", value);
            }
        }

        /// <summary>
        /// Static, so the phase names are shared by every node and the document read last wins. The
        /// defaults L1, L2 and L3 stay in use until a circuit node reads its document's electrical
        /// settings.
        /// </summary>
        public static bool PhSet = false;
        public static string PhA = "L1";
        public static string PhB = "L2";
        public static string PhC = "L3";

        /// <summary>
        /// Indexed by the number after ':' in a board kind, but only when the node is a supply
        /// root. Only indexes 0 and 1 exist.
        /// </summary>
        public static string[] sources = new string[] { "Transformer", "Generator" };

        /// <summary>
        /// Ten entries, indexes 0 to 9. The default kind "0:0" reads as "Board", and setProfile's
        /// KIND_ID mapping produces kinds from "0:1" to "0:9".
        /// </summary>
        public static string[] boards = new string[] { "Board", "UPS", "ATS", "Transformer", "Junction Box", "Lighting Column", "Busbar Trunking System", "Busbar Section", "Solar PV Inverter", "Rectifier" };

        /// <summary>
        /// Used for every kind whose group is not "0". Indexes 0 to 3 exist.
        /// </summary>
        public static string[] finalCircuits = new string[] { "Final circuit", "PFC", "SPD", "Floating final circuit" };

        public string getEOMKindDescription()
        {
            // An empty kind, as on spare and space nodes, still takes the split path and reads as
            // "Final circuit". Only a null kind, meaning an attribute never written, returns "" at
            // the end.
            string txt = _EOM_Kind;

            bool isBoard = false;
            int idx = 0;

            if (txt != null)
            {
                // EOM_Kind is stored as "group:index". Group "0" indexes the board table, or the
                // source table for a supply root, and any other group indexes the final-circuit
                // table. "0:3" gives "Transformer" for a board, and "1:2" gives "SPD".
                string[] s = txt.Split(':');
                if (s.Length > 1)
                {
                    // A value without ':' or with an unparsable index leaves idx at 0 and isBoard
                    // false, so it reads as "Final circuit". An index past the end of the chosen
                    // table throws IndexOutOfRangeException.
                    int.TryParse(s[1], out idx);
                    if (s[0] == "0")
                    {
                        isBoard = true;
                    }
                }

                if (isBoard)
                {
                    // Only a root node flagged as supplied by a source uses the two-entry source
                    // table. Any other board uses the boards table with the same index.
                    if (isSourceNode() && this.IsSupply())
                    {
                        return sources[idx];
                    }

                    return boards[idx];
                }
                else
                {
                    return finalCircuits[idx];
                }
            }
            return "";
        }

        /// <summary>
        /// This returns true as soon as the node has at least one child. The inner loop adds
        /// nothing beyond that.
        /// </summary>
        public bool isPanelNode()
        {
            foreach (TreeNode tn1 in Nodes)
            {
                foreach (TreeNode tn2 in Nodes)
                {
                    return true;
                }
            }
            return false;
        }
        public bool isSourceNode()
        {
            if (this.Parent == null ) 
            {
                return true;
            }

            return false;
        }

        public string _poles
        {
            set
            {
                setXElementValue("poles", value);
            }
        }

        public string _ph_label
        {
            set
            {
                setXElementValue("ph_label", value);
            }
        }
        /// <summary>
        /// Written by setXAtributesForExport with double.ToString(), so the decimal separator
        /// follows the thread culture at export time, unlike the attributes added as numbers.
        /// </summary>
        public string _volts
        {
            get
            {
                return x.Attribute("volts").Value;
            }
            set
            {
                setXElementValue("volts", value);
            }
        }
        /// <summary>
        /// This is an exact runtime type comparison, not an "is" test, and a null _revit gives
        /// false. A root node with a circuit of exactly this type skips the equipment path in
        /// setXAtributesForExport.
        /// </summary>
        bool IsElectricalSystem()
        {
            return (_revit != null && _revit.GetType() == typeof(ElectricalSystem));
        }

        /// <summary>
        /// Space names using '|' separator
        /// </summary>
        public string _spaces
        {
            get
            {
                return getXElementValue("spaces");
            }
            set
            {
                setXElementValue("spaces", value);
            }
        }

        /// <summary>
        /// Space IDs using '|' separator
        /// </summary>
        public string _spacesID
        {
            get
            {
                return getXElementValue("spacesID");
            }
            set
            {
                setXElementValue("spacesID", value);
            }
        }

        /// <summary>
        /// Set by setSpace to the number of distinct space names found along the circuit.
        /// </summary>
        public string _spacesNo
        {
            get
            {
                return getXElementValue("spacesNo");
            }
            set
            {
                setXElementValue("spacesNo", value);
            }
        }

        /// <summary>
        /// The sum of the per-space areas after each has been rounded to two decimals in square
        /// metres.
        /// </summary>
        public string _spacesTotalArea
        {
            get
            {
                return getXElementValue("spacesTotalArea");
            }
            set
            {
                setXElementValue("spacesTotalArea", value);
            }
        }

        /// <summary>
        /// The per-space areas in square metres, in the same order as _spaces, each followed by
        /// '|'.
        /// </summary>
        public string _spacesArea
        {
            get
            {
                return getXElementValue("spacesArea");
            }
            set
            {
                setXElementValue("spacesArea", value);
            }
        }

        public string _space
        {
            get
            {
                return getXElementValue("space");
            }
            set
            {
                setXElementValue("space", value);
            }
        }

        public string _spaceType
        {
            get
            {
                return getXElementValue("spaceType");
            }
            set
            {
                setXElementValue("spaceType", value);
            }
        }

        public string _spaceArea
        {
            get
            {
                return getXElementValue("spaceArea");
            }
            set
            {
                setXElementValue("spaceArea", value);
            }
        }

        public string _spaceLightsWm2
        {
            get
            {
                return getXElementValue("spaceLightsWm2");
            }
            set
            {
                setXElementValue("spaceLightsWm2", value);
            }
        }

        public string _spacePowerWm2
        {
            get
            {
                return getXElementValue("spacePowerWm2");
            }
            set
            {
                setXElementValue("spacePowerWm2", value);
            }
        }

        /// <summary>
        /// Set by setSpaces to the number of spaces found. The indexed SpaceN_ to SpaceP_
        /// attributes run from 0 to this count minus one.
        /// </summary>
        public string _TotalAssignedSpaces
        {
            get
            {
                return getXElementValue("TotalAssignedSpaces");
            }
            set
            {
                setXElementValue("TotalAssignedSpaces", value);
            }
        }

        /// <summary>
        /// setMainBoardProfile parses this back with long.TryParse to find the board's family
        /// instance. A missing or non-numeric value makes it fall back to the node's Tag.
        /// </summary>
        public string _FamilyInstanceId
        {
            get
            {
                return getXElementValue("FamilyInstanceId");
            }
            set
            {
                setXElementValue("FamilyInstanceId", value);
            }
        }

        /// <summary>
        /// Written by setMaxWays as an integer string, and "0" when the parameter is missing.
        /// </summary>
        public string _MaxWays
        {
            get
            {
                return getXElementValue("MaxWays");
            }
            set
            {
                setXElementValue("MaxWays", value);
            }
        }
        public void MapKindToFamily()
        {
        }

        public void setMagiCAD(FamilyInstance rvt)
        {
            // Setting the en-GB culture makes AsDouble().ToString() below write '.' decimals. This
            // setting stays in effect for the thread after the method returns.
            CultureInfo.CurrentCulture = new CultureInfo("en-GB");
            

            // Nothing is written unless the browser's MagiCAD option is on. The node is then
            // marked with mc="true" and with a stage the first time. Later calls leave the stored
            // stage as it is, even if the early-stage option has changed.
            if (EOMRevitBrowserWFC.EOMRevitBrowserWF.MagiCADPropertiesEnabled ) 
            {
                UtilBrowser.Log("Start elementOM set MagiCAD");
                #region MagiCAD parameters
                try
                {
                    if (x.Attribute("mc") == null)
                    {
                        x.Add(new XAttribute("mc", "true"));
                    }
                    int stage = 0;
                    if (EOMRevitBrowserWFC.EOMRevitBrowserWF.MagiCADPropertiesEarlyStage)
                    {
                        stage = 0;
                    }
                    else
                    {
                        stage = 1;
                    }
                    if (x.Attribute("mc_stage") == null)
                    {
                        x.Add(new XAttribute("mc_stage", stage));
                    }

                    // The option table is built with a null argument when no other code has filled
                    // it yet.
                    if (MagiCADOptions.enableExternal == null)
                    {
                        MagiCADOptions.initMagiCadOptions(null);
                    }

                    // Each option row holds one "True" or "False" string per stage, with index 0
                    // for early stage and 1 for later. Values are added only when the attribute is
                    // missing, so earlier values are never overwritten.
                    foreach (MagiCADOptions.eom_mc_parameters item in MagiCADOptions.enableExternal.Keys)
                    {
                        if (MagiCADOptions.enableExternal[item][stage] == "True")
                        {
                            // Board watts come from three separate parameters whose GUIDs are
                            // keyed by the option name plus _L1, _L2 or _L3. One try covers all
                            // three, so a failure on L1 also skips L2 and L3.
                            if (item == MagiCADOptions.eom_mc_parameters.Board_W)
                            {
                                try
                                {
                                    if (x.Attribute("mc_Board_W_L1") == null)
                                    {
                                        // Only the number before the first space of the formatted
                                        // value is kept, so "1500 W" becomes "1500". A missing
                                        // parameter throws and the attribute is skipped.
                                        x.Add(new XAttribute("mc_Board_W_L1", rvt.get_Parameter(MagiCADOptions.Guids[item.ToString() + "_L1"]).AsValueString().Split()[0]));
                                    }
                                    if (x.Attribute("mc_Board_W_L2") == null)
                                    {
                                        x.Add(new XAttribute("mc_Board_W_L2", rvt.get_Parameter(MagiCADOptions.Guids[item.ToString() + "_L2"]).AsValueString().Split()[0]));
                                    }
                                    if (x.Attribute("mc_Board_W_L3") == null)
                                    {
                                        x.Add(new XAttribute("mc_Board_W_L3", rvt.get_Parameter(MagiCADOptions.Guids[item.ToString() + "_L3"]).AsValueString().Split()[0]));
                                    }
                                }
                                catch (Exception ex)
                                {

                                }
                            }
                            else if (item == MagiCADOptions.eom_mc_parameters.Board_PowerFactor)
                            {
                                try
                                {
                                    if (x.Attribute("mc_Board_pf") == null)
                                    {
                                        // Factors are read with AsDouble, not AsValueString, so
                                        // there is no unit text to strip. When the parameter is
                                        // missing, get_Parameter returns null, AsDouble throws,
                                        // and the catch skips the attribute.
                                        x.Add(new XAttribute("mc_Board_pf", rvt.get_Parameter(MagiCADOptions.Guids[item.ToString()]).AsDouble().ToString()));
                                    }
                                }
                                catch (Exception ex)
                                {

                                }
                            }
                            else if (item == MagiCADOptions.eom_mc_parameters.Board_DiversityFactor)
                            {
                                try
                                {
                                    if (x.Attribute("mc_Board_df") == null)
                                    {
                                        x.Add(new XAttribute("mc_Board_df", rvt.get_Parameter(MagiCADOptions.Guids[item.ToString()]).AsDouble().ToString()));
                                    }
                                }
                                catch (Exception ex)
                                {

                                }
                            }
                            else if (item == MagiCADOptions.eom_mc_parameters.Board_SpareLoadPercentage)
                            {
                                try
                                {
                                    // The spare-load percentage is read with AsDouble like the two
                                    // factors above. A GUID key missing from MagiCADOptions.Guids
                                    // throws and is swallowed the same way.
                                    if (x.Attribute("mc_Board_sp") == null)
                                    {
                                        x.Add(new XAttribute("mc_Board_sp", rvt.get_Parameter(MagiCADOptions.Guids[item.ToString()]).AsDouble().ToString()));
                                    }
                                }
                                catch (Exception ex)
                                {

                                }
                            }
                        }
                    }


                }
                catch (Exception e)
                {
                  // Failures outside the per-parameter catches, such as a node with no XML
                  // element, end the whole method with only this log line.
                  UtilBrowser.Log("**** Error set MagiCAD: " + e.Message);
                }
                #endregion
            }
        }
        public void setMaxWays(FamilyInstance rvt)
        {
            UtilBrowser.Log("Start elementOM set Max Ways");

            try
            {
                int maxWays = 0;
                // The built-in parameter is given by its numeric value cast to BuiltInParameter.
                Parameter param = rvt.get_Parameter((BuiltInParameter)(-1140079L));
                if (param != null)
                {
                    string sval = param.AsValueString();
                    // A blank or non-numeric value throws, and then MaxWays is not updated. A
                    // missing parameter stores "0".
                    if (sval != null) maxWays = int.Parse(sval);
                }
                _MaxWays = maxWays.ToString();
            }
            catch (Exception exc)
            {

                UtilBrowser.Log("**** Error set Max Ways: " + exc.Message);
            }
        }


        public void setFamilyInstanceId(FamilyInstance rvt)
        {
            UtilBrowser.Log("Start elementOM set FamilyInstanceId");

            try
            {
                // ElementId.Value is the 64-bit id, written as plain digits so that
                // setMainBoardProfile can parse it back with long.TryParse.
                _FamilyInstanceId = rvt.Id.Value.ToString();
            }
            catch (Exception exc)
            {

                UtilBrowser.Log("**** Error assigned FamilyInstanceId: " + exc.Message);
            }
        }


        public void setSpaces(FamilyInstance rvt)
        {
            UtilBrowser.Log("Start elementOM set assigned spaces");

            try
            {
                if (rvt != null)
                {
                    // The space list comes from the instance's EOM_Spaces parameter, found by its
                    // known GUID first and by shared definition name otherwise.
                    string ps = GetParameter(rvt, "EOM_Spaces", BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.EnergyAnalysisRoomSpaceData);
                    // EOM_Spaces holds element ids as "{id,id,...}". A malformed id throws at
                    // long.Parse and is only logged, so no space is recorded.
                    if (ps != null && ps.StartsWith("{") && ps.EndsWith("}"))
                    {
                        List<Space> rooms = new List<Space>();

                        // Spaces around ids are accepted, since long.Parse allows leading and
                        // trailing white space. "{}" splits into one empty string that long.Parse
                        // rejects, so an empty list is only logged.
                        foreach (string pn in ps.Replace("}", "").Replace("{", "").Split(','))
                        {
                            ElementId sid = new ElementId(long.Parse(pn));
                            if (sid != null)
                            {
                                // Ids that resolve to something other than a Space are skipped, so
                                // the count below covers only actual spaces.
                                Space s = rvt.Document.GetElement(sid) as Space;
                                if (s != null)
                                {
                                    rooms.Add(s);
                                }
                            }
                        }

                        int roomsCount = rooms.Count;
                        // Indexed attributes SpaceN_0, SpaceN_1 and so on follow this count. Stale
                        // indexes from an earlier, larger call are not removed.
                        _TotalAssignedSpaces = roomsCount.ToString();

                        for (int r = 0; r < rooms.Count; r++)
                        {
                            // For each space r, SpaceN_r, SpaceID_r, SpaceF_r and SpaceA_r are
                            // always written. SpaceT_r, SpaceL_r and SpaceP_r are written only
                            // when the space type resolves to an HVACLoadSpaceType.
                            setXElementValue("SpaceN_" + r.ToString(), rooms[r].Name);
                            setXElementValue("SpaceID_" + r.ToString(), rooms[r].Id.ToString());

                            if (rooms[r].Level != null)
                                setXElementValue("SpaceF_" + r.ToString(), rooms[r].Level.Name);
                            else
                                setXElementValue("SpaceF_" + r.ToString(), "");

                            // Revit area is in square feet, and 0.092903 converts it to square
                            // metres rounded to whole numbers, so 100 ft² becomes 9.
                            setXElementValue("SpaceA_" + r.ToString(), Math.Round(rooms[r].Area * 0.092903).ToString());
                            HVACLoadSpaceType hvacLoadSpaceType = rvt.Document.GetElement(rooms[r].SpaceTypeId) as HVACLoadSpaceType;

                            if (hvacLoadSpaceType != null)
                            {
                                setXElementValue("SpaceT_" + r.ToString(), hvacLoadSpaceType.SpaceTypeName);
                                // The lighting and power densities are rounded to two decimals as
                                // the API returns them, with no unit conversion here.
                                setXElementValue("SpaceL_" + r.ToString(), Math.Round(hvacLoadSpaceType.LightingLoadDensity,2).ToString());
                                setXElementValue("SpaceP_" + r.ToString(), Math.Round(hvacLoadSpaceType.PowerLoadDensity,2).ToString());
                            }


                        }
                    }
                }
            }
            catch (Exception exc)
            {

                UtilBrowser.Log("**** Error assigned spaces: " + exc.Message);
            }
        }

        #region Spaces
        private void setSpace()
        {
            try
            {
                List<string> spacesNames = new List<string>();
                List<double> spacesAreas = new List<double>();
                UtilBrowser.Log("Start elementOM set space");

                // Spaces are looked for only when the circuit has base equipment with a location.
                // Otherwise the node gets spacesNo "0", empty spaces and area lists and a total of
                // "0".
                if (_revit.BaseEquipment != null && _revit.BaseEquipment.Location != null)
                {
                    foreach (Element el in _revit.Elements)
                    {
                        var lp = el.Location as LocationPoint;

                        if (lp != null)
                        {
                            // Elements whose Location is not a LocationPoint, such as curve-based
                            // ones, are skipped.
                            Space space = _revit.Document.GetSpaceAtPoint(lp.Point);

                            // Spaces are deduplicated by name, so two spaces with the same name
                            // count once and only the first one's area is kept.
                            if (space != null && space.Name != null && space.Name != "" && !spacesNames.Contains(space.Name))
                            {
                                spacesNames.Add(space.Name);
                                spacesAreas.Add(space.Area);
                            }
                        }
                    }
                }

                // save spaces
                _spaces = "";

                // _spaces above and _spacesArea below are cleared before the loops append to them,
                // so a repeated call replaces the lists rather than extending them.
                _spacesNo = spacesNames.Count.ToString();
                foreach (string s in spacesNames)
                {
                    // The list is '|'-terminated, for example "Office|Store|", and an empty list
                    // gives "".
                    _spaces += s + "|";
                }

                _spacesArea = "";
                double totalArea = 0;
                foreach (double d in spacesAreas)
                {
                    // Each area is rounded before summing, dividing by 10.7639111056 ft² per m².
                    // For example 107.64 ft² becomes 10.0 m², and the total is the sum of the
                    // rounded values.
                    totalArea += Math.Round(d / 10.7639111056, 2);
                    _spacesArea += Math.Round(d / 10.7639111056, 2).ToString() + "|";
                }
                _spacesTotalArea = totalArea.ToString();
            }
            catch (Exception exc)
            {

                UtilBrowser.Log("****** Error: Exception setting spaces: " + exc.Message);
            }
        }
        #endregion
        #region elementOM 
        /// <summary>
        /// Builds the node and its export attributes in one pass. setMagiCAD, setSpaces,
        /// setMaxWays, setFamilyInstanceId and setMainBoardProfile are not called here and have to
        /// be called separately.
        /// </summary>
        public elementOM(string txt, string id, ElectricalSystem revitElement)
        {
            if (revitElement != null)
            {
                UtilBrowser.Log("Start elementOM creation ==> RevitID: " + revitElement.Id.Value.ToString() + " txt: " + txt + " ID: " + id);
            }
            else
            {
                UtilBrowser.Log("Start elementOM creation ==> RevitID: null  txt: " + txt + " ID: " + id);
            }

            // The XML element is created before any property setter runs, because every setter
            // writes into x.
            x = new XElement("elementOM");
            _revit = revitElement;
            // _id is written before any other attribute, so every node, even one without a
            // circuit, carries id.
            _id = id;

            _init_txt = txt;

            Text = txt;

            #region Electrical System Header
            // Spare and space are set to false first so that their getters never throw on a normal
            // circuit. startSlot defaults to "" when there is no Revit system.
            _isSpare = false;
            _isSpace = false;
            _startSlot = "";

            if (_revit != null)
            {
                // Revit's phase names are read once per process. PhSet is never set to true here,
                // so this re-reads the settings on every node that has a circuit.
                if (!PhSet)
                {
                    try
                    {
                        ElectricalSetting es = ElectricalSetting.GetElectricalSettings(_revit.Document);
                        PhA = es.CircuitNamePhaseA;
                        PhB = es.CircuitNamePhaseB;
                        PhC = es.CircuitNamePhaseC;
                    }
                    catch (Exception ex)
                    {
                    }
                }

                // The start slot and pole count are written for every node with a circuit,
                // including spare and space circuits, because their early returns come later.
                _startSlot = _revit.StartSlot.ToString();

                _poles = _revit.PolesNumber.ToString();
                if (_revit.PhaseLabel != null)
                {
                    // A phase label is matched by joining Revit's configured phase names, such as
                    // "A" plus "B" giving "AB", into the neutral L1/L2/L3 form. Any other ordering
                    // or spelling exports as "".
                    if (PhA == _revit.PhaseLabel)
                    {
                        _ph_label = "L1";
                    }
                    else if (PhB == _revit.PhaseLabel)
                    {
                        _ph_label = "L2";
                    }
                    else if (PhC == _revit.PhaseLabel)
                    {
                        _ph_label = "L3";
                    }
                    else if ((PhA + PhB + PhC) == _revit.PhaseLabel)
                    {
                        _ph_label = "L1L2L3";
                    }
                    else if ((PhA + PhB) == _revit.PhaseLabel)
                    {
                        _ph_label = "L1L2";
                    }
                    else if ((PhA + PhC) == _revit.PhaseLabel)
                    {
                        _ph_label = "L1L3";
                    }
                    else if ((PhB + PhA) == _revit.PhaseLabel)
                    {
                        _ph_label = "L2L1";
                    }
                    else if ((PhB + PhC) == _revit.PhaseLabel)
                    {
                        _ph_label = "L2L3";
                    }
                    else if ((PhC + PhA) == _revit.PhaseLabel)
                    {
                        _ph_label = "L3L1";
                    }
                    else if ((PhC + PhB) == _revit.PhaseLabel)
                    {
                        _ph_label = "L3L2";
                    }
                    else
                    {
                        _ph_label = "";
                    }
                }
                else
                {
                    // A circuit without a phase label still gets an empty ph_label, so every node
                    // with a circuit has the attribute.
                    _ph_label = "";
                }
            }

            #region Spare
            // Spare and space circuits return before setXAtributesForExport. They carry only the
            // attributes written here, and their kind and ATS stay empty.
            if (revitElement != null && revitElement.CircuitType == CircuitType.Spare)
            {
                _init_txt += " [spare]";
                _isSpare = true;
                _EOM_Kind = "";
                _EOM_ATS = "";
                // The spare path uses x.Add directly. That works only because the node is new and
                // none of these names exist yet, since XElement.Add throws on a duplicate
                // attribute name.
                x.Add(new XAttribute("rvt_id", _revit.Id.Value.ToString()));
                // Numeric values passed to XAttribute are formatted in invariant form, so loads
                // and currents use '.' decimals whatever the thread culture.
                x.Add(new XAttribute("apparent_load", _revit.ApparentLoad));

                x.Add(new XAttribute("apparent_load_a", _revit.ApparentLoadPhaseA));
                x.Add(new XAttribute("apparent_load_b", _revit.ApparentLoadPhaseB));
                x.Add(new XAttribute("apparent_load_c", _revit.ApparentLoadPhaseC));
                x.Add(new XAttribute("apparent_current", _revit.ApparentCurrent));

                x.Add(new XAttribute("apparent_current_a", _revit.ApparentCurrentPhaseA));
                x.Add(new XAttribute("apparent_current_b", _revit.ApparentCurrentPhaseB));
                x.Add(new XAttribute("apparent_current_c", _revit.ApparentCurrentPhaseC));
                x.Add(new XAttribute("rating", _revit.Rating));
                
                x.Add(new XAttribute("load_name", _revit.LoadName));
                _EOM_Kind = "";
                // This return skips the space and export paths, so a spare circuit never gets
                // true_load, length or profile values.
                return;

            }
            #endregion
            #region Space
            // Beyond the header, a space circuit gets only rvt_id and load_name. Unlike a spare,
            // it has no load, current or rating attributes.
            if (revitElement != null && revitElement.CircuitType == CircuitType.Space)
            {
                _init_txt += " [space]";
                _isSpace = true;
                _EOM_Kind = "";
                _EOM_ATS = "";

                x.Add(new XAttribute("rvt_id", _revit.Id.Value.ToString()));
                x.Add(new XAttribute("load_name", _revit.LoadName));
                return;
            }
            #endregion
            #endregion

            // Only circuits that are neither spare nor space, and nodes with no circuit, reach
            // this call. For a node with no circuit it returns at once.
            setXAtributesForExport();

        }

        /// <summary>
        /// Reads the family's part type from a built-in parameter given by its numeric value. A
        /// null instance or a missing family gives (PartType)(-1).
        /// </summary>
        public static PartType GetFamilyPartType(FamilyInstance familyInstance)
        {
            if (familyInstance != null)
            {
                Family family = familyInstance?.Symbol?.Family;
                if (family != null)
                {
                    return (PartType)family.get_Parameter((BuiltInParameter)(-1114206L)).AsInteger();
                }
            }

            return (PartType)(-1);
        }

      public static bool IsBoard(ElectricalSystem e)
      {
        // Starts false, so a circuit with no connected elements is never a board.
        bool result = false;
        // An equipment-switch element anywhere forces false and stops the loop. Otherwise a panel
        // part type or the given category id makes it true, and later elements cannot reset it to
        // false.
        foreach (Element item in e.Elements)
        {
          PartType familyPartType = PartType.Undefined;
          // A part type that cannot be read stays Undefined. That neither forces false nor sets
          // true, so the category test below decides for that element.
          try
          {
            familyPartType = UtilBrowser.GetFamilyPartType(item as FamilyInstance);
          }
          catch
          {
          }
          if (familyPartType == PartType.EquipmentSwitch)
          {
            result = false;
            break;
          }
          if (familyPartType == PartType.PanelBoard || familyPartType == PartType.OtherPanel)
          {
            result = true;
          }
          else if (item.Category.Id.Value == -2001040L)
          {
            result = true;
          }
        }
        return result;
      }

      /// <summary>
      /// Attributes are added with x.Add on the assumption that they are absent, so this is meant
      /// to run once per node. Running it again on a named circuit throws at the first duplicate,
      /// rvt_id.
      /// </summary>
      public void setXAtributesForExport()
      {
        if (_revit == null)
        {
          return;
        }
        // A root node whose Revit object is not an ElectricalSystem reads the _EQ equipment
        // parameters from the element with this node's id. It returns before any circuit-level
        // attributes are written.
        if (isSourceNode() && !IsElectricalSystem())
        {
          try
          {
            ElementId elId = new ElementId(long.Parse(_id));
                        Element element = null;
                        // A loaded browser document takes precedence over the system's own
                        // document when resolving the equipment id.
                        if (EOMRevitBrowserWFC.EOMRevitBrowserWF.doc == null)
                            element = _revit.Document.GetElement(elId);
                        else
              element = EOMRevitBrowserWFC.EOMRevitBrowserWF.doc.Document.GetElement(elId);

            if (element != null)
            {
              // Equipment-level parameters are looked up under the electrical equipment category.
              // A missing ATS or source kind is stored as "".
              string parameter = GetParameter(element, "EOM_ATS_EQ", BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.Electrical);
              if (parameter != null)
              {
                _EOM_ATS = parameter;
              }
              else
              {
                _EOM_ATS = "";
              }
              string kindValue = GetParameter(element, "EOM_Kind_EQ", BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.Electrical);
              if (kindValue != null)
              {
                _EOM_Kind = kindValue;
              }
              else
              {
                // Equipment with no kind parameter defaults to "0:0", the first board entry.
                _EOM_Kind = "0:0";
              }
              string kindSourceValue = GetParameter(element, "EOM_Kind_Source_EQ", 
                BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.Electrical);
              if (kindSourceValue != null)
              {
                _EOM_Kind_Source = kindSourceValue;
              }
              else
              {
                _EOM_Kind_Source = "";
              }
              string suppliedValue = GetParameter(element, "EOM_supplied_by_source_EQ",
                BuiltInCategory.OST_ElectricalEquipment, GroupTypeId.Electrical);
              if (suppliedValue != null)
              {
                try
                {
                  _EOM_supplied_by_source = Convert.ToBoolean(suppliedValue);
                  // Both outcomes return here, so a root equipment node never reaches the circuit
                  // export below.
                  return;
                }
                catch (Exception)
                {
                  _EOM_supplied_by_source = false;
                  return;
                }
              }
              // A missing supplied flag is stored as false, so IsSupply is false for such a root.
              _EOM_supplied_by_source = false;
            }
            return;
          }
          catch
          {
            // Any failure, including an unparsable id, keeps the attributes set so far and returns
            // without logging.
            return;
          }
        }
        // Circuits still called "<unnamed>" get no export attributes at all.
        if (_revit != null && _revit.CircuitNumber != "<unnamed>")
        {
          x.Add(new XAttribute("rvt_id", _revit.Id.Value.ToString()));
          double lengthMetres;
          try
          {
            // Revit stores length in feet, and 0.3048 converts it to metres, so 50 ft becomes
            // 15.24. If reading the length fails, 15 m is used.
            lengthMetres = _revit.Length * 0.3048;
          }
          catch
          {
            lengthMetres = 15.0;
          }
          // Length is added as a double, so XAttribute writes it in invariant form: 15.24 always
          // uses '.', whatever the culture.
          x.Add(new XAttribute("length", lengthMetres));
          // Revit's internal voltage value is scaled by 0.09290304, the
          // square-feet-to-square-metres factor. This turns the internal unit into volts, so an
          // internal 2583.3 gives about 240.
          double volts = _revit.Voltage * 0.0929030400;
          _volts = volts.ToString();
          try
          {
            // All load attributes are added in one try. If a read fails partway through, the catch
            // below uses setXElementValue, which overwrites those already added and creates the
            // rest, so no duplicate error arises.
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
                        // The stage and mc marker follow the same rules as in setMagiCAD. Here
                        // only the two cable length options are copied, each as the number before
                        // the first space of its display text.
                        if (EOMRevitBrowserWFC.EOMRevitBrowserWF.MagiCADPropertiesEnabled)
                        {
                            if (x.Attribute("mc") == null)
                            {
                                x.Add(new XAttribute("mc", "true"));
                            }
                            int stage = 0;
                            if (EOMRevitBrowserWFC.EOMRevitBrowserWF.MagiCADPropertiesEarlyStage)
                            {
                                stage = 0;
                            }
                            else
                            {
                                stage = 1;
                            }
                            if (x.Attribute("mc_stage") == null)
                            {
                                x.Add(new XAttribute("mc_stage", stage));
                            }
                            foreach (MagiCADOptions.eom_mc_parameters item in MagiCADOptions.enableExternal.Keys)
                            {
                                if (MagiCADOptions.enableExternal[item][stage] == "True")
                                {
                                    if (item == MagiCADOptions.eom_mc_parameters.CableCircuit_SubMainLength)
                                {
                                    try
                                    {
                                        if (x.Attribute("mc_SubMainLength") == null)
                                        {
                                            x.Add(new XAttribute("mc_SubMainLength", _revit.get_Parameter(MagiCADOptions.Guids[item.ToString()]).AsValueString().Split()[0]));
                                        }
                                    }
                                    catch (Exception ex)
                                    {

                                    }
                                }
                                    else if (item == MagiCADOptions.eom_mc_parameters.CableCircuit_LoadLength)
                                    {
                                        try
                                        {
                                            if (x.Attribute("mc_LoadLength") == null)
                                            {
                                                x.Add(new XAttribute("mc_LoadLength", _revit.get_Parameter(MagiCADOptions.Guids[item.ToString()]).AsValueString().Split()[0]));
                                            }
                                        }
                                        catch (Exception ex)
                                        {

                                        }
                                    }
                            }
                            }
                        }
          }
          catch (Exception arg)
          {
            // When any load read fails, every load attribute from the try is set to zero
            // and pf to 1, so the export still has a full set.
            UtilBrowser.eom_errors = true;
            UtilBrowser.Log("****** Error setting eom load attributes: (zero will be used to continue...). Revit error message: " + arg.Message);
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
          // These four attributes are added after the try, so they are present whether or not the
          // load reads failed.
          x.Add(new XAttribute("num", _revit.Elements.Size.ToString()));
          x.Add(new XAttribute("system_type", _revit.SystemType));
          x.Add(new XAttribute("load_class", _revit.LoadClassifications));
          x.Add(new XAttribute("load_name", _revit.LoadName));
          // For a circuit of kind "Other" with a single element, the element's instance comment,
          // when it has one, replaces the load name.
          if (_revit.LoadName == "Other" && _revit.Elements.Size == 1)
          {
            foreach (FamilyInstance instance in _revit.Elements)
            {
              Parameter parameter = instance.get_Parameter(BuiltInParameter.ALL_MODEL_INSTANCE_COMMENTS);
              if (parameter != null)
              {
                string comment = parameter.AsString();
                if (comment != null && comment.Length > 0)
                {
                  x.Attribute("load_name").Value = comment;
                  break;
                }
              }
            }
          }
          if (_revit.LoadName != null && _revit.LoadClassifications != null)
          {
            // The suffix uses the circuit's LoadName even when load_name was replaced by a comment
            // above or by an element name below. A load named Pump with classification Power gives
            // " [Pump|Power]".
            _init_txt = _init_txt + " [" + _revit.LoadName + "|" + _revit.LoadClassifications + "]";
          }
          // The result is discarded, so the only effect is that a non-numeric version stops
          // export here with an exception. A missing browser document skips the check.
          if (EOMRevitBrowserWFC.EOMRevitBrowserWF.doc != null)
            int.Parse(EOMRevitBrowserWFC.EOMRevitBrowserWF.doc.Application.Application.VersionNumber);
          // From here on, parameters are read from the circuit itself under the electrical circuit
          // category, unlike the _EQ equipment reads for root nodes.
          string atsValue = GetParameter(_revit, "EOM_ATS", BuiltInCategory.OST_ElectricalCircuit, GroupTypeId.Electrical);
          if (atsValue != null)
          {
            _EOM_ATS = atsValue;
          }
          else
          {
            _EOM_ATS = "";
          }
          // The level is taken from the first connected element only.
          foreach (Element firstElement in _revit.Elements)
          {
            _level = UtilBrowser.getLevel(firstElement as FamilyInstance);
            break;
          }
          string kindValue = GetParameter(_revit, "EOM_Kind", BuiltInCategory.OST_ElectricalCircuit, GroupTypeId.Electrical);
          if (kindValue != null)
          {
            _EOM_Kind = kindValue;
          }
          else
          {
            _EOM_Kind = "";
            // When the circuit has no kind parameter, a circuit feeding panel equipment becomes
            // board "0:0". Everything else stays "".
            if (IsBoard(_revit))
            {
              _EOM_Kind = "0:0";
            }
          }
          // For board kinds, the load name is replaced by the first connected element's name
          // unless that element is a fixture. Only the first element is looked at.
          if (_EOM_Kind != null && _EOM_Kind.StartsWith("0:"))
          {
            foreach (Element loadElement in _revit.Elements)
            {
              if (loadElement.Category.Name.Contains("Fixtures") || loadElement.Category.Name == "Mechanical Fixtures")
              {
                    break;
                }
              x.Attribute("load_name").Value = loadElement.Name;
              break;
            }
          }
          string kindSourceValue = GetParameter(_revit, "EOM_Kind_Source", BuiltInCategory.OST_ElectricalCircuit, GroupTypeId.Electrical);
          if (kindSourceValue != null)
          {
            _EOM_Kind_Source = kindSourceValue;
          }
          else
          {
            _EOM_Kind_Source = "";
          }
          string suppliedValue = GetParameter(_revit, "EOM_supplied_by_source", BuiltInCategory.OST_ElectricalCircuit, GroupTypeId.Electrical);
          if (suppliedValue != null)
          {
            try
            {
              _EOM_supplied_by_source = Convert.ToBoolean(suppliedValue);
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
          // The parameter read is "[eom] Notes", which EOM_PARAM_GUIDS maps to a GUID, while the
          // attribute written is EOM_Notes.
          string noteValue = GetParameter(_revit, "[eom] Notes", BuiltInCategory.OST_ElectricalCircuit, GroupTypeId.Electrical);
          if (noteValue != null && noteValue.Length > 0)
          {
            try
            {
              _EOM_Note = noteValue;
            }
            catch (Exception)
            {
            }
          }
          string equipmentTypeValue = GetParameter(_revit, "EOM_EquipmentType", BuiltInCategory.OST_ElectricalCircuit, GroupTypeId.Electrical);
          if (equipmentTypeValue != null && equipmentTypeValue.Length > 0)
          {
            try
            {
              _EOM_EquipmentType = equipmentTypeValue;
            }
            catch (Exception)
            {
            }
          }
          // Spaces along the circuit's elements are gathered only when this browser option is on.
          // setSpace logs and swallows its own errors.
          if (EOMRevitBrowserWFC.EOMRevitBrowserWF.IncludeCircuitSpaces)
          {
            setSpace();
          }
          // Profiles are applied last so that they see the final _EOM_Kind from the circuit
          // parameter and IsBoard.
          if (EOMRevitBrowserWFC.EOMRevitBrowserWF.UseEOMProfiles && EOMRevitBrowserWFC.EOMRevitBrowserWF.selectedProfile != null)
          {
            setProfile();
          }
        }
      }

      public void setProfile()
      {
        // Main boards get only the four board-level profile values here; setProfile is the
        // per-circuit path. clearProfile runs first, so prof_ values from an earlier call or
        // profile never mix with the new row.
        bool isDistOrSub = _isPanel || _EOM_Kind == "0:0";
        int phase = _revit.PolesNumber;
        if (phase <= 2)
        {
          phase = 1;
        }
        else
        {
          phase = 3;
        }
        // Elements are tried in order, and every profile location is scanned for one element
        // before the next element is tried. Each element is cast to FamilyInstance.
        foreach (FamilyInstance circuitElement in _revit.Elements)
        {
          // The family key uses the raw pole count, not the collapsed phase. A two-pole circuit of
          // family "Socket" and type "Twin" gives "socket (twin)_2", looked up under Phase 1.
          string familyKey = (circuitElement.Symbol.FamilyName + " (" + circuitElement.Symbol.Name + ")_" + _revit.PolesNumber.ToString()).ToLower();
          // The selected profile's children are locations with FC and Phase attributes, and each
          // location holds rows with a Family attribute.
          foreach (XElement location in EOMRevitBrowserWFC.EOMRevitBrowserWF.selectedProfile.Elements())
          {
            // A row is used only when its FC flag is the opposite of the board flag and its Phase
            // equals the collapsed pole count: 1 for up to two poles, 3 otherwise.
            if (!(location.Attribute("FC").Value == (!isDistOrSub).ToString()) || location.Attribute("Phase").Value != phase.ToString())
            {
              continue;
            }
            foreach (XElement row in location.Elements())
            {
              // The match is case-insensitive and must be exact, including the "_poles" suffix, so
              // "socket (twin)_2" does not match a row for "socket (twin)_3".
              if (row.Attribute("Family").Value.ToLower() != familyKey.ToLower())
              {
                continue;
              }
              foreach (XAttribute attribute in row.Attributes())
              {
                // Every attribute of the matched row is copied with a prof_ prefix. x.Add throws
                // if a prof_ attribute already exists, so this method expects a node that has no
                // profile values yet.
                x.Add(new XAttribute("prof_" + attribute.Name.LocalName, attribute.Value));
                // KIND_ID handling applies only to boards. For a final circuit, each row attribute
                // is copied and nothing else happens.
                if (!isDistOrSub || !(attribute.Name.LocalName == "KIND_ID"))
                {
                  continue;
                }
                if (attribute.Value == "0")
                {
                  _EOM_SWB = "1";
                }
                else if (attribute.Value == "1")
                {
                  _EOM_SWB = "0";
                }
                else
                {
                  _EOM_SWB = "";
                }
                // Only KIND_ID values other than "0", "1" and "" go on to the kind mapping. "0"
                // and "1" set only the switchboard flag, with 0 mapping to EOM_SWB "1" and 1
                // mapping to "0".
                if (!(attribute.Value != "0") || !(attribute.Value != "1") || !(attribute.Value != ""))
                {
                  continue;
                }
                // An explicit kind from the model is kept. Only a missing kind or the default
                // board kind "0:0" is replaced from the profile, for example KIND_ID 3 becomes
                // "0:1".
                if (_EOM_Kind == null || _EOM_Kind == "0:0")
                {
                  if (attribute.Value == "2")
                  {
                    _EOM_Kind = "0:4";
                  }
                  else if (attribute.Value == "3")
                  {
                    _EOM_Kind = "0:1";
                  }
                  else if (attribute.Value == "4")
                  {
                    _EOM_Kind = "0:2";
                  }
                  else if (attribute.Value == "5")
                  {
                    _EOM_Kind = "0:3";
                  }
                  else if (attribute.Value == "6")
                  {
                    _EOM_Kind = "0:6";
                  }
                  else if (attribute.Value == "7")
                  {
                    _EOM_Kind = "0:7";
                  }
                  else if (attribute.Value == "8")
                  {
                    _EOM_Kind = "0:8";
                  }
                  else if (attribute.Value == "9")
                  {
                    _EOM_Kind = "0:9";
                  }
                  else if (attribute.Value == "10")
                  {
                    // KIND_ID values outside 2 to 10 leave the kind as it was. Note that 2 maps to
                    // "0:4" and 10 to "0:5", apart from the rest of the sequence.
                    _EOM_Kind = "0:5";
                  }
                }
              }
              // After the first family row that matches, the method returns, so only the first
              // matching circuit element and profile row add values.
              return;
            }
          }
        }
      }

      /// <summary>
      /// The phase comes from the panel's distribution system when it has one (3 for three-phase).
      /// Otherwise 1 when no circuit has more than 2 poles, else 3.
      /// Two-pole circuits stay on the 1-phase family row; only a 3+ pole circuit needs 3.
      /// </summary>
      public static string MainBoardProfileKey(FamilyInstance panel, IEnumerable<ElectricalSystem> circuits, out int phase)
      {
        phase = 1;
        DistributionSysType distributionSysType = null;
        try
        {
          // The distribution system is reached through a built-in parameter given by its numeric
          // value. If the parameter or element is missing, or the lookup throws, it stays null and
          // the pole rule decides.
          Parameter parameter = panel.get_Parameter(unchecked((BuiltInParameter)(-1140064L)));
          if (parameter != null)
          {
            distributionSysType = panel.Document.GetElement(parameter.AsElementId()) as DistributionSysType;
          }
        }
        catch
        {
        }
        if (distributionSysType != null)
        {
          if (distributionSysType.ElectricalPhase == ElectricalPhase.ThreePhase)
          {
            phase = 3;
          }
        }
        else if (circuits != null)
        {
          // Any circuit with more than two poles makes the key three-phase. A null or empty
          // circuit list leaves the phase at 1.
          if (circuits.Any((ElectricalSystem c) => c.PolesNumber > 2))
          {
            phase = 3;
          }
        }
        // A panel with a three-phase distribution system always keys on phase 3, even if every
        // circuit has at most two poles. The pole rule applies only when no distribution system is
        // found.
        return (panel.Symbol.FamilyName + " (" + panel.Symbol.Name + ")_" + phase.ToString()).ToLower();
      }

      /// <summary>
      /// Unlike setProfile, this clears earlier prof_ values first and writes with
      /// setXElementValue, so it can run again on the same node or after a change of profile.
      /// </summary>
      public void setMainBoardProfile()
      {
        clearProfile();
        if (!EOMRevitBrowserWFC.EOMRevitBrowserWF.UseEOMProfiles || EOMRevitBrowserWFC.EOMRevitBrowserWF.selectedProfile == null)
        {
          return;
        }
        FamilyInstance familyInstance = null;
        // The board instance is found first in the browser's document by the stored
        // FamilyInstanceId, and only when that fails from the node's Tag.
        if (EOMRevitBrowserWFC.EOMRevitBrowserWF.doc != null && long.TryParse(_FamilyInstanceId, out var value))
        {
          familyInstance = EOMRevitBrowserWFC.EOMRevitBrowserWF.doc.Document.GetElement(new ElementId(value)) as FamilyInstance;
        }
        if (familyInstance == null)
        {
          familyInstance = base.Tag as FamilyInstance;
        }
        if (familyInstance == null || familyInstance.Symbol == null)
        {
          UtilBrowser.Log("Main board " + base.Text + " (FamilyInstanceId " + _FamilyInstanceId + "): family instance not found, no profile values");
          return;
        }
        // Pole counts come from the child nodes' circuits. Children that are not elementOM nodes,
        // or that have no circuit, are skipped, and with no circuits and no distribution system
        // the key uses phase 1.
        List<ElectricalSystem> circuits = new List<ElectricalSystem>();
        foreach (TreeNode node in base.Nodes)
        {
          if (node is elementOM && ((elementOM)node)._revit != null)
          {
            circuits.Add(((elementOM)node)._revit);
          }
        }
        int phase;
        string key = MainBoardProfileKey(familyInstance, circuits, out phase);
        // The prefix keeps everything up to and including the last '_', for example "db (400a)_3"
        // gives "db (400a)_". A row whose family name is that prefix plus a suffix with no further
        // '_' is used as a fallback when no exact key with the right phase exists.
        string familyRoot = key.Substring(0, key.LastIndexOf('_') + 1);
        XElement profileRow = null;
        foreach (XElement location in EOMRevitBrowserWFC.EOMRevitBrowserWF.selectedProfile.Elements())
        {
          // Only rows whose FC attribute is "False" take part, that is the non-final-circuit rows,
          // matching setProfile where a board uses FC == (!isDistOrSub).
          if (!(location.Attribute("FC").Value != false.ToString()))
          {
            bool phaseMatches = location.Attribute("Phase").Value == phase.ToString();
            foreach (XElement row in location.Elements())
            {
              string family = row.Attribute("Family").Value.ToLower();
              // An exact key match on a row of the computed phase wins at once. A prefix match is
              // kept only as the first fallback seen and can still be replaced by a later exact
              // match.
              if (phaseMatches && family == key)
              {
                profileRow = row;
                break;
              }
              if (profileRow == null && family.StartsWith(familyRoot) && family.IndexOf('_', familyRoot.Length) < 0)
              {
                profileRow = row;
              }
            }
            // The outer loop stops early only once the chosen row is an exact match for the right
            // phase. Otherwise later FC rows are still searched for a better match.
            if (profileRow != null && phaseMatches && profileRow.Attribute("Family").Value.ToLower() == key)
            {
              break;
            }
          }
        }
        UtilBrowser.Log("Main board " + base.Text + " (FamilyInstanceId " + _FamilyInstanceId + "): profile key '" + key + "', " + ((profileRow == null) ? "no profile row" : ("profile row '" + profileRow.Attribute("Family").Value + "'")));
        if (profileRow == null)
        {
          return;
        }
        // Only these four row attributes are copied, each only when the row has it. prof_Family
        // records which row was chosen.
        string[] profileFields = new string[4] { "Family", "BoardRating", "BoardFaultLevel", "BoardRMS1s" };
        foreach (string fieldName in profileFields)
        {
          if (profileRow.Attribute(fieldName) != null)
          {
            setXElementValue("prof_" + fieldName, profileRow.Attribute(fieldName).Value);
          }
        }
      }

      /// <summary>
      /// Matching attributes are collected first and removed in a second loop, because removing
      /// them while x.Attributes() is being enumerated would change the sequence being read.
      /// </summary>
      public void clearProfile()
      {
        List<XAttribute> profileAttributes = new List<XAttribute>();
        foreach (XAttribute attribute in x.Attributes())
        {
          if (attribute.Name.LocalName.ToString().StartsWith("prof_"))
          {
            profileAttributes.Add(attribute);
          }
        }
        foreach (XAttribute profileAttribute in profileAttributes)
        {
          profileAttribute.Remove();
        }
      }

      /// <summary>
      /// Creates the attribute or overwrites its value, so unlike x.Add it never fails on a name
      /// that is already present. A null value throws in either branch.
      /// </summary>
      private void setXElementValue(string arg, string value)
      {
        if (x.Attribute(arg) == null)
        {
          x.Add(new XAttribute(arg, value));
        }
        else
        {
          x.Attribute(arg).Value = value;
        }
      }
      /// <summary>
      /// Returns null for a missing attribute, which callers can tell apart from an attribute
      /// holding "".
      /// </summary>
      private string getXElementValue(string arg)
      {
        if (x.Attribute(arg) == null)
        {
          return null;
        }
        else
        {
          return x.Attribute(arg).Value;
        }
      }

      /// <summary>
      /// Maps EOM shared parameter names to fixed GUIDs. initParams fills it, and getEOM_PARAM_GUID
      /// reads it.
      /// </summary>
      public static Dictionary<string, Guid> EOM_PARAM_GUIDS;

        /// <summary>
        /// Fills the table on the first call only. Later calls find it non-null and return, and
        /// each name is added once, since Dictionary.Add throws on a duplicate key.
        /// </summary>
        public static void initParams()
        {
            if (EOM_PARAM_GUIDS == null)
            {
                EOM_PARAM_GUIDS = new Dictionary<string, Guid>();
                EOM_PARAM_GUIDS.Add("EOM_Kind", new Guid("1ed7f869-5de3-4a12-8beb-78684126f575"));
                EOM_PARAM_GUIDS.Add("EOM_EquipmentType", new Guid("e250a83b-8dbd-4435-ba3a-9f8eb31dba32"));
                EOM_PARAM_GUIDS.Add("EOM_Spaces", new Guid("61771e40-3070-4f17-848a-ae79724725d1"));
                EOM_PARAM_GUIDS.Add("EOM_ATS", new Guid("e70d74d4-32c2-42e4-babe-0859a05d746a"));
                EOM_PARAM_GUIDS.Add("EOM_Kind_Source", new Guid("54f8b413-d796-4eee-8b8c-1453bf2fd335"));
                EOM_PARAM_GUIDS.Add("EOM_supplied_by_source", new Guid("6c629974-e37e-474c-b739-65a7064abb78"));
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
                EOM_PARAM_GUIDS.Add("[eom] Cable csa (mm²)", new Guid("a640214d-0057-4ed8-81f9-09a8676fc0d9"));
                EOM_PARAM_GUIDS.Add("[eom] Cable parallel runs", new Guid("7b106b22-dd01-4fb2-b8f3-5acf4b7bbb4a"));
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
                EOM_PARAM_GUIDS.Add("[eom] DB Assembly rating - InA (A)", new Guid("a6048a0e-58f0-4af4-a405-3912a7d51c87"));
                EOM_PARAM_GUIDS.Add("[eom] DB Peak Fault Rating (kA)", new Guid("702c8829-12b0-4051-89cb-513741bd923b"));
                EOM_PARAM_GUIDS.Add("[eom] DB Fault RMS Rating (kA@1s)", new Guid("16bbc2a2-96f2-4703-8bfd-231115388840"));
                EOM_PARAM_GUIDS.Add("[eom] General notes", new Guid("ad7e3d7a-74d2-460d-82e7-10fdd1a51f21"));
                EOM_PARAM_GUIDS.Add("[eom] Cable classification", new Guid("27201faa-7a9c-4c4b-9ead-cc68dd79a4d8"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device type", new Guid("7dbaeed8-d592-4e53-9388-dabe57dfcde0"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device poles", new Guid("6f799869-d6b8-4963-8712-c0ae9aa9aacb"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device rating", new Guid("60531c99-a02c-4543-9e23-0e6c867912bf"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device overload setting", new Guid("dcdba28d-243a-4f77-aba9-b00f3f59caeb"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device settings", new Guid("b2d9e35d-6921-49aa-b481-d976d82f0e02"));
                EOM_PARAM_GUIDS.Add("[eom] Protective Device curve", new Guid("e6e5761a-e712-4c2a-89df-7b86bc289c4c"));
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
                EOM_PARAM_GUIDS.Add("[eom] Panel Rating Assembly - InA (A)", new Guid("73be03ad-5719-4955-8954-613cf5b90f83"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Rating Peak Fault (kA)", new Guid("366f6d48-71c2-4233-94fb-2749a4fb0c45"));
                EOM_PARAM_GUIDS.Add("[eom] Panel Rating Fault RMS (kA@1s)", new Guid("2f0cdbdb-4b01-41e9-8c66-57c683b9fd8c"));
                EOM_PARAM_GUIDS.Add("[eom] Circuit Way (ElectricalEquipment)", new Guid("dbed5558-340c-4786-a91f-55b8855f94bc"));
                EOM_PARAM_GUIDS.Add("[eom] Circuit Way (MechanicalEquipment)", new Guid("758a0c83-e8c2-4b4f-a20d-f969bcac2a3a"));
                EOM_PARAM_GUIDS.Add("[eom] Circuit Way (ElectricalFixtures)", new Guid("87a49558-af70-45a8-8926-19c44e4ef809"));
                EOM_PARAM_GUIDS.Add("[eom] Circuit Way (LightingFixtures)", new Guid("1f0a7460-9c71-492b-819d-339d050f10ba"));
                EOM_PARAM_GUIDS.Add("EOM_ATS_EQ", new Guid("7a096037-099a-4699-bba5-a236126d2d52"));
                EOM_PARAM_GUIDS.Add("EOM_Kind_Source_EQ", new Guid("ed21c5e7-edb0-48e6-8649-1cdb4e12f3dc"));
                EOM_PARAM_GUIDS.Add("EOM_supplied_by_source_EQ", new Guid("c242cbc0-6a7e-42e2-beec-5f43dc665ef2"));
            }
        }

      
        public static bool getEOM_PARAM_GUID(string param, ref Guid guid)
        {
            initParams();

            // Unknown names return false and leave guid unchanged. The table is built lazily on
            // first use.
            if (EOM_PARAM_GUIDS.ContainsKey(param))
            {
                guid = EOM_PARAM_GUIDS[param];
                return true;
            }

            return false;
        }

        /// <summary>
        /// Returns the parameter's string value or null. With silent set to false, each setup
        /// failure on the slow path also shows a message box.
        /// </summary>
        public static string GetParameter(Element _revit, string parameter_name, BuiltInCategory category, ForgeTypeId parameterGroup, bool silent = true)
      {
        Guid guid = default(Guid);
        // A known GUID is tried first. When that parameter is absent, the slow path looks up or
        // creates a shared definition by name.
        if (getEOM_PARAM_GUID(parameter_name, ref guid))
        {
          Parameter parameter = _revit.get_Parameter(guid);
          if (parameter != null)
          {
            // AsString returns null for a parameter that does not store text, so a non-text
            // parameter found by GUID reads as null.
            return parameter.AsString();
          }
        }

        
        Document doc = _revit.Document;
        Autodesk.Revit.ApplicationServices.Application app = _revit.Document.Application;
        ElementCategoryFilter categoryFilter = new ElementCategoryFilter(category);
        Category doc_category = null;
        string sp_group_category = "ElectricalOM Parameters";
        string pname = parameter_name;
        try
        {
          doc_category = doc.Settings.Categories[category];
        }
        catch (Exception ex)
        {
          if (!silent)
          {
            System.Windows.Forms.MessageBox.Show("Error obtaining the shared parameter document category: " + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
          }
          return null;
        }
        if (doc_category != null)
        {
          DefinitionFile sharedParamsFile = UtilBrowser.GetSharedParamsFile(app);
          if (sharedParamsFile == null)
          {
            if (!silent)
            {
              System.Windows.Forms.MessageBox.Show("[1] Error getting the shared parameters file.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            return null;
          }
          DefinitionGroup definitionGroup = UtilBrowser.GetOrCreateSharedParamsGroup(sharedParamsFile, sp_group_category);
          if (definitionGroup == null)
          {
            if (!silent)
            {
              System.Windows.Forms.MessageBox.Show("[2] Error getting the shared parameters group.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            return null;
          }
          bool visible = doc_category.AllowsBoundParameters;
          CategorySet categorySet = app.Create.NewCategorySet();
          try
          {
            categorySet.Insert(doc_category);
            Autodesk.Revit.DB.Binding binding = app.Create.NewInstanceBinding(categorySet);
          }
          catch (Exception ex)
          {
            if (!silent)
            {
              System.Windows.Forms.MessageBox.Show(string.Format("Error adding '{0}' category to parameters binding set.", doc_category.Name) + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
            return null;
          }
          Element element = _revit;
          Definition definition = UtilBrowser.GetOrCreateSharedParamsDefinition(definitionGroup, pname, visible);
          if (definition != null)
          {
            // The element's parameter is read through the definition's GUID, so a parameter of the
            // same name from another shared file is not the one returned.
            Parameter sharedParam = element.get_Parameter(((ExternalDefinition)definition).GUID);
            if (sharedParam != null)
            {
              // Parameters with the same name but a different GUID are deleted, which needs an
              // open transaction.
              foreach (Parameter item in element.GetParameters(pname))
              {
                if (sharedParam.GUID != item.GUID)
                {
                  element.Document.Delete(item.Id);
                }
              }
              return sharedParam.AsString();
            }
          }
          else if (!silent)
          {
            System.Windows.Forms.MessageBox.Show("Error in creating shared parameter.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
          }
        }
        return null;
      }

      /// <summary>
      /// Looks up only by shared definition name under the electrical circuit category, never
      /// through EOM_PARAM_GUIDS. It shows no messages, and every failure returns null.
      /// </summary>
      public static string GetParameterForExport(Autodesk.Revit.DB.Electrical.ElectricalSystem _revit, string pname)
      {
        Autodesk.Revit.DB.Document doc = _revit.Document;        
        Autodesk.Revit.ApplicationServices.Application app = _revit.Document.Application;
        ElementCategoryFilter categoryFilter = new ElementCategoryFilter(BuiltInCategory.OST_ElectricalCircuit);
        Category doc_category = null;
        string sp_group_category = "ElectricalOM Parameters";
        
        try
        {
          doc_category = doc.Settings.Categories[BuiltInCategory.OST_ElectricalCircuit];
        }
        catch (Exception ex)
        {          
          return null;
        }
        if (doc_category != null)
        {
          DefinitionFile sharedParamsFile = UtilBrowser.GetSharedParamsFile(app);
          if (sharedParamsFile == null)
          {            
            return null;
          }
          DefinitionGroup definitionGroup = UtilBrowser.GetOrCreateSharedParamsGroup(sharedParamsFile, sp_group_category);
          if (definitionGroup == null)
          {           
            return null;
          }
          bool visible = doc_category.AllowsBoundParameters;
          CategorySet categorySet = app.Create.NewCategorySet();
          try
          {
            categorySet.Insert(doc_category);
            Autodesk.Revit.DB.Binding binding = app.Create.NewInstanceBinding(categorySet);
          }
          catch (Exception ex)
          {
            return null;
          }
          Autodesk.Revit.DB.Element element = _revit;
          Definition definition = UtilBrowser.GetOrCreateSharedParamsDefinition(definitionGroup, pname, visible);
          if (definition != null)
          {
            Parameter sharedParam = element.get_Parameter(((ExternalDefinition)definition).GUID);
            if (sharedParam != null)
            {              
              // Unlike GetParameter, this returns the formatted display string.
              return sharedParam.AsValueString();
            }
          }
        }
        return null;
      }

      /// <summary>
      /// Only the dictionary's keys are used, and its values are ignored.
      /// </summary>
      public static void CleanEOMParameters(Element element, Dictionary<string, string> parameters)
      {
        foreach (string key in parameters.Keys)
        {
          foreach (Parameter item in element.GetParameters(key))
          {
            // Every parameter with each name is deleted, shared or not. This needs an open
            // transaction.
            element.Document.Delete(item.Id);
          }
        }
      }

      /// <summary>
      /// Writes each name and value pair as a shared parameter of the group "ElectricalOM
      /// Parameters". Setup failures show a message box and return false.
      /// </summary>
      public static bool SetParameters(Element _revit, Dictionary<string, string> parameters, BuiltInCategory category, ForgeTypeId parameter_group = null, bool visible = true)
      {
        if (parameter_group == null)
        {
          parameter_group = GroupTypeId.Electrical;
        }
        Document doc = _revit.Document;
        Autodesk.Revit.ApplicationServices.Application app = _revit.Document.Application;
        ElementCategoryFilter categoryFilter = new ElementCategoryFilter(category);
        Category doc_category = null;
        string sp_group_category = "ElectricalOM Parameters";
        try
        {
          doc_category = doc.Settings.Categories[category];
        }
        catch (Exception ex)
        {
          System.Windows.Forms.MessageBox.Show("Error obtaining the shared parameter document category: " + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
          return false;
        }
        if (doc_category != null)
        {
          DefinitionFile sharedParamsFile = UtilBrowser.GetSharedParamsFile(app);
          if (sharedParamsFile == null)
          {
            System.Windows.Forms.MessageBox.Show("[-1] Error getting the shared parameters file.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
            return false;
          }
          DefinitionGroup definitionGroup = UtilBrowser.GetOrCreateSharedParamsGroup(sharedParamsFile, sp_group_category);
          if (definitionGroup == null)
          {
            System.Windows.Forms.MessageBox.Show("[0] Error getting the shared parameters group.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
            return false;
          }
          // A parameter is made visible only when the category allows bound parameters and the
          // caller asked for visibility.
          bool visible2 = doc_category.AllowsBoundParameters && visible;
          CategorySet categorySet = app.Create.NewCategorySet();
          Autodesk.Revit.DB.Binding binding = null;
          try
          {
            categorySet.Insert(doc_category);
            binding = app.Create.NewInstanceBinding(categorySet);
          }
          catch (Exception ex)
          {
            System.Windows.Forms.MessageBox.Show(string.Format("Error adding '{0}' category to parameters binding set.", doc_category.Name) + ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
            return false;
          }
          bool num = false;
          Element element = _revit;
          List<string> list = new List<string>();
          foreach (string key in parameters.Keys)
          {
            Definition definition = UtilBrowser.GetOrCreateSharedParamsDefinition(definitionGroup, key, visible2);
            if (definition != null)
            {
              // Each definition is bound to the category before it is read, so that the element
              // exposes the parameter. This needs an open transaction.
              doc.ParameterBindings.Insert(definition, binding, parameter_group);
              Parameter sharedParam = element.get_Parameter(((ExternalDefinition)definition).GUID);
              if (sharedParam != null)
              {
                string value = parameters[key];
                // Every value is set as the string given. num becomes true as soon as one
                // parameter is found on the element, whatever Set itself reports.
                sharedParam.Set(value);
                num = true;
                list.Add(sharedParam.GUID.ToString());
                // The rating import below applies only when the element is a circuit. For other
                // elements, writing the value is all that happens.
                if (!(_revit is Autodesk.Revit.DB.Electrical.ElectricalSystem))
                {
                  continue;
                }
                double result;
                // With device-rating import on, a value such as "32A" also sets the circuit rating
                // to 32. A value that does not parse leaves the rating unchanged.
                if (EOMRevitBrowserWFC.EOMRevitBrowserWF.ImportDeviceRating && key == "[eom] Overcurrent protective device rating" && double.TryParse(value.Replace("A", ""), out result))
                {
                    ((Autodesk.Revit.DB.Electrical.ElectricalSystem)_revit).Rating = result;
                }
                if (int.Parse(EOMRevitBrowserWFC.EOMRevitBrowserWF.doc.Application.Application.VersionNumber) < 2027 && EOMRevitBrowserWFC.EOMRevitBrowserWF.ImportWireType && key == "[eom] Wiring arrangment")
                {
                }
              }
            }
            else
            {
              // A failed definition shows one message for that key, and the loop goes on with the
              // next key.
              System.Windows.Forms.MessageBox.Show("Error in creating shared parameter.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
          }
          // After writing, parameters with the same name but not one of the GUIDs just set are
          // deleted, which leaves one parameter per name.
          foreach (string key2 in parameters.Keys)
          {
            foreach (Parameter item in element.GetParameters(key2))
            {
              if (!list.Contains(item.GUID.ToString()))
              {
                element.Document.Delete(item.Id);
              }
            }
          }
          // This is true when at least one parameter was written.
          return num;
        }
        return false;
      }

        #endregion
    }
}
