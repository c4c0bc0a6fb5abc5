/*
 * A WinForms user control, registered for COM as an ActiveX control, that pairs a drop-down list
 * of selection entries with a PropertyGrid for editing drawing objects. Assigning SelectedObject
 * unwraps wrapper objects, lists the whole selection, per-type groups and single figures in the
 * combo box, and loads the grid. Picking a combo entry reloads the grid with that subset. Host
 * handlers can cancel object and grid-item changes, and the global property filter events are
 * relayed to this control's own events. After an edit, the edited figures are repainted, undo
 * entries are grouped, and the owning document is redrawn, refreshed or updated according to
 * attributes on the changed property.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using System.Windows.Forms;
using Microsoft.Win32;
using MiviTro.Generics;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;
using MiviTro.Serialize.PropertyDescriptorEvents;
using MiviTro.Professional.Resources;
namespace vdPropertyGrid
{
    /// <summary>
    /// These attributes give the class a fixed class id and ProgId for COM, with IvdPropertyGrid as
    /// the default interface and IvdPropertyGridEvents as the event source. ClassInterfaceType.None
    /// means COM clients see only those declared interfaces.
    /// </summary>
    [Guid("4C3E53E8-3B71-44EB-A4D8-4C9D95A4CB27")]
    [ComDefaultInterfaceAttribute(typeof(IvdPropertyGrid))]
    [ComSourceInterfaces(typeof(IvdPropertyGridEvents))]
    [ClassInterface(ClassInterfaceType.None)]
    [ProgIdAttribute("vdPropertyGrid.6")]
    [ToolboxBitmapAttribute(typeof(toolboximage), "vdPropertyGrid")]    
    [PermissionSet(SecurityAction.Assert, Name = "FullTrust")]    
    [ComVisibleAttribute(true)]
    [UIPermission(System.Security.Permissions.SecurityAction.Assert, Clipboard = UIPermissionClipboard.AllClipboard)]
    [UIPermission(System.Security.Permissions.SecurityAction.Assert, Window = UIPermissionWindow.AllWindows)]
    [SecurityPermission(System.Security.Permissions.SecurityAction.Assert, UnmanagedCode = true)]
    public class vdPropertyGrid : UserControl , IvdPropertyGrid 
    {
        /// <summary>
        /// Set through ReadOnly. It is copied into the shared converter flag only while objects are
        /// being loaded into the grid.
        /// </summary>
        private bool misreadonly = false;
        /// <summary>
        /// True while this code changes the combo's items or index itself, so
        /// SelectedItems_SelectedIndexChanged ignores those changes and does not reload the grid.
        /// </summary>
        private bool mfreezeItemChangeEvent = false;
        /// <summary>
        /// Selection size limit, where 0 means no limit. A selection whose count reaches this value
        /// is shown as a SelCount summary instead of its figures.
        /// </summary>
        private int pMaxSelectedObjDisp = 0;
        /// <summary>
        /// Re-entrancy guard: pg_SelectedGridItemChanged sets the grid item back, and that raises
        /// the same event again.
        /// </summary>
        private bool isInsideGridItemChangedEvent = false;
        #region NotifyPropertyChanged STUFF
        /// <summary>
        /// Raised after every grid edit with the changed property's name. The ref object argument
        /// is always passed in as null.
        /// </summary>
        public event PropertyValueChangedDelegate PropertyValueChanged;
        /// <summary>
        /// This event and FilterReadOnlyProperty are relayed from the global static events that the
        /// constructor subscribes to.
        /// </summary>
        public event FilterVisibilityPropertyDelegate FilterVisibilityProperty;
        public event FilterReadOnlyPropertyDelegate FilterReadOnlyProperty;
        /// <summary>
        /// Handlers receive the old and new component type names and property names, with empty
        /// strings where there is no item or descriptor. Setting the ref flag cancels the change
        /// and puts the old item back.
        /// </summary>
        public event SelectedGridItemChangedDelegate SelectedGridItemChanged;
        /// <summary>
        /// Raised both for SelectedObject assignments and for picks in the combo box. A handler can
        /// cancel the new object through the ref flag.
        /// </summary>
        public event SelectedObjectChangeDelegate SelectedObjectChange;
        #endregion NotifyPropertyChanged STUFF
     

        public vdPropertyGrid()
        {
            // This is a static setting, so it turns off cross-thread checks for every control in
            // the process, not just this one.
            Control.CheckForIllegalCrossThreadCalls = false;
            // The call is required
            InitializeComponent();

            // Replaces the 12-point font that InitializeComponent sets.
            this.pg.Font = new Font("Tahoma", 8);
            
            // These are static events, so they would keep this control referenced. Dispose removes
            // both subscriptions.
            GlobalPropertyDescriptorEvents.FilterReadOnlyProperty += new FilterReadOnlyPropertyDelegate(GlobalPropertyDescriptorEvents_FilterReadOnlyProperty);
            GlobalPropertyDescriptorEvents.FilterVisibilityProperty += new FilterVisibilityPropertyDelegate(GlobalPropertyDescriptorEvents_FilterVisibilityProperty);
        }

        /// <summary>
        /// Returns true to let the change through. It also returns true when global grid events are
        /// frozen or no handler is attached, and returns false only when a handler sets
        /// CancelEvent.
        /// </summary>
        bool IsValidSelectedGridItemChanged( SelectedGridItemChangedEventArgs args)
        {
            if (GlobalizedDictionary.FreezeGridEvents)
                return true;
            bool CancelEvent = false;
            if (SelectedGridItemChanged != null)

                this.SelectedGridItemChanged(args.OldSelection == null || args.OldSelection.PropertyDescriptor == null ? "" : args.OldSelection.PropertyDescriptor.ComponentType.Name,
                                            args.OldSelection == null || args.OldSelection.PropertyDescriptor == null ? "" : args.OldSelection.PropertyDescriptor.Name,
                                            args.NewSelection == null || args.NewSelection.PropertyDescriptor == null ? "" : args.NewSelection.PropertyDescriptor.ComponentType.Name,
                                            args.NewSelection == null || args.NewSelection.PropertyDescriptor == null ? "" : args.NewSelection.PropertyDescriptor.Name,
                                            ref CancelEvent);


            if (CancelEvent)
                return false;

            return true;
        }

        /// <summary>
        /// Same rule as for grid items: frozen events or no handler let the new object through, and
        /// only a handler that sets CancelEvent blocks it.
        /// </summary>
        bool IsValidSelectedObjectChange(object newObject)
        {
            if (GlobalizedDictionary.FreezeGridEvents)
                return true;
            bool CancelEvent = false;
            if (SelectedObjectChange != null)
                this.SelectedObjectChange(newObject, ref CancelEvent);

            if (CancelEvent)
                return false;

            return true;
        }

        /// <summary>
        /// With no handler attached, isvisible keeps the value it arrived with.
        /// </summary>
        void GlobalPropertyDescriptorEvents_FilterVisibilityProperty(string ComponentTypeName, string PropertyName, ref bool isvisible)
        {
            if (FilterVisibilityProperty != null)
                FilterVisibilityProperty(ComponentTypeName, PropertyName, ref isvisible);
        }

        /// <summary>
        /// With no handler attached, isreadonly keeps the value it arrived with.
        /// </summary>
        void GlobalPropertyDescriptorEvents_FilterReadOnlyProperty(string ComponentTypeName, string PropertyName, ref bool isreadonly)
        {
            if (FilterReadOnlyProperty != null)
                FilterReadOnlyProperty(ComponentTypeName, PropertyName, ref isreadonly);
        }

        /// <summary>
        /// Keeps the grid directly below the combo, at full width and the remaining height. For
        /// example, with a control 315 pixels high and a combo at the top 21 pixels high, the grid
        /// starts at y=21 and is 294 pixels high.
        /// </summary>
        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            this.pg.Location = new Point(0, this.SelectedItems.Bottom);
            this.pg.Size = new Size(this.Width, this.Height - this.SelectedItems.Height);
        }

        /// <summary>
        /// Goes through the SelectedObject setter, so a cancelling handler or a hidden control
        /// leaves the grid's objects in place. The descriptor update runs in either case.
        /// </summary>
        public void Clear()
        {
            SelectedObject = null;
            GlobalizedDictionary.Dictionary.UpdateGridPropertyDescriptors();
        }

        /// <summary>
        /// Only repaints the grid; it does not reload the selected objects.
        /// </summary>
        public void RefreshGrid()
        {
            pg.Refresh();
        }

        private bool mUseGroupItems = true;
        /// <summary>
        /// True routes vdSelection values through GetSelectionArray4, which lists per-type groups.
        /// False routes them through GetSelectionArray, which gives a flat list.
        /// </summary>
        public bool UseGroupItems
        {
            get { return mUseGroupItems; }
            set 
            {
                mUseGroupItems = value;
            }
        }

        /// <summary>
        /// Exposes the inner grid so a host can configure it directly.
        /// </summary>
        public PropertyGrid Grid
        {
            get
            {
                return pg;
            }
        }

        /// <summary>
        /// Setting the flag repaints the grid. The new value is applied when objects are next
        /// loaded, either by the SelectedObject setter or by a combo pick.
        /// </summary>
        public bool ReadOnly
        {
            get
            {
                return misreadonly;
            }
            set
            {
                misreadonly = value;
                RefreshGrid();
            }
        }

        /// <summary>
        /// Exposed as a font family name. The setter keeps the current point size, so setting
        /// "Arial" on an 8-point grid gives Arial 8.
        /// </summary>
        public string Font
        {

            get
            {
                return this.pg.Font.FontFamily.Name;
            }
            set
            {
                this.pg.Font = new Font(value, this.pg.Font.SizeInPoints);

            }
        }

        /// <summary>
        /// When true, every figure is listed on its own after the groups. When false, only figures
        /// that are alone in their type are listed, in place of their one-item group.
        /// </summary>
        public bool ShowSingleFiguresinComboBox { get;set; } = true;
        private bool mShowSelectedItemComboBox = true;
        /// <summary>
        /// Hiding the combo docks the grid to fill the whole control. Showing it docks the grid to
        /// the bottom, under the top-docked combo.
        /// </summary>
        public bool ShowSelectedItemComboBox
        {
            get
            {
                return mShowSelectedItemComboBox;
            }
            set
            {
                mShowSelectedItemComboBox = value;
                if (value)
                {
                    this.SelectedItems.Visible = true;
                    this.pg.Dock = DockStyle.Bottom;
                }
                else
                {
                    this.SelectedItems.Visible = false;
                    this.pg.Dock = DockStyle.Fill;
                }
            }
        }

        /// <summary>
        /// Flat listing: copies the figures in enumeration order into the result and appends each
        /// one to the combo, after the whole-selection entry the setter already added. Every item
        /// must be a vdFigure, or the foreach cast throws.
        /// </summary>
        private object[] GetSelectionArray(object obj)
        {
            vdSelection sel = obj as vdSelection;
            object[] array = new object[sel.Count];
            int i = 0;
            foreach (vdFigure fig in sel)
            {
                array.SetValue(fig, i);
                this.SelectedItems.Items.Add(fig);
                i++;
            }

            return array;
        }

        /// <summary>
        /// Same grouping as GetSelectionArray4, but keyed by the localized type name from
        /// GlobalizedDictionary.Dictionary. It adds groups straight into the combo instead of
        /// building a separate list.
        /// </summary>
        private object[] GetSelectionArray2(object obj)
        {
            int GroupIndex = 0;
            int OldGroupIndex = 0;
            Dictionary<string, int> iKeyIndex = new Dictionary<string, int>(30);
            vdSelection sel = obj as vdSelection;
            vdArray<vdSelection> groups = new vdArray<vdSelection>();
           
            foreach (vdFigure fig in sel)
            {
                // Figures whose type names localize to the same text share one group.
                string key = GlobalizedDictionary.Dictionary[fig._TypeName]; 
                if (iKeyIndex.ContainsKey(key))
                {
                    OldGroupIndex = iKeyIndex[key];
                    vdSelection groupFig = groups[OldGroupIndex];
                    // IgnoreGroups is on only around AddItem, and no checking is done, so the
                    // figure is added to the group selection as it is.
                    groupFig.IgnoreGroups = true;
                    groupFig.AddItem(fig, false, vdSelection.AddItemCheck.Nochecking);
                    groupFig.IgnoreGroups = false;
                }
                else
                {
                    iKeyIndex.Add(key, GroupIndex);
                    OldGroupIndex = GroupIndex;
                    vdSelection groupFig = new vdSelection();
                    groupFig.Description = "vdSameObjects" + key;
                    groupFig.IgnoreGroups = true;
                    groupFig.AddItem(fig, false, vdSelection.AddItemCheck.Nochecking);
                    groupFig.IgnoreGroups = false;
                    groups.AddItem(groupFig);
                    GroupIndex++;
                }

            }

            // correct the first items
            if (groups.Count > 1)
            {
                foreach (vdSelection groupFig in groups)
                {
                    // if the group has only one element 
                    if (groupFig.Count != 1)
                        SelectedItems.Items.Add(groupFig);
                }
                // Figures that are alone in their type are listed here only when they will not be
                // listed individually below.
                if (!this.ShowSingleFiguresinComboBox)
                {
                    foreach (vdSelection groupFig in groups)
                    {
                        // if the group has only one element 
                        if (groupFig.Count == 1)
                            SelectedItems.Items.Add(groupFig[0]);
                    }
                }

            }// just one shared class && only one selected
            else if(SelectedItems.Items.Count == 1 && SelectedItems.Items[0] is vdSelection)
            {
                // When all figures share one type, the whole-selection entry is relabeled with
                // that type's key instead of adding a duplicate one-group entry.
                vdSelection selection = SelectedItems.Items[0] as vdSelection;
                if(selection != null && selection.Count > 0)
                {
                    string key = GlobalizedDictionary.Dictionary[selection[0]._TypeName];
                    selection.Description = "vdSameObjects" + key;
                    SelectedItems.Items[0] = selection;
                }
            }

            //fill the others
            object[] array = new object[sel.Count];
            int i = 0;
            foreach (vdFigure fig in sel)
            {
                array.SetValue(fig, i);
                if (this.ShowSingleFiguresinComboBox)
                  SelectedItems.Items.Add(fig);
                i++;
            }

            return array;
        }

        /// <summary>
        /// Buckets figures by raw _TypeName in first-seen order, builds the combo list, and swaps
        /// it in at once. The setter must already have added the whole selection as
        /// SelectedItems.Items[0], because the list starts from that entry. For example, 3 lines
        /// and 1 circle with ShowSingleFiguresinComboBox true give [selection, line group, 4
        /// figures]; with it false they give [selection, line group, circle].
        /// </summary>
        private object[] GetSelectionArray4(object obj)
        {
            int GroupIndex = 0;
            int OldGroupIndex = 0;
            Dictionary<string, int> iKeyIndex = new Dictionary<string, int>(30);
            vdSelection sel = obj as vdSelection;
            vdArray<vdSelection> groups = new vdArray<vdSelection>();

            foreach (vdFigure fig in sel)
            {
                // The key here is the raw type name, while the single-type relabel below uses the
                // localized name.
                string key = fig._TypeName;
                if (iKeyIndex.ContainsKey(key))
                {
                    OldGroupIndex = iKeyIndex[key];
                    vdSelection groupFig = groups[OldGroupIndex];
                    groupFig.IgnoreGroups = true;
                    groupFig.AddItem(fig, false, vdSelection.AddItemCheck.Nochecking);
                    groupFig.IgnoreGroups = false;
                }
                else
                {
                    // iKeyIndex maps each key to its position in groups. A new type gets the next
                    // index, and later figures of that type find their group through it.
                    iKeyIndex.Add(key, GroupIndex);
                    OldGroupIndex = GroupIndex;
                    vdSelection groupFig = new vdSelection();
                    // The description marks the group with "vdSameObjects" followed by the type
                    // name.
                    groupFig.Description = "vdSameObjects" + key;
                    groupFig.IgnoreGroups = true;
                    groupFig.AddItem(fig, false, vdSelection.AddItemCheck.Nochecking);
                    groupFig.IgnoreGroups = false;
                    groups.AddItem(groupFig);
                    GroupIndex++;
                }

            }

            // Entries are collected here first so the combo is cleared and refilled only once.
            List<object> cobjects = new List<object>();
            // correct the first items
            if (groups.Count > 1)
            {
                // The whole-selection entry stays first.
                cobjects.Add(SelectedItems.Items[0]);
                foreach (vdSelection groupFig in groups)
                {
                    // if the group has only one element 
                    if (groupFig.Count != 1)
                        cobjects.Add(groupFig);
                }
                if (!this.ShowSingleFiguresinComboBox)
                {
                    foreach (vdSelection groupFig in groups)
                    {
                        // if the group has only one element 
                        if (groupFig.Count == 1)
                            cobjects.Add(groupFig[0]);
                    }
                }

            }// just one shared class && only one selected
            else if (SelectedItems.Items.Count == 1)
            {
                // Covers one shared type or an empty selection, so the whole selection is the only
                // group entry. A non-empty vdSelection is relabeled with its localized type name.
                // An empty one keeps the blank description the setter gave it.
                cobjects.Add(SelectedItems.Items[0]);
                vdSelection selection = SelectedItems.Items[0] as vdSelection;
                if (selection != null && selection.Count > 0)
                {
                    string key = GlobalizedDictionary.Dictionary[selection[0]._TypeName];
                    selection.Description = "vdSameObjects" + key;
                    cobjects[0] = selection;
                }
            }

            //fill the others
            object[] array = new object[sel.Count];
            int i = 0;
            foreach (vdFigure fig in sel)
            {
                // The result keeps every figure even when the combo does not list them.
                array.SetValue(fig, i);
                if (this.ShowSingleFiguresinComboBox)
                    cobjects.Add(fig);
                i++;
            }

            // Clearing and refilling the items can change the selected index, which would
            // otherwise reload the grid through SelectedItems_SelectedIndexChanged. BeginUpdate
            // and EndUpdate suspend redrawing, and the finally block makes sure EndUpdate runs.
            this.mfreezeItemChangeEvent = true;
            this.SelectedItems.BeginUpdate();
            try
            {
                this.SelectedItems.Items.Clear();
                this.SelectedItems.Items.AddRange(cobjects.ToArray());
            }
            finally
            {
                this.SelectedItems.EndUpdate();
            }
            this.mfreezeItemChangeEvent = false;

            return array;
        }

        /// <summary>
        /// The getter returns the grid's SelectedObjects array, not the value that was assigned.
        /// </summary>
        public object SelectedObject
        {
            get
            {
                return pg.SelectedObjects;
            }
            set
            {
                // Cancellation is checked first, so handlers also see assignments that a hidden
                // control then ignores.
                if (!IsValidSelectedObjectChange(value))
                    return;
                // A hidden control ignores the assignment, which keeps the previous objects in the
                // grid and the combo.
                if (!this.Visible)
                    return;
                // Null clears both the grid and the combo. Any exceptions from doing so are
                // swallowed.
                if (value == null)
                {
                    try
                    {
                        pg.SelectedObject = null;
                        SelectedItems.Items.Clear();
                    }
                    catch { }
                    return;
                }
                // This shared static flag is set only while loading and is reset to false at the
                // end, so the ReadOnly value applies to the objects loaded here.
                vdBaseObjectExpandableObjectConverter.IsPropertiesReadOnly = this.ReadOnly;
                SelectedItems.Items.Clear();
                object babu = value;
                // A wrapper is replaced by its WrapperObject, which is what gets listed and
                // edited.
                if (babu is IWrapperObjectPtr)
                    babu = (babu as IWrapperObjectPtr).WrapperObject;
                // Clears any label that GetSelectionArray4 gave this selection in an earlier
                // listing.
                if (babu is vdSelection)
                    (babu as vdSelection).Description = "";
                // This entry must sit at index 0 before GetSelectionArray4 runs, because that
                // method reads it back.
                if (babu != null)
                    SelectedItems.Items.Add(babu );
                if (babu is vdSelection)
                {
                    int total = (babu as vdSelection).Count;
                    // With a limit of 100, a selection of 99 figures is loaded, while 100 or 150
                    // figures show a SelCount.
                    if (pMaxSelectedObjDisp == 0 || total < pMaxSelectedObjDisp)
                    {
                        object[] allobjs;
                        if(UseGroupItems)
                            allobjs= GetSelectionArray4(babu);
                        else
                            allobjs = GetSelectionArray(babu);
                        babu = allobjs;
                        pg.SelectedObjects = allobjs;
                    }
                    else
                    {
                        SelCount selcount = new SelCount(total);
                        // The grid then shows only the count placeholder, with no figure
                        // properties.
                        pg.SelectedObject = selcount;
                    }
                }
                else
                {
                    // Any other object is loaded on its own. Exceptions from the grid are
                    // swallowed.
                    try
                    {
                        pg.SelectedObject = babu;
                    }
                    catch { }
                }
                // The freeze keeps the index handler from replacing the objects just loaded.
                // Exactly two entries means the selection plus one other entry, such as a lone
                // figure listed under it, so that second entry is selected; otherwise the first
                // entry is selected.
                mfreezeItemChangeEvent = true;
                if(SelectedItems.Items.Count == 2)
                    this.SelectedItems.SelectedIndex = 1;
                else if (SelectedItems.Items.Count > 0)
                    this.SelectedItems.SelectedIndex = 0;
                mfreezeItemChangeEvent = false;
                vdBaseObjectExpandableObjectConverter.IsPropertiesReadOnly = false;

            }
        }

        /// <summary>
        /// Loads the grid from a combo pick. vdSelection entries, meaning the whole selection or a
        /// type group, are expanded into figure arrays so the grid edits them together; other
        /// entries are loaded alone. If a handler cancels, the combo shows the new pick while the
        /// grid keeps its previous objects.
        /// </summary>
        private void SelectedItems_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (mfreezeItemChangeEvent)
                return;
            if (!IsValidSelectedObjectChange(this.SelectedItems.SelectedItem))
                return;
            object selectedItem = this.SelectedItems.SelectedItem;
            vdBaseObjectExpandableObjectConverter.IsPropertiesReadOnly = this.ReadOnly;
            if (selectedItem is vdSelection)
            {
                vdSelection sel = selectedItem as vdSelection;
                object[] array = new object[sel.Count];
                int i = 0;
                foreach (vdFigure fig in sel)
                {
                    array.SetValue(fig, i);
                    i++;
                }
                pg.SelectedObjects = array;
            }
            else
            {
                try
                {
                    pg.SelectedObject = selectedItem;
                }
                catch { }
            }
            vdBaseObjectExpandableObjectConverter.IsPropertiesReadOnly = false;
        }
        
        /// <summary>
        /// Gets or sets maximum number of objects is displayed in the group. 
        /// </summary>
        /// <value>The max selected obj disp.</value>
        public int MaxSelectedObjectDisplay
        {
            get
            {
                return pMaxSelectedObjDisp;
            }
            // Stores the limit and repaints. The limit takes effect on the next SelectedObject
            // assignment.
            set
            {
                pMaxSelectedObjDisp = value;
                RefreshGrid();
            }
        }


        #region COM REGISTRATION STUFF
        /// <summary>
        /// Runs when the assembly is registered for COM. It adds ActiveX control entries under
        /// HKEY_CLASSES_ROOT\CLSID\{guid}; format "B" puts the GUID in braces.
        /// </summary>
        [ComRegisterFunction()]
        private static void ComRegister(Type t)
        {
            string key = @"CLSID\" + t.GUID.ToString("B");
            using(RegistryKey clkey = Registry.ClassesRoot.OpenSubKey(key, true))
            {
                // An empty Control subkey lists the class as a control for ActiveX containers.
                clkey.CreateSubKey("Control").Close();
                using(RegistryKey misckey = clkey.CreateSubKey("MiscStatus"))
                {
                    // The MiscStatus default value and its subkey "1" are written exactly as
                    // given.
                    misckey.SetValue("", "131473");
                    RegistryKey typekey = misckey.CreateSubKey("1");
                    int status = 131457;//OLEMISC_RECOMPOSEONRESIZE | OLEMISC_INSIDEOUT | OLEMISC_ACTIVATEWHENVISIBLE | OLEMISC_SETCLIENTSITEFIRST;
                    typekey.SetValue("", status, RegistryValueKind.DWord);
                    misckey.Close();
                    typekey.Close();
                }
                using(RegistryKey inproc32 = clkey.CreateSubKey("InprocServer32"))
                {
                    // The in-process server is mscoree.dll in the system directory, the runtime
                    // loader that hosts managed COM classes.
                    inproc32.SetValue("", Environment.SystemDirectory + @"\mscoree.dll");
                    inproc32.Close();

                }
                using (RegistryKey type = clkey.CreateSubKey("TypeLib"))
                {
                    // TypeLib takes the assembly's Guid attribute. If the assembly has no Guid
                    // attribute, the key stays empty.
                    object[] attributes = typeof(vdPropertyGrid).Assembly.GetCustomAttributes(typeof(GuidAttribute), false);
                    if (attributes != null && attributes.Length > 0)
                    {
                        GuidAttribute libAttr = attributes[0] as GuidAttribute;
                        if (libAttr != null)
                            type.SetValue("", libAttr.Value);
                    }

                    // Close the typelib key
                    type.Close();
                }
                using (RegistryKey version = clkey.CreateSubKey("Version"))
                {
                    Version ver = t.Assembly.GetName().Version;
                    string sver = string.Format("{0}.{1}", ver.Major, ver.Minor);
                    version.SetValue("", sver);
                    version.Close();
                }
                using (RegistryKey verind = clkey.CreateSubKey("Implemented Categories"))
                {
                    // Creates three empty category subkeys, named by GUID, under Implemented
                    // Categories.
                    RegistryKey typesapprovedcat = verind.CreateSubKey("{40FC6ED4-2438-11CF-A3DB-080036F12502}");
                    typesapprovedcat.Close();
                    RegistryKey typesSafe4Initialize = verind.CreateSubKey("{7DD95801-9882-11CF-9FA9-00AA006C42C4}");
                    typesSafe4Initialize.Close();
                    RegistryKey typesSafe4Script = verind.CreateSubKey("{7DD95802-9882-11CF-9FA9-00AA006C42C4}");
                    typesSafe4Script.Close();
                    verind.Close();
                }

                clkey.Close();
            }

        }

        /// <summary>
        /// Works in two try blocks. The first deletes each subkey created above and stops at the
        /// first failure, for example when DeleteSubKeyTree throws on a missing subkey. The second
        /// deletes the whole CLSID key regardless, and errors there are ignored.
        /// </summary>
        [ComUnregisterFunction()]
        private static void ComUnregister(Type t)
        {
            string key = @"CLSID\" + t.GUID.ToString("B");
            try
            {
                RegistryKey clkey = Registry.ClassesRoot.OpenSubKey(key, true);
                if (clkey == null) return;
                clkey.DeleteSubKeyTree("Control");
                clkey.DeleteSubKeyTree("MiscStatus");
                clkey.DeleteSubKeyTree("TypeLib");
                clkey.DeleteSubKeyTree("Version");
                clkey.DeleteSubKeyTree("Implemented Categories\\{40FC6ED4-2438-11CF-A3DB-080036F12502}");
                clkey.DeleteSubKeyTree("Implemented Categories\\{7DD95801-9882-11CF-9FA9-00AA006C42C4}");
                clkey.DeleteSubKeyTree("Implemented Categories\\{7DD95802-9882-11CF-9FA9-00AA006C42C4}");
                clkey.Close();
            }
            catch { }

            try
            {
                Registry.ClassesRoot.DeleteSubKeyTree(key);
            }
            catch { }
        }

        #endregion COM REGISTRATION STUFF

        /// <summary>
        /// Each edited figure is invalidated, updated and invalidated again. Then undo entries are
        /// grouped and the host is notified. Finally, only the first of the Redraw, Refresh and
        /// Regen attributes found on the property acts on the first selected object's document;
        /// nothing happens if that object is not a vdBaseObject or has no Document.
        /// </summary>
        private void pg_PropertyValueChanged(object s, PropertyValueChangedEventArgs e)
        {
            foreach (object obj in pg.SelectedObjects)
            {
                vdFigure fig = obj as vdFigure;
                if (fig != null)
                {
                    fig.Invalidate();
                    fig.Update();
                    fig.Invalidate();
                }
            }

            if (this.pg.SelectedObjects.Length > 1)
            {
                // When several objects are edited, the first one's undo history is grouped by
                // their count, so 5 edited lines call MakeGroup(5).
                var firstUndoStreamObject = pg.SelectedObjects[0] as MiviTro.Professional.UndoRedo.ISupportUndoStream;
                if(firstUndoStreamObject != null && firstUndoStreamObject.UndoHistory != null)
                {
                    firstUndoStreamObject.UndoHistory.MakeGroup(this.pg.SelectedObjects.Length);
                }
            }

            object obj1 = null;

            // Exceptions from host handlers are swallowed so they cannot stop the document update
            // below.
            if (PropertyValueChanged != null)
            {
                try
                {
                    //this allows any notification from a COM environement such as VBA 
                    PropertyValueChanged(e.ChangedItem.PropertyDescriptor.Name, ref obj1);
                }
                catch
                {
                }
            }

            if (e.ChangedItem.PropertyDescriptor.Attributes.Contains(new NeedRedrawAttribute()))
            {
                vdBaseObject entity = null;
                if (pg.SelectedObjects[0] != null)
                {
                    entity = pg.SelectedObjects[0] as vdBaseObject;
                }
                if (entity != null && entity.Document != null)
                {
                    entity.Document.Redraw(false);
                    return;
                }
            }
            else if (e.ChangedItem.PropertyDescriptor.Attributes.Contains(new NeedRefreshAttribute()))
            {
                vdBaseObject entity = null;
                if (pg.SelectedObjects[0] != null)
                {
                    entity = pg.SelectedObjects[0] as vdBaseObject;
                }
                if (entity != null && entity.Document != null)
                {
                    entity.Document.ActiveLayOut.RefreshGraphicsControl(null);
                    return;
                }
            }
            else if (e.ChangedItem.PropertyDescriptor.Attributes.Contains(new NeedRegenAttribute()))
            {
                vdBaseObject entity = null;
                if (pg.SelectedObjects[0] != null)
                {
                    entity = pg.SelectedObjects[0] as vdBaseObject;
                }
                if (entity != null && entity.Document != null)
                {
                    entity.Document.Update();
                }
            }
        }


        /// <summary>
        /// If the handlers let the change through, nothing else happens. Otherwise the old item is
        /// reselected with the guard set, because that raises this event again. When there is no
        /// old item, the new one stays.
        /// </summary>
        private void pg_SelectedGridItemChanged(object sender, SelectedGridItemChangedEventArgs e)
        {
            if (isInsideGridItemChangedEvent)
                return;
            if (IsValidSelectedGridItemChanged(e))
                return;         

            isInsideGridItemChangedEvent = true;
            if(e.OldSelection != null)
                pg.SelectedGridItem = e.OldSelection;
            isInsideGridItemChangedEvent = false;
        }

        //////////////////////////////////////////////////////////////////////////
        /// COMBO BOX stuff
        //////////////////////////////////////////////////////////////////////////
        private void SelectedItems_DropDown(object sender, EventArgs e)
        {
            // Widens the drop-down to fit the current combo text in the combo's font. Empty text
            // leaves the width unchanged. Only the shown text is measured, so other items may
            // still be wider.
            string longest_str = SelectedItems.Text;
            if (longest_str == "")
                return;
            //find the maximum width in pixels
            Graphics gr = this.SelectedItems.CreateGraphics();
            Font f = this.SelectedItems.Font;
            int max_width = (int)gr.MeasureString(longest_str, f).Width;
            //set the size
            if (max_width > 0)
                SelectedItems.DropDownWidth = max_width;
        }


        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                // Clear and the unsubscribes sit inside a try block so a failure there does not
                // stop the container and base disposal.
                try
                {
                    this.Clear();
                    GlobalPropertyDescriptorEvents.FilterReadOnlyProperty -= new FilterReadOnlyPropertyDelegate(GlobalPropertyDescriptorEvents_FilterReadOnlyProperty);
                    GlobalPropertyDescriptorEvents.FilterVisibilityProperty -= new FilterVisibilityPropertyDelegate(GlobalPropertyDescriptorEvents_FilterVisibilityProperty);
                }
                catch
                {
                }
                if (components != null)
                {
                    components.Dispose();
                    components = null;
                }
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code
        /// <summary>
        /// Lists the whole selection first, followed by type groups and single figures.
        /// </summary>
        private System.Windows.Forms.ComboBox SelectedItems;
        private System.ComponentModel.IContainer components = null;
        /// <summary>
        /// The property grid that shows and edits the chosen objects.
        /// </summary>
        private System.Windows.Forms.PropertyGrid pg;
        
        /// <summary>
        /// Designer layout: the combo is docked to the top as a drop-down list and the grid is
        /// docked to the bottom. This method also wires the combo and grid events.
        /// </summary>
        private void InitializeComponent()
        {
            this.SelectedItems = new System.Windows.Forms.ComboBox();
            this.pg = new System.Windows.Forms.PropertyGrid();
            this.SuspendLayout();
            // 
            // SelectedItems
            // 
            this.SelectedItems.Dock = System.Windows.Forms.DockStyle.Top;
            this.SelectedItems.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.SelectedItems.FormattingEnabled = true;
            this.SelectedItems.Location = new System.Drawing.Point(0, 0);
            this.SelectedItems.Name = "SelectedItems";
            this.SelectedItems.Size = new System.Drawing.Size(304, 21);
            this.SelectedItems.TabIndex = 1;
            this.SelectedItems.DropDown += new System.EventHandler(this.SelectedItems_DropDown);
            this.SelectedItems.SelectedIndexChanged += new System.EventHandler(this.SelectedItems_SelectedIndexChanged);
            // 
            // pg
            // 
            this.pg.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pg.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.pg.Location = new System.Drawing.Point(0, 27);
            this.pg.Name = "pg";
            this.pg.Size = new System.Drawing.Size(304, 288);
            this.pg.TabIndex = 0;
            this.pg.PropertyValueChanged += new System.Windows.Forms.PropertyValueChangedEventHandler(this.pg_PropertyValueChanged);
            this.pg.SelectedGridItemChanged += new System.Windows.Forms.SelectedGridItemChangedEventHandler(this.pg_SelectedGridItemChanged);
            // 
            // vdPropertyGrid
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.SelectedItems);
            this.Controls.Add(this.pg);
            this.Name = "vdPropertyGrid";
            this.Size = new System.Drawing.Size(304, 315);
            this.ResumeLayout(false);

        }
        #endregion

        
    }

    /// <summary>
    /// A placeholder object shown in the grid when a selection reaches MaxSelectedObjectDisplay.
    /// Browsable(false) hides Count, so the grid shows only Entities, which is the same number as
    /// text.
    /// </summary>
    internal class SelCount
    {
        private int count;
        [Browsable(false)]
        public int Count
        {
            get
            {
                return count;
            }
            set
            {
                count = value;
            }
        }
        
        [Browsable(true)]
        public string Entities
        {
            get
            {
                return count.ToString();
            }
        }

        public SelCount(int count1)
        {
            Count = count1;
        }

        /// <summary>
        /// For 150 figures, this gives "Items selected: 150".
        /// </summary>
        public override string ToString()
        {
            return ("Items selected: " + Count.ToString());
        }
    }


}
