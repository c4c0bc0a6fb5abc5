/*
 * Builds a browsable view of a Revit model's electrical supply network and lets the user set EOM
 * kind parameters on it and export it. RefreshNet gathers the electrical equipment and its power
 * circuits into a parent-to-children map. PopulateFromMapParentToChildren then turns that map into
 * the detailed tree tv, with boards, circuits and loads as layers. It also fills the sorted panel
 * list and the second-supply combo. Simplify_to_eom copies tv into the simplified tree tv_eom, and
 * tree_pair links each copy back to its detailed node. Selecting in tv_eom drives the selection in
 * tv and the list, and tv_AfterSelect fills the kind editor. Apply raises PropergyChange with the
 * chosen parameters, and export goes through UtilBrowser.exportLink once a link folder is set.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using System.Xml.Linq;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.UI;
using Autodesk.Revit.UI.Selection;
using RevitLinkOM;
using System.Linq;
using Autodesk.Revit.Exceptions;

namespace EOMRevitBrowserWFC
{
    /// <summary>
    /// The static fields below are shared by every instance of this control, while the trees, list
    /// and maps belong to one instance and are rebuilt on each RefreshNet.
    /// </summary>
    public class EOMRevitBrowserWF : UserControl
    {
        /// <summary>
        /// Set at the start of every RefreshNet from the document's settings. The comparers and the
        /// panel test in PopulateFromMapParentToChildren compare category ids against it.
        /// </summary>
        ElementId _electricalEquipmentCategoryId;
        /// <summary>
        /// Keys are the ids of circuits already placed in tv, and only key presence matters.
        /// RefreshNet replaces it before each walk.
        /// </summary>
        Dictionary<ElementId, int> _done = new Dictionary<ElementId, int>();
        /// <summary>
        /// Maps each tv_eom node (key) to the tv node it was copied from (value). Finding the copy
        /// of a tv node means scanning every key, as the list and find handlers do.
        /// </summary>
        Dictionary<TreeNode, TreeNode> tree_pair = new Dictionary<TreeNode, TreeNode>();
        /// <summary>
        /// Holds every board-panel helper from the last walk. listBox1 shows all of them or a
        /// search-filtered subset, and the filter always works from this full list.
        /// </summary>
        List<PanelTreeNodeHelper> PanelHelpers = new List<PanelTreeNodeHelper>();
        /// <summary>
        /// True while the kind editor works in board mode. It picks the board or final-circuit kind
        /// list in setKindList, the "0" or "1" group in SaveKindParameter, and whether the
        /// second-supply panel can show.
        /// </summary>
        bool IsDB = false;
        ElectricalElementComparer _comparer;
        /// <summary>
        /// Sorts each level's children in PopulateFromMapParentToChildren before the nodes are
        /// created, so sibling order in tv follows this comparer.
        /// </summary>
        ElectricalElementWayComparer _comparerWay;
        
        /// <summary>
        /// Document and UI document given to the constructor. RefreshNet reads elements from _doc,
        /// and the show and pick handlers use _uidoc.
        /// </summary>
        public Document _doc;
        public UIDocument _uidoc;
        public UIApplication _uiapp;
        
        public static int RevitVersion;
        /// <summary>
        /// Set by InitMCad from the settings file. When true, PopulateFromMapParentToChildren also
        /// calls setMagiCAD on every board panel node.
        /// </summary>
        public static bool MagiCADPropertiesEnabled = false;
        public static bool MagiCADPropertiesEarlyStage = false;
        public static bool _MagiCAD = false;
        public static bool IncludeCircuitSpaces = false;
        /// <summary>
        /// UpdateProfiles applies a profile only when this is true and selectedProfile is not null.
        /// Otherwise it only clears each node's profile.
        /// </summary>
        public static bool UseEOMProfiles = false;
        public static XElement selectedProfile = null;
        public static bool ImportDeviceRating = false;
        public static bool ImportWireType = false;
        /// <summary>
        /// Filled from _uidoc the first time RefreshNet runs while it is still null, so later
        /// instances keep the first value.
        /// </summary>
        public static UIDocument doc;
        /// <summary>
        /// True only for the duration of Clear. It stops the search handler and tv_BeforeSelect
        /// from acting on the resets Clear makes.
        /// </summary>
        private bool _cleaning = false;

        /// <summary>
        /// Shows the options dialog modally, owned by this control, and returns when it closes.
        /// </summary>
        public void MagiCADOptions()
        {
            RevitLinkOM.MagiCADUI.MagiCADOptions frmMCad = new RevitLinkOM.MagiCADUI.MagiCADOptions();
            frmMCad.ShowDialog(this);
        }

        /// <summary>
        /// Only the last line of the settings file is read. It must start with "99999" and split on
        /// ':' into exactly four fields: the second field is "enabled" and the third is "early
        /// stage". Enabled can only be switched on here, never off. Any read error leaves the
        /// current values as they are.
        /// </summary>
        public void InitMCad()
        {
            // Runs before the try block, so an exception from this call is not swallowed like the
            // file errors below.
            RevitLinkOM.MagiCADUI.MagiCADOptions.initMagiCadOptions(null);
            try
            {
                string setFile = RevitLinkOM.MagiCADUI.MagiCADOptions.getMagiCadSettingsFile();
                if (System.IO.File.Exists(setFile))
                {
                    string val_get = null;
                    // Reads every line and keeps only the last one. An empty file leaves val_get
                    // null, and nothing changes.
                    foreach (string line in System.IO.File.ReadLines(setFile))
                    {
                        val_get = line;
                    }

                    if (val_get != null)
                    {
                        if (val_get.StartsWith("99999") && val_get.Contains(":"))
                        {
                            // For example, "99999:true:false:x" splits into four fields, which
                            // turns enabled on and early stage off. "99999:true:false" has only
                            // three fields and is ignored.
                            string[] sv = val_get.Split(':');
                            if (sv.Length == 4)
                            {
                                string enabled = sv[1];
                                string early = sv[2];
                                if (enabled.ToLower() == "true")
                                {
                                    MagiCADPropertiesEnabled = true;
                                }
                                if (early.ToLower() == "true")
                                {
                                    MagiCADPropertiesEarlyStage = true;
                                }
                                else
                                {
                                    MagiCADPropertiesEarlyStage = false;
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// Carries the node being edited and the parameter name-to-value pairs chosen in the kind
        /// editor.
        /// </summary>
        public class PropergyChangeEventArgs : EventArgs
        {
            public elementOM _e;
            public Dictionary<string, string> _params;
            public PropergyChangeEventArgs(elementOM e, Dictionary<string, string> parameters)
            {
                _e = e;
                _params = parameters;
            }
        }
        
        /// <summary>
        /// Raised by SaveKindParameter once for each Apply, including when setATSParams refused the
        /// second-supply choice and added no value for it.
        /// </summary>
        public event EventHandler<PropergyChangeEventArgs> PropergyChange;

        /// <summary>
        /// The handler is copied to a local before the null test, so a subscriber removed between
        /// the test and the call cannot cause a null call.
        /// </summary>
        protected virtual void OnPropergyChange(PropergyChangeEventArgs e)
        {
            EventHandler<PropergyChangeEventArgs> handler = PropergyChange;
            if (null != handler)
            {
                handler(this, e);
            }
        }

        /// <summary>
        /// Drops UtilBrowser.pfile. Clear calls this as its first reset.
        /// </summary>
        public void ResetPfile()
        {
            UtilBrowser.pfile = null;
        }

        /// <summary>
        /// Empties the views and lists without rebuilding them. Unlike RefreshNet, it leaves _done
        /// and the Multi export button's enabled state as they are.
        /// </summary>
        public void Clear()
        {
            // Suppresses the search box's TextChanged handler while the box is reset.
            _cleaning = true;
            ResetPfile();
            buttonSetParameters.ForeColor = System.Drawing.Color.Black;
            groupBoxEOMKind.Visible = false;
            // Clearing the text fires the TextChanged handler, which returns at once because
            // _cleaning is set.
            toolStripTextBoxFindPanel.Text = "";
            
            comboBoxATS.Items.Clear();
            comboBoxATS.Items.Add("N/A");
            comboBoxATS.SelectedIndex = 0;
            // Each BeginUpdate here is matched by an EndUpdate below, so the three controls redraw
            // once after all their items are cleared.
            tv.BeginUpdate();
            tv_eom.BeginUpdate();
            listBox1.BeginUpdate();
            listBox1.Items.Clear();
            // New collections replace the old ones, so helpers and pairs from the previous tree
            // cannot be reached after Clear.
            PanelHelpers = new List<PanelTreeNodeHelper>();
            tree_pair = new Dictionary<TreeNode, TreeNode>();
            tv_eom.Nodes.Clear();
            tv.Nodes.Clear();
            tv.EndUpdate();
            tv_eom.EndUpdate();
            listBox1.EndUpdate();
            _cleaning = false;
        }

        /// <summary>
        /// The sync file names that SetLinkDir looks for, and offers to delete, in a newly chosen
        /// link folder.
        /// </summary>
        string[] eom_sync_files = new string[]
        {
            "rvt_eom.xml", 
            "eom_rvt.xml",
            "eom_rvt_panels.xml",
            "eom_rvt_res.xml",
            "eom_rvt_msg.xml"
        };

        /// <summary>
        /// Stores the document handles before the controls are created. No tree is built here, so
        /// the views stay empty until RefreshNet runs.
        /// </summary>
        public EOMRevitBrowserWF(Document doc, UIDocument uidoc)
        {
            _doc = doc;
            _uidoc = uidoc;
            InitializeComponent();
        }

        /// <summary>
        /// Return the element kind -- its class name
        /// and optionally category -- followed by the 
        /// element name and id.
        /// </summary>
        public static string ElementDescriptionAndId(Autodesk.Revit.DB.Element e)
        {
            // Example: a FamilyInstance in category "Electrical Equipment" named "DB1" with id 123
            // gives "FamilyInstance Electrical Equipment <DB1 123>". Without a category the
            // category part is left out, and without a name only the id sits inside the brackets.
            String eType = e.GetType().Name;

            if (e.Category != null)
            {
                eType = eType + " " + e.Category.Name;
            }

            String eName = e.Id.Value.ToString();
            if (e.Name != null)
            {
                eName = e.Name + " " + eName;
            }
            return String.Format("{0} <{1}>", eType, eName);
        }

        /// <summary>
        /// Adds the children listed under parentId in map below parentNode, recursing into every
        /// child that has its own map entry. A null parentNode means the children become roots of
        /// tv. Recursion stops at keys missing from map, at circuits already in _done, and at the
        /// loop cut made with findUpstream.
        /// </summary>
        private void PopulateFromMapParentToChildren(
          TreeNode parentNode,
          ElementId parentId,
          MapParentToChildren map)
        {
            if (map.ContainsKey(parentId))
            {
                List<Element> l = new List<Element>();
                // The children are copied into a new list before sorting, so the sort never
                // reorders the lists held inside map.
                l.AddRange(map[parentId].ToArray());
                l.Sort(_comparerWay);

                foreach (Element e in l)
                {
                    // _done only ever holds circuit ids (see the assignment below). A circuit that
                    // has already been placed anywhere in the tree is not placed a second time,
                    // but panels and loads can repeat.
                    if (_done.ContainsKey(e.Id)) continue;
                    
                    ElectricalSystem sys = e as ElectricalSystem;
                    // If this child already sits on the path above parentNode, the network loops
                    // back. The parent node is dropped from the tree. When that parent is a
                    // circuit, its id also leaves _done so the circuit can still be placed under
                    // another branch, and the whole level is abandoned. When the parent is not a
                    // circuit, only the loop over the remaining children stops.
                    if (findUpstream(e.Id, parentNode))
                    {
                        parentNode.Remove();
                        if (!(parentNode.Tag is ElectricalSystem))
                        {
                            break;
                        }
                        _done.Remove((parentNode.Tag as ElectricalSystem).Id);
                        return;
                    }

                    // Only circuits are marked as done. Equipment may appear under several
                    // circuits, for example a board with two supplies.
                    if(sys != null)
                        _done[e.Id] = 1;

                    // A child counts as a panel only when its category id equals the electrical
                    // equipment category read in RefreshNet.
                    bool isPanel = e.Category.Id.Equals(_electricalEquipmentCategoryId);
                    string txt = ElectricalElementComparer.ElectricalElementText(e, _electricalEquipmentCategoryId);
                    // A circuit node is keyed by its circuit number, and any other node by its
                    // element id.
                    elementOM newTn = new elementOM(txt, (sys != null ? sys.CircuitNumber : e.Id.Value.ToString()), sys);

                    bool skip_this = false;
                    // A panel counts as a board panel when it is a root, or when its parent node's
                    // element passes elementOM.IsBoard. Only these get the panel setup, the
                    // search-list entry and the entry in the second-supply list.
                    bool isBoardPanel = isPanel && (parentNode == null || elementOM.IsBoard((parentNode as elementOM)._revit));

                    // Roots are never checked for duplicates. Each root entry in the map produces
                    // one tv root.
                    if (parentNode == null)
                    {
                        tv.Nodes.Add(newTn);
                    }
                    else
                    {
                        if (isBoardPanel)
                        {
                            // A board panel is skipped when a node under this parent already
                            // carries its id in _FamilyInstanceId. This stops the same board from
                            // being listed twice under one parent.
                            foreach (elementOM node in parentNode.Nodes)
                            {
                                if (node._FamilyInstanceId != null && node._FamilyInstanceId == e.Id.ToString())
                                {
                                    skip_this = true;
                                    break;
                                }
                            }
                        }
                        if (!skip_this)
                        {
                            parentNode.Nodes.Add(newTn);
                        }
                        // A circuit node records the id and text of the family instance it feeds.
                        // The duplicate check above compares against this value.
                        if (parentNode.Tag is ElectricalSystem && e is FamilyInstance)
                        {
                            (parentNode as elementOM)._FamilyInstanceId = e.Id.Value.ToString();
                            (parentNode as elementOM)._txt_sys = txt;
                        }
                    }
                    // The Tag is set whether or not the node was attached, and the recursion below
                    // still walks into it.
                    newTn.Tag = e;
                    if (isBoardPanel && !skip_this)
                    {
                        // Read before any later change to the parent. The circuit that feeds a
                        // board is shown in bold so supply circuits stand out from final circuits.
                        TreeNode previous_parent = newTn.Parent;
                        // The list control sorts its items, so the display order of these helpers
                        // is alphabetical and not the tree order they are added in.
                        PanelHelpers.Add(new PanelTreeNodeHelper(e, newTn));
                        comboBoxATS.Items.Add(newTn);
                        if (previous_parent != null)
                        {
                            if(previous_parent.NodeFont == null || !previous_parent.NodeFont.Bold)
                                previous_parent.NodeFont =
                                new System.Drawing.Font(Font, System.Drawing.FontStyle.Bold);
                        }
                        
                        newTn._txt = txt;
                        newTn._isPanel = true;
                        newTn.setFamilyInstanceId(e as FamilyInstance);
                        newTn.setSpaces(e as FamilyInstance);
                        newTn.setMaxWays(e as FamilyInstance);
                        if (MagiCADPropertiesEnabled)
                        {
                            newTn.setMagiCAD(e as FamilyInstance);
                        }
                        // The level is read only for board panels. Other panels and loads keep
                        // whatever level elementOM gives by default.
                        newTn._level = UtilBrowser.getLevel(e as FamilyInstance);
                    }

                    // The depth of this recursion follows the chain of map keys. Loops are cut by
                    // the findUpstream test, and circuits are placed only once through _done.
                    if (map.ContainsKey(e.Id))
                    {
                        PopulateFromMapParentToChildren(
                          newTn, e.Id, map);
                    }
                }
            }
        }

        /// <summary>
        /// Ids are compared as strings. Walks from p itself up to the root.
        /// </summary>
        bool findUpstream(ElementId eid, TreeNode p)
        {
            if (p == null) return false;

            if ((p.Tag as Element).Id.ToString() == eid.ToString())
                return true;

            while (null != p)
            {
                p = p.Parent;
                if (null == p)
                {
                    break;
                }
                else if ((p.Tag as Element).Id.ToString() == eid.ToString())
                {
                    return true;
                }
            }

            return false;
        }


        /// <summary>
        /// Both filters are applied to the same collector, and it is returned unevaluated so the
        /// caller can enumerate it or call ToElements.
        /// </summary>
        public static FilteredElementCollector GetElementsOfType(
          Document doc,
          System.Type type,
          BuiltInCategory bic)
        {
            FilteredElementCollector collector
              = new FilteredElementCollector(doc);

            collector.OfCategory(bic);
            collector.OfClass(type);
            return collector;
        }

        /// <summary>
        /// Returns only family instances in the electrical equipment category. RefreshNet relies on
        /// this when it enumerates the result as FamilyInstance.
        /// </summary>
        public static List<Element> GetElectricalEquipment(
          Document doc)
        {
            return new List<Element>(
              GetElementsOfType(
                doc,
                typeof(FamilyInstance),
                BuiltInCategory.OST_ElectricalEquipment)
                  .ToElements());
        }

        /// <summary>
        /// Returns "" only for exactly 1, so 0 gives "s".
        /// </summary>
        public static string PluralSuffix(int n)
        {
            return 1 == n ? "" : "s";
        }

        /// <summary>
        /// Returns "." for 0 and ":" for any other count.
        /// </summary>
        public static string DotOrColon(int n)
        {
            return 0 == n ? "." : ":";
        }

        /// <summary>
        /// If any of the known sync files is already in the chosen folder, the user is asked once.
        /// A yes deletes every one of them that exists, and file errors are ignored.
        /// </summary>
        void SetLinkDir()
        {
            FolderBrowserDialog dialog = new FolderBrowserDialog();
            if (LinkDirectory != null && System.IO.Directory.Exists(LinkDirectory))
            {
                dialog.SelectedPath = LinkDirectory;
            }
            if (dialog.ShowDialog(this) == System.Windows.Forms.DialogResult.OK)
            {
                LinkDirectory = dialog.SelectedPath;
                toolStripTextBoxLinkDir.Text = LinkDirectory;
                try
                {
                    // The prompt appears at most once, because the loop stops at the first sync
                    // file it finds whatever the answer. A "No" leaves every file in place.
                    bool need_delete = false;
                    foreach (string filename in eom_sync_files)
                    {
                        // Paths are built by joining the folder and the file name with a
                        // backslash.
                        if (System.IO.File.Exists(LinkDirectory + "\\" + filename))
                        {
                            DialogResult result = 
                                MessageBox.Show("The link directory includes EOM sync files. Remove all sync files?",
                                "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                            if (result == DialogResult.Yes)
                            {
                                need_delete = true;
                            }
                            break;
                        }
                    }
                    if (need_delete) {
                        foreach (string filename in eom_sync_files)
                        {
                            if (System.IO.File.Exists(LinkDirectory + "\\" + filename))
                            {
                                System.IO.File.Delete(LinkDirectory + "\\" + filename);
                            }
                        }

                    }
                }
                catch (Exception)
                {

                }
            }
        }

        /// <summary>
        /// Returns false only if no folder was chosen after the prompt.
        /// </summary>
        public bool CheckLinkDir()
        {
            if (LinkDirectory == null || LinkDirectory.Length == 0)
            {
                MessageBox.Show("Please set the link directory!", "Message",
                    MessageBoxButtons.OK, MessageBoxIcon.Information);
                SetLinkDir();
                if (LinkDirectory == null || LinkDirectory.Length == 0)
                {
                    return false;
                }
            }

            toolStripTextBoxLinkDir.Text = LinkDirectory;
            return true;
        }

        public static bool ShareParamsReset = false;
        /// <summary>
        /// Shared by all instances. SetLinkDir writes it, and CheckLinkDir and the export handlers
        /// depend on it being set.
        /// </summary>
        public static string LinkDirectory;

        /// <summary>
        /// Passing null walks every tv root. A node with no _revit keeps its profile state, but its
        /// children are still visited. Every node met must be an elementOM, which holds for tv
        /// because all of its nodes are created as elementOM.
        /// </summary>
        public void UpdateProfiles(elementOM el)
        {
            if (el == null)
            {
                foreach (elementOM _e in tv.Nodes)
                {
                    UpdateProfiles(_e);
                }
            }
            else
            {
                if (el._revit != null)
                {
                    el.clearProfile();
                    if (UseEOMProfiles && selectedProfile != null)
                    {
                        el.setProfile();
                    }
                }
            
                foreach (elementOM e in el.Nodes)
                {
                    UpdateProfiles(e);
                }
            }
        }

        

        /// <summary>
        /// A link folder is required before the network is built.
        /// </summary>
        public void toolStripButtonRefreshNet_Click(object sender, EventArgs e)
        {
            if (!CheckLinkDir())
            {
                return;
            }
            this.Cursor = Cursors.WaitCursor;
            RefreshNet();
            this.Cursor = Cursors.Default;
        }

        /// <summary>
        /// Only lighting fixtures, electrical fixtures, electrical equipment and mechanical
        /// equipment pass.
        /// </summary>
        bool allowFamilyInstanceInNet(FamilyInstance fi)
        {
            BuiltInCategory bc = (BuiltInCategory)fi.Category.Id.Value;
            return (long)bc == (long)BuiltInCategory.OST_LightingFixtures
                || (long)bc == (long)BuiltInCategory.OST_ElectricalFixtures
                || (long)bc == (long)BuiltInCategory.OST_ElectricalEquipment
                || (long)bc == (long)BuiltInCategory.OST_MechanicalEquipment;
        }


        /// <summary>
        /// True only for the body of RefreshNet. setNeedsSave, tv_BeforeSelect and the search
        /// handler read it to ignore the changes the rebuild makes.
        /// </summary>
        private bool _under_net_refresh = false;
        /// <summary>
        /// True while SelectListItemFromTree sets the list selection. It makes the list handler
        /// return at once, so the tree is not driven back from the list.
        /// </summary>
        private bool _skipListTreeSelection = false;
        
        /// <summary>
        /// Rebuilds everything in a set order. First it finds which equipment has a named supply,
        /// then it builds the parent-to-children map and its roots. After that it walks the map
        /// into tv and the list, and finally copies tv into tv_eom. Each step depends on the
        /// results of the step before it.
        /// </summary>
        private void RefreshNet()
        {
            if (doc == null)
            {
                doc = _uidoc;
            }
            _under_net_refresh = true;
            // This changes the culture of the current thread to en-GB for the rest of the session.
            // Any number or text formatting done later on this thread follows en-GB rules.
            System.Globalization.CultureInfo.CurrentCulture = new System.Globalization.CultureInfo("en-GB");
            Document document = _doc;
            toolStripTextBoxFindPanel.Text = "";
            buttonSetParameters.ForeColor = System.Drawing.Color.Black;
            groupBoxEOMKind.Visible = false;
            // Read from the document on every refresh, before the comparers that need it are
            // created.
            _electricalEquipmentCategoryId = document.Settings.Categories[BuiltInCategory.OST_ElectricalEquipment].Id;
            _comparer = new ElectricalElementComparer(_electricalEquipmentCategoryId);
            _comparerWay = new ElectricalElementWayComparer(_electricalEquipmentCategoryId);
            List<Element> panels = GetElectricalEquipment(document);
            Dictionary<ElementId, List<ElementId>> dFam = new Dictionary<ElementId, List<ElementId>>();
            // First pass: every family instance fed by a named power circuit of some panel is
            // collected, along with the circuits that feed it. Equipment missing from dFam has no
            // named supply and becomes a root in the second pass.
            foreach (FamilyInstance fi in panels)
            {
                {
                    // Equipment with no connector manager is skipped, so it never counts as fed
                    // and is never a root.
                    if (fi.MEPModel.ConnectorManager == null) continue;
                    if (!fi.Category.Id.Equals(_electricalEquipmentCategoryId)) continue;
                    foreach (Connector c in fi.MEPModel.ConnectorManager.Connectors)
                    {
                        foreach (Connector c2 in c.AllRefs)
                        {
                            // The exact type is compared, so a connector owned by anything other
                            // than an ElectricalSystem is ignored.
                            if (c2.Owner.GetType() == typeof(ElectricalSystem))
                            {
                                ElectricalSystem es = c2.Owner as ElectricalSystem;
                                if (es != null && es.CircuitNumber != "<unnamed>")
                                {
                                    // Only the three power system types are followed. Other
                                    // electrical systems reached through the connectors play no
                                    // part in the tree.
                                    if (es.SystemType == ElectricalSystemType.PowerBalanced
                                        || es.SystemType == ElectricalSystemType.PowerCircuit
                                        || es.SystemType == ElectricalSystemType.PowerUnBalanced)
                                    {
                                        foreach (Element ele in es.Elements)
                                        {
                                            // The panel being scanned is left out of the loads of
                                            // its own circuits, so a panel is never recorded as
                                            // feeding itself.
                                            if (ele is FamilyInstance && !ele.Id.Equals(fi.Id))
                                            {
                                                if (!dFam.ContainsKey(ele.Id))
                                                {
                                                    dFam[ele.Id] = new List<ElementId>();
                                                }
                                                dFam[ele.Id].Add(es.Id);
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            // Root entries in map are stored under this key. The walk later starts from the same
            // InvalidElementId.
            ElementId eid0 = ElementId.InvalidElementId;
            MapParentToChildren map = new MapParentToChildren();
            // Collects panels reached through a circuit numbered "<unnamed>" that has no map entry
            // yet. They are added as roots after the scan.
            List<Element> withCircuit = new List<Element>();
            foreach (FamilyInstance fi in panels)
            {
                {
                    if (fi.MEPModel.ConnectorManager == null) continue;
                    if (!fi.Category.Id.Equals(_electricalEquipmentCategoryId)) continue;
                    if (!dFam.ContainsKey(fi.Id))
                    {
                        // An unsupplied panel is only a root when it has circuits of its own. A
                        // panel with no circuits at all never shows up.
                        if (fi.MEPModel.GetAssignedElectricalSystems().Count > 0)
                            map.Add(eid0, fi);
                    }
                    foreach (Connector c in fi.MEPModel.ConnectorManager.Connectors)
                    {
                        foreach (Connector c2 in c.AllRefs)
                        {
                            if (c2.Owner.GetType() == typeof(ElectricalSystem))
                            {
                                ElectricalSystem es = c2.Owner as ElectricalSystem;
                                if (es != null)
                                {
                                    if (es.SystemType == ElectricalSystemType.PowerBalanced
                                        || es.SystemType == ElectricalSystemType.PowerCircuit
                                        || es.SystemType == ElectricalSystemType.PowerUnBalanced)
                                    {
                                        // A circuit without a number ("<unnamed>") is not counted
                                        // as a supply in dFam. So a panel on such a circuit is
                                        // still added as a root after this loop.
                                        if (!map.ContainsKey(es.Id) && es.CircuitNumber == "<unnamed>")
                                        {
                                            withCircuit.Add(fi);
                                        }
                                        // The panel's circuits are listed under the panel id, and
                                        // the loads of each circuit under the circuit id. Together
                                        // these give the board → circuit → load layers that
                                        // PopulateFromMapParentToChildren walks.
                                        if (map.ContainsKey(fi.Id))
                                        {
                                            if (!map[fi.Id].Contains(es))
                                                map[fi.Id].Add(es);
                                        }
                                        else
                                            map.Add(fi.Id, es);

                                        foreach (Element ele in es.Elements)
                                        {
                                            // The exact type is compared here, so subclasses of
                                            // FamilyInstance are not added as circuit loads. The
                                            // first pass uses "is", which also lets subclasses
                                            // through.
                                            if (ele.GetType() == typeof(FamilyInstance) && !ele.Id.Equals(fi.Id))
                                            {
                                                // A load reached from several panels is listed only
                                                // once under its circuit, because of the Contains
                                                // test.
                                                if (!map.ContainsKey(es.Id))
                                                {
                                                    map.Add(es.Id, ele);
                                                }
                                                else if (!map[es.Id].Contains(ele))
                                                {
                                                    map[es.Id].Add(ele);
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            // Panels fed only by unnamed circuits are added as roots. The check avoids adding one
            // that is already a root because it had no named supply.
            foreach (FamilyInstance e in withCircuit)
            {
                // Example: a panel with no named supply but with circuits of its own is already a
                // root from the check above. If it is also on an unnamed circuit, this test stops
                // it from being added a second time.
                if (!map.ContainsKey(eid0) || !map[eid0].Contains(e))
                {
                    map.Add(eid0, e);
                }
            }
            // Cleared before the walk, so circuits placed in an earlier refresh do not block this
            // one.
            _done = new Dictionary<ElementId, int>();
            tv.BeginUpdate();
            tv_eom.BeginUpdate();
            listBox1.BeginUpdate();
            tv_eom.Nodes.Clear();
            tv.Nodes.Clear();
            listBox1.Items.Clear();
            // The "N/A" entry is always first in the second-supply list.
            // PopulateFromMapParentToChildren appends the board panel nodes after it.
            comboBoxATS.Items.Clear();
            comboBoxATS.Items.Add("N/A");
            comboBoxATS.SelectedIndex = 0;
            PanelHelpers = new List<PanelTreeNodeHelper>();
            tree_pair = new Dictionary<TreeNode, TreeNode>();

            // Roots are stored under InvalidElementId (eid0 above), so the walk starts from that
            // key.
            PopulateFromMapParentToChildren(null, ElementId.InvalidElementId, map);

            // The list is filled in one step after the walk, from the complete helper list.
            this.listBox1.Items.AddRange(PanelHelpers.ToArray());

            listBox1.EndUpdate();
            tv.EndUpdate();

            // The simplified tree is built only after the detailed tree is complete, because it
            // copies nodes from tv. tree_pair is filled here, mapping each simplified node to its
            // detailed node.
            foreach (TreeNode p in tv.Nodes)
            {
                Simplify_to_eom(p, null);
            }

            tv_eom.EndUpdate();

            if (tv_eom.Nodes.Count > 0)
            {
                // Selecting the first simplified root fires tv_eom_AfterSelect, which in turn
                // selects the matching nodes in tv and in the list.
                tv_eom.SelectedNode = tv_eom.Nodes[0];
            }

            // Multi export needs more than one root supply tree to choose from.
            toolStripButtonMultiExport.Enabled = tv.Nodes.Count > 1;

            _under_net_refresh = false;
        }

        /// <summary>
        /// Selects the helper's tv node, then finds its simplified copy by scanning tree_pair for
        /// that node as a value.
        /// </summary>
        private void listBox1_SelectedIndexChanged_1(object sender, EventArgs e)
        {
            if (_skipListTreeSelection) return;

            PanelTreeNodeHelper h = listBox1.SelectedItem as PanelTreeNodeHelper;
            if (h != null)
            {
                TreeNode n = h.TreeNode;
                // Collapsing first means that only the branch leading to the chosen panel ends up
                // expanded.
                tv_eom.CollapseAll();
                // Setting the selection from code still fires tv_BeforeSelect and tv_AfterSelect.
                // This can bring up the "Apply changes?" prompt and refills the kind editor.
                tv.SelectedNode = n;
                // A panel without a simplified copy leaves the simplified selection as it is.
                TreeNode copy = null;
                foreach (TreeNode key in tree_pair.Keys)
                {
                    if (tree_pair[key] == n)
                    {
                        copy = key;
                        break;
                    }
                }
                if (copy != null)
                {
                    tv_eom.SelectedNode = copy;
                    tv_eom.SelectedNode.EnsureVisible();
                    tv_eom.Select();
                    tv_eom.SelectedNode.Expand();
                }
            }
        }

        /// <summary>
        /// Selects the element of the simplified node in the model, then asks Revit to show the
        /// element held by tv.SelectedNode. tv_eom_AfterSelect sets that node to the detailed
        /// parent of the node's copy source, or to the root itself.
        /// </summary>
        private void showToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (_uidoc == null) return;
            if (tv_eom.SelectedNode != null)
            {
                if(tv_eom.SelectedNode.Tag is Element)
                {
                    Element el = (tv_eom.SelectedNode.Tag as Element);
                    
                    ICollection<ElementId> ids = new List<ElementId>();
                    ids.Add(el.Id);
                    _uidoc.Selection.SetElementIds(ids);
                    _uidoc.ShowElements(tv.SelectedNode.Tag as Element);
                }
            }
        }
        
        /// <summary>
        /// Uses only the first id of the current model selection. All three selections are cleared
        /// first, so if the element is not found, tv_eom stays unselected and the "Not found"
        /// message appears.
        /// </summary>
        private void toolStripButton1_Click(object sender, EventArgs e)
        {

            tv_eom.SelectedNode = null;
            tv.SelectedNode = null;
            listBox1.SelectedItem = null;

            ICollection<ElementId> selected_ids_uidoc = null;

            if (_uidoc != null)
            {
                selected_ids_uidoc = _uidoc.Selection.GetElementIds();

                if (selected_ids_uidoc != null && selected_ids_uidoc.Count > 0)
                {
                    // The order of the ids in this array decides which selected element is
                    // searched for.
                    ElementId[] ids = selected_ids_uidoc.ToArray<ElementId>();
                    Element el = _doc.GetElement(ids[0]);
                    if (el != null)
                    {
                        foreach (TreeNode item in tv.Nodes)
                        {
                            findElement(item, el);
                        }
                    }
                }
            }

            if (selected_ids_uidoc == null
                || selected_ids_uidoc.Count == 0)
            {
                MessageBox.Show("Please select an element in the model first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }

            if (tv_eom.SelectedNode == null)
            {
                MessageBox.Show("Not found! Please refresh the network and ensure the element is powered and linked to a panel", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }                
            
            tv_eom.SelectedNode.EnsureVisible();            
            tv_eom.Select();
            tv_eom.SelectedNode.Expand();
        }

        /// <summary>
        /// Searches depth first and does not stop at the first hit. A later match overwrites the
        /// selection made by an earlier one.
        /// </summary>
        private void findElement(TreeNode p, Element el)
        {
            if ((p.Tag as Element).Id.ToString() == el.Id.ToString())
            {
                tv.SelectedNode = p;

                bool found = false;
                foreach (TreeNode key in tree_pair.Keys)
                {
                    if (tree_pair[key] == p)
                    {
                        tv_eom.SelectedNode = key;
                        found = true;
                        break;
                    }
                }


                // A load that was not copied into the simplified tree has no pair of its own. The
                // search looks for the simplified copy of the load's board (the grandparent) and
                // selects the child that shares an element with the load's circuit. If there is no
                // such child, it selects the board itself.
                if (!found && p.Parent != null && p.Parent.Parent != null)
                {
                    foreach (TreeNode key in tree_pair.Keys)
                    {
                        if (tree_pair[key] == p.Parent.Parent)
                        {
                            foreach (TreeNode child in key.Nodes)
                            {
                                foreach (TreeNode child2 in p.Parent.Nodes)
                                {
                                    if (child.Tag == child2.Tag)
                                    {
                                        tv_eom.SelectedNode = child;
                                        found = true;
                                        break;
                                    }
                                }
                                if (found) break;
                            }
                            if (!found)
                            {
                                tv_eom.SelectedNode = key;
                                found = true;
                                break;
                            }
                        }
                    }
                }

                return;
            }

            foreach(TreeNode cn in p.Nodes)
            {
                findElement(cn, el);
            }
            
        }

        /// <summary>
        /// Exports one supply tree, starting from the tv node that matches the simplified
        /// selection.
        /// </summary>
        private void toolStripButtonExportSelected_Click(object sender, EventArgs e)
        {
            if (!CheckLinkDir())
            {
                return;
            }
            // With nothing selected and only one simplified root, that root is selected first. Its
            // AfterSelect handler then sets tv.SelectedNode.
            if (tv.SelectedNode == null && tv_eom.Nodes.Count == 1)
            {
                // Selecting the only root fires tv_eom_AfterSelect, which sets tv.SelectedNode to
                // the detailed root because a root has no parent.
                tv_eom.SelectedNode = tv_eom.Nodes[0];
            }

            if (tv.SelectedNode == null)
            {
                MessageBox.Show("Please select a panel first!", "Message");
                return;
            }
            // A node with an rvt_id attribute is moved up to its parent, so the export always
            // starts from the panel name node.
            if ((tv.SelectedNode as elementOM).x.Attribute("rvt_id") != null)
            {
                if (tv.SelectedNode.Parent == null)
                {
                    MessageBox.Show("Please select a panel name node!", "Message");
                    return;
                }
                tv.SelectedNode = tv.SelectedNode.Parent;
            }

            List<elementOM> l = new List<elementOM>();
            l.Add(tv.SelectedNode as elementOM);
            // Passes a one-element list. The Multi handler passes several roots to the same call.
            UtilBrowser.exportLink(l, true, true, false);
        }
        
        /// <summary>
        /// Writes the kind as "group:index". The group is 0 for boards and 1 for final circuits,
        /// and the index is the position in comboBox1. For example, a board with the eighth entry
        /// selected gives "0:7". A source node instead gets EOM_Kind_Source_EQ and
        /// EOM_supplied_by_source_EQ, and a source that is not a supply is treated as "0:0".
        /// </summary>
        public void SaveKindParameter()
        {
            if (tv.SelectedNode == null)
            {
                return;
            }
            // val is replaced by the IsDB test below, so its starting value is never used.
            string val = "0";
            string other = "0";
            if (comboBox1.SelectedIndex >= 0)
            {
                other = comboBox1.SelectedIndex.ToString();
            }

            if (IsDB)
            {
                val = "0";
            }
            else
            {
                val = "1";
            }

            // The node is taken from tv, not from tv_eom. tv_eom_AfterSelect sets tv to the
            // detailed parent of the simplified node's copy source.
            elementOM thr = tv.SelectedNode as elementOM;

            if (thr.isSourceNode())
            {
                string kind_param = null;
                bool isSupply = checkBoxIsSupply.Checked;
                int sel_ind = comboBox1.SelectedIndex;
                // An unsupplied source always gets index 0 and kind "0:0". Under that kind,
                // setATSParams may still store a second supply. Example: a supplied source with
                // entry 1 selected writes EOM_Kind_Source_EQ "1" and EOM_supplied_by_source_EQ
                // "True", and its ATS value is cleared.
                if (!isSupply)
                {
                    sel_ind = 0;
                    kind_param = "0:0";
                }
                Dictionary<string, string> parameters = new Dictionary<string, string>();
                parameters.Add("EOM_Kind_Source_EQ", sel_ind.ToString());
                parameters.Add("EOM_supplied_by_source_EQ", isSupply.ToString());

                setATSParams(thr, kind_param, parameters);

                PropergyChangeEventArgs e = new PropergyChangeEventArgs(thr, parameters);
                OnPropergyChange(e);

            }
            else
            {
                // Board index 7 is a busbar section. It is accepted only when the board two levels
                // up (past the feeding circuit) has kind "0:6" or "0:7".
                if (val == "0" && comboBox1.SelectedIndex == 7)
                {
                    bool ok = false;
                    if (thr.Parent != null && thr.Parent.Parent != null)
                    {
                        // The node two levels up is read as elementOM. Its _EOM_Kind is checked
                        // only when it has a _revit of its own.
                        elementOM p = thr.Parent.Parent as elementOM;
                        if (p._revit != null)
                        {
                            if (p._EOM_Kind == "0:6" || p._EOM_Kind == "0:7")
                            {
                                ok = true;
                            }
                        }
                    }
                    if (!ok)
                    {
                        MessageBox.Show("Action not allowed.\nBusbar section must be supplied only by a Busbar system or a Busbar section", "Not allowed", MessageBoxButtons.OK, MessageBoxIcon.Error);
                        return;
                    }
                }
                // Examples: a board with entry 2 selected gives "0:2", which keeps a second
                // supply; a final circuit with entry 3 gives "1:3", which clears it.
                string kind_param = val + ":" + other;
                Dictionary<string, string> parameters = new Dictionary<string, string>();
                parameters.Add("EOM_Kind", kind_param);

                setATSParams(thr, kind_param, parameters);
                PropergyChangeEventArgs e = new PropergyChangeEventArgs(thr, parameters);
                OnPropergyChange(e);
            }
            
            // Apply's pending-edit colour is reset here, after the event has been raised.
            buttonSetParameters.ForeColor = System.Drawing.Color.Black;
        }

        /// <summary>
        /// The second-supply parameter is only filled for kinds "0:2" and "0:0". Every other kind
        /// writes an empty value, which clears it. The name ends in _EQ when the node has no
        /// _revit.
        /// </summary>
        void setATSParams(elementOM eom, string kind_param, Dictionary<string, string> parameters)
        {
            string ats = "EOM_ATS";
            if (eom._revit == null)
            {
                ats = "EOM_ATS_EQ";
            }
            elementOM p;
            if (kind_param == "0:2" || kind_param == "0:0")
            {
                // The "N/A" entry is a plain string, so the cast gives null, and the value is then
                // written as empty, which clears the second supply.
                elementOM ats2 = comboBoxATS.SelectedItem as elementOM;

                if (ats2 != null)
                {
                    // A root item in the second-supply list is stored by its family instance id. A
                    // nested item is stored by the id of its feeding circuit (the parent's
                    // _revit). The node's own circuit is refused, and in that case no value is
                    // added.
                    p = ats2.Parent as elementOM;
                    if (p == null)
                    {
                        if (ats2.Tag is FamilyInstance)
                        {
                            parameters.Add(ats, (ats2.Tag as FamilyInstance).Id.ToString());
                            return;
                        }
                        if (ats2 == null || ats2._revit == null)
                        {
                            MessageBox.Show("Action denied. Please make sure you have selected a panel.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            return;
                        }
                        parameters.Add(ats, ats2._revit.Id.ToString());
                    }
                    else
                    {
                        if (p._revit != null)
                        {
                            // The two _revit values are compared as references. Only the node's
                            // own feeding element is refused.
                            if (eom._revit != p._revit)
                            {
                                parameters.Add(ats, p._revit.Id.ToString());
                            }
                            else
                            {
                                MessageBox.Show("Action denied. Please select another panel!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            }
                        }
                    }
                }
                else
                {
                    parameters.Add(ats, "");
                }
            }
            else
            {
                parameters.Add(ats, "");
            }
        }

        /// <summary>
        /// The second-supply panel shows only in board mode when the selected kind's text is "ATS"
        /// or "Board". Items are compared by their ToString text.
        /// </summary>
        void setATSVisible()
        {
            panelATS.Visible = IsDB && comboBox1.SelectedItem != null && (comboBox1.SelectedItem.ToString() == "ATS" || comboBox1.SelectedItem.ToString() == "Board");
        }

        /// <summary>
        /// The Apply button. tv_BeforeSelect also clicks it from code when the user agrees to apply
        /// pending edits.
        /// </summary>
        private void button2_Click(object sender, EventArgs e)
        {
            SaveKindParameter();
        }

        /// <summary>
        /// under_list is set for the whole rebuild. Without it, setting Checked or the selected
        /// index would call back into this method through the change handlers.
        /// </summary>
        private void setKindList()
        {
            // Rebuilds comboBox1's items for the current mode. The source list is used only when
            // the supply checkbox is both visible and checked, and otherwise IsDB picks the board
            // or final-circuit list.
            under_list = true;
            comboBox1.Items.Clear();
            string[] l = null;
            if (checkBoxIsSupply.Visible && checkBoxIsSupply.Checked)
            {
                l = elementOM.sources;
            }
            else 
            {
                if (IsDB)
                    l = elementOM.boards;
                else
                    l = elementOM.finalCircuits;
            }
            foreach (string ef in l)
            {
                comboBox1.Items.Add(ef);
            }
            // The saved kind is reselected before the overrides below. For an unsupplied source
            // the saved index is then replaced by entry 0.
            setSelectedKind();
            // A source that is not marked as supply is edited as a board, starting at the first
            // entry.
            if (checkBoxIsSupply.Visible && checkBoxIsSupply.Checked == false)
            {
                IsDB = true;
                comboBox1.SelectedIndex = 0;
            }
            // This covers a selection left at -1 by setSelectedKind. Example: a saved "0:-1"
            // passes the range test there and sets index -1, so entry 0 is selected here.
            if (comboBox1.SelectedIndex < 0 && comboBox1.Items.Count > 0)
            {
                comboBox1.SelectedIndex = 0;
            }
            under_list = false;
        }

        /// <summary>
        /// Reselects the saved index from the second part of _EOM_Kind. A missing, unparsable or
        /// out-of-range index falls back to 0. For example, "0:12" with 10 entries selects entry 0.
        /// </summary>
        void setSelectedKind()
        {
            // The second supply is reset to "N/A" first, so a node with no saved ATS, or one that
            // matches no item, shows "N/A".
            comboBoxATS.SelectedIndex = 0;
            if (tv.SelectedNode != null)
            {
                elementOM e = tv.SelectedNode as elementOM;
                // A supplied source takes its index only from _EOM_Kind_Source: "1" selects entry
                // 1, and any other value selects entry 0. Its ATS is not restored.
                if ((tv.SelectedNode as elementOM).isSourceNode() && e.IsSupply())
                {
                    if (e._EOM_Kind_Source == "1")
                    {
                        comboBox1.SelectedIndex = 1;
                    }
                    else
                    {
                        comboBox1.SelectedIndex = 0;
                    }
                    return;   
                }
                string kind = e._EOM_Kind;
                if (kind != null)
                {
                    string[] sp1 = kind.Split(':');
                    if (sp1.Length > 1)
                    {
                        try
                        {
                            // int.Parse throws on text such as "0:x", and the catch below then
                            // selects entry 0.
                            int i = int.Parse(sp1[1]);
                            if (i <= (comboBox1.Items.Count - 1))
                            {
                                comboBox1.SelectedIndex = i;
                            }
                            else
                            {
                                comboBox1.SelectedIndex = 0;
                            }
                        }
                        catch (Exception)
                        {
                            comboBox1.SelectedIndex = 0;
                        }
                    }
                    else
                    {
                        comboBox1.SelectedIndex = 0;
                    }
                }
                else
                {
                    comboBox1.SelectedIndex = 0;
                }

                string ats = e._EOM_ATS;
                if (ats != null)
                {
                    // A saved ATS id can match an item in two ways: the id of the item's parent
                    // circuit, or, for a root, the item's own family instance id. This mirrors how
                    // setATSParams writes the value.
                    foreach (Object eatss in comboBoxATS.Items)
                    {
                        // An item that throws during the comparison is skipped, and the search
                        // goes on with the next item.
                        try
                        {
                            if (eatss is elementOM && (eatss as elementOM).Parent != null && (eatss as elementOM).Parent is elementOM
                                && ((eatss as elementOM).Parent as elementOM)._revit != null
                                && ((eatss as elementOM).Parent as elementOM)._revit.Id.ToString() == ats)
                            {
                                comboBoxATS.SelectedItem = eatss;
                                break;
                            }
                            else if (eatss is elementOM && (eatss as elementOM).Tag is FamilyInstance && ((eatss as elementOM).Tag as FamilyInstance).Id.ToString() == ats)
                            {
                                comboBoxATS.SelectedItem = eatss;
                                break;
                            }
                        }
                        catch
                        {
                            
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Programmatic changes made while a node is being selected or the network is refreshing
        /// must not mark the Apply button as having pending edits.
        /// </summary>
        void setNeedsSave()
        {
            if (!_under_tree_select && !_under_net_refresh)
            {
                buttonSetParameters.ForeColor = System.Drawing.Color.Red;
            }
        }

        /// <summary>
        /// True while the kind list or the supply checkbox is being changed from code. It stops
        /// checkBoxIsSupply_CheckedChanged from rebuilding the list in the middle of that change.
        /// </summary>
        bool under_list = false;
        /// <summary>
        /// Unchecking the box switches a source to board mode, which disables the kind combo, and
        /// then rebuilds the list. setNeedsSave runs even when under_list is set, but it does
        /// nothing during a tree selection.
        /// </summary>
        private void checkBoxIsSupply_CheckedChanged(object sender, EventArgs e)
        {
            setNeedsSave();
            comboBox1.Enabled = checkBoxIsSupply.Checked;
            IsDB = !checkBoxIsSupply.Checked;
            if (under_list) return;
            setKindList();
        }

        bool _under_tree_select = false;
        /// <summary>
        /// Board mode (forDB) is decided by a "0:" prefix on the kind of the selected element. When
        /// the node has no element of its own, the prefix of its parent's kind is used instead.
        /// Source nodes show the supply checkbox, and unsupplied sources are edited as boards.
        /// </summary>
        private void tv_AfterSelect(object sender, TreeViewEventArgs e)
        {
            // Stays true for the whole handler so that setNeedsSave ignores the control changes
            // made here. The early return for a null selection leaves it set.
            _under_tree_select = true;

            // The kind editor is locked before the null test, so a cleared selection leaves it
            // disabled.
            groupBoxEOMKind.Enabled = false;
            if (tv.SelectedNode == null)
            {
                return;
            }

            bool forDB = false;
            IsDB = false;
            comboBox1.Enabled = false;
            buttonSetParameters.Enabled = false;

            

            elementOM eom = tv.SelectedNode as elementOM;
            // A node with its own _revit always enables the editor, and only the group part of its
            // kind ("0" or "1") is read here.
            if (eom._revit != null)
            {
                groupBoxEOMKind.Enabled = true;
                comboBox1.Enabled = true;
                buttonSetParameters.Enabled = true;
                {
                    string kind = eom._EOM_Kind;
                    if (kind != null)
                    {
                        string[] sp1 = kind.Split(':');
                        if (sp1.Length > 1)
                        {
                            if(sp1[0] == "0")
                            {
                                forDB = true;
                            }
                        }
                    }
                }
            }
            else if (!(tv.SelectedNode as elementOM).isSourceNode()
                && tv.SelectedNode.Parent != null
                && (tv.SelectedNode.Parent as elementOM)._revit != null)
            {
                string kind = (tv.SelectedNode.Parent as elementOM)._EOM_Kind;
                if (kind != null)
                {
                    string[] sp1 = kind.Split(':');
                    if (sp1.Length > 1)
                    {
                        if(sp1[0] == "0")
                        {
                            forDB = true;
                        }
                    }
                }
                
            }

            // The checkbox changes below run with under_list set, so the list is rebuilt only
            // once, by setKindList at the end.
            under_list = true;
            checkBoxIsSupply.Checked = false;
            checkBoxIsSupply.Visible = false;
            // Panel nodes use the kind read above, except sources, which go by their supply flag.
            // Other nodes also fall back to the source handling when they are not in board mode.
            if ((tv.SelectedNode as elementOM).isPanelNode())
            {
                if ((tv.SelectedNode as elementOM).isSourceNode())
                {
                    groupBoxEOMKind.Enabled = true;
                    buttonSetParameters.Enabled = true;
                    checkBoxIsSupply.Visible = true;
                    
                    if (eom.IsSupply())
                    {
                        checkBoxIsSupply.Checked = true;
                    }
                    else
                    {
                        IsDB = true;
                    }

                    comboBox1.Enabled = checkBoxIsSupply.Checked;
                }
                else
                {
                    IsDB = forDB;
                    comboBox1.Enabled = true;
                    buttonSetParameters.Enabled = true;
                }
            }
            else
            {
                if (forDB)
                {
                    IsDB = true;
                    comboBox1.Enabled = true;
                    buttonSetParameters.Enabled = true;
                }
                else
                {
                    IsDB = false;
                    comboBox1.Enabled = true;
                    buttonSetParameters.Enabled = true;
                    if ((tv.SelectedNode as elementOM).isSourceNode())
                    {
                        groupBoxEOMKind.Enabled = true;
                        buttonSetParameters.Enabled = true;
                        checkBoxIsSupply.Visible = true;

                        if (eom.IsSupply())
                        {
                            checkBoxIsSupply.Checked = true;
                        }
                        else
                        {
                            IsDB = true;
                        }

                        comboBox1.Enabled = checkBoxIsSupply.Checked;
                    }
                }
            }
            under_list = false;

            // Runs while _under_tree_select is still true, so the selection changes it makes do
            // not turn Apply red.
            setKindList();
            
            _under_tree_select = false;
        }

        /// <summary>
        /// Copies one detailed node and then skips the circuit layer, adding the circuit's children
        /// directly under the copy. Below the roots, a circuit that feeds no panel contributes
        /// only its first child. Everything beneath a root circuit is kept.
        /// </summary>
        void Simplify_to_eom(TreeNode from, TreeNode to, bool panel = true)
        {
            TreeNode new_tn = new TreeNode(from.Text);
            // The pair is registered before the children are copied, so every tv_eom node, at any
            // depth, has an entry in tree_pair.
            tree_pair.Add(new_tn, from);
            new_tn.Tag = from.Tag;
            if (to == null)
            {
                tv_eom.Nodes.Add(new_tn);
            }
            else
            {
                to.Nodes.Add(new_tn);
            }

            foreach (TreeNode f in from.Nodes)
            {
                bool panel0 = true;
                // Children of roots always keep all their loads. Below a root, an exact elementOM
                // child keeps all its loads only if at least one of its children is a panel.
                // Example: a circuit feeding board D is copied in full, while a circuit feeding
                // only lights L3 and L4 keeps only L3.
                if (to != null && f.GetType() == typeof(elementOM))
                {
                    panel0 = false;
                    foreach (TreeNode c in f.Nodes)
                    {
                        if (c is elementOM && (c as elementOM)._isPanel) panel0 = true;
                    }
                }
                foreach (TreeNode f2 in f.Nodes)
                {
                    Simplify_to_eom(f2, new_tn, panel0);
                    // For a circuit that feeds no panel, one load is enough to stand for the
                    // whole circuit in the simplified view.
                    if (panel0 == false) break;
                }
            }
        }

        /// <summary>
        /// Connects the simplified view to the detailed view and the list, and controls whether the
        /// kind editor and single export can be used.
        /// </summary>
        private void tv_eom_AfterSelect(object sender, TreeViewEventArgs e)
        {
            // The kind editor and single export are available only while a simplified node is
            // selected.
            groupBoxEOMKind.Visible = tv_eom.SelectedNode != null;
            toolStripButtonExportSelected.Enabled = tv_eom.SelectedNode != null;

            if (tv_eom.SelectedNode != null)
            {
                // Every tv_eom node is created by Simplify_to_eom, so the lookup always finds a
                // key. The detailed node's parent is selected when there is one, which is the
                // circuit above the element.
                elementOM selected_element_item
                = tree_pair[tv_eom.SelectedNode] as elementOM;

                if (selected_element_item.Parent == null)
                {
                    tv.SelectedNode = selected_element_item;
                }
                else
                {
                    // This selection change fires tv_BeforeSelect and tv_AfterSelect, which can
                    // prompt to apply pending edits and then refill the kind editor for the new
                    // node.
                    tv.SelectedNode = selected_element_item.Parent;
                }

                SelectListItemFromTree();
            }
        }
        
        /// <summary>
        /// The node's own element is looked up first, and its parent's element second. Elements are
        /// compared with the helpers' elements by reference.
        /// </summary>
        private void SelectListItemFromTree()
        {
            if (tv_eom.SelectedNode == null) return;
            // The list handler is blocked while the list is driven from the tree, so the two views
            // do not keep reselecting each other.
            _skipListTreeSelection = true;
            listBox1.SelectedItem = null;
            foreach (PanelTreeNodeHelper item in listBox1.Items)
            {
                if (item.Element == tv_eom.SelectedNode.Tag)
                {
                    try
                    {
                        listBox1.SelectedItem = item;
                        break;
                    }
                    catch
                    {
                        break;
                    }
                }
            }

            // A selected node that is not a board itself falls back to the list entry of its
            // parent.
            if (listBox1.SelectedItem == null && tv_eom.SelectedNode.Parent != null)
            {
                foreach (PanelTreeNodeHelper item in listBox1.Items)
                {
                    if (item.Element == tv_eom.SelectedNode.Parent.Tag)
                    {
                        try
                        {
                            listBox1.SelectedItem = item;
                            break;
                        }
                        catch
                        {
                            break;
                        }
                    }
                }
            }

            if (listBox1.SelectedItem != null)
            {
                // Focus goes back to the simplified tree only when a list entry was found.
                tv_eom.Focus();
            }
            _skipListTreeSelection = false;
        }
        
        /// <summary>
        /// Any kind change marks pending edits, unless a tree select or refresh is running, and
        /// shows or hides the second-supply panel.
        /// </summary>
        private void comboBox1_SelectedIndexChanged(object sender, EventArgs e)
        {
            setNeedsSave();
            setATSVisible();
        }

        /// <summary>
        /// Filtering is a case-insensitive substring match on each helper's text. An empty box
        /// restores the full list. Changes made by Clear or a refresh are ignored.
        /// </summary>
        private void toolStripTextBoxFindPanel_TextChanged(object sender, EventArgs e)
        {
            // Rebuilding the list on every keystroke is skipped during Clear and during a refresh,
            // which reset the box themselves.
            if (_cleaning) return;
            if (_under_net_refresh) return;
            listBox1.BeginUpdate();
            listBox1.Items.Clear();
            if (toolStripTextBoxFindPanel.Text.Length == 0)
            {
                this.listBox1.Items.AddRange(PanelHelpers.ToArray());
            }
            else
            {
                foreach (PanelTreeNodeHelper p in PanelHelpers)
                {
                    if (p.ToString().ToLower().Contains(
                        toolStripTextBoxFindPanel.Text.ToLower()))
                    {
                        listBox1.Items.Add(p);
                    }
                }
            }
            listBox1.EndUpdate();
        }

        /// <summary>
        /// A second-supply change only marks pending edits. The value is read again when Apply is
        /// pressed.
        /// </summary>
        private void comboBoxATS_SelectedIndexChanged(object sender, EventArgs e)
        {
            setNeedsSave();
        }
        
        private void EOMRevitBrowserWF_Load(object sender, EventArgs e)
        {
            
        }

        /// <summary>
        /// tv_eom lies over tv at the same place and size, so hiding it shows the detailed tree
        /// underneath.
        /// </summary>
        private void checkBoxDetailedView_CheckedChanged(object sender, EventArgs e)
        {
            tv_eom.Visible = !checkBoxDetailedView.Checked;
            if (checkBoxDetailedView.Checked)
            {
                tv.Focus();
            }
            else
            {
                tv_eom.Focus();
            }
        }

        private void toolStripButton2_Click(object sender, EventArgs e)
        {
            SetLinkDir();
        }

        /// <summary>
        /// When edits are still pending (Apply is red), the user is asked before the selection
        /// moves. OK applies them to the node that is currently selected.
        /// </summary>
        private void tv_BeforeSelect(object sender, TreeViewCancelEventArgs e)
        {
            // BeforeSelect runs before the selection moves, so a click on Apply here saves the
            // node that is still selected. Cancel only discards the pending mark, and the move
            // goes ahead either way.
            if (!_under_net_refresh && !_cleaning && buttonSetParameters.ForeColor == System.Drawing.Color.Red)
            {
                if (MessageBox.Show("Apply changes?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.OK)
                {
                    buttonSetParameters.PerformClick();
                }
                else
                {
                    buttonSetParameters.ForeColor = System.Drawing.Color.Black;
                }
            }
        }

        /// <summary>
        /// The path box fills the strip width minus the button and a 5 px margin, with a minimum of
        /// 100 px.
        /// </summary>
        private void toolStrip3_SizeChanged(object sender, EventArgs e)
        {
            // Example: with a 434 px strip and a 66 px button, the box gets 363 px. A strip 150 px
            // wide would give 79 px, which is raised to 100.
            int new_width_connection_string = toolStrip3.Width - toolStripButtonSetLinkDir.Width - 5;
            if (new_width_connection_string < 100)
                new_width_connection_string = 100;

            toolStripTextBoxLinkDir.Width = new_width_connection_string;
        }

        /// <summary>
        /// Lists the text of each simplified root in order and exports the roots the user checks in
        /// the dialog.
        /// </summary>
        private void toolStripButtonMultiExport_Click(object sender, EventArgs e)
        {
            MultiExportSelection f = new MultiExportSelection();
            foreach (TreeNode n in this.tv_eom.Nodes)
            {
                f.checkedListBox1.Items.Add(n.Text);
            }

            if (f.ShowDialog() == DialogResult.OK)
            {
                List<elementOM> selected_eoms_for_export = new List<elementOM>();
                foreach (int i in f.checkedListBox1.CheckedIndices)
                {
                    // Checked indices are used directly on tv.Nodes. Simplify_to_eom creates one
                    // tv_eom root per tv root in the same order, so index i refers to the same
                    // supply in both trees.
                    selected_eoms_for_export.Add(tv.Nodes[i] as elementOM);
                }
                // Exports all the checked roots in one call, with the last flag set to true,
                // unlike the single export.
                UtilBrowser.exportLink(selected_eoms_for_export, true, true, true);
            }
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            // Disposes the designer's component container, which holds the context menu, then lets
            // the base class dispose the control and its children.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(EOMRevitBrowserWF));
            this.tv = new System.Windows.Forms.TreeView();
            this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.showToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.toolStripContainer2 = new System.Windows.Forms.ToolStripContainer();
            this.listBox1 = new System.Windows.Forms.ListBox();
            this.toolStrip2 = new System.Windows.Forms.ToolStrip();
            this.toolStripLabel1 = new System.Windows.Forms.ToolStripLabel();
            this.toolStripTextBoxFindPanel = new System.Windows.Forms.ToolStripTextBox();
            this.checkBoxDetailedView = new System.Windows.Forms.CheckBox();
            this.tv_eom = new System.Windows.Forms.TreeView();
            this.groupBoxEOMKind = new System.Windows.Forms.GroupBox();
            this.panelATS = new System.Windows.Forms.Panel();
            this.comboBoxATS = new System.Windows.Forms.ComboBox();
            this.label3 = new System.Windows.Forms.Label();
            this.buttonSetParameters = new System.Windows.Forms.Button();
            this.comboBox1 = new System.Windows.Forms.ComboBox();
            this.checkBoxIsSupply = new System.Windows.Forms.CheckBox();
            this.toolStripContainer1 = new System.Windows.Forms.ToolStripContainer();
            this.toolStrip3 = new System.Windows.Forms.ToolStrip();
            this.toolStripButtonSetLinkDir = new System.Windows.Forms.ToolStripButton();
            this.toolStripTextBoxLinkDir = new System.Windows.Forms.ToolStripTextBox();
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.toolStripButtonRefreshNet = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripButton1 = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripButtonExportSelected = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonMultiExport = new System.Windows.Forms.ToolStripButton();
            this.contextMenuStrip1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.toolStripContainer2.ContentPanel.SuspendLayout();
            this.toolStripContainer2.TopToolStripPanel.SuspendLayout();
            this.toolStripContainer2.SuspendLayout();
            this.toolStrip2.SuspendLayout();
            this.groupBoxEOMKind.SuspendLayout();
            this.panelATS.SuspendLayout();
            this.toolStripContainer1.BottomToolStripPanel.SuspendLayout();
            this.toolStripContainer1.ContentPanel.SuspendLayout();
            this.toolStripContainer1.TopToolStripPanel.SuspendLayout();
            this.toolStripContainer1.SuspendLayout();
            this.toolStrip3.SuspendLayout();
            this.toolStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // tv
            // 
            this.tv.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.tv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tv.ContextMenuStrip = this.contextMenuStrip1;
            this.tv.HideSelection = false;
            this.tv.HotTracking = true;
            this.tv.Location = new System.Drawing.Point(3, 104);
            this.tv.Name = "tv";
            this.tv.Size = new System.Drawing.Size(245, 309);
            this.tv.TabIndex = 0;
            this.tv.BeforeSelect += new System.Windows.Forms.TreeViewCancelEventHandler(this.tv_BeforeSelect);
            this.tv.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.tv_AfterSelect);
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.showToolStripMenuItem});
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.contextMenuStrip1.Size = new System.Drawing.Size(104, 26);
            // 
            // showToolStripMenuItem
            // 
            this.showToolStripMenuItem.Name = "showToolStripMenuItem";
            this.showToolStripMenuItem.Size = new System.Drawing.Size(103, 22);
            this.showToolStripMenuItem.Text = "Show";
            this.showToolStripMenuItem.Click += new System.EventHandler(this.showToolStripMenuItem_Click);
            // 
            // splitContainer1
            // 
            this.splitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.Location = new System.Drawing.Point(0, 0);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.toolStripContainer2);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.checkBoxDetailedView);
            this.splitContainer1.Panel2.Controls.Add(this.tv_eom);
            this.splitContainer1.Panel2.Controls.Add(this.groupBoxEOMKind);
            this.splitContainer1.Panel2.Controls.Add(this.tv);
            this.splitContainer1.Size = new System.Drawing.Size(434, 440);
            this.splitContainer1.SplitterDistance = 175;
            this.splitContainer1.TabIndex = 0;
            // 
            // toolStripContainer2
            // 
            // 
            // toolStripContainer2.ContentPanel
            // 
            this.toolStripContainer2.ContentPanel.Controls.Add(this.listBox1);
            this.toolStripContainer2.ContentPanel.Size = new System.Drawing.Size(173, 415);
            this.toolStripContainer2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.toolStripContainer2.Location = new System.Drawing.Point(0, 0);
            this.toolStripContainer2.Name = "toolStripContainer2";
            this.toolStripContainer2.Size = new System.Drawing.Size(173, 438);
            this.toolStripContainer2.TabIndex = 3;
            this.toolStripContainer2.Text = "toolStripContainer2";
            // 
            // toolStripContainer2.TopToolStripPanel
            // 
            this.toolStripContainer2.TopToolStripPanel.Controls.Add(this.toolStrip2);
            // 
            // listBox1
            // 
            this.listBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.listBox1.ContextMenuStrip = this.contextMenuStrip1;
            this.listBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.listBox1.FormattingEnabled = true;
            this.listBox1.ItemHeight = 13;
            this.listBox1.Location = new System.Drawing.Point(0, 0);
            this.listBox1.Name = "listBox1";
            this.listBox1.Size = new System.Drawing.Size(173, 415);
            this.listBox1.Sorted = true;
            this.listBox1.TabIndex = 0;
            this.listBox1.SelectedIndexChanged += new System.EventHandler(this.listBox1_SelectedIndexChanged_1);
            // 
            // toolStrip2
            // 
            this.toolStrip2.Dock = System.Windows.Forms.DockStyle.None;
            this.toolStrip2.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripLabel1,
            this.toolStripTextBoxFindPanel});
            this.toolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow;
            this.toolStrip2.Location = new System.Drawing.Point(0, 0);
            this.toolStrip2.Name = "toolStrip2";
            this.toolStrip2.Size = new System.Drawing.Size(173, 23);
            this.toolStrip2.Stretch = true;
            this.toolStrip2.TabIndex = 0;
            // 
            // toolStripLabel1
            // 
            this.toolStripLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripLabel1.Image = global::EOMRevitBrowserWFC.Properties.Resources.search;
            this.toolStripLabel1.Name = "toolStripLabel1";
            this.toolStripLabel1.Size = new System.Drawing.Size(16, 16);
            this.toolStripLabel1.Text = "Search";
            this.toolStripLabel1.ToolTipText = "Search text";
            // 
            // toolStripTextBoxFindPanel
            // 
            this.toolStripTextBoxFindPanel.Name = "toolStripTextBoxFindPanel";
            this.toolStripTextBoxFindPanel.Size = new System.Drawing.Size(100, 23);
            this.toolStripTextBoxFindPanel.TextChanged += new System.EventHandler(this.toolStripTextBoxFindPanel_TextChanged);
            // 
            // checkBoxDetailedView
            // 
            this.checkBoxDetailedView.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.checkBoxDetailedView.AutoSize = true;
            this.checkBoxDetailedView.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.checkBoxDetailedView.Location = new System.Drawing.Point(3, 418);
            this.checkBoxDetailedView.Name = "checkBoxDetailedView";
            this.checkBoxDetailedView.Size = new System.Drawing.Size(115, 17);
            this.checkBoxDetailedView.TabIndex = 15;
            this.checkBoxDetailedView.Text = "Show circuit ways";
            this.checkBoxDetailedView.UseVisualStyleBackColor = true;
            this.checkBoxDetailedView.CheckedChanged += new System.EventHandler(this.checkBoxDetailedView_CheckedChanged);
            // 
            // tv_eom
            // 
            this.tv_eom.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.tv_eom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tv_eom.ContextMenuStrip = this.contextMenuStrip1;
            this.tv_eom.HideSelection = false;
            this.tv_eom.HotTracking = true;
            this.tv_eom.Location = new System.Drawing.Point(3, 104);
            this.tv_eom.Name = "tv_eom";
            this.tv_eom.Size = new System.Drawing.Size(245, 309);
            this.tv_eom.TabIndex = 14;
            this.tv_eom.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.tv_eom_AfterSelect);
            // 
            // groupBoxEOMKind
            // 
            this.groupBoxEOMKind.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBoxEOMKind.Controls.Add(this.panelATS);
            this.groupBoxEOMKind.Controls.Add(this.buttonSetParameters);
            this.groupBoxEOMKind.Controls.Add(this.comboBox1);
            this.groupBoxEOMKind.Controls.Add(this.checkBoxIsSupply);
            this.groupBoxEOMKind.Location = new System.Drawing.Point(3, 3);
            this.groupBoxEOMKind.Name = "groupBoxEOMKind";
            this.groupBoxEOMKind.Size = new System.Drawing.Size(246, 95);
            this.groupBoxEOMKind.TabIndex = 13;
            this.groupBoxEOMKind.TabStop = false;
            this.groupBoxEOMKind.Text = "EOM kind";
            this.groupBoxEOMKind.Visible = false;
            // 
            // panelATS
            // 
            this.panelATS.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.panelATS.Controls.Add(this.comboBoxATS);
            this.panelATS.Controls.Add(this.label3);
            this.panelATS.Location = new System.Drawing.Point(5, 41);
            this.panelATS.Name = "panelATS";
            this.panelATS.Size = new System.Drawing.Size(235, 24);
            this.panelATS.TabIndex = 15;
            // 
            // comboBoxATS
            // 
            this.comboBoxATS.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)
                        | System.Windows.Forms.AnchorStyles.Top)));
            this.comboBoxATS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxATS.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.comboBoxATS.FormattingEnabled = true;
            this.comboBoxATS.Location = new System.Drawing.Point(69, 2);
            this.comboBoxATS.Name = "comboBoxATS";
            this.comboBoxATS.Size = new System.Drawing.Size(166, 21);
            this.comboBoxATS.TabIndex = 11;
            this.comboBoxATS.SelectedIndexChanged += new System.EventHandler(this.comboBoxATS_SelectedIndexChanged);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(3, 5);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(65, 13);
            this.label3.TabIndex = 12;
            this.label3.Text = "2nd Supply";
            // 
            // buttonSetParameters
            // 
            this.buttonSetParameters.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonSetParameters.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.buttonSetParameters.Location = new System.Drawing.Point(181, 68);
            this.buttonSetParameters.Name = "buttonSetParameters";
            this.buttonSetParameters.Size = new System.Drawing.Size(57, 22);
            this.buttonSetParameters.TabIndex = 13;
            this.buttonSetParameters.Text = "Apply";
            this.buttonSetParameters.UseVisualStyleBackColor = true;
            this.buttonSetParameters.Click += new System.EventHandler(this.button2_Click);
            // 
            // comboBox1
            // 
            this.comboBox1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.comboBox1.FormattingEnabled = true;
            this.comboBox1.Location = new System.Drawing.Point(6, 16);
            this.comboBox1.Name = "comboBox1";
            this.comboBox1.Size = new System.Drawing.Size(233, 21);
            this.comboBox1.TabIndex = 10;
            this.comboBox1.SelectedIndexChanged += new System.EventHandler(this.comboBox1_SelectedIndexChanged);
            // 
            // checkBoxIsSupply
            // 
            this.checkBoxIsSupply.AutoSize = true;
            this.checkBoxIsSupply.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.checkBoxIsSupply.Location = new System.Drawing.Point(5, 72);
            this.checkBoxIsSupply.Name = "checkBoxIsSupply";
            this.checkBoxIsSupply.Size = new System.Drawing.Size(103, 17);
            this.checkBoxIsSupply.TabIndex = 14;
            this.checkBoxIsSupply.Text = "Source element";
            this.checkBoxIsSupply.UseVisualStyleBackColor = true;
            this.checkBoxIsSupply.Visible = false;
            this.checkBoxIsSupply.CheckedChanged += new System.EventHandler(this.checkBoxIsSupply_CheckedChanged);
            // 
            // toolStripContainer1
            // 
            // 
            // toolStripContainer1.BottomToolStripPanel
            // 
            this.toolStripContainer1.BottomToolStripPanel.Controls.Add(this.toolStrip3);
            // 
            // toolStripContainer1.ContentPanel
            // 
            this.toolStripContainer1.ContentPanel.Controls.Add(this.splitContainer1);
            this.toolStripContainer1.ContentPanel.Size = new System.Drawing.Size(434, 440);
            this.toolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.toolStripContainer1.Location = new System.Drawing.Point(0, 0);
            this.toolStripContainer1.Name = "toolStripContainer1";
            this.toolStripContainer1.Size = new System.Drawing.Size(434, 492);
            this.toolStripContainer1.TabIndex = 2;
            this.toolStripContainer1.Text = "toolStripContainer1";
            // 
            // toolStripContainer1.TopToolStripPanel
            // 
            this.toolStripContainer1.TopToolStripPanel.Controls.Add(this.toolStrip1);
            // 
            // toolStrip3
            // 
            this.toolStrip3.Dock = System.Windows.Forms.DockStyle.None;
            this.toolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.toolStrip3.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripButtonSetLinkDir,
            this.toolStripTextBoxLinkDir});
            this.toolStrip3.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow;
            this.toolStrip3.Location = new System.Drawing.Point(0, 0);
            this.toolStrip3.Name = "toolStrip3";
            this.toolStrip3.Size = new System.Drawing.Size(434, 23);
            this.toolStrip3.Stretch = true;
            this.toolStrip3.TabIndex = 0;
            this.toolStrip3.SizeChanged += new System.EventHandler(this.toolStrip3_SizeChanged);
            // 
            // toolStripButtonSetLinkDir
            // 
            this.toolStripButtonSetLinkDir.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonSetLinkDir.Image")));
            this.toolStripButtonSetLinkDir.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonSetLinkDir.Name = "toolStripButtonSetLinkDir";
            this.toolStripButtonSetLinkDir.Size = new System.Drawing.Size(66, 20);
            this.toolStripButtonSetLinkDir.Text = "Link dir";
            this.toolStripButtonSetLinkDir.Click += new System.EventHandler(this.toolStripButton2_Click);
            // 
            // toolStripTextBoxLinkDir
            // 
            this.toolStripTextBoxLinkDir.AutoSize = false;
            this.toolStripTextBoxLinkDir.Name = "toolStripTextBoxLinkDir";
            this.toolStripTextBoxLinkDir.ReadOnly = true;
            this.toolStripTextBoxLinkDir.Size = new System.Drawing.Size(220, 23);
            // 
            // toolStrip1
            // 
            this.toolStrip1.Dock = System.Windows.Forms.DockStyle.None;
            this.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripButtonRefreshNet,
            this.toolStripSeparator1,
            this.toolStripButton1,
            this.toolStripSeparator2,
            this.toolStripButtonExportSelected,
            this.toolStripButtonMultiExport});
            this.toolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow;
            this.toolStrip1.Location = new System.Drawing.Point(0, 0);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new System.Drawing.Size(434, 29);
            this.toolStrip1.Stretch = true;
            this.toolStrip1.TabIndex = 0;
            // 
            // toolStripButtonRefreshNet
            // 
            this.toolStripButtonRefreshNet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonRefreshNet.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonRefreshNet.Image")));
            this.toolStripButtonRefreshNet.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.toolStripButtonRefreshNet.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonRefreshNet.Name = "toolStripButtonRefreshNet";
            this.toolStripButtonRefreshNet.Size = new System.Drawing.Size(23, 23);
            this.toolStripButtonRefreshNet.Text = "Refresh Network";
            this.toolStripButtonRefreshNet.Click += new System.EventHandler(this.toolStripButtonRefreshNet_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 23);
            // 
            // toolStripButton1
            // 
            this.toolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton1.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton1.Image")));
            this.toolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.toolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton1.Name = "toolStripButton1";
            this.toolStripButton1.Size = new System.Drawing.Size(26, 26);
            this.toolStripButton1.Text = "Pick from model";
            this.toolStripButton1.Click += new System.EventHandler(this.toolStripButton1_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(6, 23);
            // 
            // toolStripButtonExportSelected
            // 
            this.toolStripButtonExportSelected.Enabled = false;
            this.toolStripButtonExportSelected.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonExportSelected.Image")));
            this.toolStripButtonExportSelected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.toolStripButtonExportSelected.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonExportSelected.Name = "toolStripButtonExportSelected";
            this.toolStripButtonExportSelected.Size = new System.Drawing.Size(80, 26);
            this.toolStripButtonExportSelected.Text = "Single";
            this.toolStripButtonExportSelected.ToolTipText = "Export to EOM - Single source";
            this.toolStripButtonExportSelected.Click += new System.EventHandler(this.toolStripButtonExportSelected_Click);
            // 
            // toolStripButtonMultiExport
            // 
            this.toolStripButtonMultiExport.Enabled = false;
            this.toolStripButtonMultiExport.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonMultiExport.Image")));
            this.toolStripButtonMultiExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.toolStripButtonMultiExport.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonMultiExport.Name = "toolStripButtonMultiExport";
            this.toolStripButtonMultiExport.Size = new System.Drawing.Size(76, 26);
            this.toolStripButtonMultiExport.Text = "Multi";
            this.toolStripButtonMultiExport.ToolTipText = "Export to EOM - Multi sources";
            this.toolStripButtonMultiExport.Click += new System.EventHandler(this.toolStripButtonMultiExport_Click);
            // 
            // EOMRevitBrowserWF
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.toolStripContainer1);
            this.Font = new System.Drawing.Font("Segoe UI", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Name = "EOMRevitBrowserWF";
            this.Size = new System.Drawing.Size(434, 492);
            this.Load += new System.EventHandler(this.EOMRevitBrowserWF_Load);
            this.contextMenuStrip1.ResumeLayout(false);
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.toolStripContainer2.ContentPanel.ResumeLayout(false);
            this.toolStripContainer2.TopToolStripPanel.ResumeLayout(false);
            this.toolStripContainer2.TopToolStripPanel.PerformLayout();
            this.toolStripContainer2.ResumeLayout(false);
            this.toolStripContainer2.PerformLayout();
            this.toolStrip2.ResumeLayout(false);
            this.toolStrip2.PerformLayout();
            this.groupBoxEOMKind.ResumeLayout(false);
            this.groupBoxEOMKind.PerformLayout();
            this.panelATS.ResumeLayout(false);
            this.panelATS.PerformLayout();
            this.toolStripContainer1.BottomToolStripPanel.ResumeLayout(false);
            this.toolStripContainer1.BottomToolStripPanel.PerformLayout();
            this.toolStripContainer1.ContentPanel.ResumeLayout(false);
            this.toolStripContainer1.TopToolStripPanel.ResumeLayout(false);
            this.toolStripContainer1.TopToolStripPanel.PerformLayout();
            this.toolStripContainer1.ResumeLayout(false);
            this.toolStripContainer1.PerformLayout();
            this.toolStrip3.ResumeLayout(false);
            this.toolStrip3.PerformLayout();
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.ResumeLayout(false);

        }

        /// <summary>
        /// The detailed tree of boards, circuits and loads. It sits under tv_eom and shows only
        /// when "Show circuit ways" is checked.
        /// </summary>
        private System.Windows.Forms.TreeView tv;
        private System.Windows.Forms.SplitContainer splitContainer1;
        /// <summary>
        /// Sorted panel list holding PanelTreeNodeHelper items. The search box filters it.
        /// </summary>
        private System.Windows.Forms.ListBox listBox1;
        private System.Windows.Forms.ToolStripContainer toolStripContainer1;
        private System.Windows.Forms.ToolStrip toolStrip1;
        private System.Windows.Forms.ToolStripButton toolStripButtonRefreshNet;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip1;
        private System.Windows.Forms.ToolStripMenuItem showToolStripMenuItem;
        private System.Windows.Forms.ToolStripButton toolStripButton1;
        private System.Windows.Forms.ToolStripButton toolStripButtonExportSelected;
        private System.Windows.Forms.GroupBox groupBoxEOMKind;
        private System.Windows.Forms.Panel panelATS;
        private System.Windows.Forms.Label label3;
        /// <summary>
        /// Second-supply choices: the "N/A" string first, then the board panel nodes added during
        /// the tree walk.
        /// </summary>
        private System.Windows.Forms.ComboBox comboBoxATS;
        private System.Windows.Forms.CheckBox checkBoxIsSupply;
        /// <summary>
        /// Apply button. Its red fore colour is how the code marks unsaved kind edits.
        /// </summary>
        private System.Windows.Forms.Button buttonSetParameters;
        /// <summary>
        /// Kind choices for the selected node. Its selected index becomes the second part of the
        /// stored kind.
        /// </summary>
        private System.Windows.Forms.ComboBox comboBox1;
        /// <summary>
        /// The simplified tree. Every node here is a copy made by Simplify_to_eom and is linked
        /// back to tv through tree_pair.
        /// </summary>
        private System.Windows.Forms.TreeView tv_eom;
        private System.Windows.Forms.ToolStripContainer toolStripContainer2;
        private System.Windows.Forms.ToolStrip toolStrip2;
        private System.Windows.Forms.ToolStripLabel toolStripLabel1;
        private System.Windows.Forms.ToolStripTextBox toolStripTextBoxFindPanel;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.CheckBox checkBoxDetailedView;
        private System.Windows.Forms.ToolStrip toolStrip3;
        private System.Windows.Forms.ToolStripButton toolStripButtonSetLinkDir;
        private System.Windows.Forms.ToolStripTextBox toolStripTextBoxLinkDir;
        private System.Windows.Forms.ToolStripButton toolStripButtonMultiExport;

        #endregion
    }
}
