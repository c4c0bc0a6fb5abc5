/*
 * Runs a Windows Forms window over a ContainmentFillSession, showing how full each containment
 * element is. The upper grid lists the session's items after the status and word filters. Its
 * current row drives the settings bar, the circuits grid below and the cross-section view. Each
 * edit (settings, sized-as method, compartments, ticked circuits) changes that ContainmentItem,
 * calls session.Calculate on it and redraws its row and section. The filling and showingSettings
 * flags stop handlers from reacting to values the form sets in code. Load replaces the session in
 * place after SaveKept. Pick and Add circuits close the form with DialogResult.Retry and set
 * Action, so whoever showed it can read Action, SelectedItems and Session.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using ElementId = Autodesk.Revit.DB.ElementId;
using View = Autodesk.Revit.DB.View;
using UIDocument = Autodesk.Revit.UI.UIDocument;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>
    /// Containment fill: how full the cable trays, trunking and conduits are with the cables
    /// that run in them, how much room is left for more, and whether each is big enough.
    ///
    /// The top grid lists the containment in scope (selected, in the active view, in chosen views
    /// or sheets, or every one in the model); selecting a row shows the circuits that run in it in
    /// the grid below, with its cross-section beside them. The settings are the containment's own,
    /// and are kept on it; Write to model puts the results on it as [eom] Containment parameters,
    /// and CSV exports them.
    /// </summary>
    public class ContainmentFillForm : Form
    {
        /// <summary>
        /// None is the default. Only the Pick… and Add circuits… buttons set the other two, just
        /// before closing with DialogResult.Retry.
        /// </summary>
        public enum FormAction { None, AddCircuits, PickContainment }

        /// <summary>
        /// Stays None when the form ends through Close or Esc, which give DialogResult.Cancel.
        /// </summary>
        public FormAction Action { get; private set; }

        /// <summary>
        /// The containment rows to treat a follow-up action on, set before that action closes the
        /// form: the rows selected when AddCircuits is chosen.
        /// </summary>
        public List<ContainmentItem> SelectedItems { get; private set; }

        /// <summary>
        /// Exposed because LoadScope swaps in a newly loaded session, so after Load the session
        /// passed to the constructor is no longer the one shown.
        /// </summary>
        public ContainmentFillSession Session
        {
            get { return session; }
        }

        /// <summary>
        /// Not readonly: LoadScope replaces it, and every later read (Calculate, writes, export,
        /// report) goes to the new one.
        /// </summary>
        ContainmentFillSession session;
        readonly UIDocument uidoc;
        /// <summary>
        /// The form writes Kind, Views, StatusFilter and Find back onto this object, so the
        /// caller's scope holds the last choices when the form closes.
        /// </summary>
        readonly ContainmentScope scope;
        bool filling;              // set while the grids are being set up, so handlers stand down
        bool showingSettings;      // set while the settings are being set up, so they are not read back

        /// <summary>
        /// Each row's Tag holds its ContainmentItem; the cells are display only, except the Method
        /// combo.
        /// </summary>
        readonly DataGridView items = new DataGridView();
        /// <summary>
        /// Rows are tagged with the CircuitCables of the current item; only the Include checkbox is
        /// editable.
        /// </summary>
        readonly DataGridView circuits = new DataGridView();
        /// <summary>
        /// These boxes and the spacing combo mirror the current item through ShowSettings, and user
        /// changes go out through ApplyToSelected.
        /// </summary>
        readonly NumericUpDown spare = new NumericUpDown();
        readonly NumericUpDown trunkingFill = new NumericUpDown();
        readonly NumericUpDown conduitFill = new NumericUpDown();
        readonly ComboBox spacing = new ComboBox();
        readonly Button compartments = new Button();
        readonly Label compartmentsNote = new Label();
        readonly Label circuitsTitle = new Label();
        readonly ContainmentSectionView section = new ContainmentSectionView();
        readonly RadioButton inSelection = new RadioButton();
        readonly RadioButton inActiveView = new RadioButton();
        readonly RadioButton inViews = new RadioButton();
        readonly RadioButton inModel = new RadioButton();
        /// <summary>
        /// Holds ViewItem wrappers; LoadScope reads the ticked ones' View.Id back into scope.Views.
        /// </summary>
        readonly CheckedListBox views = new CheckedListBox();
        readonly Label scopeNote = new Label();
        readonly ComboBox statusFilter = new ComboBox();
        readonly TextBox find = new TextBox();
        readonly Label shownCount = new Label();
        /// <summary>
        /// Sits in the bottom button bar and is filled by ShowScopeNote with the elements the
        /// session could not size.
        /// </summary>
        readonly Label skipped = new Label();

        public ContainmentFillForm(UIDocument uidoc, ContainmentFillSession session, ContainmentScope scope,
                                   IEnumerable<ContainmentItem> selected)
        {
            this.uidoc = uidoc;
            this.session = session;
            this.scope = scope;
            // A null selection becomes an empty list. SelectRows uses this list when the form is
            // shown, to select the matching rows.
            SelectedItems = (selected ?? Enumerable.Empty<ContainmentItem>()).ToList();

            Text = "EOM Containment Fill (Beta)";
            Size = new Size(1400, 920);
            MinimumSize = new Size(900, 560);
            StartPosition = FormStartPosition.CenterScreen;
            ShowIcon = false;
            ShowInTaskbar = false;
            Font = new Font("Segoe UI", 9f);

            // The order of adding matters: WinForms docks the last added control first. So the
            // scope panel takes the very top and the settings panel sits under it. The body, added
            // first, fills whatever space is left.
            Controls.Add(MakeBody());
            Controls.Add(MakeSettings());
            Controls.Add(MakeScope());
            Controls.Add(MakeButtons());

            // Rows are filled now. The selection and the circuits are put in place once the form
            // is shown, after the two splitter handlers registered in MakeBody have run.
            FillItems();
            ShowScopeNote();
            Shown += (s, e) => SelectRows();
        }

        // What is being filled, and whose containment is on offer.
        TableLayoutPanel MakeScope()
        {
            // Three columns: the radio buttons, the view and sheet list, then Load/Pick with the
            // note. The last column takes the remaining width.
            var panel = new TableLayoutPanel
            {
                Dock = DockStyle.Top,
                AutoSize = true,
                ColumnCount = 3,
                Padding = new Padding(8, 8, 8, 0)
            };
            panel.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            panel.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            panel.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f));

            var options = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, AutoSize = true, WrapContents = false };
            options.Controls.Add(new Label
            { Text = "Containment to size", AutoSize = true, Font = new Font(Font, FontStyle.Bold), Margin = new Padding(0, 0, 0, 4) });
            // The count is what scope.Selected held when the form opened; this text is not
            // refreshed after Load.
            inSelection.Text = "Selected in the model (" + scope.Selected.Count + ")";
            inActiveView.Text = "Seen in the active view";
            inViews.Text = "Seen in the views and sheets ticked";
            inModel.Text = "All in the model";
            foreach (var r in new[] { inSelection, inActiveView, inViews, inModel })
            {
                r.AutoSize = true;
                options.Controls.Add(r);
            }
            // Exactly one radio is checked, matching scope.Kind. All four share one container, so
            // WinForms keeps them mutually exclusive.
            inSelection.Checked = scope.Kind == ScopeKind.Selected;
            inActiveView.Checked = scope.Kind == ScopeKind.ActiveView;
            inViews.Checked = scope.Kind == ScopeKind.Views;
            inModel.Checked = scope.Kind == ScopeKind.Model;
            // The list is only usable while the views option is chosen. Its starting state is set
            // just below from the same radio.
            inViews.CheckedChanged += (s, e) => views.Enabled = inViews.Checked;

            views.Width = 360;
            views.Height = 104;
            views.CheckOnClick = true;
            views.Enabled = inViews.Checked;
            views.Margin = new Padding(12, 20, 12, 0);
            // Each choice is added ticked when its Id is already in scope.Views, so the last tick
            // set comes back on reopening.
            foreach (var v in ContainmentScope.Choices(uidoc.Document))
                views.Items.Add(new ViewItem(v), scope.Views.Contains(v.Id));

            var side = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, AutoSize = true, WrapContents = false, Margin = new Padding(12, 0, 0, 0) };
            var row = new FlowLayoutPanel { AutoSize = true, WrapContents = false };
            var load = new Button { Text = "Load", Width = 100, Height = 30, Font = new Font(Font, FontStyle.Bold),
                                    Margin = new Padding(0, 20, 8, 4) };
            load.Click += (s, e) => LoadScope();
            var pickButton = new Button { Text = "Pick…", Width = 90, Height = 30, Margin = new Padding(0, 20, 0, 4) };
            // The form does no picking itself. It records PickContainment and closes with Retry,
            // leaving SelectedItems as it was.
            pickButton.Click += (s, e) =>
            {
                Action = FormAction.PickContainment;
                DialogResult = DialogResult.Retry;
                Close();
            };
            var tip = new ToolTip();
            tip.SetToolTip(load,
                "Sizes the containment chosen. What was set for the containment shown now is kept on it first.");
            tip.SetToolTip(pickButton, "Pick cable trays and conduits in the model to size.");
            row.Controls.Add(load);
            row.Controls.Add(pickButton);
            scopeNote.AutoSize = true;
            scopeNote.ForeColor = SystemColors.GrayText;
            side.Controls.Add(row);
            side.Controls.Add(scopeNote);

            panel.Controls.Add(options, 0, 0);
            panel.Controls.Add(views, 1, 0);
            panel.Controls.Add(side, 2, 0);
            return panel;
        }

        // Swaps the containment in scope. The settings the current one was sized with are written
        // to it first.
        void LoadScope()
        {
            // The radios are tested in order; if none were checked, the choice falls through to
            // Model.
            var kind = inSelection.Checked ? ScopeKind.Selected
                : inActiveView.Checked ? ScopeKind.ActiveView
                : inViews.Checked ? ScopeKind.Views
                : ScopeKind.Model;
            var ids = views.CheckedItems.Cast<ViewItem>().Select(v => v.View.Id).ToList();
            // With Views chosen but nothing ticked, it stops here, before anything is saved or the
            // scope is touched.
            if (kind == ScopeKind.Views && ids.Count == 0)
            {
                MessageBox.Show(this, "Tick the views or sheets to take the containment from.", Text,
                                MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }

            // The wait cursor is reset in finally even if saving or loading throws; such an
            // exception then leaves the click handler unhandled.
            Cursor = Cursors.WaitCursor;
            try
            {
                int unsaved;
                // Saving has to happen before the session is replaced, or edits on the items shown
                // now would be lost with the old session. A nonzero unsaved count only warns;
                // loading still goes ahead.
                session.SaveKept(out unsaved);   // what was set for the containment shown now is kept on it
                if (unsaved > 0)
                    MessageBox.Show(this, "What was set for " + unsaved
                        + " containment element(s) could not be kept on them; another user may have them borrowed.",
                        Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);

                // The scope is updated only after the save. scope.Containment then gathers the
                // elements for the chosen kind, using the active view, and a new session is loaded
                // from them.
                scope.Kind = kind;
                scope.Views = new HashSet<ElementId>(ids);
                session = ContainmentFillSession.Load(uidoc.Document, scope.Containment(uidoc.Document, uidoc.ActiveView));
            }
            finally
            {
                Cursor = Cursors.Default;
            }

            // The old SelectedItems belong to the discarded session and could never match a new
            // row, so they are cleared and SelectRows falls back to the first row.
            SelectedItems = new List<ContainmentItem>();
            FillItems();
            ShowScopeNote();
            SelectRows();
        }

        void ShowScopeNote()
        {
            string where = scope.Kind == ScopeKind.Selected ? "selected"
                : scope.Kind == ScopeKind.ActiveView ? "in the active view"
                : scope.Kind == ScopeKind.Views ? "in " + scope.Views.Count + " view(s) and sheet(s)"
                : "in the model";
            // With nothing found, a hint to Load other containment or Pick some is appended.
            scopeNote.Text = session.Items.Count + " cable trays and conduits " + where
                           + (session.Items.Count == 0 ? "; choose others and Load, or Pick them" : "");
            // At most three skipped entries are listed, with an ellipsis when there are more. For
            // example, five skipped gives "5 not sized: a; b; c…". With none the label is blank.
            skipped.Text = session.Skipped.Count == 0 ? ""
                : session.Skipped.Count + " not sized: " + string.Join("; ", session.Skipped.Take(3))
                  + (session.Skipped.Count > 3 ? "…" : "");
        }

        Control MakeFilter()
        {
            var bar = new FlowLayoutPanel { Dock = DockStyle.Top, AutoSize = true, Padding = new Padding(4, 4, 4, 2), WrapContents = false };
            bar.Controls.Add(new Label { Text = "Show", AutoSize = true, Margin = new Padding(0, 6, 4, 0) });
            statusFilter.DropDownStyle = ComboBoxStyle.DropDownList;
            statusFilter.Width = 160;
            // These positions are the case numbers Filtered switches on (0 All to 6 With
            // warnings), so both must change together.
            statusFilter.Items.AddRange(new object[] { "All", "Undersized", "No spare", "Undersized or no spare",
                                                       "OK", "Empty", "With warnings" });
            // A stored index outside 0..6 is clamped into range. For example, 9 becomes 6 and -1
            // becomes 0.
            statusFilter.SelectedIndex = Math.Max(0, Math.Min(statusFilter.Items.Count - 1, scope.StatusFilter));
            statusFilter.Margin = new Padding(0, 3, 18, 0);
            // SelectionChangeCommitted fires only for a user's choice, not for SelectedIndex set
            // in code. The choice is stored on the scope, the rows are rebuilt and a current row
            // is kept.
            statusFilter.SelectionChangeCommitted += (s, e) => { scope.StatusFilter = statusFilter.SelectedIndex; FillItems(); KeepCurrent(); };
            bar.Controls.Add(statusFilter);
            bar.Controls.Add(new Label { Text = "Find", AutoSize = true, Margin = new Padding(0, 6, 4, 0) });
            find.Width = 240;
            CueBanner.Set(find, "id, type, size, level, status…");
            // The saved text is restored before the TextChanged handler is attached, so it doesn't
            // refill the grid while the form is still being built.
            find.Text = scope.Find;
            find.TextChanged += (s, e) => { scope.Find = find.Text; FillItems(); KeepCurrent(); };
            new ToolTip().SetToolTip(find, "Shows the containment whose element Id, type, size, level, sizing, required or recommended size,"
                                         + " status or warnings have all the words typed.");
            var clear = new Button { Text = "✕", Width = 26, Height = find.Height, Margin = new Padding(2, 2, 12, 0),
                                     FlatStyle = FlatStyle.Flat };
            clear.FlatAppearance.BorderSize = 0;
            // Clearing raises TextChanged, which refilters through the handler above.
            clear.Click += (s, e) => find.Clear();
            shownCount.AutoSize = true;
            shownCount.ForeColor = SystemColors.GrayText;
            shownCount.Margin = new Padding(0, 6, 0, 0);
            bar.Controls.Add(find);
            bar.Controls.Add(clear);
            bar.Controls.Add(shownCount);
            return bar;
        }

        List<ContainmentItem> Filtered()
        {
            // Index 0, or any index not listed, leaves every item in.
            IEnumerable<ContainmentItem> items = session.Items;
            switch (statusFilter.SelectedIndex)
            {
                case 1: items = items.Where(i => i.Status == FillStatus.Undersized); break;
                case 2: items = items.Where(i => i.Status == FillStatus.NoSpare); break;
                case 3: items = items.Where(i => i.Status == FillStatus.Undersized || i.Status == FillStatus.NoSpare); break;
                case 4: items = items.Where(i => i.Status == FillStatus.OK); break;
                case 5: items = items.Where(i => i.Status == FillStatus.Empty); break;
                case 6: items = items.Where(i => i.Warnings.Length > 0); break;
            }
            // The search text is split on spaces and tabs. Every word must then appear,
            // case-insensitively and in any order, somewhere in the row's joined text. For
            // example, "300 tray" keeps a row only if its text contains both "300" and "tray".
            var words = find.Text.Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
            if (words.Length > 0)
                items = items.Where(i =>
                {
                    // The joined text is built afresh for each item on every refilter, including
                    // the session's method description and the status text.
                    string text = i.Element.Id + " " + i.TypeName + " " + i.ModelledSize + " " + i.LevelName + " "
                                + session.MethodDescription(i) + " " + i.Required + " " + i.Recommended + " "
                                + ContainmentFillSession.StatusText(i.Status) + " " + i.Warnings + " " + i.CompartmentsText;
                    return words.All(w => text.IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0);
                });
            // Materialised so the rows keep session.Items' order and the filter isn't re-evaluated
            // per use.
            return items.ToList();
        }

        // Keeps a row marked, so the cables below stay showing while the filter is typed.
        void KeepCurrent()
        {
            // After a refilter the previous current item may be filtered out, leaving no current
            // row. The first row is then made current with filling set, so SelectionChanged
            // doesn't also run FillCircuits. FillCircuits then runs once, and clears the lower
            // pane when no rows are left.
            if (items.CurrentRow == null && items.Rows.Count > 0)
            {
                filling = true;
                items.CurrentCell = items.Rows[0].Cells["Id"];
                filling = false;
            }
            FillCircuits();
        }

        // The settings the selected containment is sized with, below the choice of scope.
        Control MakeSettings()
        {
            var panel = new FlowLayoutPanel
            {
                Dock = DockStyle.Top,
                AutoSize = true,
                Padding = new Padding(8, 8, 8, 4),
                WrapContents = true
            };
            // The heading tells the user the settings are per containment and that a change
            // reaches every selected row, as ApplyToSelected does.
            var heading = new Label { Text = "Selected containment:", AutoSize = true, Margin = new Padding(0, 6, 12, 0),
                                      Font = new Font(Font, FontStyle.Bold) };
            new ToolTip().SetToolTip(heading, "These settings are the selected containment's own, and are kept on it. "
                                            + "A change applies to every selected row.");
            panel.Controls.Add(heading);
            // Spare runs from 0 to 300 %, starting at 25; each change goes to every selected row
            // through ApplyToSelected.
            AddNumber(panel, "Spare capacity (%)", spare, 0, 300, 25,
                "Room left for future cables: the cables in the containment plus this percentage must fit.",
                v => ApplyToSelected(i => i.SparePercent = v));
            var spacingLabel = new Label { Text = "Circuits on trays", AutoSize = true, Margin = new Padding(0, 6, 4, 0) };
            spacing.DropDownStyle = ComboBoxStyle.DropDownList;
            spacing.Width = 110;
            spacing.Margin = new Padding(0, 3, 18, 0);
            // The item order is cast straight to GroupSpacing here and back to an index in
            // ShowSettings, so it must stay in step with that enum.
            spacing.Items.AddRange(new object[] { "Touching", "Spaced 1 × De", "Spaced 2 × De" });
            spacing.SelectedIndex = 0;
            // This also fires when ShowSettings sets the index in code. ApplyToSelected ignores
            // those calls because showingSettings is set. Math.Max guards against -1.
            spacing.SelectedIndexChanged += (s, e) =>
            {
                var g = (GroupSpacing)Math.Max(0, spacing.SelectedIndex);
                ApplyToSelected(i => i.Spacing = g);
            };
            string spacingTip = "The gap between circuit groups on a tray: none, or one or two cable diameters"
                              + " (De, the larger cable of the two groups). The gaps count in the width the tray needs."
                              + " Trunking and conduit are sized by area, with the cables bunched.";
            var spacingTips = new ToolTip();
            spacingTips.SetToolTip(spacingLabel, spacingTip);
            spacingTips.SetToolTip(spacing, spacingTip);
            panel.Controls.Add(spacingLabel);
            panel.Controls.Add(spacing);
            compartments.Text = "Compartments…";
            compartments.AutoSize = true;
            compartments.Margin = new Padding(0, 1, 6, 0);
            compartments.Click += (s, e) => EditCompartments();
            spacingTips.SetToolTip(compartments,
                "Split the tray or trunking into compartments with dividers or spaces: Power for the"
              + " ElectricalOM circuits, and others for fire alarm, data and other services' cables, or kept free."
              + " Applies to every selected row.");
            compartmentsNote.AutoSize = true;
            compartmentsNote.Margin = new Padding(0, 6, 18, 0);
            compartmentsNote.ForeColor = SystemColors.GrayText;
            panel.Controls.Add(compartments);
            panel.Controls.Add(compartmentsNote);
            // Both fill limits run from 10 to 100 %, starting at 45 for trunking and 40 for
            // conduit. Only the one matching the current item's method is enabled.
            AddNumber(panel, "Trunking fill (%)", trunkingFill, 10, 100, 45,
                "The largest share of the trunking's cross-section the cables may take (45% is the usual space factor).",
                v => ApplyToSelected(i => i.TrunkingFillPercent = v));
            AddNumber(panel, "Conduit fill (%)", conduitFill, 10, 100, 40,
                "The largest share of the conduit's bore the cables may take.",
                v => ApplyToSelected(i => i.ConduitFillPercent = v));
            panel.Controls.Add(new Label
            {
                AutoSize = true,
                Margin = new Padding(24, 6, 0, 0),
                ForeColor = SystemColors.GrayText,
                Text = "Trays: circuit groups side by side in one layer, single cores as the installation method"
                     + " lays them. Diameters and weights: typical catalogue values by cable type"
                     + " (ElectricalOM [eom] Cable table, description and type); a cable of a type not known is"
                     + " estimated from its cores."
            });
            return panel;
        }

        /// <summary>
        /// Creates a captioned NumericUpDown bound to a setting. The start value is clamped into
        /// [min, max] because assigning a Value outside that range throws. The ValueChanged handler
        /// is attached only afterwards, so the default isn't pushed to any row.
        /// </summary>
        void AddNumber(FlowLayoutPanel panel, string caption, NumericUpDown box, int min, int max, double value,
                       string tip, Action<double> changed)
        {
            var label = new Label { Text = caption, AutoSize = true, Margin = new Padding(0, 6, 4, 0) };
            box.Minimum = min;
            box.Maximum = max;
            box.DecimalPlaces = 0;
            box.Width = 60;
            box.Value = (decimal)Math.Max(min, Math.Min(max, value));
            box.Margin = new Padding(0, 3, 18, 0);
            box.ValueChanged += (s, e) => changed((double)box.Value);
            var tips = new ToolTip();
            tips.SetToolTip(label, tip);
            tips.SetToolTip(box, tip);
            panel.Controls.Add(label);
            panel.Controls.Add(box);
        }

        Control MakeBody()
        {
            // The upper half holds the filter bar and the containment grid. The lower half holds
            // the circuits grid and the section view side by side.
            var split = new SplitContainer { Dock = DockStyle.Fill, Orientation = Orientation.Horizontal };
            // The splitter is placed once the real height is known: 45 % of it, but at least 120
            // px. For example, 800 px puts it at 360.
            Shown += (s, e) => split.SplitterDistance = Math.Max(120, split.Height * 45 / 100);

            SetUpGrid(items);
            // Only this grid allows several rows; SetUpGrid turns MultiSelect off for both.
            items.MultiSelect = true;
            items.Columns.Add(TextColumn("Id", "Element", 70));
            items.Columns.Add(TextColumn("Type", "Type", 190));
            items.Columns.Add(TextColumn("Level", "Level", 90));
            var method = new DataGridViewComboBoxColumn { Name = "Method", HeaderText = "Sized as", Width = 85,
                                                         FlatStyle = FlatStyle.Flat,
                                                         DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton };
            // The column list holds all three method texts. ShowItem narrows each cell's own list
            // to what suits its element.
            method.Items.AddRange(new object[] { ContainmentFillSession.MethodText(FillMethod.Tray), ContainmentFillSession.MethodText(FillMethod.Trunking), ContainmentFillSession.MethodText(FillMethod.Conduit) });
            items.Columns.Add(method);
            items.Columns.Add(TextColumn("Size", "Modelled (mm)", 95));
            var arrangement = TextColumn("Compartments", "Compartments", 150);
            arrangement.ToolTipText = "The compartments across the tray, with how full each is. Double-click to set them.";
            items.Columns.Add(arrangement);
            items.Columns.Add(TextColumn("Circuits", "Circuits", 60, true));
            items.Columns.Add(TextColumn("Cables", "Cables", 55, true));
            items.Columns.Add(TextColumn("SumD", "ΣØ (mm)", 65, true));
            items.Columns.Add(TextColumn("Area", "Area (mm²)", 75, true));
            items.Columns.Add(TextColumn("Fill", "Fill (%)", 55, true));
            items.Columns.Add(TextColumn("Required", "Required", 175));
            items.Columns.Add(TextColumn("Recommended", "Recommended", 110));
            items.Columns.Add(TextColumn("Weight", "kg/m", 50, true));
            items.Columns.Add(TextColumn("Status", "Status", 80));
            var warnings = TextColumn("Warnings", "Warnings", 200);
            warnings.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            items.Columns.Add(warnings);
            // Every column but Method is read-only.
            foreach (DataGridViewColumn c in items.Columns) c.ReadOnly = c.Name != "Method";
            // Ignored while rows are being built; the code that builds them calls FillCircuits
            // itself.
            items.SelectionChanged += (s, e) => { if (!filling) FillCircuits(); };
            // A combo choice is committed at once, so CellValueChanged fires on the pick rather
            // than when the cell is left.
            items.CurrentCellDirtyStateChanged += (s, e) =>
            {
                if (items.IsCurrentCellDirty && items.CurrentCell is DataGridViewComboBoxCell)
                    items.CommitEdit(DataGridViewDataErrorContexts.Commit);
            };
            items.CellValueChanged += ItemValueChanged;
            // Errors the grid raises, such as a combo value not among its cell's items, are
            // swallowed instead of being thrown.
            items.DataError += (s, e) => e.ThrowException = false;
            // The header row has index -1 and is ignored; only the Compartments cell opens the
            // editor.
            items.CellDoubleClick += (s, e) => { if (e.RowIndex >= 0 && items.Columns[e.ColumnIndex].Name == "Compartments") EditCompartments(); };

            circuitsTitle.Dock = DockStyle.Top;
            circuitsTitle.Height = 24;
            circuitsTitle.Padding = new Padding(4, 5, 0, 0);
            circuitsTitle.Font = new Font(Font, FontStyle.Bold);

            SetUpGrid(circuits);
            circuits.Columns.Add(new DataGridViewCheckBoxColumn { Name = "Include", HeaderText = "In", Width = 34 });
            var number = TextColumn("No", "No.", 40, true);
            number.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            number.DefaultCellStyle.Font = new Font(Font, FontStyle.Bold);
            circuits.Columns.Add(number);
            circuits.Columns.Add(TextColumn("Circuit", "Circuit", 100));
            circuits.Columns.Add(TextColumn("Load", "Load", 140));
            circuits.Columns.Add(TextColumn("Found", "Found by", 80));
            circuits.Columns.Add(TextColumn("Makeup", "[eom] Cable makeup", 190));
            circuits.Columns.Add(TextColumn("SizedAs", "Sized as", 110));
            circuits.Columns.Add(TextColumn("Arrangement", "Lies", 90));
            circuits.Columns.Add(TextColumn("Taken", "Cables taken", 260));
            circuits.Columns.Add(TextColumn("SumD", "ΣØ (mm)", 65, true));
            circuits.Columns.Add(TextColumn("Area", "Area (mm²)", 75, true));
            var note = TextColumn("Note", "Note", 200);
            note.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            circuits.Columns.Add(note);
            foreach (DataGridViewColumn c in circuits.Columns) c.ReadOnly = c.Name != "Include";
            // Each tick is committed at once, so CircuitValueChanged recalculates on the click
            // itself.
            circuits.CurrentCellDirtyStateChanged += (s, e) => { if (circuits.IsCurrentCellDirty) circuits.CommitEdit(DataGridViewDataErrorContexts.Commit); };
            circuits.CellValueChanged += CircuitValueChanged;
            // Moving between circuit rows redraws the section to highlight that circuit.
            circuits.SelectionChanged += (s, e) => { if (!filling) ShowSection(); };

            section.Dock = DockStyle.Fill;
            // Clicking a circuit on the section selects its row, so the two stay linked both ways.
            section.CircuitClicked += SelectCircuit;
            var lower = new SplitContainer { Dock = DockStyle.Fill, Orientation = Orientation.Vertical };
            // 55 % of the width goes to the circuits grid, but at least 300 px.
            Shown += (s, e) => lower.SplitterDistance = Math.Max(300, lower.Width * 55 / 100);
            lower.Panel1.Controls.Add(circuits);
            // The title is added after the grid, so it is docked first at the top and the grid
            // fills the rest; the filter bar above the containment grid works the same way.
            lower.Panel1.Controls.Add(circuitsTitle);
            lower.Panel2.Controls.Add(section);
            split.Panel1.Controls.Add(items);
            split.Panel1.Controls.Add(MakeFilter());
            split.Panel2.Controls.Add(lower);
            return split;
        }

        Control MakeButtons()
        {
            // Right-to-left flow puts the first button added, Close, at the right edge; the
            // skipped label ends up leftmost.
            var panel = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true, Padding = new Padding(8),
                                              FlowDirection = FlowDirection.RightToLeft };
            // Close and Esc both end the form with Cancel, leaving Action at None.
            var close = new Button { Text = "Close", Width = 100, DialogResult = DialogResult.Cancel };
            var write = new Button { Text = "Write to model", Width = 120 };
            var exportButton = new Button { Text = "Export CSV…", Width = 110 };
            var report = new Button { Text = "Report…", Width = 100 };
            var add = new Button { Text = "Add circuits…", Width = 110 };
            CancelButton = close;
            var writeTip = new ToolTip();
            writeTip.SetToolTip(write, "Writes the results into [eom] Containment parameters on the cable trays and conduits shown in the table, for tags and schedules.");
            writeTip.SetToolTip(exportButton, "Exports the containment shown in the table, one line per circuit.");
            writeTip.SetToolTip(add, "Pick devices, equipment or wires in the model; their circuits are added to the selected containment. "
                               + "Circuits added and unticked are kept with each containment when this closes.");
            writeTip.SetToolTip(report, "A printable report: an overview of the containment, then each with its section and its circuits. "
                               + "With two or more rows selected, of those; otherwise of all shown. "
                               + "Print it, or save it as a PDF with Microsoft Print to PDF.");
            write.Click += (s, e) => WriteToModel();
            exportButton.Click += (s, e) => ExportCsv();
            report.Click += (s, e) => ShowReport();
            add.Click += (s, e) =>
            {
                // The selection is taken before closing. With none, a message is shown and the
                // form stays open.
                SelectedItems = SelectedRows();
                if (SelectedItems.Count == 0)
                {
                    MessageBox.Show(this, "Select the containment the circuits run in first.", Text,
                                    MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }
                Action = FormAction.AddCircuits;
                DialogResult = DialogResult.Retry;
                Close();
            };
            panel.Controls.Add(close);
            panel.Controls.Add(write);
            panel.Controls.Add(exportButton);
            panel.Controls.Add(report);
            panel.Controls.Add(add);
            skipped.AutoSize = true;
            skipped.Margin = new Padding(0, 6, 24, 0);
            skipped.ForeColor = Color.DarkRed;
            panel.Controls.Add(skipped);
            return panel;
        }

        static void SetUpGrid(DataGridView g)
        {
            g.Dock = DockStyle.Fill;
            g.AllowUserToAddRows = false;
            g.AllowUserToDeleteRows = false;
            g.AllowUserToResizeRows = false;
            g.RowHeadersVisible = false;
            g.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            g.MultiSelect = false;
            g.BackgroundColor = SystemColors.Window;
            g.BorderStyle = BorderStyle.None;
            // EditOnEnter lets a single click open the Method combo or toggle the Include box.
            g.EditMode = DataGridViewEditMode.EditOnEnter;
            g.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        }

        /// <summary>
        /// Builds a text column; number columns are right-aligned.
        /// </summary>
        static DataGridViewTextBoxColumn TextColumn(string name, string header, int width, bool number = false)
        {
            var c = new DataGridViewTextBoxColumn { Name = name, HeaderText = header, Width = width };
            if (number) c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            return c;
        }

        void FillItems()
        {
            // The current item is remembered before the rows are cleared, so the same item can be
            // made current again if it still passes the filter.
            var current = CurrentItem();
            var shown = Filtered();
            // Set while rebuilding so SelectionChanged doesn't run FillCircuits for each added
            // row.
            filling = true;
            items.Rows.Clear();
            foreach (var i in shown)
            {
                int index = items.Rows.Add();
                items.Rows[index].Tag = i;
                ShowItem(items.Rows[index]);
                // Matched by reference to the remembered item.
                if (i == current) items.CurrentCell = items.Rows[index].Cells["Id"];
            }
            filling = false;
            // For example, "12 of 40 shown". It is blank when the session has no items at all.
            shownCount.Text = session.Items.Count == 0 ? "" : shown.Count + " of " + session.Items.Count + " shown";
        }

        void ShowItem(DataGridViewRow row)
        {
            var item = (ContainmentItem)row.Tag;
            // The previous flag is restored rather than cleared, because FillItems calls this with
            // filling already set. Setting the Method cell would otherwise fire ItemValueChanged
            // and recalculate.
            bool prior = filling;
            filling = true;
            row.Cells["Id"].Value = item.Element.Id.ToString();
            row.Cells["Type"].Value = item.TypeName;
            row.Cells["Level"].Value = item.LevelName;
            var cell = (DataGridViewComboBoxCell)row.Cells["Method"];
            // A conduit cell lists only Conduit; tray and trunking cells list Tray and Trunking.
            // The list is rebuilt only when its count doesn't fit, so a tray row already holding
            // two entries is left as is.
            if (cell.Items.Count != (item.IsConduit ? 1 : 2))
            {
                cell.Items.Clear();
                if (item.IsConduit) cell.Items.Add(ContainmentFillSession.MethodText(FillMethod.Conduit));
                else cell.Items.AddRange(new object[] { ContainmentFillSession.MethodText(FillMethod.Tray), ContainmentFillSession.MethodText(FillMethod.Trunking) });
            }
            cell.Value = ContainmentFillSession.MethodText(item.Method);
            // A conduit's method can't be changed.
            cell.ReadOnly = item.IsConduit;
            row.Cells["Size"].Value = item.ModelledSize;
            // Conduits show nothing. Trays without compartments show a grey "none".
            row.Cells["Compartments"].Value = item.IsConduit ? "" : item.HasCompartments ? ContainmentFillSession.CompartmentsResult(item) : "none";
            row.Cells["Compartments"].Style.ForeColor = item.HasCompartments ? Color.Empty : SystemColors.GrayText;
            row.Cells["Circuits"].Value = item.CircuitCount;
            row.Cells["Cables"].Value = item.CableCount;
            // Invariant culture keeps "." as the decimal mark. For example, 12.34 shows as 12.3
            // here, an area of 1234.6 as 1235, and a weight of 1.5 as 1.50.
            row.Cells["SumD"].Value = Number(item.SumDiameter, "0.#");
            row.Cells["Area"].Value = Number(item.SumArea, "0");
            row.Cells["Fill"].Value = Number(item.FillPercent, "0.#");
            row.Cells["Required"].Value = item.Required;
            row.Cells["Recommended"].Value = item.Recommended;
            row.Cells["Weight"].Value = Number(item.WeightPerMetre, "0.00");
            row.Cells["Status"].Value = ContainmentFillSession.StatusText(item.Status);
            row.Cells["Warnings"].Value = item.Warnings;
            // The status cell is coloured by status and a little darker when selected, so the
            // colour still reads with the row highlighted.
            Color status = SectionPainter.StatusColour(item.Status);
            row.Cells["Status"].Style.BackColor = status;
            row.Cells["Status"].Style.SelectionBackColor = ControlPaint.Dark(status, 0.1f);
            row.Cells["Status"].Style.SelectionForeColor = Color.Black;
            filling = prior;
        }

        void FillCircuits()
        {
            // The grid is cleared first. ShowSettings runs even with no item, so the settings are
            // disabled when nothing is current.
            circuits.Rows.Clear();
            var item = CurrentItem();
            ShowSettings(item);
            if (item == null)
            {
                circuitsTitle.Text = "Circuits";
                ShowSection();
                return;
            }
            circuitsTitle.Text = "Circuits in " + item.Element.Id + "  (" + item.TypeName + ")";
            bool prior = filling;
            filling = true;
            // Every circuit is listed, including those left out. The tick is set from whether the
            // circuit's system Id is in Excluded.
            foreach (var c in item.AllCircuits)
            {
                int index = circuits.Rows.Add();
                var row = circuits.Rows[index];
                row.Tag = c;
                row.Cells["Include"].Value = !item.Excluded.Contains(c.System.Id);
                row.Cells["Circuit"].Value = c.Reference;
                row.Cells["Load"].Value = c.LoadName;
                row.Cells["Found"].Value = item.FoundBy(c);
                row.Cells["Makeup"].Value = c.Makeup ?? "";
                // Rows of circuits with no kind are left blank. The tooltip gives the cable type
                // and, where the kind records it, what it was told from.
                row.Cells["SizedAs"].Value = c.Kind == null ? "" : c.Kind.Label;
                row.Cells["SizedAs"].ToolTipText = "[eom] Cable type: " + (c.CableType ?? "-")
                                                 + (c.Kind != null && c.Kind.From.Length > 0 ? "\nTold from the " + c.Kind.From : "");
                row.Cells["Arrangement"].Value = c.Cables == null ? "" : CircuitCables.ArrangementText(c.Arrangement);
                row.Cells["Taken"].Value = c.CablesText;
                row.Cells["SumD"].Value = Number(c.TotalDiameter, "0.#");
                row.Cells["Area"].Value = Number(c.TotalArea, "0");
                // A problem takes the place of the notes and turns the whole row dark red.
                row.Cells["Note"].Value = c.Problem ?? string.Join("; ", c.Notes);
                if (c.Problem != null) row.DefaultCellStyle.ForeColor = Color.DarkRed;
            }
            // Numbers are added after all rows exist. filling is restored before ShowSection,
            // which reads the circuits grid's current row.
            ShowNumbers(item);
            filling = prior;
            ShowSection();
        }

        // Each circuit's number and its colour across the section, so the table points at the
        // section and the section is read by number. Circuits that are left out are not numbered.
        void ShowNumbers(ContainmentItem item)
        {
            foreach (DataGridViewRow row in circuits.Rows)
            {
                int number;
                var cell = row.Cells["No"];
                // item.Numbers is keyed by the circuit object itself. A row found there gets the
                // same colour the section uses for that number; any other row is blanked back to
                // default colours.
                if (item.Numbers.TryGetValue((CircuitCables)row.Tag, out number))
                {
                    cell.Value = number;
                    cell.Style.BackColor = ContainmentSectionView.Colour(number);
                    cell.Style.SelectionBackColor = ControlPaint.Dark(cell.Style.BackColor, 0.15f);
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

        // The cross-section as it sits in the tray: the request and the size against the largest
        // share that may be taken, and any warning. The circuit being marked is highlighted on it.
        void ShowSection()
        {
            var item = CurrentItem();
            if (item == null)
            {
                section.ShowItem(null, null, "");
                return;
            }
            // The highlighted circuit is the one current in the circuits grid, if any.
            var selected = circuits.CurrentRow == null ? null : circuits.CurrentRow.Tag as CircuitCables;
            string summary = item.TypeName + "  " + item.ModelledSize + " mm  ·  " + session.MethodDescription(item);
            // The fill line is added only for containment that isn't Empty. It reads, for example,
            // "Fill 38.5%  ·  <required> with 25% spare  ·  <status>".
            if (item.Status != FillStatus.Empty)
            {
                summary += "\nFill " + Number(item.FillPercent, "0.#") + "%  ·  " + item.Required + " with "
                         + Number(item.SparePercent, "0") + "% spare  ·  " + ContainmentFillSession.StatusText(item.Status);
            }
            section.ShowItem(item, selected, summary);
        }

        void SelectCircuit(CircuitCables circuit)
        {
            // Found by reference; a circuit with no row, for instance after a refill, is ignored.
            var row = circuits.Rows.Cast<DataGridViewRow>().FirstOrDefault(r => r.Tag == circuit);
            if (row == null) return;
            circuits.CurrentCell = row.Cells["Circuit"];
            ShowSection();
        }

        void ItemValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            // Only user edits of the Method column pass; values set while rows are built are
            // ignored through filling.
            if (filling || e.RowIndex < 0 || items.Columns[e.ColumnIndex].Name != "Method") return;
            var row = items.Rows[e.RowIndex];
            var item = (ContainmentItem)row.Tag;
            string name = row.Cells["Method"].Value as string;
            FillMethod method;
            // A conduit is always Conduit. For others, anything but the Trunking text counts as
            // Tray.
            if (item.IsConduit) method = FillMethod.Conduit;
            else if (name == ContainmentFillSession.MethodText(FillMethod.Trunking)) method = FillMethod.Trunking;
            else method = FillMethod.Tray;
            // SettingsTouched is raised only when the method really changes.
            if (item.Method != method) item.SettingsTouched = true;
            item.Method = method;
            session.Calculate(item);
            ShowItem(row);
            // The settings bar is redrawn only for the current row, since which fill box and
            // spacing are enabled depends on the method. This edit reaches only the row edited,
            // not the whole selection.
            if (row == items.CurrentRow) { ShowSettings(item); ShowSection(); }
        }

        void CircuitValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            if (filling || e.RowIndex < 0 || circuits.Columns[e.ColumnIndex].Name != "Include") return;
            var item = CurrentItem();
            var circuit = (CircuitCables)circuits.Rows[e.RowIndex].Tag;
            if (item == null || circuit == null) return;
            // The cell value is an object that may be null, so anything but a boxed true counts as
            // unticked and the circuit's system Id goes into Excluded.
            if (true.Equals(circuits.Rows[e.RowIndex].Cells["Include"].Value)) item.Excluded.Remove(circuit.System.Id);
            else item.Excluded.Add(circuit.System.Id);
            session.Calculate(item);
            // The circuits shown belong to the current item, so its row, numbering and section are
            // redrawn after recalculation.
            ShowItem(items.CurrentRow);
            ShowNumbers(item);
            ShowSection();
        }

        // Applies the settings to every selected row, so several containments can be set the same way.
        void ApplyToSelected(Action<ContainmentItem> set)
        {
            // Returns when ShowSettings is setting values in code, so showing an item's settings
            // never writes them to the selected rows.
            if (showingSettings) return;
            var rows = items.SelectedRows.Cast<DataGridViewRow>().ToList();
            // With no row selected, the current row alone takes the change.
            if (rows.Count == 0 && items.CurrentRow != null) rows.Add(items.CurrentRow);
            foreach (var row in rows)
            {
                var item = (ContainmentItem)row.Tag;
                set(item);
                // Each edited item is marked touched and recalculated before its row is redrawn.
                item.SettingsTouched = true;
                session.Calculate(item);
                ShowItem(row);
            }
            ShowSection();
        }

        // Shows the settings of the containment selected: they are its own, and are kept on it.
        void ShowSettings(ContainmentItem item)
        {
            // While set, the value and index assignments below raise change events that
            // ApplyToSelected ignores.
            showingSettings = true;
            if (item != null)
            {
                // Stored values are clamped to each box's range before being shown. For example, a
                // spare of 350 shows as 300, though the item keeps 350 until edited.
                spare.Value = Clamp(spare, item.SparePercent);
                trunkingFill.Value = Clamp(trunkingFill, item.TrunkingFillPercent);
                conduitFill.Value = Clamp(conduitFill, item.ConduitFillPercent);
                spacing.SelectedIndex = (int)item.Spacing;
            }
            spare.Enabled = item != null;
            // Spacing applies only to trays, each fill limit only to its own method, and
            // compartments to anything but conduit.
            spacing.Enabled = item != null && item.Method == FillMethod.Tray;
            compartments.Enabled = item != null && !item.IsConduit;
            compartmentsNote.Text = item == null || item.IsConduit ? ""
                                  : item.HasCompartments ? item.CompartmentsText : "none: all power";
            trunkingFill.Enabled = item != null && item.Method == FillMethod.Trunking;
            conduitFill.Enabled = item != null && item.Method == FillMethod.Conduit;
            showingSettings = false;
        }

        // Splits the selected tray or trunking into compartments; applied to every selected row
        // and kept on each, so the sizing and its report reflect it.
        void EditCompartments()
        {
            var item = CurrentItem();
            if (item == null || item.IsConduit) return;
            // Only selected rows that aren't conduit are edited. If the current row isn't among
            // them, just the current row is.
            var rows = items.SelectedRows.Cast<DataGridViewRow>()
                .Where(r => !((ContainmentItem)r.Tag).IsConduit).ToList();
            if (!rows.Contains(items.CurrentRow)) rows = new List<DataGridViewRow> { items.CurrentRow };
            // The dialog starts from the current item's compartments and is told how many rows it
            // will apply to.
            using (var dialog = new CompartmentsDialog(session, item, rows.Count))
            {
                bool ok = dialog.ShowDialog(this) == DialogResult.OK;
                if (ok)
                {
                    foreach (var row in rows)
                    {
                        var i = (ContainmentItem)row.Tag;
                        // Each row gets its own copy of the plan, so a later edit to one row
                        // doesn't change the others.
                        i.Compartments = CompartmentPlan.Copy(dialog.Compartments);
                        i.OtherFillPercent = dialog.OtherFill;
                        i.SettingsTouched = true;
                        session.Calculate(i);
                    }
                    // Optionally the Service Type is also written to the edited elements. A count
                    // short of the rows edited, or an exception, is reported, while the
                    // compartments stay set.
                    if (dialog.WriteServiceType)
                    {
                        try
                        {
                            var selected = rows.Select(r => (ContainmentItem)r.Tag).ToList();
                            int wrote = session.WriteServiceTypes(selected);
                            if (wrote < selected.Count)
                                MessageBox.Show(this, "The Service Type was set on " + wrote + " of the " + selected.Count
                                                    + " trays; the others could not be changed.", Text,
                                                MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        }
                        catch (Exception ex)
                        {
                            MessageBox.Show(this, "The Service Type could not be set: " + ex.Message, Text,
                                            MessageBoxButtons.OK, MessageBoxIcon.Error);
                        }
                    }
                }
                // On OK every edited row is redrawn; on cancel only the current row is.
                foreach (var row in ok ? rows : new List<DataGridViewRow> { items.CurrentRow }) ShowItem(row);
            }
            ShowSettings(item);
            ShowSection();
        }

        /// <summary>
        /// Keeps a value inside the box's Minimum and Maximum before it is assigned.
        /// </summary>
        static decimal Clamp(NumericUpDown box, double v)
        {
            return Math.Max(box.Minimum, Math.Min(box.Maximum, (decimal)v));
        }

        ContainmentItem CurrentItem()
        {
            // Null when no row is current, for example when the filter leaves no rows.
            return items.CurrentRow == null ? null : items.CurrentRow.Tag as ContainmentItem;
        }

        List<ContainmentItem> SelectedRows()
        {
            // The items in the grid's SelectedRows collection, which may differ from display
            // order.
            return items.SelectedRows.Cast<DataGridViewRow>().Select(r => (ContainmentItem)r.Tag).ToList();
        }

        List<ContainmentItem> ShownRows()
        {
            // The rows left by the filter, in display order. Write, export and report use these,
            // not every item in the session.
            return items.Rows.Cast<DataGridViewRow>().Select(r => (ContainmentItem)r.Tag).ToList();
        }

        // Put the selection back on the containment the calculation was asked about, or the
        // first one when there is none, so its circuits and section are shown.
        void SelectRows()
        {
            // With no rows, FillCircuits still runs so the lower pane and settings show nothing.
            if (items.Rows.Count == 0)
            {
                FillCircuits();
                return;
            }
            // Rows are matched by reference to SelectedItems. After a Load that list is empty, so
            // the first row is taken.
            var matched = items.Rows.Cast<DataGridViewRow>()
                .Where(r => SelectedItems.Contains((ContainmentItem)r.Tag)).ToList();
            if (matched.Count == 0) matched.Add(items.Rows[0]);
            // The selection is set with filling on, then FillCircuits runs once for the final
            // current row.
            filling = true;
            items.ClearSelection();
            items.CurrentCell = matched[0].Cells["Id"];
            foreach (var row in matched) row.Selected = true;
            filling = false;
            FillCircuits();
        }

        void WriteToModel()
        {
            // Only the rows the filter shows are written.
            var shown = ShownRows();
            if (shown.Count == 0) return;
            try
            {
                int wrote = session.WriteParameters(shown);
                // The count written may be smaller than the number shown; the message gives both.
                MessageBox.Show(this, "Results written to " + wrote + " of the " + shown.Count + " element(s) shown.", Text,
                                MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            catch (Exception ex)
            {
                MessageBox.Show(this, "The results could not be written: " + ex.Message, Text,
                                MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        // With two or more rows chosen, those are reported; otherwise everything shown is.
        void ShowReport()
        {
            // This local list hides the grid field of the same name inside this method.
            var items = SelectedRows();
            // A single selected row counts as no choice, so everything shown is reported.
            if (items.Count < 2) items = ShownRows();
            if (items.Count == 0) return;
            try
            {
                var report = new ContainmentReport(ContainmentReportBuilder.Build(session, items));
                ContainmentReportForm.Open(this, report);
            }
            catch (Exception ex)
            {
                MessageBox.Show(this, "The report could not be made: " + ex.Message, Text,
                                MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        void ExportCsv()
        {
            var items = ShownRows();
            if (items.Count == 0) return;
            // The dialog is disposed after use. Cancelling writes nothing.
            using (var dialog = new SaveFileDialog
            {
                Filter = "CSV (*.csv)|*.csv",
                FileName = "Containment fill.csv",
                Title = "Export containment fill"
            })
            {
                if (dialog.ShowDialog(this) != DialogResult.OK) return;
                try
                {
                    // One line per circuit, for the rows shown; any error is shown and the form
                    // stays open.
                    session.ExportCsv(dialog.FileName, items);
                }
                catch (Exception ex)
                {
                    MessageBox.Show(this, "The file could not be written: " + ex.Message, Text,
                                    MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
        }

        /// <summary>
        /// Formats with the invariant culture, so numbers read the same on any regional setting.
        /// </summary>
        static string Number(double v, string format)
        {
            return v.ToString(format, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Wraps a View for the checked list, whose entries show the text ToString returns, taken
        /// from ContainmentScope.Describe.
        /// </summary>
        class ViewItem
        {
            public readonly View View;
            public ViewItem(View v) { View = v; }
            public override string ToString() { return ContainmentScope.Describe(View); }
        }
    }
}
