/*
 * Shows a sizing dialog for cable trays, trunking and conduits. The upper grid lists each
 * containment element of the current ContainmentFillSession with its fill result. Below it, a
 * second grid and a section drawing show the circuits of the current row. Edits to the method, the
 * settings bar, the compartments and the circuit ticks are written into the ContainmentItem
 * objects; each edit is followed by session.Calculate on that item and a redraw of its row. The
 * flags filling and showingSettings are raised while the code rewrites grids or controls itself,
 * so the change handlers do not feed those writes back into the items. Picking containment and
 * adding circuits are not done here: the form sets Action, keeps SelectedItems and closes with
 * DialogResult.Retry, and Session hands back whichever session it ended with.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Color = System.Drawing.Color;
using ComboBox = System.Windows.Forms.ComboBox;
using Form = System.Windows.Forms.Form;
using TextBox = System.Windows.Forms.TextBox;
using View = Autodesk.Revit.DB.View;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>Size the selected containment (cable trays, trunking, conduits) for its cables&apos; circuits.</summary>
    public class ContainmentFillForm : Form
    {
        /// <summary>
        /// Tells the code that shows this form what to do after it closes with DialogResult.Retry;
        /// it stays None when the form is simply closed.
        /// </summary>
        public enum FormAction { None, AddCircuits, PickContainment }
        public FormAction Action { get; private set; }
        /// <summary>
        /// The rows to select when the form opens. Add circuits replaces it with the rows then
        /// selected, and LoadScope empties it so the first row of the new session is taken.
        /// </summary>
        public List<ContainmentItem> SelectedItems { get; private set; }
        /// <summary>
        /// May differ from the session passed in, because LoadScope replaces it with one loaded for
        /// the new scope.
        /// </summary>
        public ContainmentFillSession Session { get { return session; } }

        private ContainmentFillSession session;
        private readonly UIDocument uidoc;
        /// <summary>
        /// Shared scope settings: the kind, the ticked views, the status filter and the find text
        /// chosen here are written back into this object, so they remain on it after the form
        /// closes.
        /// </summary>
        private readonly ContainmentScope scope;

        public ContainmentFillForm(UIDocument uidoc, ContainmentFillSession session, ContainmentScope scope, IEnumerable<ContainmentItem> selected)
        {
            this.uidoc = uidoc;
            this.session = session;
            this.scope = scope;
            // Copied into a list, so later changes to the caller's collection do not change which
            // rows SelectRows picks; null gives no preselection.
            this.SelectedItems = (selected == null) ? new List<ContainmentItem>() : selected.ToList();
            Text = "EOM Containment Fill (Beta)";
            Size = new Size(1400, 920);
            MinimumSize = new Size(900, 560);
            StartPosition = FormStartPosition.CenterScreen;
            ShowIcon = false;
            ShowInTaskbar = false;
            Font = new Font("Segoe UI", 9F);

            // The body is added first and docked Fill, so it is laid out last and gets only the
            // space left by the scope and settings bars at the top and the button bar at the
            // bottom.
            Controls.Add(MakeBody());
            Controls.Add(MakeSettings());
            Controls.Add(MakeScope());
            Controls.Add(MakeButtons());
            FillItems();
            ShowScopeNote();
            // Row selection waits for Shown, so FillCircuits runs for the chosen rows once the
            // form is on screen.
            Shown += delegate { SelectRows(); };
        }

        // ----- the containment to take: what was selected, what is shown now, or views/sheets ticked

        private readonly RadioButton inSelection = new RadioButton();
        /// <summary>
        /// The four radio buttons sit in one panel, so only one can be checked at a time; LoadScope
        /// reads them in order and takes Model when none of the first three is checked.
        /// </summary>
        private readonly RadioButton inActiveView = new RadioButton();
        private readonly RadioButton inViews = new RadioButton();
        private readonly RadioButton inModel = new RadioButton();
        /// <summary>
        /// Holds ViewItem wrappers, so LoadScope can cast CheckedItems back to get the views.
        /// </summary>
        private readonly CheckedListBox views = new CheckedListBox();
        private readonly Label scopeNote = new Label();

        private Control MakeScope()
        {
            TableLayoutPanel panel = new TableLayoutPanel
            {
                Dock = DockStyle.Top, AutoSize = true, ColumnCount = 3,
                Padding = new Padding(8, 8, 8, 0)
            };
            panel.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            panel.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            panel.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f));

            FlowLayoutPanel column = new FlowLayoutPanel
            {
                FlowDirection = FlowDirection.TopDown, AutoSize = true, WrapContents = false
            };
            column.Controls.Add(new Label
            {
                Text = "Containment to size", AutoSize = true,
                Font = new Font(Font, FontStyle.Bold), Margin = new Padding(0, 0, 0, 4)
            });
            // The count is the scope's selection when the form is built; LoadScope does not update
            // this text.
            inSelection.Text = "Selected in the model (" + scope.Selected.Count + ")";
            inActiveView.Text = "Seen in the active view";
            inViews.Text = "Seen in the views and sheets ticked";
            inModel.Text = "All in the model";
            foreach (RadioButton radio in new[] { inSelection, inActiveView, inViews, inModel })
            {
                radio.AutoSize = true;
                column.Controls.Add(radio);
            }
            // Each radio button is set from the scope kind, so the one matching the current scope
            // is checked when the form opens.
            inSelection.Checked = scope.Kind == ScopeKind.Selected;
            inActiveView.Checked = scope.Kind == ScopeKind.ActiveView;
            inViews.Checked = scope.Kind == ScopeKind.Views;
            inModel.Checked = scope.Kind == ScopeKind.Model;
            inViews.CheckedChanged += delegate { views.Enabled = inViews.Checked; };

            views.Width = 360;
            views.Height = 104;
            views.CheckOnClick = true;
            views.Enabled = inViews.Checked;
            views.Margin = new Padding(12, 20, 12, 0);
            // Each view from ContainmentScope.Choices is added, ticked if its Id is already in the
            // scope's view set.
            foreach (View view in ContainmentScope.Choices(uidoc.Document))
                views.Items.Add(new ViewItem(view), scope.Views.Contains(view.Id));

            FlowLayoutPanel toLoad = new FlowLayoutPanel
            {
                FlowDirection = FlowDirection.TopDown, AutoSize = true, WrapContents = false,
                Margin = new Padding(12, 0, 0, 0)
            };
            FlowLayoutPanel buttons = new FlowLayoutPanel { AutoSize = true, WrapContents = false };
            Button load = new Button
            {
                Text = "Load", Width = 100, Height = 30, Font = new Font(Font, FontStyle.Bold),
                Margin = new Padding(0, 20, 8, 4)
            };
            load.Click += delegate { LoadScope(); };
            Button pick = new Button
            {
                Text = "Pick…", Width = 90, Height = 30, Margin = new Padding(0, 20, 0, 4)
            };
            // Leaves the picking to the code that shows the form: it records the action and closes
            // with Retry rather than Cancel, so that code can tell a pick from a plain close.
            pick.Click += delegate
            {
                Action = FormAction.PickContainment;
                DialogResult = DialogResult.Retry;
                Close();
            };
            ToolTip tip = new ToolTip();
            tip.SetToolTip(load, "Sizes the containment chosen. What was set for the containment shown now is kept on it first.");
            tip.SetToolTip(pick, "Pick cable trays and conduits in the model to size.");
            buttons.Controls.Add(load);
            buttons.Controls.Add(pick);
            scopeNote.AutoSize = true;
            scopeNote.ForeColor = SystemColors.GrayText;
            toLoad.Controls.Add(buttons);
            toLoad.Controls.Add(scopeNote);

            panel.Controls.Add(column, 0, 0);
            panel.Controls.Add(views, 1, 0);
            panel.Controls.Add(toLoad, 2, 0);
            return panel;
        }

        /// <summary>
        /// Reloads the session for the scope chosen in the radio buttons and the views list, after
        /// saving what was set on the current items.
        /// </summary>
        private void LoadScope()
        {
            ScopeKind kind = inSelection.Checked ? ScopeKind.Selected
                : (inActiveView.Checked ? ScopeKind.ActiveView
                : (inViews.Checked ? ScopeKind.Views : ScopeKind.Model));
            List<ElementId> viewIds = views.CheckedItems.Cast<ViewItem>()
                .Select(v => v.View.Id).ToList();
            // The views choice with nothing ticked would load nothing, so the user is told and
            // both the scope and the session are left unchanged.
            if (kind == ScopeKind.Views && viewIds.Count == 0)
            {
                MessageBox.Show(this, "Tick the views or sheets to take the containment from.", Text,
                    MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            Cursor = Cursors.WaitCursor;
            try
            {
                int kept;
                // Runs before the session is replaced, so the settings of the containment shown
                // now are stored first. kept receives how many could not be stored: 2 gives a
                // warning naming 2 elements, and 0 gives no message.
                session.SaveKept(out kept);
                if (kept > 0)
                    MessageBox.Show(this, "What was set for " + kept + " containment element(s) could not be kept on them; another user may have them borrowed.", Text,
                        MessageBoxButtons.OK, MessageBoxIcon.Warning);
                // The scope is updated only after saving. The new session is then loaded from the
                // containment that this scope now finds in the document and the active view.
                scope.Kind = kind;
                scope.Views = new HashSet<ElementId>(viewIds);
                session = ContainmentFillSession.Load(uidoc.Document,
                    scope.Containment(uidoc.Document, uidoc.ActiveView));
            }
            finally { Cursor = Cursors.Default; }
            // The old selection belongs to the replaced session, so it is dropped and SelectRows
            // falls back to the first row of the new table.
            SelectedItems = new List<ContainmentItem>();
            FillItems();
            ShowScopeNote();
            SelectRows();
        }

        /// <summary>
        /// Writes the item count and where the items came from into the scope note, and the skipped
        /// elements into the red label by the buttons.
        /// </summary>
        private void ShowScopeNote()
        {
            string where = scope.Kind == ScopeKind.Selected ? "selected"
                : (scope.Kind == ScopeKind.ActiveView ? "in the active view"
                : (scope.Kind == ScopeKind.Views ? "in " + scope.Views.Count + " view(s) and sheet(s)" : "in the model"));
            scopeNote.Text = session.Items.Count + " cable trays and conduits " + where
                + (session.Items.Count == 0 ? "; choose others and Load, or Pick them" : "");
            // Shows at most three skip reasons. With five skipped, the label reads "5 not sized:
            // ", then three reasons joined by "; ", then an ellipsis. With none skipped, the label
            // is empty.
            skipped.Text = session.Skipped.Count == 0 ? ""
                : session.Skipped.Count + " not sized: " + string.Join("; ", session.Skipped.Take(3)) + (session.Skipped.Count > 3 ? "…" : "");
        }

        // ----- filter and find

        private readonly ComboBox statusFilter = new ComboBox();
        /// <summary>
        /// The order of the status filter's items is the index that Filtered switches on and that
        /// scope.StatusFilter stores, so the list and that switch must keep the same order.
        /// </summary>
        private readonly TextBox find = new TextBox();
        private readonly Label shownCount = new Label();

        /// <summary>
        /// Builds the filter bar above the containment grid. Its controls restore the last filter
        /// and find text from the scope, and refill the grid whenever the user changes them.
        /// </summary>
        private Control MakeFilter()
        {
            FlowLayoutPanel bar = new FlowLayoutPanel
            {
                Dock = DockStyle.Top, AutoSize = true, Padding = new Padding(4, 4, 4, 2), WrapContents = false
            };

            bar.Controls.Add(new Label { Text = "Show", AutoSize = true, Margin = new Padding(0, 6, 4, 0) });
            statusFilter.DropDownStyle = ComboBoxStyle.DropDownList;
            statusFilter.Width = 160;
            statusFilter.Items.AddRange(new object[] { "All", "Undersized", "No spare", "Undersized or no spare", "OK", "Empty", "With warnings" });
            // A stored index outside the list is clamped: 9 becomes 6 (With warnings) and -1
            // becomes 0 (All).
            statusFilter.SelectedIndex = Math.Max(0, Math.Min(statusFilter.Items.Count - 1, scope.StatusFilter));
            statusFilter.Margin = new Padding(0, 3, 18, 0);
            // SelectionChangeCommitted fires only for choices the user makes, so setting
            // SelectedIndex above does not refill the grid while the form is being built.
            statusFilter.SelectionChangeCommitted += delegate
            {
                scope.StatusFilter = statusFilter.SelectedIndex;
                FillItems();
                KeepCurrent();
            };
            bar.Controls.Add(statusFilter);

            bar.Controls.Add(new Label { Text = "Find", AutoSize = true, Margin = new Padding(0, 6, 4, 0) });
            find.Width = 240;
            CueBanner.Set(find, "id, type, size, level, status…");
            // Set before TextChanged is hooked, so restoring the old find text does not run
            // FillItems during construction.
            find.Text = scope.Find;
            find.TextChanged += delegate
            {
                scope.Find = find.Text;
                FillItems();
                KeepCurrent();
            };
            new ToolTip().SetToolTip(find, "Shows the containment whose element Id, type, size, level, sizing, required or recommended size, status or warnings have all the words typed.");

            Button clear = new Button
            {
                Text = "✕", Width = 26, Height = find.Height,
                Margin = new Padding(2, 2, 12, 0), FlatStyle = FlatStyle.Flat
            };
            clear.FlatAppearance.BorderSize = 0;
            // Clearing the text raises TextChanged, which refills the grid just as typing does.
            clear.Click += delegate { find.Clear(); };

            shownCount.AutoSize = true;
            shownCount.ForeColor = SystemColors.GrayText;
            shownCount.Margin = new Padding(0, 6, 0, 0);
            bar.Controls.AddRange(new Control[] { find, clear, shownCount });
            return bar;
        }

        /// <summary>
        /// Applies the status filter and then the find words to the session's items, and returns
        /// the rows to show in session order.
        /// </summary>
        private List<ContainmentItem> Filtered()
        {
            IEnumerable<ContainmentItem> query = session.Items;
            // Index 0 (All) matches no case here, so the query is left unfiltered.
            switch (statusFilter.SelectedIndex)
            {
                case 1: query = query.Where(i => i.Status == FillStatus.Undersized); break;
                case 2: query = query.Where(i => i.Status == FillStatus.NoSpare); break;
                case 3: query = query.Where(i => i.Status == FillStatus.Undersized || i.Status == FillStatus.NoSpare); break;
                case 4: query = query.Where(i => i.Status == FillStatus.OK); break;
                case 5: query = query.Where(i => i.Status == FillStatus.Empty); break;
                case 6: query = query.Where(i => i.Warnings.Length > 0); break;
            }
            // Words are split on spaces and tabs; empty or blank text keeps every item that passed
            // the status filter.
            string[] words = find.Text.Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
            if (words.Length > 0)
                query = query.Where(i =>
                {
                    // Every word must occur somewhere in this joined text, ignoring case and in
                    // any order. For example, "tray 300" keeps a row whose type contains Tray and
                    // whose size contains 300, even though these are in different fields.
                    string all = i.Element.Id + " " + i.TypeName + " " + i.ModelledSize + " " + i.LevelName + " "
                        + session.MethodDescription(i) + " " + i.Required + " " + i.Recommended + " "
                        + ContainmentFillSession.StatusText(i.Status) + " " + i.Warnings + " " + i.CompartmentsText;
                    return words.All(w => all.IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0);
                });
            return query.ToList();
        }

        /// <summary>
        /// After a refill, the previous current row may have been filtered out; the first shown row
        /// is then made current. The circuits panel is redrawn once for whichever row is current.
        /// </summary>
        private void KeepCurrent()
        {
            if (items.CurrentRow == null && items.Rows.Count > 0)
            {
                // Raised so the grid's SelectionChanged handler does not redraw the circuits;
                // FillCircuits below does that once.
                filling = true;
                items.CurrentCell = items.Rows[0].Cells["Id"];
                filling = false;
            }
            FillCircuits();
        }

        /// <summary>
        /// Builds the settings bar for the selected containment. Each control writes through
        /// ApplyToSelected to every selected row, and ShowSettings loads the controls from the
        /// current row.
        /// </summary>
        private Control MakeSettings()
        {
            FlowLayoutPanel bar = new FlowLayoutPanel
            {
                Dock = DockStyle.Top, AutoSize = true, Padding = new Padding(8, 8, 8, 4), WrapContents = true
            };

            Label about = new Label
            {
                Text = "Selected containment:", AutoSize = true,
                Margin = new Padding(0, 6, 12, 0), Font = new Font(Font, FontStyle.Bold)
            };
            new ToolTip().SetToolTip(about, "These settings are the selected containment's own, and are kept on it. A change applies to every selected row.");
            bar.Controls.Add(about);

            // Range 0 to 300, starting at 25. The starting value is replaced by the current row's
            // own value as soon as ShowSettings runs.
            AddNumber(bar, "Spare capacity (%)", spare, 0, 300, 25,
                "Room left for future cables: the cables in the containment plus this percentage must fit.", v => ApplyToSelected(i => i.SparePercent = v));

            Label layoutLabel = new Label { Text = "Circuits on trays", AutoSize = true, Margin = new Padding(0, 6, 4, 0) };
            spacing.DropDownStyle = ComboBoxStyle.DropDownList;
            spacing.Width = 110;
            spacing.Margin = new Padding(0, 3, 18, 0);
            // The item order must match the GroupSpacing values, because the index is cast
            // straight to that enum.
            spacing.Items.AddRange(new object[] { "Touching", "Spaced 1 × De", "Spaced 2 × De" });
            // Set before the handler is hooked, so this default is not applied to any row.
            spacing.SelectedIndex = 0;
            spacing.SelectedIndexChanged += delegate
            {
                // Math.Max maps the -1 index of an empty selection to the first spacing.
                GroupSpacing s = (GroupSpacing)Math.Max(0, spacing.SelectedIndex);
                ApplyToSelected(i => i.Spacing = s);
            };
            string layoutTip = "The gap between circuit groups on a tray: none, or one or two cable diameters (De, the larger cable of the two groups). The gaps count in the width the tray needs. Trunking and conduit are sized by area, with the cables bunched.";
            ToolTip bandTip = new ToolTip();
            bandTip.SetToolTip(layoutLabel, layoutTip);
            bandTip.SetToolTip(spacing, layoutTip);
            bar.Controls.Add(layoutLabel);
            bar.Controls.Add(spacing);

            compartments.Text = "Compartments…";
            compartments.AutoSize = true;
            compartments.Margin = new Padding(0, 1, 6, 0);
            // Opens the same dialog as double-clicking a Compartments cell.
            compartments.Click += delegate { EditCompartments(); };
            bandTip.SetToolTip(compartments, "Split the tray or trunking into compartments with dividers or spaces: Power for the ElectricalOM circuits, and others for fire alarm, data and other services' cables, or kept free. Applies to every selected row.");
            compartmentsNote.AutoSize = true;
            compartmentsNote.Margin = new Padding(0, 6, 18, 0);
            compartmentsNote.ForeColor = SystemColors.GrayText;
            bar.Controls.Add(compartments);
            bar.Controls.Add(compartmentsNote);

            // Trunking fill runs from 10 to 100 percent, starting at 45; conduit fill has the same
            // range and starts at 40.
            AddNumber(bar, "Trunking fill (%)", trunkingFill, 10, 100, 45,
                "The largest share of the trunking's cross-section the cables may take (45% is the usual space factor).", v => ApplyToSelected(i => i.TrunkingFillPercent = v));
            // Both fill boxes are disabled unless the current row is sized by their method; see
            // ShowSettings.
            AddNumber(bar, "Conduit fill (%)", conduitFill, 10, 100, 40,
                "The largest share of the conduit's bore the cables may take.", v => ApplyToSelected(i => i.ConduitFillPercent = v));

            bar.Controls.Add(new Label
            {
                AutoSize = true, Margin = new Padding(24, 6, 0, 0), ForeColor = SystemColors.GrayText,
                Text = "Trays: circuit groups side by side in one layer, single cores as the installation method lays them. Diameters and weights: typical catalogue values by cable type (ElectricalOM [eom] Cable table, description and type); a cable of a type not known is estimated from its cores."
            });
            return bar;
        }

        /// <summary>
        /// Adds a caption and a whole-number box to the bar. The starting value is clamped into
        /// min..max, so 350 with a maximum of 300 shows as 300.
        /// </summary>
        private void AddNumber(FlowLayoutPanel panel, string caption, NumericUpDown box, int min, int max, double value, string tip, Action<double> changed)
        {
            Label label = new Label { Text = caption, AutoSize = true, Margin = new Padding(0, 6, 4, 0) };
            box.Minimum = min; box.Maximum = max; box.DecimalPlaces = 0;
            box.Width = 60;
            box.Value = (decimal)Math.Max(min, Math.Min(max, value));
            box.Margin = new Padding(0, 3, 18, 0);
            // Hooked after Value is set, so the starting value is not passed to changed. Later
            // user changes and the writes made by ShowSettings both raise this event;
            // ApplyToSelected ignores the writes.
            box.ValueChanged += delegate { changed((double)box.Value); };
            ToolTip tips = new ToolTip();
            tips.SetToolTip(label, tip);
            tips.SetToolTip(box, tip);
            panel.Controls.Add(label);
            panel.Controls.Add(box);
        }

        /// <summary>
        /// Builds the two grids and the section drawing inside splitters: containment rows above,
        /// and below them the current row's circuits beside its cross-section.
        /// </summary>
        private Control MakeBody()
        {
            SplitContainer split = new SplitContainer { Dock = DockStyle.Fill, Orientation = Orientation.Horizontal };
            // The splitter can only be placed once the form has its size: the upper grid gets 45%
            // of the height, but never less than 120 pixels.
            Shown += delegate { split.SplitterDistance = Math.Max(120, split.Height * 45 / 100); };

            SetUpGrid(items);
            // Only this grid allows several selected rows, so settings and compartments can be
            // applied to many elements at once; SetUpGrid leaves multi-select off for the circuits
            // grid.
            items.MultiSelect = true;
            items.Columns.Add(TextColumn("Id", "Element", 70));
            items.Columns.Add(TextColumn("Type", "Type", 190));
            items.Columns.Add(TextColumn("Level", "Level", 90));
            // The column lists all three methods, but ShowItem gives each cell only the methods
            // that are valid for its element.
            DataGridViewComboBoxColumn methodColumn = new DataGridViewComboBoxColumn
            {
                Name = "Method", HeaderText = "Sized as", Width = 85,
                FlatStyle = FlatStyle.Flat, DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
            };
            methodColumn.Items.AddRange(new object[] { ContainmentFillSession.MethodText(FillMethod.Tray), ContainmentFillSession.MethodText(FillMethod.Trunking), ContainmentFillSession.MethodText(FillMethod.Conduit) });
            items.Columns.Add(methodColumn);
            items.Columns.Add(TextColumn("Size", "Modelled (mm)", 95));
            DataGridViewTextBoxColumn tray = TextColumn("Compartments", "Compartments", 150);
            tray.ToolTipText = "The compartments across the tray, with how full each is. Double-click to set them.";
            items.Columns.Add(tray);
            items.Columns.Add(TextColumn("Circuits", "Circuits", 60, true));
            items.Columns.Add(TextColumn("Cables", "Cables", 55, true));
            items.Columns.Add(TextColumn("SumD", "ΣØ (mm)", 65, true));
            items.Columns.Add(TextColumn("Area", "Area (mm²)", 75, true));
            items.Columns.Add(TextColumn("Fill", "Fill (%)", 55, true));
            items.Columns.Add(TextColumn("Required", "Required", 175));
            items.Columns.Add(TextColumn("Recommended", "Recommended", 110));
            items.Columns.Add(TextColumn("Weight", "kg/m", 50, true));
            items.Columns.Add(TextColumn("Status", "Status", 80));
            DataGridViewTextBoxColumn warnings = TextColumn("Warnings", "Warnings", 200);
            warnings.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            items.Columns.Add(warnings);
            // Only the Sized as column can be edited; every other value comes from the session's
            // calculation.
            foreach (DataGridViewColumn column in items.Columns)
                column.ReadOnly = column.Name != "Method";
            // Mono's grid can report a selection while the form is still being built, before the
            // circuits grid below has its columns; that first report has nothing to show.
            items.SelectionChanged += delegate { if (!filling && circuits.Columns.Count > 0) FillCircuits(); };
            // Commits a combo box choice at once, so CellValueChanged and the recalculation run
            // when the choice is made instead of when the cell is left.
            items.CurrentCellDirtyStateChanged += delegate
            {
                if (items.IsCurrentCellDirty && items.CurrentCell is DataGridViewComboBoxCell)
                    items.CommitEdit(DataGridViewDataErrorContexts.Commit);
            };
            items.CellValueChanged += ItemValueChanged;
            // Data errors, such as a cell value that is not in its combo list, are not raised as
            // exceptions.
            items.DataError += delegate(object s, DataGridViewDataErrorEventArgs e) { e.ThrowException = false; };
            // Double-clicking a data row's Compartments cell edits the compartments of the current
            // and selected rows; a header double-click has RowIndex -1 and is ignored.
            items.CellDoubleClick += delegate(object s, DataGridViewCellEventArgs e)
            {
                if (e.RowIndex >= 0 && items.Columns[e.ColumnIndex].Name == "Compartments") EditCompartments();
            };

            circuitsTitle.Dock = DockStyle.Top;
            circuitsTitle.Height = 24;
            circuitsTitle.Padding = new Padding(4, 5, 0, 0);
            circuitsTitle.Font = new Font(Font, FontStyle.Bold);
            SetUpGrid(circuits);
            // Mono ends an edit a tick entered on its own as unticked; a tick is toggled by its click all the same.
            circuits.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2;
            // The In column is the only editable one in the circuits grid; unticking a circuit
            // excludes it from the current containment's fill.
            circuits.Columns.Add(new DataGridViewCheckBoxColumn { Name = "Include", HeaderText = "In", Width = 34 });
            DataGridViewTextBoxColumn order = TextColumn("No", "No.", 40, true);
            order.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            order.DefaultCellStyle.Font = new Font(Font, FontStyle.Bold);
            circuits.Columns.Add(order);
            circuits.Columns.Add(TextColumn("Circuit", "Circuit", 100));
            circuits.Columns.Add(TextColumn("Load", "Load", 140));
            circuits.Columns.Add(TextColumn("Found", "Found by", 80));
            circuits.Columns.Add(TextColumn("Makeup", "[eom] Cable makeup", 190));
            circuits.Columns.Add(TextColumn("SizedAs", "Sized as", 110));
            circuits.Columns.Add(TextColumn("Arrangement", "Lies", 90));
            circuits.Columns.Add(TextColumn("Taken", "Cables taken", 260));
            circuits.Columns.Add(TextColumn("SumD", "ΣØ (mm)", 65, true));
            circuits.Columns.Add(TextColumn("Area", "Area (mm²)", 75, true));
            DataGridViewTextBoxColumn note = TextColumn("Note", "Note", 200);
            note.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            circuits.Columns.Add(note);
            foreach (DataGridViewColumn column in circuits.Columns)
                column.ReadOnly = column.Name != "Include";
            // Commits each tick at once, so the item is recalculated on the click itself.
            circuits.CurrentCellDirtyStateChanged += delegate { if (circuits.IsCurrentCellDirty) circuits.CommitEdit(DataGridViewDataErrorContexts.Commit); };
            circuits.CellValueChanged += CircuitValueChanged;
            // Moving between circuits only changes the highlight in the section; no redraw is done
            // while rows are being filled.
            circuits.SelectionChanged += delegate { if (!filling) ShowSection(); };

            section.Dock = DockStyle.Fill;
            // Clicks in the drawing select the matching circuit row; see SelectCircuit.
            section.CircuitClicked += SelectCircuit;

            SplitContainer lower = new SplitContainer { Dock = DockStyle.Fill, Orientation = Orientation.Vertical };
            // As above for width: once the width is known, the circuits grid gets 55% of it, at
            // least 300 pixels.
            Shown += delegate { lower.SplitterDistance = Math.Max(300, lower.Width * 55 / 100); };
            lower.Panel1.Controls.Add(circuits);
            // The title is added after the grid, so it is docked first and sits above the grid,
            // which is docked Fill.
            lower.Panel1.Controls.Add(circuitsTitle);
            lower.Panel2.Controls.Add(section);

            split.Panel1.Controls.Add(items);
            split.Panel1.Controls.Add(MakeFilter());
            split.Panel2.Controls.Add(lower);
            return split;
        }

        /// <summary>
        /// Builds the bottom bar. With a right-to-left flow, the first button added (Close) sits at
        /// the far right and the skipped label at the far left.
        /// </summary>
        private Control MakeButtons()
        {
            FlowLayoutPanel bar = new FlowLayoutPanel
            {
                Dock = DockStyle.Bottom, AutoSize = true, Padding = new Padding(8), FlowDirection = FlowDirection.RightToLeft
            };
            Button close = new Button { Text = "Close", Width = 100, DialogResult = DialogResult.Cancel };
            Button write = new Button { Text = "Write to model", Width = 120 };
            Button csv = new Button { Text = "Export CSV…", Width = 110 };
            Button report = new Button { Text = "Report…", Width = 100 };
            Button add = new Button { Text = "Add circuits…", Width = 110 };
            // Close carries DialogResult.Cancel and is also the form's Cancel button, so pressing
            // Esc presses Close.
            CancelButton = close;
            ToolTip tip = new ToolTip();
            tip.SetToolTip(write, "Writes the results into [eom] Containment parameters on the cable trays and conduits shown in the table, for tags and schedules.");
            tip.SetToolTip(csv, "Exports the containment shown in the table, one line per circuit.");
            tip.SetToolTip(add, "Pick devices, equipment or wires in the model; their circuits are added to the selected containment. Circuits added and unticked are kept with each containment when this closes.");
            tip.SetToolTip(report, "A printable report: an overview of the containment, then each with its section and its circuits. With two or more rows selected, of those; otherwise of all shown. Print it, or save it as a PDF with Microsoft Print to PDF.");
            write.Click += delegate { WriteToModel(); };
            csv.Click += delegate { ExportCsv(); };
            report.Click += delegate { ShowReport(); };
            // Adding circuits needs target rows: they are stored in SelectedItems before the form
            // closes with Retry, so the code that shows the form knows which containment to add
            // them to.
            add.Click += delegate
            {
                SelectedItems = SelectedRows();
                if (SelectedItems.Count == 0)
                {
                    MessageBox.Show(this, "Select the containment the circuits run in first.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }
                Action = FormAction.AddCircuits;
                DialogResult = DialogResult.Retry;
                Close();
            };
            bar.Controls.Add(close);
            bar.Controls.Add(write);
            bar.Controls.Add(csv);
            bar.Controls.Add(report);
            bar.Controls.Add(add);
            skipped.AutoSize = true;
            skipped.Margin = new Padding(0, 6, 24, 0);
            skipped.ForeColor = Color.DarkRed;
            bar.Controls.Add(skipped);
            return bar;
        }

        // ----- grids

        private static void SetUpGrid(DataGridView g)
        {
            // Common grid setup: full-row selection, with no rows added, deleted or resized by the
            // user. MultiSelect is off here and is turned back on for the containment grid after
            // this call.
            g.Dock = DockStyle.Fill;
            g.AllowUserToAddRows = false;
            g.AllowUserToDeleteRows = false;
            g.AllowUserToResizeRows = false;
            g.RowHeadersVisible = false;
            g.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            g.MultiSelect = false;
            g.BackgroundColor = SystemColors.Window;
            g.BorderStyle = BorderStyle.None;
            // Cells enter edit mode as soon as they get focus; the circuits grid changes this for
            // its tick boxes.
            g.EditMode = DataGridViewEditMode.EditOnEnter;
            g.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        }

        private static DataGridViewTextBoxColumn TextColumn(string name, string header, int width, bool number = false)
        {
            // Name is the key that rows use in Cells[...]; number columns are right-aligned.
            DataGridViewTextBoxColumn column = new DataGridViewTextBoxColumn { Name = name, HeaderText = header, Width = width };
            if (number) column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            return column;
        }

        // ----- the containment table

        private readonly DataGridView items = new DataGridView();
        /// <summary>
        /// Both grids keep their model object in each row's Tag: a ContainmentItem in the
        /// containment grid and a CircuitCables in the circuits grid.
        /// </summary>
        private readonly DataGridView circuits = new DataGridView();
        private readonly NumericUpDown spare = new NumericUpDown();
        private readonly NumericUpDown trunkingFill = new NumericUpDown();
        private readonly NumericUpDown conduitFill = new NumericUpDown();
        private readonly ComboBox spacing = new ComboBox();
        private readonly Button compartments = new Button();
        private readonly Label compartmentsNote = new Label();
        private readonly Label circuitsTitle = new Label();
        private readonly ContainmentSectionView section = new ContainmentSectionView();
        private readonly Label skipped = new Label();
        /// <summary>
        /// True while the code fills or reselects rows; the grid change handlers return at once
        /// while it is set.
        /// </summary>
        private bool filling;
        /// <summary>
        /// True while ShowSettings loads the current row's values into the settings controls, so
        /// ApplyToSelected does not write those values back onto every selected row.
        /// </summary>
        private bool showingSettings;

        /// <summary>
        /// Rebuilds the containment grid from Filtered, keeps the same item current if it is still
        /// shown, and updates the shown count.
        /// </summary>
        private void FillItems()
        {
            // Taken before the rows are cleared, because afterwards no row is current; the item is
            // matched again by reference below.
            ContainmentItem previous = CurrentItem();
            List<ContainmentItem> shown = Filtered();
            filling = true;
            items.Rows.Clear();
            foreach (ContainmentItem item in shown)
            {
                int index = items.Rows.Add();
                items.Rows[index].Tag = item;
                ShowItem(items.Rows[index]);
                if (item == previous) items.CurrentCell = items.Rows[index].Cells["Id"];
            }
            filling = false;
            // Reads, for example, "12 of 40 shown"; it is empty when the session has no items.
            shownCount.Text = session.Items.Count == 0
                ? "" : shown.Count + " of " + session.Items.Count + " shown";
        }

        /// <summary>
        /// Writes every column of one row from its ContainmentItem. It saves and restores filling,
        /// so a call from FillItems leaves that flag raised.
        /// </summary>
        private void ShowItem(DataGridViewRow row)
        {
            ContainmentItem item = (ContainmentItem)row.Tag;
            bool wasFilling = filling;
            filling = true;
            row.Cells["Id"].Value = item.Element.Id.ToString();
            row.Cells["Type"].Value = item.TypeName;
            row.Cells["Level"].Value = item.LevelName;
            DataGridViewComboBoxCell method = (DataGridViewComboBoxCell)row.Cells["Method"];
            // The list is rebuilt only when its size is wrong for the element: one entry for
            // conduit, two (tray and trunking) otherwise. New cells start with the column's three
            // entries, so the first call for a row always rebuilds.
            if (method.Items.Count != (item.IsConduit ? 1 : 2))
            {
                method.Items.Clear();
                if (item.IsConduit)
                    method.Items.Add(ContainmentFillSession.MethodText(FillMethod.Conduit));
                else
                    method.Items.AddRange(new object[] { ContainmentFillSession.MethodText(FillMethod.Tray), ContainmentFillSession.MethodText(FillMethod.Trunking) });
            }
            // Set after the list holds the text for the item's method, so the value is one of the
            // cell's own entries.
            method.Value = ContainmentFillSession.MethodText(item.Method);
            // Conduit can only be sized as conduit, so its cell is locked.
            method.ReadOnly = item.IsConduit;
            row.Cells["Size"].Value = item.ModelledSize;
            // Conduit shows nothing because it takes no compartments; trays and trunking without
            // compartments show a greyed "none".
            row.Cells["Compartments"].Value = item.IsConduit ? "" : (item.HasCompartments ? ContainmentFillSession.CompartmentsResult(item) : "none");
            row.Cells["Compartments"].Style.ForeColor = item.HasCompartments ? Color.Empty : SystemColors.GrayText;
            row.Cells["Circuits"].Value = item.CircuitCount;
            row.Cells["Cables"].Value = item.CableCount;
            row.Cells["SumD"].Value = Number(item.SumDiameter, "0.#");
            row.Cells["Area"].Value = Number(item.SumArea, "0");
            row.Cells["Fill"].Value = Number(item.FillPercent, "0.#");
            row.Cells["Required"].Value = item.Required;
            row.Cells["Recommended"].Value = item.Recommended;
            row.Cells["Weight"].Value = Number(item.WeightPerMetre, "0.00");
            row.Cells["Status"].Value = ContainmentFillSession.StatusText(item.Status);
            row.Cells["Warnings"].Value = item.Warnings;
            // The status cell keeps its colour when selected, darkened by 10%, with black text.
            Color status = SectionPainter.StatusColour(item.Status);
            row.Cells["Status"].Style.BackColor = status;
            row.Cells["Status"].Style.SelectionBackColor = ControlPaint.Dark(status, 0.1F);
            row.Cells["Status"].Style.SelectionForeColor = Color.Black;
            filling = wasFilling;
        }

        /// <summary>
        /// Redraws everything below the containment grid for the current row: the settings bar, the
        /// circuits grid, the order numbers and the section. With no current row, the circuits grid
        /// stays empty and the section is cleared.
        /// </summary>
        private void FillCircuits()
        {
            circuits.Rows.Clear();
            ContainmentItem item = CurrentItem();
            ShowSettings(item);
            if (item == null)
            {
                circuitsTitle.Text = "Circuits";
                ShowSection();
                return;
            }
            circuitsTitle.Text = "Circuits in " + item.Element.Id + "  (" + item.TypeName + ")";
            bool wasFilling = filling;
            filling = true;
            foreach (CircuitCables cables in item.AllCircuits)
            {
                int index = circuits.Rows.Add();
                DataGridViewRow row = circuits.Rows[index];
                row.Tag = cables;
                // Ticked unless cables.System.Id is in item.Excluded; CircuitValueChanged keeps
                // that set in step with the ticks.
                row.Cells["Include"].Value = !item.Excluded.Contains(cables.System.Id);
                row.Cells["Circuit"].Value = cables.Reference;
                row.Cells["Load"].Value = cables.LoadName;
                row.Cells["Found"].Value = item.FoundBy(cables);
                row.Cells["Makeup"].Value = cables.Makeup ?? "";
                row.Cells["SizedAs"].Value = cables.Kind == null ? "" : cables.Kind.Label;
                // The tooltip names the cable type, or "-" if there is none, and adds where the
                // kind was told from when the kind records that.
                row.Cells["SizedAs"].ToolTipText = "[eom] Cable type: " + (cables.CableType ?? "-")
                    + (cables.Kind != null && cables.Kind.From.Length > 0 ? "\nTold from the " + cables.Kind.From : "");
                row.Cells["Arrangement"].Value = cables.Cables == null ? "" : CircuitCables.ArrangementText(cables.Arrangement);
                row.Cells["Taken"].Value = cables.CablesText;
                row.Cells["SumD"].Value = Number(cables.TotalDiameter, "0.#");
                row.Cells["Area"].Value = Number(cables.TotalArea, "0");
                // A problem takes the place of the notes and colours the whole row dark red.
                row.Cells["Note"].Value = cables.Problem ?? string.Join("; ", cables.Notes);
                if (cables.Problem != null) row.DefaultCellStyle.ForeColor = Color.DarkRed;
            }
            ShowNumbers(item);
            filling = wasFilling;
            ShowSection();
        }

        /// <summary>
        /// Numbers each circuit row with its order from the item's Numbers map and colours it with
        /// ContainmentSectionView.Colour for that number. Circuits not in the map get a blank,
        /// uncoloured cell.
        /// </summary>
        private void ShowNumbers(ContainmentItem item)
        {
            foreach (DataGridViewRow row in circuits.Rows)
            {
                int order;
                DataGridViewCell cell = row.Cells["No"];
                if (item.Numbers.TryGetValue((CircuitCables)row.Tag, out order))
                {
                    cell.Value = order;
                    cell.Style.BackColor = ContainmentSectionView.Colour(order);
                    cell.Style.SelectionBackColor = ControlPaint.Dark(cell.Style.BackColor, 0.15F);
                    cell.Style.SelectionForeColor = Color.Black;
                }
                else
                {
                    cell.Value = "";
                    cell.Style.BackColor = Color.Empty;
                    cell.Style.SelectionBackColor = Color.Empty;
                }
            }
        }

        /// <summary>
        /// Passes the current item, the current circuit to highlight and a caption to the section
        /// drawing; with no current item the section is cleared.
        /// </summary>
        private void ShowSection()
        {
            ContainmentItem item = CurrentItem();
            if (item == null)
            {
                section.ShowItem(null, null, "");
                return;
            }
            CircuitCables highlight = circuits.CurrentRow == null ? null : circuits.CurrentRow.Tag as CircuitCables;
            string info = item.TypeName + "  " + item.ModelledSize + " mm  ·  " + session.MethodDescription(item);
            // The second caption line (fill percent, required size with the spare percent, and
            // status) is left off for Empty containment.
            if (item.Status != FillStatus.Empty)
                info += "\nFill " + Number(item.FillPercent, "0.#") + "%  ·  " + item.Required + " with " + Number(item.SparePercent, "0") + "% spare  ·  " + ContainmentFillSession.StatusText(item.Status);
            section.ShowItem(item, highlight, info);
        }

        /// <summary>Clicking a circuit in the section selects it in the table, and back again.</summary>
        private void SelectCircuit(CircuitCables cables)
        {
            // Rows are matched by reference against the clicked CircuitCables; a circuit that is
            // not in the grid is ignored.
            DataGridViewRow row = circuits.Rows.Cast<DataGridViewRow>().FirstOrDefault(r => r.Tag == cables);
            if (row == null) return;
            // Making the row current also moves the highlight, so the drawing marks the circuit
            // just clicked.
            circuits.CurrentCell = row.Cells["Circuit"];
            ShowSection();
        }

        /// <summary>
        /// Handles an edit of the Sized as cell: it maps the chosen text to a method, recalculates
        /// that item and redraws its row. Changes in other columns, and any change made while
        /// filling, are ignored.
        /// </summary>
        private void ItemValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            if (filling || e.RowIndex < 0 || items.Columns[e.ColumnIndex].Name != "Method") return;
            DataGridViewRow row = items.Rows[e.RowIndex];
            ContainmentItem item = (ContainmentItem)row.Tag;
            string text = row.Cells["Method"].Value as string;
            FillMethod method;
            // Conduit is always sized as conduit. For other elements, any text other than the
            // trunking text becomes tray, including an empty or null value.
            if (item.IsConduit) method = FillMethod.Conduit;
            else if (text == ContainmentFillSession.MethodText(FillMethod.Trunking)) method = FillMethod.Trunking;
            else method = FillMethod.Tray;
            // Only a real change marks the settings as touched; choosing the same method again
            // recalculates without marking.
            if (item.Method != method) item.SettingsTouched = true;
            item.Method = method;
            session.Calculate(item);
            ShowItem(row);
            // Only the current row drives the settings bar and the section, and a method change
            // alters which settings are enabled; for example, spacing applies to trays only.
            if (row == items.CurrentRow) { ShowSettings(item); ShowSection(); }
        }

        /// <summary>
        /// Handles a tick in the In column of the circuits grid, which always lists the circuits of
        /// the current containment row.
        /// </summary>
        private void CircuitValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            if (filling || e.RowIndex < 0 || circuits.Columns[e.ColumnIndex].Name != "Include") return;
            ContainmentItem item = CurrentItem();
            CircuitCables cables = (CircuitCables)circuits.Rows[e.RowIndex].Tag;
            if (item == null || cables == null) return;
            // true.Equals returns false for null as well as for false, so a cell with no value
            // counts as unticked.
            if (true.Equals(circuits.Rows[e.RowIndex].Cells["Include"].Value))
                item.Excluded.Remove(cables.System.Id);
            else
                item.Excluded.Add(cables.System.Id);
            // After recalculating, the containment row, the order numbers and the section are
            // redrawn. The circuits grid is not refilled, so the tick stays as the user left it.
            session.Calculate(item);
            ShowItem(items.CurrentRow);
            ShowNumbers(item);
            ShowSection();
        }

        /// <summary>A change made here is applied to the containment on the rows selected.</summary>
        private void ApplyToSelected(Action<ContainmentItem> set)
        {
            // Returns while ShowSettings is loading values; otherwise loading the current row
            // would copy its values onto every selected row.
            if (showingSettings) return;
            List<DataGridViewRow> rows = items.SelectedRows.Cast<DataGridViewRow>().ToList();
            // With no selected rows, the current row alone takes the change.
            if (rows.Count == 0 && items.CurrentRow != null) rows.Add(items.CurrentRow);
            foreach (DataGridViewRow row in rows)
            {
                ContainmentItem item = (ContainmentItem)row.Tag;
                set(item);
                // Each changed row is marked as touched and recalculated on its own, then its grid
                // row is redrawn.
                item.SettingsTouched = true;
                session.Calculate(item);
                ShowItem(row);
            }
            // The settings bar is not reloaded, since it already shows the value just set.
            ShowSection();
        }

        /// <summary>
        /// Loads the current row's settings into the controls and enables only those that apply:
        /// spacing for tray, trunking fill for trunking, conduit fill for conduit, and compartments
        /// for everything except conduit.
        /// </summary>
        private void ShowSettings(ContainmentItem item)
        {
            showingSettings = true;
            if (item != null)
            {
                // Values are clamped to each box's range, so a stored spare of 350 shows as 300;
                // the stored value is not changed, because ApplyToSelected ignores these writes.
                spare.Value = Clamp(spare, item.SparePercent);
                trunkingFill.Value = Clamp(trunkingFill, item.TrunkingFillPercent);
                conduitFill.Value = Clamp(conduitFill, item.ConduitFillPercent);
                // Cast straight to an index, so the order of the spacing list must follow
                // GroupSpacing.
                spacing.SelectedIndex = (int)item.Spacing;
            }
            // With no item, the controls keep their last values but are disabled.
            spare.Enabled = item != null;
            spacing.Enabled = item != null && item.Method == FillMethod.Tray;
            compartments.Enabled = item != null && !item.IsConduit;
            // Reads "none: all power" for trays and trunking without compartments, and is blank
            // for conduit or when no row is current.
            compartmentsNote.Text = (item == null || item.IsConduit) ? "" : (item.HasCompartments ? item.CompartmentsText : "none: all power");
            trunkingFill.Enabled = item != null && item.Method == FillMethod.Trunking;
            conduitFill.Enabled = item != null && item.Method == FillMethod.Conduit;
            showingSettings = false;
        }

        /// <summary>
        /// Edits, through one dialog seeded from the current item, the compartments of the current
        /// row and of any other selected rows that are not conduit.
        /// </summary>
        private void EditCompartments()
        {
            ContainmentItem item = CurrentItem();
            // Conduit has no compartments, so nothing opens when the current row is a conduit,
            // even if trays are selected with it.
            if (item == null || item.IsConduit) return;
            List<DataGridViewRow> rows = items.SelectedRows.Cast<DataGridViewRow>()
                .Where(r => !((ContainmentItem)r.Tag).IsConduit).ToList();
            // If the current row is not among the selected rows, the selection is ignored and only
            // the current row is edited.
            if (!rows.Contains(items.CurrentRow)) rows = new List<DataGridViewRow> { items.CurrentRow };
            // rows.Count tells the dialog how many rows its result will apply to.
            using (CompartmentsDialog dialog = new CompartmentsDialog(session, item, rows.Count))
            {
                bool applied = dialog.ShowDialog(this) == DialogResult.OK;
                if (applied)
                {
                    foreach (DataGridViewRow row in rows)
                    {
                        ContainmentItem other = (ContainmentItem)row.Tag;
                        // Each row gets the result of CompartmentPlan.Copy on the dialog's plan
                        // and the same fill for other services; each row is then marked as touched
                        // and recalculated.
                        other.Compartments = CompartmentPlan.Copy(dialog.Compartments);
                        other.OtherFillPercent = dialog.OtherFill;
                        other.SettingsTouched = true;
                        session.Calculate(other);
                    }
                    // Writing the service type is a separate model change, made only when the
                    // dialog asks for it. A partial result, such as 3 of 5 trays, is reported as a
                    // warning and an exception as an error; the compartments stay applied either
                    // way.
                    if (dialog.WriteServiceType)
                    {
                        try
                        {
                            List<ContainmentItem> touched = rows.Select(r => (ContainmentItem)r.Tag).ToList();
                            int done = session.WriteServiceTypes(touched);
                            if (done < touched.Count)
                                MessageBox.Show(this, "The Service Type was set on " + done + " of the " + touched.Count + " trays; the others could not be changed.", Text,
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        }
                        catch (Exception ex)
                        {
                            MessageBox.Show(this, "The Service Type could not be set: " + ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
                        }
                    }
                }
                // On OK, every edited row is redrawn; on cancel, only the current row is.
                List<DataGridViewRow> shown = applied ? rows : new List<DataGridViewRow> { items.CurrentRow };
                foreach (DataGridViewRow row in shown) ShowItem(row);
            }
            // Afterwards the compartments note and the enabled controls are refreshed for the
            // current item.
            ShowSettings(item);
            ShowSection();
        }

        /// <summary>
        /// Fits a stored value into a box's range; for example, 5 in a box of 10 to 100 gives 10.
        /// </summary>
        private static decimal Clamp(NumericUpDown box, double v)
        {
            return Math.Max(box.Minimum, Math.Min(box.Maximum, (decimal)v));
        }

        /// <summary>
        /// Null when no row is current or when the row's Tag is not a ContainmentItem.
        /// </summary>
        private ContainmentItem CurrentItem()
        {
            return items.CurrentRow == null ? null : items.CurrentRow.Tag as ContainmentItem;
        }

        private List<ContainmentItem> SelectedRows()
        {
            // The items of the highlighted rows; the list is empty when none are highlighted.
            return items.SelectedRows.Cast<DataGridViewRow>().Select(r => (ContainmentItem)r.Tag).ToList();
        }

        private List<ContainmentItem> ShownRows()
        {
            // Every row in the grid, meaning the items left by the status filter and the find
            // words, in display order.
            return items.Rows.Cast<DataGridViewRow>().Select(r => (ContainmentItem)r.Tag).ToList();
        }

        /// <summary>Selects the rows of the chosen containment, or else the first row.</summary>
        private void SelectRows()
        {
            // An empty table still needs FillCircuits, to clear the circuits grid, the settings
            // and the section.
            if (items.Rows.Count == 0)
            {
                FillCircuits();
                return;
            }
            // Rows are matched by reference against SelectedItems; when none match, the first row
            // is taken.
            List<DataGridViewRow> wanted = items.Rows.Cast<DataGridViewRow>()
                .Where(r => SelectedItems.Contains((ContainmentItem)r.Tag)).ToList();
            if (wanted.Count == 0) wanted.Add(items.Rows[0]);
            // Raised so the selection changes below do not each redraw the circuits; FillCircuits
            // runs once at the end.
            filling = true;
            items.ClearSelection();
            // The first wanted row becomes current, so it drives the circuits panel and the
            // settings.
            items.CurrentCell = wanted[0].Cells["Id"];
            foreach (DataGridViewRow row in wanted) row.Selected = true;
            filling = false;
            FillCircuits();
        }

        // ----- writing and export

        private void WriteToModel()
        {
            // Writes results only for the rows shown after filtering, and reports how many of them
            // took the parameters, for example "written to 18 of the 20".
            List<ContainmentItem> shown = ShownRows();
            if (shown.Count == 0) return;
            try
            {
                int written = session.WriteParameters(shown);
                MessageBox.Show(this, "Results written to " + written + " of the " + shown.Count + " element(s) shown.",
                    Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            catch (Exception ex)
            {
                MessageBox.Show(this, "The results could not be written: " + ex.Message, Text,
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void ShowReport()
        {
            // A single selected row counts as no selection: two or more selected rows give a
            // report of those rows, otherwise every shown row is reported.
            List<ContainmentItem> items = SelectedRows();
            if (items.Count < 2) items = ShownRows();
            if (items.Count == 0) return;
            try
            {
                // Building and opening the report share one try, so a failure in either is shown
                // as a message instead of escaping the click handler.
                ContainmentReport report = new ContainmentReport(ContainmentReportBuilder.Build(session, items));
                ContainmentReportForm.Open(this, report);
            }
            catch (Exception ex)
            {
                MessageBox.Show(this, "The report could not be made: " + ex.Message, Text,
                    MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        private void ExportCsv()
        {
            // Exports the shown rows; nothing happens when the table is empty or the save dialog
            // is cancelled.
            List<ContainmentItem> shown = ShownRows();
            if (shown.Count == 0) return;
            using (SaveFileDialog dialog = new SaveFileDialog { Filter = "CSV (*.csv)|*.csv", FileName = "Containment fill.csv", Title = "Export containment fill" })
            {
                if (dialog.ShowDialog(this) != DialogResult.OK) return;
                try { session.ExportCsv(dialog.FileName, shown); }
                catch (Exception ex)
                {
                    MessageBox.Show(this, "The file could not be written: " + ex.Message, Text,
                        MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
        }

        /// <summary>
        /// Formats with the invariant culture, so the decimal separator is always a point: 12.34
        /// with "0.#" gives "12.3", and 0.456 with "0.00" gives "0.46".
        /// </summary>
        private static string Number(double v, string format)
        {
            return v.ToString(format, System.Globalization.CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Wraps a view for the checked list, which shows ContainmentScope.Describe of the view as
        /// the item text.
        /// </summary>
        private class ViewItem
        {
            public readonly View View;
            public ViewItem(View v) { View = v; }
            public override string ToString() { return ContainmentScope.Describe(View); }
        }
    }
}
