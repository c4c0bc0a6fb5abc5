/*
 * Builds the small command dialogs. vdOkCancelForm supplies a fixed frame with a Body panel above
 * OK and Cancel, plus labelled text fields and comma-separated number parsing; InsertBlockDialog,
 * frmSearchText and frmStringArrayEditor build on it, and OSnapDialog uses it directly. Each
 * static Show builds the form and shows it through vdItemsPropertiesDialog.ShowModal, and only
 * after OK reads the controls back into public fields or into the document. InsertBlockDialog
 * turns a field that does not parse into the "user" marker. frmAddAttribute and frmFilterEntities
 * instead edit a new object in the property table dialog.
 */
using System;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using WinControl = System.Windows.Forms.Control;

namespace MiviTro.Professional.Dialogs
{
    /// <summary>A small form with OK and Cancel at the bottom.</summary>
    public class vdOkCancelForm : Form
    {
        /// <summary>
        /// Subclasses place their controls here. Because it is the first control added to the form,
        /// it is also Controls[0], which is how OSnapDialog reaches it.
        /// </summary>
        protected readonly Panel Body = new Panel();

        /// <summary>
        /// The title is a key into the globalized dictionary, not the text shown.
        /// </summary>
        public vdOkCancelForm(string title, Size size)
        {
            Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary[title];
            StartPosition = FormStartPosition.CenterParent;
            ShowInTaskbar = false;
            MinimizeBox = false;
            MaximizeBox = false;
            Size = size;
            Button ok = new Button { Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary["OK"], DialogResult = DialogResult.OK, Dock = DockStyle.Right };
            Button cancel = new Button { Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary["Cancel"], DialogResult = DialogResult.Cancel, Dock = DockStyle.Right };
            Panel buttons = new Panel { Dock = DockStyle.Bottom, Height = 32 };
            buttons.Controls.Add(ok);
            buttons.Controls.Add(cancel);
            AcceptButton = ok;
            CancelButton = cancel;
            // Body is added before the button strip. The strip, added after it, takes the bottom
            // edge and Body fills what remains.
            Body.Dock = DockStyle.Fill;
            Controls.Add(Body);
            Controls.Add(buttons);
        }

        /// <summary>
        /// Places a label and a text box on a given row, 30 pixels apart. For example, row 2 puts
        /// the label at top 70 and the box at 68. A null value gives an empty box. The returned box
        /// is what callers read back after OK.
        /// </summary>
        protected TextBox AddField(string label, string value, int row)
        {
            Label l = new Label { Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary[label], Left = 8, Top = 10 + row * 30, Width = 140 };
            TextBox t = new TextBox { Text = value ?? "", Left = 150, Top = 8 + row * 30, Width = Body.ClientSize.Width > 200 ? Body.ClientSize.Width - 160 : 200, Anchor = AnchorStyles.Left | AnchorStyles.Right | AnchorStyles.Top };
            Body.Controls.Add(l);
            Body.Controls.Add(t);
            return t;
        }

        /// <summary>Numbers separated by commas (invariant culture); null when the text is empty or not all numbers.</summary>
        protected static double[] ReadNumbers(string text, int count)
        {
            // Null, empty or blank text gives null, which callers take to mean "not given".
            if (string.IsNullOrEmpty(text) || text.Trim().Length == 0)
                return null;
            string[] parts = text.Split(',');
            // Too few parts gives null, and parts past count are ignored. For example, "1,2" with
            // count 3 gives null, while "1, 2, 3, 4" gives {1, 2, 3}. Since the comma separates
            // the numbers, decimals must use the invariant point.
            if (parts.Length < count)
                return null;
            double[] res = new double[count];
            // A single part that does not parse, such as "1,x,3", makes the whole result null
            // rather than a partial array.
            for (int i = 0; i < count; i++)
                if (!double.TryParse(parts[i].Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out res[i]))
                    return null;
            return res;
        }
    }

    /// <summary>
    /// Insert block: the block name (or, for an external reference, the drawing file), and the
    /// insertion point, scales and rotation; a field left empty is asked on screen later ("user").
    /// </summary>
    public class InsertBlockDialog : vdOkCancelForm
    {
        /// <summary>
        /// These four fields are the result. The string "user" means the value is asked for on
        /// screen later; otherwise point and scales hold a double[] and the rotation holds radians.
        /// The constructor overwrites them with its arguments, so after Cancel they hold what was
        /// passed in.
        /// </summary>
        public string blockname = "";
        public object insertionPoint = "user";
        public object scales = "user";
        public object rotationAngle = "user";

        readonly ComboBox mName = new ComboBox();
        readonly TextBox mPoint;
        readonly TextBox mScales;
        readonly TextBox mRotation;

        InsertBlockDialog(vdDocument document, bool isxref, string name, object point, object scalesValue, object rotation)
            : base(isxref ? "Attach External Reference" : "Insert Block", new Size(460, 220))
        {
            Label l = new Label { Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary[isxref ? "File" : "Name"], Left = 8, Top = 10, Width = 140 };
            mName.Left = 150; mName.Top = 8; mName.Width = 280;
            // For an external reference the box is editable so a file can be typed. For a block,
            // only listed names can be chosen.
            mName.DropDownStyle = isxref ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
            // Only blocks that are not external references are listed, and null entries are
            // skipped.
            if (!isxref)
                foreach (vdBlock block in document.Blocks)
                    if (block != null && !block.IsXref)
                        mName.Items.Add(block.Name);
            if (!string.IsNullOrEmpty(name))
            {
                // A given name that is not among the blocks is added, so that it can be selected
                // even in the drop-down list mode.
                if (!mName.Items.Contains(name)) mName.Items.Add(name);
                mName.SelectedItem = name;
            }
            else if (mName.Items.Count > 0)
                mName.SelectedIndex = 0;
            Body.Controls.Add(l);
            Body.Controls.Add(mName);
            // A point or scale is shown only when it is a double[]. "user" or any other object
            // leaves the field empty, which Read turns back into "user".
            mPoint = AddField("Insertion point (x,y,z)", Join(point as double[]), 1);
            mScales = AddField("Scales (x,y,z)", Join(scalesValue as double[]), 2);
            // The rotation is kept in radians but edited in degrees, and it is shown only when a
            // boxed double was passed.
            mRotation = AddField("Rotation (degrees)", rotation is double ? Globals.RadiansToDegrees((double)rotation).ToString(CultureInfo.InvariantCulture) : "", 3);
            blockname = name ?? "";
            insertionPoint = point;
            scales = scalesValue;
            rotationAngle = rotation;
        }

        /// <summary>
        /// Writes the values in invariant culture so that ReadNumbers can parse them back. For
        /// example, {1.5, 0, 2} becomes "1.5,0,2".
        /// </summary>
        static string Join(double[] values)
        {
            if (values == null) return "";
            string[] s = new string[values.Length];
            for (int i = 0; i < values.Length; i++)
                s[i] = values[i].ToString(CultureInfo.InvariantCulture);
            return string.Join(",", s);
        }

        /// <summary>
        /// Runs only after OK. blockname takes the combo text, which for an external reference may
        /// be a typed file. Each field that is empty or unparsable becomes "user". The rotation is
        /// turned back into radians, so "90" gives π/2.
        /// </summary>
        void Read()
        {
            blockname = mName.Text;
            double[] p = ReadNumbers(mPoint.Text, 3);
            insertionPoint = p == null ? (object)"user" : p;
            double[] s = ReadNumbers(mScales.Text, 3);
            scales = s == null ? (object)"user" : s;
            double[] r = ReadNumbers(mRotation.Text, 1);
            rotationAngle = r == null ? (object)"user" : Globals.DegreesToRadians(r[0]);
        }

        /// <summary>
        /// Always returns the dialog, and the caller reads its public fields; after Cancel they
        /// still hold the arguments (with a null name turned into "").
        /// </summary>
        public static InsertBlockDialog Show(vdDocument document, WinControl owner, bool isxref, string name, object insertionPoint, object scales, object rotation)
        {
            InsertBlockDialog dlg = new InsertBlockDialog(document, isxref, name, insertionPoint, scales, rotation);
            if (vdItemsPropertiesDialog.ShowModal(dlg, owner) == DialogResult.OK)
                dlg.Read();
            return dlg;
        }
    }

    /// <summary>The running object snaps of the document, one check box each.</summary>
    public static class OSnapDialog
    {
        public static DialogResult Show(vdDocument document)
        {
            return Show(document, null);
        }

        /// <summary>
        /// Shows one check box per single-bit member of OsnapMode, checked when the current mode
        /// has that bit. After OK, the mode becomes the OR of the checked members.
        /// </summary>
        public static DialogResult Show(vdDocument document, WinControl owner)
        {
            using (vdOkCancelForm form = new vdOkCancelForm("Object Snap", new Size(300, 420)))
            {
                CheckedListBox list = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true, IntegralHeight = false };
                OsnapMode current = document.osnapMode;
                foreach (OsnapMode mode in Enum.GetValues(typeof(OsnapMode)))
                {
                    long bits = Convert.ToInt64(mode);
                    // Skips zero and combined members: bits & (bits - 1) is nonzero when more than
                    // one bit is set. For example, 6 & 5 = 4 is skipped, while 4 & 3 = 0 is kept.
                    if (bits == 0 || (bits & (bits - 1)) != 0)
                        continue;
                    list.Items.Add(mode, (Convert.ToInt64(current) & bits) == bits);
                }
                form.Controls[0].Controls.Add(list);
                // Without an owner, the document's active action control owns the dialog.
                DialogResult res = vdItemsPropertiesDialog.ShowModal(form, owner ?? document.ActiveActionControl);
                if (res == DialogResult.OK)
                {
                    // The mode is rebuilt only from the checked boxes, so unchecking all of them
                    // gives 0. Any bit of the old mode that is not a single-bit member is not
                    // carried over.
                    long value = 0;
                    foreach (object item in list.CheckedItems)
                        value |= Convert.ToInt64(item);
                    document.osnapMode = (OsnapMode)Enum.ToObject(typeof(OsnapMode), value);
                }
                return res;
            }
        }
    }

    /// <summary>
    /// Finds the texts of the active layout that hold a string and, when a replacement is
    /// given, replaces it in them (as one undo step); the texts found become the previous selection.
    /// </summary>
    public class frmSearchText : vdOkCancelForm
    {
        readonly TextBox mFind;
        readonly TextBox mReplace;

        frmSearchText()
            : base("Search Text", new Size(420, 150))
        {
            mFind = AddField("Find", "", 0);
            mReplace = AddField("Replace with", "", 1);
        }

        /// <summary>
        /// Cancel or an empty Find box returns Cancel with nothing changed. Otherwise every vdText
        /// of the active layout whose string contains the search text is collected, and it is
        /// changed when a replacement is given.
        /// </summary>
        public static DialogResult Show(vdDocument document)
        {
            using (frmSearchText form = new frmSearchText())
            {
                DialogResult res = vdItemsPropertiesDialog.ShowModal(form, document.ActiveActionControl);
                if (res != DialogResult.OK || form.mFind.Text.Length == 0)
                    return DialogResult.Cancel;
                string find = form.mFind.Text;
                string replace = form.mReplace.Text;
                // The named selection is emptied, so afterwards it holds only the texts found by
                // this search.
                vdSelection found = document.Selections.Add("VDRAW_PREVIOUS_SELSET");
                found.RemoveAll();
                // Paired with the matching call below, this brackets all the replacements into one
                // undo group named SEARCHTEXT.
                document.UndoHistory.StoreUndoGroup(true, "SEARCHTEXT");
                foreach (vdFigure fig in document.ActiveLayOut.Entities)
                {
                    vdText text = fig as vdText;
                    // The match is ordinal, so it is case-sensitive. Figures that are not vdText,
                    // or that have no string, are skipped.
                    if (text == null || text.TextString == null || text.TextString.IndexOf(find, StringComparison.Ordinal) < 0)
                        continue;
                    found.AddItem(text, false, vdSelection.AddItemCheck.Nochecking);
                    // With an empty replacement, the texts are only collected.
                    if (replace.Length > 0)
                    {
                        // Replace changes every occurrence in the string, also ordinally. The
                        // figure is then updated and invalidated so the new text is drawn.
                        text.TextString = text.TextString.Replace(find, replace);
                        text.Update();
                        text.Invalidate();
                    }
                }
                document.UndoHistory.StoreUndoGroup(false, "SEARCHTEXT");
                // OK means at least one text was found. Cancel here also covers a search that
                // matched nothing.
                return found.Count > 0 ? DialogResult.OK : DialogResult.Cancel;
            }
        }
    }

    /// <summary>A new attribute definition: its properties are set in the dialog; null on Cancel.</summary>
    public static class frmAddAttribute
    {
        /// <summary>
        /// The definition is tied to the document without being registered in it, and it gets the
        /// document's defaults before its properties are shown. After OK it is returned but not
        /// added to any collection here.
        /// </summary>
        public static vdAttribDef Show(vdDocument document)
        {
            vdAttribDef def = new vdAttribDef();
            def.SetUnRegisterDocument(document);
            def.setDocumentDefaults();
            if (vdItemsPropertiesDialog.ShowTable("Add Attribute", null, def, document) != DialogResult.OK)
                return null;
            return def;
        }
    }

    /// <summary>The figures the filter set in the dialog picks out of the drawing; null on Cancel.</summary>
    public static class frmFilterEntities
    {
        /// <summary>
        /// The filter is edited in the property dialog, which is disposed before filtering. The
        /// figures are then picked into a new selection that is tied to the document but not
        /// registered.
        /// </summary>
        public static vdSelection Show(vdDocument document, WinControl owner)
        {
            vdFilterObject filter = new vdFilterObject();
            using (vdItemsPropertiesDialog form = new vdItemsPropertiesDialog("Filter", null, filter))
            {
                if (vdItemsPropertiesDialog.ShowModal(form, owner) != DialogResult.OK)
                    return null;
            }
            vdSelection sel = new vdSelection();
            sel.SetUnRegisterDocument(document);
            sel.FilterSelect(filter);
            return sel;
        }
    }

    /// <summary>
    /// Picks some of a list of names (all the names, with the ones already chosen checked);
    /// after OK mArray holds the names checked.
    /// </summary>
    public class frmStringArrayEditor : vdOkCancelForm
    {
        /// <summary>
        /// Starts as a copy of the chosen names (see the constructor), so after Cancel it still
        /// holds them. After OK it is replaced by the checked names.
        /// </summary>
        public StringArray mArray = new StringArray();
        readonly CheckedListBox mList = new CheckedListBox();

        frmStringArrayEditor(string title, StringArray selected, StringArray all)
            : base(title, new Size(320, 420))
        {
            mList.Dock = DockStyle.Fill;
            mList.CheckOnClick = true;
            mList.IntegralHeight = false;
            if (all != null)
                foreach (string name in all)
                {
                    // The match ignores case, so "Layer1" is checked when the chosen names hold
                    // "LAYER1". A chosen name that is not in all is not shown.
                    bool isChecked = false;
                    if (selected != null)
                        foreach (string s in selected)
                            if (string.Compare(s, name, StringComparison.OrdinalIgnoreCase) == 0)
                                isChecked = true;
                    mList.Items.Add(name, isChecked);
                }
            Body.Controls.Add(mList);
            if (selected != null)
                foreach (string s in selected)
                    mArray.AddItem(s);
        }

        public static frmStringArrayEditor Show(string title, StringArray selected, StringArray all, vdDocument document)
        {
            frmStringArrayEditor form = new frmStringArrayEditor(title, selected, all);
            // With no document, the dialog has no owner.
            if (vdItemsPropertiesDialog.ShowModal(form, document == null ? null : document.ActiveActionControl) == DialogResult.OK)
            {
                // A new array is built in list order from the checked items. Chosen names that
                // were never listed are therefore dropped after OK.
                form.mArray = new StringArray();
                foreach (object item in form.mList.CheckedItems)
                    form.mArray.AddItem(item.ToString());
            }
            return form;
        }
    }
}
