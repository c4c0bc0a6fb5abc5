/**
 * EOM- Revitlink
 * Exchange revit data with EOM
**/

using Autodesk.Revit.Attributes;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Architecture;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.UI;
using System;
using System.IO;
using System.Xml.Serialization;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Xml.Linq;

using System.Linq;
using System.Security.Permissions;


namespace EOMRevitBrowserWFC
{
    public partial class EOMRevitBrowserWF : UserControl
    {
        /// <summary>
        /// Category id of Electrical Equipment, read from the document's settings in RefreshNet.
        /// PopulateFromMapParentToChildren compares each element's category against it to tell
        /// panels from loads, and both comparers are built with it.
        /// </summary>
        ElementId _electricalEquipmentCategoryId;
        ElectricalElementComparer _comparer = null;
        /// <summary>
        /// Built in RefreshNet. PopulateFromMapParentToChildren sorts each sibling list with it
        /// before adding nodes, so the tree order follows this comparer.
        /// </summary>
        ElectricalElementWayComparer _comparerWay = null;

        /// <summary>
        /// Set by the constructor. RefreshNet reads all its elements from this document, and the
        /// pick button resolves selected ids through it.
        /// </summary>
        public Document _doc;
        public UIDocument _uidoc;
        public UIApplication _uiapp;

        /// <summary>
        /// True only while Clear resets the controls. The find-box TextChanged handler and
        /// tv_BeforeSelect check it, so the resets done in Clear do not refilter the list or ask to
        /// apply changes.
        /// </summary>
        private bool _cleaning;
        public static int RevitVersion;
        /// <summary>
        /// Set to true by InitMCad when the settings file enables it. While true,
        /// PopulateFromMapParentToChildren calls setMagiCAD on every panel node it registers.
        /// </summary>
        public static bool MagiCADPropertiesEnabled;
        public static bool MagiCADPropertiesEarlyStage;
        public static bool _MagiCAD;
        public static bool IncludeCircuitSpaces;

        /// <summary>
        /// Read by UpdateProfiles. A node gets setProfile only when this is true and
        /// selectedProfile is not null; otherwise its profile is only cleared.
        /// </summary>
        public static bool UseEOMProfiles;
        public static XElement selectedProfile;

        public static bool ImportDeviceRating;
        public static bool ImportWireType;

        /// <summary>
        /// Shared across instances. RefreshNet fills it with this control's UIDocument the first
        /// time it runs while it is still null, and leaves any earlier value in place.
        /// </summary>
        public static UIDocument doc;

        public static bool ShareParamsReset;
        /// <summary>
        /// Shared link folder. CheckLinkDir treats null or empty as not set, and SetLinkDir
        /// replaces it only when the folder dialog returns OK.
        /// </summary>
        public static string LinkDirectory;

        /// <summary>
        /// One helper per panel node registered during a rebuild. It is the full source for
        /// listBox1 and the list the find box filters. Clear and RefreshNet replace it with a new
        /// list.
        /// </summary>
        private List<PanelTreeNodeHelper> PanelHelpers = new List<PanelTreeNodeHelper>();

        /// <summary>
        /// Shows the MagiCAD options dialog modally, owned by this control, and returns after it
        /// closes.
        /// </summary>
        public void MagiCADOptions()
        {
            RevitLinkOM.MagiCADUI.MagiCADOptions _frmMagiCad = new RevitLinkOM.MagiCADUI.MagiCADOptions();
	         _frmMagiCad.ShowDialog(this);
        }

        /// <summary>
        /// Only the last line of the settings file is used. It must start with "99999", contain ':'
        /// and split into exactly four fields. Field 1 equal to "true" (any case) sets
        /// MagiCADPropertiesEnabled to true but never clears it. Field 2 sets
        /// MagiCADPropertiesEarlyStage to true or false. For example, "99999:True:false:x" gives
        /// enabled true and early stage false. Any exception is swallowed and both flags keep their
        /// values.
        /// </summary>
        public void InitMCad()
        {
            RevitLinkOM.MagiCADUI.MagiCADOptions.initMagiCadOptions();

            try
            {
                string _settingsFile = RevitLinkOM.MagiCADUI.MagiCADOptions.getMagiCadSettingsFile();
                if (File.Exists(_settingsFile))
                {
                    string last_line = null;
                    // Every line is read just to keep the last one. For an empty file last_line
                    // stays null and nothing changes.
                    foreach (string line in File.ReadLines(_settingsFile))
                    {
                        last_line = line;
                    }
                    if (last_line != null)
                    {
                        if (last_line.StartsWith("99999") && last_line.Contains(":"))
                        {
                            string[] p = last_line.Split(':');
                            // Exactly three colons are needed. "99999:true:true" splits into three
                            // parts and is ignored.
                            if (p.Length == 4)
                            {
                                if (p[1].ToLower() == "true") {
                                    MagiCADPropertiesEnabled = true;
                                }
                                if (p[2].ToLower() == "true")
                                {
                                    MagiCADPropertiesEarlyStage = true;
                                } else {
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

        // Event handler for PropergyChange
        public event EventHandler<PropergyChangeEventArgs> PropergyChange;

        // Method to raise the PropergyChange event
        protected virtual void OnPropergyChange(PropergyChangeEventArgs e)
        {
            // The event is raised only when at least one handler is attached. With no subscriber,
            // SaveKindParameter's parameter set is built and then dropped.
            if (PropergyChange != null)
            {
                PropergyChange(this, e);
            }
        }

        public void ResetPfile()
        {
            // Clears the static pfile held by UtilBrowser. Clear calls this before resetting the
            // controls.
            UtilBrowser.pfile = null;
        }

        public void Clear()
        {
            // Raised first so the TextChanged and BeforeSelect handlers fired by the resets below
            // return early. It is lowered again at the end of the method.
            _cleaning = true;
            ResetPfile();
            buttonSetParameters.ForeColor = System.Drawing.Color.Black;
            groupBoxEOMKind.Visible = false;
            if (tv.SelectedNode != null)
            {
                string selected_item_name = tv.SelectedNode.Name;
            }
            toolStripTextBoxFindPanel.Text = "";
            // The ATS combo always keeps "N/A" at index 0. setSelectedKind relies on index 0
            // existing when it resets the ATS choice.
            comboBoxATS.Items.Clear();
            comboBoxATS.Items.Add("N/A");
            comboBoxATS.SelectedIndex = 0;


            // Updates to the three views are batched so they repaint once, after all nodes and
            // items have been removed.
            tv.BeginUpdate();
            tv_eom.BeginUpdate();
            listBox1.BeginUpdate();
  
            listBox1.Items.Clear();
            
            // Replaced rather than cleared, together with tree_pair, so no helper or node pair
            // from the previous network survives.
            PanelHelpers = new List<PanelTreeNodeHelper>();
            tree_pair = new Dictionary<System.Windows.Forms.TreeNode, System.Windows.Forms.TreeNode>();
  
            tv_eom.Nodes.Clear();
            tv.Nodes.Clear();
            
            tv.EndUpdate();
            tv_eom.EndUpdate();
            listBox1.EndUpdate();
            _cleaning = false;
        }

        /// <summary>
        /// Sync file names that SetLinkDir looks for in a newly chosen link folder and, if the user
        /// agrees, deletes.
        /// </summary>
        private string[] eom_sync_files = new string[] {"rvt_eom.xml","eom_rvt.xml","eom_rvt_panels.xml","eom_rvt_res.xml", "eom_rvt_msg.xml" };
        /// <summary>
        /// Ids of circuits already placed in tv. PopulateFromMapParentToChildren skips any element
        /// found here, so a circuit is expanded only once. RefreshNet resets it before each
        /// rebuild.
        /// </summary>
        private Dictionary<ElementId, int> _done = new Dictionary<ElementId, int>();
        /// <summary>
        /// Maps each node of the simplified tree tv_eom (key) to the tv node it was copied from
        /// (value). Going from a tv node back to its copy takes a linear scan of the keys, as in
        /// listBox1_SelectedIndexChanged_1 and findElement.
        /// </summary>
        private Dictionary<System.Windows.Forms.TreeNode, System.Windows.Forms.TreeNode> tree_pair = new Dictionary<System.Windows.Forms.TreeNode, System.Windows.Forms.TreeNode>();


        /// <summary>
        /// The document references are stored before InitializeComponent builds the controls. No
        /// network is loaded until RefreshNet runs.
        /// </summary>
        public EOMRevitBrowserWF(Document doc, UIDocument uidoc)
        {
            _doc = doc;
            _uidoc = uidoc;

            InitializeComponent();
        }

        /// <summary>
        /// Builds "type category &lt;name id&gt;". For example, a FamilyInstance in category
        /// "Electrical Equipment" named "DB1" with id 123 gives "FamilyInstance Electrical
        /// Equipment &lt;DB1 123&gt;". Without a category, only the type name comes before the
        /// brackets.
        /// </summary>
        public static string ElementDescriptionAndId(Element e)
        {
            var desc = e.GetType().Name;

            if (null != e.Category)
                desc += " " + e.Category.Name;

            string s = e.Id.IntegerValue.ToString();

            if (null != e.Name)
                s = e.Name + " " + s;

            return string.Format("{0} <{1}>", desc, s);
        }

        /// <summary>
        /// Recursive tree builder. RefreshNet calls it with a null parent and InvalidElementId, so
        /// the root entries of map become tv roots. Each child becomes an elementOM node whose Tag
        /// is the element, and the method then recurses on the child's own id. Circuits are marked
        /// in _done so each is expanded once. A child already upstream of the parent ends the loop
        /// and removes the parent node, which stops a feed loop from recursing forever.
        /// </summary>
        void PopulateFromMapParentToChildren(TreeNode parentNode,
          ElementId parentId, MapParentToChildren map)
        {
            if (map.ContainsKey(parentId))
            {
                var children = new List<Element>();
                // The map's list is copied before sorting, so the order stored in map is not
                // changed.
                children.AddRange(map[parentId]
                    .ToArray());
                children.Sort(_comparerWay);

                foreach (Element e in children)
                {
                    // Only ElectricalSystem ids are put into _done, so this skips circuits already
                    // placed. A family instance can appear under several circuits.
                    if (!_done.ContainsKey(e.Id))
                    {
                        ElectricalSystem es = e as ElectricalSystem;

                        // e is a child of parent; print it, and
                        // recursively all its grand children

                        if (findUpstream(e.Id, parentNode))
                        {
                            // The parent node is detached and its circuit id unmarked, so a later
                            // path can still place that circuit. The break drops the parent's
                            // remaining children as well.
                            parentNode.Remove();
                            if(parentNode.Tag is ElectricalSystem)
                                _done.Remove((parentNode.Tag as ElectricalSystem).Id);
                            break;
                        }


                        if (es != null)
                            _done[e.Id] = 1;

                        // Panel means the element's category equals the Electrical Equipment id
                        // captured in RefreshNet.
                        bool is_panel_type = (e.Category.Id.Equals(_electricalEquipmentCategoryId));

                        string t = ElectricalElementComparer.ElectricalElementText(e, _electricalEquipmentCategoryId);

                        // Circuits show their circuit number and carry the system. Every other
                        // element shows its integer id and gets a null system.
                        var exportNode = new RevitLinkOM.elementOM(t,
                            (es != null) ? es.CircuitNumber : e.Id.IntegerValue.ToString(),
                            es);
                        bool skip = false;
                        // A panel counts as a tree panel when it is a root or its parent node is a
                        // board. Only such panels are registered in the list and the ATS combo,
                        // and deduplicated among siblings.
                        bool tree_only = is_panel_type && ((parentNode == null) || (RevitLinkOM.elementOM.IsBoard(( (parentNode as RevitLinkOM.elementOM)._revit) )));

                        if(parentNode == null) {
                            tv.Nodes.Add(exportNode);
                        } else {
                            // A tree panel is not added again when a sibling already carries the
                            // same family instance id. Its children are still expanded below,
                            // under the node that was not added.
                            if (tree_only) {
                                foreach(RevitLinkOM.elementOM n in parentNode.Nodes) {
                                    if (n._FamilyInstanceId != null && n._FamilyInstanceId == e.Id.ToString()) {
                                        skip = true;
                                        break;
                                    }
                                }
                            }
                            if(!skip) {
                                parentNode.Nodes.Add(exportNode);
                            }

                            // A circuit node records the id and text of its family instance child.
                            // With several instances, the last one in sort order wins.
                            if (parentNode.Tag is ElectricalSystem && e is FamilyInstance)
                            {
                                (parentNode as RevitLinkOM.elementOM)._FamilyInstanceId = e.Id.IntegerValue.ToString();
                                (parentNode as RevitLinkOM.elementOM)._txt_sys = t;
                            }
                        }

                        // The Tag is the Revit element itself. findUpstream, findElement, the Show
                        // command and SelectListItemFromTree all read it.
                        exportNode.Tag = e;
      
                        // Registers the panel: a list helper, an ATS combo entry and a bold font
                        // on the parent node. It then fills the node's panel data from the family
                        // instance.
                        if(tree_only && !skip) {
                            TreeNode parentPanelNode = exportNode.Parent;
                            PanelHelpers.Add(new PanelTreeNodeHelper(e, exportNode));
                            comboBoxATS.Items.Add(exportNode);
                            if (parentPanelNode != null)
                            {   
                                // A bold font is created only when the parent is not already bold,
                                // so a parent with many panels gets one font object.
                                if(parentPanelNode.NodeFont == null || !parentPanelNode.NodeFont.Bold) {
                                    parentPanelNode.NodeFont = new System.Drawing.Font(this.Font, System.Drawing.FontStyle.Bold);
                                }
                            }
                            exportNode._txt = t;

                            exportNode._isPanel = true;
                            exportNode.setFamilyInstanceId(e as FamilyInstance);
                            exportNode.setSpaces(e as FamilyInstance);
                            exportNode.setMaxWays(e as FamilyInstance);
                            if (MagiCADPropertiesEnabled) {
                                exportNode.setMagiCAD(e as FamilyInstance);
                            }
                             
                            // The level is taken from the family instance through
                            // UtilBrowser.getLevel.
                            exportNode._level = UtilBrowser.getLevel(e as FamilyInstance);
                            
                        }

                        // indent one more level before listing child nodes:
                        if (map.ContainsKey(e.Id)) {
                            PopulateFromMapParentToChildren(exportNode, e.Id, map);

                        }
                        }
                    }
            }
        }

        /// <summary>
        /// Walks from p up to the root and compares each node's element id, as a string, with eid.
        /// For a chain A→B→C, where C is the root, it checks A, then B (twice), then C, and exits
        /// false when C has no parent. A null p returns false. Every Tag on the path is read as an
        /// Element.
        /// </summary>
        private Boolean findUpstream(ElementId eid, TreeNode p)
        {
            if (p == null)
                return false;
            
            do
            {
                if ((p.Tag as Element).Id.ToString() == eid.ToString()) {
                    return true;
                }
                p = p.Parent;
                if (p == null)
                    return false;
                if ((p.Tag as Element).Id.ToString() == eid.ToString())
                    return true;
            }
            while (p.Parent != null);
            
            return false;
        }

        /// <summary>
        /// Both filters apply to the same collector, so the result holds only elements of the given
        /// class inside the given category.
        /// </summary>
        public static FilteredElementCollector GetElementsOfType(
            Document doc,
            Type type,
            BuiltInCategory bic)
        {
            FilteredElementCollector col
                = new FilteredElementCollector(doc);

            col.OfCategory(bic);
            col.OfClass(type);
            return col;
        }

        /// <summary>
        /// All Electrical Equipment family instances in the document. RefreshNet walks this list
        /// twice.
        /// </summary>
        public static List<Element> GetElectricalEquipment(Document doc)
        {
            var col = GetElementsOfType(doc, typeof(FamilyInstance), BuiltInCategory.OST_ElectricalEquipment);
            return new List<Element>(col.ToElements());
        }

        /// <summary>
        /// 1 gives "", and every other count, including 0, gives "s".
        /// </summary>
        public static string PluralSuffix(int n)
        {
            return 1 == n ? "" : "s";
        }

        /// <summary>
        /// 0 gives ".", and any other count gives ":".
        /// </summary>
        public static string DotOrColon(int n)
        {
            return 0 == n ? "." : ":";
        }

        /// <summary>
        /// Opens a folder picker that starts at the current link folder when it exists. On OK the
        /// folder is stored and shown in the text box, then checked for sync files. Cancel leaves
        /// everything unchanged. File errors are swallowed.
        /// </summary>
        private void SetLinkDir()
        {
            FolderBrowserDialog d = new FolderBrowserDialog();
            if (LinkDirectory != null && Directory.Exists(LinkDirectory))
            {
                d.SelectedPath = LinkDirectory;
            }
            if (d.ShowDialog(this) == DialogResult.OK)
            {
                LinkDirectory = d.SelectedPath;
                toolStripTextBoxLinkDir.Text = LinkDirectory;
                try
                {
                    bool remove_sync_files = false;
                    // The loop stops at the first sync file found, whichever answer is given, so
                    // the question is asked at most once.
                    foreach (var file in eom_sync_files)
                    {
                        if (File.Exists(LinkDirectory + "\\" + file))
                        {
                            if (MessageBox.Show("The link directory includes EOM sync files. Remove all sync files?", "Message",
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                            {
                                remove_sync_files = true;
                            }
                            else
                            {
                                //ignore
                                break;
                            }
                            break;
                        }
                    }
                    // After Yes, every listed sync file in the folder is deleted, not only the one
                    // that triggered the question.
                    if (remove_sync_files)
                    {
                        foreach (var file in eom_sync_files)
                        {
                            if (File.Exists(LinkDirectory + "\\" + file))
                            {
                                File.Delete(LinkDirectory + "\\" + file);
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
        /// Returns true once a link folder is set. When none is set, it shows a notice and opens
        /// the picker. It returns false if the user still leaves it unset, and callers then abort.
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

        /// <summary>
        /// With null it walks every tv root. For each node that has a _revit element, the profile
        /// is cleared and set again only when profiles are on and one is selected. Children are
        /// visited whether or not the node has _revit.
        /// </summary>
        public void UpdateProfiles(RevitLinkOM.elementOM el)
        {
            if(el == null)
            {
                foreach (RevitLinkOM.elementOM b in tv.Nodes)
                {
                    UpdateProfiles(b);
                }
                return;
            }
            
            if(el._revit != null)
            {
                el.clearProfile();
                if (UseEOMProfiles)
                {
                    if (selectedProfile != null)
                    {
                        el.setProfile();
                    }
                }
            }
            foreach (RevitLinkOM.elementOM b in el.Nodes)
            {
                UpdateProfiles(b);
            }
        }

        /// <summary>
        /// A link folder is required before the network is rebuilt. The wait cursor covers the
        /// rebuild.
        /// </summary>
        public void toolStripButtonRefreshNet_Click(object sender, EventArgs e)
        {
            if (!CheckLinkDir())
                return;

            this.Cursor = System.Windows.Forms.Cursors.WaitCursor;
            RefreshNet();
            this.Cursor = System.Windows.Forms.Cursors.Default;
        }

        /// <summary>
        /// True for lighting fixtures, mechanical equipment, electrical equipment and electrical
        /// fixtures. The category's integer id is cast to BuiltInCategory for the comparison.
        /// </summary>
        private Boolean allowFamilyInstanceInNet(FamilyInstance fi)
        {
            BuiltInCategory cat = (BuiltInCategory)fi.Category.Id.IntegerValue; 
            return ( cat == BuiltInCategory.OST_LightingFixtures ||
                cat == BuiltInCategory.OST_MechanicalEquipment ||
                cat == BuiltInCategory.OST_ElectricalEquipment ||
                cat == BuiltInCategory.OST_ElectricalFixtures );
        }

        /// <summary>
        /// True for the whole of RefreshNet. setNeedsSave, the find-box filter and tv_BeforeSelect
        /// check it, so selections made during the rebuild do not mark changes or prompt.
        /// </summary>
        private bool _under_net_refresh = false;

        /// <summary>
        /// Rebuilds the whole network from the model in two passes over electrical equipment. The
        /// first pass finds equipment fed by named power circuits of other equipment. The second
        /// builds parent_map: root key → unfed equipment, equipment → its power circuits, circuit →
        /// the family instances on it. The views are then cleared, tv is filled from the map,
        /// listBox1 from the registered panels, and tv_eom from a simplified copy of tv.
        /// </summary>
        private void RefreshNet()
        {
            if (EOMRevitBrowserWF.doc == null)
                EOMRevitBrowserWF.doc = _uidoc;
            
            _under_net_refresh = true;

            // Replaces the current culture with en-GB, so number and text formatting during and
            // after the rebuild follows en-GB rules.
            System.Globalization.CultureInfo.CurrentCulture = new System.Globalization.CultureInfo("en-GB");
            var doc = _doc;
            toolStripTextBoxFindPanel.Text = "";
            buttonSetParameters.ForeColor = System.Drawing.Color.Black;

            groupBoxEOMKind.Visible = false;
            var settings = doc.Settings;
            var cats = settings.Categories;
            var id = cats.get_Item(
                BuiltInCategory.OST_ElectricalEquipment)
              .Id;

            _electricalEquipmentCategoryId = id;
            _comparer = new ElectricalElementComparer(id);
            _comparerWay = new ElectricalElementWayComparer(id);


            var icoll = GetElectricalEquipment(doc);
            
            int n = icoll.Count;

            // Maps each fed family instance to the named power circuits that reach it from other
            // equipment. An equipment found here is not made a root in the second pass.
            Dictionary<ElementId, List<ElementId>> spaces = new Dictionary<ElementId, List<ElementId>>();

            foreach (FamilyInstance fi in icoll)
            {
                if (fi.MEPModel.ConnectorManager != null && fi.Category.Id.Equals(_electricalEquipmentCategoryId))
                {
                    foreach (Connector c in fi.MEPModel.ConnectorManager.Connectors)
                    {
                        
                        // AllRefs are the connectors joined to this one. Only those owned by an
                        // ElectricalSystem lead to circuits.
                        foreach (Connector c_ref in c.AllRefs)
                        {
                            if (c_ref.Owner.GetType() == typeof(ElectricalSystem))
                            {
                                ElectricalSystem mc = c_ref.Owner as ElectricalSystem;
                                // Circuits numbered "<unnamed>" are left out here. The second pass
                                // treats them separately through lone_el.
                                if (mc != null && mc.CircuitNumber != "<unnamed>") {
                                    if (mc.SystemType == ElectricalSystemType.PowerBalanced
                                        || mc.SystemType == ElectricalSystemType.PowerCircuit || mc.SystemType == ElectricalSystemType.PowerUnBalanced)
                                    {
                                        foreach (Element el in mc.Elements)
                                        {
                                            // The equipment itself is skipped, so it is not
                                            // recorded as fed by its own circuit.
                                            if (el is FamilyInstance && !el.Id.Equals(fi.Id))
                                            {
                                                if (!spaces.ContainsKey(el.Id))
                                                    spaces[el.Id] = new List<ElementId>();
                                                spaces[el.Id].Add(mc.Id);
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        
                    }
                }            
            }

            // InvalidElementId is the key for root entries. It matches the id passed to
            // PopulateFromMapParentToChildren below.
            ElementId noIdYet = ElementId.InvalidElementId;
            MapParentToChildren parent_map = new MapParentToChildren();
            List<Element> lone_el = new List<Element>();
            foreach (FamilyInstance fi in icoll)
            {
                
                if (fi.MEPModel.ConnectorManager != null && fi.Category.Id.Equals(_electricalEquipmentCategoryId))
                {
                    // Root rule: not fed by another equipment's named power circuit, but with at
                    // least one assigned system. For example, a main board with only outgoing
                    // circuits becomes a root, while a sub-board on one of its circuits does not.
                    if (spaces.ContainsKey(fi.Id) == false && fi.MEPModel.GetAssignedElectricalSystems().Count() > 0)
                    {
                        parent_map.Add(noIdYet, fi);
                    }

                    foreach (Connector c in fi.MEPModel.ConnectorManager.Connectors)
                    {

                        foreach (Connector c_ref in c.AllRefs)
                        {
                            if (c_ref.Owner.GetType() == typeof(ElectricalSystem))
                            {
                                ElectricalSystem mc = c_ref.Owner as ElectricalSystem;
                                if (mc != null && (mc.SystemType == ElectricalSystemType.PowerBalanced
                                    || mc.SystemType == ElectricalSystemType.PowerCircuit || mc.SystemType == ElectricalSystemType.PowerUnBalanced))
                                {
                                    // An equipment on an unnamed power circuit that is not yet a
                                    // key is collected. The same equipment can be collected more
                                    // than once, and duplicates are removed when the roots are
                                    // added.
                                    if (parent_map.ContainsKey(mc.Id) == false && mc.CircuitNumber == "<unnamed>")
                                    {
                                        lone_el.Add(fi);
                                    }

                                    // Each power circuit is listed once under the equipment it
                                    // connects to.
                                    if (parent_map.ContainsKey(fi.Id))
                                    {
                                        if (!parent_map[fi.Id].Contains(mc))
                                            parent_map[fi.Id].Add(mc);
                                    }
                                    else
                                        parent_map.Add(fi.Id, mc);

                                    // Only elements whose exact type is FamilyInstance become
                                    // circuit children, each once per circuit. The equipment that
                                    // owns the connector is excluded.
                                    foreach (Element el in mc.Elements)
                                    {
                                        if (el.GetType() == typeof(FamilyInstance))
                                        {
                                            if (!el.Id.Equals(fi.Id))
                                            {
                                                if (!parent_map.ContainsKey(mc.Id))
                                                    parent_map.Add(mc.Id, el);
                                                else if (!parent_map[mc.Id].Contains(el))
                                                    parent_map[mc.Id].Add(el);
                                            }
                                        }

                                    }
                                }
                            }
                        }

                    }
                }
            }

            // Equipment on unnamed circuits is added as a root unless it is already listed there.
            foreach (FamilyInstance fi in lone_el)
            {
                if (parent_map.ContainsKey(noIdYet))
                {
                    if (!parent_map[noIdYet].Contains(fi))
                        parent_map.Add(noIdYet, fi);
                }
                else
                    parent_map.Add(noIdYet, fi);
            }


            // Cleared before the tree is filled, so circuits placed in an earlier refresh do not
            // block this one.
            _done = new Dictionary<ElementId, int>();
            tv.BeginUpdate();
            tv_eom.BeginUpdate();
            listBox1.BeginUpdate();

            tv_eom.Nodes.Clear();
            tv.Nodes.Clear();
            listBox1.Items.Clear();
  
            // "N/A" is added back first, so it stays at index 0 before the panels are appended
            // during population.
            comboBoxATS.Items.Clear();
            comboBoxATS.Items.Add("N/A");
            comboBoxATS.SelectedIndex = 0;

            PanelHelpers = new List<PanelTreeNodeHelper>();
            tree_pair = new System.Collections.Generic.Dictionary<System.Windows.Forms.TreeNode, System.Windows.Forms.TreeNode>();

            PopulateFromMapParentToChildren(null, ElementId.InvalidElementId, parent_map);
            // listBox1 is sorted, so the list order follows the helpers' text, not tree order.
            listBox1.Items.AddRange(
                PanelHelpers.ToArray()
            );

            // tv is finished before Simplify_to_eom copies it. tv_eom stays in update mode until
            // the copy is complete.
            listBox1.EndUpdate();
            tv.EndUpdate();

            // Roots are copied in tv order. The multi-export handler depends on tv_eom roots
            // having the same positions as tv roots.
            foreach (RevitLinkOM.elementOM n0 in tv.Nodes)
            {
                Simplify_to_eom(n0, null);
            } 

            tv_eom.EndUpdate();

            // Selecting the first simplified root runs tv_eom_AfterSelect, which syncs tv and the
            // list. Because _under_net_refresh is still true, this neither marks changes nor
            // prompts.
            if (tv_eom.Nodes.Count > 0)
            {
                tv_eom.SelectedNode = tv_eom.Nodes[0];
            }

            // Multi export is offered only when there is more than one root.
            toolStripButtonMultiExport.Enabled = tv.Nodes.Count > 1;

            _under_net_refresh = false;
        }

        /// <summary>
        /// True while SelectListItemFromTree changes the list selection, so the list handler does
        /// not push that selection back into the trees.
        /// </summary>
        bool _skipListTreeSelection = false;

        /// <summary>
        /// Selecting a panel in the list collapses the simplified tree, then selects and expands
        /// the panel's simplified copy. An entry without a copy in tree_pair leaves the simplified
        /// selection as it is.
        /// </summary>
        private void listBox1_SelectedIndexChanged_1(object sender, EventArgs e)
        {
            if (_skipListTreeSelection)
                return;

            var item = listBox1.SelectedItem as PanelTreeNodeHelper;
            if (item != null)
            {
                // Setting tv.SelectedNode below fires tv_AfterSelect, which loads the kind
                // controls for this panel.
                TreeNode tn = item.TreeNode;
                tv_eom.CollapseAll();
                tv.SelectedNode = tn;
                
                TreeNode eomNode = null;
                foreach (TreeNode keyNode in tree_pair.Keys)
                {
                    if (tree_pair[keyNode] == tn)
                    {
                        eomNode = keyNode;
                        break;
                    }
                }
                if (eomNode != null)
                {
                    tv_eom.SelectedNode = eomNode;
                    tv_eom.SelectedNode.EnsureVisible();
                    tv_eom.Select();
                    tv_eom.SelectedNode.Expand();
                }
            }
        }

        /// <summary>
        /// Selects in Revit the element of the simplified tree's node, and zooms to the element of
        /// tv's current node. tv_eom_AfterSelect sets that node to the paired node itself or its
        /// parent.
        /// </summary>
        private void showToolStripMenuItem_Click(object sender, EventArgs e)
        {
            if (_uidoc == null)
                return;
            if (tv_eom.SelectedNode != null && tv_eom.SelectedNode.Tag is Element) {
                Element ee = tv_eom.SelectedNode.Tag as Element;
                ICollection<ElementId> selectedElements = new List<ElementId>();
                selectedElements.Add(ee.Id);
                _uidoc.Selection.SetElementIds(selectedElements);
                _uidoc.ShowElements(tv.SelectedNode.Tag as Element);
            }
        }

        /// <summary>
        /// Clears all three selections first, so a null tv_eom selection afterwards means the model
        /// element was not found. The first id of the Revit selection is searched in every tv root.
        /// </summary>
        private void toolStripButton1_Click(object sender, EventArgs e)
        {
            tv_eom.SelectedNode = null;
            tv.SelectedNode = null;
            listBox1.SelectedItem = null;

            ICollection<ElementId> selectedIds = null;

            if (_uidoc != null)
            {
                selectedIds = _uidoc.Selection.GetElementIds();
                if (selectedIds != null && selectedIds.Count > 0)
                {
                    ElementId elementId = selectedIds.ToArray()[0];
                    Element el = _doc.GetElement(elementId);
                    if(el != null)
                        foreach (TreeNode _n in tv.Nodes)
                        {
                            findElement(_n, el);
                        }
                }
            }

            // Also reached when _uidoc is null, because selectedIds then stays null.
            if (selectedIds == null ||selectedIds.Count == 0)
            {
                MessageBox.Show("Please select an element in the model first!", "Message",
                    MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }

            if(tv_eom.SelectedNode == null)
            {
                MessageBox.Show("Not found! Please refresh the network and "
                    + "ensure the element is powered and linked to a panel", "Message",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            // The found node is scrolled into view, focused and expanded.
            tv_eom.SelectedNode.EnsureVisible();
            tv_eom.Select();
            tv_eom.SelectedNode.Expand();
        }

        /// <summary>
        /// Depth-first search by element id. On a match, tv selects the node and tv_eom selects its
        /// copy. A load whose copy was dropped during simplification falls back to a sibling's copy
        /// under the grandparent panel's copy, or to that panel copy itself. Children of a matched
        /// node are not searched, but other branches are, so a later match replaces the selection.
        /// </summary>
        private void findElement(TreeNode p, Element el)
        {
            if ((p.Tag as Element).Id.ToString() == el.Id.ToString())
            {
                tv.SelectedNode = p;
                bool found = false;
                foreach (TreeNode keyNode in tree_pair.Keys)
                {
                    if (tree_pair[keyNode] == p)
                    {
                        tv_eom.SelectedNode = keyNode;
                        found = true;
                        break;
                    }
                }
                if (!found && (p.Parent != null && p.Parent.Parent != null))
                {
                    foreach (TreeNode keyNode in tree_pair.Keys)
                    {
                        if (tree_pair[keyNode] == p.Parent.Parent)
                        {
                            foreach (TreeNode n in keyNode.Nodes)
                            {
                                // Tags are compared by reference. A simplified copy shares the Tag
                                // of the tv node it was made from.
                                foreach (TreeNode n1 in p.Parent.Nodes) { 
                                    if(n.Tag == n1.Tag) {
                                        tv_eom.SelectedNode = n;
                                        found = true;
                                        break;
                                    }                                    
                                }
                                if (found)
                                    break;
                            }
                            if (!found)
                            {
                                tv_eom.SelectedNode = keyNode;
                                found = true;
                                break;
                            }
                        }
                    }
                }
            }
            else
            foreach (TreeNode n in p.Nodes)
                findElement(n, el);
        }

        /// <summary>
        /// Needs a link folder and a tv selection. With nothing selected and a single simplified
        /// root, that root is selected, which through tv_eom_AfterSelect also selects it in tv.
        /// </summary>
        private void toolStripButtonExportSelected_Click(object sender, EventArgs e)
        {
            if (!CheckLinkDir())
                return;

            if(tv.SelectedNode == null && tv_eom.Nodes.Count == 1) {
                tv_eom.SelectedNode = tv_eom.Nodes[0];
            }

            if (tv.SelectedNode == null)
            {
                MessageBox.Show("Please select a panel first!", "Message");
                return;
            }
            // A node whose x carries an rvt_id attribute is replaced by its parent before export.
            // A root with that attribute is refused.
            if ((tv.SelectedNode as RevitLinkOM.elementOM).x.Attribute("rvt_id") != null)
            {
                if (tv.SelectedNode.Parent == null)
                {
                    MessageBox.Show("Please select a panel name node!", "Message");
                    return;
                }
                tv.SelectedNode = tv.SelectedNode.Parent;
            }
            // Exports a one-item list with the flags true, true, false. The multi-export handler
            // passes true as the last flag.
            UtilBrowser.exportLink(
                new List<RevitLinkOM.elementOM>()
                {
                    tv.SelectedNode as RevitLinkOM.elementOM
                }
                , true, true, false);
        }

        /// <summary>
        /// Carries the node being changed and a map from parameter name to the new value as a
        /// string.
        /// </summary>
        public class PropergyChangeEventArgs : EventArgs
        {
            public RevitLinkOM.elementOM _e;
            public Dictionary<string, string> _params;

            public PropergyChangeEventArgs(RevitLinkOM.elementOM e, Dictionary<string, string> parameters)
            {
                _e = e;
                _params = parameters;
            }
        }

        /// <summary>
        /// Builds the parameter values for the node selected in tv and raises PropergyChange with
        /// them. Source nodes get the source kind and the supplied flag. Other nodes get EOM_Kind
        /// as "db:kind", where db is "0" when IsDB and "1" otherwise; for example, a board with
        /// index 2 gives "0:2". ATS parameters are added by setATSParams. The Apply button turns
        /// black after a save, but stays red when the busbar check refuses.
        /// </summary>
        public void SaveKindParameter()
        {
            if (tv.SelectedNode == null)
            {
               return;
            }
            string _db = "0";
            string _kind = "0";
            // A combo with no selection (index -1) keeps the kind "0".
            if(comboBox1.SelectedIndex >= 0)
                _kind = comboBox1.SelectedIndex.ToString();
            if (IsDB)
                _db = "0";
            else
                _db = "1";
            RevitLinkOM.elementOM el = tv.SelectedNode as RevitLinkOM.elementOM;
            
            if (el.isSourceNode())
            {
                string param_ats = null;
                bool _supply = checkBoxIsSupply.Checked;
                int _kind0 = comboBox1.SelectedIndex;
                // A source that is not a supply gets kind 0 and "0:0", which makes setATSParams
                // read the ATS combo.
                if (_supply == false)
                {
                    _kind0 = 0;
                    param_ats = "0:0";
                }
                var parameters = new Dictionary<string, string>();
                parameters.Add("EOM_Kind_Source_EQ", _kind0.ToString());
                // bool.ToString, so the stored value is "True" or "False".
                parameters.Add("EOM_supplied_by_source_EQ", _supply.ToString());
                
                setATSParams(el,param_ats, parameters);
                PropergyChangeEventArgs e1 = new PropergyChangeEventArgs(el, parameters);
                OnPropergyChange(e1);
            }
            else
            {
                // Index 7 on a board needs a feeding node with kind "0:6" or "0:7". That node is
                // two levels up, past the circuit node.
                if (_db == "0" && comboBox1.SelectedIndex == 7)
                {
                    bool ok = false;
                    if (el.Parent != null && el.Parent.Parent != null)
                    {
                        var n = el.Parent.Parent as RevitLinkOM.elementOM;
                        if (n._revit != null)
                        {
                            if (n._EOM_Kind == "0:6" || n._EOM_Kind == "0:7")
                                ok = true;
                        }
                    }

                    if (!ok)
                    {
                        MessageBox.Show("Action not allowed.\nBusbar section must be supplied only by a Busbar system or a Busbar section", "Not allowed", MessageBoxButtons.OK, MessageBoxIcon.Error);
                        return;
                    }
                }

                string param_kind = _db + ":" + _kind;
                var parameters = new Dictionary<string, string>();
                parameters.Add("EOM_Kind", param_kind);

                setATSParams(el, param_kind, parameters);

                PropergyChangeEventArgs e1 = new PropergyChangeEventArgs(el, parameters);

                

                OnPropergyChange(e1);
            }
            buttonSetParameters.ForeColor = System.Drawing.Color.Black;
        }

        /// <summary>
        /// The key is EOM_ATS_EQ for nodes without a _revit element and EOM_ATS otherwise. Only
        /// kinds "0:2" and "0:0" read the ATS combo; every other kind stores an empty value. On a
        /// refusal it shows a warning and returns without the key, and the caller still raises the
        /// event.
        /// </summary>
        private void setATSParams(RevitLinkOM.elementOM eom, string kind_param, Dictionary<string, string> parameters)
        {
            string el_param = eom._revit == null ? "EOM_ATS_EQ" : "EOM_ATS";

            RevitLinkOM.elementOM atsEl = null;
            if (kind_param == "0:2" || kind_param == "0:0")
            {
                // The "N/A" entry is a string, so this cast gives null and the value stored is
                // empty.
                RevitLinkOM.elementOM item = comboBoxATS.SelectedItem as RevitLinkOM.elementOM;
                if (item != null)
                {
                     // A panel without a parent node stores its own family instance id. A panel
                     // with a parent stores the parent's _revit id.
                     atsEl = item.Parent as RevitLinkOM.elementOM;
                    if (atsEl == null)
                    {
                        if (item.Tag is FamilyInstance)
                        {
                            parameters.Add(el_param, (item.Tag as FamilyInstance).Id.ToString());
                        }
                        else if (item == null || item._revit == null) {
                            MessageBox.Show("Action denied. Please make sure you have selected a panel.", "Message",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            return;
                        }
                        else
                        {
                            parameters.Add(el_param, item._revit.Id.ToString());
                        }
                    }
                    else if (atsEl._revit != null)
                    {
                        // An ATS may not point at the node's own element. That case is refused
                        // with a warning.
                        if (eom._revit != atsEl._revit)
                        {
                            parameters.Add(el_param, atsEl._revit.Id.ToString());
                        } else {
                            MessageBox.Show("Action denied. Please select another panel!", "Message",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning);
                            return;
                        }
                    }
                }
                else
                {
                    parameters.Add(el_param,"");
                }
            }
            else
            {
                parameters.Add(el_param, "");
            }
        }

        private void setATSVisible()
        {
            // The ATS row is shown only for boards whose selected kind text is "ATS" or "Board".
            panelATS.Visible = (IsDB && (comboBox1.SelectedItem != null && (comboBox1.SelectedItem.ToString() == "ATS" || comboBox1.SelectedItem.ToString() == "Board")));
        }

        private void button2_Click(object sender, EventArgs e)
        {
            SaveKindParameter();
        }

        /// <summary>
        /// True when the selected node, or for a plain node its parent, has an EOM kind whose first
        /// field is "0". It chooses the boards list and the "0" prefix in SaveKindParameter.
        /// </summary>
        bool IsDB = false;
        /// <summary>
        /// Blocks checkBoxIsSupply_CheckedChanged from rebuilding the kind list while the list or
        /// the checkbox is being set in code.
        /// </summary>
        private bool under_list = false;

        /// <summary>
        /// Chooses the kind list, in order: sources when the supply box is shown and checked,
        /// boards when IsDB, final circuits otherwise. It then restores the stored kind. A shown
        /// but unchecked supply box forces board mode at index 0, and a non-empty list always ends
        /// with a selection.
        /// </summary>
        private void setKindList()
        {
            under_list = true;
            comboBox1.Items.Clear();
            string[] list =null;
            if(checkBoxIsSupply.Visible && checkBoxIsSupply.Checked == true)
                list = RevitLinkOM.elementOM.sources;
            else
                if (IsDB)
                {
                    list = RevitLinkOM.elementOM.boards;
                }
                else
                {
                    list = RevitLinkOM.elementOM.finalCircuits;
                }

            foreach (var item in list)
            {
                comboBox1.Items.Add(item);
            }
            setSelectedKind();

            if(checkBoxIsSupply.Visible && checkBoxIsSupply.Checked == false)
            {
                IsDB = true;
                comboBox1.SelectedIndex = 0;
            }

            if (comboBox1.SelectedIndex < 0 && comboBox1.Items.Count > 0)
                comboBox1.SelectedIndex = 0;
            under_list = false;
        }

        private void setSelectedKind()
        {
            // Resets the ATS choice to "N/A" before any stored value is matched.
            comboBoxATS.SelectedIndex = 0;
            if (tv.SelectedNode != null)
            {

                RevitLinkOM.elementOM node = tv.SelectedNode as RevitLinkOM.elementOM;
                // For a supply source, _EOM_Kind_Source "1" selects index 1, and any other value
                // selects 0.
                if ((tv.SelectedNode as RevitLinkOM.elementOM).isSourceNode() && node.IsSupply())
                {
                    if (node._EOM_Kind_Source == "1")
                    {
                        comboBox1.SelectedIndex = 1;
                    }
                    else
                    {
                        comboBox1.SelectedIndex = 0;
                    }

                    
                    return;
                }

                string param = node._EOM_Kind;
                if (param != null)
                {
                    // The second field of the kind is the index. For example, "0:3" selects index
                    // 3 when the list has at least four items. A single field, a value out of
                    // range, or a field that does not parse falls back to 0.
                    string[] split = param.Split(':');
                    if (split.Length > 1)
                    {
                        try
                        {
                            int ind = int.Parse(split[1]);

                            if (ind <= (comboBox1.Items.Count - 1))
                                comboBox1.SelectedIndex = ind;
                            else
                                comboBox1.SelectedIndex = 0;
                        }
                        catch (Exception e)
                        {
                            comboBox1.SelectedIndex = 0;
                        }                        
                    }
                    else
                        comboBox1.SelectedIndex = 0;
                }
                else
                    comboBox1.SelectedIndex = 0;

                // The stored ATS id is matched the way setATSParams writes it: against an item's
                // parent _revit id, or against its own family instance id.
                string eom_ATS = node._EOM_ATS;
                if (eom_ATS != null)
                {
                    foreach (var item in comboBoxATS.Items)
                    {
                        try
                        {
                            if (item is RevitLinkOM.elementOM && (item as RevitLinkOM.elementOM).Parent != null && (item as RevitLinkOM.elementOM).Parent is RevitLinkOM.elementOM && ((item as RevitLinkOM.elementOM).Parent as RevitLinkOM.elementOM)._revit != null
                                    && ((item as RevitLinkOM.elementOM).Parent as RevitLinkOM.elementOM)._revit.Id.ToString() == eom_ATS)
                            {
                                comboBoxATS.SelectedItem = item;
                                break;
                            } else if (item is RevitLinkOM.elementOM && (item as RevitLinkOM.elementOM).Tag is FamilyInstance && ((item as RevitLinkOM.elementOM).Tag as FamilyInstance).Id.ToString() == eom_ATS)
                            {
                                comboBoxATS.SelectedItem = item;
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
        /// A red Apply button marks unsaved changes, and tv_BeforeSelect reads that color. Changes
        /// made by tree selection or a rebuild do not count.
        /// </summary>
        private void setNeedsSave() {
            if(!_under_tree_select && !_under_net_refresh)
                buttonSetParameters.ForeColor = System.Drawing.Color.Red;
        }

        private void checkBoxIsSupply_CheckedChanged(object sender, EventArgs e)
        {
            setNeedsSave();
            // The kind list is usable only while the node is marked as a supply.
            comboBox1.Enabled = checkBoxIsSupply.Checked;
            
            if (under_list)
                return;
            setKindList();
        }

        /// <summary>
        /// True while tv_AfterSelect sets the controls, so the change handlers it triggers do not
        /// mark unsaved changes.
        /// </summary>
        private bool _under_tree_select = false;

        /// <summary>
        /// Sets IsDB, the supply checkbox and the enabled state for the new tv node, then rebuilds
        /// the kind list once. A node with _revit uses its own EOM kind; a non-source node without
        /// one uses its parent's. Source nodes show the supply box, checked when IsSupply is true,
        /// and otherwise switch to board mode. For example, a node with kind "0:4" gets the boards
        /// list at index 4.
        /// </summary>
        private void tv_AfterSelect(object sender, TreeViewEventArgs e)
        {
            _under_tree_select = true;
            groupBoxEOMKind.Enabled = false;
            if (tv.SelectedNode == null)
                return;
            
            bool db = false;
            IsDB = false;
            comboBox1.Enabled = false;
            buttonSetParameters.Enabled = false;

            RevitLinkOM.elementOM selected_node = tv.SelectedNode as RevitLinkOM.elementOM;
            if (selected_node._revit != null)
            {
                groupBoxEOMKind.Enabled = true;
                comboBox1.Enabled = true;
                buttonSetParameters.Enabled = true;
                string param = selected_node._EOM_Kind;
                if (param != null)
                {
                    string[] split = param.Split(':');
                    if (split.Length > 1 && split[0] == "0")
                    {
                        db = true;
                    }
                }
            }
            else
            {
                if (!(tv.SelectedNode as RevitLinkOM.elementOM).isSourceNode() && tv.SelectedNode.Parent != null
                    && (tv.SelectedNode.Parent as RevitLinkOM.elementOM)._revit != null)
                {
                    string param = (tv.SelectedNode.Parent as RevitLinkOM.elementOM)._EOM_Kind;
                    if (param != null)
                    {
                        string[] split = param.Split(':');
                        if (split.Length > 1 && split[0] == "0")
                        {
                            db = true;
                        }
                    }
                }
            } 
            
            // Prevents the checkbox changes below from rebuilding the list partway through.
            // setKindList runs once at the end.
            under_list = true;
            checkBoxIsSupply.Checked = false;
            checkBoxIsSupply.Visible = false;
            if ((tv.SelectedNode as RevitLinkOM.elementOM).isPanelNode())
            {
                if ((tv.SelectedNode as RevitLinkOM.elementOM).isSourceNode())
                {
                    groupBoxEOMKind.Enabled = true;
                    buttonSetParameters.Enabled = true;
                    checkBoxIsSupply.Visible = true;
                    if (selected_node.IsSupply())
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
                    IsDB = db;
                    comboBox1.Enabled = true;
                    buttonSetParameters.Enabled = true;

                }
            }
            else
            {
                if(db)
                {
                    IsDB = true;
                    comboBox1.Enabled = true;
                    buttonSetParameters.Enabled = true;
                }
                else
                {
                    IsDB = db;
                    comboBox1.Enabled = true;
                    buttonSetParameters.Enabled = true;
                    if ((tv.SelectedNode as RevitLinkOM.elementOM).isSourceNode())
                    {
                        groupBoxEOMKind.Enabled = true;
                        buttonSetParameters.Enabled = true;
                        checkBoxIsSupply.Visible = true;
                        if (selected_node.IsSupply())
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
            setKindList();
            _under_tree_select = false;
        }

 
        /// <summary>
        /// Copies a tv node into tv_eom and records the pair. The circuit level is dropped: a
        /// node's grandchildren are attached directly to its copy. For example, root R → circuit C1
        /// → loads L1, L2 gives R' → L1', L2'. Under a lower panel P → C2 → L3, L4, where neither
        /// load is a panel, the result is P' → L3' only.
        /// </summary>
        private void Simplify_to_eom(TreeNode from, TreeNode to, bool panel = true)
        {
            TreeNode n = new TreeNode(from.Text);
            tree_pair.Add(n, from);
            
            n.Tag = from.Tag;
            
            if (to == null) {
                tv_eom.Nodes.Add(n);
            } else {
                to.Nodes.Add(n);
            }

            foreach (TreeNode fn in from.Nodes)
            {
                // At the top level every child is treated as a panel. Below that, a circuit
                // with no child flagged _isPanel gives only its first child, so a circuit node
                // shows a single load instead of all of them.
                bool to_panel = true;
                if(to != null && fn.GetType() == typeof(RevitLinkOM.elementOM)) {
                    to_panel = false;
                    foreach (TreeNode c in fn.Nodes)
                        if (c is RevitLinkOM.elementOM && (c as RevitLinkOM.elementOM)._isPanel) to_panel = true;
                }

                {
                    foreach (TreeNode nn in fn.Nodes)
                    {
                        Simplify_to_eom(nn, n, to_panel);
                        if(to_panel == false)
                            break;
                    }
                }
            }
        }

        /// <summary>
        /// Shows the kind group and enables single export only while something is selected. tv then
        /// selects the original of a root node, or the parent (circuit) of any other node's
        /// original. Every tv_eom node has a tree_pair entry from Simplify_to_eom, so the lookup
        /// finds one.
        /// </summary>
        private void tv_eom_AfterSelect(object sender, TreeViewEventArgs e)
        {
            groupBoxEOMKind.Visible = (tv_eom.SelectedNode != null);
            toolStripButtonExportSelected.Enabled = (tv_eom.SelectedNode != null);
            if (tv_eom.SelectedNode != null) {
                RevitLinkOM.elementOM n = tree_pair[tv_eom.SelectedNode] as RevitLinkOM.elementOM;
                if (n.Parent == null)
                    tv.SelectedNode = n;
                else
                    tv.SelectedNode = n.Parent;
                SelectListItemFromTree();
            }
            
            
        }

        /// <summary>
        /// Selects the list entry whose element is the selected node's Tag, or else its parent's
        /// Tag. _skipListTreeSelection keeps the list handler from reacting. Focus goes back to
        /// tv_eom only when an entry was found.
        /// </summary>
        private void SelectListItemFromTree() {
            if (tv_eom.SelectedNode == null)
                return;
            _skipListTreeSelection = true;
            // Reset the selection
            listBox1.SelectedItem = null;
            foreach (var item in listBox1.Items)
            {
                if ((item as PanelTreeNodeHelper).Element == tv_eom.SelectedNode.Tag)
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

            if (listBox1.SelectedItem == null && tv_eom.SelectedNode.Parent != null)
            {
                foreach (var item in listBox1.Items)
                {
                    if ((item as PanelTreeNodeHelper).Element == tv_eom.SelectedNode.Parent.Tag)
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

            if(listBox1.SelectedItem != null)
                tv_eom.Focus();
            _skipListTreeSelection = false;
        }

        /// <summary>
        /// Any kind choice can mark unsaved changes and show or hide the ATS row.
        /// </summary>
        private void comboBox1_SelectedIndexChanged(object sender, EventArgs e)
        {
            setNeedsSave();
            setATSVisible();
        }

        /// <summary>
        /// Filters case-insensitively on each helper's text and ignores changes during Clear or a
        /// rebuild. For example, "db" keeps "DB-01" and "Main db". An empty box restores every
        /// helper.
        /// </summary>
        private void toolStripTextBoxFindPanel_TextChanged(object sender, EventArgs e)
        {
            if(_cleaning || _under_net_refresh)
                return;
            listBox1.BeginUpdate();
            listBox1.Items.Clear();
            if (toolStripTextBoxFindPanel.Text.Length == 0)
            {
                listBox1.Items.AddRange(
                    PanelHelpers.ToArray()
                );
            }
            else
            {
                foreach (var item in PanelHelpers)
                {
                    if (item.ToString().ToLower().Contains(toolStripTextBoxFindPanel.Text.ToLower()))
                        listBox1.Items.Add(item);
                }
            }
            listBox1.EndUpdate();
        }

        private void comboBoxATS_SelectedIndexChanged(object sender, EventArgs e)
        {
            setNeedsSave();
        }

        #region SettingsGui
        private void EOMRevitBrowserWF_Load(object sender, EventArgs e)
        {

        }

        #endregion

        private void checkBoxDetailedView_CheckedChanged(object sender, EventArgs e)
        {
            // tv and tv_eom share the same bounds, so hiding tv_eom shows the full tree below it.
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

            // Same as the link-folder step of CheckLinkDir, but it runs even when a folder is
            // already set.
            SetLinkDir();
        }

        private void tv_BeforeSelect(object sender, TreeViewCancelEventArgs e)
        {
            // Runs before the tv selection moves. OK saves for the node that is still selected.
            // Cancel only drops the red mark. The selection change is not cancelled either way.
            if (!_under_net_refresh && !_cleaning && buttonSetParameters.ForeColor == System.Drawing.Color.Red)
            {
                if(MessageBox.Show("Apply changes?","Message", 
                    MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == DialogResult.OK) {
                    buttonSetParameters.PerformClick();
                }
                else {
                    buttonSetParameters.ForeColor = System.Drawing.Color.Black;
                }
            }
        }

        private void toolStrip3_SizeChanged(object sender, EventArgs e)
        {
            // The text box takes the rest of the strip width, with at least 100 pixels. For
            // example, 431 - 66 - 5 = 360.
            int w = (toolStrip3.Width - toolStripButtonSetLinkDir.Width - 5);
            if(w < 100)
            {
                w = 100;
            }
            toolStripTextBoxLinkDir.Width = w;
        }

        /// <summary>
        /// Lists the simplified roots by text. Each checked index picks the tv root at the same
        /// position, which depends on RefreshNet copying tv roots in order. The chosen panels are
        /// exported together with the last flag set to true.
        /// </summary>
        private void toolStripButtonMultiExport_Click(object sender, EventArgs e)
        {
            MultiExportSelection frm = new MultiExportSelection();
            
            foreach(var item in tv_eom.Nodes) {
                frm.checkedListBox1.Items.Add((item as TreeNode).Text);
            }
            if(frm.ShowDialog() == DialogResult.OK) {
                List<RevitLinkOM.elementOM> l = new List<RevitLinkOM.elementOM>();
                foreach(int i in frm.checkedListBox1.CheckedIndices) {
                    l.Add(tv.Nodes[i] as RevitLinkOM.elementOM);
                }
                UtilBrowser.exportLink(l, true, true,true);
            }
        }
    }
}
