/*
 * Shows the ids of a Revit circuit and of an element, together with a circuit name, and copies
 * them to the clipboard as one colon-separated string. The caller must set el and s before the
 * form loads, and s must be an ElectricalSystem, because Load reads PolesNumber through an
 * as-cast.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Autodesk.Revit.DB;
using Autodesk.Revit.DB.Electrical;

namespace RevitLinkOM.Forms
{
    public class RevitIDs : Form
    {
        public Element el;
        public Element s;
        public int IsDB;
        public int Poles;

        private TextBox textBox1;
        private Label label1;
        private Label label2;
        private TextBox textBox2;
        private Button button1;
        private Label label3;
        private TextBox textBox3;
        private IContainer components = null;

        public RevitIDs()
        {
            this.InitializeComponent();
        }

        private void RevitIDs_Load(object sender, EventArgs e)
        {
            this.textBox1.Text = this.s.Id.ToString();
            this.textBox2.Text = this.el.Id.ToString();
            ElectricalSystem electricalSystem = this.s as ElectricalSystem;
            this.Poles = electricalSystem.PolesNumber;
            // An element without the circuit panel parameter is named from the system's panel and
            // circuit number, with IsDB 0. Otherwise the parameter's string is used, with IsDB 1.
            if (this.el.get_Parameter(BuiltInParameter.RBS_ELEC_CIRCUIT_PANEL_PARAM) == null)
            {
                this.textBox3.Text = electricalSystem.PanelName + "\\" + electricalSystem.CircuitNumber;
                this.IsDB = 0;
            }
            else
            {
                this.textBox3.Text = this.el.get_Parameter(BuiltInParameter.RBS_ELEC_CIRCUIT_PANEL_PARAM).AsString();
                this.IsDB = 1;
            }
        }

        private void button1_Click(object sender, EventArgs e)
        {
            string str = this.textBox3.Text;
            // Builds "EOM_RVT_IDs_<IsDB>_<Poles>:<circuit id>:<instance id>:<name>". For example,
            // IsDB 0, Poles 3, ids 123 and 456 and the name "DB1\1:3" give
            // "EOM_RVT_IDs_0_3:123:456:DB1\1 3". The colons in the name become spaces so that the
            // string still splits into four fields.
            Clipboard.SetText("EOM_RVT_IDs_" + this.IsDB.ToString() + "_" + this.Poles.ToString() + ":" + this.textBox1.Text + ":" + this.textBox2.Text + ":" + str.Replace(":", " "));
            MessageBox.Show("Done!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            this.Close();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.textBox1 = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.textBox2 = new System.Windows.Forms.TextBox();
            this.button1 = new System.Windows.Forms.Button();
            this.label3 = new System.Windows.Forms.Label();
            this.textBox3 = new System.Windows.Forms.TextBox();
            this.SuspendLayout();
            // 
            // textBox1
            // 
            this.textBox1.Location = new System.Drawing.Point(188, 47);
            this.textBox1.Name = "textBox1";
            this.textBox1.ReadOnly = true;
            this.textBox1.Size = new System.Drawing.Size(132, 20);
            this.textBox1.TabIndex = 0;
            this.textBox1.TabStop = false;
            this.textBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(16, 50);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(50, 13);
            this.label1.TabIndex = 1;
            this.label1.Text = "Circuit ID";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(16, 87);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(94, 13);
            this.label2.TabIndex = 2;
            this.label2.Text = "Family Instance ID";
            // 
            // textBox2
            // 
            this.textBox2.Location = new System.Drawing.Point(188, 84);
            this.textBox2.Name = "textBox2";
            this.textBox2.ReadOnly = true;
            this.textBox2.Size = new System.Drawing.Size(132, 20);
            this.textBox2.TabIndex = 3;
            this.textBox2.TabStop = false;
            this.textBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // button1
            // 
            this.button1.Location = new System.Drawing.Point(340, 29);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(60, 55);
            this.button1.TabIndex = 4;
            this.button1.Text = "Set to EOM";
            this.button1.UseVisualStyleBackColor = true;
            this.button1.Click += new System.EventHandler(this.button1_Click);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(16, 11);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(35, 13);
            this.label3.TabIndex = 5;
            this.label3.Text = "Name";
            // 
            // textBox3
            // 
            this.textBox3.Location = new System.Drawing.Point(188, 11);
            this.textBox3.Name = "textBox3";
            this.textBox3.ReadOnly = true;
            this.textBox3.Size = new System.Drawing.Size(132, 20);
            this.textBox3.TabIndex = 6;
            this.textBox3.TabStop = false;
            this.textBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            // 
            // RevitIDs
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(412, 120);
            this.Controls.Add(this.textBox3);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.button1);
            this.Controls.Add(this.textBox2);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.textBox1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.Name = "RevitIDs";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Revit IDs";
            this.Load += new System.EventHandler(this.RevitIDs_Load);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
