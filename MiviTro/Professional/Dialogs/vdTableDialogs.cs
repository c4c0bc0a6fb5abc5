/*
 * Provides the shared table dialog and the small dialogs built on it. vdItemsPropertiesDialog
 * pairs an optional list of items with a property grid that edits the one selected. Its ShowModal
 * helper picks the owner, and ShowTable adds the document redraw after OK. Most of the static
 * classes here only pass a document collection and, where there is one, its active item to
 * ShowTable. frmGetHatchDialog edits a copy of hatch properties and copies it onto the figures
 * after OK. The pick-list dialogs derive from vdPickListDialog and keep a default in finalSelected
 * unless OK is pressed on another item.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Windows.Forms;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using WinControl = System.Windows.Forms.Control;

namespace MiviTro.Professional.Dialogs
{
    /// <summary>
    /// The common form of the engine's table and property dialogs: a list of the items (when
    /// there are several) beside a property grid that edits the one selected, with OK and Cancel.
    /// The properties are changed on the objects themselves, through their own setters (so the
    /// undo history records them).
    /// </summary>
    public class vdItemsPropertiesDialog : Form
    {
        /// <summary>
        /// The list appears only when items are given. The grid always edits a single object.
        /// </summary>
        protected readonly ListBox List = new ListBox();
        protected readonly PropertyGrid Grid = new PropertyGrid();

        /// <summary>
        /// With null items there is no list, and the grid edits selected directly. Otherwise the
        /// non-null items are listed, and the list selection drives the grid.
        /// </summary>
        public vdItemsPropertiesDialog(string title, IEnumerable items, object selected)
        {
            Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary[title];
            StartPosition = FormStartPosition.CenterParent;
            ShowInTaskbar = false;
            MinimizeBox = false;
            Size = new Size(640, 460);

            Button ok = new Button { Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary["OK"], DialogResult = DialogResult.OK, Dock = DockStyle.Right };
            Button cancel = new Button { Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary["Cancel"], DialogResult = DialogResult.Cancel, Dock = DockStyle.Right };
            Panel buttons = new Panel { Dock = DockStyle.Bottom, Height = 32 };
            buttons.Controls.Add(ok);
            buttons.Controls.Add(cancel);
            AcceptButton = ok;
            CancelButton = cancel;

            Grid.Dock = DockStyle.Fill;
            // The docking order comes from the order of adding: the grid, then the list, then the
            // buttons. The buttons take the bottom, the list the left, and the grid fills the
            // rest.
            Controls.Add(Grid);
            if (items != null)
            {
                List.Dock = DockStyle.Left;
                List.Width = 200;
                List.IntegralHeight = false;
                foreach (object item in items)
                    if (item != null)
                        List.Items.Add(item);
                // The handler is attached before the first selection is set below, so that setting
                // it already loads the grid.
                List.SelectedIndexChanged += delegate { Grid.SelectedObject = List.SelectedItem; };
                Controls.Add(List);
                // selected is used only when it is in the list. Otherwise the first item is
                // chosen, and an empty list leaves the grid blank.
                if (selected != null && List.Items.Contains(selected))
                    List.SelectedItem = selected;
                else if (List.Items.Count > 0)
                    List.SelectedIndex = 0;
            }
            else
                Grid.SelectedObject = selected;
            Controls.Add(buttons);
        }

        /// <summary>The item selected in the list (or the object edited).</summary>
        public object SelectedItem
        {
            // With an empty list (or none at all), this is the grid's object, which is null when
            // an empty list was given.
            get { return List.Items.Count > 0 ? List.SelectedItem : Grid.SelectedObject; }
        }

        /// <summary>
        /// A null or disposed owner shows the form without an owner. The other dialog files use
        /// this helper too.
        /// </summary>
        internal static DialogResult ShowModal(Form form, WinControl owner)
        {
            return owner != null && !owner.IsDisposed ? form.ShowDialog(owner) : form.ShowDialog();
        }

        /// <summary>
        /// The grid writes each change to its object as the change is made, so only the redraw
        /// depends on OK, and only when the document has an active render.
        /// </summary>
        internal static DialogResult ShowTable(string title, IEnumerable items, object selected, vdDocument document)
        {
            using (vdItemsPropertiesDialog form = new vdItemsPropertiesDialog(title, items, selected))
            {
                DialogResult res = ShowModal(form, document == null ? null : document.ActiveActionControl);
                if (res == DialogResult.OK && document != null && document.ActiveRender != null)
                    document.Redraw(true);
                return res;
            }
        }
    }

    /// <summary>The layers of the document.</summary>
    public static class LayersDialog
    {
        public static DialogResult Show(vdDocument document)
        {
            // The active layer is selected first.
            return vdItemsPropertiesDialog.ShowTable("Layers", document.Layers, document.ActiveLayer, document);
        }
    }

    /// <summary>The text styles of the document.</summary>
    public static class frmTextStyle
    {
        public static DialogResult Show(vdDocument document)
        {
            return vdItemsPropertiesDialog.ShowTable("Text Styles", document.TextStyles, document.ActiveTextStyle, document);
        }
    }

    /// <summary>The dimension styles of the document.</summary>
    public static class frmDimStyle
    {
        public static DialogResult Show(vdDocument document)
        {
            return vdItemsPropertiesDialog.ShowTable("Dimension Styles", document.DimStyles, document.ActiveDimStyle, document);
        }
    }

    /// <summary>The groups of the document.</summary>
    public static class frmGroups
    {
        public static DialogResult Show(vdDocument document)
        {
            // No item is preselected, so the first group is edited first.
            return vdItemsPropertiesDialog.ShowTable("Groups", document.Groups, null, document);
        }
    }

    /// <summary>The lights of the document; true after OK.</summary>
    public static class frmLightManager
    {
        public static bool Show(vdDocument document)
        {
            return vdItemsPropertiesDialog.ShowTable("Lights", document.Lights, null, document) == DialogResult.OK;
        }
    }

    /// <summary>The image definitions of the document.</summary>
    public static class FrmImageDefs
    {
        public static DialogResult Show(vdDocument document)
        {
            return vdItemsPropertiesDialog.ShowTable("Images", document.Images, null, document);
        }
    }

    /// <summary>One image definition.</summary>
    public static class FrmImageEdit
    {
        public static DialogResult Show(vdDocument document, vdImageDef image)
        {
            return vdItemsPropertiesDialog.ShowTable("Image", null, image, document);
        }
    }

    /// <summary>The blocks of the document that are external references; true after OK.</summary>
    public static class frmXrefManager
    {
        public static bool Show(vdDocument document)
        {
            // Only external reference blocks are listed, and null entries are skipped.
            ArrayList xrefs = new ArrayList();
            foreach (vdBlock block in document.Blocks)
                if (block != null && block.IsXref)
                    xrefs.Add(block);
            return vdItemsPropertiesDialog.ShowTable("External References", xrefs, null, document) == DialogResult.OK;
        }
    }

    /// <summary>The point display settings, which are document properties.</summary>
    public static class frmPointStyleDialog
    {
        public static DialogResult Show(vdDocument document)
        {
            // The document itself is the edited object, so the grid shows its properties,
            // including the point display settings.
            return vdItemsPropertiesDialog.ShowTable("Point Style", null, document, document);
        }
    }

    /// <summary>The viewports of a split layout.</summary>
    public static class frmVPortsLayoutSplit
    {
        public static DialogResult Show(vdDocument document, vdLayoutSplit layout)
        {
            // A null layout returns Cancel without showing anything.
            if (layout == null)
                return DialogResult.Cancel;
            return vdItemsPropertiesDialog.ShowTable("Viewports", null, layout, document);
        }
    }

    /// <summary>The attributes of a block reference (their tags, prompts and values).</summary>
    public static class EditAttribDialog
    {
        public static DialogResult Show(vdDocument document, vdInsert insert)
        {
            // A reference with no attributes returns Cancel without showing the dialog.
            if (insert == null || insert.Attributes == null || insert.Attributes.Count == 0)
                return DialogResult.Cancel;
            DialogResult res = vdItemsPropertiesDialog.ShowTable("Edit Attributes", insert.Attributes, null, document);
            if (res == DialogResult.OK)
            {
                // After OK, the reference is updated and invalidated so that the edited attribute
                // values are drawn.
                insert.Update();
                insert.Invalidate();
            }
            return res;
        }
    }

    /// <summary>The hatch (fill) properties of a figure, of several figures or of the document.</summary>
    public static class frmGetHatchDialog
    {
        /// <summary>Edits the properties; gives them back (edited after OK).</summary>
        public static vdHatchProperties Show(vdHatchProperties properties, vdDocument document)
        {
            // Null gives null. Otherwise the same object is returned whatever the result, since
            // the grid edits it in place.
            if (properties == null)
                return null;
            vdItemsPropertiesDialog.ShowTable("Hatch", null, properties, document);
            return properties;
        }

        /// <summary>Edits the fill of the figures together: the properties of the first one are edited and copied to the others after OK.</summary>
        public static vdHatchProperties Show(vdFigure[] figures, vdDocument document)
        {
            return Show(figures, document, null);
        }

        /// <summary>
        /// Edits a copy tied to the document. The copy comes from the first hatch figure, or from
        /// the document's active properties when figures is null. If figures is given but none
        /// qualifies, the copy keeps new defaults.
        /// </summary>
        public static vdHatchProperties Show(vdFigure[] figures, vdDocument document, WinControl owner)
        {
            if (document == null)
                return null;
            vdHatchProperties edited = new vdHatchProperties();
            edited.SetUnRegisterDocument(document);
            IvdHatchFigure first = null;
            // The first figure that is an IvdHatchFigure and has non-null properties is taken. An
            // empty array leaves first null.
            if (figures != null)
                foreach (vdFigure fig in figures)
                    if (fig is IvdHatchFigure && ((IvdHatchFigure)fig).HatchProperties != null)
                    {
                        first = (IvdHatchFigure)fig;
                        break;
                    }
            if (first != null)
                edited.CopyFrom(first.HatchProperties);
            else if (figures == null && document.ActiveHatchProperties != null)
                edited.CopyFrom(document.ActiveHatchProperties);
            using (vdItemsPropertiesDialog form = new vdItemsPropertiesDialog("Hatch", null, edited))
            {
                if (vdItemsPropertiesDialog.ShowModal(form, owner ?? document.ActiveActionControl) != DialogResult.OK)
                    return first != null ? first.HatchProperties : null;
            }
            // With no figures, the edit goes to the document's active properties. If the document
            // has none, the edit is dropped and null is returned.
            if (figures == null)
            {
                if (document.ActiveHatchProperties != null)
                    document.ActiveHatchProperties.CopyFrom(edited);
                return document.ActiveHatchProperties;
            }
            // Every hatch figure gets the edit, including figures that had no properties, which
            // first get a new set. Each figure is then updated and invalidated.
            foreach (vdFigure fig in figures)
            {
                IvdHatchFigure hf = fig as IvdHatchFigure;
                if (hf == null)
                    continue;
                if (hf.HatchProperties == null)
                    hf.HatchProperties = new vdHatchProperties();
                hf.HatchProperties.CopyFrom(edited);
                fig.Update();
                fig.Invalidate();
            }
            // Returns the first figure's properties, which now hold the edit, or the edited copy
            // when no figure had properties.
            return first != null ? first.HatchProperties : edited;
        }
    }

    /// <summary>A list to pick one of the values; the pick is in finalSelected.</summary>
    public class vdPickListDialog : Form
    {
        protected readonly ListBox List = new ListBox();

        public vdPickListDialog(string title, IEnumerable items, object selected)
        {
            Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary[title];
            StartPosition = FormStartPosition.CenterParent;
            ShowInTaskbar = false;
            MinimizeBox = false;
            MaximizeBox = false;
            Size = new Size(300, 380);
            Button ok = new Button { Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary["OK"], DialogResult = DialogResult.OK, Dock = DockStyle.Right };
            Button cancel = new Button { Text = MiviTro.Serialize.GlobalizedDictionary.Dictionary["Cancel"], DialogResult = DialogResult.Cancel, Dock = DockStyle.Right };
            Panel buttons = new Panel { Dock = DockStyle.Bottom, Height = 32 };
            buttons.Controls.Add(ok);
            buttons.Controls.Add(cancel);
            AcceptButton = ok;
            CancelButton = cancel;
            List.Dock = DockStyle.Fill;
            List.IntegralHeight = false;
            foreach (object item in items)
                if (item != null)
                    List.Items.Add(item);
            // The default is matched by ToString ignoring case, so an enum value matches its name.
            // When several items match, the last one is selected.
            if (selected != null)
                for (int i = 0; i < List.Items.Count; i++)
                    if (string.Compare(List.Items[i].ToString(), selected.ToString(), StringComparison.OrdinalIgnoreCase) == 0)
                        List.SelectedIndex = i;
            // A double click accepts the item under the selection like OK.
            List.DoubleClick += delegate { DialogResult = DialogResult.OK; Close(); };
            Controls.Add(List);
            Controls.Add(buttons);
        }

        /// <summary>
        /// Null when nothing is selected, which Show methods treat as keeping the default.
        /// </summary>
        protected object Picked
        {
            get { return List.SelectedItem; }
        }
    }

    /// <summary>Picks a line weight; finalSelected is the default value unless OK was pressed on another.</summary>
    public class GetLineWeightDialog : vdPickListDialog
    {
        public VdConstLineWeight finalSelected;

        /// <summary>
        /// Every VdConstLineWeight value is listed, with the default preselected by name.
        /// </summary>
        GetLineWeightDialog(VdConstLineWeight defaultValue)
            : base("Line Weight", Enum.GetValues(typeof(VdConstLineWeight)), defaultValue)
        {
            finalSelected = defaultValue;
        }

        public static GetLineWeightDialog Show(vdDocument document, WinControl owner, VdConstLineWeight defaultValue, bool showByLayer)
        {
            GetLineWeightDialog dlg = new GetLineWeightDialog(defaultValue);
            // A null pick keeps the default even after OK.
            if (vdItemsPropertiesDialog.ShowModal(dlg, owner) == DialogResult.OK && dlg.Picked != null)
                dlg.finalSelected = (VdConstLineWeight)dlg.Picked;
            return dlg;
        }
    }

    /// <summary>Picks a line type of the document by name; finalSelected is the name.</summary>
    public class GetLineTypeDialog : vdPickListDialog
    {
        public string finalSelected;

        GetLineTypeDialog(vdDocument document, string defaultName, bool showByLayer)
            : base("Line Types", LineTypeNames(document, showByLayer), defaultName)
        {
            finalSelected = defaultName;
        }

        /// <summary>
        /// Lists the names of the document's line types, leaving out "BYLAYER" (matched ignoring
        /// case) unless showByLayer is set.
        /// </summary>
        static ArrayList LineTypeNames(vdDocument document, bool showByLayer)
        {
            ArrayList names = new ArrayList();
            foreach (vdLineType lt in document.LineTypes)
                if (lt != null && (showByLayer || string.Compare(lt.Name, "BYLAYER", StringComparison.OrdinalIgnoreCase) != 0))
                    names.Add(lt.Name);
            return names;
        }

        public static GetLineTypeDialog Show(vdDocument document, WinControl owner, string defaultName, bool showByLayer)
        {
            GetLineTypeDialog dlg = new GetLineTypeDialog(document, defaultName, showByLayer);
            // After OK, the picked name replaces the default name.
            if (vdItemsPropertiesDialog.ShowModal(dlg, owner) == DialogResult.OK && dlg.Picked != null)
                dlg.finalSelected = dlg.Picked.ToString();
            return dlg;
        }
    }

    /// <summary>Picks a hatch pattern of the document; finalSelected is the default unless OK was pressed on another.</summary>
    public class GetHatchPatternsDialog : vdPickListDialog
    {
        public vdHatchPattern finalSelected;

        /// <summary>
        /// The document's hatch patterns are listed, with the default matched by its ToString.
        /// </summary>
        GetHatchPatternsDialog(vdDocument document, vdHatchPattern defaultValue)
            : base("Hatch Patterns", document.HatchPatterns, defaultValue)
        {
            finalSelected = defaultValue;
        }

        public static GetHatchPatternsDialog Show(vdDocument document, WinControl owner, vdHatchPattern defaultValue)
        {
            GetHatchPatternsDialog dlg = new GetHatchPatternsDialog(document, defaultValue);
            // The type check also covers a null pick, which keeps the default.
            if (vdItemsPropertiesDialog.ShowModal(dlg, owner) == DialogResult.OK && dlg.Picked is vdHatchPattern)
                dlg.finalSelected = (vdHatchPattern)dlg.Picked;
            return dlg;
        }
    }
}
