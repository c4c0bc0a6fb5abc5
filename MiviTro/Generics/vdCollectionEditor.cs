/*
 * Lists a collection's items in a list box and shows the selected one in a property grid; grid
 * edits refresh the list entry and, for value-type collections, are written back through SetValue.
 * Each constructor sets exactly one source, mcollection (IEnumerable) or mValueTyleCollection, and
 * FilleItems plus both event handlers branch on which one is non-null. FilleItems needs the
 * controls, so it runs after InitializeComponent. Value-type items are listed as ValueTypeListItem
 * entries that remember their collection index. They are edited through a WrapObj whose string
 * Value parses back to the item's type.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using MiviTro.Serialize;
using System.Security.Permissions; 
using System.Collections;
using System.Reflection;

namespace MiviTro.Generics
{
    /// <summary>
    /// Form to edit vdCollections, and IvdValueTypeCollection collections.
    /// </summary>
    [UIPermission(SecurityAction.Assert, Window = UIPermissionWindow.AllWindows)]
    [PermissionSet(SecurityAction.Assert, Name = "FullTrust")]
    public partial class vdCollectionEditor : Form
    {
        /// <summary>
        /// Stays null when the value-type constructor is used, which sends FilleItems and the
        /// handlers to the value-type branches.
        /// </summary>
        private IEnumerable mcollection = null;
        /// <summary>
        /// When false, entries are numbered CollectionListItem wrappers and the list keeps
        /// collection order; when true, raw items are added and the list box sorts them by their
        /// text.
        /// </summary>
        private bool msorted = true;
        private IvdValueTypeCollection mValueTyleCollection = null;

        /// <summary>
        /// List entry for a value-type item that keeps its index in the collection.
        /// </summary>
        private class ValueTypeListItem
        {
            public readonly object Value;
            /// <summary>
            /// Counts deleted items too, because vi advances for every item. For example, with
            /// items A, deleted B and C, C is the second entry but has Index 2.
            /// </summary>
            public readonly int Index;
            public ValueTypeListItem(object value, int index)
            {
                Value = value;
                Index = index;
            }
            public override string ToString()
            {
                return Value.ToString();
            }
        }

        /// <summary>
        /// <para>Constractor.</para>
        /// <para>ctor.</para>
        /// </summary>
        public vdCollectionEditor(IEnumerable collection, bool sorted)
        {
            // Set before FilleItems so the first fill builds the right kind of entry.
            msorted = sorted;
            InitializeComponent();
            mcollection = collection;
            FilleItems();
            OnInitialize();
            // Only a collection whose runtime type is named vdLineTypes gets the Import button.
            // The list box is shortened by the button's height because the button sits at y 396,
            // inside the list's 12 to 419 span.
            Type t = mcollection.GetType();
            if(t!=null && t.Name == "vdLineTypes")
            {
                butLinetypeImport.Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary["Import"];
                butLinetypeImport.Visible = true;
                listBox.Height-=butLinetypeImport.Height;
            }
            else
                butLinetypeImport.Visible = false;
        }
        public void ReFill()
        {
            FilleItems();
            this.Invalidate();
        }
        /// <summary>
        /// Occurs when the form is initialized.
        /// </summary>
        public virtual void OnInitialize()
        { 
        }
        /// <summary>
        /// <para>Constractor.</para>
        /// <para>ctor.</para>
        /// </summary>
        public vdCollectionEditor(IvdValueTypeCollection collection, bool sorted)
        {
            msorted = sorted;
            InitializeComponent();
            mValueTyleCollection = collection;
            FilleItems();
            OnInitialize();
            butLinetypeImport.Visible = false;
        }
        private void FilleItems()
        {
            listBox.Items.Clear();
            // A failure when clearing the grid is ignored so that the list can still be filled.
            try { propertyGrid.SelectedObject = null; }
            catch { }
            if (mcollection != null)
            {
                Type vt = mcollection.GetType();
                int pos = 0;
                // For a collection type named vdLayouts, its Document.Model is read by reflection
                // and listed first. Because pos is not advanced, the model and the first real item
                // both show number 0 in unsorted mode.
                if (vt != null && vt.Name == "vdLayouts")
                {
                    PropertyInfo p = vt.GetProperty("Document");
                    if (p != null)
                    {
                        object doc = p.GetValue(mcollection, null);
                        if (doc != null)
                        {
                            Type t = doc.GetType();
                            if (t != null)
                            {
                                PropertyInfo p1 = t.GetProperty("Model");
                                if (p1 != null)
                                {
                                    object layout = p1.GetValue(doc, null);
                                    if (layout != null)
                                    {
                                        if (!msorted)
                                            listBox.Items.Add(new CollectionListItem(layout, pos));
                                        else
                                            listBox.Items.Add(layout);
                                    }
                                }
                            }
                        }
                    }
                }
                foreach (object h in mcollection)
                {
                    // Deleted items are skipped and take no number, so numbers count shown items
                    // only.
                    if (!(h is IvdDeleted && ((IvdDeleted)h).Deleted))
                    {
                        if (!msorted)
                            listBox.Items.Add(new CollectionListItem(h, pos));
                        else
                            listBox.Items.Add(h);
                        pos++;
                    }
                }
            }
            else if (mValueTyleCollection != null)
            {
                int vi = 0;
                foreach (object h in mValueTyleCollection)
                {
                    if (!(h is IvdDeleted && ((IvdDeleted)h).Deleted))
                    {
                        listBox.Items.Add(new ValueTypeListItem(h, vi));
                    }
                    // Incremented outside the deleted check so that Index stays the real
                    // collection position passed to SetValue.
                    vi++;
                }
            }

            // Sorting happens after filling and can reorder entries, so a list index cannot be
            // used as a collection index.
            listBox.Sorted = msorted;
            if (listBox.Items.Count == 0)
                return;
            // Selecting the first entry raises SelectedIndexChanged, which loads it into the grid.
            listBox.SelectedIndex = 0;
        }


        private void listBox_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (mValueTyleCollection != null)
            {
                // The value is unwrapped from its ValueTypeListItem and wrapped in WrapObj, so the
                // grid edits the text property Value instead of the bare value.
                propertyGrid.SelectedObject = new WrapObj(listBox.SelectedItem is ValueTypeListItem ? ((ValueTypeListItem)listBox.SelectedItem).Value : listBox.SelectedItem);
                return;
            }
            if (listBox.SelectedItem is CollectionListItem)
                propertyGrid.SelectedObject = ((CollectionListItem)(listBox.SelectedItem)).Item;
            else
                propertyGrid.SelectedObject = listBox.SelectedItem;
        }

        private void propertyGrid_PropertyValueChanged(object s, PropertyValueChangedEventArgs e)
        {
            object v = null;
            // The index is kept because RemoveAt below clears the selection.
            int index = listBox.SelectedIndex;
            v = listBox.SelectedItem;
            if (propertyGrid.SelectedObject is WrapObj)
            {
                v = ((WrapObj)propertyGrid.SelectedObject).Wrapper;
                // The edited value is written back to the collection at the selected item's collection index.
                if (mValueTyleCollection != null)
                {
                    // FilleItems only adds ValueTypeListItem entries for value-type collections,
                    // so this cast matches what it builds.
                    int ci = ((ValueTypeListItem)listBox.SelectedItem).Index;
                    mValueTyleCollection.SetValue(ci, v);
                    v = new ValueTypeListItem(v, ci);
                }
            } 
            // Removing and reinserting at the same index redraws the entry's text. Reselecting it
            // raises SelectedIndexChanged again, which rewraps the updated value for the grid.
            listBox.Items.RemoveAt(index);
            listBox.Items.Insert(index, v);
            listBox.SelectedIndex = index;
        }

        private void vdCollectionEditor_Load(object sender, EventArgs e)
        {
            this.Text = GlobalizedDictionary.Dictionary[this.Text];
        }

        private void button1_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        private void butLinetypeImport_Click(object sender, EventArgs e)
        {
            // Finds a public method named LoadLinWithDlg by reflection and calls it with the
            // single argument true. Its result is cast to bool, and the list is refilled only when
            // it is true.
            MethodInfo met = mcollection.GetType().GetMethod("LoadLinWithDlg");
            if(met!=null)
            {
                ParameterInfo[] parameters = met.GetParameters();
                object[] parameter = { true};
                object result = met.Invoke(mcollection, parameter);
                if((bool)result)
                    FilleItems();
            }
        }
    }
    class CollectionListItem
    {
        object mItem = null;
        int mposition = -1;
        public CollectionListItem(object item, int position)
        {
            mItem = item;
            mposition = position;
        }
        
        public object Item
        {
            get { return mItem; }
        }

        public override string ToString()
        {
            // The number is right-aligned in three characters, so position 7 shows as "  7.  "
            // followed by the item's text.
            return string.Format("{0,3}.  ", mposition.ToString()) + mItem.ToString();
        }
    }

    class WrapObj
    {
        object mvalue = null;
        public WrapObj(object value)
        {
            mvalue = value;
        }
        /// <summary>
        /// Hidden from the grid, so Value is the only property shown.
        /// </summary>
        [BrowsableAttribute(false)]
        public object Wrapper
        {
            get { return mvalue; }
        }

        public string Value
        {
            get
            {
                // Doubles are shown with the "0.0000" format, so the value 1.5 appears as 1.5000.
                if(mvalue is double)
                    return Serializer.DoubleToString((double)mvalue, "0.0000");
                if (mvalue == null)
                    return "";
                return mvalue.ToString();
            }
            set
            {
                try
                {
                    // Parses the text back into the current value's runtime type. Types other than
                    // int, double, byte and string are left unchanged. A parse failure, or a null
                    // current value, is swallowed and keeps the old value.
                    Type t = mvalue.GetType();
                    if (t == typeof(int))
                        mvalue = int.Parse(value);
                    else if (t == typeof(double))
                        mvalue = double.Parse(value, MiviTro.Serialize.Activator.GetNumberFormat());
                    else if (t == typeof(byte))
                        mvalue = byte.Parse(value);
                    else if (t == typeof(string))
                        mvalue = value;
                }
                catch { }
            }
        }
    }
}
