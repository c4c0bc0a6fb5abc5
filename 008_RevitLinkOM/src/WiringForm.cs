/*
 * Shows a Revit dialog that takes a wiring height above a chosen level and a ring option, then
 * writes wiring paths for a single electrical system, or for each circuit in Targets, inside one
 * transaction. When a RevitQueue is given, work is handed to it to run with a UIApplication, and
 * the form disables its controls until that work finishes. In that case Trays and Preview buttons
 * also appear, and picking trays recomputes each target's Path through PathOf. A magenta preview
 * drawn through RoutePreview is redrawn when the inputs change, and cleared on OK or when the form
 * closes.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;

using System.Windows.Forms;

using Autodesk.Revit.DB;
using Autodesk.Revit.UI;
using Autodesk.Revit.DB.Electrical;

using RevitLinkOM.AutoRoute;

namespace RevitLinkOM
{
    public class WiringForm : System.Windows.Forms.Form
    {
        private readonly Button traysButton;
        private readonly Button previewButton;
        /// <summary>
        /// When null, work runs inline on the calling thread and the Trays and Preview buttons stay
        /// hidden.
        /// </summary>
        internal RevitQueue Queue;
        public IList<Reference> Picks;
        /// <summary>
        /// Builds one target's route from the picked tray elements; PickTrays calls it for every
        /// target after each pick.
        /// </summary>
        public Func<IList<Element>, Target, List<XYZ>> PathOf;
        /// <summary>
        /// Set once a preview has been drawn; it gates live redraws, the redraw after a tray pick,
        /// and the clear on OK or close.
        /// </summary>
        private bool previewShown;
        /// <summary>
        /// The view zooms to the trays and devices only on the first preview, so later redraws keep
        /// the user's view.
        /// </summary>
        private bool zoomed;
        public UIDocument doc;
        public ElectricalSystem SystemElement;
        public Element Element;
        private Label label1;
        private System.Windows.Forms.TextBox textBox1;
        private Button button1;
        private Button button2;
        private CheckBox checkBoxRing;
        private Label label2;
        private Label label3;
        private ListBox listBox1;
        private Label label4;
        /// <summary>
        /// When non-null, Load applies at once with elevation 0, and Apply passes each target path
        /// as selections instead of containment.
        /// </summary>
        public List<XYZ> selections = null;
        /// <summary>
        /// Its first point's Z pre-fills the elevation box; after a tray pick it holds the first
        /// target's path.
        /// </summary>
        public List<XYZ> containment = null;
        /// <summary>
        /// Kept in the same order as listBox1's items, so SelectedIndex indexes it directly.
        /// </summary>
        List<Level> levels = new List<Level>();
        /// <summary>
        /// Null means the single SystemElement mode; otherwise one entry per circuit to wire.
        /// </summary>
        public List<Target> Targets = null;
        private IContainer components = null;

        public WiringForm()
        {
            InitializeComponent();
            traysButton = new Button { Text = "Trays…", Visible = false };
            previewButton = new Button { Text = "Preview", Visible = false };
            traysButton.Click += (s, e) => Run(PickTrays);
            previewButton.Click += (s, e) => Run(ShowPreview);
            ToolTip toolTip = new ToolTip();
            toolTip.SetToolTip(traysButton, "Select or deselect the trays the circuits run in, then Finish; this window stays open.");
            toolTip.SetToolTip(previewButton, "Shows the wiring each circuit will be given, in magenta, without changing the model. Once shown, it follows the elevation, the floor, the ring and the trays.");
            Controls.Add(traysButton);
            Controls.Add(previewButton);
            textBox1.TextChanged += (s, e) => FollowPreview();
            listBox1.SelectedIndexChanged += (s, e) => FollowPreview();
            checkBoxRing.CheckedChanged += (s, e) => FollowPreview();
            // Closing with a preview still shown removes it, through the queue when there is one.
            FormClosed += (s, e) =>
            {
                if (previewShown)
                {
                    // The queued clear does not depend on the form, which is disposed by then.
                    if (Queue == null)
                        ClearPreview();
                    else
                        Queue.Run(app => ClearPreview());
                }
            };
        }

        /// <summary>
        /// Runs work either inline or as a queued task; with latest set, it goes through RunLatest
        /// and the form is not held, so typing stays possible during preview redraws.
        /// </summary>
        private void Run(Action work, bool latest = false)
        {
            if (Queue == null)
            {
                work();
                return;
            }

            bool hold = !latest;
            if (hold)
                Hold(true);

            Action<UIApplication> task = app =>
            {
                try
                {
                    // The task can run after the form has closed, so a disposed form does nothing.
                    if (IsDisposed)
                        return;
                    // Work only runs while the document the form was opened for is active;
                    // otherwise the user gets a message and nothing changes.
                    if (app.ActiveUIDocument == null || !app.ActiveUIDocument.Document.Equals(doc.Document))
                    {
                        MessageBox.Show(this, "Go back to " + doc.Document.Title + " to carry on.", Text, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        return;
                    }
                    work();
                }
                finally
                {
                    // Re-enables the controls even when work throws, but not when work has already
                    // closed the form, as OK does.
                    if (hold && !IsDisposed)
                        Hold(false);
                }
            };

            if (latest)
                Queue.RunLatest(task);
            else
                Queue.Run(task);
        }

        /// <summary>
        /// Disables every control on the form, the added buttons included, and shows the wait
        /// cursor.
        /// </summary>
        private void Hold(bool on)
        {
            foreach (System.Windows.Forms.Control control in Controls)
                control.Enabled = !on;
            UseWaitCursor = on;
        }

        /// <summary>
        /// Adds the typed offset in mm to the selected level's elevation in mm and returns metres;
        /// for example, a floor at 3000 mm with text 2500 gives 5.5. It returns false for empty or
        /// unparseable text, and uses a floor of 0 when no level is selected.
        /// </summary>
        private bool TryElevation(out double metres)
        {
            metres = 0;
            double offset;
            if (textBox1.Text.Length == 0 || !double.TryParse(textBox1.Text, out offset))
                return false;

            double floor = 0;
            if (listBox1.SelectedItem != null)
                floor = 1000 * levels[listBox1.SelectedIndex].Elevation * Util.InchToM;
            metres = (floor + offset) / 1000;
            return true;
        }

        /// <summary>
        /// Resolves Picks against the document, dropping references whose element no longer exists;
        /// null Picks gives an empty list.
        /// </summary>
        private List<Element> PickedElements()
        {
            return (Picks ?? new List<Reference>())
                .Select(r => doc.Document.GetElement(r))
                .Where(e => e != null)
                .ToList();
        }

        private void PickTrays()
        {
            IList<Reference> picked = Util.PickContainment(doc, true, Picks, "Select or deselect the trays the circuits run in, then Finish to go back to the wiring window");
            // A null result means the pick was cancelled, so the earlier picks and paths stay as
            // they were.
            if (picked == null)
                return;

            Picks = picked;
            List<Element> elements = PickedElements();
            // Every target is rerouted through the new tray set, and containment follows the first
            // target.
            foreach (Target target in Targets)
                target.Path = PathOf(elements, target);
            containment = Targets[0].Path;
            if (previewShown)
                ShowPreview();
        }

        private void ShowPreview()
        {
            double elevation;
            // Without targets or a valid elevation it returns quietly, leaving any earlier preview
            // in place.
            if (Targets == null || !TryElevation(out elevation))
                return;

            List<IList<XYZ>> paths = new List<IList<XYZ>>();
            foreach (Target target in Targets)
            {
                try
                {
                    // A copy of the path is passed, so the call cannot alter Target.Path.
                    paths.Add(Util.WiringPath(target.System, elevation, checkBoxRing.Checked, target.Path == null ? null : new List<XYZ>(target.Path), null, null));
                }
                catch (Autodesk.Revit.Exceptions.ApplicationException)
                {
                    // circuits without a path are left out of the preview
                }
            }

            List<Element> picked = PickedElements();
            double firstLift, secondLift;
            // Both lift heights come from the picked trays and apply to every path in the preview.
            RoutePreview.LiftsFor(picked, out firstLift, out secondLift);
            RoutePreview.For(doc.Document).ShowMany(doc.Document, paths, firstLift, secondLift);

            if (!zoomed)
            {
                List<ElementId> ids = picked.Select(e => e.Id)
                    .Concat(Targets.Select(t => t.Device.Id))
                    .Distinct()
                    .ToList();
                if (ids.Count > 0)
                    doc.ShowElements(ids);
                zoomed = true;
            }

            doc.RefreshActiveView();
            previewShown = true;
        }

        /// <summary>
        /// Live redraws start only after the user has asked for a preview once, and only with a
        /// queue.
        /// </summary>
        private void FollowPreview()
        {
            if (previewShown && Queue != null)
                Run(ShowPreview, true);
        }

        private void ClearPreview()
        {
            RoutePreview.For(doc.Document).Clear();
            doc.RefreshActiveView();
            previewShown = false;
        }

        /// <summary>
        /// Places Preview and then Trays to the left of OK, each at least OK's width with 6 px
        /// gaps. With OK at 82 and both buttons 75 wide, Trays ends at -80, so the form widens by
        /// 92 and all four buttons move right by 92.
        /// </summary>
        private void PlaceButtons()
        {
            int left = button1.Left;
            foreach (Button button in new Button[] { previewButton, traysButton })
            {
                button.Size = new Size(Math.Max(button1.Width, button.PreferredSize.Width), button1.Height);
                button.Top = button1.Top;
                left -= 6 + button.Width;
                button.Left = left;
                button.Visible = true;
            }

            if (left < 12)
            {
                int shift = 12 - left;
                Width += shift;
                foreach (System.Windows.Forms.Control control in new System.Windows.Forms.Control[] { button1, button2, previewButton, traysButton })
                    control.Left += shift;
            }
        }

        private void button1_Click(object sender, EventArgs e)
        {
            double WireElevationAbsolute;
            // Validation happens before queueing, so a bad number shows a message without holding
            // the form.
            if (!TryElevation(out WireElevationAbsolute))
            {
                MessageBox.Show(this, "Please set a valid number", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
            else
            {
                // Applying, clearing the preview and closing happen in one queued task, so the
                // dialog closes only after the model has changed.
                Run(() =>
                {
                    Apply(WireElevationAbsolute);
                    if (previewShown)
                        ClearPreview();
                    DialogResult = DialogResult.OK;
                    Close();
                });
            }
        }

        /// <summary>
        /// All circuits are written in a single transaction named for the command.
        /// </summary>
        private void Apply(double WireElevationAbsolute)
        {
            List<string> failures = new List<string>();
            Transaction transaction = new Transaction(SystemElement.Document, "ElectricalOM Wiring");
            transaction.Start();

            if (Targets == null)
            {
                try
                {
                    Util.setWiringPath(SystemElement, WireElevationAbsolute, checkBoxRing.Checked, containment, selections, null);
                }
                catch
                {
                    // In single-system mode any failure undoes the transaction and reaches the
                    // caller.
                    transaction.RollBack();
                    transaction.Dispose();
                    throw;
                }
            }
            else
            {
                // Each target's path goes into exactly one of the two arguments, chosen by whether
                // selections was set.
                bool asSelections = selections != null;
                foreach (Target target in Targets)
                {
                    try
                    {
                        List<XYZ> path = target.Path == null ? null : new List<XYZ>(target.Path);
                        Util.setWiringPath(target.System, WireElevationAbsolute, checkBoxRing.Checked, asSelections ? null : path, asSelections ? path : null, null);
                    }
                    catch (Exception ex)
                    {
                        // One failing circuit is recorded and the rest are still written and
                        // committed.
                        failures.Add(target.System.PanelName + "/" + target.System.CircuitNumber + ": " + ex.Message);
                    }
                }
            }

            transaction.Commit();

            if (failures.Count > 0)
            {
                // Reports how many circuits were wired, then lists each failure as panel/circuit
                // with its message.
                MessageBox.Show(this, (Targets.Count - failures.Count).ToString() + " of " + Targets.Count.ToString() + " circuits wired. These could not be:\n\n" + string.Join("\n", failures), "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
        }

        private void button2_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        private void WiringForm_Load(object sender, EventArgs e)
        {
            // With selections set, the level list is never filled, so the elevation resolves to
            // exactly 0 and the form applies and closes at once.
            if (selections != null)
            {
                textBox1.Text = "0";
                button1_Click(sender, e);
                return;
            }

            if (containment != null && containment.Count > 0)
            {
                // Pre-fills the box with the first containment point's height above the element's
                // floor, rounded to mm.
                Level floorLevel = doc.Document.GetElement(Element.LevelId) as Level;
                double floorZ = floorLevel == null ? 0 : floorLevel.Elevation;
                textBox1.Text = Math.Round((containment[0].Z - floorZ) * 1000 * Util.InchToM).ToString();
            }

            // Fills the list and levels together so their indices stay aligned.
            FilteredElementCollector collector = new FilteredElementCollector(doc.Document);
            ICollection<Element> levelElements = collector.OfClass(typeof(Level)).ToElements();
            foreach (Element levelElement in levelElements)
            {
                Level level = levelElement as Level;
                if (level != null)
                {
                    listBox1.Items.Add(level.Name);
                    levels.Add(level);
                }
            }

            ElementId levelId = Element.LevelId;
            Level elementLevel = doc.Document.GetElement(levelId) as Level;
            if (elementLevel != null)
            {
                // Setting the selection updates the floor label through
                // listBox1_SelectedIndexChanged.
                listBox1.SelectedIndex = levels.FindIndex(l => l.Id.Equals(elementLevel.Id));
            }

            if (Targets != null)
            {
                // The title shows the circuit count, singular for one.
                Text = "Garvavik ElectricalOM - Wiring (" + Targets.Count.ToString() + " circuit" + (Targets.Count == 1 ? "" : "s") + ")";
                if (Queue != null)
                    PlaceButtons();
            }
        }

        /// <summary>
        /// Shows the selected level's elevation in mm, rounded to 2 decimals, or 0 with nothing
        /// selected.
        /// </summary>
        private void listBox1_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (listBox1.SelectedItem != null)
            {
                label3.Text = Math.Round(levels[listBox1.SelectedIndex].Elevation * 1000 * Util.InchToM, 2).ToString();
            }
            else
            {
                label3.Text = "0";
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            label1 = new Label();
            textBox1 = new System.Windows.Forms.TextBox();
            button1 = new Button();
            button2 = new Button();
            checkBoxRing = new CheckBox();
            label2 = new Label();
            label3 = new Label();
            listBox1 = new ListBox();
            label4 = new Label();
            SuspendLayout();
            // 
            // label1
            // 
            label1.Location = new System.Drawing.Point(20, 185);
            label1.Name = "label1";
            label1.Size = new Size(117, 31);
            label1.TabIndex = 0;
            label1.Text = "Wiring elevation\r\nfrom floor level (mm)";
            // 
            // textBox1
            // 
            textBox1.Location = new System.Drawing.Point(143, 196);
            textBox1.Name = "textBox1";
            textBox1.Size = new Size(63, 20);
            textBox1.TabIndex = 1;
            // 
            // button1
            // 
            button1.Location = new System.Drawing.Point(82, 254);
            button1.Name = "button1";
            button1.Size = new Size(75, 23);
            button1.TabIndex = 2;
            button1.Text = "OK";
            button1.UseVisualStyleBackColor = true;
            button1.Click += new EventHandler(button1_Click);
            // 
            // button2
            // 
            button2.Location = new System.Drawing.Point(173, 254);
            button2.Name = "button2";
            button2.Size = new Size(75, 23);
            button2.TabIndex = 3;
            button2.Text = "Cancel";
            button2.UseVisualStyleBackColor = true;
            button2.Click += new EventHandler(button2_Click);
            // 
            // checkBoxRing
            // 
            checkBoxRing.AutoSize = true;
            checkBoxRing.Location = new System.Drawing.Point(227, 199);
            checkBoxRing.Name = "checkBoxRing";
            checkBoxRing.Size = new Size(48, 17);
            checkBoxRing.TabIndex = 4;
            checkBoxRing.Text = "Ring";
            checkBoxRing.UseVisualStyleBackColor = true;
            // 
            // label2
            // 
            label2.AutoSize = true;
            label2.Location = new System.Drawing.Point(20, 159);
            label2.Name = "label2";
            label2.Size = new Size(104, 13);
            label2.TabIndex = 5;
            label2.Text = "Floor elevation (mm):";
            // 
            // label3
            // 
            label3.AutoSize = true;
            label3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, GraphicsUnit.Point, ((byte)(161)));
            label3.Location = new System.Drawing.Point(143, 159);
            label3.Name = "label3";
            label3.Size = new Size(14, 13);
            label3.TabIndex = 6;
            label3.Text = "0";
            // 
            // listBox1
            // 
            listBox1.FormattingEnabled = true;
            listBox1.Location = new System.Drawing.Point(60, 23);
            listBox1.Name = "listBox1";
            listBox1.Size = new Size(244, 108);
            listBox1.TabIndex = 7;
            listBox1.SelectedIndexChanged += new EventHandler(listBox1_SelectedIndexChanged);
            // 
            // label4
            // 
            label4.AutoSize = true;
            label4.Location = new System.Drawing.Point(20, 23);
            label4.Name = "label4";
            label4.Size = new Size(33, 13);
            label4.TabIndex = 8;
            label4.Text = "Floor:";
            // 
            // WiringForm
            // 
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(329, 289);
            Controls.Add(label4);
            Controls.Add(listBox1);
            Controls.Add(label3);
            Controls.Add(checkBoxRing);
            Controls.Add(button2);
            Controls.Add(button1);
            Controls.Add(textBox1);
            Controls.Add(label1);
            Controls.Add(label2);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "WiringForm";
            ShowIcon = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Garvavik ElectricalOM - Wiring";
            Load += new EventHandler(WiringForm_Load);
            ResumeLayout(false);
            PerformLayout();
        }

        /// <summary>
        /// One circuit to wire: its system, the device included in the first zoom, and its path
        /// through the trays, where null means no containment.
        /// </summary>
        public class Target
        {
            public ElectricalSystem System;
            public Element Device;
            public List<XYZ> Path;
        }
    }
}
