/*
 * Hosts a standard PropertyGrid under a combo box and turns figure selections into the objects the
 * grid edits. Assigning SelectedObject first lets SelectedObjectChange handlers cancel the change.
 * It then fills the combo box with the whole selection, groups of same-type figures and single
 * figures, and passes an object array to the grid. Picking a combo box entry re-targets the grid
 * through the same cancel check. After an edit, figures are updated, undo entries are grouped and
 * the owning document is redrawn, refreshed or regenerated according to attributes on the edited
 * property. Global visibility and read-only filter events are forwarded to this control's own
 * events from construction until disposal.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using Microsoft.Win32;
using System.Reflection;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdConstants;
using MiviTro.Professional.UndoRedo;
using System.Security.Permissions;

namespace vdPropertyGrid
{
    [ToolboxBitmap(typeof(MiviTro.Professional.Resources.toolboximage), "vdPropertyGrid")]
    [
    ComVisible(true),
    Guid("4C3E53E8-3B71-44EB-A4D8-4C9D95A4CB27"),
    ProgId("vdPropertyGrid.6"),
    ClassInterface(ClassInterfaceType.None),
    ComDefaultInterface(typeof(IvdPropertyGrid)),
    ComSourceInterfaces(typeof(IvdPropertyGridEvents))
    ]
    [SecurityPermission(SecurityAction.Assert, Flags = SecurityPermissionFlag.NoFlags, UnmanagedCode = true)]
    [PermissionSet(SecurityAction.Assert, Name = "FullTrust"), UIPermission(SecurityAction.Assert, Clipboard = UIPermissionClipboard.AllClipboard), UIPermission(SecurityAction.Assert, Window = UIPermissionWindow.AllWindows)]
    public class vdPropertyGrid : System.Windows.Forms.UserControl, IvdPropertyGrid
    {
        #region vdPropertyGrid Members
        /// <summary>
        /// Applied only while objects are being loaded into the grid, through the converter's
        /// static read-only flag.
        /// </summary>
        bool misreadonly = false;
        /// <summary>
        /// Set while SelectedObject picks the combo box index, so
        /// SelectedItems_SelectedIndexChanged does not load the grid a second time.
        /// </summary>
        bool mfreezeItemChangeEvent = false;
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.ComboBox SelectedItems;
        private System.Windows.Forms.PropertyGrid pg;
        public event PropertyValueChangedDelegate PropertyValueChanged;
        public event MiviTro.Serialize.PropertyDescriptorEvents.FilterVisibilityPropertyDelegate FilterVisibilityProperty;
        public event MiviTro.Serialize.PropertyDescriptorEvents.FilterReadOnlyPropertyDelegate FilterReadOnlyProperty;
        public event SelectedGridItemChangedDelegate SelectedGridItemChanged;
        public event SelectedObjectChangeDelegate SelectedObjectChange;
        /// <summary>
        /// Gets or Sets whether every single figure of the selection is listed in the combo box.
        /// </summary>
        public bool ShowSingleFiguresinComboBox { get; set; } = true;
        public vdPropertyGrid()
		{
            // The designer builds the controls with a 12 point font, and the next line replaces it
            // with an 8 point one.
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = false;
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
            this.pg.Font = new Font("Tahoma", 8);
            // The control subscribes to the global filter events here and unsubscribes in Dispose;
            // the global source keeps a delegate to this instance until then.
            MiviTro.Serialize.PropertyDescriptorEvents.GlobalPropertyDescriptorEvents.FilterReadOnlyProperty += new MiviTro.Serialize.PropertyDescriptorEvents.FilterReadOnlyPropertyDelegate(GlobalPropertyDescriptorEvents_FilterReadOnlyProperty);
            MiviTro.Serialize.PropertyDescriptorEvents.GlobalPropertyDescriptorEvents.FilterVisibilityProperty += new MiviTro.Serialize.PropertyDescriptorEvents.FilterVisibilityPropertyDelegate(GlobalPropertyDescriptorEvents_FilterVisibilityProperty);
        }

        /// <summary>
        /// Returns false only when a SelectedGridItemChanged handler sets cancel. While
        /// GlobalizedDictionary.FreezeGridEvents is set, the event is not raised and the change is
        /// always accepted.
        /// </summary>
        private bool IsValidSelectedGridItemChanged(SelectedGridItemChangedEventArgs args)
        {
            if (GlobalizedDictionary.FreezeGridEvents)
                return true;
            else
            {
                bool cancel=false;
                if (SelectedGridItemChanged != null)
                {
                    // Passes the component type name and property name of the old and new grid
                    // items. Each is an empty string when that selection or its PropertyDescriptor
                    // is null, for example when a category row is selected.
                    SelectedGridItemChanged(args.OldSelection!=null&&args.OldSelection.PropertyDescriptor!=null?args.OldSelection.PropertyDescriptor.ComponentType.Name:"",
                            args.OldSelection != null && args.OldSelection.PropertyDescriptor != null ? args.OldSelection.PropertyDescriptor.Name : "",
                            args.NewSelection != null && args.NewSelection.PropertyDescriptor != null ? args.NewSelection.PropertyDescriptor.ComponentType.Name : "",
                            args.NewSelection != null && args.NewSelection.PropertyDescriptor != null ? args.NewSelection.PropertyDescriptor.Name : "", ref cancel);
                }
                if (cancel)
                    return false;
                else return true;
            }
        }

        /// <summary>
        /// Same cancel rule as IsValidSelectedGridItemChanged, applied to a new object for the
        /// grid; frozen grid events mean the change is always accepted.
        /// </summary>
        private bool IsValidSelectedObjectChange(object newObject)
        {
            if (GlobalizedDictionary.FreezeGridEvents)
                return true;
            else
            {
                bool cancel = false;
                if (SelectedObjectChange != null)
                {
                    SelectedObjectChange(newObject, ref cancel);
                }
                if (cancel)
                    return false;
                else return true;
            }
        }
        /// <summary>
        /// Relays the global visibility filter to this control's FilterVisibilityProperty handlers.
        /// When no handler is attached, isvisible keeps the value the caller passed in.
        /// </summary>
        private void GlobalPropertyDescriptorEvents_FilterVisibilityProperty(string ComponentTypeName, string PropertyName, ref bool isvisible)
        {
            if (FilterVisibilityProperty != null)
            {
                FilterVisibilityProperty(ComponentTypeName, PropertyName, ref isvisible);
            }
        }
        /// <summary>
        /// Relays the global read-only filter the same way; isreadonly is left as passed when no
        /// handler is attached.
        /// </summary>
        private void GlobalPropertyDescriptorEvents_FilterReadOnlyProperty(string ComponentTypeName, string PropertyName, ref bool isreadonly)
        {
            if (FilterReadOnlyProperty != null)
            {
                FilterReadOnlyProperty(ComponentTypeName, PropertyName, ref isreadonly);
            }
        }
        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            // Puts the grid directly under the combo box and gives it the rest of the height. For
            // example, a 315 pixel control with a 21 pixel combo box gives a grid at y 21 that is
            // 294 pixels high.
            this.pg.Location = new Point(0, this.SelectedItems.Bottom);
            this.pg.Size = new Size(this.Width, this.Height - this.SelectedItems.Height);
        }
        /// <summary>
        ///  Clears all objects and filters of MiviTro.Serialize
        /// </summary>
        public void Clear()
        {
            // Goes through the SelectedObject setter, so a cancelling SelectedObjectChange handler
            // or a hidden control leaves the grid as it is; the descriptor update still runs.
            this.SelectedObject = null;
            GlobalizedDictionary.Dictionary.UpdateGridPropertyDescriptors();
        }
        /// <summary>
        /// Refresh the internal PropertyGrid
        /// </summary>
        public void RefreshGrid()
        {
            this.pg.Refresh();
        }
        /// <summary>
        /// When true, SelectedObject builds the combo box with GetSelectionArray2, which groups
        /// figures by type; when false it uses GetSelectionArray.
        /// </summary>
        bool mUseGroupItems = true;
        /// <summary>
        /// Gets or Sets whether to use group items.
        /// </summary>
        public bool UseGroupItems
        {
            get { return mUseGroupItems; }
            set { mUseGroupItems = value; }
        }
        /// <summary>
        /// Gets the internal PropertyGrid
        /// </summary>
        public System.Windows.Forms.PropertyGrid Grid
        {
            get { return pg; }
        }
        /// <summary>
        /// Gets or Sets Read Only property of the PropertyGrid.
        /// </summary>
        public bool ReadOnly
        {
            get { return this.misreadonly; }
            // Only refreshes the grid. The new value reaches the converter the next time an object
            // is assigned or picked in the combo box.
            set { this.misreadonly = value; this.RefreshGrid(); }
        }
        /// <summary>
        /// Gets or Sets the internal PropertyGrid Font.
        /// </summary>
        public string Font
        {
            get { return this.pg.Font.FontFamily.Name; }
            // Builds a new font from the family name and keeps the current point size.
            set { this.pg.Font = new Font(value, this.pg.Font.SizeInPoints); }
        }
        bool mShowSelectedItemComboBox = true;
        /// <summary>
        /// Gets or Sets whether to show or hide the SelectedItems property.
        /// </summary>
        public bool ShowSelectedItemComboBox
        {
            get { return mShowSelectedItemComboBox; }
            set
            {
                mShowSelectedItemComboBox = value;
                // With the combo box shown, the grid is docked to the bottom and placed under it
                // by OnResize; when hidden, the grid fills the whole control.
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
        /// Used when UseGroupItems is false. It copies each figure of the selection into the array
        /// the grid edits and also lists every figure in the combo box after the whole selection.
        /// The caller only passes vdSelection values.
        /// </summary>
        private object[] GetSelectionArray(object obj)
        {
            vdSelection ss = obj as vdSelection;
            object[] objs = new object[ss.Count];
            int i = 0;
            foreach (vdFigure ent in ss)
            {
                objs.SetValue(ent, i);
                SelectedItems.Items.Add(ent);
                i++;
            }
            return objs;
        }
        /// <summary>
        /// Groups the figures by their localized type name and adds groups and figures to the combo
        /// box, then returns every figure of the selection for the grid. For example, three lines
        /// and one circle with ShowSingleFiguresinComboBox true give the entries: whole selection,
        /// line group, the three lines and the circle.
        /// </summary>
        private object[] GetSelectionArray2(object obj)
        {
            int counter=0;
            int idx=0;
            // Maps each type name to the index of its group in entss, so each type gets exactly
            // one group.
            System.Collections.Generic.Dictionary<string,int> Entss=new System.Collections.Generic.Dictionary<string,int>(30);
            vdSelection ss = obj as vdSelection;
            vdArray<vdSelection> entss = new vdArray<vdSelection>();
            foreach (vdFigure ent in ss)
            {          
                string typename=GlobalizedDictionary.Dictionary[ent._TypeName];
                if (Entss.ContainsKey(typename))
                {
                    idx = Entss[typename];
                    vdSelection sss = entss[idx];
                    // IgnoreGroups is switched on only around AddItem and restored to false
                    // afterwards.
                    sss.IgnoreGroups = true;
                    sss.AddItem(ent, false, vdSelection.AddItemCheck.Nochecking); 
                    sss.IgnoreGroups = false;
                }
                else
                {
                    Entss.Add(typename, counter);
                    idx = counter;
                    vdSelection sss = new vdSelection();
                    // Groups are marked by a "vdSameObjects" prefix followed by the type name.
                    sss.Description = "vdSameObjects" + typename;
                    sss.IgnoreGroups = true;
                    sss.AddItem(ent, false, vdSelection.AddItemCheck.Nochecking);
                    sss.IgnoreGroups = false;
                    entss.AddItem(sss);
                    counter++;
                }    
            }
            // Groups are listed only when the selection holds more than one type. A group of one
            // figure is not listed itself; its figure is added here only when single figures are
            // not listed below anyway.
            if (entss.Count > 1)
            {
                 foreach (vdSelection sel in entss)
                 {
                     if (sel.Count != 1)
                         SelectedItems.Items.Add(sel);
                 }
                 if (!this.ShowSingleFiguresinComboBox)
                 {
                     foreach (vdSelection sel in entss)
                     {
                         if (sel.Count == 1)
                            SelectedItems.Items.Add(sel[0]);
                     }
                 }
            }
            else if (this.SelectedItems.Items.Count == 1)
            {
                // With one type only, the whole selection already in the combo box is relabelled
                // with the same prefix and written back to its slot, in place of adding a group
                // equal to it.
                vdSelection f = SelectedItems.Items[0] as vdSelection;
                if (f != null && f.Count>0)
                {
                    string typename = GlobalizedDictionary.Dictionary[f[0]._TypeName];
                    f.Description =  "vdSameObjects" + typename;
                    SelectedItems.Items[0] = f;
                }
            }

            // The grid always receives every figure, however the combo box was filled.
            object[] objs = new object[ss.Count];
            int i = 0;
            foreach (vdFigure ent in ss)
            {
                objs.SetValue(ent, i);
                if (this.ShowSingleFiguresinComboBox)
                     SelectedItems.Items.Add(ent);
                i++;
            }
            return objs;
        }
        /// <summary>
        /// Gets or Sets the SelectedObject of the PropertyGrid.
        /// </summary>
        public object SelectedObject
        {
            // Returns the grid's current object array rather than the value that was assigned;
            // after a selection is assigned this is the figure array, or a single SelCount.
            get { return pg.SelectedObjects; }
            set
            {
                // The cancel check runs before the visibility check, so handlers are called even
                // when the hidden control then ignores the value.
                if (!IsValidSelectedObjectChange(value))
                    return;
                if (!this.Visible)
                    return;
                if (value == null)
                {
                    // Exceptions from clearing the grid or the combo box are caught and ignored.
                    try
                    {
                        pg.SelectedObject = null;
                        SelectedItems.Items.Clear();
                    }
                    catch
                    {
                    }
                    return;
                }
                // Set only for the time the objects are loaded and reset to false at the end of
                // the setter.
                vdBaseObjectExpandableObjectConverter.IsPropertiesReadOnly = ReadOnly;
                this.SelectedItems.Items.Clear();

                object val = value;
                // A wrapper is replaced by the object it wraps, and that object is what the combo
                // box and grid receive.
                if (val is IWrapperObjectPtr)
                    val = (val as IWrapperObjectPtr).WrapperObject;
                
                if (val is vdSelection)
                {
                    ((val as vdSelection)).Description = "";
                }
                if (val!=null)
                  SelectedItems.Items.Add(val);

                if (val is vdSelection)
                {
                    int sz = (val as vdSelection).Count;
                    // A limit of 0 means no limit. Otherwise a selection of at least that many
                    // figures is not expanded; for example a limit of 100 and 150 figures show one
                    // SelCount reading "Items selected: 150".
                    if (pMaxSelectedObjDisp==0 || sz < pMaxSelectedObjDisp)
                    {
                        object[] sel;
                        if(mUseGroupItems)
                            sel = GetSelectionArray2(val);
                        else
                            sel = GetSelectionArray(val);
                        val = sel;
                        pg.SelectedObjects = sel;
                    }
                    else
                    {
                        SelCount ent = new SelCount((val as vdSelection).Count);
                        pg.SelectedObject = ent;
                    }
                }
                else
                {
                    try
                    {
                        pg.SelectedObject = val;
                        
                    }
                    catch
                    {
                    }
                }
                mfreezeItemChangeEvent = true;
                // Two entries mean the whole selection followed by its only figure, so the figure
                // is chosen; in every other case the first entry stays chosen.
                if (SelectedItems.Items.Count == 2)
                    SelectedItems.SelectedIndex = 1;
                else if (SelectedItems.Items.Count > 0)
                    SelectedItems.SelectedIndex = 0;
                mfreezeItemChangeEvent = false;
                vdBaseObjectExpandableObjectConverter.IsPropertiesReadOnly = false;
            }
        }

        /// <summary>
        /// Loads the grid from the combo box entry the user picks. A group or the whole selection
        /// is copied into an array of figures, any other object is assigned directly, and
        /// exceptions from that assignment are caught and ignored.
        /// </summary>
        private void SelectedItems_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (mfreezeItemChangeEvent)
                return ;
            // A cancelled change leaves the grid as it is, while the combo box keeps showing the
            // entry just picked.
            if (!IsValidSelectedObjectChange(this.SelectedItems.SelectedItem))
                return;
            object val =  this.SelectedItems.SelectedItem;
            vdBaseObjectExpandableObjectConverter.IsPropertiesReadOnly = ReadOnly;
            if (val is vdSelection)
            {
                MiviTro.Professional.vdCollections.vdSelection sel;
                sel = val as MiviTro.Professional.vdCollections.vdSelection;
                object[] objs = new object[sel.Count];
                int i = 0;
                foreach (vdFigure ent in sel)
                {
                    objs.SetValue(ent, i);
                    i++;
                }
                pg.SelectedObjects = objs;
            }
            else
            {
                try
                {
                    pg.SelectedObject = val;
                }
                catch
                {
                }
            }
            vdBaseObjectExpandableObjectConverter.IsPropertiesReadOnly = false;
        }

        #region MaxSelectedObjectDisplay

        /// <summary>
        /// Selection size at which SelectedObject shows a SelCount instead of the figures; 0
        /// disables the limit.
        /// </summary>
        int pMaxSelectedObjDisp = 0;
        /// <summary>
        /// Gets or Sets the maximum selected object display.
        /// </summary>
        public int MaxSelectedObjectDisplay
        {
            get { return pMaxSelectedObjDisp; }
            // Refreshing does not reload the current selection, so a new limit is applied at the
            // next SelectedObject assignment.
            set { pMaxSelectedObjDisp = value; RefreshGrid(); }
        }
        #endregion

        #region IPropertyGridEx
        /// <summary>
        /// Performs class registration needed to activate the control as a COM object.
        /// </summary>
        /// <param name="t"></param>
        [ComRegisterFunction()]
        private static void ComRegister(Type t)
        {
            // The key name is the class GUID in braces under CLSID in HKEY_CLASSES_ROOT.
            string keyPath = @"CLSID\" + t.GUID.ToString("B");
            using (RegistryKey rk = Registry.ClassesRoot.OpenSubKey(keyPath, true))
            {
                // ok here lets fix the activex control requirements
                rk.CreateSubKey("Control").Close();
                using (RegistryKey ks = rk.CreateSubKey("MiscStatus"))
                {
                    // The values written under MiscStatus are fixed constants.
                    ks.SetValue("", "131473");
                    // Then add the REG_DWORD value for the subkey 1, that contains the next (hex) value
                    // 00020181
                    RegistryKey ksMSO1 = ks.CreateSubKey("1");
                    const Int32 MiscStatusValue = 0x00020181;
                    ksMSO1.SetValue("", MiscStatusValue, RegistryValueKind.DWord);
                    ks.Close();
                    ksMSO1.Close();
                }

                using (RegistryKey km = rk.CreateSubKey("InprocServer32"))
                {
                    // Points the in-process server at mscoree.dll in the system directory.
                    km.SetValue("", Environment.SystemDirectory + "\\mscoree.dll");
                    km.Close();
                }
                using (RegistryKey kt = rk.CreateSubKey("TypeLib"))
                {
                    // The type library entry uses the assembly-level Guid attribute and is left
                    // unset when the assembly has none.
                    object[] oat = typeof(vdPropertyGrid).Assembly.GetCustomAttributes(typeof(GuidAttribute), false);
                    if (oat != null && oat.Length > 0)
                    {
                        GuidAttribute ga = oat[0] as GuidAttribute;
                        if (ga != null)
                            kt.SetValue("", ga.Value);
                    }
                    kt.Close();
                }

                using (RegistryKey kv = rk.CreateSubKey("Version"))
                {
                    Version ver = t.Assembly.GetName().Version;
                    string vs = string.Format("{0}.{1}", ver.Major, ver.Minor);
                    kv.SetValue("", vs);
                    kv.Close();
                }

                // close the opened rk object;
                rk.Close();
            }
        }
        /// <summary>
        /// When the unregistration of the components occurs this method is called and removes the keys from the registry
        /// </summary>
        /// <param name="t"></param>
        [ComUnregisterFunction()]
        private static void ComUnregister(Type t)
        {
            string KeyPath = @"CLSID\" + t.GUID.ToString("B");
            // Any failed deletion here, such as a missing subkey, skips the remaining subkey
            // deletions. The catch still lets the whole CLSID key be deleted below.
            try
            {

                RegistryKey rk = Registry.ClassesRoot.OpenSubKey(KeyPath, true);
                if (rk == null)
                    return;
                rk.DeleteSubKeyTree("Control");
                rk.DeleteSubKeyTree("MiscStatus");
                rk.DeleteSubKeyTree("TypeLib");
                rk.DeleteSubKeyTree("Version");
                rk.DeleteSubKeyTree("Implemented Categories\\{40FC6ED4-2438-11CF-A3DB-080036F12502}");
                rk.DeleteSubKeyTree("Implemented Categories\\{7DD95801-9882-11CF-9FA9-00AA006C42C4}");
                rk.DeleteSubKeyTree("Implemented Categories\\{7DD95802-9882-11CF-9FA9-00AA006C42C4}");

                rk.Close();
            }
            catch { }

            try { Registry.ClassesRoot.DeleteSubKeyTree(KeyPath); }
            catch { }
        }
        #endregion
        #region OverridedFunctions
        private void pg_PropertyValueChanged(object s, PropertyValueChangedEventArgs e)
        {
            // The grid has already written the new value to every selected object, so each figure
            // is invalidated and updated to show it.
            foreach (object selObj in pg.SelectedObjects)
            {
                vdFigure fig = selObj as vdFigure;
                if (fig != null)
                {
                    fig.Invalidate();
                    fig.Update();
                    fig.Invalidate();
                }
            }
            if (pg.SelectedObjects.Length > 1)
            {
                // When one edit changed several objects, the object count is passed to MakeGroup
                // on the first object's undo history.
                MiviTro.Professional.UndoRedo.ISupportUndoStream undo = pg.SelectedObjects[0] as ISupportUndoStream;
                if (undo != null && undo.UndoHistory != null)
                    undo.UndoHistory.MakeGroup(pg.SelectedObjects.Length);
            }
            if (PropertyValueChanged != null)
            {
                // Handlers get the property name and a value that starts as null. Exceptions they
                // throw are caught and ignored, and whatever they return is not used.
                object o_value=null;
                try
                {
                    PropertyValueChanged(e.ChangedItem.PropertyDescriptor.Name, ref o_value);
                }
                catch
                {
                }
            }
            // Contains is called with a new attribute instance, so it matches attributes equal to
            // it. Only the first matching attribute is acted on, checked in this order: redraw,
            // refresh, regenerate. Each uses the document of the first selected object and does
            // nothing when that object is null or has no document.
            if (e.ChangedItem.PropertyDescriptor.Attributes.Contains(new NeedRedrawAttribute()))
            {
                vdBaseObject o = null;
                if (pg.SelectedObjects[0] != null)
                {
                    o = pg.SelectedObjects[0] as vdBaseObject;
                }
                else
                    return;
                if (o != null && o.Document != null)
                {
                    o.Document.Redraw(false);
                    return;
                }
            }
            else if(e.ChangedItem.PropertyDescriptor.Attributes.Contains(new NeedRefreshAttribute()))
            {
                vdBaseObject o = null;
                if (pg.SelectedObjects[0] != null)
                {
                    o = pg.SelectedObjects[0] as vdBaseObject;
                }
                else
                    return;
                if (o != null && o.Document != null)
                {                   
                    o.Document.ActiveLayOut.RefreshGraphicsControl(null);
                    return;
                }
            }
            else if (e.ChangedItem.PropertyDescriptor.Attributes.Contains(new NeedRegenAttribute()))
            {
                vdBaseObject o = null;
                if (pg.SelectedObjects[0] != null)
                {
                    o = pg.SelectedObjects[0] as vdBaseObject;
                }
                else
                    return;
                if (o != null && o.Document != null)
                {
                    o.Document.Update();
                    return;
                }
            }
        }

        /// <summary>
        /// Puts the grid back on the previous item when a SelectedGridItemChanged handler cancels
        /// the change. Setting SelectedGridItem raises this event again, and
        /// isInsideGridItemChangedEvent stops that nested call from being checked once more.
        /// </summary>
        private void pg_SelectedGridItemChanged(object sender, SelectedGridItemChangedEventArgs e)
        {
            if (isInsideGridItemChangedEvent)
                return;
            if (IsValidSelectedGridItemChanged(e))
                return;
            isInsideGridItemChangedEvent = true;
            if (e.OldSelection != null)
                this.pg.SelectedGridItem = e.OldSelection;
            isInsideGridItemChangedEvent = false;


        }
        #endregion
        #endregion
        /// <summary>
        /// Widens the drop-down to the measured width of the currently shown text; the widths of
        /// the other entries are not measured.
        /// </summary>
        private void SelectedItems_DropDown(object sender, EventArgs e)
        {
            string s = SelectedItems.Text;
            if (s == "")
                return;

            //create a graphics object
            Graphics g = SelectedItems.CreateGraphics();
            //obtain the font that the text in the combo box is using
            Font f = SelectedItems.Font;
            //measure how long the text is, when drawn using this font
            int intWidth = (int)g.MeasureString(s, f).Width;
            //if it is greater than 0
            if (intWidth > 0)
                //set the width of the dropdown menu
                SelectedItems.DropDownWidth = intWidth;
        }

        /// <summary>
        /// True only while pg_SelectedGridItemChanged restores the previous grid item.
        /// </summary>
        private bool isInsideGridItemChangedEvent;


        /// <summary>
        /// Clears the grid and unsubscribes from the global filter events; if the global source
        /// kept the delegates, it would keep this control reachable. Exceptions from these steps
        /// are caught, so components and the base class are still disposed.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                try
                {
                    Clear();
                    MiviTro.Serialize.PropertyDescriptorEvents.GlobalPropertyDescriptorEvents.FilterReadOnlyProperty-= new MiviTro.Serialize.PropertyDescriptorEvents.FilterReadOnlyPropertyDelegate(GlobalPropertyDescriptorEvents_FilterReadOnlyProperty);
                    MiviTro.Serialize.PropertyDescriptorEvents.GlobalPropertyDescriptorEvents.FilterVisibilityProperty  -= new MiviTro.Serialize.PropertyDescriptorEvents.FilterVisibilityPropertyDelegate(GlobalPropertyDescriptorEvents_FilterVisibilityProperty);
                }
                catch{}
                if (this.components !=null)
                {
                    this.components.Dispose();
                    this.components = null;
                }
                base.Dispose(disposing);
            }
            else
            {
                base.Dispose(disposing);
            }
        }


        #region Component Designer generated code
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
    /// Shown in the grid in place of a selection that reaches MaxSelectedObjectDisplay. The
    /// browsable Entities row shows the count as text, Count itself is hidden, and ToString gives
    /// the "Items selected" label.
    /// </summary>
    internal class SelCount
    {
        int count;
        [Browsable(false)]
        public int Count
        {
            get { return count; }
            set { count = value; }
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
            this.Count = count1;
        }
        public override string ToString()
        {
            return "Items selected: " + Count.ToString();
        }
    }
}
