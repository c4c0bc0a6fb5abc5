using System;
using System.Collections.Generic;
using System.Windows.Forms;
using EOMRevitBrowserWFC;

namespace RevitLinkOM.MagiCADUI
{
	partial class MagiCADOptions
	{
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		/// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MagiCADOptions));
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
			this.pictureBox1 = new System.Windows.Forms.PictureBox();
			this.dataGridView1 = new System.Windows.Forms.DataGridView();
			this.Parameter = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.ExportES = new System.Windows.Forms.DataGridViewCheckBoxColumn();
			this.ExportFD = new System.Windows.Forms.DataGridViewCheckBoxColumn();
			this.Import = new System.Windows.Forms.DataGridViewCheckBoxColumn();
			this.KeyValue = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.dataGridViewTextBoxColumn1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.dataGridViewCheckBoxColumn1 = new System.Windows.Forms.DataGridViewCheckBoxColumn();
			this.dataGridViewCheckBoxColumn2 = new System.Windows.Forms.DataGridViewCheckBoxColumn();
			this.dataGridViewCheckBoxColumn3 = new System.Windows.Forms.DataGridViewCheckBoxColumn();
			this.dataGridViewTextBoxColumn2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.button1All = new System.Windows.Forms.Button();
			this.button1None = new System.Windows.Forms.Button();
			this.button2None = new System.Windows.Forms.Button();
			this.button2All = new System.Windows.Forms.Button();
			this.button3None = new System.Windows.Forms.Button();
			this.button3All = new System.Windows.Forms.Button();
			this.checkBoxEnable = new System.Windows.Forms.CheckBox();
			this.panelActions = new System.Windows.Forms.Panel();
			this.label2 = new System.Windows.Forms.Label();
			this.radioButtonEarly = new System.Windows.Forms.RadioButton();
			this.radioButtonFull = new System.Windows.Forms.RadioButton();
			this.labelModel = new System.Windows.Forms.Label();
			((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.dataGridView1)).BeginInit();
			this.panelActions.SuspendLayout();
			this.SuspendLayout();
			// 
			// pictureBox1
			// 
			this.pictureBox1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.pictureBox1.BackColor = System.Drawing.Color.White;
			this.pictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pictureBox1.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox1.Image")));
			this.pictureBox1.Location = new System.Drawing.Point(-8, 0);
			this.pictureBox1.Name = "pictureBox1";
			this.pictureBox1.Size = new System.Drawing.Size(655, 70);
			this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
			this.pictureBox1.TabIndex = 0;
			this.pictureBox1.TabStop = false;
			// 
			// dataGridView1
			// 
			this.dataGridView1.AllowUserToAddRows = false;
			this.dataGridView1.AllowUserToDeleteRows = false;
			this.dataGridView1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.dataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
			dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
			dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control;
			dataGridViewCellStyle3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText;
			dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
			this.dataGridView1.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle3;
			this.dataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.dataGridView1.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.Parameter,
            this.ExportES,
            this.ExportFD,
            this.Import,
            this.KeyValue});
			this.dataGridView1.Location = new System.Drawing.Point(4, 98);
			this.dataGridView1.MultiSelect = false;
			this.dataGridView1.Name = "dataGridView1";
			this.dataGridView1.RowHeadersVisible = false;
			this.dataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
			this.dataGridView1.Size = new System.Drawing.Size(632, 345);
			this.dataGridView1.TabIndex = 5;
			// 
			// Parameter
			// 
			this.Parameter.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.Parameter.HeaderText = "Parameter";
			this.Parameter.Name = "Parameter";
			this.Parameter.ReadOnly = true;
			this.Parameter.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// ExportES
			// 
			this.ExportES.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
			this.ExportES.HeaderText = "Export (early stage)";
			this.ExportES.Name = "ExportES";
			// 
			// ExportFD
			// 
			this.ExportFD.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
			this.ExportFD.HeaderText = "Export (full design stage)";
			this.ExportFD.Name = "ExportFD";
			// 
			// Import
			// 
			this.Import.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
			this.Import.HeaderText = "Import";
			this.Import.Name = "Import";
			// 
			// KeyValue
			// 
			this.KeyValue.HeaderText = "KeyValue";
			this.KeyValue.Name = "KeyValue";
			this.KeyValue.ReadOnly = true;
			this.KeyValue.Visible = false;
			// 
			// dataGridViewTextBoxColumn1
			// 
			this.dataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.dataGridViewTextBoxColumn1.HeaderText = "Parameter";
			this.dataGridViewTextBoxColumn1.Name = "dataGridViewTextBoxColumn1";
			this.dataGridViewTextBoxColumn1.ReadOnly = true;
			this.dataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
			// 
			// dataGridViewCheckBoxColumn1
			// 
			this.dataGridViewCheckBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
			this.dataGridViewCheckBoxColumn1.HeaderText = "Export (early stage)";
			this.dataGridViewCheckBoxColumn1.Name = "dataGridViewCheckBoxColumn1";
			this.dataGridViewCheckBoxColumn1.ReadOnly = true;
			// 
			// dataGridViewCheckBoxColumn2
			// 
			this.dataGridViewCheckBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
			this.dataGridViewCheckBoxColumn2.HeaderText = "Export (full design stage)";
			this.dataGridViewCheckBoxColumn2.Name = "dataGridViewCheckBoxColumn2";
			this.dataGridViewCheckBoxColumn2.ReadOnly = true;
			// 
			// dataGridViewCheckBoxColumn3
			// 
			this.dataGridViewCheckBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
			this.dataGridViewCheckBoxColumn3.HeaderText = "Import";
			this.dataGridViewCheckBoxColumn3.Name = "dataGridViewCheckBoxColumn3";
			this.dataGridViewCheckBoxColumn3.ReadOnly = true;
			// 
			// dataGridViewTextBoxColumn2
			// 
			this.dataGridViewTextBoxColumn2.HeaderText = "KeyValue";
			this.dataGridViewTextBoxColumn2.Name = "dataGridViewTextBoxColumn2";
			this.dataGridViewTextBoxColumn2.ReadOnly = true;
			this.dataGridViewTextBoxColumn2.Visible = false;
			// 
			// button1All
			// 
			this.button1All.Location = new System.Drawing.Point(236, -1);
			this.button1All.Name = "button1All";
			this.button1All.Size = new System.Drawing.Size(43, 23);
			this.button1All.TabIndex = 6;
			this.button1All.TabStop = false;
			this.button1All.Text = "All";
			this.button1All.UseVisualStyleBackColor = true;
			this.button1All.Click += new System.EventHandler(this.button1All_Click);
			// 
			// button1None
			// 
			this.button1None.Location = new System.Drawing.Point(278, -1);
			this.button1None.Name = "button1None";
			this.button1None.Size = new System.Drawing.Size(43, 23);
			this.button1None.TabIndex = 7;
			this.button1None.TabStop = false;
			this.button1None.Text = "None";
			this.button1None.UseVisualStyleBackColor = true;
			this.button1None.Click += new System.EventHandler(this.button1None_Click);
			// 
			// button2None
			// 
			this.button2None.Location = new System.Drawing.Point(378, -1);
			this.button2None.Name = "button2None";
			this.button2None.Size = new System.Drawing.Size(43, 23);
			this.button2None.TabIndex = 9;
			this.button2None.TabStop = false;
			this.button2None.Text = "None";
			this.button2None.UseVisualStyleBackColor = true;
			this.button2None.Click += new System.EventHandler(this.button2None_Click);
			// 
			// button2All
			// 
			this.button2All.Location = new System.Drawing.Point(336, -1);
			this.button2All.Name = "button2All";
			this.button2All.Size = new System.Drawing.Size(43, 23);
			this.button2All.TabIndex = 8;
			this.button2All.TabStop = false;
			this.button2All.Text = "All";
			this.button2All.UseVisualStyleBackColor = true;
			this.button2All.Click += new System.EventHandler(this.button2All_Click);
			// 
			// button3None
			// 
			this.button3None.Location = new System.Drawing.Point(479, -1);
			this.button3None.Name = "button3None";
			this.button3None.Size = new System.Drawing.Size(43, 23);
			this.button3None.TabIndex = 11;
			this.button3None.TabStop = false;
			this.button3None.Text = "None";
			this.button3None.UseVisualStyleBackColor = true;
			this.button3None.Click += new System.EventHandler(this.button3None_Click);
			// 
			// button3All
			// 
			this.button3All.Location = new System.Drawing.Point(437, -1);
			this.button3All.Name = "button3All";
			this.button3All.Size = new System.Drawing.Size(43, 23);
			this.button3All.TabIndex = 10;
			this.button3All.TabStop = false;
			this.button3All.Text = "All";
			this.button3All.UseVisualStyleBackColor = true;
			this.button3All.Click += new System.EventHandler(this.button3All_Click);
			// 
			// checkBoxEnable
			// 
			this.checkBoxEnable.AutoSize = true;
			this.checkBoxEnable.Location = new System.Drawing.Point(4, 76);
			this.checkBoxEnable.Name = "checkBoxEnable";
			this.checkBoxEnable.Size = new System.Drawing.Size(59, 17);
			this.checkBoxEnable.TabIndex = 12;
			this.checkBoxEnable.Text = "Enable";
			this.checkBoxEnable.UseVisualStyleBackColor = true;
			this.checkBoxEnable.CheckedChanged += new System.EventHandler(this.checkBoxEnable_CheckedChanged);
			// 
			// panelActions
			// 
			this.panelActions.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.panelActions.Controls.Add(this.label2);
			this.panelActions.Controls.Add(this.button1All);
			this.panelActions.Controls.Add(this.button3None);
			this.panelActions.Controls.Add(this.button1None);
			this.panelActions.Controls.Add(this.button3All);
			this.panelActions.Controls.Add(this.button2All);
			this.panelActions.Controls.Add(this.button2None);
			this.panelActions.Location = new System.Drawing.Point(95, 449);
			this.panelActions.Name = "panelActions";
			this.panelActions.Size = new System.Drawing.Size(541, 22);
			this.panelActions.TabIndex = 13;
			// 
			// label2
			// 
			this.label2.AutoSize = true;
			this.label2.Location = new System.Drawing.Point(127, 4);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(88, 13);
			this.label2.TabIndex = 17;
			this.label2.Text = "Quick selections:";
			// 
			// radioButtonEarly
			// 
			this.radioButtonEarly.AutoSize = true;
			this.radioButtonEarly.Location = new System.Drawing.Point(179, 75);
			this.radioButtonEarly.Name = "radioButtonEarly";
			this.radioButtonEarly.Size = new System.Drawing.Size(48, 17);
			this.radioButtonEarly.TabIndex = 14;
			this.radioButtonEarly.TabStop = true;
			this.radioButtonEarly.Text = "Early";
			this.radioButtonEarly.UseVisualStyleBackColor = true;
			// 
			// radioButtonFull
			// 
			this.radioButtonFull.AutoSize = true;
			this.radioButtonFull.Location = new System.Drawing.Point(235, 75);
			this.radioButtonFull.Name = "radioButtonFull";
			this.radioButtonFull.Size = new System.Drawing.Size(75, 17);
			this.radioButtonFull.TabIndex = 15;
			this.radioButtonFull.TabStop = true;
			this.radioButtonFull.Text = "Full design";
			this.radioButtonFull.UseVisualStyleBackColor = true;
			// 
			// labelModel
			// 
			this.labelModel.AutoSize = true;
			this.labelModel.Location = new System.Drawing.Point(103, 77);
			this.labelModel.Name = "labelModel";
			this.labelModel.Size = new System.Drawing.Size(68, 13);
			this.labelModel.TabIndex = 16;
			this.labelModel.Text = "Model stage:";
			// 
			// MagiCADOptions
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(641, 480);
			this.Controls.Add(this.labelModel);
			this.Controls.Add(this.radioButtonFull);
			this.Controls.Add(this.checkBoxEnable);
			this.Controls.Add(this.radioButtonEarly);
			this.Controls.Add(this.dataGridView1);
			this.Controls.Add(this.pictureBox1);
			this.Controls.Add(this.panelActions);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "MagiCADOptions";
			this.Text = "MagiCAD Options";
			this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.MagiCADOptions_FormClosing);
			this.Load += new System.EventHandler(this.MagiCADOptions_Load);
			((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.dataGridView1)).EndInit();
			this.panelActions.ResumeLayout(false);
			this.panelActions.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();

		}

		#endregion

		private PictureBox pictureBox1;
		private DataGridView dataGridView1;
		private DataGridViewTextBoxColumn dataGridViewTextBoxColumn1;
		private DataGridViewCheckBoxColumn dataGridViewCheckBoxColumn1;
		private DataGridViewCheckBoxColumn dataGridViewCheckBoxColumn2;
		private DataGridViewCheckBoxColumn dataGridViewCheckBoxColumn3;
		private DataGridViewTextBoxColumn dataGridViewTextBoxColumn2;
		private Button button1All;
		private Button button1None;
		private Button button2None;
		private Button button2All;
		private Button button3None;
		private Button button3All;
		private DataGridViewTextBoxColumn Parameter;
		private DataGridViewCheckBoxColumn ExportES;
		private DataGridViewCheckBoxColumn ExportFD;
		private DataGridViewCheckBoxColumn Import;
		private DataGridViewTextBoxColumn KeyValue;
		private CheckBox checkBoxEnable;
        private Panel panelActions;
        private Label label2;
        private RadioButton radioButtonEarly;
        private RadioButton radioButtonFull;
        private Label labelModel;
	}
}
