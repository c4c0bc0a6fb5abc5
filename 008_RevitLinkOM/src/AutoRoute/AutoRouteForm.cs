using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.UI;
using RevitLinkOM.ContainmentFill;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Color = System.Drawing.Color;
using ComboBox = System.Windows.Forms.ComboBox;
using Form = System.Windows.Forms.Form;
using TextBox = System.Windows.Forms.TextBox;
using View = Autodesk.Revit.DB.View;

namespace RevitLinkOM.AutoRoute
{
    /// <summary>Routes circuits along the containment (beta) and, when asked, writes the
    /// result: the circuit's wiring path, optionally followed by the containment fill of
    /// the trays and conduits concerned.
    ///
    /// "Find routes" lists every circuit with a panel in the chosen scope and what it
    /// uses; "Apply accepted" writes the ones shown, ticked and routed.
    ///
    /// What may be used is the services of the trays and conduits: each one has the
    /// services named in its Revit Service Type, and in its compartments set in Containment
    /// Fill; a circuit may run in one that has any of the ticked services. A tray or
    /// conduit with none of them (shown as "(no service type)") can be left out like any
    /// other service.</summary>
    internal partial class AutoRouteForm : Form
    {
        private static readonly Color RoutedColour = Color.FromArgb(214, 240, 214);
        private static readonly Color AppliedColour = Color.FromArgb(190, 225, 250);
        private static readonly Color NotRoutedColour = Color.FromArgb(250, 206, 206);
        private const string Caption = "EOM Auto Route (Beta)";

        // What the user left out, per document: the services they unticked.
        // Remembered for the session.
        private static readonly Dictionary<string, HashSet<string>> unticked =
            new Dictionary<string, HashSet<string>>();

        private readonly UIDocument uidoc;
        private readonly Document doc;
        private readonly View startView;
        private readonly RevitQueue revit;
        // A preview of the route being looked at, drawn in the model until the form closes.
        private readonly RoutePreview preview;

        private ContainmentGraph graph;
        private AutoRouter router;
        private readonly List<CircuitRoute> routes = new List<CircuitRoute>();
        private bool filling;

        // Scope: the active view, the ticked views, or the whole model.
        private readonly RadioButton inActiveView = new RadioButton();
        private readonly RadioButton inViews = new RadioButton();
        private readonly RadioButton inModel = new RadioButton();
        private readonly CheckedListBox views = new CheckedListBox();
        private readonly CheckedListBox services = new CheckedListBox();
        private readonly NumericUpDown reach = new NumericUpDown();
        private readonly Label progress = new Label();

        // Results.
        private readonly DataGridView circuits = new DataGridView();
        private readonly DataGridView sections = new DataGridView();
        private readonly Label sectionsTitle = new Label();
        private readonly ComboBox filterKind = new ComboBox();
        private readonly ComboBox panelPick = new ComboBox();
        private readonly TextBox find = new TextBox();
        private readonly Label shownCount = new Label();
        private readonly ComboBox showIn = new ComboBox();
        private readonly ComboBox showWhat = new ComboBox();
        private readonly CheckBox zoom = new CheckBox();
        private readonly Label shownNote = new Label();
        private readonly Label summary = new Label();
        private readonly CheckBox updateFill = new CheckBox();

        // The elements last shown in the model.
        private List<ElementId> shownIds = new List<ElementId>();
        private enum ShowWhat { Both, Trays, Path }

        public AutoRouteForm(UIDocument uidoc, RevitQueue revit)
        {
            this.uidoc = uidoc;
            doc = uidoc.Document;
            startView = uidoc.ActiveView;
            this.revit = revit;
            preview = RoutePreview.For(doc);

            Text = Caption + "  ·  " + doc.Title;
            Size = new Size(1300, 880);
            MinimumSize = new Size(900, 560);
            StartPosition = FormStartPosition.CenterScreen;
            ShowIcon = false;
            ShowInTaskbar = false;
            Font = new Font("Segoe UI", 9F);

            Controls.Add(MakeBody());
            Controls.Add(MakeScope());
            Controls.Add(MakeButtons());

            FormClosed += (s, e) => revit.Run(app =>
            {
                preview.Clear();
                if (app.ActiveUIDocument != null) app.ActiveUIDocument.RefreshActiveView();
            });
        }

        /// <summary>
        /// A SelectedIndex of -1, when nothing is picked, counts as index 0, which is "Trays and
        /// wiring path".
        /// </summary>
        private ShowWhat Showing => (ShowWhat)Math.Max(0, showWhat.SelectedIndex);

        // Revit work always goes through the queue. It is skipped, with a note, while
        // another document than the one the form is open on is active. Latest work goes
        // through the queue's RunLatest.
        private void Revit(Action work, bool latest = false)
        {
            Action<UIApplication> cared = app =>
            {
                // The queue may run the work after the user has switched documents. Acting on the
                // other document's selection or views would be wrong, so the work is dropped and
                // the user is told.
                if (app.ActiveUIDocument == null || !app.ActiveUIDocument.Document.Equals(doc))
                {
                    progress.Text = "Go back to " + doc.Title + " to carry on.";
                }
                else work();
            };
            if (latest) revit.RunLatest(cared);
            else revit.Run(cared);
        }

        // The scope and the options, at the top where the form starts.
        private Control MakeScope()
        {
            TableLayoutPanel panel = new TableLayoutPanel
            {
                Dock = DockStyle.Top,
                AutoSize = true,
                ColumnCount = 4,
                Padding = new Padding(8, 8, 8, 4)
            };
            panel.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            panel.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            panel.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            panel.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100));

            FlowLayoutPanel choose = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, AutoSize = true, WrapContents = false };
            choose.Controls.Add(new Label { Text = "Circuits to route", AutoSize = true, Font = new Font(Font, FontStyle.Bold), Margin = new Padding(0, 0, 0, 4) });
            inActiveView.Text = "Seen in the active view";
            inActiveView.AutoSize = true;
            inActiveView.Checked = true;
            inViews.Text = "Seen in the views ticked";
            inViews.AutoSize = true;
            inModel.Text = "All in the model";
            inModel.AutoSize = true;
            choose.Controls.AddRange(new Control[] { inActiveView, inViews, inModel });
            inViews.CheckedChanged += (s, e) => views.Enabled = inViews.Checked;

            views.Width = 330;
            views.Height = 96;
            views.CheckOnClick = true;
            views.Enabled = false;
            views.Margin = new Padding(12, 20, 12, 0);
            foreach (View v in RoutableViews()) views.Items.Add(new ViewItem(v));

            FlowLayoutPanel extra = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, AutoSize = true, WrapContents = false, Margin = new Padding(12, 0, 0, 0) };
            FlowLayoutPanel reachRow = new FlowLayoutPanel { AutoSize = true, WrapContents = false };
            Label reachLabel = new Label { Text = "Reach to containment (m, in plan)", AutoSize = true, Margin = new Padding(0, 6, 4, 0) };
            reach.DecimalPlaces = 1;
            reach.Increment = 0.5M;
            reach.Minimum = 0.5M;
            reach.Maximum = 50;
            reach.Value = 3.0M;
            reach.Width = 60;
            new ToolTip().SetToolTip(reach, "How far, in plan, a device or panel may be from a cable tray or conduit for the route to use it. Any height difference is allowed; the drop counts in the wire length.");
            reachRow.Controls.Add(reachLabel);
            reachRow.Controls.Add(reach);

            Button find = new Button { Text = "Find routes", Width = 120, Height = 30, Font = new Font(Font, FontStyle.Bold), Margin = new Padding(0, 8, 0, 4) };
            find.Click += (s, e) => Revit(FindRoutes);

            progress.AutoSize = true;
            progress.ForeColor = SystemColors.GrayText;

            extra.Controls.AddRange(new Control[] { reachRow, find, progress });

            panel.Controls.Add(choose, 0, 0);
            panel.Controls.Add(views, 1, 0);
            panel.Controls.Add(MakeServices(), 2, 0);
            panel.Controls.Add(extra, 3, 0);
            return panel;
        }

        // A document of its own, so another one's ticks never follow it.
        private string DocumentKey => string.IsNullOrEmpty(doc.PathName) ? doc.Title : doc.PathName;

        // What the containment it may run in carries. A tray or conduit takes the services
        // named in its Revit Service Type and so in its Containment Fill compartments;
        // those are what is listed, and what can be left out. A circuit may run in a tray
        // or conduit with any of the ticked services.
        private Control MakeServices()
        {
            FlowLayoutPanel panel = new FlowLayoutPanel
            {
                FlowDirection = FlowDirection.TopDown,
                AutoSize = true,
                WrapContents = false,
                Margin = new Padding(0, 0, 12, 0)
            };
            Label title = new Label { Text = "Containment it may use", AutoSize = true, Font = new Font(Font, FontStyle.Bold), Margin = new Padding(0, 0, 0, 4) };
            services.Width = 230;
            services.Height = 96;
            services.CheckOnClick = true;
            // Ticking or unticking changes what can be used, so a route already found is
            // out of date: say so, rather than leave the user to guess why.
            services.ItemCheck += (s, e) =>
            {
                // Filling the list adds items with their check state, and that raises ItemCheck.
                // Without this guard, every refill would write back into the remembered unticked
                // set.
                if (filling) return;
                string colour = (string)services.Items[e.Index];
                HashSet<string> off = Unticked();
                // The set records what is left out, not what is ticked. A service the model gains
                // later is ticked by default.
                if (e.NewValue == CheckState.Checked) off.Remove(colour); else off.Add(colour);
                if (routes.Count > 0) progress.Text = "Find routes again to route through the services now ticked.";
            };
            string tooltip = "The services of the cable trays and conduits routes may run in: those named in their Revit Service Type, and in their compartments set in Containment Fill. A tray carrying several may be used when any of them is ticked. (no service type) is containment with neither. Fittings are always used.";
            ToolTip tip = new ToolTip { AutoPopDelay = 20000 };
            tip.SetToolTip(title, tooltip);
            tip.SetToolTip(services, tooltip);
            panel.Controls.Add(title);
            panel.Controls.Add(services);
            FillServices(null);
            return panel;
        }

        // The services the user has left out, remembered per document for the session.
        private HashSet<string> Unticked()
        {
            HashSet<string> off;
            if (!unticked.TryGetValue(DocumentKey, out off))
                unticked[DocumentKey] = off = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            return off;
        }

        // Fill the list from the containment the model has: every service a tray or conduit
        // carries, '(no service type)' for one with none, and ticked unless the user has
        // taken it away in this document.
        private void FillServices(IEnumerable<Element> containment)
        {
            if (containment == null)
            {
                containment = new FilteredElementCollector(doc)
                    .WherePasses(new ElementMulticategoryFilter(ContainmentPath.CategoryIds(false)))
                    .WhereElementIsNotElementType();
            }
            SortedSet<string> all = new SortedSet<string>(StringComparer.OrdinalIgnoreCase);
            bool none = false;
            foreach (Element e in containment)
            {
                List<string> colours = ContainmentServices.Of(e);
                if (colours.Count == 0) none = true;
                foreach (string colour in colours) all.Add(colour);
            }
            HashSet<string> off = Unticked();
            filling = true;
            services.Items.Clear();
            foreach (string colour in all) services.Items.Add(colour, !off.Contains(colour));
            // The entry is also added when the model has no containment at all, so the list is
            // never empty and can still be unticked.
            if (none || all.Count == 0) services.Items.Add("(no service type)", !off.Contains("(no service type)"));
            filling = false;
        }

        // The containment a circuit may not run in: each whose services are all unticked,
        // and each with none when '(no service type)' is unticked.
        private HashSet<ElementId> NotAllowed()
        {
            HashSet<string> off = Unticked();
            HashSet<ElementId> blocked = new HashSet<ElementId>();
            foreach (ElementId id in graph.Segments.Select(s => s.Element).Distinct())
            {
                Element element;
                if (!graph.Elements.TryGetValue(id, out element)) continue;
                List<string> colours = ContainmentServices.Of(element);
                // A tray with several services stays usable while any one of them is ticked. It is
                // blocked only when all of its services are off.
                bool usable = colours.Count == 0 ? !off.Contains("(no service type)")
                    : colours.Any(service => !off.Contains(service));
                if (!usable) blocked.Add(id);
            }
            return blocked;
        }

        // The list of circuits and their status, above; what was done with the one picked,
        // below; the view it is shown in, under that; and the actions, along the bottom.
        private Control MakeBody()
        {
            SplitContainer split = new SplitContainer
            {
                Dock = DockStyle.Fill,
                Orientation = Orientation.Horizontal
            };
            // Not at load: its size is not final until the window is laid out.
            Shown += (s, e) => split.SplitterDistance = Math.Max(150, split.Height * 50 / 100);

            SetUpGrid(circuits);
            circuits.Columns.Add(new DataGridViewCheckBoxColumn { Name = "Use", HeaderText = "Apply", Width = 46 });
            circuits.Columns.Add(Column("Circuit", "Circuit", 110));
            circuits.Columns.Add(Column("Load", "Load", 170));
            circuits.Columns.Add(Column("Panel", "Panel", 100));
            circuits.Columns.Add(Column("Devices", "Devices", 55, true));
            circuits.Columns.Add(Column("Status", "Status", 130));
            circuits.Columns.Add(Column("Wire", "Wire (m)", 65, true));
            circuits.Columns.Add(Column("Along", "In containment (m)", 80, true));
            circuits.Columns.Add(Column("Sections", "Sections", 60, true));
            DataGridViewTextBoxColumn note = Column("Note", "Note", 300);
            note.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            circuits.Columns.Add(note);
            foreach (DataGridViewColumn c in circuits.Columns) c.ReadOnly = c.Name != "Use";
            circuits.SelectionChanged += (s, e) =>
            {
                // RunLatest is used so that quick moves through the rows queue only the last pick,
                // not one redraw per row.
                if (!filling) Revit(() => { FillSections(); ShowCircuit(); }, latest: true);
            };
            circuits.CurrentCellDirtyStateChanged += (s, e) =>
            {
                // Committing at once makes CellValueChanged fire as soon as the box is clicked,
                // not only when the cell loses focus.
                if (circuits.IsCurrentCellDirty) circuits.CommitEdit(DataGridViewDataErrorContexts.Commit);
            };
            circuits.CellValueChanged += (s, e) =>
            {
                // Only the Apply column; the other columns the grid fills itself.
                if (filling || e.RowIndex < 0 || circuits.Columns[e.ColumnIndex].Name != "Use") return;
                ((CircuitRoute)circuits.Rows[e.RowIndex].Tag).Accepted = Convert.ToBoolean(circuits.Rows[e.RowIndex].Cells["Use"].Value);
                ShowSummary();
            };

            sectionsTitle.Dock = DockStyle.Top;
            sectionsTitle.Height = 24;
            sectionsTitle.Padding = new Padding(4, 5, 0, 0);
            sectionsTitle.Font = new Font(Font, FontStyle.Bold);
            SetUpGrid(sections);
            // Several sections can be picked at once.
            sections.MultiSelect = true;
            sections.Columns.Add(new DataGridViewCheckBoxColumn { Name = "Use", HeaderText = "Use", Width = 40 });
            sections.Columns.Add(Column("No", "No.", 40, true));
            sections.Columns.Add(Column("Element", "Element", 80));
            sections.Columns.Add(Column("Kind", "Kind", 130));
            sections.Columns.Add(Column("Type", "Type", 260));
            sections.Columns.Add(Column("Size", "Size", 120));
            sections.Columns.Add(Column("Level", "Level", 110));
            DataGridViewTextBoxColumn lengthColumn = Column("Length", "Length in route (m)", 110, true);
            lengthColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            sections.Columns.Add(lengthColumn);
            foreach (DataGridViewColumn c in sections.Columns) c.ReadOnly = c.Name != "Use";
            sections.CurrentCellDirtyStateChanged += (s, e) =>
            {
                if (sections.IsCurrentCellDirty) sections.CommitEdit(DataGridViewDataErrorContexts.Commit);
            };
            sections.CellValueChanged += SectionToggled;
            // Picking sections shows them in the model, in the order of their rows.
            sections.SelectionChanged += (s, e) =>
            {
                if (filling) return;
                List<ElementId> ids = sections.SelectedRows.Cast<DataGridViewRow>()
                    .OrderBy(r => r.Index).Select(r => (ElementId)r.Tag).ToList();
                // An empty selection is not sent, so clearing the picks leaves the model showing
                // what it showed before.
                if (ids.Count > 0) Revit(() => ShowInModel(ids, null), latest: true);
            };

            // What picking a circuit or its sections shows in the model: the trays it
            // selects, the wiring path the route gives shown in magenta (without changing
            // the model), or both; and the view to show them in.
            FlowLayoutPanel showBar = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true, Padding = new Padding(4, 4, 4, 2), WrapContents = false };
            showBar.Controls.Add(new Label { Text = "Show", AutoSize = true, Margin = new Padding(0, 6, 4, 0) });
            showWhat.DropDownStyle = ComboBoxStyle.DropDownList;
            showWhat.Width = 190;
            showWhat.Items.AddRange(new object[] { "Trays and wiring path", "Trays only", "Wiring path only" });
            showWhat.SelectedIndex = 0;
            showWhat.Margin = new Padding(0, 3, 16, 0);
            showWhat.SelectionChangeCommitted += (s, e) =>
            {
                // The ids are copied now, because shownIds is replaced by the next ShowInModel
                // before the queued work runs.
                List<ElementId> ids = shownIds.ToList();
                View v = (showIn.SelectedItem as ViewItem)?.View;
                Revit(() => ShowInModel(ids, v), latest: true);
            };
            new ToolTip().SetToolTip(showWhat, "What picking a circuit or its sections shows in the model: the trays selected, the wiring path the route gives drawn in magenta (without changing the model), or both.");
            showBar.Controls.Add(showWhat);
            showBar.Controls.Add(new Label { Text = "in", AutoSize = true, Margin = new Padding(0, 6, 4, 0) });
            showIn.DropDownStyle = ComboBoxStyle.DropDownList;
            showIn.Width = 340;
            showIn.SelectionChangeCommitted += (s, e) =>
            {
                ViewItem v = showIn.SelectedItem as ViewItem;
                List<ElementId> ids = shownIds.ToList();
                if (v != null && ids.Count > 0) Revit(() => ShowInModel(ids, v.View), latest: true);
            };
            new ToolTip().SetToolTip(showIn, "The views that show what is selected: the one it is shown in, and others to go to.");
            zoom.Text = "Zoom to them";
            zoom.AutoSize = true;
            zoom.Checked = true;
            zoom.Margin = new Padding(12, 6, 0, 0);
            shownNote.AutoSize = true;
            shownNote.ForeColor = SystemColors.GrayText;
            shownNote.Margin = new Padding(12, 6, 0, 0);
            showBar.Controls.AddRange(new Control[] { showIn, zoom, shownNote });

            split.Panel1.Controls.Add(circuits);
            split.Panel1.Controls.Add(MakeFilter());
            split.Panel2.Controls.Add(sections);
            split.Panel2.Controls.Add(sectionsTitle);
            split.Panel2.Controls.Add(showBar);
            return split;
        }

        // Which circuits are worth looking at: all, only those whose load is a panel or
        // other electrical equipment (the feeders), or those of one panel chosen.
        private Control MakeFilter()
        {
            FlowLayoutPanel bar = new FlowLayoutPanel { Dock = DockStyle.Top, AutoSize = true, Padding = new Padding(4, 4, 4, 2), WrapContents = false };
            bar.Controls.Add(new Label { Text = "Show", AutoSize = true, Margin = new Padding(0, 6, 4, 0) });
            filterKind.DropDownStyle = ComboBoxStyle.DropDownList;
            filterKind.Width = 180;
            filterKind.Items.AddRange(new object[] { "All circuits", "Circuits feeding panels", "Circuits of panel" });
            filterKind.SelectedIndex = 0;
            filterKind.SelectionChangeCommitted += (s, e) =>
            {
                panelPick.Enabled = filterKind.SelectedIndex == 2;
                FillCircuits();
            };
            new ToolTip().SetToolTip(filterKind, "All the circuits routed; only those whose load is a panel or other electrical equipment (the feeders); or only those of the panel chosen.");
            panelPick.DropDownStyle = ComboBoxStyle.DropDownList;
            panelPick.Width = 180;
            panelPick.Enabled = false;
            panelPick.Margin = new Padding(4, 3, 18, 0);
            panelPick.SelectionChangeCommitted += (s, e) => FillCircuits();
            bar.Controls.Add(filterKind);
            bar.Controls.Add(panelPick);
            bar.Controls.Add(new Label { Text = "Find", AutoSize = true, Margin = new Padding(0, 6, 4, 0) });
            find.Width = 220;
            CueBanner.Set(find, "circuit, load, panel, status…");
            find.TextChanged += (s, e) => FillCircuits();
            new ToolTip().SetToolTip(find, "Shows the circuits whose circuit, load, panel, status or note has all the words typed.");
            Button clear = new Button { Text = "✕", Width = 26, Height = find.Height, Margin = new Padding(2, 2, 12, 0), FlatStyle = FlatStyle.Flat };
            clear.FlatAppearance.BorderSize = 0;
            clear.Click += (s, e) => find.Clear();
            shownCount.AutoSize = true;
            shownCount.ForeColor = SystemColors.GrayText;
            shownCount.Margin = new Padding(0, 6, 0, 0);
            bar.Controls.AddRange(new Control[] { find, clear, shownCount });
            return bar;
        }

        // The circuits shown, under those filters and the find.
        private List<CircuitRoute> Filtered()
        {
            IEnumerable<CircuitRoute> shown = routes;
            if (filterKind.SelectedIndex == 1)
                shown = shown.Where(r => r.FeedsPanel);
            else if (filterKind.SelectedIndex == 2)
            {
                PanelItem p = panelPick.SelectedItem as PanelItem;
                // With "Circuits of panel" chosen but no panel picked, nothing is shown rather
                // than everything.
                shown = p == null ? Enumerable.Empty<CircuitRoute>() : shown.Where(r => r.PanelName == p.Name);
            }
            string[] words = find.Text.Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
            if (words.Length > 0)
                shown = shown.Where(r =>
                {
                    string text = r.Reference + " " + r.LoadName + " " + r.PanelName + " " + StatusText(r.Status) + " " + r.Note;
                    // Every word must appear somewhere in the joined text, in any order and case.
                    // For example, "DB1 lights" matches "DB1/3 Lights ... Routed".
                    return words.All(w => text.IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0);
                });
            return shown.ToList();
        }

        // The panels the circuits route to, with how many of their circuits there are.
        private void FillPanels()
        {
            string was = (panelPick.SelectedItem as PanelItem)?.Name;
            panelPick.Items.Clear();
            foreach (IGrouping<string, CircuitRoute> panel in routes.GroupBy(r => r.PanelName).OrderBy(g => g.Key, StringComparer.OrdinalIgnoreCase))
                panelPick.Items.Add(new PanelItem(panel.Key, panel.Count()));
            // The same panel is picked again by name after a refill. If it has gone, FindIndex
            // gives -1 and Max moves the pick to the first panel.
            int same = panelPick.Items.Cast<PanelItem>().ToList().FindIndex(p => p.Name == was);
            if (panelPick.Items.Count > 0) panelPick.SelectedIndex = Math.Max(0, same);
        }

        private Control MakeButtons()
        {
            FlowLayoutPanel bar = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true, Padding = new Padding(8), FlowDirection = FlowDirection.RightToLeft };
            Button close = new Button { Text = "Close", Width = 100 };
            close.Click += (s, e) => Close();
            Button apply = new Button { Text = "Apply accepted", Width = 130, Font = new Font(Font, FontStyle.Bold) };
            new ToolTip().SetToolTip(apply, "Sets the wiring path of every routed circuit shown in the table and ticked, along its route, in one transaction. Circuits the filter or Find hides are left as they are.");
            apply.Click += (s, e) => Revit(Apply);
            updateFill.Text = "Update containment fill";
            updateFill.AutoSize = true;
            updateFill.Checked = true;
            updateFill.Margin = new Padding(0, 8, 16, 0);
            new ToolTip().SetToolTip(updateFill, "After applying, sizes again the cable trays and conduits\nthe circuits now run in, and those they ran in before,\nand writes the results into their [eom] Containment parameters,\nwith each one's own Containment Fill settings.");
            summary.AutoSize = true;
            summary.Margin = new Padding(0, 8, 24, 0);
            bar.Controls.AddRange(new Control[] { close, apply, updateFill, summary });
            return bar;
        }

        // Routes every circuit in the chosen scope that has a panel, and lists them.
        private void FindRoutes()
        {
            List<ElectricalSystem> all = CircuitsInScope();
            if (all.Count == 0)
            {
                MessageBox.Show(this, "No circuits with a panel were found " +
                    (inModel.Checked ? "in the model." : "in the views chosen."), Caption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }

            Cursor = Cursors.WaitCursor;
            try
            {
                progress.Text = "Reading the containment…";
                progress.Refresh();
                graph = ContainmentGraph.Build(doc);
                // The reach is entered in metres, but Revit's internal unit is the foot. For
                // example, 3.0 m / 0.3048 ≈ 9.84 ft.
                router = new AutoRouter(graph, (double)reach.Value / 0.3048);
                // The services are listed again from the graph just read, so services new in the
                // model appear before the blocked set is worked out.
                FillServices(null);
                router.Blocked = NotAllowed();
                // Everything left out: there is nothing to route through.
                if (graph.Segments.Count > 0 &&
                    router.Blocked.Count >= graph.Segments.Select(s => s.Element).Distinct().Count())
                {
                    progress.Text = "";
                    MessageBox.Show(this, "No containment can be used: tick the services of the cable trays and conduits routes may run in.",
                        Caption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }

                routes.Clear();
                for (int i = 0; i < all.Count; i++)
                {
                    // The label is refreshed only every 20 circuits, because a repaint per circuit
                    // would slow a long run.
                    if (i % 20 == 0)
                    {
                        progress.Text = "Routing " + (i + 1) + " of " + all.Count + "…";
                        progress.Refresh();
                    }
                    CircuitRoute route = MakeRoute(all[i]);
                    router.Route(route);
                    // Only routable circuits start ticked. Unroutable ones stay unticked, and
                    // their Apply cell is made read-only.
                    route.Accepted = route.Routable;
                    routes.Add(route);
                }
                int short_ = routes.Count(r => r.Status == RouteStatus.NoContainmentAtPanel || r.Status == RouteStatus.NoContainmentAtDevices);
                // The count of elements in use subtracts the blocked elements from all the graph's
                // elements, fittings included.
                progress.Text = routes.Count(r => r.Routable) + " of " + routes.Count + " circuits routed, through " +
                    (graph.Elements.Count - router.Blocked.Count) + " containment elements" +
                    (router.Blocked.Count > 0 ? " (" + router.Blocked.Count + " of other services left out)." : ".") +
                    (short_ > 0 ? "\n" + short_ + " out of reach: the Note gives the reach each needs." : "");
            }
            finally { Cursor = Cursors.Default; }

            FillPanels();
            FillCircuits();
        }

        private CircuitRoute MakeRoute(ElectricalSystem system)
        {
            CircuitRoute route = new CircuitRoute
            {
                System = system,
                Reference = system.PanelName + "/" + system.CircuitNumber,
                LoadName = system.LoadName ?? "",
                PanelName = system.PanelName ?? ""
            };
            foreach (Element d in system.Elements)
            {
                route.Devices.Add(d);
                if (d.Category != null && d.Category.Id == new ElementId(BuiltInCategory.OST_ElectricalEquipment))
                    route.FeedsPanel = true;   // the load is a panel or other electrical equipment
            }
            if (system.BaseEquipment != null)
            {
                XYZ p;
                if (Util.GetElementLocation(out p, system.BaseEquipment)) route.PanelPoint = p;
            }
            return route;
        }

        private List<View> ScopeViews()
        {
            if (inModel.Checked) return new List<View>();
            return inActiveView.Checked ? new List<View> { uidoc.ActiveView }
                : views.CheckedItems.Cast<ViewItem>().Select(v => v.View).ToList();
        }

        // The circuits in the chosen scope that have a base equipment to end at.
        private List<ElectricalSystem> CircuitsInScope()
        {
            if (inModel.Checked)
            {
                return Util.getElectricalSystemAllRevit(doc)
                    .Where(s => s.BaseEquipment != null)
                    .OrderBy(s => s.PanelName)
                    .ThenBy(s => s.CircuitNumber)
                    .ToList();
            }
            // The dictionary is keyed by circuit id, so a circuit seen in several views, or
            // through several of its devices, is routed once.
            Dictionary<ElementId, ElectricalSystem> found = new Dictionary<ElementId, ElectricalSystem>();
            foreach (View view in ScopeViews())
            {
                foreach (FamilyInstance fi in new FilteredElementCollector(doc, view.Id).OfClass(typeof(FamilyInstance)).Cast<FamilyInstance>())
                {
                    ISet<ElectricalSystem> systems = null;
                    // Some family instances refuse to give their systems and throw instead. Those
                    // are skipped, not allowed to stop the search.
                    try { systems = fi.MEPModel?.GetElectricalSystems(); } catch (Autodesk.Revit.Exceptions.ApplicationException) { }
                    if (systems == null) continue;
                    foreach (ElectricalSystem s in systems)
                        if (s.BaseEquipment != null) found[s.Id] = s;
                }
            }
            return found.Values.OrderBy(s => s.PanelName)
                .ThenBy(s => s.CircuitNumber).ToList();
        }

        // A section left out or run along anyway: route again. Nothing is written until
        // Apply.
        private void SectionToggled(object sender, DataGridViewCellEventArgs e)
        {
            // The router is null until routes have been found once, so before that there is
            // nothing to route again.
            if (filling || e.RowIndex < 0 || sections.Columns[e.ColumnIndex].Name != "Use" || router == null) return;
            CircuitRoute route = Current();
            if (route == null) return;
            ElementId id = (ElementId)sections.Rows[e.RowIndex].Tag;
            if (Convert.ToBoolean(sections.Rows[e.RowIndex].Cells["Use"].Value)) route.Rejected.Remove(id);
            else route.Rejected.Add(id);
            Revit(() =>
            {
                // The reach is read again here, so a value changed since Find routes applies to
                // this new route.
                router.Reach = (double)reach.Value / 0.3048;
                router.Route(route);
                route.Accepted = route.Routable;
                // The route may run after the user has picked another circuit. Its sections are
                // redrawn only if it is still the current one.
                if (circuits.CurrentRow != null && circuits.CurrentRow.Tag == route)
                {
                    ShowCircuitRow(circuits.CurrentRow);
                    FillSections();
                    ShowCircuit();
                }
                ShowSummary();
            });
        }

        // Writes every circuit shown and ticked that routed, along its route, in one
        // transaction. Filtered out or unticked ones are left as they are.
        private void Apply()
        {
            // Filtered() limits the write to the rows shown. Ticked circuits that the filter or
            // Find hides are not written.
            List<CircuitRoute> chosen = Filtered().Where(r => r.Accepted && r.Routable).ToList();
            if (chosen.Count == 0)
            {
                MessageBox.Show(this, "No routed circuit shown is ticked to apply.", Caption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }

            // What each circuit ran in before, to size that as well.
            Dictionary<CircuitRoute, IList<XYZ>> before = new Dictionary<CircuitRoute, IList<XYZ>>();
            foreach (CircuitRoute route in chosen)
            {
                // The old path is read before the transaction so that it survives SetCircuitPath.
                // A circuit whose path cannot be read is simply sized by its new route alone.
                try { before[route] = route.System.GetCircuitPath(); } catch (Autodesk.Revit.Exceptions.ApplicationException) { }
            }

            int failed = 0;
            using (Transaction t = new Transaction(doc, "EOM Auto route"))
            {
                t.Start();
                // One failing circuit is marked and counted, and the others carry on. The
                // transaction is committed with whatever succeeded.
                foreach (CircuitRoute route in chosen)
                {
                    try
                    {
                        List<XYZ> path = WiringPathOf(route);
                        // SetCircuitPath needs at least two points, so a shorter path is treated
                        // as a failure with a note.
                        if (path == null || path.Count < 2) throw new InvalidOperationException("no wiring path");
                        route.System.SetCircuitPath(path);
                        route.Status = RouteStatus.Applied;
                    }
                    catch (Exception ex)
                    {
                        route.Status = RouteStatus.Failed;
                        route.Note = "could not apply: " + ex.Message;
                        failed++;
                    }
                }
                t.Commit();
            }

            // Size the containment the circuits now run in, and the ones they ran in
            // before, by their own Containment Fill settings.
            string fillNote = "";
            List<CircuitRoute> done = chosen.Where(r => r.Status == RouteStatus.Applied).ToList();
            // The fill is refreshed after the commit and outside it. A failure there is reported
            // in the message, and the written paths are kept.
            if (updateFill.Checked && done.Count > 0)
            {
                try
                {
                    int n = ContainmentFillSession.RefreshFor(doc, ContainmentTouched(done, before));
                    fillNote = " Containment fill updated on " + n + " cable tray(s) and conduit(s).";
                }
                catch (Exception ex)
                {
                    fillNote = " The containment fill could not be updated: " + ex.Message;
                }
            }
            // Every row is redrawn, not only the applied ones, so the Status colours match the
            // statuses after Apply.
            foreach (DataGridViewRow row in circuits.Rows) ShowCircuitRow(row);
            ShowSummary();
            MessageBox.Show(this, done.Count + " circuit(s) wired along their routes." + (failed > 0 ? " " + failed + " could not be; see their notes." : "") + fillNote,
                Caption, MessageBoxButtons.OK, failed > 0 ? MessageBoxIcon.Warning : MessageBoxIcon.Information);
        }

        // What the applied circuits run in now, and the containment within the box
        // (half a foot wider all round) of the path each had before.
        private List<ElementId> ContainmentTouched(List<CircuitRoute> applied,
            Dictionary<CircuitRoute, IList<XYZ>> before)
        {
            HashSet<ElementId> ids = new HashSet<ElementId>(
                applied.SelectMany(r => r.Sections).Select(s => s.Element));
            foreach (CircuitRoute route in applied)
            {
                IList<XYZ> was;
                if (!before.TryGetValue(route, out was) || was == null || was.Count < 2) continue;
                // Coordinates are in feet, so the 0.5 margin is half a foot on every side. For
                // example, an old path spanning X 10–20 tests segments against X 9.5–20.5.
                double x0 = was.Min(p => p.X) - 0.5, y0 = was.Min(p => p.Y) - 0.5, z0 = was.Min(p => p.Z) - 0.5;
                double x1 = was.Max(p => p.X) + 0.5, y1 = was.Max(p => p.Y) + 0.5, z1 = was.Max(p => p.Z) + 0.5;
                foreach (Segment s in graph.Segments)
                {
                    XYZ a = s.Line.GetEndPoint(0), b = s.Line.GetEndPoint(1);
                    // This is an overlap test of the segment's own bounding box with the enlarged
                    // box, per axis. A segment crossing the box counts even when neither end lies
                    // inside it.
                    if (Math.Max(a.X, b.X) >= x0 && Math.Min(a.X, b.X) <= x1 &&
                        Math.Max(a.Y, b.Y) >= y0 && Math.Min(a.Y, b.Y) <= y1 &&
                        Math.Max(a.Z, b.Z) >= z0 && Math.Min(a.Z, b.Z) <= z1)
                        ids.Add(s.Element);
                }
            }
            return ids.ToList();
        }

        // Shows the sections of the circuit picked in the model.
        private void ShowCircuit()
        {
            CircuitRoute route = Current();
            if (route == null || route.Sections.Count == 0) { ShowInModel(new List<ElementId>(), null); return; }
            ShowInModel(route.Sections.Select(s => s.Element).ToList(), null);
        }

        private void ShowInModel(List<ElementId> ids, View view)
        {
            // Elements deleted since routing are dropped, so the selection and zoom are never
            // handed an invalid id.
            ids = ids.Where(id => doc.GetElement(id) != null).ToList();
            shownIds = ids;
            bool showPath = Showing != ShowWhat.Trays;
            bool showTrays = Showing != ShowWhat.Path;

            // The wiring path, applied or not: the route's own, or the one the circuit
            // already has. Shown in the preview colour, so the model is not changed to
            // look at it.
            List<XYZ> path = null;
            string pathFault = null;
            if (showPath)
            {
                try { path = WiringPathOf(Current()); } catch (Exception ex) { pathFault = ex.Message; }
            }
            double marked, markedAny;
            Lifts(Current(), out marked, out markedAny);
            preview.Show(doc, path, marked, markedAny);

            // With nothing to show, the selection is still set to the empty list, which clears
            // what was selected before.
            if (ids.Count == 0)
            {
                uidoc.Selection.SetElementIds(ids);
                uidoc.RefreshActiveView();
                FillShowIn(new List<View>(), null);
                shownNote.Text = "";
                return;
            }
            List<View> showing = ViewFinder.ViewsShowing(uidoc, ids, ScopeViews());
            // A view passed in by the caller wins. Otherwise the first view that shows the
            // elements is used, or none at all.
            View current = view ?? showing.FirstOrDefault();
            ViewFinder.Show(uidoc, current, showTrays ? ids : new List<ElementId>(), zoom.Checked ? ids : null);
            FillShowIn(showing, current);
            string note = showTrays ? ids.Count + " selected" : ids.Count + " section(s)";
            if (showPath) note += path != null && path.Count > 1 ? "; wiring path in magenta"
                : "; no wiring path to show" + (pathFault != null ? ": " + pathFault : "");
            shownNote.Text = current == null ? note + "; no plan, section or 3D view shows them"
                : note + (showing.Count > 1 ? "; " + showing.Count + " views show them" : "");
        }

        // What the preview marks of the containment a circuit runs in, for a plan view and
        // for any view.
        private void Lifts(CircuitRoute route, out double plan, out double any)
        {
            IEnumerable<Element> found = route == null ? Enumerable.Empty<Element>()
                : route.Sections.Select(s => doc.GetElement(s.Element));
            RoutePreview.LiftsFor(found, out plan, out any);
        }

        // The wiring path to show for a circuit: the route's own, or, for one the user has
        // applied, the path the circuit already has (read back from the model). Null when
        // there is none; throws with what is wrong when the route has changed since it was
        // read, so the user is told rather than shown a stale path.
        private List<XYZ> WiringPathOf(CircuitRoute route)
        {
            if (route == null) return null;
            // An applied circuit shows the path read back from Revit, not the cached route,
            // because Apply or the user may have changed it since.
            if (route.Status == RouteStatus.Applied)
            {
                try { return route.System.IsValidObject ? route.System.GetCircuitPath().ToList() : null; }
                catch (Autodesk.Revit.Exceptions.ApplicationException) { return null; }
            }
            if (!route.Routable) return null;
            // The path is built once and cached on the route. The caching leans on that route
            // object being replaced when it is routed again.
            if (route.WiringPath == null)
            {
                List<Element> pieces = route.Sections.Select(s => doc.GetElement(s.Element)).ToList();
                // A deleted section, circuit or device means the route is out of date.
                if (pieces.Any(e => e == null) || !route.System.IsValidObject || !route.Device.IsValidObject)
                    throw new InvalidOperationException("the circuit or its containment has changed since it was routed; find the routes again");
                XYZ device;
                Util.GetElementLocation(out device, route.Device);
                List<XYZ> centres = ContainmentPath.Build(pieces, uidoc.ActiveView, device, route.PanelPoint);
                if (centres.Count == 0) throw new InvalidOperationException("no path along the containment");
                // The first centre point's height is in feet and is passed in metres, e.g. 10 ft ×
                // 0.3048 = 3.048 m.
                route.WiringPath = Util.WiringPath(route.System, centres[0].Z * 0.3048, false,
                    centres, null, route.DeviceOrder);
            }
            return route.WiringPath;
        }

        private void FillShowIn(List<View> showing, View current)
        {
            showIn.Items.Clear();
            foreach (View v in showing) showIn.Items.Add(new ViewItem(v));
            // The current view may be absent from the list of views showing the elements. In that
            // case FindIndex gives -1 and nothing is selected.
            if (current != null) showIn.SelectedIndex = showing.FindIndex(v => v.Id == current.Id);
        }

        // The list of circuits that meet the filters and the find, and what is known of
        // each, in the row's own colour.
        private void FillCircuits()
        {
            CircuitRoute was = Current();
            List<CircuitRoute> shown = Filtered();
            filling = true;
            circuits.Rows.Clear();
            DataGridViewRow keep = null;
            foreach (CircuitRoute route in shown)
            {
                int row = circuits.Rows.Add();
                circuits.Rows[row].Tag = route;
                ShowCircuitRow(circuits.Rows[row]);
                // Reference equality keeps the same route object highlighted across a refill, when
                // it is still shown.
                if (route == was) keep = circuits.Rows[row];
            }
            if (keep == null && circuits.Rows.Count > 0) keep = circuits.Rows[0];
            if (keep != null) circuits.CurrentCell = keep.Cells["Circuit"];
            filling = false;
            shownCount.Text = routes.Count == 0 ? "" : shown.Count + " of " + routes.Count + " circuits shown";
            ShowSummary();
            // What is highlighted may now be another circuit (the one it was dropped):
            // reveal and zoom in the model to it.
            if (keep == null || keep.Tag != was)
                Revit(() => { FillSections(); ShowCircuit(); }, latest: true);
        }

        private void ShowCircuitRow(DataGridViewRow row)
        {
            CircuitRoute route = (CircuitRoute)row.Tag;
            // The flag is saved and restored, not simply cleared, because callers such as
            // FillCircuits already hold it set.
            bool was = filling;
            filling = true;
            // An applied circuit keeps its tick even though it is no longer Routable, so the row
            // still shows it as chosen.
            row.Cells["Use"].Value = route.Accepted && (route.Routable || route.Status == RouteStatus.Applied);
            row.Cells["Use"].ReadOnly = !route.Routable;
            row.Cells["Circuit"].Value = route.Reference;
            row.Cells["Load"].Value = route.LoadName;
            row.Cells["Panel"].Value = route.PanelName;
            row.Cells["Devices"].Value = route.Devices.Count;
            row.Cells["Status"].Value = StatusText(route.Status);
            bool routed = route.Routable || route.Status == RouteStatus.Applied;
            row.Cells["Wire"].Value = routed ? AutoRouter.Metres(route.WireLength) : "";
            row.Cells["Along"].Value = routed ? AutoRouter.Metres(route.ContainmentLength) : "";
            row.Cells["Sections"].Value = routed ? route.Sections.Count.ToString(CultureInfo.InvariantCulture) : "";
            row.Cells["Note"].Value = route.Note;
            Color colour = route.Status == RouteStatus.Applied ? AppliedColour
                : route.Routable ? RoutedColour : NotRoutedColour;
            row.Cells["Status"].Style.BackColor = colour;
            row.Cells["Status"].Style.SelectionBackColor = ControlPaint.Dark(colour, 0.1f);
            row.Cells["Status"].Style.SelectionForeColor = Color.Black;
            filling = was;
        }

        private static string StatusText(RouteStatus s)
        {
            switch (s)
            {
                case RouteStatus.Routed: return "Routed";
                case RouteStatus.Applied: return "Applied";
                case RouteStatus.Failed: return "Could not apply";
                case RouteStatus.NotConnected: return "Not connected";
                case RouteStatus.NoContainmentAtPanel: return "Panel out of reach";
                case RouteStatus.NoContainmentAtDevices: return "Devices out of reach";
                case RouteStatus.NoDevices: return "No devices";
                case RouteStatus.NoPanel: return "No panel";
                default: return "Not routed";
            }
        }

        private CircuitRoute Current()
        {
            return circuits.CurrentRow == null ? null : circuits.CurrentRow.Tag as CircuitRoute;
        }

        // The sections of the circuit picked: those its route uses, numbered, then those
        // left out.
        private void FillSections()
        {
            bool was = filling;
            filling = true;
            sections.Rows.Clear();
            CircuitRoute route = Current();
            if (route == null) { sectionsTitle.Text = "Sections"; filling = was; return; }
            sectionsTitle.Text = "Sections of " + route.Reference + (route.LoadName.Length > 0 ? " (" + route.LoadName + ")" : "")
                + (route.Device != null && route.Device.IsValidObject ? "  ·  from " + AutoRouter.Name(route.Device) + " to the panel" : "");
            int n = 0;
            foreach (RouteSection section in route.Sections)
                AddSection(section.Element, true, ++n, section.Length);
            foreach (ElementId id in route.Rejected)
                AddSection(id, false, 0, 0);
            // Selecting all the rows triggers SelectionChanged once filling is cleared, which
            // shows every section in the model.
            sections.SelectAll();
            filling = was;
        }

        private void AddSection(ElementId id, bool used, int no, double length)
        {
            Element element = doc.GetElement(id);
            int row = sections.Rows.Add();
            DataGridViewRow r = sections.Rows[row];
            r.Tag = id;
            r.Cells["Use"].Value = used;
            r.Cells["No"].Value = used ? no.ToString(CultureInfo.InvariantCulture) : "";
            r.Cells["Element"].Value = id.ToString();
            r.Cells["Kind"].Value = element == null || element.Category == null ? "" : element.Category.Name;
            ElementType type = element == null ? null : doc.GetElement(element.GetTypeId()) as ElementType;
            r.Cells["Type"].Value = type == null ? (element == null ? "(deleted)" : element.Name)
                : type.FamilyName + ": " + type.Name;
            Parameter size = element == null ? null : element.get_Parameter(BuiltInParameter.RBS_CALCULATED_SIZE);
            r.Cells["Size"].Value = size == null ? "" : size.AsString();
            Level level = element == null ? null : (element as MEPCurve)?.ReferenceLevel ?? doc.GetElement(element.LevelId) as Level;
            r.Cells["Level"].Value = level == null ? "" : level.Name;
            r.Cells["Length"].Value = used ? AutoRouter.Metres(length) : "rejected";
            if (!used) r.DefaultCellStyle.ForeColor = Color.Gray;
        }

        private void ShowSummary()
        {
            List<CircuitRoute> shown = Filtered();
            summary.Text = routes.Count == 0 ? "" : shown.Count(r => r.Accepted && r.Routable) + " shown and ticked to apply  ·  " + routes.Count(r => r.Status == RouteStatus.Applied) + " applied";
        }

        // Same look for all the tables.
        private static void SetUpGrid(DataGridView g)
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
            g.EditMode = DataGridViewEditMode.EditOnEnter;
            g.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        }

        private static DataGridViewTextBoxColumn Column(string name, string header, int width, bool number = false)
        {
            DataGridViewTextBoxColumn c = new DataGridViewTextBoxColumn { Name = name, HeaderText = header, Width = width };
            if (number) c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            return c;
        }

        // A panel to filter by, with how many circuits it has.
        private class PanelItem
        {
            public readonly string Name;
            private readonly int count;
            public PanelItem(string name, int count) { Name = name; this.count = count; }
            public override string ToString()
            {
                return (Name.Length > 0 ? Name : "(no name)") + "  (" + count + ")";
            }
        }

        // A view the user can choose, shown by its type and its name.
        private class ViewItem
        {
            public readonly View View;
            public ViewItem(View v) { View = v; }
            public override string ToString()
            {
                return View.ViewType + ": " + View.Name;
            }
        }
    }
}
