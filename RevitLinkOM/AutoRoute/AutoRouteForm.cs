/*
 * Lets the user choose which circuits to route and which containment services they may use, routes
 * each circuit through a graph of cable trays and conduits, shows the results in two tables for
 * review, and writes the accepted routes as circuit wiring paths in one transaction. Each model
 * read or write goes through Revit(), which queues the work on Revit's thread and drops it when
 * another document is active. FindRoutes builds the graph and router that NotAllowed,
 * SectionToggled and ContainmentTouched read later, so those steps depend on it having run first.
 * The filling flag is raised while the code rewrites lists and grids, so that their change events
 * do not feed back into routing or showing. Unticked services are kept in a static dictionary
 * keyed by document, so they survive closing and reopening the form during the session.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.UI;
using Color = System.Drawing.Color;
using ComboBox = System.Windows.Forms.ComboBox;
using Form = System.Windows.Forms.Form;
using TextBox = System.Windows.Forms.TextBox;
using View = Autodesk.Revit.DB.View;

namespace RevitLinkOM.AutoRoute
{
    /// <summary>Finds the cable trays and conduits each circuit runs along, and writes the chosen
    /// routes as the circuits' wiring paths.</summary>
    internal partial class AutoRouteForm : Form
    {
        private readonly UIDocument uidoc;
        private readonly Document doc;
        private readonly View startView;
        private readonly RevitQueue revit;
        /// <summary>
        /// Every circuit routed by the last FindRoutes, whether or not the filter shows it; cleared
        /// only when a new search gets as far as routing.
        /// </summary>
        private readonly List<CircuitRoute> routes = new List<CircuitRoute>();
        /// <summary>
        /// Null until FindRoutes first runs; NotAllowed and ContainmentTouched read its segments
        /// and elements.
        /// </summary>
        private ContainmentGraph graph;
        /// <summary>
        /// Null until FindRoutes first runs, so SectionToggled returns while it is null; it keeps
        /// the blocked set and reach between reroutes.
        /// </summary>
        private AutoRouter router;
        /// <summary>
        /// Draws the wiring path without changing the model; the FormClosed handler clears it.
        /// </summary>
        private readonly RoutePreview preview;
        /// <summary>
        /// Raised while the code itself fills the services list or the grids; every change handler
        /// returns early while it is set, so rebuilding a list triggers no routing, showing or tick
        /// writes.
        /// </summary>
        private bool filling;
        private const string Caption = "EOM Auto Route (Beta)";

        // Scope
        private readonly RadioButton inActiveView = new RadioButton();
        private readonly RadioButton inViews = new RadioButton();
        private readonly RadioButton inModel = new RadioButton();
        private readonly CheckedListBox views = new CheckedListBox();
        private readonly CheckedListBox services = new CheckedListBox();
        /// <summary>
        /// Reach in metres, measured in plan; it is divided by 0.3048 to give the router feet,
        /// Revit's internal length unit.
        /// </summary>
        private readonly NumericUpDown reach = new NumericUpDown();
        private readonly Label progress = new Label();

        // Results
        private readonly DataGridView circuits = new DataGridView();
        private readonly DataGridView sections = new DataGridView();
        private readonly Label sectionsTitle = new Label();
        private readonly ComboBox filterKind = new ComboBox();
        private readonly ComboBox panelPick = new ComboBox();
        private readonly TextBox find = new TextBox();
        private readonly Label shownCount = new Label();

        // Show in the model
        private readonly ComboBox showIn = new ComboBox();
        private readonly ComboBox showWhat = new ComboBox();
        private readonly CheckBox zoom = new CheckBox();
        private readonly Label shownNote = new Label();
        /// <summary>
        /// The element ids last shown, so a change of the Show or the view pick can show them again
        /// without reselecting rows.
        /// </summary>
        private List<ElementId> shownIds = new List<ElementId>();

        // Apply
        private readonly Label summary = new Label();
        private readonly CheckBox updateFill = new CheckBox();

        /// <summary>What picking a circuit or its sections shows in the model.</summary>
        private enum ShowWhat { Both, Trays, Path }

        /// <summary>
        /// Captures the document and active view as they are at opening; Revit() later compares the
        /// active document against this one.
        /// </summary>
        public AutoRouteForm(UIDocument uidoc, RevitQueue revit)
        {
            this.uidoc = uidoc;
            doc = uidoc.Document;
            startView = uidoc.ActiveView;
            this.revit = revit;
            preview = RoutePreview.For(doc);

            Text = "EOM Auto Route (Beta)  ·  " + doc.Title;
            Size = new Size(1300, 880);
            MinimumSize = new Size(900, 560);
            StartPosition = FormStartPosition.CenterScreen;
            ShowIcon = false;
            ShowInTaskbar = false;
            Font = new Font("Segoe UI", 9F);

            // The body fills the form, so it is added before the scope (docked top) and the
            // buttons (docked bottom); WinForms docks later-added controls first, leaving the fill
            // control the space that remains.
            Controls.Add(MakeBody());
            Controls.Add(MakeScope());
            Controls.Add(MakeButtons());
            // Runs straight through revit.Run rather than Revit(), so the preview is cleared and
            // the view refreshed even when another document is active at closing.
            FormClosed += (s, e) => revit.Run(app =>
            {
                preview.Clear();
                if (app.ActiveUIDocument != null) app.ActiveUIDocument.RefreshActiveView();
            });
        }

        /// <summary>What picking a circuit or its sections shows in the model.</summary>
        private ShowWhat Showing { get { return (ShowWhat)Math.Max(0, showWhat.SelectedIndex); } }

        /// <summary>Runs a piece of work on Revit's thread, unless the model was switched since
        /// the form opened: working then would read another model and overwrite the results.</summary>
        private void Revit(Action work, bool latest = false)
        {
            // Checked on Revit's thread when the work actually runs; on a mismatch only the
            // progress label is set, and the work is dropped rather than queued again.
            Action<UIApplication> checked_current = app =>
            {
                if (app.ActiveUIDocument == null || !app.ActiveUIDocument.Document.Equals(doc))
                    progress.Text = "Go back to " + doc.Title + " to carry on.";
                else work();
            };
            // Handlers that show the picked circuit or sections pass latest as true; finding
            // routes, applying and toggling a section use the plain Run.
            if (latest) revit.RunLatest(checked_current);
            else revit.Run(checked_current);
        }

        /// <summary>Where to look for circuits, and which cable trays and conduits they may run in.</summary>
        private Control MakeScope()
        {
            // Four columns: the circuit scope radios, the views list, the services list, and the
            // reach with the Find button; only the last takes the leftover width.
            var grid = new TableLayoutPanel { Dock = DockStyle.Top, AutoSize = true, ColumnCount = 4,
                Padding = new Padding(8, 8, 8, 4) };
            grid.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            grid.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            grid.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            grid.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100));

            var where = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, AutoSize = true, WrapContents = false };
            where.Controls.Add(new Label { Text = "Circuits to route", AutoSize = true,
                Font = new Font(Font, FontStyle.Bold), Margin = new Padding(0, 0, 0, 4) });
            inActiveView.Text = "Seen in the active view";
            inActiveView.AutoSize = true;
            inActiveView.Checked = true;
            inViews.Text = "Seen in the views ticked";
            inViews.AutoSize = true;
            inModel.Text = "All in the model";
            inModel.AutoSize = true;
            where.Controls.AddRange(new Control[] { inActiveView, inViews, inModel });
            // The views list only matters for the "views ticked" choice, and ScopeViews reads its
            // ticked items only then.
            inViews.CheckedChanged += (s, e) => views.Enabled = inViews.Checked;

            views.Width = 330;
            views.Height = 96;
            views.CheckOnClick = true;
            views.Enabled = false;
            views.Margin = new Padding(12, 20, 12, 0);
            // Filled once when the form opens; views created later do not appear until it is
            // reopened.
            foreach (View v in ContainmentFill.ContainmentScope.Choices(doc)) views.Items.Add(new ViewItem(v));

            var how = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, AutoSize = true, WrapContents = false,
                Margin = new Padding(12, 0, 0, 0) };
            var reached = new FlowLayoutPanel { AutoSize = true, WrapContents = false };
            var reachLabel = new Label { Text = "Reach to containment (m, in plan)", AutoSize = true,
                Margin = new Padding(0, 6, 4, 0) };
            // The reach runs from 0.5 m to 50 m in steps of 0.5 m, starting at 3 m.
            reach.DecimalPlaces = 1;
            reach.Increment = 5m / 10;
            reach.Minimum = 5m / 10;
            reach.Maximum = 50;
            reach.Value = 3;
            reach.Width = 60;
            var reach_tip = new ToolTip();
            reach_tip.SetToolTip(reach, "How far, in plan, a device or panel may be from a cable tray or conduit"
                + " for the route to use it. Any height difference is allowed; the drop counts in the wire length.");
            reached.Controls.Add(reachLabel);
            reached.Controls.Add(reach);
            var find_button = new Button { Text = "Find routes", Width = 120, Height = 30, Font = new Font(Font, FontStyle.Bold),
                Margin = new Padding(0, 8, 0, 4) };
            // Goes through Revit() so the model is read on Revit's thread, and not at all when
            // another document is active.
            find_button.Click += (s, e) => Revit(FindRoutes);
            progress.AutoSize = true;
            progress.ForeColor = SystemColors.GrayText;
            how.Controls.AddRange(new Control[] { reached, find_button, progress });

            grid.Controls.Add(where, 0, 0);
            grid.Controls.Add(views, 1, 0);
            grid.Controls.Add(MakeServices(), 2, 0);
            grid.Controls.Add(how, 3, 0);
            return grid;
        }

        /// <summary>
        /// A saved document is keyed by its path; an unsaved one has an empty PathName, so its
        /// title is used instead.
        /// </summary>
        private string DocumentKey { get { return string.IsNullOrEmpty(doc.PathName) ? doc.Title : doc.PathName; } }

        /// <summary>The services the containment in the model has, for the checklist below it.</summary>
        private Control MakeServices()
        {
            var column = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, AutoSize = true,
                WrapContents = false, Margin = new Padding(0, 0, 12, 0) };
            var heading = new Label { Text = "Containment it may use", AutoSize = true,
                Font = new Font(Font, FontStyle.Bold), Margin = new Padding(0, 0, 0, 4) };
            services.Width = 230;
            services.Height = 96;
            services.CheckOnClick = true;
            // ItemCheck fires before the tick changes, so the new state comes from e.NewValue
            // rather than from the list. It only updates the unticked set; routes already found
            // are not changed until the user finds them again.
            services.ItemCheck += (s, e) =>
            {
                if (filling) return;
                // Each item is a plain string: a service name, or the "(no service type)" entry
                // for containment with none.
                string service = (string)services.Items[e.Index];
                var off = Unticked();
                if (e.NewValue == CheckState.Checked) off.Remove(service); else off.Add(service);
                if (routes.Count > 0) progress.Text = "Find routes again to route through the services now ticked.";
            };
            const string tip = "The services of the cable trays and conduits routes may run in: those named in their"
                + " Revit Service Type, and in their compartments set in Containment Fill. A tray carrying several"
                + " may be used when any of them is ticked. (no service type) is containment with neither."
                + " Fittings are always used.";
            var tips = new ToolTip { AutoPopDelay = 20000 };
            tips.SetToolTip(heading, tip); tips.SetToolTip(services, tip);
            column.Controls.Add(heading);
            column.Controls.Add(services);
            // Filled from the whole model at opening; FindRoutes fills it again so it matches the
            // containment as it is then.
            FillServices(null);
            return column;
        }

        /// <summary>The services not to use, kept per document while the session lasts.</summary>
        private HashSet<string> Unticked()
        {
            // The set is created on first use and is case-insensitive, so it matches the names
            // FillServices collects with the same comparer.
            HashSet<string> set;
            if (!unticked.TryGetValue(DocumentKey, out set))
                unticked[DocumentKey] = set = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            return set;
        }

        /// <summary>Lists the services the containment has, ticked bar those not to use.
        /// Reads the containment of the model when none is given.</summary>
        private void FillServices(IEnumerable<Element> containment)
        {
            // With no elements given, reads every placed element (not types) of the containment
            // categories.
            if (containment == null)
                containment = new FilteredElementCollector(doc)
                    .WherePasses(new ElementMulticategoryFilter(ContainmentPath.CategoryIds(false)))
                    .WhereElementIsNotElementType();
            var found = new SortedSet<string>(StringComparer.OrdinalIgnoreCase);
            bool untyped = false;
            foreach (Element e in containment)
            {
                // An element with an empty service list counts as untyped and brings in the "(no
                // service type)" entry.
                List<string> services = RevitLinkOM.ContainmentFill.ContainmentServices.Of(e);
                if (services.Count == 0) untyped = true;
                foreach (string s in services) found.Add(s);
            }
            var off = Unticked();
            filling = true;
            services.Items.Clear();
            // The SortedSet lists names case-insensitively and without duplicates; each is ticked
            // unless it is in the unticked set. For example, trays of "Power" and "Data" plus one
            // conduit with no service give "Data", "Power", then "(no service type)".
            foreach (string s in found) services.Items.Add(s, !off.Contains(s));
            // Also added when no service was found at all, so the list is never empty and untyped
            // containment can still be switched off.
            if (untyped || found.Count == 0) services.Items.Add("(no service type)", !off.Contains("(no service type)"));
            filling = false;
        }

        /// <summary>The containment whose services are all unticked, for the router to leave out.</summary>
        private HashSet<ElementId> NotAllowed()
        {
            // Must run after the graph is built, because it goes through the elements behind its
            // segments.
            var off = Unticked();
            var banned = new HashSet<ElementId>();
            // Distinct because one element can give the graph several segments.
            foreach (ElementId id in graph.Segments.Select(s => s.Element).Distinct())
            {
                Element element;
                // An element missing from the graph's element table is skipped, so it never counts
                // as banned.
                if (!graph.Elements.TryGetValue(id, out element)) { continue; }
                List<string> services = RevitLinkOM.ContainmentFill.ContainmentServices.Of(element);
                // Containment carrying several services is banned only when all of them are
                // unticked. A tray of "Power" and "Data" with only "Data" unticked stays usable;
                // containment with no service is banned only when "(no service type)" is unticked.
                bool ok = services.Count == 0 ? !off.Contains("(no service type)")
                    : services.Any(s => !off.Contains(s));
                if (!ok) banned.Add(id);
            }
            return banned;
        }

        /// <summary>The circuits, and the sections of the one picked.</summary>
        private Control MakeBody()
        {
            var split = new SplitContainer { Dock = DockStyle.Fill, Orientation = Orientation.Horizontal };
            // The height is only known once the form is shown; the splitter goes to half of it,
            // but no less than 150 px, so a 700 px split gets 350.
            Shown += (s, e) => split.SplitterDistance = Math.Max(150, split.Height * 50 / 100);

            SetUpGrid(circuits);
            circuits.Columns.Add(new DataGridViewCheckBoxColumn
                { Name = "Use", HeaderText = "Apply", Width = 46 });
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
            // Only the Apply tick can be edited; every other cell is set by code.
            foreach (DataGridViewColumn c in circuits.Columns) c.ReadOnly = c.Name != "Use";
            // Skipped while filling, so FillCircuits rebuilding the rows does not fill sections
            // for each one; FillCircuits makes that call itself once it has settled on a row.
            circuits.SelectionChanged += (s, e) =>
            {
                if (!filling) Revit(() => { FillSections(); ShowCircuit(); }, true);
            };
            // A checkbox cell's value stays uncommitted until the cell is left; committing it as
            // soon as it is dirty makes CellValueChanged fire on the click itself.
            circuits.CurrentCellDirtyStateChanged += (s, e) =>
            {
                if (circuits.IsCurrentCellDirty) circuits.CommitEdit(DataGridViewDataErrorContexts.Commit);
            };
            // The row's Tag holds its CircuitRoute; the tick is copied into Accepted, which Apply
            // and the summary read.
            circuits.CellValueChanged += (s, e) =>
            {
                if (filling || e.RowIndex < 0 || circuits.Columns[e.ColumnIndex].Name != "Use") return;
                var route = (CircuitRoute)circuits.Rows[e.RowIndex].Tag;
                route.Accepted = Convert.ToBoolean(circuits.Rows[e.RowIndex].Cells["Use"].Value);
                ShowSummary();
            };

            sectionsTitle.Dock = DockStyle.Top;
            sectionsTitle.Height = 24;
            sectionsTitle.Padding = new Padding(4, 5, 0, 0);
            sectionsTitle.Font = new Font(Font, FontStyle.Bold);
            SetUpGrid(sections);
            // Several sections can be picked and shown together, while the circuits table keeps
            // single selection.
            sections.MultiSelect = true;
            sections.Columns.Add(new DataGridViewCheckBoxColumn
                { Name = "Use", HeaderText = "Use", Width = 40 });
            sections.Columns.Add(Column("No", "No.", 40, true));
            sections.Columns.Add(Column("Element", "Element", 80));
            sections.Columns.Add(Column("Kind", "Kind", 130));
            sections.Columns.Add(Column("Type", "Type", 260));
            sections.Columns.Add(Column("Size", "Size", 120));
            sections.Columns.Add(Column("Level", "Level", 110));
            DataGridViewTextBoxColumn length = Column("Length", "Length in route (m)", 110, true);
            length.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            sections.Columns.Add(length);
            foreach (DataGridViewColumn c in sections.Columns) c.ReadOnly = c.Name != "Use";
            sections.CurrentCellDirtyStateChanged += (s, e) =>
            {
                if (sections.IsCurrentCellDirty) sections.CommitEdit(DataGridViewDataErrorContexts.Commit);
            };
            sections.CellValueChanged += SectionToggled;
            // The selected rows, in table order, give the element ids in their Tags; with no view
            // given, ShowInModel picks the first view that shows them. An empty selection shows
            // nothing new.
            sections.SelectionChanged += (s, e) =>
            {
                if (filling) return;
                List<ElementId> ids = sections.SelectedRows.Cast<DataGridViewRow>().OrderBy(r => r.Index)
                    .Select(r => (ElementId)r.Tag).ToList();
                if (ids.Count > 0) Revit(() => ShowInModel(ids, null), true);
            };

            var tools = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true,
                Padding = new Padding(4, 4, 4, 2), WrapContents = false };
            tools.Controls.Add(new Label { Text = "Show", AutoSize = true, Margin = new Padding(0, 6, 4, 0) });
            showWhat.DropDownStyle = ComboBoxStyle.DropDownList;
            showWhat.Width = 190;
            showWhat.Items.AddRange(new object[] { "Trays and wiring path", "Trays only", "Wiring path only" });
            showWhat.SelectedIndex = 0;
            showWhat.Margin = new Padding(0, 3, 16, 0);
            // Shows the same elements again with the new choice, in the view picked below; the ids
            // are copied because the queued work runs later and ShowInModel replaces shownIds.
            showWhat.SelectionChangeCommitted += (s, e) =>
            {
                List<ElementId> ids = shownIds.ToList();
                View view = (showIn.SelectedItem as ViewItem)?.View;
                Revit(() => ShowInModel(ids, view), true);
            };
            new ToolTip().SetToolTip(showWhat,
                "What picking a circuit or its sections shows in the model: the trays selected,"
                + " the wiring path the route gives drawn in magenta (without changing the model), or both.");
            tools.Controls.Add(showWhat);
            tools.Controls.Add(new Label { Text = "in", AutoSize = true, Margin = new Padding(0, 6, 4, 0) });
            showIn.DropDownStyle = ComboBoxStyle.DropDownList;
            showIn.Width = 340;
            // Moves the display to the view picked; nothing happens when nothing is being shown.
            showIn.SelectionChangeCommitted += (s, e) =>
            {
                var v = showIn.SelectedItem as ViewItem;
                List<ElementId> ids = shownIds.ToList();
                if (v != null && ids.Count > 0) Revit(() => ShowInModel(ids, v.View), true);
            };
            new ToolTip().SetToolTip(showIn, "The views that show what is selected: the one it is shown in, and others to go to.");
            zoom.Text = "Zoom to them";
            zoom.AutoSize = true;
            zoom.Checked = true;
            zoom.Margin = new Padding(12, 6, 0, 0);
            shownNote.AutoSize = true;
            shownNote.ForeColor = SystemColors.GrayText;
            shownNote.Margin = new Padding(12, 6, 0, 0);
            tools.Controls.AddRange(new Control[] { showIn, zoom, shownNote });

            // The fill control goes in first in each panel, as in the constructor, so the filter,
            // title and tools dock around it.
            split.Panel1.Controls.Add(circuits);
            split.Panel1.Controls.Add(MakeFilter());
            split.Panel2.Controls.Add(sections);
            split.Panel2.Controls.Add(sectionsTitle);
            split.Panel2.Controls.Add(tools);
            return split;
        }

        /// <summary>Picks out the circuits the table shows, by kind and by panel.</summary>
        private Control MakeFilter()
        {
            var filter = new FlowLayoutPanel { Dock = DockStyle.Top, AutoSize = true,
                Padding = new Padding(4, 4, 4, 2), WrapContents = false };
            filter.Controls.Add(new Label { Text = "Show", AutoSize = true, Margin = new Padding(0, 6, 4, 0) });
            filterKind.DropDownStyle = ComboBoxStyle.DropDownList;
            filterKind.Width = 180;
            filterKind.Items.AddRange(new object[] { "All circuits", "Circuits feeding panels",
                "Circuits of panel" });
            filterKind.SelectedIndex = 0;
            // The panel pick only means something for "Circuits of panel", so it is enabled only
            // for that choice; any change refills the table.
            filterKind.SelectionChangeCommitted += (s, e) =>
            {
                panelPick.Enabled = filterKind.SelectedIndex == 2;
                FillCircuits();
            };
            new ToolTip().SetToolTip(filterKind, "All the circuits routed; only those whose load is a panel or other"
                + " electrical equipment (the feeders); or only those of the panel chosen.");
            panelPick.DropDownStyle = ComboBoxStyle.DropDownList;
            panelPick.Width = 180;
            panelPick.Enabled = false;
            panelPick.Margin = new Padding(4, 3, 18, 0);
            panelPick.SelectionChangeCommitted += (s, e) => FillCircuits();
            filter.Controls.Add(filterKind);
            filter.Controls.Add(panelPick);
            filter.Controls.Add(new Label { Text = "Find", AutoSize = true, Margin = new Padding(0, 6, 4, 0) });
            find.Width = 220;
            RevitLinkOM.ContainmentFill.CueBanner.Set(find, "circuit, load, panel, status…");
            // Each keystroke refilters the table; the clear button below empties the box, which
            // raises this same event.
            find.TextChanged += (s, e) => FillCircuits();
            new ToolTip().SetToolTip(find, "Shows the circuits whose circuit, load, panel, status or note"
                + " has all the words typed.");
            var clear = new Button { Text = "✕", Width = 26, Height = find.Height, Margin = new Padding(2, 2, 12, 0) };
            clear.FlatStyle = FlatStyle.Flat;
            clear.FlatAppearance.BorderSize = 0;
            clear.Click += (s, e) => find.Clear();
            shownCount.AutoSize = true;
            shownCount.ForeColor = SystemColors.GrayText;
            shownCount.Margin = new Padding(0, 6, 0, 0);
            filter.Controls.AddRange(new Control[] { find, clear, shownCount });
            return filter;
        }

        /// <summary>The routed circuits the filter leaves in the table.</summary>
        private List<CircuitRoute> Filtered()
        {
            // Index 1 keeps the circuits feeding panels; index 2 keeps those of the panel picked,
            // or none while no panel is picked.
            IEnumerable<CircuitRoute> shown = routes;
            if (filterKind.SelectedIndex == 1)
                shown = shown.Where(r => r.FeedsPanel);
            else if (filterKind.SelectedIndex == 2)
            {
                var panel = panelPick.SelectedItem as PanelItem;
                shown = panel == null ? Enumerable.Empty<CircuitRoute>() : shown.Where(r => r.PanelName == panel.Name);
            }
            // Words are split on spaces and tabs, and each one must appear, ignoring case,
            // somewhere in the circuit's joined text. For example "db1 power" keeps a circuit with
            // reference "DB1/3" and load "Power sockets", and drops one whose load is "Lighting".
            string[] words = find.Text.Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
            if (words.Length > 0)
                shown = shown.Where(r =>
                {
                    string line = r.Reference + " " + r.LoadName + " " + r.PanelName + " "
                        + StatusText(r.Status) + " " + r.Note;
                    return words.All(w => line.IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0);
                });
            // Materialised so that callers count and loop over one fixed list, not over a query
            // that reads the controls again.
            return shown.ToList();
        }

        /// <summary>Fills the panels pick with one of every panel the routed circuits have.</summary>
        private void FillPanels()
        {
            // The panel picked before is remembered by name; after the refill it is picked again,
            // or the first panel when it is gone, since FindIndex gives -1 and Math.Max turns that
            // into 0.
            string was = (panelPick.SelectedItem as PanelItem)?.Name;
            panelPick.Items.Clear();
            foreach (var panel in routes.GroupBy(r => r.PanelName).OrderBy(g => g.Key, StringComparer.OrdinalIgnoreCase))
                panelPick.Items.Add(new PanelItem(panel.Key, panel.Count()));
            int index = panelPick.Items.Cast<PanelItem>().ToList().FindIndex(p => p.Name == was);
            if (panelPick.Items.Count > 0) panelPick.SelectedIndex = Math.Max(0, index);
        }

        private Control MakeButtons()
        {
            // Right to left, so Close sits at the right edge with Apply, the fill tick and the
            // summary to its left.
            var buttons = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true,
                Padding = new Padding(8), FlowDirection = FlowDirection.RightToLeft };
            var close = new Button { Text = "Close", Width = 100 };
            close.Click += (s, e) => Close();
            var apply = new Button { Text = "Apply accepted", Width = 130, Font = new Font(Font, FontStyle.Bold) };
            new ToolTip().SetToolTip(apply, "Sets the wiring path of every routed circuit shown in the table and"
                + " ticked, along its route, in one transaction. Circuits the filter or Find hides are left as they are.");
            // Applying writes the model, so it goes through Revit() and is dropped when another
            // document is active.
            apply.Click += (s, e) => Revit(Apply);
            updateFill.Text = "Update containment fill";
            updateFill.AutoSize = true;
            updateFill.Checked = true;
            updateFill.Margin = new Padding(0, 8, 16, 0);
            new ToolTip().SetToolTip(updateFill, "After applying, sizes again the cable trays and conduits"
                + "\nthe circuits now run in, and those they ran in before,"
                + "\nand writes the results into their [eom] Containment parameters,"
                + "\nwith each one's own Containment Fill settings.");
            summary.AutoSize = true;
            summary.Margin = new Padding(0, 8, 24, 0);
            buttons.Controls.AddRange(new Control[] { close, apply, updateFill, summary });
            return buttons;
        }

        /// <summary>Reads the containment of the model, leaves out the services unticked, and routes each circuit.</summary>
        private void FindRoutes()
        {
            List<ElectricalSystem> circuits = CircuitsInScope();
            if (circuits.Count == 0)
            {
                // The message names the model for the whole-model choice and "the views chosen"
                // for both the active-view and ticked-views choices.
                MessageBox.Show(this, "No circuits with a panel were found " + (inModel.Checked ?
                    "in the model." : "in the views chosen."), Caption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            // The wait cursor is restored in the finally block, on the early return for no usable
            // containment as well as on an exception.
            Cursor = Cursors.WaitCursor;
            try
            {
                progress.Text = "Reading the containment…";
                // The work runs on the same thread that paints, so the label is refreshed by hand
                // to show before the long step starts.
                progress.Refresh();
                // The graph is rebuilt on each search, so containment drawn or deleted since the
                // last one is taken into account.
                graph = ContainmentGraph.Build(doc);
                // Metres to feet: the default 3 m gives 3 / 0.3048, about 9.84 ft.
                router = new AutoRouter(graph, (double)reach.Value / 0.3048);
                // Refilled so the services list matches the containment just read; the unticked
                // set itself is left as it is.
                FillServices(null);
                router.Blocked = NotAllowed();
                // When every distinct element behind the segments is blocked, nothing could be
                // routed; the search stops here, before the routes of the last search are cleared.
                // An empty graph skips this check.
                if (graph.Segments.Count > 0 && router.Blocked.Count >= graph.Segments.Select(s => s.Element).Distinct().Count())
                {
                    progress.Text = "";
                    MessageBox.Show(this, "No containment can be used: tick the services of the cable trays and"
                        + " conduits routes may run in.", Caption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }
                routes.Clear();
                for (int i = 0; i < circuits.Count; i++)
                {
                    // The label is updated every twenty circuits, at i = 0, 20, 40, reading
                    // "Routing 1 of", "Routing 21 of", and so on.
                    if (i % 20 == 0) { progress.Text = "Routing " + (i + 1) + " of " + circuits.Count + "…"; progress.Refresh(); }
                    CircuitRoute route = MakeRoute(circuits[i]);
                    router.Route(route);
                    // Circuits that found a route start ticked to apply; the rest start unticked.
                    route.Accepted = route.Routable;
                    routes.Add(route);
                }
                // The circuits whose panel or devices were too far from any usable containment.
                int oos = routes.Count(r => r.Status == RouteStatus.NoContainmentAtPanel
                    || r.Status == RouteStatus.NoContainmentAtDevices);
                // The element count is the graph's elements less the blocked ones.
                progress.Text = routes.Count(r => r.Routable) + " of " + routes.Count + " circuits routed, through "
                    + (graph.Elements.Count - router.Blocked.Count) + " containment elements"
                    + (router.Blocked.Count > 0 ? " (" + router.Blocked.Count + " of other services left out)." : ".")
                    + (oos > 0 ? "\n" + oos + " out of reach: the Note gives the reach each needs." : "");
            }
            finally
            {
                Cursor = Cursors.Default;
            }
            // Reached only when routing finished; the early return and an exception both skip the
            // refill.
            FillPanels();
            FillCircuits();
        }

        /// <summary>One circuit, collected from the model (no change to it).</summary>
        private CircuitRoute MakeRoute(ElectricalSystem s)
        {
            // The reference is the panel name and circuit number joined by a slash; a null load or
            // panel name becomes empty so that Filtered and the titles can join and compare them.
            var route = new CircuitRoute { System = s, Reference = s.PanelName + "/" + s.CircuitNumber,
                LoadName = s.LoadName ?? "", PanelName = s.PanelName ?? "" };
            foreach (Element device in s.Elements)
            {
                route.Devices.Add(device);
                // A device in the electrical equipment category makes the circuit a feeder, which
                // the "Circuits feeding panels" filter keeps.
                if (device.Category != null && device.Category.Id == new ElementId(BuiltInCategory.OST_ElectricalEquipment))
                    route.FeedsPanel = true;
            }
            XYZ point;
            // The panel point is set only when the panel's location can be read; otherwise it is
            // left unset.
            if (s.BaseEquipment != null && Util.GetElementLocation(out point, s.BaseEquipment))
                route.PanelPoint = point;
            return route;
        }

        /// <summary>The views circuits are found in: none when the whole model is.</summary>
        private List<View> ScopeViews()
        {
            // The whole model needs no views, so none are given. The ticked views are used for the
            // "views ticked" choice; otherwise the view active now, which may differ from the one
            // at opening.
            if (inModel.Checked) return new List<View>();
            if (!inActiveView.Checked) return views.CheckedItems.Cast<ViewItem>().Select(v => v.View).ToList();
            return new List<View> { uidoc.ActiveView };
        }

        /// <summary>The circuits supplied by panels, in the chosen scope.</summary>
        private List<ElectricalSystem> CircuitsInScope()
        {
            // For the whole model, every circuit with a base panel, ordered by panel name and then
            // circuit number.
            if (inModel.Checked)
                return Util.getElectricalSystemAllRevit(doc)
                    .Where(s => s.BaseEquipment != null)
                    .OrderBy(s => s.PanelName)
                    .ThenBy(s => s.CircuitNumber)
                    .ToList();
            // Keyed by circuit id, so a circuit seen in several views or through several devices
            // is counted once.
            var seen = new Dictionary<ElementId, ElectricalSystem>();
            foreach (View view in ScopeViews())
                foreach (FamilyInstance device in new FilteredElementCollector(doc, view.Id)
                    .OfClass(typeof(FamilyInstance)).Cast<FamilyInstance>())
                {
                    ISet<ElectricalSystem> circuits = null;
                    // MEPModel is null for a family instance with no electrical part, and that
                    // instance is skipped; an application exception from one device is ignored so
                    // the scan carries on.
                    try { circuits = device.MEPModel?.GetElectricalSystems(); }
                    catch (Autodesk.Revit.Exceptions.ApplicationException) { }
                    if (circuits == null) continue;
                    foreach (ElectricalSystem c in circuits)
                        if (c.BaseEquipment != null) seen[c.Id] = c;
                }
            // Ordered the same way as the whole-model list, by panel name and then by circuit
            // number as text.
            return seen.Values.OrderBy(s => s.PanelName).ThenBy(s => s.CircuitNumber).ToList();
        }

        // A section unticked is rejected and the circuit is routed again without it;
        // ticked again, it may be used once more.
        private void SectionToggled(object sender, DataGridViewCellEventArgs e)
        {
            // Ignores ticks written by FillSections, clicks outside the Use column, and any click
            // before the first search, when there is no router.
            if (filling || e.RowIndex < 0 || sections.Columns[e.ColumnIndex].Name != "Use" || router == null) return;
            CircuitRoute route = Current();
            if (route == null) return;
            var id = (ElementId)sections.Rows[e.RowIndex].Tag;
            // Unticking adds the element to the route's rejected set, and ticking removes it; the
            // router then routes the circuit again with that set.
            if (Convert.ToBoolean(sections.Rows[e.RowIndex].Cells["Use"].Value)) route.Rejected.Remove(id);
            else route.Rejected.Add(id);
            Revit(() =>
            {
                // The reach is read from the box again, so a reroute uses the current value rather
                // than the one of the last search.
                router.Reach = (double)reach.Value / 0.3048;
                router.Route(route);
                // Accepted is reset from the new result, so an Apply tick the user removed comes
                // back when the circuit is still routable.
                route.Accepted = route.Routable;
                // The work runs later on Revit's thread; the tables are redrawn only if this
                // circuit is still the one picked by then, while the summary is updated either
                // way.
                if (circuits.CurrentRow != null && circuits.CurrentRow.Tag == route)
                {
                    ShowCircuitRow(circuits.CurrentRow);
                    FillSections();
                    ShowCircuit();
                }
                ShowSummary();
            });
        }

        /// <summary>Sets the wiring path of each routable, accepted circuit that is shown in the table, in one transaction.</summary>
        private void Apply()
        {
            // Only the circuits the filter and Find leave in the table are applied; hidden ones
            // keep their wiring paths, however they are ticked.
            var wanted = Filtered()
                .Where(r => r.Accepted && r.Routable).ToList();
            if (wanted.Count == 0)
            {
                MessageBox.Show(this, "No routed circuit shown is ticked to apply.", Caption, MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            // The paths before the change, so the containment they ran in is updated too.
            var before = new Dictionary<CircuitRoute, IList<XYZ>>();
            // A circuit whose old path cannot be read is left out of the dictionary, so only the
            // containment of its new route is refreshed.
            foreach (CircuitRoute route in wanted) try { before[route] = route.System.GetCircuitPath(); } catch (Autodesk.Revit.Exceptions.ApplicationException) { }
            int failed = 0;
            // One transaction gives one undo step; each circuit's failure is caught on its own, so
            // the others are still applied and the transaction is still committed.
            using (var t = new Transaction(doc, "EOM Auto route"))
            {
                t.Start();
                foreach (CircuitRoute route in wanted)
                    try
                    {
                        List<XYZ> path = WiringPathOf(route);
                        // A path of fewer than two points is treated as a failure and reported in
                        // the circuit's note.
                        if (path == null || path.Count < 2) throw new InvalidOperationException("no wiring path");
                        route.System.SetCircuitPath(path);
                        // From now on WiringPathOf reads this circuit's path back from the model
                        // instead of building it from the route.
                        route.Status = RouteStatus.Applied;
                    }
                    catch (Exception ex)
                    {
                        route.Status = RouteStatus.Failed;
                        route.Note = "could not apply: " + ex.Message;
                        failed++;
                    }
                t.Commit();
            }
            string fill_note = "";
            var applied = wanted.Where(r => r.Status == RouteStatus.Applied).ToList();
            // The fill is refreshed after the commit, and only when some circuit was applied and
            // the box is ticked; its failure is reported without undoing the applied paths.
            if (updateFill.Checked && applied.Count > 0)
            {
                try
                {
                    int changed = RevitLinkOM.ContainmentFill.ContainmentFillSession.RefreshFor(doc,
                        ContainmentTouched(applied, before));
                    fill_note = " Containment fill updated on " + changed + " cable tray(s) and conduit(s).";
                }
                catch (Exception ex) { fill_note = " The containment fill could not be updated: " + ex.Message; }
            }
            // Redraws each row shown, so the new statuses and notes appear in the table.
            foreach (DataGridViewRow row in circuits.Rows) ShowCircuitRow(row);
            ShowSummary();
            MessageBox.Show(this, applied.Count + " circuit(s) wired along their routes."
                + (failed > 0 ? " " + failed + " could not be; see their notes." : "") + fill_note,
                Caption, MessageBoxButtons.OK, failed > 0 ? MessageBoxIcon.Warning : MessageBoxIcon.Information);
        }

        /// <summary>The containment a change has touched: that of the routes applied, and that
        /// within half a foot of the box around each path before the change.</summary>
        private List<ElementId> ContainmentTouched(List<CircuitRoute> applied, Dictionary<CircuitRoute, IList<XYZ>> before)
        {
            // Starts from every element the applied routes now run through.
            var touched = new HashSet<ElementId>(applied.SelectMany(r => r.Sections).Select(s => s.Element));
            // Half a foot in Revit's internal units, added on every side of the old path's box.
            const double clearance = 0.5;
            foreach (CircuitRoute route in applied)
            {
                IList<XYZ> old;
                if (!before.TryGetValue(route, out old) || old == null || old.Count < 2) continue;
                // The box around all points of the old path, grown by the clearance; an old path
                // from x = 10 to x = 30 gives x0 = 9.5 and x1 = 30.5.
                double x0 = old.Min(p => p.X) - clearance, y0 = old.Min(p => p.Y) - clearance, z0 = old.Min(p => p.Z) - clearance;
                double x1 = old.Max(p => p.X) + clearance, y1 = old.Max(p => p.Y) + clearance, z1 = old.Max(p => p.Z) + clearance;
                foreach (Segment s in graph.Segments)
                {
                    XYZ p = s.Line.GetEndPoint(0), q = s.Line.GetEndPoint(1);
                    // A segment counts when its own extent overlaps the box on all three axes. A
                    // segment from x = 31 to x = 40 misses a box ending at 30.5, since its lower
                    // end 31 lies beyond it. Blocked segments are tested too, so containment of
                    // other services near the old path is refreshed as well.
                    if (Math.Max(p.X, q.X) >= x0 && Math.Min(p.X, q.X) <= x1 && Math.Max(p.Y, q.Y) >= y0
                        && Math.Min(p.Y, q.Y) <= y1 && Math.Max(p.Z, q.Z) >= z0 && Math.Min(p.Z, q.Z) <= z1)
                        touched.Add(s.Element);
                }
            }
            return touched.ToList();
        }

        // ----- Showing a circuit or its sections in the model -----

        /// <summary>Shows the sections of the circuit picked, making no change.</summary>
        private void ShowCircuit()
        {
            // With no circuit picked, or a route with no sections, an empty list clears the
            // selection and the list of views.
            var route = Current();
            if (route == null || route.Sections.Count == 0) { ShowInModel(new List<ElementId>(), null); return; }
            ShowInModel(route.Sections.Select(s => s.Element).ToList(), null);
        }

        /// <summary>Selects the elements in a view that shows them (the one given, or the first
        /// found), and draws the wiring path of the circuit picked, as the Show pick asks.</summary>
        private void ShowInModel(List<ElementId> ids, View view)
        {
            // Elements deleted since the routing are left out.
            ids = ids.Where(id => doc.GetElement(id) != null).ToList();
            // Stored after deleted elements are dropped, so a later change of the Show or the view
            // pick reuses only those still in the model.
            shownIds = ids;
            // "Both" gives sections and path, "Trays" no path, and "Path" no selection.
            bool want_sections = Showing != ShowWhat.Path, want_path = Showing != ShowWhat.Trays;
            List<XYZ> path = null;
            string path_note = null;
            // The path drawn is always that of the circuit picked, even when only some of its
            // sections are selected; an error building it, such as a model that changed since
            // routing, becomes part of the note.
            if (want_path) try { path = WiringPathOf(Current()); }
                catch (Exception ex) { path_note = ex.Message; }
            double plan_lift, any_lift;
            Lifts(Current(), out plan_lift, out any_lift);
            // The path is left null when it is not wanted or could not be made.
            preview.Show(doc, path, plan_lift, any_lift);

            // With nothing to show, the selection is emptied, the view list cleared and the note
            // blanked.
            if (ids.Count == 0)
            {
                uidoc.Selection.SetElementIds(ids);
                uidoc.RefreshActiveView();
                FillShowIn(new List<View>(), null);
                shownNote.Text = "";
                return;
            }
            // The views that show the elements, looked for within the scope views; for the
            // whole-model choice the scope list is empty.
            List<View> showing = ViewFinder.ViewsShowing(uidoc, ids, ScopeViews());
            // The view picked by the user, or else the first one found; null when none shows them.
            View current = view ?? showing.FirstOrDefault();
            // Nothing is selected when only the path is wanted, and zooming is asked for only when
            // the box is ticked.
            ViewFinder.Show(uidoc, current, want_sections ? ids : new List<ElementId>(),
                zoom.Checked ? ids : null);
            FillShowIn(showing, current);
            string what = (want_sections ? ids.Count + " selected" : ids.Count + " section(s)")
                + (want_path ? (path != null && path.Count > 1 ? "; wiring path in magenta"
                    : "; no wiring path to show" + (path_note != null ? ": " + path_note : "")) : "");
            // The note says when no plan, section or 3D view shows the elements, or how many views
            // do when there are several.
            shownNote.Text = current == null ? what + "; no plan, section or 3D view shows them"
                : what + (showing.Count > 1 ? "; " + showing.Count + " views show them" : "");
        }

        /// <summary>The lifts of the circuit's containment, in plan and anywhere, for the preview.</summary>
        private void Lifts(CircuitRoute r, out double plan, out double any)
        {
            // A null route gives no elements; otherwise the section elements are looked up again
            // in the document.
            IEnumerable<Element> elements = r == null ? Enumerable.Empty<Element>()
                : r.Sections.Select(s => doc.GetElement(s.Element));
            RoutePreview.LiftsFor(elements, out plan, out any);
        }

        /// <summary>The wiring path a circuit has once applied, or the one along its route;
        /// null when neither is known.</summary>
        private List<XYZ> WiringPathOf(CircuitRoute r)
        {
            // An applied circuit's path is read back from the model; an invalid circuit or an
            // application error gives null.
            if (r == null) return null;
            if (r.Status == RouteStatus.Applied)
            {
                try { return r.System.IsValidObject ? r.System.GetCircuitPath().ToList() : null; }
                catch (Autodesk.Revit.Exceptions.ApplicationException) { return null; }
            }
            // A circuit that found no route has no path to offer.
            if (!r.Routable) return null;
            // Built once and cached on the route, so the preview and Apply use the same points.
            if (r.WiringPath == null)
            {
                List<Element> sections = r.Sections.Select(s => doc.GetElement(s.Element)).ToList();
                // Throws rather than building from a deleted section or an invalid circuit or
                // device; ShowInModel and Apply turn the message into a note.
                if (sections.Any(e => e == null) || !r.System.IsValidObject || !r.Device.IsValidObject)
                    throw new InvalidOperationException("the circuit or its containment has changed since it was routed;"
                        + " find the routes again");
                XYZ from;
                // The path starts from the device's location.
                Util.GetElementLocation(out from, r.Device);
                List<XYZ> along = ContainmentPath.Build(sections, uidoc.ActiveView, from, r.PanelPoint);
                if (along.Count == 0) throw new InvalidOperationException("no path along the containment");
                // The first point's height is in feet and is converted to metres by multiplying by
                // 0.3048.
                r.WiringPath = Util.WiringPath(r.System, along[0].Z * 0.3048, false, along,
                    null, r.DeviceOrder);
            }
            return r.WiringPath;
        }

        private void FillShowIn(List<View> showing, View current)
        {
            showIn.Items.Clear();
            foreach (View v in showing) showIn.Items.Add(new ViewItem(v));
            // When the current view is not among those listed, FindIndex gives -1, which leaves
            // the pick empty.
            if (current != null) showIn.SelectedIndex = showing.FindIndex(v => v.Id == current.Id);
        }

        /// <summary>
        /// Keeps the circuit picked before when it is still shown, and otherwise picks the first
        /// row.
        /// </summary>
        private void FillCircuits()
        {
            CircuitRoute current = Current();
            List<CircuitRoute> shown = Filtered();
            // Raised while rows are rebuilt, so SelectionChanged and CellValueChanged do no work
            // for each row added.
            filling = true;
            circuits.Rows.Clear();
            DataGridViewRow keep = null;
            foreach (CircuitRoute route in shown)
            {
                int row = circuits.Rows.Add();
                circuits.Rows[row].Tag = route;
                ShowCircuitRow(circuits.Rows[row]);
                if (route == current) keep = circuits.Rows[row];
            }
            if (keep == null && circuits.Rows.Count > 0) keep = circuits.Rows[0];
            // Setting the current cell is what picks the row.
            if (keep != null) circuits.CurrentCell = keep.Cells["Circuit"];
            filling = false;
            // The count is left blank before the first search, and otherwise reads as shown of all
            // routed.
            shownCount.Text = routes.Count == 0 ? ""
                : shown.Count + " of " + routes.Count + " circuits shown";
            ShowSummary();
            // Only when the table settled on a circuit other than the one it showed.
            if (keep == null || keep.Tag != current)
                Revit(() => { FillSections(); ShowCircuit(); }, true);
        }

        /// <summary>Writes a routed circuit into its row, coloured by its status.</summary>
        private void ShowCircuitRow(DataGridViewRow row)
        {
            // The flag is saved and restored rather than cleared, so this works both alone and
            // inside FillCircuits, which already holds it.
            var route = (CircuitRoute)row.Tag;
            bool was = filling;
            filling = true;
            // Ticked when accepted and either routable or already applied.
            row.Cells["Use"].Value = route.Accepted && (route.Routable || route.Status == RouteStatus.Applied);
            // Circuits with no route cannot be ticked to apply.
            row.Cells["Use"].ReadOnly = !route.Routable;
            row.Cells["Circuit"].Value = route.Reference;
            row.Cells["Load"].Value = route.LoadName;
            row.Cells["Panel"].Value = route.PanelName;
            row.Cells["Devices"].Value = route.Devices.Count;
            row.Cells["Status"].Value = StatusText(route.Status);
            bool cabled = route.Routable || route.Status == RouteStatus.Applied;
            // Lengths and section counts are shown only for circuits that have a route, found or
            // applied.
            row.Cells["Wire"].Value = cabled ? AutoRouter.Metres(route.WireLength) : "";
            row.Cells["Along"].Value = cabled ? AutoRouter.Metres(route.ContainmentLength) : "";
            row.Cells["Sections"].Value = cabled ? route.Sections.Count.ToString(CultureInfo.InvariantCulture) : "";
            row.Cells["Note"].Value = route.Note;
            // An applied circuit takes the applied colour before the routed one; anything else is
            // coloured as not routed.
            Color colour = route.Status == RouteStatus.Applied ? AppliedColour
                : route.Routable ? RoutedColour : NotRoutedColour;
            row.Cells["Status"].Style.BackColor = colour;
            row.Cells["Status"].Style.SelectionBackColor = ControlPaint.Dark(colour, 0.1f);
            row.Cells["Status"].Style.SelectionForeColor = Color.Black;
            filling = was;
        }

        /// <summary>
        /// Any status not listed reads "Not routed"; Filtered matches Find's words against this
        /// same text.
        /// </summary>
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
            // Null when no row is current or its Tag holds no route.
            return circuits.CurrentRow == null ? null : circuits.CurrentRow.Tag as CircuitRoute;
        }

        /// <summary>Fills the sections of the circuit picked.</summary>
        private void FillSections()
        {
            bool was = filling;
            filling = true;
            sections.Rows.Clear();
            CircuitRoute r = Current();
            if (r == null) { sectionsTitle.Text = "Sections"; filling = was; return; }
            // The title names the circuit and its load, and the device the route starts from while
            // that device is still valid.
            sectionsTitle.Text = "Sections of " + r.Reference + (r.LoadName.Length > 0 ? " (" + r.LoadName + ")" : "")
                + (r.Device != null && r.Device.IsValidObject ? "  ·  from " + AutoRouter.Name(r.Device) + " to the panel" : "");
            int no = 0;
            // Used sections are numbered from 1 in route order; the rejected ones follow,
            // unnumbered, so they can be ticked back.
            foreach (RouteSection s in r.Sections) AddSection(s.Element, true, ++no, s.Length);
            foreach (ElementId id in r.Rejected) AddSection(id, false, 0, 0);
            // All rows are selected while the flag is held, so the selection handler does not show
            // them; ShowCircuit shows them itself.
            sections.SelectAll();
            filling = was;
        }

        private void AddSection(ElementId id, bool used, int no, double length)
        {
            // The element may have been deleted since routing; its row then shows "(deleted)" with
            // empty kind, size and level.
            Element element = doc.GetElement(id);
            int index = sections.Rows.Add();
            DataGridViewRow row = sections.Rows[index];
            row.Tag = id;
            row.Cells["Use"].Value = used;
            row.Cells["No"].Value = used ? no.ToString(CultureInfo.InvariantCulture) : "";
            row.Cells["Element"].Value = id.ToString();
            row.Cells["Kind"].Value = element == null || element.Category == null ? "" : element.Category.Name;
            ElementType type = element == null ? null : doc.GetElement(element.GetTypeId()) as ElementType;
            row.Cells["Type"].Value = type == null ? (element == null ? "(deleted)" : element.Name)
                : type.FamilyName + ": " + type.Name;
            Parameter size = element == null ? null : element.get_Parameter(BuiltInParameter.RBS_CALCULATED_SIZE);
            row.Cells["Size"].Value = size == null ? "" : size.AsString();
            // A cable tray or conduit gives its reference level; other elements, such as fittings,
            // give the level of their LevelId.
            Level level = element == null ? null : (element as MEPCurve)?.ReferenceLevel ?? doc.GetElement(element.LevelId) as Level;
            row.Cells["Level"].Value = level == null ? "" : level.Name;
            // A rejected row shows "rejected" instead of a length and is greyed.
            row.Cells["Length"].Value = used ? AutoRouter.Metres(length) : "rejected";
            if (!used) row.DefaultCellStyle.ForeColor = Color.Gray;
        }

        private void ShowSummary()
        {
            // The ticked count covers only the circuits shown, as Apply does, while the applied
            // count covers all routed circuits.
            List<CircuitRoute> shown = Filtered();
            summary.Text = routes.Count == 0 ? ""
                : shown.Count(r => r.Accepted && r.Routable) + " shown and ticked to apply  ·  "
                + routes.Count(r => r.Status == RouteStatus.Applied) + " applied";
        }

        // ----- Grid helpers -----

        private static readonly Color RoutedColour = Color.FromArgb(214, 240, 214);
        /// <summary>
        /// Background colours of the Status cell by status; ShowCircuitRow darkens them a little
        /// for the selected row.
        /// </summary>
        private static readonly Color AppliedColour = Color.FromArgb(190, 225, 250);
        private static readonly Color NotRoutedColour = Color.FromArgb(250, 206, 206);

        /// <summary>A panel the routed circuits come from, for the pick in the filter.</summary>
        private class PanelItem
        {
            /// <summary>
            /// Filtered compares Name with each route's panel name; an empty name is kept as it is
            /// so that it still matches.
            /// </summary>
            public readonly string Name;
            private readonly int count;
            public PanelItem(string name, int count) { Name = name; this.count = count; }
            /// <summary>
            /// An empty name shows as "(no name)", followed by the number of routed circuits of
            /// that panel.
            /// </summary>
            public override string ToString() { return (Name.Length > 0 ? Name : "(no name)") + "  (" + count + ")"; }
        }

        /// <summary>A view in the lists of the scope and of “show in”.</summary>
        private class ViewItem
        {
            /// <summary>
            /// Its text joins the view type and name, as both view lists show it.
            /// </summary>
            public readonly View View;
            public ViewItem(View v) { View = v; }
            public override string ToString() { return View.ViewType + ": " + View.Name; }
        }

        /// <summary>The services not to use, per document.</summary>
        private static readonly Dictionary<string, HashSet<string>> unticked
            = new Dictionary<string, HashSet<string>>();

        /// <summary>Sets up a table the way both tables of the form look.</summary>
        private static void SetUpGrid(DataGridView g)
        {
            // Both tables fill their space, take no rows from the user, and select whole rows one
            // at a time; the sections table turns multiple selection back on after this.
            g.Dock = DockStyle.Fill;
            g.AllowUserToAddRows = false;
            g.AllowUserToDeleteRows = false;
            g.AllowUserToResizeRows = false;
            g.RowHeadersVisible = false;
            g.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            g.MultiSelect = false;
            g.BackgroundColor = SystemColors.Window;
            g.BorderStyle = BorderStyle.None;
            // Cells go into editing on entry, so a checkbox toggles with a single click.
            g.EditMode = DataGridViewEditMode.EditOnEnter;
            g.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        }

        /// <summary>
        /// Number columns are right-aligned; every other column keeps the default alignment.
        /// </summary>
        private static DataGridViewTextBoxColumn Column(string name, string header, int width, bool number = false)
        {
            var c = new DataGridViewTextBoxColumn { Name = name, HeaderText = header, Width = width };
            if (number) c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
            return c;
        }
    }
}
