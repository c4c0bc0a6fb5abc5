/*
 * A wiring dialog takes a height above a chosen floor, a ring option and optionally picked trays,
 * and writes a wiring path to one circuit or to each of several circuits in one transaction. With
 * a Queue set, every action on the model goes through Run, which locks the controls while the work
 * waits and drops it if the form has closed or another project is active; the Trays and Preview
 * buttons appear only then. Once a preview is drawn, edits to the height, floor or ring redraw it,
 * and closing the form clears it. Without a Queue, work runs at once on the form's thread.
 */
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;
using Autodesk.Revit.UI;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using RevitLinkOM.AutoRoute;

/// <summary>
/// The wait cursor is put in place on construction; the saved cursor is restored in the finalizer,
/// so when that happens is up to the garbage collector.
/// </summary>
class WaitCursor
{
    Cursor _oldCursor;
    public WaitCursor()
    {
        _oldCursor = Cursor.Current;
        Cursor.Current = Cursors.WaitCursor;
    }
    ~WaitCursor()
    {
        Cursor.Current = _oldCursor;
    }
}
/// <summary>
/// Callers set doc, SystemElement, Element and either Targets or the single-circuit fields before
/// Show; Load reads Element.LevelId, so Element must be set.
/// </summary>
public class WiringForm : Form
{
    // Pick the trays the circuits run in and preview the wiring; shown only when the form runs through a queue.
    readonly Button traysButton;
    readonly Button previewButton;

    /// <summary>
    /// Null runs every action directly and keeps the Trays and Preview buttons hidden.
    /// </summary>
    internal RevitQueue Queue;
    public IList<Reference> Picks;

    /// <summary>
    /// Supplied by the caller; given the picked trays and one target, it returns that target's
    /// path.
    /// </summary>
    public Func<IList<Element>, Target, List<XYZ>> PathOf;

    /// <summary>
    /// zoomed stops the view moving onto the trays after the first preview.
    /// </summary>
    bool previewShown, zoomed;
    public UIDocument doc;
    public ElectricalSystem SystemElement;
    public Element Element;
    /// <summary>
    /// When set, Load presses OK with no input, and with Targets each path is passed as the
    /// selections argument instead of containment.
    /// </summary>
    public List<XYZ> selections = null;
    public List<XYZ> containment = null;
    private Label label1;
    private System.Windows.Forms.TextBox textBox1;
    private Button button1;
    private Button button2;
    private CheckBox checkBoxRing;
    private Label label2;
    private Label label3;
    /// <summary>
    /// Filled in the same order as listBox1's items, so a list index is also an index here.
    /// </summary>
    private List<Level> levels = new List<Level>();
    private ListBox listBox1;
    private Label label4;
    /// <summary>
    /// Null means a single circuit, SystemElement, wired with containment and selections as given.
    /// </summary>
    public List<Target> Targets = null;
    private System.ComponentModel.IContainer components = null;

    public WiringForm()
    {
        InitializeComponent();
        traysButton = new Button { Text = "Trays…", Visible = false };
        previewButton = new Button { Text = "Preview", Visible = false };
        traysButton.Click += (s, e) => Run(() => PickTrays());
        previewButton.Click += (s, e) => Run(() => ShowPreview());
        ToolTip tips = new ToolTip();
        tips.SetToolTip(traysButton, "Select or deselect the trays the circuits run in, then Finish; this window stays open.");
        tips.SetToolTip(previewButton, "Shows the wiring each circuit will be given, in magenta, without changing the model. Once shown, it follows the elevation, the floor, the ring and the trays.");
        Controls.Add(traysButton);
        Controls.Add(previewButton);

        textBox1.TextChanged += (s, e) => FollowPreview();
        listBox1.SelectedIndexChanged += (s, e) => FollowPreview();
        checkBoxRing.CheckedChanged += (s, e) => FollowPreview();
        // The clear is queued without the form's checks, because the form is disposed before it runs.
        FormClosed += (s, e) => { if (previewShown) { if (Queue == null) ClearPreview(); else Queue.Run(app => ClearPreview()); } };
    }

    // Everything this window does to the model - changing circuits, drawing a preview, picking - has to wait
    // its turn. RunLatest is for the ones that can simply be asked again.
    void Run(Action work, bool latest = false)
    {
        if (Queue == null) { work(); return; }
        // Latest requests leave the form usable, so typing can continue while a redraw waits.
        bool hold = !latest;
        if (hold) Hold(true);
        Action<UIApplication> go = app =>
        {
            try
            {
                // The form may have closed while the work waited in the queue.
                if (IsDisposed) return;
                // Away from this project there is nothing here to answer, and changing it would change
                // somebody else's model.
                if (app.ActiveUIDocument == null || !app.ActiveUIDocument.Document.Equals(doc.Document))
                {
                    MessageBox.Show(this, "Go back to " + doc.Document.Title + " to carry on.", Text,
                        MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }
                work();
            }
            finally
            {
                // Work that throws still unlocks the form; the exception carries on out of the
                // queued action.
                if (hold && !IsDisposed) Hold(false);
            }
        };
        if (latest) Queue.RunLatest(go); else Queue.Run(go);
    }

    /// <summary>
    /// Every control, OK and Cancel included, is disabled while a held request waits.
    /// </summary>
    void Hold(bool on)
    {
        foreach (System.Windows.Forms.Control c in Controls) c.Enabled = !on;
        UseWaitCursor = on;
    }

    // False if the fields do not make sense, rather than an exception: this is read on every change, and the
    // user gets there by typing.
    bool TryElevation(out double metres)
    {
        // Example: a floor that converts to 3000 mm and a box holding 2500 give (3000 + 2500) /
        // 1000 = 5.5; with no floor selected, 2500 gives 2.5. Parsing uses the current culture.
        metres = 0;
        double mm;
        if (textBox1.Text.Length == 0 || !double.TryParse(textBox1.Text, out mm)) return false;
        double level = 0;
        if (listBox1.SelectedItem != null)
            level = 1000 * levels[listBox1.SelectedIndex].Elevation * Util.InchToM;
        metres = (level + mm) / 1000.0;
        return true;
    }

    List<Element> PickedElements()
    {
        // Null Picks gives an empty list, and references whose element cannot be found are
        // dropped.
        return (Picks ?? new List<Reference>()).Select(r => doc.Document.GetElement(r)).Where(e => e != null).ToList();
    }

    void PickTrays()
    {
        // Selection, not drawing: nothing is created here, so this is cancelled rather than backed out of.
        IList<Reference> picked = Util.PickContainment(doc, true, Picks,
            "Select or deselect the trays the circuits run in, then Finish to go back to the wiring window");
        // Null means the pick was cancelled; the previous picks and paths stay.
        if (picked == null) return;

        Picks = picked;
        List<Element> elements = PickedElements();
        // Each circuit gets its own path through the picked trays.
        foreach (Target t in Targets) t.Path = PathOf(elements, t);
        // Kept for the old call shape, and taken by Apply for a single circuit.
        containment = Targets[0].Path;
        if (previewShown) ShowPreview();
    }

    // What each circuit would be given, drawn where the view is, without changing anything in the model.
    // It asks the same way it is then answered.
    void ShowPreview()
    {
        double elevation;
        // An unparsable height leaves any preview already drawn as it is.
        if (Targets == null || !TryElevation(out elevation)) return;

        List<IList<XYZ>> paths = new List<IList<XYZ>>();
        foreach (Target t in Targets)
            try { paths.Add(Util.WiringPath(t.System, elevation, checkBoxRing.Checked,
                t.Path == null ? null : new List<XYZ>(t.Path))); }
            catch (Autodesk.Revit.Exceptions.ApplicationException) { }

        List<Element> picked = PickedElements();
        double below, above;
        RoutePreview.LiftsFor(picked, out below, out above);
        // The trays and devices are part of what is being shown, so the preview is zoomed onto them once.
        RoutePreview.For(doc.Document).ShowMany(doc.Document, paths, below, above);
        if (!zoomed)
        {
            // Trays and devices without duplicates; with none, the view does not move but zoomed
            // is still set.
            List<ElementId> ids = picked.Select(e => e.Id).Concat(Targets.Select(t => t.Device.Id)).Distinct().ToList();
            if (ids.Count > 0) doc.ShowElements(ids);
            zoomed = true;
        }
        doc.RefreshActiveView();
        previewShown = true;
    }

    // Follows the model, once a preview is on the screen. Asked for last, so that a burst of edits
    // redraws once and not each time.
    void FollowPreview()
    {
        if (previewShown && Queue != null) Run(() => ShowPreview(), latest: true);
    }

    void ClearPreview()
    {
        RoutePreview.For(doc.Document).Clear();
        doc.RefreshActiveView();
        previewShown = false;
    }

    void PlaceButtons()
    {
        // Lays the extra buttons out leftwards from OK, 6 px apart, each at least OK's width. With
        // OK at 82, width 75, and both at 75: Preview lands at 1, Trays at -80; the form then
        // widens by 12 - (-80) = 92 and all four buttons move right by 92, leaving Trays at 12.
        int x = button1.Left;
        foreach (Button b in new[] { previewButton, traysButton })
        {
            b.Size = new System.Drawing.Size(Math.Max(button1.Width, b.PreferredSize.Width), button1.Height);
            b.Top = button1.Top;
            x -= 6 + b.Width;
            b.Left = x;
            b.Visible = true;
        }
        if (x < 12)
        {
            int shift = 12 - x;
            Width += shift;
            foreach (System.Windows.Forms.Control c in new System.Windows.Forms.Control[] { button1, button2, previewButton, traysButton }) c.Left += shift;
        }
    }

    private void button1_Click(object sender, EventArgs e)
    {
        double WireElevationAbsolute;
        // Checked here, before anything is queued, so an invalid height never reaches Apply.
        if (!TryElevation(out WireElevationAbsolute))
        {
            MessageBox.Show(this, "Please set a valid number", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning);
            return;
        }

        Run(() =>
        {
            // If Apply throws, ClearPreview and Close are skipped, so the preview and the form
            // stay.
            Apply(WireElevationAbsolute);
            if (previewShown) ClearPreview();
            DialogResult = DialogResult.OK;
            Close();
        });
    }

    void Apply(double WireElevationAbsolute)
    {
        List<string> skipped = new List<string>();

        // One transaction for every circuit, so the whole batch is a single undo step.
        Transaction trans = new Transaction(SystemElement.Document, "ElectricalOM Wiring");
        trans.Start();
        // One system, from the device that was picked when the window was opened.
        if (Targets == null)
        {
            try { Util.setWiringPath(SystemElement, WireElevationAbsolute, checkBoxRing.Checked, containment, selections); }
            catch { trans.RollBack(); throw; }
        }
        else
        {
            // A pick applies to every circuit that was selected, each over its own route; circuits that
            // fail are left alone and named afterwards.
            bool pick = selections != null;
            foreach (Target t in Targets)
            {
                try
                {
                    List<XYZ> path = t.Path == null ? null : new List<XYZ>(t.Path);
                    Util.setWiringPath(t.System, WireElevationAbsolute, checkBoxRing.Checked,
                        pick ? null : path, pick ? path : null);
                }
                catch (Exception ex)
                {
                    // Skipped circuits are named by panel and circuit number; the rest are still
                    // committed below.
                    skipped.Add(t.System.PanelName + "/" + t.System.CircuitNumber + ": " + ex.Message);
                }
            }
        }
        trans.Commit();

        // Only the Targets branch adds to skipped, so Targets is set here. With 5 circuits and 2
        // skipped the message starts "3 of 5 circuits wired."
        if (skipped.Count > 0)
            MessageBox.Show(this,
                (Targets.Count - skipped.Count) + " of " + Targets.Count + " circuits wired. " +
                "These could not be:\n\n" + string.Join("\n", skipped),
                "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning);
    }

    private void button2_Click(object sender, EventArgs e)
    {
        DialogResult = DialogResult.Cancel;
        Close();
    }


    private void WiringForm_Load(object sender, EventArgs e)
    {
        if (selections != null)
        {
            textBox1.Text = "0";
            // The floor list is still empty here, so the height is 0 above no floor, an absolute
            // elevation of 0.
            button1_Click(sender, e);
        }
        else
        {
            if (containment != null && containment.Count > 0)
            {
                // The box holds the height above the element's floor, which is preselected below.
                Level floor = doc.Document.GetElement(Element.LevelId) as Level;
                // Height above the element's floor in mm, rounded; an element with no level
                // measures from 0.
                textBox1.Text = Math.Round((containment[0].Z - (floor == null ? 0 : floor.Elevation)) * 1000 * Util.InchToM).ToString();
            }

            FilteredElementCollector collector = new FilteredElementCollector(doc.Document);
            ICollection<Element> colleted = collector.OfClass(typeof(Level)).ToElements();
            foreach (Element element in colleted)
            {
                if (element is Level level)
                {
                    listBox1.Items.Add(element.Name);
                    levels.Add(level);
                }
            }

            var levelId = Element.LevelId;
            var screen = doc.Document.GetElement(levelId) as Level;

            if (screen != null)
            {
                // A level missing from the list gives -1, which leaves nothing selected; setting
                // the index fills label3 through its handler.
                listBox1.SelectedIndex = levels.FindIndex(l => l.Id == screen.Id);
            }

            if (Targets != null)
            {
                Text = "Garvavik ElectricalOM - Wiring (" + Targets.Count + " circuit" + (Targets.Count == 1 ? "" : "s") + ")";
                // The extra buttons are only placed when there is a queue to run them.
                if (Queue != null) PlaceButtons();
            }
        }
    }

    private void listBox1_SelectedIndexChanged(object sender, EventArgs e)
    {
        if (listBox1.SelectedItem != null)
        {
            // Floor elevation in mm, to two decimals, by the same conversion TryElevation uses.
            label3.Text = Math.Round(levels[listBox1.SelectedIndex].Elevation * 1000 * Util.InchToM, 2).ToString();
        }
        else
        {
            label3.Text = "0";
        }
    }
    protected override void Dispose(bool disposing)
    {
        if (disposing && (components != null))
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// button1's position and size are what PlaceButtons lays the extra buttons out from.
    /// </summary>
    private void InitializeComponent()
    {
        this.label1 = new System.Windows.Forms.Label();
        this.textBox1 = new System.Windows.Forms.TextBox();
        this.button1 = new System.Windows.Forms.Button();
        this.button2 = new System.Windows.Forms.Button();
        this.checkBoxRing = new System.Windows.Forms.CheckBox();
        this.label2 = new System.Windows.Forms.Label();
        this.label3 = new System.Windows.Forms.Label();
        this.listBox1 = new System.Windows.Forms.ListBox();
        this.label4 = new System.Windows.Forms.Label();
        this.SuspendLayout();
        // 
        // label1
        // 
        this.label1.Location = new System.Drawing.Point(20, 185);
        this.label1.Name = "label1";
        this.label1.Size = new System.Drawing.Size(117, 31);
        this.label1.TabIndex = 0;
        this.label1.Text = "Wiring elevation\r\nfrom floor level (mm)";
        // 
        // textBox1
        // 
        this.textBox1.Location = new System.Drawing.Point(143, 196);
        this.textBox1.Name = "textBox1";
        this.textBox1.Size = new System.Drawing.Size(63, 20);
        this.textBox1.TabIndex = 1;
        // 
        // button1
        // 
        this.button1.Location = new System.Drawing.Point(82, 254);
        this.button1.Name = "button1";
        this.button1.Size = new System.Drawing.Size(75, 23);
        this.button1.TabIndex = 2;
        this.button1.Text = "OK";
        this.button1.UseVisualStyleBackColor = true;
        this.button1.Click += new System.EventHandler(this.button1_Click);
        // 
        // button2
        // 
        this.button2.Location = new System.Drawing.Point(173, 254);
        this.button2.Name = "button2";
        this.button2.Size = new System.Drawing.Size(75, 23);
        this.button2.TabIndex = 3;
        this.button2.Text = "Cancel";
        this.button2.UseVisualStyleBackColor = true;
        this.button2.Click += new System.EventHandler(this.button2_Click);
        // 
        // checkBoxRing
        // 
        this.checkBoxRing.AutoSize = true;
        this.checkBoxRing.Location = new System.Drawing.Point(227, 199);
        this.checkBoxRing.Name = "checkBoxRing";
        this.checkBoxRing.Size = new System.Drawing.Size(48, 17);
        this.checkBoxRing.TabIndex = 4;
        this.checkBoxRing.Text = "Ring";
        this.checkBoxRing.UseVisualStyleBackColor = true;
        // 
        // label2
        // 
        this.label2.AutoSize = true;
        this.label2.Location = new System.Drawing.Point(20, 159);
        this.label2.Name = "label2";
        this.label2.Size = new System.Drawing.Size(104, 13);
        this.label2.TabIndex = 5;
        this.label2.Text = "Floor elevation (mm):";
        // 
        // label3
        // 
        this.label3.AutoSize = true;
        this.label3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(161)));
        this.label3.Location = new System.Drawing.Point(143, 159);
        this.label3.Name = "label3";
        this.label3.Size = new System.Drawing.Size(14, 13);
        this.label3.TabIndex = 6;
        this.label3.Text = "0";
        // 
        // listBox1
        // 
        this.listBox1.FormattingEnabled = true;
        this.listBox1.Location = new System.Drawing.Point(60, 23);
        this.listBox1.Name = "listBox1";
        this.listBox1.Size = new System.Drawing.Size(244, 108);
        this.listBox1.TabIndex = 7;
        this.listBox1.SelectedIndexChanged += new System.EventHandler(this.listBox1_SelectedIndexChanged);
        // 
        // label4
        // 
        this.label4.AutoSize = true;
        this.label4.Location = new System.Drawing.Point(20, 23);
        this.label4.Name = "label4";
        this.label4.Size = new System.Drawing.Size(33, 13);
        this.label4.TabIndex = 8;
        this.label4.Text = "Floor:";
        // 
        // WiringForm
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(329, 289);
        this.Controls.Add(this.label4);
        this.Controls.Add(this.listBox1);
        this.Controls.Add(this.label3);
        this.Controls.Add(this.checkBoxRing);
        this.Controls.Add(this.button2);
        this.Controls.Add(this.button1);
        this.Controls.Add(this.textBox1);
        this.Controls.Add(this.label1);
        this.Controls.Add(this.label2);
        this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
        this.MaximizeBox = false;
        this.MinimizeBox = false;
        this.Name = "WiringForm";
        this.ShowIcon = false;
        this.ShowInTaskbar = false;
        this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
        this.Text = "Garvavik ElectricalOM - Wiring";
        this.Load += new System.EventHandler(this.WiringForm_Load);
        this.ResumeLayout(false);
        this.PerformLayout();
    }
    /// <summary>
    /// One circuit to wire, the device it came from, and its route through the trays; a null Path
    /// is passed on as null.
    /// </summary>
    public class Target
    {
        public ElectricalSystem System;
        public Element Device;
        public List<XYZ> Path;
    }
}
