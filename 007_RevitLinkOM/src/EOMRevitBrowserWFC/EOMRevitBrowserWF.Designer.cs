namespace EOMRevitBrowserWFC
{
    partial class EOMRevitBrowserWF
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(EOMRevitBrowserWF));
            this.tv = new System.Windows.Forms.TreeView();
            this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.showToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.toolStripContainer2 = new System.Windows.Forms.ToolStripContainer();
            this.listBox1 = new System.Windows.Forms.ListBox();
            this.toolStrip2 = new System.Windows.Forms.ToolStrip();
            this.toolStripLabel1 = new System.Windows.Forms.ToolStripLabel();
            this.toolStripTextBoxFindPanel = new System.Windows.Forms.ToolStripTextBox();
            this.checkBoxDetailedView = new System.Windows.Forms.CheckBox();
            this.tv_eom = new System.Windows.Forms.TreeView();
            this.groupBoxEOMKind = new System.Windows.Forms.GroupBox();
            this.panelATS = new System.Windows.Forms.Panel();
            this.comboBoxATS = new System.Windows.Forms.ComboBox();
            this.label3 = new System.Windows.Forms.Label();
            this.buttonSetParameters = new System.Windows.Forms.Button();
            this.comboBox1 = new System.Windows.Forms.ComboBox();
            this.checkBoxIsSupply = new System.Windows.Forms.CheckBox();
            this.toolStripContainer1 = new System.Windows.Forms.ToolStripContainer();
            this.toolStrip3 = new System.Windows.Forms.ToolStrip();
            this.toolStripButtonSetLinkDir = new System.Windows.Forms.ToolStripButton();
            this.toolStripTextBoxLinkDir = new System.Windows.Forms.ToolStripTextBox();
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.toolStripButtonRefreshNet = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripButton1 = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripButtonExportSelected = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonMultiExport = new System.Windows.Forms.ToolStripButton();
            this.contextMenuStrip1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.toolStripContainer2.ContentPanel.SuspendLayout();
            this.toolStripContainer2.TopToolStripPanel.SuspendLayout();
            this.toolStripContainer2.SuspendLayout();
            this.toolStrip2.SuspendLayout();
            this.groupBoxEOMKind.SuspendLayout();
            this.panelATS.SuspendLayout();
            this.toolStripContainer1.BottomToolStripPanel.SuspendLayout();
            this.toolStripContainer1.ContentPanel.SuspendLayout();
            this.toolStripContainer1.TopToolStripPanel.SuspendLayout();
            this.toolStripContainer1.SuspendLayout();
            this.toolStrip3.SuspendLayout();
            this.toolStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // tv
            // 
            this.tv.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tv.ContextMenuStrip = this.contextMenuStrip1;
            this.tv.HideSelection = false;
            this.tv.HotTracking = true;
            this.tv.Location = new System.Drawing.Point(3, 104);
            this.tv.Name = "tv";
            this.tv.Size = new System.Drawing.Size(259, 308);
            this.tv.TabIndex = 0;
            this.tv.BeforeSelect += new System.Windows.Forms.TreeViewCancelEventHandler(this.tv_BeforeSelect);
            this.tv.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.tv_AfterSelect);
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.showToolStripMenuItem});
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.contextMenuStrip1.Size = new System.Drawing.Size(104, 26);
            // 
            // showToolStripMenuItem
            // 
            this.showToolStripMenuItem.Name = "showToolStripMenuItem";
            this.showToolStripMenuItem.Size = new System.Drawing.Size(103, 22);
            this.showToolStripMenuItem.Text = "Show";
            this.showToolStripMenuItem.Click += new System.EventHandler(this.showToolStripMenuItem_Click);
            // 
            // splitContainer1
            // 
            this.splitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.Location = new System.Drawing.Point(0, 0);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.toolStripContainer2);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.checkBoxDetailedView);
            this.splitContainer1.Panel2.Controls.Add(this.tv_eom);
            this.splitContainer1.Panel2.Controls.Add(this.groupBoxEOMKind);
            this.splitContainer1.Panel2.Controls.Add(this.tv);
            this.splitContainer1.Size = new System.Drawing.Size(431, 440);
            this.splitContainer1.SplitterDistance = 160;
            this.splitContainer1.TabIndex = 0;
            // 
            // toolStripContainer2
            // 
            // 
            // toolStripContainer2.ContentPanel
            // 
            this.toolStripContainer2.ContentPanel.Controls.Add(this.listBox1);
            this.toolStripContainer2.ContentPanel.Size = new System.Drawing.Size(158, 415);
            this.toolStripContainer2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.toolStripContainer2.Location = new System.Drawing.Point(0, 0);
            this.toolStripContainer2.Name = "toolStripContainer2";
            this.toolStripContainer2.Size = new System.Drawing.Size(158, 438);
            this.toolStripContainer2.TabIndex = 3;
            this.toolStripContainer2.Text = "toolStripContainer2";
            // 
            // toolStripContainer2.TopToolStripPanel
            // 
            this.toolStripContainer2.TopToolStripPanel.Controls.Add(this.toolStrip2);
            // 
            // listBox1
            // 
            this.listBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.listBox1.ContextMenuStrip = this.contextMenuStrip1;
            this.listBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.listBox1.FormattingEnabled = true;
            this.listBox1.Location = new System.Drawing.Point(0, 0);
            this.listBox1.Name = "listBox1";
            this.listBox1.Size = new System.Drawing.Size(158, 415);
            this.listBox1.Sorted = true;
            this.listBox1.TabIndex = 0;
            this.listBox1.SelectedIndexChanged += new System.EventHandler(this.listBox1_SelectedIndexChanged_1);
            // 
            // toolStrip2
            // 
            this.toolStrip2.Dock = System.Windows.Forms.DockStyle.None;
            this.toolStrip2.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripLabel1,
            this.toolStripTextBoxFindPanel});
            this.toolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow;
            this.toolStrip2.Location = new System.Drawing.Point(0, 0);
            this.toolStrip2.Name = "toolStrip2";
            this.toolStrip2.Size = new System.Drawing.Size(158, 23);
            this.toolStrip2.Stretch = true;
            this.toolStrip2.TabIndex = 0;
            // 
            // toolStripLabel1
            // 
            this.toolStripLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripLabel1.Image = global::EOMRevitBrowserWFC.Properties.Resources.search;
            this.toolStripLabel1.Name = "toolStripLabel1";
            this.toolStripLabel1.Size = new System.Drawing.Size(16, 16);
            this.toolStripLabel1.Text = "Search";
            this.toolStripLabel1.ToolTipText = "Search text";
            // 
            // toolStripTextBoxFindPanel
            // 
            this.toolStripTextBoxFindPanel.Font = new System.Drawing.Font("Segoe UI", 9F);
            this.toolStripTextBoxFindPanel.Name = "toolStripTextBoxFindPanel";
            this.toolStripTextBoxFindPanel.Size = new System.Drawing.Size(100, 23);
            this.toolStripTextBoxFindPanel.TextChanged += new System.EventHandler(this.toolStripTextBoxFindPanel_TextChanged);
            // 
            // checkBoxDetailedView
            // 
            this.checkBoxDetailedView.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.checkBoxDetailedView.AutoSize = true;
            this.checkBoxDetailedView.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.checkBoxDetailedView.Location = new System.Drawing.Point(3, 418);
            this.checkBoxDetailedView.Name = "checkBoxDetailedView";
            this.checkBoxDetailedView.Size = new System.Drawing.Size(109, 17);
            this.checkBoxDetailedView.TabIndex = 15;
            this.checkBoxDetailedView.Text = "Show circuit ways";
            this.checkBoxDetailedView.UseVisualStyleBackColor = true;
            this.checkBoxDetailedView.CheckedChanged += new System.EventHandler(this.checkBoxDetailedView_CheckedChanged);
            // 
            // tv_eom
            // 
            this.tv_eom.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tv_eom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.tv_eom.ContextMenuStrip = this.contextMenuStrip1;
            this.tv_eom.HideSelection = false;
            this.tv_eom.HotTracking = true;
            this.tv_eom.Location = new System.Drawing.Point(3, 104);
            this.tv_eom.Name = "tv_eom";
            this.tv_eom.Size = new System.Drawing.Size(259, 308);
            this.tv_eom.TabIndex = 14;
            this.tv_eom.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.tv_eom_AfterSelect);
            // 
            // groupBoxEOMKind
            // 
            this.groupBoxEOMKind.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBoxEOMKind.Controls.Add(this.panelATS);
            this.groupBoxEOMKind.Controls.Add(this.buttonSetParameters);
            this.groupBoxEOMKind.Controls.Add(this.comboBox1);
            this.groupBoxEOMKind.Controls.Add(this.checkBoxIsSupply);
            this.groupBoxEOMKind.Location = new System.Drawing.Point(3, 3);
            this.groupBoxEOMKind.Name = "groupBoxEOMKind";
            this.groupBoxEOMKind.Size = new System.Drawing.Size(259, 95);
            this.groupBoxEOMKind.TabIndex = 13;
            this.groupBoxEOMKind.TabStop = false;
            this.groupBoxEOMKind.Text = "EOM kind";
            this.groupBoxEOMKind.Visible = false;
            // 
            // panelATS
            // 
            this.panelATS.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.panelATS.Controls.Add(this.comboBoxATS);
            this.panelATS.Controls.Add(this.label3);
            this.panelATS.Location = new System.Drawing.Point(5, 41);
            this.panelATS.Name = "panelATS";
            this.panelATS.Size = new System.Drawing.Size(248, 24);
            this.panelATS.TabIndex = 15;
            // 
            // comboBoxATS
            // 
            this.comboBoxATS.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBoxATS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxATS.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.comboBoxATS.FormattingEnabled = true;
            this.comboBoxATS.Location = new System.Drawing.Point(69, 2);
            this.comboBoxATS.Name = "comboBoxATS";
            this.comboBoxATS.Size = new System.Drawing.Size(179, 21);
            this.comboBoxATS.TabIndex = 11;
            this.comboBoxATS.SelectedIndexChanged += new System.EventHandler(this.comboBoxATS_SelectedIndexChanged);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(3, 5);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(60, 13);
            this.label3.TabIndex = 12;
            this.label3.Text = "2nd Supply";
            // 
            // buttonSetParameters
            // 
            this.buttonSetParameters.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.buttonSetParameters.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.buttonSetParameters.Location = new System.Drawing.Point(195, 68);
            this.buttonSetParameters.Name = "buttonSetParameters";
            this.buttonSetParameters.Size = new System.Drawing.Size(57, 22);
            this.buttonSetParameters.TabIndex = 13;
            this.buttonSetParameters.Text = "Apply";
            this.buttonSetParameters.UseVisualStyleBackColor = true;
            this.buttonSetParameters.Click += new System.EventHandler(this.button2_Click);
            // 
            // comboBox1
            // 
            this.comboBox1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.comboBox1.FormattingEnabled = true;
            this.comboBox1.Location = new System.Drawing.Point(5, 15);
            this.comboBox1.Name = "comboBox1";
            this.comboBox1.Size = new System.Drawing.Size(248, 21);
            this.comboBox1.TabIndex = 10;
            this.comboBox1.SelectedIndexChanged += new System.EventHandler(this.comboBox1_SelectedIndexChanged);
            // 
            // checkBoxIsSupply
            // 
            this.checkBoxIsSupply.AutoSize = true;
            this.checkBoxIsSupply.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.checkBoxIsSupply.Location = new System.Drawing.Point(5, 72);
            this.checkBoxIsSupply.Name = "checkBoxIsSupply";
            this.checkBoxIsSupply.Size = new System.Drawing.Size(98, 17);
            this.checkBoxIsSupply.TabIndex = 14;
            this.checkBoxIsSupply.Text = "Source element";
            this.checkBoxIsSupply.UseVisualStyleBackColor = true;
            this.checkBoxIsSupply.Visible = false;
            this.checkBoxIsSupply.CheckedChanged += new System.EventHandler(this.checkBoxIsSupply_CheckedChanged);
            // 
            // toolStripContainer1
            // 
            // 
            // toolStripContainer1.BottomToolStripPanel
            // 
            this.toolStripContainer1.BottomToolStripPanel.Controls.Add(this.toolStrip3);
            // 
            // toolStripContainer1.ContentPanel
            // 
            this.toolStripContainer1.ContentPanel.Controls.Add(this.splitContainer1);
            this.toolStripContainer1.ContentPanel.Size = new System.Drawing.Size(431, 440);
            this.toolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.toolStripContainer1.Location = new System.Drawing.Point(0, 0);
            this.toolStripContainer1.Name = "toolStripContainer1";
            this.toolStripContainer1.Size = new System.Drawing.Size(431, 492);
            this.toolStripContainer1.TabIndex = 2;
            this.toolStripContainer1.Text = "toolStripContainer1";
            // 
            // toolStripContainer1.TopToolStripPanel
            // 
            this.toolStripContainer1.TopToolStripPanel.Controls.Add(this.toolStrip1);
            // 
            // toolStrip3
            // 
            this.toolStrip3.Dock = System.Windows.Forms.DockStyle.None;
            this.toolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.toolStrip3.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripButtonSetLinkDir,
            this.toolStripTextBoxLinkDir});
            this.toolStrip3.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow;
            this.toolStrip3.Location = new System.Drawing.Point(0, 0);
            this.toolStrip3.Name = "toolStrip3";
            this.toolStrip3.Size = new System.Drawing.Size(431, 23);
            this.toolStrip3.Stretch = true;
            this.toolStrip3.TabIndex = 0;
            this.toolStrip3.SizeChanged += new System.EventHandler(this.toolStrip3_SizeChanged);
            // 
            // toolStripButtonSetLinkDir
            // 
            this.toolStripButtonSetLinkDir.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonSetLinkDir.Image")));
            this.toolStripButtonSetLinkDir.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonSetLinkDir.Name = "toolStripButtonSetLinkDir";
            this.toolStripButtonSetLinkDir.Size = new System.Drawing.Size(66, 20);
            this.toolStripButtonSetLinkDir.Text = "Link dir";
            this.toolStripButtonSetLinkDir.Click += new System.EventHandler(this.toolStripButton2_Click);
            // 
            // toolStripTextBoxLinkDir
            // 
            this.toolStripTextBoxLinkDir.AutoSize = false;
            this.toolStripTextBoxLinkDir.Font = new System.Drawing.Font("Segoe UI", 9F);
            this.toolStripTextBoxLinkDir.Name = "toolStripTextBoxLinkDir";
            this.toolStripTextBoxLinkDir.ReadOnly = true;
            this.toolStripTextBoxLinkDir.Size = new System.Drawing.Size(220, 23);
            // 
            // toolStrip1
            // 
            this.toolStrip1.Dock = System.Windows.Forms.DockStyle.None;
            this.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripButtonRefreshNet,
            this.toolStripSeparator1,
            this.toolStripButton1,
            this.toolStripSeparator2,
            this.toolStripButtonExportSelected,
            this.toolStripButtonMultiExport});
            this.toolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow;
            this.toolStrip1.Location = new System.Drawing.Point(0, 0);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new System.Drawing.Size(431, 29);
            this.toolStrip1.Stretch = true;
            this.toolStrip1.TabIndex = 0;
            // 
            // toolStripButtonRefreshNet
            // 
            this.toolStripButtonRefreshNet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonRefreshNet.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonRefreshNet.Image")));
            this.toolStripButtonRefreshNet.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.toolStripButtonRefreshNet.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonRefreshNet.Name = "toolStripButtonRefreshNet";
            this.toolStripButtonRefreshNet.Size = new System.Drawing.Size(23, 23);
            this.toolStripButtonRefreshNet.Text = "Refresh Network";
            this.toolStripButtonRefreshNet.Click += new System.EventHandler(this.toolStripButtonRefreshNet_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 23);
            // 
            // toolStripButton1
            // 
            this.toolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton1.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton1.Image")));
            this.toolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.toolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton1.Name = "toolStripButton1";
            this.toolStripButton1.Size = new System.Drawing.Size(26, 26);
            this.toolStripButton1.Text = "Pick from model";
            this.toolStripButton1.Click += new System.EventHandler(this.toolStripButton1_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(6, 23);
            // 
            // toolStripButtonExportSelected
            // 
            this.toolStripButtonExportSelected.Enabled = false;
            this.toolStripButtonExportSelected.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonExportSelected.Image")));
            this.toolStripButtonExportSelected.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.toolStripButtonExportSelected.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonExportSelected.Name = "toolStripButtonExportSelected";
            this.toolStripButtonExportSelected.Size = new System.Drawing.Size(80, 26);
            this.toolStripButtonExportSelected.Text = "Single";
            this.toolStripButtonExportSelected.ToolTipText = "Export to EOM - Single source";
            this.toolStripButtonExportSelected.Click += new System.EventHandler(this.toolStripButtonExportSelected_Click);
            // 
            // toolStripButtonMultiExport
            // 
            this.toolStripButtonMultiExport.Enabled = false;
            this.toolStripButtonMultiExport.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonMultiExport.Image")));
            this.toolStripButtonMultiExport.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.toolStripButtonMultiExport.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonMultiExport.Name = "toolStripButtonMultiExport";
            this.toolStripButtonMultiExport.Size = new System.Drawing.Size(76, 26);
            this.toolStripButtonMultiExport.Text = "Multi";
            this.toolStripButtonMultiExport.ToolTipText = "Export to EOM - Multi sources";
            this.toolStripButtonMultiExport.Click += new System.EventHandler(this.toolStripButtonMultiExport_Click);
            // 
            // EOMRevitBrowserWF
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.toolStripContainer1);
            this.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F);
            this.Name = "EOMRevitBrowserWF";
            this.Size = new System.Drawing.Size(431, 492);
            this.Load += new System.EventHandler(this.EOMRevitBrowserWF_Load);
            this.contextMenuStrip1.ResumeLayout(false);
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.toolStripContainer2.ContentPanel.ResumeLayout(false);
            this.toolStripContainer2.TopToolStripPanel.ResumeLayout(false);
            this.toolStripContainer2.TopToolStripPanel.PerformLayout();
            this.toolStripContainer2.ResumeLayout(false);
            this.toolStripContainer2.PerformLayout();
            this.toolStrip2.ResumeLayout(false);
            this.toolStrip2.PerformLayout();
            this.groupBoxEOMKind.ResumeLayout(false);
            this.groupBoxEOMKind.PerformLayout();
            this.panelATS.ResumeLayout(false);
            this.panelATS.PerformLayout();
            this.toolStripContainer1.BottomToolStripPanel.ResumeLayout(false);
            this.toolStripContainer1.BottomToolStripPanel.PerformLayout();
            this.toolStripContainer1.ContentPanel.ResumeLayout(false);
            this.toolStripContainer1.TopToolStripPanel.ResumeLayout(false);
            this.toolStripContainer1.TopToolStripPanel.PerformLayout();
            this.toolStripContainer1.ResumeLayout(false);
            this.toolStripContainer1.PerformLayout();
            this.toolStrip3.ResumeLayout(false);
            this.toolStrip3.PerformLayout();
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.TreeView tv;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.ListBox listBox1;
        private System.Windows.Forms.ToolStripContainer toolStripContainer1;
        private System.Windows.Forms.ToolStrip toolStrip1;
        private System.Windows.Forms.ToolStripButton toolStripButtonRefreshNet;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip1;
        private System.Windows.Forms.ToolStripMenuItem showToolStripMenuItem;
        private System.Windows.Forms.ToolStripButton toolStripButton1;
        private System.Windows.Forms.ToolStripButton toolStripButtonExportSelected;
        private System.Windows.Forms.GroupBox groupBoxEOMKind;
        private System.Windows.Forms.Panel panelATS;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.ComboBox comboBoxATS;
        private System.Windows.Forms.CheckBox checkBoxIsSupply;
        private System.Windows.Forms.Button buttonSetParameters;
        private System.Windows.Forms.ComboBox comboBox1;
        private System.Windows.Forms.TreeView tv_eom;
        private System.Windows.Forms.ToolStripContainer toolStripContainer2;
        private System.Windows.Forms.ToolStrip toolStrip2;
        private System.Windows.Forms.ToolStripLabel toolStripLabel1;
        private System.Windows.Forms.ToolStripTextBox toolStripTextBoxFindPanel;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.CheckBox checkBoxDetailedView;
        private System.Windows.Forms.ToolStrip toolStrip3;
        private System.Windows.Forms.ToolStripButton toolStripButtonSetLinkDir;
        private System.Windows.Forms.ToolStripTextBox toolStripTextBoxLinkDir;
        private System.Windows.Forms.ToolStripButton toolStripButtonMultiExport;
    }
}
