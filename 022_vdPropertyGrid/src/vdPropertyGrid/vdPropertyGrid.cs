/*
 * Wraps a Windows Forms PropertyGrid and a drop-down list in a user control that can also be
 * hosted through COM, with its events raised to COM clients through IvdPropertyGridEvents.
 * Assigning SelectedObject fills the drop-down with the assigned object and, for a vdSelection,
 * with its figures or the per-type sub-selections built by GetSelectionArray2, then hands the
 * figures to the grid. Picking another drop-down entry points the grid at that entry through
 * SelectedItems_SelectedIndexChanged. A grid edit updates the edited figures, may group undo
 * entries, and triggers a document redraw or refresh. From construction until Dispose, filter
 * events from a global descriptor event source are passed on to the control's own events.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Security;
using System.Security.Permissions;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.Win32;
using MiviTro.Professional.ControlUtilities;
using MiviTro.Professional.Resources;
using MiviTro.Serialize;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.UndoRedo;
using MiviTro.Generics;
using MiviTro.Professional.XData;

using MiviTro.Professional.Utilities;

namespace vdPropertyGrid
{
    #region Delegates
    /// <summary>
    /// Its signature is also used by the COM event interface, where the old value is marshalled as
    /// a VARIANT.
    /// </summary>
    [ComVisible(false)]
    public delegate void PropertyValueChangedDelegate(String propertyName, [MarshalAs(UnmanagedType.Struct)] ref Object OldValue);
    /// <summary>
    /// A handler can veto a change of the highlighted grid row by setting cancel. Empty strings
    /// stand for a side that has no property descriptor.
    /// </summary>
    [ComVisible(false)]
    public delegate void SelectedGridItemChangedDelegate(String oldComponentTypeName, String oldPropertyName,
        String newComponentTypeName, String newPropertyName, ref Boolean cancel);
    /// <summary>
    /// A handler can veto a new selected object by setting cancel, whether it comes from the
    /// SelectedObject setter or from a pick in the drop-down.
    /// </summary>
    [ComVisible(false)]
    public delegate void SelectedObjectChangeDelegate([MarshalAs(UnmanagedType.IDispatch)] Object newObject, ref Boolean cancel);
    #endregion

    /// <summary>
    /// Interface for vdPropertyGridEvents 
    /// </summary>
    [Guid("C9254727-5116-4D2B-AD1F-632199B65B39")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [ComVisible(true)]
    public interface IvdPropertyGridEvents
    {
        /// <summary>
        /// ComSourceInterfaces on the control names this dispatch interface, so COM clients receive
        /// the control's events of the same names through these dispatch ids.
        /// </summary>
        [DispId(10)]
        void PropertyValueChanged(String propertyName, [MarshalAs(UnmanagedType.Struct)] ref Object OldValue);
        /// <summary>
        /// Handlers can clear isvisible to hide a property. When nothing subscribes, the flag
        /// passes through unchanged.
        /// </summary>
        [DispId(11)]
        void FilterVisibilityProperty(String ComponentTypeName, String PropertyName, ref Boolean isvisible);
        [DispId(12)]
        void FilterReadOnlyProperty(String ComponentTypeName, String PropertyName, ref Boolean isreadonly);
        [DispId(13)]
        void SelectedGridItemChanged(String oldComponentTypeName, String oldPropertyName,
            String newComponentTypeName, String newPropertyName, ref Boolean cancel);
        [DispId(14)]
        void SelectedObjectChange([MarshalAs(UnmanagedType.IDispatch)] Object newObject, ref Boolean cancel);
    }

    /// <summary>
    /// Interface for vdPropertyGrid
    /// </summary>
    [Guid("62629E45-34AC-4F3B-8427-0417B21E058C")]
    [ComVisible(true)]
    public interface IvdPropertyGrid
    {

        /// <summary>
        /// Called when the database has been changed and you need to refresh the grid.
        /// </summary>
        void RefreshGrid();
        /// <summary>
        /// Gets or sets the selected object
        /// </summary>
        Object SelectedObject { get; set; }
        /// <summary>
        /// Clears the control
        /// </summary>
        void Clear();
        /// <summary>
        /// Gets and sets the font of the grid.
        /// </summary>
        string Font { get; set; }
        /// <summary>
        /// Gets or sets wether the grid is ReadOnly or not.
        /// </summary>
        bool ReadOnly { get; set; }
        /// <summary>
        /// Gets or sets wether the grid to group the items in the equal types category or not.
        /// </summary>
        bool UseGroupItems { get; set; }
        /// <summary>
        /// Gets or sets the number of maximum allowable objects to be grouped.
        /// </summary>
        int MaxSelectedObjectDisplay { get; set; }
        /// <summary>
        /// Gets or sets wether the combobox will get the Figures in the combo box.
        /// </summary>
        bool ShowSingleFiguresinComboBox { get; set; }
    }

    /// <summary>
    /// The grid shows this summary object instead of the figures when a selection reaches
    /// MaxSelectedObjectDisplay. Count is marked non-browsable, so the grid lists only Entities.
    /// For a count of 150, ToString gives "Items selected: 150".
    /// </summary>
    internal class SelCount
    {
        private int count = 0;
        [System.ComponentModel.Browsable(false)]
        public int Count
        {
            get { return count; }
            set { count = value; }
        }

        /// <summary>
        /// This is the only browsable property, so it is the single row the grid shows for the
        /// summary.
        /// </summary>
        [System.ComponentModel.Browsable(true)]
        public String Entities
        { get { return count.ToString(); } }

        public SelCount(int count1)
        {
            Count = count1;
        }

        public override string ToString()
        {
            return "Items selected: " + Count.ToString();
        }
    }

    /// <summary>
    /// A PropertyGrid control for the MiviTro environment (.Net Windows Forms).    
    ///  </summary>
    [ComVisible(true)]
    [ProgId("vdPropertyGrid.6")]
    [Guid("4C3E53E8-3B71-44EB-A4D8-4C9D95A4CB27")]
    [ComDefaultInterface(typeof(IvdPropertyGrid))]
    [ComSourceInterfaces(typeof(IvdPropertyGridEvents))]
    [ClassInterface(ClassInterfaceType.None)]
    [ToolboxBitmap(typeof(toolboximage), "vdPropertyGrid")]
    [SecurityPermission(SecurityAction.Assert, UnmanagedCode = true)]
    #region Permissions
    [UIPermission(SecurityAction.Assert, Clipboard = UIPermissionClipboard.AllClipboard)]
    [PermissionSet(SecurityAction.Assert, Name = "FullTrust")]
    [UIPermission(SecurityAction.Assert, Window = UIPermissionWindow.AllWindows)]
    #endregion


    public partial class vdPropertyGrid : System.Windows.Forms.UserControl, IvdPropertyGrid
    {
        #region Events
        /// <summary>
        /// Occurs when a property value changes.
        /// </summary>
        public event PropertyValueChangedDelegate PropertyValueChanged;

        /// <summary>
        /// Occurs when the visibility of a property is being decided.
        /// </summary>
        public event PropertyDescriptorEvents.FilterVisibilityPropertyDelegate FilterVisibilityProperty;
        /// <summary>
        /// Occurs when the read-only state of a property is being decided.
        /// </summary>
        public event PropertyDescriptorEvents.FilterReadOnlyPropertyDelegate FilterReadOnlyProperty;
        /// <summary>
        /// Occurs when a selected grid item changes.
        /// </summary>
        public event SelectedGridItemChangedDelegate SelectedGridItemChanged;

        /// <summary>
        /// Occurs when a selected object changes.
        /// </summary>
        public event SelectedObjectChangeDelegate SelectedObjectChange;
        #endregion

        /// <summary>
        /// Reaches the converter's shared read-only flag only while objects are being handed to the
        /// grid.
        /// </summary>
        bool misreadonly = false;
        /// <summary>
        /// Set while the setter picks the drop-down entry in code, so
        /// SelectedItems_SelectedIndexChanged does not rebuild the grid a second time.
        /// </summary>
        bool mfreezeItemChangeEvent = false;
        private bool mShowSelectedItemComboBox = true;
        private bool mUseGroupItems = true;
        /// <summary>
        /// Zero means no limit. Otherwise a vdSelection with this many figures or more is
        /// summarised by a SelCount.
        /// </summary>
        private int pMaxSelectedObjDisp = 0;
        /// <summary>
        /// When true, every figure of a vdSelection is listed in the drop-down. When false,
        /// GetSelectionArray2 lists only the figures that are the sole member of their type.
        /// </summary>
        public bool ShowSingleFiguresinComboBox { get; set; } = true;
        /// <summary>
        /// Initializes a new instance of the vdPropertyGrid class.
        /// </summary>
        public vdPropertyGrid()
        {
            // Sets the StartUp flag on the Dump class of each library namespace before
            // InitializeComponent creates the child controls.
            MiviTro.Serialize.Dump.StartUp = true;
            MiviTro.Generics.Dump.StartUp = true;
            MiviTro.Geometry.Dump.StartUp = true;
            MiviTro.Render.Dump.StartUp = true;
            MiviTro.Actions.Dump.StartUp = true;
            MiviTro.Professional.Dump.StartUp = true;
            // The property is static, so this turns off the Windows Forms cross-thread check for
            // every control in the process, not just this one.
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = false;
            InitializeComponent();
            // Replaces the 12 point font set in InitializeComponent.
            pg.Font = new Font("Tahoma", 8.0f);
            // Subscribes to a global event source. Dispose removes both handlers; otherwise the
            // global source would keep a reference to this control.
            MiviTro.Serialize.PropertyDescriptorEvents.GlobalPropertyDescriptorEvents.FilterReadOnlyProperty +=
                  new PropertyDescriptorEvents.FilterReadOnlyPropertyDelegate(GlobalPropertyDescriptorEvents_FilterReadOnlyProperty);
            MiviTro.Serialize.PropertyDescriptorEvents.GlobalPropertyDescriptorEvents.FilterVisibilityProperty +=
                  new PropertyDescriptorEvents.FilterVisibilityPropertyDelegate(GlobalPropertyDescriptorEvents_FilterVisibilityProperty);
        }

        /// <summary>
        /// Returns false only when a SelectedGridItemChanged handler sets cancel. While the global
        /// freeze flag is on, no handler is called and the change is accepted. Missing old or new
        /// descriptors are passed as empty strings.
        /// </summary>
        private bool IsValidSelectedGridItemChanged(SelectedGridItemChangedEventArgs args)
        {
            if (GlobalizedDictionary.FreezeGridEvents)
                return true;
            bool cancelWork = false;
            if (SelectedGridItemChanged != null)
            {
                SelectedGridItemChanged(
                (args.OldSelection != null && args.OldSelection.PropertyDescriptor != null) ? args.OldSelection.PropertyDescriptor.ComponentType.Name : "",
                 (args.OldSelection != null && args.OldSelection.PropertyDescriptor != null) ? args.OldSelection.PropertyDescriptor.Name : "",
                 (args.NewSelection != null && args.NewSelection.PropertyDescriptor != null) ? args.NewSelection.PropertyDescriptor.ComponentType.Name : "",
                  (args.NewSelection != null && args.NewSelection.PropertyDescriptor != null) ? args.NewSelection.PropertyDescriptor.Name : "",
                    ref cancelWork);
            }
            if (cancelWork)
                return false;
            return true;
        }

        /// <summary>
        /// Follows the same veto pattern for object changes. It returns true unless a
        /// SelectedObjectChange handler sets cancel, and always returns true while grid events are
        /// frozen.
        /// </summary>
        private bool IsValidSelectedObjectChange(Object newObject)
        {
            if (GlobalizedDictionary.FreezeGridEvents)
                return true;
            bool cancelWork = false;
            if (SelectedObjectChange != null)
            {
                SelectedObjectChange(newObject, ref cancelWork);
            }
            if (cancelWork)
                return false;
            return true;
        }

        /// <summary>
        /// Passes the global filter on to this control's subscribers. With none, isvisible keeps
        /// the value the caller supplied. Every live instance is subscribed, so each one relays the
        /// same call.
        /// </summary>
        void GlobalPropertyDescriptorEvents_FilterVisibilityProperty(string ComponentTypeName, string PropertyName, ref bool isvisible)
        {
            if (FilterVisibilityProperty != null)
                FilterVisibilityProperty(ComponentTypeName, PropertyName, ref isvisible);
        }

        /// <summary>
        /// Same relay for the read-only filter; without subscribers isreadonly is left as given.
        /// </summary>
        void GlobalPropertyDescriptorEvents_FilterReadOnlyProperty(string ComponentTypeName, string PropertyName, ref bool isreadonly)
        {
            if (FilterReadOnlyProperty != null)
                FilterReadOnlyProperty(ComponentTypeName, PropertyName, ref isreadonly);
        }
        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            // Places the grid directly below the drop-down and gives it the full width and the
            // remaining height. For example, a 315 pixel high control with a 21 pixel drop-down
            // gets a 294 pixel grid at y = 21.
            pg.Location = new System.Drawing.Point(0, SelectedItems.Bottom);
            pg.Size = new System.Drawing.Size(this.Width, this.Height - SelectedItems.Height);
        }

        /// <summary>
        /// Clears the control
        /// </summary>
        public void Clear()
        {
            // Goes through the SelectedObject setter, so handlers can veto it and a hidden control
            // keeps its grid. The dictionary's descriptors are updated in every case.
            SelectedObject = null;
            GlobalizedDictionary.Dictionary.UpdateGridPropertyDescriptors();
        }

        /// <summary>
        /// Called when the database has been changed and you need to refresh the grid.
        /// </summary>
        public void RefreshGrid()
        {
            // Only repaints the grid's current objects. It does not rebuild the drop-down or
            // reassign objects.
            pg.Refresh();
        }

        /// <summary>
        /// Gets or sets wether the grid to group the items in the equal types category or not.
        /// </summary>
        public bool UseGroupItems
        {
            get { return mUseGroupItems; }
            set { mUseGroupItems = value; }
        }

        /// <summary>
        /// Gets the grid.
        /// </summary>
        public PropertyGrid Grid
        {
            get { return pg; }
        }
        /// <summary>
        /// Gets or sets wether the grid is ReadOnly or not.
        /// </summary>
        public bool ReadOnly
        {
            get { return misreadonly; }
            set
            {
                // The value reaches the converter's shared read-only flag only when objects are
                // next assigned through SelectedObject or the drop-down.
                misreadonly = value;
                RefreshGrid();
            }
        }


        /// <summary>
        /// Gets and sets the font of the grid.
        /// </summary>
        public string Font
        {
            get { return pg.Font.FontFamily.Name; }
            set
            {
                // Keeps the current point size and changes only the family. For example, Tahoma 8
                // set to Arial gives Arial 8.
                pg.Font = new Font(value, pg.Font.SizeInPoints);
            }
        }

        /// <summary>
        /// Gets or sets wether the combobox will get the items in the combo box.
        /// </summary>
        public bool ShowSelectedItemComboBox
        {
            get { return mShowSelectedItemComboBox; }
            set
            {
                mShowSelectedItemComboBox = value;
                // With the drop-down shown, the grid is docked to the bottom under it. With the
                // drop-down hidden, the grid fills the whole control.
                if (value)
                {
                    SelectedItems.Visible = true;
                    pg.Dock = System.Windows.Forms.DockStyle.Bottom;
                }
                else
                {
                    SelectedItems.Visible = false;
                    pg.Dock = System.Windows.Forms.DockStyle.Fill;
                }
            }
        }

        /// <summary>
        /// Ungrouped path: copies each figure of the vdSelection into the array for the grid and
        /// also lists it in the drop-down. The argument must be a vdSelection.
        /// </summary>
        private object[] GetSelectionArray(Object obj)
        {
            vdSelection sel = (obj as vdSelection);
            Object[] arr = new object[sel.Count];
            int i = 0;
            foreach (vdFigure fig in sel)
            {
                arr.SetValue(fig, i);
                SelectedItems.Items.Add(fig);
                i++;
            }
            return arr;
        }

        /// <summary>
        /// Grouped path: sorts the figures into new vdSelections by translated type name, with
        /// hashtype mapping each name to its index in selarr, and fills the drop-down. For example,
        /// figures of types A, A, B give buckets A (2) and B (1). A is listed as a group. B's lone
        /// figure is listed by the final loop, or by the singles loop when
        /// ShowSingleFiguresinComboBox is false.
        /// </summary>
        private Object[] GetSelectionArray2(Object obj)
        {
            int typeCount = 0;
            Int32 lastindex = 0;
            Dictionary<string, Int32> hashtype = new Dictionary<string, int>(30);
            vdSelection sel = (obj as vdSelection);
            vdArray<vdSelection> selarr = new vdArray<vdSelection>();
            foreach (vdFigure fig in sel)
            {
                // Buckets are keyed by the translated name, so two type names that translate to
                // the same text share a bucket.
                string name = GlobalizedDictionary.Dictionary[fig._TypeName];
                if (hashtype.ContainsKey(name))
                {
                    lastindex = hashtype[name];
                    vdSelection xsl = selarr[lastindex];
                    // IgnoreGroups is on only around AddItem, so the bucket takes the figure
                    // itself with no checking, and the flag is reset afterwards.
                    xsl.IgnoreGroups = true;
                    xsl.AddItem(fig, false, vdSelection.AddItemCheck.Nochecking);
                    xsl.IgnoreGroups = false;
                }
                else
                {
                    hashtype.Add(name, typeCount);
                    lastindex = typeCount;
                    vdSelection xsl1 = new vdSelection();
                    xsl1.Description = "vdSameObjects" + name;
                    xsl1.IgnoreGroups = true;
                    xsl1.AddItem(fig, false, vdSelection.AddItemCheck.Nochecking);
                    xsl1.IgnoreGroups = false;
                    selarr.AddItem(xsl1);
                    typeCount++;
                }
            }
            // Groups are listed only when there are at least two types. With a single type, the
            // group would repeat the whole selection already at index 0.
            if (selarr.Count > 1)
            {
                //single item not allowed
                foreach (vdSelection selt in selarr)
                    if (selt.Count != 1)
                        SelectedItems.Items.Add(selt);
                if (!ShowSingleFiguresinComboBox)
                    foreach (vdSelection selt in selarr)
                        if (selt.Count == 1)
                            SelectedItems.Items.Add(selt[0]);
            }
            else if (SelectedItems.Items.Count == 1)
            {
                // With a single type, the top entry, which is the selection itself, gets the same
                // type-tagged description in place of the empty one set by the setter, and is
                // written back to its slot.
                vdSelection firstSelection = SelectedItems.Items[0] as vdSelection;
                if (firstSelection != null && firstSelection.Count > 0)
                {
                    string name = GlobalizedDictionary.Dictionary[firstSelection[0]._TypeName];
                    firstSelection.Description = "vdSameObjects" + name;
                    SelectedItems.Items[0] = firstSelection;
                }
            }
            // The grid still receives every figure in selection order, whatever was listed in the
            // drop-down. The result is the same flat array as on the ungrouped path.
            object[] arr = new object[sel.Count];
            int i = 0;
            foreach (vdFigure fig in sel)
            {

                arr.SetValue(fig, i);
                if (ShowSingleFiguresinComboBox)
                    SelectedItems.Items.Add(fig);

                i++;
            }
            return arr;
        }
        /// <summary>
        ///   Gets or sets the currect selected object.
        /// </summary>
        public Object SelectedObject
        {
            get
            {
                // Returns the grid's object array, not the assigned value. After a vdSelection is
                // assigned, the getter yields its figures, or a one-element array holding a
                // SelCount.
                return pg.SelectedObjects;
            }
            set
            {
                // The veto is checked first. While the control is hidden, nothing else is done.
                if (!IsValidSelectedObjectChange(value))
                    return;
                if (!this.Visible)
                    return;

                if (value == null)
                {
                    // A null value clears both the grid and the drop-down, and any exception from
                    // the grid is ignored.
                    try
                    {
                        pg.SelectedObject = null;
                        SelectedItems.Items.Clear();
                    }
                    catch { }
                    return;
                }
                // This static flag is shared. It is set to this control's ReadOnly for the
                // assignment below and reset to false at the end of the setter.
                MiviTro.Serialize.vdBaseObjectExpandableObjectConverter.IsPropertiesReadOnly = this.ReadOnly;
                SelectedItems.Items.Clear();
                Object obj = value;
                // COM wrapper objects are unwrapped to the object they carry.
                if (obj is IWrapperObjectPtr)
                    obj = (value as IWrapperObjectPtr).WrapperObject;
                // Clears a description that GetSelectionArray2 may have set during an earlier
                // assignment.
                if (obj is vdSelection)
                    (obj as vdSelection).Description = "";
                // The assigned object always becomes the first drop-down entry.
                if (obj != null)
                    SelectedItems.Items.Add(obj);
                if (obj is vdSelection)
                {
                    int count = (obj as vdSelection).Count;
                    // For example, with a maximum of 100, a selection of 99 figures is shown in
                    // full, while one of 100 is summarised by a SelCount.
                    if (pMaxSelectedObjDisp == 0 || count < pMaxSelectedObjDisp)
                    {
                        Object[] arr;
                        if (UseGroupItems)
                        {
                            arr = GetSelectionArray2(obj);
                        }
                        else arr = GetSelectionArray(obj);
                        obj = arr;
                        pg.SelectedObjects = arr;
                    }
                    else
                    {
                        SelCount cnt = new SelCount(count);
                        pg.SelectedObject = cnt;
                    }
                }
                else
                {
                    try
                    {
                        pg.SelectedObject = obj;
                    }
                    catch { }
                }
                // Picks the entry without rebuilding the grid. Exactly two entries, such as a
                // one-figure selection plus its figure, selects the second entry. Otherwise the
                // first entry, the assigned object, is selected.
                mfreezeItemChangeEvent = true;
                if (SelectedItems.Items.Count == 2)
                    SelectedItems.SelectedIndex = 1;
                else if (SelectedItems.Items.Count > 0)
                    SelectedItems.SelectedIndex = 0;
                mfreezeItemChangeEvent = false;
                MiviTro.Serialize.vdBaseObjectExpandableObjectConverter.IsPropertiesReadOnly = false;
            }
        }

        void SelectedItems_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Skipped while the setter selects an entry. A pick by the user can be vetoed through
            // SelectedObjectChange.
            if (mfreezeItemChangeEvent)
                return;
            if (!IsValidSelectedObjectChange(SelectedItems.SelectedItem))
                return;
            Object selectedItem = SelectedItems.SelectedItem;
            MiviTro.Serialize.vdBaseObjectExpandableObjectConverter.IsPropertiesReadOnly = this.ReadOnly;
            // A group entry is expanded into its figures so the grid edits them together. Any
            // other entry is shown as a single object, and exceptions from the grid are ignored.
            if (selectedItem is vdSelection)
            {
                vdSelection sl = selectedItem as vdSelection;
                Object[] arr = new object[sl.Count];
                int i = 0;
                foreach (vdFigure fig in sl)
                {
                    arr.SetValue(fig, i);
                    i++;
                }
                pg.SelectedObjects = arr;
            }
            else
            {
                try
                {
                    pg.SelectedObject = selectedItem;
                }
                catch { }
            }
            MiviTro.Serialize.vdBaseObjectExpandableObjectConverter.IsPropertiesReadOnly = false;
        }

        /// <summary>
        /// Gets or sets the number of maximum allowable objects to be grouped.
        /// </summary>
        public int MaxSelectedObjectDisplay
        {
            get { return pMaxSelectedObjDisp; }
            set
            {
                // Only stored here. The limit applies the next time SelectedObject is assigned.
                pMaxSelectedObjDisp = value;
                RefreshGrid();
            }
        }

        /// <summary>
        /// Runs during COM registration of the type and adds the ActiveX control entries under
        /// HKEY_CLASSES_ROOT\CLSID\{guid}. The CLSID key must already exist, because OpenSubKey
        /// returns null otherwise.
        /// </summary>
        [ComRegisterFunction()]
        static void ComRegister(Type t)
        {
            // The "B" format writes the GUID in braces, which is the form used for CLSID key
            // names.
            string fixedKeyName = @"CLSID\" + t.GUID.ToString("B");
            using (var regKey = Registry.ClassesRoot.OpenSubKey(fixedKeyName, true))
            {
                regKey.CreateSubKey("Control").Close();
                using (var miscKey = regKey.CreateSubKey("MiscStatus"))
                {
                    miscKey.SetValue("", "131473");
                    var aspect1Key = miscKey.CreateSubKey("1");
                    int aspect1MiscValue = 131457;
                    aspect1Key.SetValue("", aspect1MiscValue, RegistryValueKind.DWord);


                    // Close both, registry key and subkey.
                    miscKey.Close();
                    aspect1Key.Close();
                }

                // Registers mscoree.dll as the in-process server that hosts the CLR.
                using (var inprocKey = regKey.CreateSubKey("InprocServer32"))
                {
                    inprocKey.SetValue("", Environment.SystemDirectory + @"\mscoree.dll");
                    inprocKey.Close();
                }

                using (RegistryKey typeLibKey = regKey.CreateSubKey("TypeLib"))
                {
                    // Links the class to the type library id of its containing assembly.
                    Guid libId = Marshal.GetTypeLibGuidForAssembly(t.Assembly);
                    typeLibKey.SetValue("", libId.ToString("B"));
                    typeLibKey.Close();
                }
                // Keeps track of the control's version
                using (RegistryKey versionKey = regKey.CreateSubKey("Version"))
                {
                    Version ver = t.Assembly.GetName().Version;
                    string verMajorMinor = String.Format("{0}.{1}", ver.Major, ver.Minor);
                    versionKey.SetValue("", verMajorMinor);
                    versionKey.Close();
                }
                // Implemented Categories\ key can have subkeys like:
                //    {40FC6ED4-2438-11CF-A3DB-080036F12502}  for Active X Controls
                //    {7DD95801-9882-11CF-9FA9-00AA006C42C4}  for Safely Scriptable
                //    {7DD95802-9882-11CF-9FA9-00AA006C42C4}  for Safely Initializable
                using (var catKey = regKey.CreateSubKey("Implemented Categories"))
                {
                    catKey.CreateSubKey("{40FC6ED4-2438-11CF-A3DB-080036F12502}").Close();
                    catKey.CreateSubKey("{7DD95801-9882-11CF-9FA9-00AA006C42C4}").Close();
                    catKey.CreateSubKey("{7DD95802-9882-11CF-9FA9-00AA006C42C4}").Close();
                    catKey.Close();
                }
                regKey.Close();
            }

        }

        /// <summary>
        /// Reverses ComRegister and returns quietly when the CLSID key is absent. Any exception
        /// from the deletions is swallowed, which also skips the deletions listed after the one
        /// that failed.
        /// </summary>
        [ComUnregisterFunction()]
        static void ComUnregister(Type t)
        {
            string fixedKeyName = @"CLSID\" + t.GUID.ToString("B");

            try
            {
                using (var regKey = Registry.ClassesRoot.OpenSubKey(fixedKeyName, true))
                {
                    if (regKey == null)
                        return;
                    // Deletes the complete sub key tree if exists
                    regKey.DeleteSubKeyTree("Control");
                    regKey.DeleteSubKeyTree("MiscStatus");
                    regKey.DeleteSubKeyTree("TypeLib");
                    regKey.DeleteSubKeyTree("Version");
                    regKey.DeleteSubKeyTree(@"Implemented Categories\{40FC6ED4-2438-11CF-A3DB-080036F12502}");
                    regKey.DeleteSubKeyTree(@"Implemented Categories\{7DD95801-9882-11CF-9FA9-00AA006C42C4}");
                    regKey.DeleteSubKeyTree(@"Implemented Categories\{7DD95802-9882-11CF-9FA9-00AA006C42C4}");
                    regKey.Close();
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// After a grid edit, updates each edited figure, groups undo entries for multi-object
        /// edits and notifies subscribers. It then asks the document to redraw or refresh its
        /// graphics, depending on the edited property's attributes.
        /// </summary>
        private void pg_PropertyValueChanged(object s, PropertyValueChangedEventArgs e)
        {


            foreach (var obj in pg.SelectedObjects)
            {
                var fig = obj as vdFigure;
                if (fig != null)
                {
                    fig.Invalidate();
                    fig.Update();
                    fig.Invalidate();
                }
            }
            if (pg.SelectedObjects.Length > 1)
            {
                // Only the first object's undo history is asked, with the number of selected
                // objects, to gather the per-object changes into one group.
                ISupportUndoStream su = pg.SelectedObjects[0] as ISupportUndoStream;
                if (su != null)
                    if (su.UndoHistory != null)
                        su.UndoHistory.MakeGroup(pg.SelectedObjects.Length);
            }
            if (PropertyValueChanged != null)
            {
                // The old value is not tracked, so subscribers always receive null by reference.
                // Exceptions thrown by handlers are swallowed.
                Object obj = null;
                try
                {
                    PropertyValueChanged(e.ChangedItem.PropertyDescriptor.Name, ref obj);
                }
                catch
                {
                }
            }
            // NeedRedraw takes precedence: when a property carries both attributes, only the
            // redraw branch runs. In both branches, the first selected object supplies the
            // document.
            if (e.ChangedItem.PropertyDescriptor.Attributes.Contains(new NeedRedrawAttribute()))
            {
                vdBaseObject ve = null;
                if (pg.SelectedObjects[0] != null)
                {
                    ve = pg.SelectedObjects[0] as vdBaseObject;
                }
                if (ve != null)
                {
                    if (ve.Document != null)
                    {
                        ve.Document.Redraw(false);
                    }
                }
            }

            else if (e.ChangedItem.PropertyDescriptor.Attributes.Contains(new NeedRefreshAttribute()))
            {
                vdBaseObject ve = null;
                if (pg.SelectedObjects[0] != null)
                {
                    ve = pg.SelectedObjects[0] as vdBaseObject;
                }
                if (ve != null)
                {
                    if (ve.Document != null)
                    {
                        // Refreshes the active layout's graphics control rather than redrawing the
                        // whole document.
                        ve.Document.ActiveLayOut.RefreshGraphicsControl(null);
                    }
                }
            }
        }

        /// <summary>
        /// Guards against re-entry, since assigning SelectedGridItem below raises
        /// SelectedGridItemChanged again.
        /// </summary>
        bool isInsideGridItemChangedEvent = false;
        private void pg_SelectedGridItemChanged(object sender, SelectedGridItemChangedEventArgs e)
        {
            if (isInsideGridItemChangedEvent)
                return;
            // An accepted change needs nothing more. A vetoed change puts back the previous row,
            // if there was one.
            if (IsValidSelectedGridItemChanged(e))
                return;
            isInsideGridItemChangedEvent = true;
            if (e.OldSelection != null)
                pg.SelectedGridItem = e.OldSelection;
            isInsideGridItemChangedEvent = false;
        }

        private void SelectedItems_DropDown(object sender, EventArgs e)
        {
            // Widens the drop-down list to the measured pixel width of the current entry's text.
            // With empty text, the width is left alone.
            string str = SelectedItems.Text;

            if (str == "")
                return;
            Graphics g = SelectedItems.CreateGraphics();
            Font f = SelectedItems.Font;
            int newWidth = (int)g.MeasureString(str, f).Width;
            if (newWidth > 0)
                SelectedItems.DropDownWidth = newWidth;
        }

        /// <summary>
        /// On the finalizer path only the base class runs. On explicit disposal, the selection is
        /// cleared and the global filter handlers are removed first, with errors ignored, so the
        /// designer components and base disposal still happen.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (!disposing)
            {
                base.Dispose(disposing);
                return;
            }
            try
            {
                Clear();
                MiviTro.Serialize.PropertyDescriptorEvents.GlobalPropertyDescriptorEvents.FilterReadOnlyProperty -=
                    new PropertyDescriptorEvents.FilterReadOnlyPropertyDelegate(GlobalPropertyDescriptorEvents_FilterReadOnlyProperty);
                MiviTro.Serialize.PropertyDescriptorEvents.GlobalPropertyDescriptorEvents.FilterVisibilityProperty -=
                      new PropertyDescriptorEvents.FilterVisibilityPropertyDelegate(GlobalPropertyDescriptorEvents_FilterVisibilityProperty);
            }
            catch
            {
            }

            if (components != null)
            {
                components.Dispose();
                components = null;
            }
            base.Dispose(disposing);
        }






    }



}
