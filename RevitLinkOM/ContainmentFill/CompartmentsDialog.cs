/*
 * Edits the compartments of one containment item in a dialog, working on a list of compartments
 * rather than on the item's own list. Every edit changes that working list and then calls
 * Recalculate, which hands the list to the item, runs session.Calculate and writes the computed
 * figures back into the grid and the section view. Each compartment row carries its Compartment in
 * Tag, and each cable row carries its OtherCable, so the order of rows follows the working list
 * and must be rebuilt whenever that list is reordered. The filling flag is set while code writes
 * cells, so the grids' change handlers ignore those writes. OK stores a normalised copy in
 * Compartments; any other close puts back the item's original compartments and other-services fill
 * and sizes the item again.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;

namespace RevitLinkOM.ContainmentFill
{
    /// <summary>
    /// Edits the compartments of a cable tray or trunking, left to right across its width:
    /// what each holds, how wide it is and how it is parted from the one before. The
    /// containment is sized again on every change and shown in the section beside.
    /// </summary>
    public class CompartmentsDialog : Form
    {
        // ----- the two panels: layout, and the cables in the selected compartment ------

        /// <summary>The compartments, left to right, for the containment to adopt.</summary>
        public List<Compartment> Compartments { get; private set; }

        /// <summary>The share of a compartment's cross-section other services' cables may
        /// take, bunched.</summary>
        public double OtherFill => (double)otherFill.Value;

        readonly ContainmentFillSession session;
        readonly ContainmentItem item;
        /// <summary>
        /// The list the item held when the dialog opened, kept so FormClosing can hand it back to
        /// the item when the dialog is not closed by OK.
        /// </summary>
        readonly List<Compartment> original;
        readonly double originalOtherFill;
        /// <summary>
        /// The list every edit changes. Recalculate assigns this same list to item.Compartments,
        /// and picking a preset replaces it outright.
        /// </summary>
        List<Compartment> work;
        readonly ComboBox presets = new ComboBox();
        readonly DataGridView grid = new DataGridView();
        readonly DataGridView cables = new DataGridView();
        readonly Label cablesTitle = new Label();
        readonly Label cablesNote = new Label();
        readonly Panel cablesPanel = new Panel();
        readonly NumericUpDown otherFill = new NumericUpDown();
        readonly CheckBox writeServiceType = new CheckBox();
        readonly ContainmentSectionView section = new ContainmentSectionView();
        readonly Label result = new Label();
        readonly ToolTip tips = new ToolTip { AutoPopDelay = 20000 };
        Button remove;
        Button moveLeft;
        Button moveRight;
        Button addCable;
        Button removeCable;
        Button deletePreset;
        /// <summary>
        /// True while code fills cells. CompartmentChanged, CableChanged and the grid's
        /// CurrentCellChanged handler return at once while it is set, so refreshing the grid does
        /// not feed back into the model.
        /// </summary>
        bool filling;

        /// <summary>Whether OK may write the compartments' services to each tray's Service
        /// Type, for Revit's own tools, view filters, and the services Auto Route uses.</summary>
        public bool WriteServiceType => writeServiceType.Checked && Compartments != null && Compartments.Count > 0;

        /// <summary>
        /// The selected count only changes the intro text: with more than one, it says OK applies
        /// the compartments to all of them.
        /// </summary>
        public CompartmentsDialog(ContainmentFillSession session, ContainmentItem item, int selected)
        {
            this.session = session;
            this.item = item;
            original = item.Compartments;
            originalOtherFill = item.OtherFillPercent;
            // Edits go to the list CompartmentPlan.Copy returns, while original keeps the item's
            // own list for Cancel.
            work = CompartmentPlan.Copy(item.Compartments);
            // An item with no compartments starts with one Power compartment, so the grid always
            // has a row and the circuits always have somewhere to go.
            if (work.Count == 0) work.Add(new Compartment { Services = "Power", Power = true });
            // The unit word is reused in the intro text and in MakeEditor's labels.
            string unit = item.Method == FillMethod.Trunking ? "trunking" : "tray";
            Text = "Compartments (Beta)  ·  " + item.TypeName + "  " + item.ModelledSize + " mm";
            Size = new Size(1440, 780);
            MinimumSize = new Size(1100, 620);
            StartPosition = FormStartPosition.CenterParent;
            ShowIcon = false;
            ShowInTaskbar = false;
            MinimizeBox = false;
            Font = new Font("Segoe UI", 9f);

            var intro = new Label
            {
                Dock = DockStyle.Top,
                AutoSize = false,
                Height = 58,
                Padding = new Padding(10, 10, 10, 0),
                Text = "Split the " + unit + " across its width into compartments, listed left to right as the section shows them. The ElectricalOM " +
                       "circuits go in the compartment ticked for them; the others hold the cables of other services you list, or with none keep their " +
                       "width free. Every change is sized at once and shown in the section on the right." +
                       (selected > 1 ? "  OK gives these compartments to all " + selected + " selected cable trays." : "")
            };
            var split = new SplitContainer { Dock = DockStyle.Fill, Orientation = Orientation.Vertical };
            // The left side holds a wide schedule, so it takes most of the window; set once
            // shown, since dragging the splitter while it is not yet on screen is refused.
            Shown += (s, e) => split.SplitterDistance = Math.Max(640, split.Width * 63 / 100);
            // Each Fill-docked control is added before the bars docked beside it: WinForms docks
            // the last-added control first, so the Fill control takes the space left over.
            split.Panel1.Controls.Add(MakeEditor(unit));
            split.Panel1.Controls.Add(MakePresets());
            section.Dock = DockStyle.Fill;
            split.Panel2.Controls.Add(section);
            split.Panel2.Padding = new Padding(0, 0, 8, 0);
            // The same docking order applies here: the split fills what is left once the intro at
            // the top and the buttons at the bottom are placed.
            Controls.Add(split);
            Controls.Add(intro);
            Controls.Add(MakeButtons());

            // Cancel answers DialogResult = Cancel, but the tray may already have been sized
            // at what the compartments were while this was open; put them back as they were.
            FormClosing += (s, e) =>
            {
                // Closing with the title-bar box or Escape lands here too, because only the OK
                // handler sets DialogResult to OK before it closes.
                if (DialogResult != DialogResult.OK)
                {
                    item.Compartments = original;
                    item.OtherFillPercent = originalOtherFill;
                    // This sizes the item again from the restored compartments, so the tray is
                    // left as it was before the dialog opened.
                    session.Calculate(item);
                }
            };
            // FillGrid builds the rows and selects the first one. Recalculate must follow it,
            // because the No, Holds, Needs, Fill and Status cells are written only there.
            FillGrid(0);
            Recalculate();
        }

        // ---- presets ----------------------------------------------------------------

        Control MakePresets()
        {
            var bar = new FlowLayoutPanel { Dock = DockStyle.Top, AutoSize = true, Padding = new Padding(6, 4, 6, 6), WrapContents = false };
            bar.Controls.Add(new Label
            {
                Text = "Start from",
                AutoSize = true,
                Margin = new Padding(0, 6, 6, 0),
                Font = new Font(Font, FontStyle.Bold)
            });
            presets.DropDownStyle = ComboBoxStyle.DropDownList;
            presets.Width = 300;
            presets.Margin = new Padding(0, 3, 8, 0);
            // Nothing is selected at the start, so Start from shows no preset until the user picks
            // one.
            FillPresets(null);
            // SelectionChangeCommitted fires only on a pick by the user, not when FillPresets sets
            // SelectedIndex, so rebuilding the list never replaces the compartments.
            presets.SelectionChangeCommitted += (s, e) =>
            {
                var picked = presets.SelectedItem as CompartmentPlan.Preset;
                // Only a preset whose Saved flag is set can be deleted. The button is disabled
                // again as soon as a preset without that flag is picked.
                deletePreset.Enabled = picked != null && picked.Saved;
                if (picked == null) return;
                // Picking a preset throws away the current edits. Recalculate then hands the new
                // list to the item, and a preset without a Power compartment gets one chosen
                // there.
                work = CompartmentPlan.Copy(picked.Compartments);
                if (work.Count == 0) work.Add(new Compartment { Services = "Power", Power = true });
                FillGrid(0);
                Recalculate();
            };
            tips.SetToolTip(presets, "A layout to start from. Picking one replaces the compartments below; change them as you need after.");
            var save = new Button { Text = "Save as layout…", AutoSize = true, Margin = new Padding(0, 2, 4, 0) };
            save.Click += (s, e) => SavePreset();
            tips.SetToolTip(save, "Keeps these compartments under a name, to start from on other trays and in other projects.");
            deletePreset = new Button { Text = "Delete layout", AutoSize = true, Margin = new Padding(0, 2, 0, 0), Enabled = false };
            deletePreset.Click += (s, e) => DeletePreset();
            tips.SetToolTip(deletePreset, "Deletes the saved layout picked in Start from.");
            bar.Controls.AddRange(new Control[] { presets, save, deletePreset });
            return bar;
        }

        /// <summary>
        /// Rebuilds the list from CompartmentPlan.Presets and selects the preset whose name matches
        /// select, ignoring case. With null, or with no match, FindIndex gives -1 and nothing is
        /// selected.
        /// </summary>
        void FillPresets(string select)
        {
            presets.Items.Clear();
            foreach (var preset in CompartmentPlan.Presets()) presets.Items.Add(preset);
            presets.SelectedIndex = select == null
                ? -1
                : presets.Items.Cast<CompartmentPlan.Preset>().ToList()
                    .FindIndex(p => p.Name.Equals(select, StringComparison.OrdinalIgnoreCase));
        }

        // ---- the grid ----------------------------------------------------------------

        Control MakeEditor(string unit)
        {
            // The layout has five rows: the grid title, the compartment grid with its buttons, the
            // cables title, the cable panel with its buttons, and the settings. The two grid rows
            // share the spare height equally.
            var layout = new TableLayoutPanel
            {
                Dock = DockStyle.Fill,
                ColumnCount = 2,
                RowCount = 5,
                Padding = new Padding(6, 0, 6, 0)
            };
            layout.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f));
            layout.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            layout.RowStyles.Add(new RowStyle(SizeType.AutoSize));
            layout.RowStyles.Add(new RowStyle(SizeType.Percent, 50f));
            layout.RowStyles.Add(new RowStyle(SizeType.AutoSize));
            layout.RowStyles.Add(new RowStyle(SizeType.Percent, 50f));
            layout.RowStyles.Add(new RowStyle(SizeType.AutoSize));

            // The panel split here: the compartments across the top half, the cables the
            // selected compartment holds across the bottom half.
            layout.Controls.Add(new Label
            {
                Text = "1.  Compartments, left to right",
                AutoSize = true,
                Font = new Font(Font, FontStyle.Bold),
                Margin = new Padding(0, 4, 0, 4)
            }, 0, 0);
            SetUpGrid(grid);
            // This column has no header. Recalculate fills it with each row's place, counted from
            // 1, and shades the cell of the Power compartment.
            grid.Columns.Add(Column("No", "", 28, true));
            grid.Columns["No"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            grid.Columns.Add(Column("Services", "Services", 130, false));
            grid.Columns.Add(new DataGridViewCheckBoxColumn
            {
                Name = "Power",
                HeaderText = "EOM circuits",
                Width = 58,
                SortMode = DataGridViewColumnSortMode.NotSortable
            });
            grid.Columns.Add(Column("Width", "Width (mm)", 64, false));
            grid.Columns.Add(new DataGridViewComboBoxColumn
            {
                Name = "Separator",
                HeaderText = "Parted from the one before by",
                Width = 100,
                FlatStyle = FlatStyle.Flat,
                DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox,
                Items = { "Divider", "Space" }
            });
            grid.Columns.Add(Column("SeparatorWidth", "Divider / space (mm)", 72, false));
            // Needs, Fill, Status and Holds are read-only; Recalculate writes them after every
            // sizing.
            grid.Columns.Add(Column("Needs", "Needs (mm)", 60, true, true));
            grid.Columns.Add(Column("Fill", "Fill (%)", 48, true, true));
            grid.Columns.Add(Column("Status", "Status", 84, true));
            var holds = Column("Holds", "Holds", 160, true);
            holds.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            holds.MinimumWidth = 120;
            grid.Columns.Add(holds);
            grid.Columns["Services"].ToolTipText = "What the compartment is for, e.g. Power, Fire alarm, Data, or \"Fire alarm + Data\" for two sharing it.";
            grid.Columns["Power"].ToolTipText =
                "The compartment the ElectricalOM circuits found in the tray go in. One compartment has them.";
            grid.Columns["Width"].ToolTipText = "Its width inside, in mm. Leave empty, or type \"rest\", for it to take whatever width the others leave.";
            grid.Columns["Separator"].ToolTipText =
                "A divider: a steel plate between it and the compartment on its left. A space: a gap kept clear, for segregation without a divider.";
            grid.Columns["SeparatorWidth"].ToolTipText = "How thick the divider is, or how wide the space.";
            grid.Columns["Needs"].ToolTipText = "The width its cables need, with the spare capacity; for a compartment kept free, its width.";
            grid.Columns["Fill"].ToolTipText =
                "On a tray: for the Power compartment, the share of its width the circuits take side by side; for another, the share of its cross-section (width × tray height) the cables take.";
            // Check box and combo cells raise CellValueChanged only when the cell loses focus.
            // Committing as soon as they turn dirty makes a tick or a separator choice take effect
            // at once.
            grid.CurrentCellDirtyStateChanged += (s, e) =>
            {
                if (grid.IsCurrentCellDirty && (grid.CurrentCell is DataGridViewCheckBoxCell || grid.CurrentCell is DataGridViewComboBoxCell))
                    grid.CommitEdit(DataGridViewDataErrorContexts.Commit);
            };
            grid.CellValueChanged += CompartmentChanged;
            // Setting ThrowException to false keeps a value the cell cannot take from raising an
            // exception.
            grid.DataError += (s, e) => e.ThrowException = false;
            // While FillGrid runs, this is skipped; FillGrid calls FillCables itself once its rows
            // are in place.
            grid.CurrentCellChanged += (s, e) => { if (!filling) FillCables(); };
            // The grid reuses one editing TextBox across its text columns, so Suggest turns
            // autocomplete off outside Services, and service names are not offered in Width.
            grid.EditingControlShowing += (s, e) => Suggest(e.Control as TextBox,
                grid.CurrentCell.OwningColumn.Name == "Services" ? OtherCableCatalogue.Services : null);
            layout.Controls.Add(grid, 0, 1);

            var left = new FlowLayoutPanel
            {
                FlowDirection = FlowDirection.TopDown,
                AutoSize = true,
                WrapContents = false,
                Margin = new Padding(6, 0, 0, 0)
            };
            var add = SideButton("Add compartment", "Adds a compartment on the right, parted by a divider.");
            add.Click += (s, e) => AddCompartment();
            // The Remove and Move buttons are enabled and disabled by FillCables, according to the
            // selected compartment and where it sits.
            remove = SideButton("Remove", "Removes the compartment selected. The ElectricalOM circuits move to another if it had them.");
            remove.Click += (s, e) => RemoveCompartment();
            moveLeft = SideButton("◀  Move left", "Moves the compartment selected one place to the left.");
            moveLeft.Click += (s, e) => MoveCompartment(-1);
            moveRight = SideButton("Move right  ▶", "Moves the compartment selected one place to the right.");
            moveRight.Click += (s, e) => MoveCompartment(1);
            left.Controls.AddRange(new Control[] { add, remove, moveLeft, moveRight });
            layout.Controls.Add(left, 1, 1);

            cablesTitle.AutoSize = true;
            cablesTitle.Font = new Font(Font, FontStyle.Bold);
            cablesTitle.Margin = new Padding(0, 10, 0, 4);
            layout.Controls.Add(cablesTitle, 0, 2);
            SetUpGrid(cables);
            cables.Columns.Add(Column("Cable", "Cable", 200, false));
            cables.Columns.Add(Column("Diameter", "Ø (mm)", 60, false, true));
            cables.Columns.Add(Column("Weight", "kg/km", 60, false, true));
            cables.Columns.Add(Column("Count", "Quantity", 64, false, true));
            // The area is shown from the cable's TotalArea and rounded to whole mm².
            var area = Column("Area", "Area (mm²)", 80, true, true);
            area.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            cables.Columns.Add(area);
            cables.Columns["Cable"].ToolTipText = "Pick a typical cable from the list as you type, or name your own and give its overall diameter and weight.";
            cables.CellValueChanged += CableChanged;
            cables.DataError += (s, e) => e.ThrowException = false;
            cables.EditingControlShowing += (s, e) => Suggest(e.Control as TextBox,
                cables.CurrentCell.OwningColumn.Name == "Cable" ? OtherCableCatalogue.Cables.Select(c => c.Name).ToArray() : null);
            // The note and the cable grid fill the same panel; FillCables makes exactly one of
            // them visible.
            cablesNote.Dock = DockStyle.Fill;
            cablesNote.ForeColor = SystemColors.GrayText;
            cablesNote.TextAlign = ContentAlignment.MiddleCenter;
            cablesNote.Padding = new Padding(20);
            cablesPanel.Dock = DockStyle.Fill;
            cablesPanel.Controls.Add(cables);
            cablesPanel.Controls.Add(cablesNote);
            layout.Controls.Add(cablesPanel, 0, 3);

            var right = new FlowLayoutPanel
            {
                FlowDirection = FlowDirection.TopDown,
                AutoSize = true,
                WrapContents = false,
                Margin = new Padding(6, 0, 0, 0)
            };
            // Add cable is enabled only for a compartment that is not Power, and Remove cable only
            // when that compartment has lines; FillCables sets both.
            addCable = SideButton("Add cable", "Adds a line of cables to the compartment selected above.");
            addCable.Click += (s, e) => AddCable();
            removeCable = SideButton("Remove cable", "Removes the line of cables selected.");
            removeCable.Click += (s, e) => RemoveCable();
            right.Controls.AddRange(new Control[] { addCable, removeCable });
            layout.Controls.Add(right, 1, 3);

            // The containment-level settings: the share other services may bunch in, and
            // whether the trays carry their compartments to Revit's Service Type.
            var bottom = new FlowLayoutPanel
            {
                AutoSize = true,
                WrapContents = true,
                Margin = new Padding(0, 8, 0, 4)
            };
            var otherFillLabel = new Label
            {
                Text = "Other services fill (%)",
                AutoSize = true,
                Margin = new Padding(0, 6, 4, 0)
            };
            otherFill.Minimum = 10;
            otherFill.Maximum = 100;
            otherFill.Width = 56;
            // The item's value is clamped into the control's 10 to 100 range, because
            // NumericUpDown rejects a Value outside Minimum and Maximum. For example, 0 shows as
            // 10 and 120 shows as 100.
            otherFill.Value = (decimal)Math.Max(10d, Math.Min(100d, item.OtherFillPercent));
            otherFill.Margin = new Padding(0, 3, 24, 0);
            // Any change resizes at once. Recalculate reads the value back into
            // item.OtherFillPercent.
            otherFill.ValueChanged += (s, e) => Recalculate();
            bool onTray = item.Method == FillMethod.Tray;
            // The other-services fill applies only on a tray, so both the label and the box are
            // disabled for trunking.
            otherFillLabel.Enabled = otherFill.Enabled = onTray;
            string otherFillTip = onTray
                ? "The largest share of a compartment's cross-section (its width × the tray's height) other services' cables may take, bunched as they lie."
                : "In trunking every compartment is sized at the trunking fill set for it.";
            tips.SetToolTip(otherFillLabel, otherFillTip);
            tips.SetToolTip(otherFill, otherFillTip);
            writeServiceType.Text = "Set Revit's Service Type of the trays to their compartments' services";
            writeServiceType.AutoSize = true;
            writeServiceType.Margin = new Padding(0, 5, 0, 0);
            tips.SetToolTip(writeServiceType,
                "Writes \"Power; Fire alarm; Data\" into the cable trays' Service Type, for view filters, schedules, and the services Auto Route may use.");
            bottom.Controls.AddRange(new Control[] { otherFillLabel, otherFill, writeServiceType });
            layout.Controls.Add(bottom, 0, 4);
            layout.SetColumnSpan(bottom, 2);
            return layout;
        }

        Button SideButton(string text, string tip)
        {
            var button = new Button { Text = text, Width = 130, Height = 28, Margin = new Padding(0, 0, 0, 4) };
            tips.SetToolTip(button, tip);
            return button;
        }

        Control MakeButtons()
        {
            // The bar flows right to left, so Cancel sits at the far right, then OK, then the
            // result text to their left.
            var bar = new FlowLayoutPanel
            {
                Dock = DockStyle.Bottom,
                AutoSize = true,
                Padding = new Padding(8),
                FlowDirection = FlowDirection.RightToLeft
            };
            // Cancel closes through its DialogResult. OK has none, so its handler can keep the
            // dialog open when an edit cannot be committed.
            var cancel = new Button { Text = "Cancel", Width = 100, DialogResult = DialogResult.Cancel };
            var ok = new Button { Text = "OK", Width = 100, Font = new Font(Font, FontStyle.Bold) };
            ok.Click += (s, e) =>
            {
                if (!grid.EndEdit() || !cables.EndEdit()) return;     // the fault is raised and shown in the cell
                // Compartments gets a normalised copy, so work and the grid's row tags are left as
                // they are. Compartments stays null unless OK is pressed, which keeps
                // WriteServiceType false.
                var plan = CompartmentPlan.Copy(work);
                CompartmentPlan.Normalise(plan);
                Compartments = plan;
                DialogResult = DialogResult.OK;
                Close();
            };
            AcceptButton = ok;
            CancelButton = cancel;
            result.AutoSize = true;
            result.Margin = new Padding(0, 6, 24, 0);
            bar.Controls.AddRange(new Control[] { cancel, ok, result });
            return bar;
        }

        /// <summary>
        /// Rows are added and removed only through the side buttons. EditOnEnter starts editing as
        /// soon as a cell is entered, and one cell is selected at a time.
        /// </summary>
        static void SetUpGrid(DataGridView g)
        {
            g.Dock = DockStyle.Fill;
            g.AllowUserToAddRows = false;
            g.AllowUserToDeleteRows = false;
            g.AllowUserToResizeRows = false;
            g.AllowUserToOrderColumns = false;
            g.RowHeadersVisible = false;
            g.SelectionMode = DataGridViewSelectionMode.CellSelect;
            g.MultiSelect = false;
            g.BackgroundColor = SystemColors.Window;
            g.BorderStyle = BorderStyle.FixedSingle;
            g.EditMode = DataGridViewEditMode.EditOnEnter;
            g.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            g.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True;
        }

        /// <summary>
        /// Read-only columns are drawn in grey text, and number columns are right-aligned.
        /// </summary>
        static DataGridViewTextBoxColumn Column(string name, string header, int width, bool readOnly, bool number = false)
        {
            var column = new DataGridViewTextBoxColumn
            {
                Name = name,
                HeaderText = header,
                Width = width,
                ReadOnly = readOnly,
                SortMode = DataGridViewColumnSortMode.NotSortable
            };
            if (number) column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            if (readOnly) column.DefaultCellStyle.ForeColor = Color.FromArgb(70, 70, 70);
            return column;
        }

        /// <summary>
        /// The box is null when the editing control is not a TextBox, as in the check box and combo
        /// columns; then nothing is changed.
        /// </summary>
        static void Suggest(TextBox box, string[] words)
        {
            if (box == null) return;
            if (words == null)
            {
                box.AutoCompleteMode = AutoCompleteMode.None;
                return;
            }
            var source = new AutoCompleteStringCollection();
            source.AddRange(words);
            box.AutoCompleteCustomSource = source;
            box.AutoCompleteSource = AutoCompleteSource.CustomSource;
            box.AutoCompleteMode = AutoCompleteMode.SuggestAppend;
        }

        // ---- rows <-> compartments --------------------------------------------------

        void FillGrid(int select)
        {
            // Clearing and refilling the rows would otherwise raise CompartmentChanged and
            // CurrentCellChanged for every cell written.
            filling = true;
            grid.Rows.Clear();
            for (int i = 0; i < work.Count; i++)
            {
                var c = work[i];
                int at = grid.Rows.Add();
                var row = grid.Rows[at];
                // The Tag is how every handler finds the compartment behind a row, so the grid
                // must be refilled after work is reordered.
                row.Tag = c;
                row.Cells["Services"].Value = c.Services;
                row.Cells["Power"].Value = c.Power;
                // A compartment whose Rest is set shows as "rest" instead of a width.
                row.Cells["Width"].Value = c.Rest ? "rest" : Num(c.Width);
                if (i == 0)
                {
                    // Nothing stands on its left; the space against the tray's side wall is the tray's own.
                    row.Cells["Separator"] = new DataGridViewTextBoxCell { Value = "—" };
                    // The first row's combo cell is replaced by a read-only text cell, since "—"
                    // is not one of the combo's items. Its separator is neither shown nor edited.
                    row.Cells["Separator"].ReadOnly = true;
                    row.Cells["SeparatorWidth"].Value = "";
                    row.Cells["SeparatorWidth"].ReadOnly = true;
                    row.Cells["Separator"].Style.BackColor = row.Cells["SeparatorWidth"].Style.BackColor = SystemColors.Control;
                }
                else
                {
                    // Any separator other than Space shows as Divider.
                    row.Cells["Separator"].Value = c.Separator == SeparatorKind.Space ? "Space" : "Divider";
                    row.Cells["SeparatorWidth"].Value = Num(c.SeparatorWidth);
                }
            }
            filling = false;
            // The selection is clamped to the rows that exist. Removing the third of three
            // compartments calls FillGrid(2) with two rows, which selects row 1. The cable panel
            // is filled after filling is cleared, because CurrentCellChanged was skipped during
            // the fill.
            if (grid.Rows.Count > 0) grid.CurrentCell = grid.Rows[Math.Max(0, Math.Min(select, grid.Rows.Count - 1))].Cells["Services"];
            FillCables();
        }

        /// <summary>
        /// Returns null when no row is current, which happens while the grid is empty.
        /// </summary>
        Compartment Current() => grid.CurrentRow == null ? null : grid.CurrentRow.Tag as Compartment;

        void CompartmentChanged(object sender, DataGridViewCellEventArgs e)
        {
            // Writes made while filling, and header events with a row of -1, are ignored.
            if (filling || e.RowIndex < 0) return;
            var row = grid.Rows[e.RowIndex];
            var c = (Compartment)row.Tag;
            string column = grid.Columns[e.ColumnIndex].Name;
            // The cell value becomes trimmed invariant text, and null becomes "". The Power case
            // reads the raw boolean instead.
            string text = Convert.ToString(row.Cells[column].Value, CultureInfo.InvariantCulture)?.Trim() ?? "";
            switch (column)
            {
                case "Services":
                    c.Services = text;
                    break;
                case "Power":
                    // Only one compartment holds the EOM circuits.
                    if (!true.Equals(row.Cells["Power"].Value)) break;
                    // Ticking a compartment that has listed cables asks first, because those
                    // cables are cleared. Cancelling leaves Power where it was, and the refresh
                    // restores the old ticks.
                    if (c.Cables.Count > 0
                        && MessageBox.Show(this,
                            "The ElectricalOM circuits will go in " + c.Label + ", and the other services' cables listed for it will be removed. Go on?",
                            Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) != DialogResult.OK)
                        break;
                    // This assignment keeps exactly one compartment marked Power.
                    foreach (var other in work) other.Power = other == c;
                    c.Cables.Clear();
                    break;
                case "Width":
                    // An empty cell or "rest", in any case, sets the width to 0. A width that does
                    // not parse, or is 0 or below, leaves the old value, and the refresh writes
                    // that value back into the cell.
                    if (text.Length == 0 || text.Equals("rest", StringComparison.OrdinalIgnoreCase)) c.Width = 0;
                    else if (TryNumber(text, out double width) && width > 0) c.Width = width;
                    break;
                case "Separator":
                    // Any text other than "Space" means a divider.
                    var kind = text == "Space" ? SeparatorKind.Space : SeparatorKind.Divider;
                    if (kind != c.Separator)
                    {
                        c.Separator = kind;
                        // A wall is the thin one by default, a gap the wider one.
                        c.SeparatorWidth = kind == SeparatorKind.Space ? 50 : 2;
                    }
                    break;
                case "SeparatorWidth":
                    // A width of zero is accepted, for a divider or space with no thickness;
                    // negative or unparsable input is reverted by the refresh.
                    if (TryNumber(text, out double thickness) && thickness >= 0) c.SeparatorWidth = thickness;
                    break;
            }
            // Every edited cell is rewritten from the model, so rejected input snaps back to the
            // stored value, and every row's Power tick is redrawn after a move.
            filling = true;
            row.Cells["Services"].Value = c.Services;
            row.Cells["Width"].Value = c.Rest ? "rest" : Num(c.Width);
            foreach (DataGridViewRow r in grid.Rows) r.Cells["Power"].Value = ((Compartment)r.Tag).Power;
            // The first row has no separator, so its width cell stays blank.
            if (e.RowIndex > 0) row.Cells["SeparatorWidth"].Value = Num(c.SeparatorWidth);
            filling = false;
            // A Power change switches the panel between the note and the cable list, and the panel
            // title is built from the compartment's Label, so both edits refill the cables panel.
            if (column == "Power" || column == "Services") FillCables();
            Recalculate();
        }

        void AddCompartment()
        {
            // A pending edit is committed first; if the cell refuses it, nothing is added.
            if (!grid.EndEdit()) return;
            // The new compartment goes on the right, 100 mm wide, holding other services.
            work.Add(new Compartment { Services = "Other services", Width = 100 });
            FillGrid(work.Count - 1);
            Recalculate();
            // After the refill, the new row's Services cell is put into editing with its text
            // selected, so typing replaces the placeholder.
            grid.CurrentCell = grid.Rows[work.Count - 1].Cells["Services"];
            grid.BeginEdit(true);
        }

        void RemoveCompartment()
        {
            var c = Current();
            if (c == null || !grid.EndEdit()) return;
            // The last compartment cannot be removed; the message points to the preset that has
            // none.
            if (work.Count == 1)
            {
                MessageBox.Show(this, "A tray has at least one compartment. To have none, pick \"No compartments: all power\" in Start from.",
                    Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            // The index is kept so the selection stays in place after removal. The compartment
            // that was on the right takes the row, or the new last one if the removed compartment
            // was last.
            int at = work.IndexOf(c);
            work.Remove(c);
            if (c.Power)
            {
                // The circuits move to another compartment.
                var heir = work.FirstOrDefault(o => o.Cables.Count == 0) ?? work[0];
                heir.Power = true;
                heir.Cables.Clear();
            }
            FillGrid(at);
            Recalculate();
        }

        void MoveCompartment(int by)
        {
            var c = Current();
            if (c == null || !grid.EndEdit()) return;
            int at = work.IndexOf(c), to = at + by;
            // A move past either end does nothing; FillCables already disables the button at the
            // ends.
            if (to < 0 || to >= work.Count) return;
            work.RemoveAt(at);
            work.Insert(to, c);
            // Rows are rebuilt because their tags follow the order of work, and the moved
            // compartment stays selected at its new place.
            FillGrid(to);
            Recalculate();
        }

        /// <summary>
        /// Lists the cables of the selected compartment, titles the panel and enables the buttons
        /// to match. The Power compartment never lists cables, because its contents are the
        /// circuits.
        /// </summary>
        void FillCables()
        {
            var c = Current();
            filling = true;
            cables.Rows.Clear();
            // Rows are written under filling so CableChanged ignores them. ShowCable keeps the
            // flag set, because it restores the value it found.
            if (c != null && !c.Power)
                foreach (var cable in c.Cables)
                {
                    int at = cables.Rows.Add();
                    cables.Rows[at].Tag = cable;
                    ShowCable(cables.Rows[at]);
                }
            filling = false;
            if (c == null)
            {
                cablesTitle.Text = "2.  Cables";
                cablesNote.Text = "Select a compartment above.";
            }
            else if (c.Power)
            {
                cablesTitle.Text = "2.  Cables in " + c.Label;
                cablesNote.Text = "This compartment holds the ElectricalOM circuits found in the tray (" + item.CircuitCount +
                    "); they are listed in the Containment Fill window.\n\nSelect another compartment to list the cables of its services.";
            }
            else
            {
                cablesTitle.Text = "2.  Cables in " + c.Label;
                cablesNote.Text = "No cables listed: this compartment's width is kept free.\n\nAdd cable to list the cables of its services, so they are sized and drawn.";
            }
            bool listed = c != null && !c.Power;
            // The grid shows only when there are lines; otherwise the note explains the empty,
            // Power or unselected state.
            cables.Visible = listed && c.Cables.Count > 0;
            cablesNote.Visible = !cables.Visible;
            addCable.Enabled = listed;
            removeCable.Enabled = listed && c.Cables.Count > 0;
            remove.Enabled = c != null;
            // Move left needs a compartment to the left and Move right one to the right; with a
            // single compartment both are disabled.
            moveLeft.Enabled = c != null && work.IndexOf(c) > 0;
            moveRight.Enabled = c != null && work.IndexOf(c) < work.Count - 1;
        }

        void ShowCable(DataGridViewRow row)
        {
            var c = (OtherCable)row.Tag;
            // The flag is saved and restored because ShowCable runs both inside FillCables, with
            // filling already true, and from CableChanged, with it false.
            bool was = filling;
            filling = true;
            row.Cells["Cable"].Value = c.Name;
            row.Cells["Diameter"].Value = Num(c.Diameter);
            row.Cells["Weight"].Value = Num(c.Weight);
            row.Cells["Count"].Value = c.Count.ToString(CultureInfo.InvariantCulture);
            row.Cells["Area"].Value = c.TotalArea.ToString("0", CultureInfo.InvariantCulture);
            filling = was;
        }

        void AddCable()
        {
            var c = Current();
            if (c == null || c.Power || !cables.EndEdit()) return;
            // The new line starts from the typical cable that TypicalFor picks for the
            // compartment's Label, with a quantity of 1.
            var cable = OtherCableCatalogue.Find(TypicalFor(c.Label)).Copy();
            cable.Count = 1;
            c.Cables.Add(cable);
            FillCables();
            Recalculate();
            int at = cables.Rows.Count - 1;
            // The Count cell opens for editing with its text selected, so the quantity can be
            // typed straight away.
            cables.CurrentCell = cables.Rows[at].Cells["Count"];
            cables.BeginEdit(true);
        }

        // A new line starts as the usual cable for what the compartment is named for,
        // so the quantity is the first thing asked.
        static string TypicalFor(string services)
        {
            // Checks run in order and match substrings, so the first match wins. "Fire alarm"
            // gives the fire cable before "alarm" is checked, "BMS control" gives the BMS cable,
            // and "Data" matches nothing and gives Cat6.
            string s = services.ToLowerInvariant();
            if (s.Contains("fire") || s.Contains("emergency")) return "FP200-type 2C 1.5 mm²";
            if (s.Contains("security") || s.Contains("access") || s.Contains("intruder") || s.Contains("alarm"))
                return "Alarm 6-core 7/0.2";
            if (s.Contains("bms") || s.Contains("control")) return "BMS 2-pair screened";
            if (s.Contains("av") || s.Contains("speaker") || s.Contains("pa")) return "Speaker 2 × 1.5 mm²";
            return "Cat6 U/UTP";
        }

        void RemoveCable()
        {
            var c = Current();
            if (c == null || cables.CurrentRow == null) return;
            // A half-typed value is discarded before its line is removed, so it is not committed
            // to that line.
            cables.CancelEdit();
            c.Cables.Remove((OtherCable)cables.CurrentRow.Tag);
            FillCables();
            Recalculate();
        }

        void CableChanged(object sender, DataGridViewCellEventArgs e)
        {
            if (filling || e.RowIndex < 0) return;
            var row = cables.Rows[e.RowIndex];
            var cable = (OtherCable)row.Tag;
            string column = cables.Columns[e.ColumnIndex].Name;
            // Cable cells are read like compartment cells: the value becomes trimmed invariant
            // text, and null becomes "".
            string text = Convert.ToString(row.Cells[column].Value, CultureInfo.InvariantCulture)?.Trim() ?? "";
            switch (column)
            {
                case "Cable":
                    // A typical cable brings its diameter and weight; one of the user's own
                    // keeps those given beside it.
                    cable.Name = text;
                    // A name found in the catalogue overwrites the line's diameter and weight. An
                    // unknown name keeps the values already shown.
                    var typical = OtherCableCatalogue.Find(cable.Name);
                    if (typical != null)
                    {
                        cable.Diameter = typical.Diameter;
                        cable.Weight = typical.Weight;
                    }
                    break;
                case "Diameter":
                    // The diameter must be above 0 and the weight at least 0; anything else is
                    // reverted when ShowCable rewrites the row.
                    if (TryNumber(text, out double diameter) && diameter > 0) cable.Diameter = diameter;
                    break;
                case "Weight":
                    if (TryNumber(text, out double weight) && weight >= 0) cable.Weight = weight;
                    break;
                case "Count":
                    // The quantity is rounded to a whole number with Math.Round's default to-even
                    // rule, so 2.6 gives 3 and 2.5 gives 2. Anything below 1 is ignored.
                    if (TryNumber(text, out double count) && count >= 1) cable.Count = (int)Math.Round(count);
                    break;
            }
            ShowCable(row);
            Recalculate();
        }

        // ---- the section, and what the widths need -----------------------------------

        /// <summary>The background of the number of the compartment holding the circuits.</summary>
        static readonly Color PowerColour = Color.FromArgb(255, 244, 214);

        /// <summary>
        /// Sizes the item from the working list and then draws the results. The grid reads Need,
        /// HasContents, Reserved, Placed, FillPercent and Status from each compartment after
        /// session.Calculate, followed by the overall line and the section view.
        /// </summary>
        void Recalculate()
        {
            var power = work.FirstOrDefault(c => c.Power);
            // After a preset or a removal there may be no Power compartment. The first one with no
            // cables, or else the first one, takes the circuits and has its cables cleared.
            if (power == null && work.Count > 0)
            {
                power = work.FirstOrDefault(c => c.Cables.Count == 0) ?? work[0];
                power.Power = true;
                power.Cables.Clear();
            }
            // No compartment at all is the one-width state: the containment is drawn and
            // filled as it was before compartments existed, sizing its whole width.
            bool none = work.Count == 1 && work[0].Rest;
            // The item gets the working list itself, so the compartments the session sizes are the
            // ones the grid rows carry in their tags.
            item.Compartments = none ? new List<Compartment>() : work;
            item.OtherFillPercent = (double)otherFill.Value;
            session.Calculate(item);
            // With no compartments, the single row takes the item's own figures and spans the full
            // width. Need is set to NaN, so its Needs cell stays blank.
            if (none)
            {
                var only = work[0];
                only.Left = 0;
                only.Right = item.Width;
                only.HasContents = item.Status != FillStatus.Empty;
                only.Status = item.Status;
                only.FillPercent = item.FillPercent;
                only.Need = double.NaN;
            }
            filling = true;
            for (int i = 0; i < grid.Rows.Count; i++)
            {
                var row = grid.Rows[i];
                var c = (Compartment)row.Tag;
                row.Cells["No"].Value = (i + 1).ToString(CultureInfo.InvariantCulture);
                row.Cells["Holds"].Value = c.Holds(item.CircuitCount);
                // Needs rounds up to a whole mm, so 87.2 shows as 88. It is blank when Need is
                // NaN, or when the compartment neither holds anything nor is reserved.
                row.Cells["Needs"].Value = !double.IsNaN(c.Need) && (c.HasContents || c.Reserved)
                    ? Math.Ceiling(c.Need).ToString("0", CultureInfo.InvariantCulture) : "";
                // Fill is shown only for a compartment with contents and a Placed value above 0.
                row.Cells["Fill"].Value = c.HasContents && c.Placed > 0 ? c.FillPercent.ToString("0", CultureInfo.InvariantCulture) : "";
                row.Cells["Status"].Value = c.HasContents ? ContainmentFillSession.StatusText(c.Status)
                    : (c.Reserved ? "Kept free" : "Empty");
                var chip = c.HasContents ? SectionPainter.StatusColour(c.Status) : SystemColors.Window;
                row.Cells["Status"].Style.BackColor = chip;
                // The selected status cell is darkened by a tenth, so the selection shows without
                // hiding the status colour.
                row.Cells["Status"].Style.SelectionBackColor = ControlPaint.Dark(chip, 0.10f);
                row.Cells["Status"].Style.SelectionForeColor = Color.Black;
                row.Cells["No"].Style.BackColor = c.Power ? PowerColour : SystemColors.Window;
                row.Cells["Power"].Value = c.Power;
            }
            filling = false;
            string status = ContainmentFillSession.StatusText(item.Status);
            // The overall line reports the item's status, required and recommended sizes, and any
            // warnings on a second line. It is red when undersized and amber when there is no
            // spare.
            result.Text = item.Status == FillStatus.Empty ? "Nothing in the tray yet."
                : status + "  ·  needs " + item.Required + "  ·  recommended " + item.Recommended +
                  (item.Warnings.Length > 0 ? "\n" + item.Warnings : "");
            result.ForeColor = item.Status == FillStatus.Undersized ? Color.DarkRed
                : item.Status == FillStatus.NoSpare ? Color.FromArgb(150, 90, 0) : SystemColors.ControlText;
            // Without compartments there are no services to write, so the Service Type option is
            // disabled.
            writeServiceType.Enabled = !none;
            section.ShowItem(item, null, item.TypeName + "  " + item.ModelledSize + " mm  ·  " +
                (item.Method == FillMethod.Trunking ? "trunking" : "tray") +
                (none ? ", no compartments" : ", " + work.Count + " compartments") + "  ·  spare " + Num(item.SparePercent) + "%");
        }

        // ---- presets in and out of the store -------------------------------------------

        void SavePreset()
        {
            // Pending edits are committed first, so the saved layout includes what is being typed.
            if (!grid.EndEdit() || !cables.EndEdit()) return;
            // The name prompt starts with CompartmentPlan.Summary of the current compartments.
            string name = Ask("Save as layout", "Name the layout, e.g. \"300 tray: Power | FA 100 | Data 150\":", CompartmentPlan.Summary(work));
            // A blank name, or Cancel (which makes Ask return null), saves nothing.
            if (string.IsNullOrWhiteSpace(name)) return;
            try
            {
                var copy = CompartmentPlan.Copy(work);
                CompartmentPlan.Normalise(copy);
                CompartmentPlan.SavePreset(name.Trim(), copy);
                // The list is rebuilt with the new layout selected by its trimmed name, ignoring
                // case.
                FillPresets(name.Trim());
                deletePreset.Enabled = true;
            }
            catch (Exception e)
            {
                // A failed save is reported, and the dialog stays as it was.
                MessageBox.Show(this, "The layout could not be saved: " + e.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        void DeletePreset()
        {
            var picked = presets.SelectedItem as CompartmentPlan.Preset;
            if (picked == null || !picked.Saved) return;
            if (MessageBox.Show(this, "Delete the layout \"" + picked.Name + "\"?", Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) != DialogResult.OK) return;
            try
            {
                // SavePreset with a null list is the call used here to delete the named layout.
                CompartmentPlan.SavePreset(picked.Name, null);
                // After the delete the list is rebuilt with nothing selected, matching the
                // disabled Delete button.
                FillPresets(null);
                deletePreset.Enabled = false;
            }
            catch (Exception e)
            {
                MessageBox.Show(this, "The layout could not be deleted: " + e.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }

        /// <summary>
        /// Shows a modal prompt over this dialog. It returns the typed text on Save, or null on
        /// Cancel or close, and disposes the form afterwards.
        /// </summary>
        string Ask(string title, string prompt, string value)
        {
            using (var dialog = new Form
            {
                Text = title,
                FormBorderStyle = FormBorderStyle.FixedDialog,
                StartPosition = FormStartPosition.CenterParent,
                MinimizeBox = false,
                MaximizeBox = false,
                ShowIcon = false,
                ShowInTaskbar = false,
                Font = Font,
                ClientSize = new Size(460, 118)
            })
            {
                var label = new Label { Text = prompt, AutoSize = true, Location = new Point(12, 12) };
                var input = new TextBox { Text = value, Location = new Point(12, 38), Width = 436 };
                var ok = new Button { Text = "Save", DialogResult = DialogResult.OK, Location = new Point(292, 78), Width = 75 };
                var cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Location = new Point(373, 78), Width = 75 };
                dialog.Controls.AddRange(new Control[] { label, input, ok, cancel });
                dialog.AcceptButton = ok;
                dialog.CancelButton = cancel;
                return dialog.ShowDialog(this) == DialogResult.OK ? input.Text : null;
            }
        }

        /// <summary>
        /// Commas become points before parsing with the invariant culture, so "12,5" reads as 12.5.
        /// A thousands comma turns into a decimal point, though, so "1,200" reads as 1.2.
        /// </summary>
        static bool TryNumber(string text, out double v) =>
            double.TryParse((text ?? "").Trim().Replace(',', '.'), NumberStyles.Float, CultureInfo.InvariantCulture, out v);

        /// <summary>
        /// Writes at most two decimals with the invariant culture, so 2 shows as "2" and 12.5 as
        /// "12.5".
        /// </summary>
        static string Num(double v) => v.ToString("0.##", CultureInfo.InvariantCulture);
    }
}
