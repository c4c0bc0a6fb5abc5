/*
 * Edits how one cable tray or trunking is split across its width into compartments, re-sizing the
 * item after every edit and drawing the result in a section view. The constructor copies the
 * item's compartments into the working list `work`, builds the controls, then runs FillGrid and
 * Recalculate. Edits in the compartment grid or the cable grid go through CompartmentChanged or
 * CableChanged into the Compartment and OtherCable objects held in row tags. Recalculate then
 * hands `work` to the item, runs the session's calculation and writes the figures back into the
 * read-only columns, the result line and the section. The `filling` flag is shared by every grid
 * writer and stops the change handlers from reacting to the dialog's own cell writes. OK publishes
 * a normalised copy in Compartments; any other close puts back the item's original layout and
 * other-services fill.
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
	/// Splits a cable tray or trunking across its width into compartments, one of them holding the
	/// ElectricalOM circuits and the others the cables of other services, sizing every change at once
	/// and drawing it in the section.
	/// </summary>
	public class CompartmentsDialog : Form
	{
		/// <summary>The compartments set, after OK.</summary>
		public List<Compartment> Compartments { get; private set; }

		/// <summary>
		/// The spinner's value, which is held between 10 and 100, so a stored 120 reads back as
		/// 100.
		/// </summary>
		public double OtherFill
		{
			get { return (double)otherFill.Value; }
		}

		/// <summary>
		/// False until OK has set Compartments, and false when OK produced an empty list, whatever
		/// the tick box shows.
		/// </summary>
		public bool WriteServiceType
		{
			get { return writeServiceType.Checked && Compartments != null && Compartments.Count > 0; }
		}

		/// <summary>
		/// Its Calculate is run on `item` after every edit, and once more on close without OK.
		/// </summary>
		private readonly ContainmentFillSession session;
		private readonly ContainmentItem item;
		/// <summary>
		/// The item's own list and fill as the dialog found them, put back by FormClosing unless
		/// the dialog closes with OK.
		/// </summary>
		private readonly List<Compartment> original;
		private readonly double originalOtherFill;
		/// <summary>
		/// The list being edited. Recalculate assigns this same list to item.Compartments, so
		/// during editing the item is sized from it directly.
		/// </summary>
		private List<Compartment> work;

		private readonly ComboBox presets = new ComboBox();
		private readonly DataGridView grid = new DataGridView();
		private readonly DataGridView cables = new DataGridView();
		private readonly Label cablesTitle = new Label();
		private readonly Label cablesNote = new Label();
		private readonly Panel cablesPanel = new Panel();
		private readonly NumericUpDown otherFill = new NumericUpDown();
		private readonly CheckBox writeServiceType = new CheckBox();
		/// <summary>
		/// Redrawn by Recalculate through ShowItem after every change.
		/// </summary>
		private readonly ContainmentSectionView section = new ContainmentSectionView();
		private readonly Label result = new Label();
		/// <summary>
		/// AutoPopDelay is in milliseconds, so each tip stays up for 20 seconds.
		/// </summary>
		private readonly ToolTip tips = new ToolTip { AutoPopDelay = 20000 };
		/// <summary>
		/// Set while code writes grid cells, so CompartmentChanged, CableChanged and the
		/// CurrentCellChanged handler ignore those writes.
		/// </summary>
		private bool filling;
		/// <summary>
		/// Background of the No cell on the row holding the circuits.
		/// </summary>
		private static readonly Color PowerColour = Color.FromArgb(255, 244, 214);

		/// <summary>
		/// `selected` is how many trays the caller has selected; it only changes the intro text
		/// when above 1.
		/// </summary>
		public CompartmentsDialog(ContainmentFillSession session, ContainmentItem item, int selected)
		{
			this.session = session;
			this.item = item;
			original = item.Compartments;
			originalOtherFill = item.OtherFillPercent;
			work = CompartmentPlan.Copy(item.Compartments);
			// An item with no compartments starts as one power compartment, so the grid always has
			// a row and Recalculate always finds a power compartment.
			if (work.Count == 0) work.Add(new Compartment { Services = "Power", Power = true });
			bool trunking = item.Method == FillMethod.Trunking;
			string kind = trunking ? "trunking" : "tray";

			// The title shows the item's type and modelled size.
			Text = "Compartments (Beta)  ·  " + item.TypeName + "  " + item.ModelledSize + " mm";
			Size = new Size(1440, 780);
			MinimumSize = new Size(1100, 620);
			StartPosition = FormStartPosition.CenterParent;
			ShowIcon = false;
			ShowInTaskbar = false;
			MinimizeBox = false;
			Font = new Font("Segoe UI", 9f);

			Label intro = new Label
			{
				Dock = DockStyle.Top,
				AutoSize = false,
				Height = 58,
				Padding = new Padding(10, 10, 10, 0),
				Text = "Split the " + kind + " across its width into compartments, listed left to right as"
				     + " the section shows them. The ElectricalOM circuits go in the compartment ticked"
				     + " for them; the others hold the cables of other services you list, or with none"
				     + " keep their width free. Every change is sized at once and shown in the section"
				     + " on the right."
				     + (selected > 1
				     		? "  OK gives these compartments to all " + selected + " selected cable trays."
				     		: "")
			};

			// The splitter can only be placed well once the form has its real width, hence the
			// Shown handler.
			SplitContainer split = new SplitContainer { Dock = DockStyle.Fill, Orientation = Orientation.Vertical };
			// The editor gets 63 % of the width, at least 640 px. At 1440 px the splitter goes to
			// 907; at 900 px, 63 % is 567, so 640 is used.
			Shown += delegate { split.SplitterDistance = Math.Max(640, split.Width * 63 / 100); };
			split.Panel1.Controls.Add(MakeEditor(kind));
			split.Panel1.Controls.Add(MakePresets());
			section.Dock = DockStyle.Fill;
			split.Panel2.Controls.Add(section);
			split.Panel2.Padding = new Padding(0, 0, 8, 0);

			// WinForms docks the last-added control first, so the bottom buttons and the intro
			// claim their edges before the Fill split takes what remains.
			Controls.Add(split);
			Controls.Add(intro);
			Controls.Add(MakeButtons());

			//Cancel, and the x closing: bring back what the item had before the dialog opened
			FormClosing += delegate(object sender, FormClosingEventArgs e)
			{
				// OK sets DialogResult before Close, so this restore runs only for Cancel, Escape
				// or the close box.
				if (DialogResult != DialogResult.OK)
				{
					item.Compartments = original;
					item.OtherFillPercent = originalOtherFill;
					// Re-running the calculation makes the item's figures match the layout just
					// restored, not the last one shown.
					session.Calculate(item);
				}
			};

			// FillGrid must come first: Recalculate fills the read-only columns of the rows
			// FillGrid has made.
			FillGrid(0);
			Recalculate();
		}

		/// <summary>
		/// Builds the "Start from" bar and creates `deletePreset`, which the selection handler
		/// enables and disables.
		/// </summary>
		private Control MakePresets()
		{
			FlowLayoutPanel flow = new FlowLayoutPanel
			{
				Dock = DockStyle.Top,
				AutoSize = true,
				Padding = new Padding(6, 4, 6, 6),
				WrapContents = false
			};
			flow.Controls.Add(new Label
			{
				Text = "Start from",
				AutoSize = true,
				Margin = new Padding(0, 6, 6, 0),
				Font = new Font(Font, FontStyle.Bold)
			});
			presets.DropDownStyle = ComboBoxStyle.DropDownList;
			presets.Width = 300;
			presets.Margin = new Padding(0, 3, 8, 0);
			// Starts with nothing selected, so no layout replaces the item's own compartments on
			// opening.
			FillPresets(null);
			// SelectionChangeCommitted fires only for a user's pick, not when FillPresets sets
			// SelectedIndex, so refilling the list never replaces the compartments.
			presets.SelectionChangeCommitted += delegate
			{
				CompartmentPlan.Preset layout = presets.SelectedItem as CompartmentPlan.Preset;
				// Only layouts marked Saved can be deleted; the others come with the list.
				deletePreset.Enabled = layout != null && layout.Saved;
				if (layout == null) return;
				// A picked layout replaces the whole working list. An empty layout becomes one
				// power compartment again, which Recalculate treats as no compartments when it
				// takes the rest of the width.
				work = CompartmentPlan.Copy(layout.Compartments);
				if (work.Count == 0) work.Add(new Compartment { Services = "Power", Power = true });
				FillGrid(0);
				Recalculate();
			};
			tips.SetToolTip(presets, "A layout to start from. Picking one replaces the compartments below;"
			                       + " change them as you need after.");

			Button save = new Button
			{
				Text = "Save as layout…",
				AutoSize = true,
				Margin = new Padding(0, 2, 4, 0)
			};
			save.Click += delegate { SavePreset(); };
			tips.SetToolTip(save, "Keeps these compartments under a name, to start from on other trays and"
			                    + " in other projects.");

			// Disabled until a saved layout is picked.
			deletePreset = new Button
			{
				Text = "Delete layout",
				AutoSize = true,
				Margin = new Padding(0, 2, 0, 0),
				Enabled = false
			};
			deletePreset.Click += delegate { DeletePreset(); };
			tips.SetToolTip(deletePreset, "Deletes the saved layout picked in Start from.");

			flow.Controls.AddRange(new Control[] { presets, save, deletePreset });
			return flow;
		}

		private Button deletePreset;

		/// <summary>
		/// Reloads the layouts and selects the one whose name matches `select`, ignoring case.
		/// FindIndex returns -1 for a name not found, which leaves nothing selected, as null does.
		/// </summary>
		private void FillPresets(string select)
		{
			presets.Items.Clear();
			foreach (CompartmentPlan.Preset p in CompartmentPlan.Presets()) presets.Items.Add(p);
			presets.SelectedIndex = select == null
			                        ? -1
			                        : presets.Items.Cast<CompartmentPlan.Preset>().ToList()
			                                 .FindIndex(p => p.Name.Equals(select,
			                                         StringComparison.OrdinalIgnoreCase));
		}

		/// <summary>
		/// Lays out five rows: heading, compartment grid, cable heading, cable area and the bottom
		/// options. The two grid rows share the spare height equally; column 1 holds the side
		/// buttons.
		/// </summary>
		private Control MakeEditor(string kind)
		{
			TableLayoutPanel panel = new TableLayoutPanel
			{
				Dock = DockStyle.Fill,
				ColumnCount = 2,
				RowCount = 5,
				Padding = new Padding(6, 0, 6, 0)
			};
			panel.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f));
			panel.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
			panel.RowStyles.Add(new RowStyle(SizeType.AutoSize));
			panel.RowStyles.Add(new RowStyle(SizeType.Percent, 50f));
			panel.RowStyles.Add(new RowStyle(SizeType.AutoSize));
			panel.RowStyles.Add(new RowStyle(SizeType.Percent, 50f));
			panel.RowStyles.Add(new RowStyle(SizeType.AutoSize));

			panel.Controls.Add(new Label
			{
				Text = "1.  Compartments, left to right",
				AutoSize = true,
				Font = new Font(Font, FontStyle.Bold),
				Margin = new Padding(0, 4, 0, 4)
			}, 0, 0);

			// Each grid row stands for one compartment, in order left to right, with the
			// Compartment object in its Tag.
			SetUpGrid(grid);
			grid.Columns.Add(Column("No", "", 28, readOnly: true));
			grid.Columns["No"].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
			grid.Columns.Add(Column("Services", "Services", 130, readOnly: false));
			// A check box column, so a click toggles which compartment holds the circuits;
			// CompartmentChanged allows only one.
			grid.Columns.Add(new DataGridViewCheckBoxColumn
			{
				Name = "Power",
				HeaderText = "EOM circuits",
				Width = 58,
				SortMode = DataGridViewColumnSortMode.NotSortable
			});
			grid.Columns.Add(Column("Width", "Width (mm)", 64, readOnly: false));
			// Row 0 swaps this combo cell for a read-only text cell in FillGrid, as the first
			// compartment has nothing to its left.
			DataGridViewComboBoxColumn separator = new DataGridViewComboBoxColumn
			{
				Name = "Separator",
				HeaderText = "Parted from the one before by",
				Width = 100,
				FlatStyle = FlatStyle.Flat,
				DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
			};
			separator.Items.AddRange(new object[] { "Divider", "Space" });
			grid.Columns.Add(separator);
			// Shown as a plain number in mm; its meaning follows the Separator cell.
			grid.Columns.Add(Column("SeparatorWidth", "Divider / space (mm)", 72, readOnly: false));
			grid.Columns.Add(Column("Needs", "Needs (mm)", 60, readOnly: true, number: true));
			grid.Columns.Add(Column("Fill", "Fill (%)", 48, readOnly: true, number: true));
			grid.Columns.Add(Column("Status", "Status", 84, readOnly: true));
			DataGridViewTextBoxColumn holds = Column("Holds", "Holds", 160, readOnly: true);
			holds.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
			holds.MinimumWidth = 120;
			grid.Columns.Add(holds);

			grid.Columns["Services"].ToolTipText =
					"What the compartment is for, e.g. Power, Fire alarm, Data, or \"Fire alarm + Data\" for"
			      + " two sharing it.";
			grid.Columns["Power"].ToolTipText =
					"The compartment the ElectricalOM circuits found in the tray go in. One compartment has"
			      + " them.";
			grid.Columns["Width"].ToolTipText =
					"Its width inside, in mm. Leave empty, or type \"rest\", for it to take whatever width"
			      + " the others leave.";
			grid.Columns["Separator"].ToolTipText =
					"A divider: a steel plate between it and the compartment on its left. A space: a gap kept"
			      + " clear, for segregation without a divider.";
			grid.Columns["SeparatorWidth"].ToolTipText =
			"How thick the divider is, or how wide the space.";
			grid.Columns["Needs"].ToolTipText =
					"The width its cables need, with the spare capacity; for a compartment kept free,"
			      + " its width.";
			grid.Columns["Fill"].ToolTipText =
					"On a tray: for the Power compartment, the share of its width the circuits take side"
			      + " by side; for another, the share of its cross-section (width × tray height)"
			      + " the cables take.";
			// Check box and combo edits normally reach the cell only on leaving it. Committing
			// while dirty makes CellValueChanged fire on the click itself, so the sizing updates
			// at once.
			grid.CurrentCellDirtyStateChanged += delegate
			{
				if (grid.IsCurrentCellDirty && (grid.CurrentCell is DataGridViewCheckBoxCell
				                               || grid.CurrentCell is DataGridViewComboBoxCell))
					grid.CommitEdit(DataGridViewDataErrorContexts.Commit);
			};
			grid.CellValueChanged += CompartmentChanged;
			// Stops the grid throwing when a cell holds a value its column can't show, such as a
			// combo value not in its list.
			grid.DataError += delegate(object sender, DataGridViewDataErrorEventArgs e) { e.ThrowException = false; };
			// Selecting a different row shows that compartment's cables below; the check on
			// `filling` skips the changes FillGrid itself makes.
			grid.CurrentCellChanged += delegate {
				if (!filling) FillCables();
			};
			// The grid reuses one TextBox across columns, so autocomplete is set each time editing
			// starts and switched off outside the Services column.
			grid.EditingControlShowing += delegate(object sender, DataGridViewEditingControlShowingEventArgs e)
			                              {
			                              	Suggest(e.Control as TextBox,
			                              	        grid.CurrentCell.OwningColumn.Name == "Services"
			                                            ? OtherCableCatalogue.Services
			                              				     : null);
			                              };

			panel.Controls.Add(grid, 0, 1);
			FlowLayoutPanel side1 = new FlowLayoutPanel
			{
				FlowDirection = FlowDirection.TopDown,
				AutoSize = true,
				WrapContents = false,
				Margin = new Padding(6, 0, 0, 0)
			};
			Button add = SideButton("Add compartment", "Adds a compartment on the right, parted by a divider.");
			add.Click += delegate { AddCompartment(); };
			// remove, moveLeft and moveRight are fields because FillCables enables them from the
			// current selection.
			remove = SideButton("Remove", "Removes the compartment selected. The ElectricalOM circuits move"
			                            + " to another if it had them.");
			remove.Click += delegate { RemoveCompartment(); };
			moveLeft = SideButton("◀  Move left", "Moves the compartment selected one place to the left.");
			moveLeft.Click += delegate { MoveCompartment(-1); };
			moveRight = SideButton("Move right  ▶", "Moves the compartment selected one place to the right.");
			moveRight.Click += delegate { MoveCompartment(1); };
			side1.Controls.AddRange(new Control[] { add, remove, moveLeft, moveRight });
			panel.Controls.Add(side1, 1, 1);

			// Its text is set by FillCables for the selected compartment.
			cablesTitle.AutoSize = true;
			cablesTitle.Font = new Font(Font, FontStyle.Bold);
			cablesTitle.Margin = new Padding(0, 10, 0, 4);
			panel.Controls.Add(cablesTitle, 0, 2);

			SetUpGrid(cables);
			cables.Columns.Add(Column("Cable", "Cable", 200, readOnly: false));
			cables.Columns.Add(Column("Diameter", "Ø (mm)", 60, readOnly: false, number: true));
			cables.Columns.Add(Column("Weight", "kg/km", 60, readOnly: false, number: true));
			cables.Columns.Add(Column("Count", "Quantity", 64, readOnly: false, number: true));
			DataGridViewTextBoxColumn area = Column("Area", "Area (mm²)", 80, readOnly: true, number: true);
			area.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
			cables.Columns.Add(area);
			cables.Columns["Cable"].ToolTipText = "Pick a typical cable from the list as you type, or name your own"
			                                    + " and give its overall diameter and weight.";
			cables.CellValueChanged += CableChanged;
			cables.DataError += delegate(object sender, DataGridViewDataErrorEventArgs e) { e.ThrowException = false; };
			cables.EditingControlShowing += delegate(object sender, DataGridViewEditingControlShowingEventArgs e)
			                                {
			                                	Suggest(e.Control as TextBox,
			                                	        cables.CurrentCell.OwningColumn.Name == "Cable"
			                                				        ? OtherCableCatalogue.Cables
			                                				                     .Select(c => c.Name).ToArray()
			                                				        : null);
			                                };
			//a compartment with no cables listed shows a note in the table's place instead
			cablesNote.Dock = DockStyle.Fill;
			// Both the cable grid and the note fill the same panel; FillCables makes just one of
			// them visible.
			cablesNote.ForeColor = SystemColors.GrayText;
			cablesNote.TextAlign = ContentAlignment.MiddleCenter;
			cablesNote.Padding = new Padding(20);
			cablesPanel.Dock = DockStyle.Fill;
			cablesPanel.Controls.Add(cables);
			cablesPanel.Controls.Add(cablesNote);
			panel.Controls.Add(cablesPanel, 0, 3);

			FlowLayoutPanel side2 = new FlowLayoutPanel
			{
				FlowDirection = FlowDirection.TopDown,
				AutoSize = true,
				WrapContents = false,
				Margin = new Padding(6, 0, 0, 0)
			};
			addCable = SideButton("Add cable", "Adds a line of cables to the compartment selected above.");
			addCable.Click += delegate { AddCable(); };
			removeCable = SideButton("Remove cable", "Removes the line of cables selected.");
			removeCable.Click += delegate { RemoveCable(); };
			side2.Controls.AddRange(new Control[] { addCable, removeCable });
			panel.Controls.Add(side2, 1, 3);

			FlowLayoutPanel bottom = new FlowLayoutPanel
			{
				AutoSize = true,
				WrapContents = true,
				Margin = new Padding(0, 8, 0, 4)
			};
			Label label = new Label
			{
				Text = "Other services fill (%)",
				AutoSize = true,
				Margin = new Padding(0, 6, 4, 0)
			};

			// The spinner keeps 10–100 %, and the stored fill is clamped into that range before
			// assigning, since a value outside it would throw. Recalculate writes the clamped
			// value back to the item.
			otherFill.Minimum = 10;
			otherFill.Maximum = 100;
			otherFill.Width = 56;
			otherFill.Value = (decimal)Math.Max(10, Math.Min(100, item.OtherFillPercent));
			otherFill.Margin = new Padding(0, 3, 24, 0);
			otherFill.ValueChanged += delegate { Recalculate(); };
			// The percentage applies only to trays, so it is greyed out for trunking and the tip
			// explains why.
			bool trayOnly = item.Method == FillMethod.Tray;
			label.Enabled = otherFill.Enabled = trayOnly;
			string tip = trayOnly
					             ? "The largest share of a compartment's cross-section (its width × the tray's height)"
					             + " other services' cables may take, bunched as they lie."
					             : "In trunking every compartment is sized at the trunking fill set for it.";
			tips.SetToolTip(label, tip);
			tips.SetToolTip(otherFill, tip);

			// WriteServiceType reads this box; Recalculate disables it when the layout is the same
			// as no compartments.
			writeServiceType.Text = "Set Revit's Service Type of the trays to their compartments' services";
			writeServiceType.AutoSize = true;
			writeServiceType.Margin = new Padding(0, 5, 0, 0);
			tips.SetToolTip(writeServiceType, "Writes \"Power; Fire alarm; Data\" into the cable trays'"
			                                  + " Service Type, for view filters, schedules, and the"
			                                  + " services Auto Route may use.");

			bottom.Controls.AddRange(new Control[] { label, otherFill, writeServiceType });
			panel.Controls.Add(bottom, 0, 4);
			panel.SetColumnSpan(bottom, 2);
			return panel;
		}

		/// <summary>
		/// A fixed-size button with a tip, so the side columns line up.
		/// </summary>
		private Button SideButton(string text, string tip)
		{
			Button button = new Button
			{
				Text = text,
				Width = 130,
				Height = 28,
				Margin = new Padding(0, 0, 0, 4)
			};
			tips.SetToolTip(button, tip);
			return button;
		}

		/// <summary>
		/// RightToLeft flow puts Cancel at the far right, then OK, then the result line.
		/// </summary>
		private Control MakeButtons()
		{
			FlowLayoutPanel panel = new FlowLayoutPanel
			{
				Dock = DockStyle.Bottom,
				AutoSize = true,
				Padding = new Padding(8),
				FlowDirection = FlowDirection.RightToLeft
			};
			Button cancel = new Button { Text = "Cancel", Width = 100, DialogResult = DialogResult.Cancel };
			Button ok = new Button { Text = "OK", Width = 100, Font = new Font(Font, FontStyle.Bold) };
			ok.Click += delegate {
				// EndEdit commits a cell still being typed in, running its change handler first.
				// If either grid refuses the edit, the dialog stays open.
				if (!grid.EndEdit() || !cables.EndEdit()) return;
				// A normalised copy is published, so the caller gets a list apart from the one the
				// dialog has been editing.
				List<Compartment> set = CompartmentPlan.Copy(work);
				CompartmentPlan.Normalise(set);
				Compartments = set;
				// Set before Close so FormClosing sees OK and does not restore the original
				// layout.
				DialogResult = DialogResult.OK;
				Close();
			};
			// Enter triggers OK and Escape triggers Cancel, whose DialogResult closes the form.
			AcceptButton = ok;
			CancelButton = cancel;
			result.AutoSize = true;
			result.Margin = new Padding(0, 6, 24, 0);
			panel.Controls.AddRange(new Control[] { cancel, ok, result });
			return panel;
		}

		/// <summary>
		/// Rows mirror the working lists, so users can't add, delete or reorder them directly; the
		/// side buttons do that. EditOnEnter starts editing on the first click into a cell.
		/// </summary>
		private static void SetUpGrid(DataGridView grid)
		{
			grid.Dock = DockStyle.Fill;
			grid.AllowUserToAddRows = false;
			grid.AllowUserToDeleteRows = false;
			grid.AllowUserToResizeRows = false;
			grid.AllowUserToOrderColumns = false;
			grid.RowHeadersVisible = false;
			grid.SelectionMode = DataGridViewSelectionMode.CellSelect;
			grid.MultiSelect = false;
			grid.BackgroundColor = SystemColors.Window;
			grid.BorderStyle = BorderStyle.FixedSingle;
			grid.EditMode = DataGridViewEditMode.EditOnEnter;
			grid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			grid.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True;
		}

		/// <summary>
		/// Plain text column that can't be sorted; numbers are right-aligned and read-only columns
		/// use grey text.
		/// </summary>
		private static DataGridViewTextBoxColumn Column(string name, string header, int width, bool readOnly,
		                                               bool number = false)
		{
			DataGridViewTextBoxColumn column = new DataGridViewTextBoxColumn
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
		/// Sets or clears autocomplete on the grid's editing box; a null `words` turns it off.
		/// </summary>
		private static void Suggest(TextBox box, string[] words)
		{
			if (box == null) return;
			if (words == null)
			{
			box.AutoCompleteMode = AutoCompleteMode.None;
			}
			else
			{
				AutoCompleteStringCollection source = new AutoCompleteStringCollection();
				source.AddRange(words);
				box.AutoCompleteCustomSource = source;
				box.AutoCompleteSource = AutoCompleteSource.CustomSource;
				box.AutoCompleteMode = AutoCompleteMode.SuggestAppend;
			}
		}

		//=== compartments ===

		private void FillGrid(int select)
		{
			// Rebuilding rows fires cell events; `filling` keeps CompartmentChanged from treating
			// them as edits.
			filling = true;
			grid.Rows.Clear();
			for (int i = 0; i < work.Count; i++)
			{
				Compartment compartment = work[i];
				// Each row's Tag is the Compartment itself, so later edits change `work` in place.
				int at = grid.Rows.Add();
				DataGridViewRow row = grid.Rows[at];
				row.Tag = compartment;
				row.Cells["Services"].Value = compartment.Services;
				row.Cells["Power"].Value = compartment.Power;
				// A compartment that takes the remaining width shows "rest" in place of a number.
				row.Cells["Width"].Value = compartment.Rest ? "rest" : Num(compartment.Width);
				if (i == 0)
				{
					//the first has nothing before it to be parted from
					row.Cells["Separator"] = new DataGridViewTextBoxCell { Value = "—" };
					row.Cells["Separator"].ReadOnly = true;
					row.Cells["SeparatorWidth"].Value = "";
					row.Cells["SeparatorWidth"].ReadOnly = true;
					row.Cells["Separator"].Style.BackColor = row.Cells["SeparatorWidth"].Style.BackColor
						= SystemColors.Control;
				}
				else
				{
					// Any separator other than Space shows as Divider.
					row.Cells["Separator"].Value = compartment.Separator == SeparatorKind.Space ? "Space" : "Divider";
					row.Cells["SeparatorWidth"].Value = Num(compartment.SeparatorWidth);
				}
			}
			filling = false;
			// `select` is clamped to the rows there are, so FillGrid(at) after removing the last
			// row selects the new last. Setting CurrentCell also refreshes the cable area via
			// CurrentCellChanged; FillCables is called again anyway.
			if (grid.Rows.Count > 0)
				grid.CurrentCell = grid.Rows[Math.Max(0, Math.Min(select, grid.Rows.Count - 1))].Cells["Services"];
			FillCables();
		}

		/// <summary>
		/// Null when no row is current.
		/// </summary>
		private Compartment Current()
		{
			return grid.CurrentRow == null ? null : grid.CurrentRow.Tag as Compartment;
		}

		/// <summary>
		/// New compartments join on the right as "Other services", 100 mm wide, with the default
		/// separator.
		/// </summary>
		private void AddCompartment()
		{
			// A cell still being edited is committed first; if it can't be, nothing is added.
			if (!grid.EndEdit()) return;
			work.Add(new Compartment { Services = "Other services", Width = 100 });
			FillGrid(work.Count - 1);
			Recalculate();
			// Puts the caret in the new row's Services cell for typing at once.
			grid.CurrentCell = grid.Rows[work.Count - 1].Cells["Services"];
			grid.BeginEdit(true);
		}

		private void RemoveCompartment()
		{
			Compartment picked = Current();
			if (picked == null || !grid.EndEdit()) return;
			// The last compartment can't be removed; the message points to the layout list
			// instead.
			if (work.Count == 1)
			{
				MessageBox.Show(this, "A tray has at least one compartment. To have none, pick"
				                    + " \"No compartments: all power\" in Start from.",
				                Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
				return;
			}
			// Index taken before removal, so FillGrid(at) selects the compartment that moved into
			// its place.
			int at = work.IndexOf(picked);
			work.Remove(picked);
			//a layout keeps exactly one power compartment; if it had the circuits, give them on to the
			//first without cables, or the first, which then loses its own cables to make room
			if (picked.Power)
			{
				// With two compartments left, say [Power, Data with 3 cables], removing Power
				// leaves Data alone; with no empty one to pick, Data takes the circuits and its 3
				// cables are dropped.
				Compartment next = work.FirstOrDefault(c => c.Cables.Count == 0) ?? work[0];
				next.Power = true;
				next.Cables.Clear();
			}
			// Rows are rebuilt rather than removed one by one, so every row's No and separator
			// cells stay right.
			FillGrid(at);
			Recalculate();
		}

		/// <summary>
		/// `by` is -1 for left and +1 for right.
		/// </summary>
		private void MoveCompartment(int by)
		{
			Compartment picked = Current();
			if (picked == null || !grid.EndEdit()) return;
			int at = work.IndexOf(picked);
			int to = at + by;
			// A move past either end does nothing; FillCables also disables the matching button
			// there.
			if (to < 0 || to >= work.Count) return;
			work.RemoveAt(at);
			work.Insert(to, picked);
			// The moved compartment stays selected at its new place. Row 0's separator cell
			// becomes read-only, so whichever compartment lands first has its separator hidden.
			FillGrid(to);
			Recalculate();
		}

		//=== the other services' cables of the selected compartment ===

		private void FillCables()
		{
			// Shows the cables of the selected compartment, sets the heading and note, and enables
			// the side buttons to match the selection.
			Compartment picked = Current();
			// Rows added here must not reach CableChanged.
			filling = true;
			cables.Rows.Clear();
			// The power compartment never lists cables here; its circuits are counted in the note
			// instead.
			if (picked != null && !picked.Power)
			{
				foreach (OtherCable cable in picked.Cables)
				{
					int at = cables.Rows.Add();
					cables.Rows[at].Tag = cable;
					ShowCable(cables.Rows[at]);
				}
			}
			filling = false;
			// The heading and note depend on whether a row is selected and whether it holds the
			// circuits.
			if (picked == null)
			{
				cablesTitle.Text = "2.  Cables";
				cablesNote.Text = "Select a compartment above.";
			}
			else if (picked.Power)
			{
				cablesTitle.Text = "2.  Cables in " + picked.Label;
				cablesNote.Text = "This compartment holds the ElectricalOM circuits found in the tray ("
				                + item.CircuitCount + "); they are listed in the Containment Fill"
				                + " window.\n\nSelect another compartment to list the cables of its services.";
			}
			else
			{
				cablesTitle.Text = "2.  Cables in " + picked.Label;
				cablesNote.Text = "No cables listed: this compartment's width is kept"
				                + " free.\n\nAdd cable to list the cables of its services, so"
				                + " they are sized and drawn.";
			}
			// The cable grid shows only for a non-power compartment with at least one cable; every
			// other case shows the note.
			bool others = picked != null && !picked.Power;
			cables.Visible = others && picked.Cables.Count > 0;
			cablesNote.Visible = !cables.Visible;
			// Cables can be added only to a non-power compartment; removing one needs a line to
			// remove.
			addCable.Enabled = others;
			removeCable.Enabled = others && picked.Cables.Count > 0;
			// Move buttons follow the position in `work`: the first can't go left and the last
			// can't go right.
			remove.Enabled = picked != null;
			moveLeft.Enabled = picked != null && work.IndexOf(picked) > 0;
			moveRight.Enabled = picked != null && work.IndexOf(picked) < work.Count - 1;
		}

		/// <summary>
		/// Writes a cable's values into its row. Area is the cable's TotalArea rounded to whole
		/// mm².
		/// </summary>
		private void ShowCable(DataGridViewRow row)
		{
			OtherCable cable = (OtherCable)row.Tag;
			// Keeps the caller's `filling` value, so the call works both inside FillCables and
			// after an edit in CableChanged.
			bool showing = filling;
			filling = true;
			row.Cells["Cable"].Value = cable.Name;
			row.Cells["Diameter"].Value = Num(cable.Diameter);
			row.Cells["Weight"].Value = Num(cable.Weight);
			row.Cells["Count"].Value = cable.Count.ToString(CultureInfo.InvariantCulture);
			row.Cells["Area"].Value = cable.TotalArea.ToString("0", CultureInfo.InvariantCulture);
			filling = showing;
		}

		/// <summary>
		/// Adds one cable of a kind picked from the compartment's label to the selected
		/// compartment.
		/// </summary>
		private void AddCable()
		{
			Compartment picked = Current();
			if (picked == null || picked.Power || !cables.EndEdit()) return;
			// TypicalFor gives a catalogue name; Find returns the catalogue entry, and what Copy
			// gives is what is edited.
			OtherCable cable = OtherCableCatalogue.Find(TypicalFor(picked.Label)).Copy();
			cable.Count = 1;
			picked.Cables.Add(cable);
			FillCables();
			Recalculate();
			// The new line is the last row after FillCables, and the Quantity cell opens for
			// editing.
			int at = cables.Rows.Count - 1;
			cables.CurrentCell = cables.Rows[at].Cells["Count"];
			cables.BeginEdit(true);
		}

		/// <summary>A typical cable for the compartment's services, to add a row of.</summary>
		private static string TypicalFor(string services)
		{
			// Lower-casing makes the tests ignore case. The first match wins, so "Fire alarm"
			// returns the fire-rated cable, not the alarm one.
			string s = services.ToLowerInvariant();
			if (s.Contains("fire") || s.Contains("emergency")) return "FP200-type 2C 1.5 mm²";
			if (s.Contains("security") || s.Contains("access") || s.Contains("intruder")
			    || s.Contains("alarm")) return "Alarm 6-core 7/0.2";
			if (s.Contains("bms") || s.Contains("control")) return "BMS 2-pair screened";
			if (s.Contains("av") || s.Contains("speaker") || s.Contains("pa")) return "Speaker 2 × 1.5 mm²";
			// Any label matching none of the tests gets a data cable.
			return "Cat6 U/UTP";
		}

		/// <summary>
		/// Removes the cable line selected in the lower grid from the selected compartment.
		/// </summary>
		private void RemoveCable()
		{
			Compartment picked = Current();
			if (picked == null || cables.CurrentRow == null) return;
			// An edit in progress is dropped first, so it can't be committed to the removed line
			// afterwards.
			cables.CancelEdit();
			picked.Cables.Remove((OtherCable)cables.CurrentRow.Tag);
			FillCables();
			Recalculate();
		}

		/// <summary>
		/// Copies an edited cable cell into its OtherCable, then shows the row again and re-sizes.
		/// </summary>
		private void CableChanged(object sender, DataGridViewCellEventArgs e)
		{
			// Ignores the dialog's own writes and header-row events.
			if (filling || e.RowIndex < 0) return;
			DataGridViewRow row = cables.Rows[e.RowIndex];
			OtherCable cable = (OtherCable)row.Tag;
			string column = cables.Columns[e.ColumnIndex].Name;
			// A null cell reads as an empty string.
			string text = Convert.ToString(row.Cells[column].Value, CultureInfo.InvariantCulture) ?? "";
			double v;
			switch (column)
			{
				case "Cable":
					cable.Name = text.Trim();
					//picking a catalogue cable by name fills its sizes; a free name keeps the sizes it
					//already had
					OtherCable known = OtherCableCatalogue.Find(cable.Name);
					// A name not in the catalogue keeps the diameter and weight the line already
					// had.
					if (known != null)
					{
						cable.Diameter = known.Diameter;
						cable.Weight = known.Weight;
					}
					break;
				case "Diameter":
					// Diameter must be above 0 and weight 0 or more; invalid text leaves the old
					// value, which ShowCable writes back over the text.
					if (TryNumber(text, out v) && v > 0) cable.Diameter = v;
					break;
				case "Weight":
					if (TryNumber(text, out v) && v >= 0) cable.Weight = v;
					break;
				case "Count":
					// Quantity is rounded to a whole count of at least 1, so "2.6" becomes 3 and
					// "0" is ignored.
					if (TryNumber(text, out v) && v >= 1) cable.Count = (int)Math.Round(v);
					break;
			}
			// Rewriting the row shows the values as stored, with sizes filled from the catalogue.
			ShowCable(row);
			Recalculate();
		}

		//=== the sizing and the section ===

		private void Recalculate()
		{
			// Keeps exactly one compartment holding the circuits. If none has it, the first with
			// no cables gets it, or else the first, whose cables are then dropped.
			Compartment power = work.FirstOrDefault(c => c.Power);
			if (power == null && work.Count > 0)
			{
				power = work.FirstOrDefault(c => c.Cables.Count == 0) ?? work[0];
				power.Power = true;
				power.Cables.Clear();
			}
			//a single compartment taking the rest of the width is the same as none
			bool rest = work.Count == 1 && work[0].Rest;
			// A layout that is one compartment taking the rest is given to the item as an empty
			// list, so it is sized as a plain tray.
			item.Compartments = rest ? new List<Compartment>() : work;
			item.OtherFillPercent = (double)otherFill.Value;
			// Calculate is expected to fill each compartment's Need, Status, FillPercent and other
			// figures read below, as well as the item's totals.
			session.Calculate(item);
			// With no compartments passed, the single row takes its figures from the item as a
			// whole, spanning 0 to the item's width.
			if (rest)
			{
				Compartment only = work[0];
				only.Left = 0;
				only.Right = item.Width;
				only.HasContents = item.Status != FillStatus.Empty;
				only.Status = item.Status;
				only.FillPercent = item.FillPercent;
				// NaN blanks the Needs cell for this case.
				only.Need = double.NaN;
			}
			// Writing cells would trigger CompartmentChanged otherwise.
			filling = true;
			for (int row = 0; row < grid.Rows.Count; row++)
			{
				DataGridViewRow line = grid.Rows[row];
				Compartment picked = (Compartment)line.Tag;
				// The No column is renumbered here, as rows change order when compartments move.
				line.Cells["No"].Value = (row + 1).ToString(CultureInfo.InvariantCulture);
				line.Cells["Holds"].Value = picked.Holds(item.CircuitCount);
				DataGridViewCell needs = line.Cells["Needs"];
				// Needs is rounded up, 87.2 mm showing as 88. It stays blank when NaN, or when the
				// compartment has no contents and is not reserved.
				needs.Value = double.IsNaN(picked.Need) || !(picked.HasContents || picked.Reserved)
				                              ? ""
				                              : Math.Ceiling(picked.Need)
				                                    .ToString("0", CultureInfo.InvariantCulture);
				// Fill shows only for a compartment with contents and Placed above 0.
				line.Cells["Fill"].Value = picked.HasContents && picked.Placed > 0
				                                     ? picked.FillPercent.ToString("0", CultureInfo.InvariantCulture)
				                                     : "";
				// A compartment with no contents shows "Kept free" when Reserved and "Empty"
				// otherwise; only one with contents gets the status text and colour.
				line.Cells["Status"].Value = !picked.HasContents
				                             ? picked.Reserved ? "Kept free" : "Empty"
				                             : ContainmentFillSession.StatusText(picked.Status);
				Color colour = picked.HasContents ? SectionPainter.StatusColour(picked.Status) : SystemColors.Window;
				line.Cells["Status"].Style.BackColor = colour;
				line.Cells["Status"].Style.SelectionBackColor = ControlPaint.Dark(colour, .10f);
				line.Cells["Status"].Style.SelectionForeColor = Color.Black;
				line.Cells["No"].Style.BackColor = picked.Power ? PowerColour : SystemColors.Window;
				// Written back because the power fallback above may have moved the circuits to
				// another compartment.
				line.Cells["Power"].Value = picked.Power;
			}
			filling = false;

			// The result line gives the item's overall status, needed and recommended sizes and
			// any warnings on a second line.
			string status = ContainmentFillSession.StatusText(item.Status);
			result.Text = item.Status == FillStatus.Empty
					              ? "Nothing in the tray yet."
					              : status + "  ·  needs " + item.Required + "  ·  recommended "
					              + item.Recommended
					              + (!string.IsNullOrEmpty(item.Warnings) ? "\n" + item.Warnings : "");
			// Undersized shows in dark red, NoSpare in brown, the rest in the normal text colour.
			result.ForeColor = item.Status == FillStatus.Undersized ? Color.DarkRed
			                                                     : item.Status == FillStatus.NoSpare
			                                                     		? Color.FromArgb(150, 90, 0)
			                                                     		: SystemColors.ControlText;

			// With no compartments to name, there are no services to write into the trays.
			writeServiceType.Enabled = !rest;
			// The section caption counts the compartments, or says there are none, and ends with
			// the spare percentage.
			section.ShowItem(item, null,
			                 item.TypeName + "  " + item.ModelledSize + " mm  ·  "
			                 + (item.Method == FillMethod.Trunking ? "trunking" : "tray")
			                 + (rest ? ", no compartments" : ", " + work.Count + " compartments")
			                 + "  ·  spare " + Num(item.SparePercent) + "%");
		}

		/// <summary>
		/// Copies an edited compartment cell into its Compartment, shows the stored values again
		/// and re-sizes.
		/// </summary>
		private void CompartmentChanged(object sender, DataGridViewCellEventArgs e)
		{
			// Ignores the dialog's own writes and header-row events.
			if (filling || e.RowIndex < 0) return;
			DataGridViewRow row = grid.Rows[e.RowIndex];
			Compartment compartment = (Compartment)row.Tag;
			string column = grid.Columns[e.ColumnIndex].Name;
			// A null cell reads as an empty string.
			string text = Convert.ToString(row.Cells[column].Value, CultureInfo.InvariantCulture) ?? "";
			switch (column)
			{
				case "Services":
					// An empty name is kept as it is.
					compartment.Services = text.Trim();
					break;
				// Only ticking moves the circuits. Clearing the tick, or answering Cancel, changes
				// nothing, and the rewrite of every Power cell below puts the tick back where it
				// was.
				case "Power":
					//moving the circuits to a compartment with cables listed removes those cables, so ask
					if (true.Equals(row.Cells["Power"].Value)
					    && (compartment.Cables.Count == 0
					        || MessageBox.Show(this, "The ElectricalOM circuits"
					                               + " will go in " + compartment.Label
					                               + ", and the other services' cables listed"
					                               + " for it will be removed. Go on?",
					               Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) == DialogResult.OK))
					{
						// Exactly one compartment keeps Power: the one just ticked.
						foreach (Compartment one in work) one.Power = one == compartment;
						compartment.Cables.Clear();
					}
					break;
				case "Width":
					// An empty cell or "rest" in any case stores a width of 0; the cell is then
					// redrawn from the compartment.
					if (text.Trim().Length == 0
					    || text.Trim().Equals("rest", StringComparison.OrdinalIgnoreCase))
						compartment.Width = 0;
					else
					{
						double width;
						// Text that is not a number above 0 leaves the width as it was; the
						// rewrite below shows the old value, for example "100" again after typing
						// "abc".
						if (TryNumber(text, out width) && width > 0) compartment.Width = width;
					}
					break;
				case "Separator":
					// Only a change of kind resets the width, to 50 mm for a space or 2 mm for a
					// divider; picking the same kind keeps a width already typed.
					SeparatorKind which = text == "Space" ? SeparatorKind.Space : SeparatorKind.Divider;
					if (which != compartment.Separator)
					{
						compartment.Separator = which;
						compartment.SeparatorWidth = which == SeparatorKind.Space ? 50 : 2;
					}
					break;
				case "SeparatorWidth":
					double thickness;
					// A width of 0 is allowed here; negative or invalid text keeps the old value.
					if (TryNumber(text, out thickness) && thickness >= 0) compartment.SeparatorWidth = thickness;
					break;
			}
			// The rewritten cells show what was stored, not what was typed.
			filling = true;
			row.Cells["Services"].Value = compartment.Services;
			row.Cells["Width"].Value = compartment.Rest ? "rest" : Num(compartment.Width);
			// Every row's tick is redrawn, as a Power change affects all rows.
			foreach (DataGridViewRow one in grid.Rows)
				one.Cells["Power"].Value = ((Compartment)one.Tag).Power;
			// Row 0 has no separator width to show.
			if (e.RowIndex > 0) row.Cells["SeparatorWidth"].Value = Num(compartment.SeparatorWidth);
			filling = false;
			// The Power and Services cells change the heading and what the cable area shows for
			// the compartment.
			if (column == "Power" || column == "Services") FillCables();
			Recalculate();
		}

		//=== saved layouts ===

		private Button remove;
		private Button moveLeft;
		private Button moveRight;
		private Button addCable;
		private Button removeCable;

		/// <summary>
		/// Saves a normalised copy of the working layout under a name, then selects it in the list.
		/// </summary>
		private void SavePreset()
		{
			// Pending cell edits are committed first, so the layout saved includes them.
			if (!grid.EndEdit() || !cables.EndEdit()) return;
			// The name box starts with the layout's summary, which can be kept or replaced.
			string name = Ask("Save as layout",
			                  "Name the layout, e.g. \"300 tray: Power | FA 100 | Data 150\":",
			                  CompartmentPlan.Summary(work));
			// Cancel returns null, and a blank name also saves nothing.
			if (string.IsNullOrWhiteSpace(name)) return;
			try
			{
				// Saved as a normalised copy, as OK does, so editing `work` later does not alter
				// what was saved.
				List<Compartment> set = CompartmentPlan.Copy(work);
				CompartmentPlan.Normalise(set);
				CompartmentPlan.SavePreset(name.Trim(), set);
				FillPresets(name.Trim());  //the saved one's selected afterwards
				deletePreset.Enabled = true;
			}
			catch (Exception ex)
			{
				MessageBox.Show(this, "The layout could not be saved: " + ex.Message,
						Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		/// <summary>
		/// Deletes the saved layout picked in Start from, after asking.
		/// </summary>
		private void DeletePreset()
		{
			CompartmentPlan.Preset picked = presets.SelectedItem as CompartmentPlan.Preset;
			// Layouts not marked Saved can't be deleted.
			if (picked == null || !picked.Saved) return;
			if (MessageBox.Show(this, "Delete the layout \"" + picked.Name + "\"?",
			        Text, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) != DialogResult.OK) return;
			try
			{
				// Saving null compartments under the name is how the removal is asked for here.
				CompartmentPlan.SavePreset(picked.Name, null);
				// The list is reloaded with nothing selected; the compartments being edited stay
				// as they are.
				FillPresets(null);
				deletePreset.Enabled = false;
			}
			catch (Exception ex)
			{
				MessageBox.Show(this, "The layout could not be deleted: " + ex.Message,
						Text, MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		//=== helpers ===

		private string Ask(string title, string prompt, string value)
		{
			// A small modal box with one text field. It is disposed on leaving, and its text is
			// read before that.
			using (Form dialog = new Form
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
				Label label = new Label { Text = prompt, AutoSize = true, Location = new Point(12, 12) };
				TextBox box = new TextBox { Text = value, Location = new Point(12, 38), Width = 436 };
				Button save = new Button { Text = "Save", DialogResult = DialogResult.OK,
				                           Location = new Point(292, 78), Width = 75 };
				Button cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel,
				                             Location = new Point(373, 78), Width = 75 };
				dialog.Controls.AddRange(new Control[] { label, box, save, cancel });
				dialog.AcceptButton = save;
				dialog.CancelButton = cancel;
				// Returns the text as typed, untrimmed, or null for Cancel and for closing the
				// box.
				return dialog.ShowDialog(this) == DialogResult.OK ? box.Text : null;
			}
		}

		/// <summary>
		/// Turns commas into points before parsing with the invariant culture, so "12,5" and "12.5"
		/// both give 12.5.
		/// </summary>
		private static bool TryNumber(string text, out double v)
		{
			return double.TryParse((text ?? "").Trim().Replace(",", "."),
			                       NumberStyles.Float, CultureInfo.InvariantCulture, out v);
		}

		/// <summary>
		/// Up to two decimals with a point, no trailing zeros: 100 gives "100", 12.345 gives
		/// "12.35".
		/// </summary>
		private static string Num(double v)
		{
			return v.ToString("0.##", CultureInfo.InvariantCulture);
		}
	}
}
