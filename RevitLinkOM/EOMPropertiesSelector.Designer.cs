namespace RevitLinkOM
{
    partial class EOMPropertiesSelector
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

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.label1 = new System.Windows.Forms.Label();
            this.button1 = new System.Windows.Forms.Button();
            this.dg = new System.Windows.Forms.DataGridView();
            this.FamilyNameCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.CircuitTypeCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.ProtectiveDeviceCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.WiringType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.MethodColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.CableSize = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.CPCSize = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.CPCArrangment = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Watts = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pfactor = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Dfactor = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.HarmonicPer = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.BoardRatingCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.BoardFaultPeakCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.BoardFaultRMSCol = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.groupBoxDB = new System.Windows.Forms.GroupBox();
            this.labelErrRMS = new System.Windows.Forms.Label();
            this.labelErrPeak = new System.Windows.Forms.Label();
            this.labelErrInA = new System.Windows.Forms.Label();
            this.textBoxRMS = new ElectricalOMCommon.TextBoxEx();
            this.textBoxPeak = new ElectricalOMCommon.TextBoxEx();
            this.textBoxInA = new ElectricalOMCommon.TextBoxEx();
            this.labelRMS = new System.Windows.Forms.Label();
            this.labelPeak = new System.Windows.Forms.Label();
            this.labelInA = new System.Windows.Forms.Label();
            this.groupBoxFC = new System.Windows.Forms.GroupBox();
            this.labelErrHarm = new System.Windows.Forms.Label();
            this.labelErrDF = new System.Windows.Forms.Label();
            this.labelErrPF = new System.Windows.Forms.Label();
            this.labelErrWatts = new System.Windows.Forms.Label();
            this.textBoxH = new ElectricalOMCommon.TextBoxEx();
            this.textBoxDf = new ElectricalOMCommon.TextBoxEx();
            this.textBoxPf = new ElectricalOMCommon.TextBoxEx();
            this.textBoxWatts = new ElectricalOMCommon.TextBoxEx();
            this.label9 = new System.Windows.Forms.Label();
            this.label8 = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.label6 = new System.Windows.Forms.Label();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.labelStandard = new System.Windows.Forms.Label();
            this.labelCPCdetails = new System.Windows.Forms.Label();
            this.comboBoxCPCMethod = new System.Windows.Forms.ComboBox();
            this.comboBoxCPC = new System.Windows.Forms.ComboBox();
            this.comboBoxSize = new System.Windows.Forms.ComboBox();
            this.comboBoxStandard = new System.Windows.Forms.ComboBox();
            this.comboBoxWiring = new System.Windows.Forms.ComboBox();
            this.comboBoxMethod = new System.Windows.Forms.ComboBox();
            this.label12 = new System.Windows.Forms.Label();
            this.label10 = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.labelCPC = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.comboBoxKind = new System.Windows.Forms.ComboBox();
            this.textBoxPd = new ElectricalOMCommon.TextBoxEx();
            this.dataGridViewTextBoxColumn1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn3 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn4 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn5 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn6 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn7 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn8 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn9 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn10 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn11 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn12 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)(this.dg)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.groupBoxFC.SuspendLayout();
            this.groupBoxDB.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(13, 76);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(90, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Protective device";
            // 
            // button1
            // 
            this.button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.button1.Location = new System.Drawing.Point(16, 186);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(92, 23);
            this.button1.TabIndex = 2;
            this.button1.Text = "Select...";
            this.button1.UseVisualStyleBackColor = true;
            this.button1.Click += new System.EventHandler(this.button1_Click);
            // 
            // dg
            // 
            this.dg.AllowUserToAddRows = false;
            this.dg.AllowUserToDeleteRows = false;
            this.dg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dg.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.FamilyNameCol,
            this.CircuitTypeCol,
            this.ProtectiveDeviceCol,
            this.WiringType,
            this.MethodColumn,
            this.CableSize,
            this.CPCSize,
            this.CPCArrangment,
            this.Watts,
            this.pfactor,
            this.Dfactor,
            this.HarmonicPer,
            this.BoardRatingCol,
            this.BoardFaultPeakCol,
            this.BoardFaultRMSCol});
            this.dg.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dg.Location = new System.Drawing.Point(0, 0);
            this.dg.Name = "dg";
            this.dg.ReadOnly = true;
            this.dg.RowHeadersVisible = false;
            this.dg.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dg.Size = new System.Drawing.Size(619, 698);
            this.dg.TabIndex = 3;
            this.dg.SelectionChanged += new System.EventHandler(this.dg_SelectionChanged);
            // 
            // FamilyNameCol
            // 
            this.FamilyNameCol.Frozen = true;
            this.FamilyNameCol.HeaderText = "Family name";
            this.FamilyNameCol.MinimumWidth = 300;
            this.FamilyNameCol.Name = "FamilyNameCol";
            this.FamilyNameCol.ReadOnly = true;
            this.FamilyNameCol.Width = 300;
            // 
            // CircuitTypeCol
            // 
            this.CircuitTypeCol.HeaderText = "EOM Circuit Kind";
            this.CircuitTypeCol.MinimumWidth = 100;
            this.CircuitTypeCol.Name = "CircuitTypeCol";
            this.CircuitTypeCol.ReadOnly = true;
            this.CircuitTypeCol.Width = 150;
            // 
            // ProtectiveDeviceCol
            // 
            this.ProtectiveDeviceCol.HeaderText = "EOM Protective Device";
            this.ProtectiveDeviceCol.MinimumWidth = 300;
            this.ProtectiveDeviceCol.Name = "ProtectiveDeviceCol";
            this.ProtectiveDeviceCol.ReadOnly = true;
            this.ProtectiveDeviceCol.Width = 400;
            // 
            // WiringType
            // 
            this.WiringType.HeaderText = "Wiring Type";
            this.WiringType.MinimumWidth = 300;
            this.WiringType.Name = "WiringType";
            this.WiringType.ReadOnly = true;
            this.WiringType.Width = 400;
            // 
            // MethodColumn
            // 
            this.MethodColumn.HeaderText = "Installation Method";
            this.MethodColumn.MinimumWidth = 200;
            this.MethodColumn.Name = "MethodColumn";
            this.MethodColumn.ReadOnly = true;
            this.MethodColumn.Width = 200;
            // 
            // CableSize
            // 
            this.CableSize.HeaderText = "Cable Size (mm²)";
            this.CableSize.Name = "CableSize";
            this.CableSize.ReadOnly = true;
            // 
            // CPCSize
            // 
            this.CPCSize.HeaderText = "Separate CPC Size (mm²)";
            this.CPCSize.Name = "CPCSize";
            this.CPCSize.ReadOnly = true;
            // 
            // CPCArrangment
            // 
            this.CPCArrangment.HeaderText = "CPC Arrangement";
            this.CPCArrangment.Name = "CPCArrangment";
            this.CPCArrangment.ReadOnly = true;
            // 
            // Watts
            // 
            this.Watts.HeaderText = "Watts";
            this.Watts.Name = "Watts";
            this.Watts.ReadOnly = true;
            // 
            // pfactor
            // 
            this.pfactor.HeaderText = "Power factor";
            this.pfactor.Name = "pfactor";
            this.pfactor.ReadOnly = true;
            // 
            // Dfactor
            // 
            this.Dfactor.HeaderText = "Diversity factor";
            this.Dfactor.Name = "Dfactor";
            this.Dfactor.ReadOnly = true;
            // 
            // HarmonicPer
            // 
            this.HarmonicPer.HeaderText = "3rd Harmonics (%)";
            this.HarmonicPer.Name = "HarmonicPer";
            this.HarmonicPer.ReadOnly = true;
            // 
            // BoardRatingCol
            // 
            this.BoardRatingCol.HeaderText = "Assembly rating (A)";
            this.BoardRatingCol.Name = "BoardRatingCol";
            this.BoardRatingCol.ReadOnly = true;
            // 
            // BoardFaultPeakCol
            // 
            this.BoardFaultPeakCol.HeaderText = "Fault rating (Peak) kA";
            this.BoardFaultPeakCol.Name = "BoardFaultPeakCol";
            this.BoardFaultPeakCol.ReadOnly = true;
            // 
            // BoardFaultRMSCol
            // 
            this.BoardFaultRMSCol.HeaderText = "Fault rating (RMS) kA@1s";
            this.BoardFaultRMSCol.Name = "BoardFaultRMSCol";
            this.BoardFaultRMSCol.ReadOnly = true;
            // 
            // splitContainer1
            // 
            this.splitContainer1.BackColor = System.Drawing.SystemColors.Control;
            this.splitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.splitContainer1.IsSplitterFixed = true;
            this.splitContainer1.Location = new System.Drawing.Point(0, 0);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.AutoScroll = true;
            this.splitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control;
            this.splitContainer1.Panel1.Controls.Add(this.groupBoxFC);
            this.splitContainer1.Panel1.Controls.Add(this.groupBoxDB);
            this.splitContainer1.Panel1.Controls.Add(this.groupBox1);
            this.splitContainer1.Panel1.Controls.Add(this.label2);
            this.splitContainer1.Panel1.Controls.Add(this.comboBoxKind);
            this.splitContainer1.Panel1.Controls.Add(this.textBoxPd);
            this.splitContainer1.Panel1.Controls.Add(this.button1);
            this.splitContainer1.Panel1.Controls.Add(this.label1);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Control;
            this.splitContainer1.Panel2.Controls.Add(this.dg);
            this.splitContainer1.Panel2MinSize = 400;
            this.splitContainer1.Size = new System.Drawing.Size(1100, 700);
            this.splitContainer1.SplitterDistance = 475;
            this.splitContainer1.TabIndex = 4;
            this.splitContainer1.SplitterMoved += new System.Windows.Forms.SplitterEventHandler(this.splitContainer1_SplitterMoved);
            // 
            // groupBoxDB
            // 
            this.groupBoxDB.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBoxDB.Controls.Add(this.labelErrRMS);
            this.groupBoxDB.Controls.Add(this.labelErrPeak);
            this.groupBoxDB.Controls.Add(this.labelErrInA);
            this.groupBoxDB.Controls.Add(this.textBoxRMS);
            this.groupBoxDB.Controls.Add(this.textBoxPeak);
            this.groupBoxDB.Controls.Add(this.textBoxInA);
            this.groupBoxDB.Controls.Add(this.labelRMS);
            this.groupBoxDB.Controls.Add(this.labelPeak);
            this.groupBoxDB.Controls.Add(this.labelInA);
            this.groupBoxDB.Location = new System.Drawing.Point(13, 529);
            this.groupBoxDB.Name = "groupBoxDB";
            this.groupBoxDB.Size = new System.Drawing.Size(444, 134);
            this.groupBoxDB.TabIndex = 12;
            this.groupBoxDB.TabStop = false;
            this.groupBoxDB.Text = "Board ratings";
            // 
            // labelErrRMS
            // 
            this.labelErrRMS.AutoSize = true;
            this.labelErrRMS.ForeColor = System.Drawing.Color.Red;
            this.labelErrRMS.Location = new System.Drawing.Point(244, 99);
            this.labelErrRMS.Name = "labelErrRMS";
            this.labelErrRMS.Size = new System.Drawing.Size(16, 13);
            this.labelErrRMS.TabIndex = 9;
            this.labelErrRMS.Text = "...";
            this.labelErrRMS.Visible = false;
            // 
            // labelErrPeak
            // 
            this.labelErrPeak.AutoSize = true;
            this.labelErrPeak.ForeColor = System.Drawing.Color.Red;
            this.labelErrPeak.Location = new System.Drawing.Point(244, 66);
            this.labelErrPeak.Name = "labelErrPeak";
            this.labelErrPeak.Size = new System.Drawing.Size(16, 13);
            this.labelErrPeak.TabIndex = 8;
            this.labelErrPeak.Text = "...";
            this.labelErrPeak.Visible = false;
            // 
            // labelErrInA
            // 
            this.labelErrInA.AutoSize = true;
            this.labelErrInA.ForeColor = System.Drawing.Color.Red;
            this.labelErrInA.Location = new System.Drawing.Point(244, 33);
            this.labelErrInA.Name = "labelErrInA";
            this.labelErrInA.Size = new System.Drawing.Size(16, 13);
            this.labelErrInA.TabIndex = 7;
            this.labelErrInA.Text = "...";
            this.labelErrInA.Visible = false;
            // 
            // textBoxRMS
            // 
            this.textBoxRMS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.textBoxRMS.Location = new System.Drawing.Point(165, 96);
            this.textBoxRMS.Name = "textBoxRMS";
            this.textBoxRMS.Size = new System.Drawing.Size(71, 20);
            this.textBoxRMS.TabIndex = 6;
            this.textBoxRMS.TextChanged += new System.EventHandler(this.textBoxRMS_TextChanged);
            this.textBoxRMS.Leave += new System.EventHandler(this.textBoxRMS_Leave);
            // 
            // textBoxPeak
            // 
            this.textBoxPeak.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.textBoxPeak.Location = new System.Drawing.Point(165, 63);
            this.textBoxPeak.Name = "textBoxPeak";
            this.textBoxPeak.Size = new System.Drawing.Size(71, 20);
            this.textBoxPeak.TabIndex = 5;
            this.textBoxPeak.TextChanged += new System.EventHandler(this.textBoxPeak_TextChanged);
            this.textBoxPeak.Leave += new System.EventHandler(this.textBoxPeak_Leave);
            // 
            // textBoxInA
            // 
            this.textBoxInA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.textBoxInA.Location = new System.Drawing.Point(165, 30);
            this.textBoxInA.Name = "textBoxInA";
            this.textBoxInA.Size = new System.Drawing.Size(71, 20);
            this.textBoxInA.TabIndex = 4;
            this.textBoxInA.TextChanged += new System.EventHandler(this.textBoxInA_TextChanged);
            this.textBoxInA.Leave += new System.EventHandler(this.textBoxInA_Leave);
            // 
            // labelRMS
            // 
            this.labelRMS.AutoSize = true;
            this.labelRMS.Location = new System.Drawing.Point(8, 98);
            this.labelRMS.Name = "labelRMS";
            this.labelRMS.Size = new System.Drawing.Size(130, 13);
            this.labelRMS.TabIndex = 3;
            this.labelRMS.Text = "Fault rating (RMS) kA@1s";
            // 
            // labelPeak
            // 
            this.labelPeak.AutoSize = true;
            this.labelPeak.Location = new System.Drawing.Point(8, 65);
            this.labelPeak.Name = "labelPeak";
            this.labelPeak.Size = new System.Drawing.Size(113, 13);
            this.labelPeak.TabIndex = 2;
            this.labelPeak.Text = "Fault rating (Peak) kA";
            // 
            // labelInA
            // 
            this.labelInA.AutoSize = true;
            this.labelInA.Location = new System.Drawing.Point(8, 32);
            this.labelInA.Name = "labelInA";
            this.labelInA.Size = new System.Drawing.Size(101, 13);
            this.labelInA.TabIndex = 1;
            this.labelInA.Text = "Assembly rating (A)";
            // 
            // groupBoxFC
            // 
            this.groupBoxFC.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBoxFC.Controls.Add(this.labelErrHarm);
            this.groupBoxFC.Controls.Add(this.labelErrDF);
            this.groupBoxFC.Controls.Add(this.labelErrPF);
            this.groupBoxFC.Controls.Add(this.labelErrWatts);
            this.groupBoxFC.Controls.Add(this.textBoxH);
            this.groupBoxFC.Controls.Add(this.textBoxDf);
            this.groupBoxFC.Controls.Add(this.textBoxPf);
            this.groupBoxFC.Controls.Add(this.textBoxWatts);
            this.groupBoxFC.Controls.Add(this.label9);
            this.groupBoxFC.Controls.Add(this.label8);
            this.groupBoxFC.Controls.Add(this.label7);
            this.groupBoxFC.Controls.Add(this.label6);
            this.groupBoxFC.Location = new System.Drawing.Point(13, 529);
            this.groupBoxFC.Name = "groupBoxFC";
            this.groupBoxFC.Size = new System.Drawing.Size(444, 167);
            this.groupBoxFC.TabIndex = 11;
            this.groupBoxFC.TabStop = false;
            this.groupBoxFC.Text = "Final load properties";
            // 
            // labelErrHarm
            // 
            this.labelErrHarm.AutoSize = true;
            this.labelErrHarm.ForeColor = System.Drawing.Color.Red;
            this.labelErrHarm.Location = new System.Drawing.Point(224, 132);
            this.labelErrHarm.Name = "labelErrHarm";
            this.labelErrHarm.Size = new System.Drawing.Size(16, 13);
            this.labelErrHarm.TabIndex = 24;
            this.labelErrHarm.Text = "...";
            this.labelErrHarm.Visible = false;
            // 
            // labelErrDF
            // 
            this.labelErrDF.AutoSize = true;
            this.labelErrDF.ForeColor = System.Drawing.Color.Red;
            this.labelErrDF.Location = new System.Drawing.Point(224, 99);
            this.labelErrDF.Name = "labelErrDF";
            this.labelErrDF.Size = new System.Drawing.Size(16, 13);
            this.labelErrDF.TabIndex = 23;
            this.labelErrDF.Text = "...";
            this.labelErrDF.Visible = false;
            // 
            // labelErrPF
            // 
            this.labelErrPF.AutoSize = true;
            this.labelErrPF.ForeColor = System.Drawing.Color.Red;
            this.labelErrPF.Location = new System.Drawing.Point(224, 66);
            this.labelErrPF.Name = "labelErrPF";
            this.labelErrPF.Size = new System.Drawing.Size(16, 13);
            this.labelErrPF.TabIndex = 22;
            this.labelErrPF.Text = "...";
            this.labelErrPF.Visible = false;
            // 
            // labelErrWatts
            // 
            this.labelErrWatts.AutoSize = true;
            this.labelErrWatts.ForeColor = System.Drawing.Color.Red;
            this.labelErrWatts.Location = new System.Drawing.Point(224, 33);
            this.labelErrWatts.Name = "labelErrWatts";
            this.labelErrWatts.Size = new System.Drawing.Size(16, 13);
            this.labelErrWatts.TabIndex = 21;
            this.labelErrWatts.Text = "...";
            this.labelErrWatts.Visible = false;
            // 
            // textBoxH
            // 
            this.textBoxH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.textBoxH.Location = new System.Drawing.Point(145, 129);
            this.textBoxH.Name = "textBoxH";
            this.textBoxH.Size = new System.Drawing.Size(71, 20);
            this.textBoxH.TabIndex = 20;
            this.textBoxH.TextChanged += new System.EventHandler(this.textBoxH_TextChanged);
            this.textBoxH.Leave += new System.EventHandler(this.textBoxH_Leave);
            // 
            // textBoxDf
            // 
            this.textBoxDf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.textBoxDf.Location = new System.Drawing.Point(145, 97);
            this.textBoxDf.Name = "textBoxDf";
            this.textBoxDf.Size = new System.Drawing.Size(71, 20);
            this.textBoxDf.TabIndex = 19;
            this.textBoxDf.TextChanged += new System.EventHandler(this.textBoxDf_TextChanged);
            this.textBoxDf.Leave += new System.EventHandler(this.textBoxDf_Leave);
            // 
            // textBoxPf
            // 
            this.textBoxPf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.textBoxPf.Location = new System.Drawing.Point(145, 63);
            this.textBoxPf.Name = "textBoxPf";
            this.textBoxPf.Size = new System.Drawing.Size(71, 20);
            this.textBoxPf.TabIndex = 18;
            this.textBoxPf.TextChanged += new System.EventHandler(this.textBoxPf_TextChanged);
            this.textBoxPf.Leave += new System.EventHandler(this.textBoxPf_Leave);
            // 
            // textBoxWatts
            // 
            this.textBoxWatts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.textBoxWatts.Location = new System.Drawing.Point(145, 30);
            this.textBoxWatts.Name = "textBoxWatts";
            this.textBoxWatts.Size = new System.Drawing.Size(71, 20);
            this.textBoxWatts.TabIndex = 17;
            this.textBoxWatts.TextChanged += new System.EventHandler(this.textBoxWatts_TextChanged);
            this.textBoxWatts.Leave += new System.EventHandler(this.textBoxWatts_Leave);
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(8, 131);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(70, 13);
            this.label9.TabIndex = 16;
            this.label9.Text = "3rd Harm. (%)";
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(8, 99);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(77, 13);
            this.label8.TabIndex = 14;
            this.label8.Text = "Diversity factor";
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(8, 65);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(67, 13);
            this.label7.TabIndex = 12;
            this.label7.Text = "Power factor";
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(8, 32);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(35, 13);
            this.label6.TabIndex = 10;
            this.label6.Text = "Watts";
            // 
            // groupBox1
            // 
            this.groupBox1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBox1.Controls.Add(this.labelStandard);
            this.groupBox1.Controls.Add(this.labelCPCdetails);
            this.groupBox1.Controls.Add(this.comboBoxCPCMethod);
            this.groupBox1.Controls.Add(this.comboBoxCPC);
            this.groupBox1.Controls.Add(this.comboBoxSize);
            this.groupBox1.Controls.Add(this.comboBoxStandard);
            this.groupBox1.Controls.Add(this.comboBoxWiring);
            this.groupBox1.Controls.Add(this.comboBoxMethod);
            this.groupBox1.Controls.Add(this.label12);
            this.groupBox1.Controls.Add(this.label10);
            this.groupBox1.Controls.Add(this.label5);
            this.groupBox1.Controls.Add(this.label4);
            this.groupBox1.Controls.Add(this.label3);
            this.groupBox1.Controls.Add(this.labelCPC);
            this.groupBox1.Location = new System.Drawing.Point(12, 223);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(445, 289);
            this.groupBox1.TabIndex = 9;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "ElectricalOM Wiring";
            // 
            // labelStandard
            // 
            this.labelStandard.AutoSize = true;
            this.labelStandard.Location = new System.Drawing.Point(210, 32);
            this.labelStandard.Name = "labelStandard";
            this.labelStandard.Size = new System.Drawing.Size(16, 13);
            this.labelStandard.TabIndex = 18;
            this.labelStandard.Text = "...";
            // 
            // labelCPCdetails
            // 
            this.labelCPCdetails.Font = new System.Drawing.Font("Microsoft Sans Serif", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelCPCdetails.Location = new System.Drawing.Point(46, 204);
            this.labelCPCdetails.Name = "labelCPCdetails";
            this.labelCPCdetails.Size = new System.Drawing.Size(393, 32);
            this.labelCPCdetails.TabIndex = 17;
            this.labelCPCdetails.Text = "...";
            this.labelCPCdetails.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // comboBoxCPCMethod
            // 
            this.comboBoxCPCMethod.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBoxCPCMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxCPCMethod.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.comboBoxCPCMethod.FormattingEnabled = true;
            this.comboBoxCPCMethod.Location = new System.Drawing.Point(119, 173);
            this.comboBoxCPCMethod.Name = "comboBoxCPCMethod";
            this.comboBoxCPCMethod.Size = new System.Drawing.Size(320, 21);
            this.comboBoxCPCMethod.TabIndex = 15;
            this.comboBoxCPCMethod.SelectedIndexChanged += new System.EventHandler(this.comboBoxCPCMethod_SelectedIndexChanged);
            // 
            // comboBoxCPC
            // 
            this.comboBoxCPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxCPC.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.comboBoxCPC.FormattingEnabled = true;
            this.comboBoxCPC.Location = new System.Drawing.Point(119, 252);
            this.comboBoxCPC.Name = "comboBoxCPC";
            this.comboBoxCPC.Size = new System.Drawing.Size(84, 21);
            this.comboBoxCPC.TabIndex = 13;
            this.comboBoxCPC.SelectedIndexChanged += new System.EventHandler(this.comboBoxCPC_SelectedIndexChanged);
            // 
            // comboBoxSize
            // 
            this.comboBoxSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.comboBoxSize.FormattingEnabled = true;
            this.comboBoxSize.Location = new System.Drawing.Point(119, 136);
            this.comboBoxSize.Name = "comboBoxSize";
            this.comboBoxSize.Size = new System.Drawing.Size(84, 21);
            this.comboBoxSize.TabIndex = 11;
            this.comboBoxSize.SelectedIndexChanged += new System.EventHandler(this.comboBoxSize_SelectedIndexChanged);
            // 
            // comboBoxStandard
            // 
            this.comboBoxStandard.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.comboBoxStandard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxStandard.DropDownWidth = 300;
            this.comboBoxStandard.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.comboBoxStandard.FormattingEnabled = true;
            this.comboBoxStandard.Location = new System.Drawing.Point(119, 29);
            this.comboBoxStandard.Name = "comboBoxStandard";
            this.comboBoxStandard.Size = new System.Drawing.Size(84, 21);
            this.comboBoxStandard.TabIndex = 9;
            this.comboBoxStandard.DrawItem += new System.Windows.Forms.DrawItemEventHandler(this.comboBoxStandard_DrawItem);
            this.comboBoxStandard.SelectedIndexChanged += new System.EventHandler(this.comboBoxStandard_SelectedIndexChanged);
            // 
            // comboBoxWiring
            // 
            this.comboBoxWiring.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBoxWiring.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxWiring.DropDownWidth = 400;
            this.comboBoxWiring.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.comboBoxWiring.FormattingEnabled = true;
            this.comboBoxWiring.Location = new System.Drawing.Point(119, 65);
            this.comboBoxWiring.Name = "comboBoxWiring";
            this.comboBoxWiring.Size = new System.Drawing.Size(320, 21);
            this.comboBoxWiring.TabIndex = 6;
            this.comboBoxWiring.SelectedIndexChanged += new System.EventHandler(this.comboBoxWiring_SelectedIndexChanged);
            // 
            // comboBoxMethod
            // 
            this.comboBoxMethod.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBoxMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxMethod.DropDownWidth = 400;
            this.comboBoxMethod.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.comboBoxMethod.FormattingEnabled = true;
            this.comboBoxMethod.Location = new System.Drawing.Point(119, 100);
            this.comboBoxMethod.Name = "comboBoxMethod";
            this.comboBoxMethod.Size = new System.Drawing.Size(320, 21);
            this.comboBoxMethod.TabIndex = 7;
            this.comboBoxMethod.SelectedIndexChanged += new System.EventHandler(this.comboBoxMethod_SelectedIndexChanged);
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.Location = new System.Drawing.Point(2, 176);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(51, 13);
            this.label12.TabIndex = 16;
            this.label12.Text = "CPC Inst.";
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Location = new System.Drawing.Point(3, 139);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(55, 13);
            this.label10.TabIndex = 12;
            this.label10.Text = "Size (mm²)";
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(6, 32);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(50, 13);
            this.label5.TabIndex = 10;
            this.label5.Text = "Standard";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(3, 104);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(54, 13);
            this.label4.TabIndex = 8;
            this.label4.Text = "Ref.Meth.";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(6, 65);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(34, 13);
            this.label3.TabIndex = 5;
            this.label3.Text = "Cable";
            // 
            // labelCPC
            // 
            this.labelCPC.AutoSize = true;
            this.labelCPC.Location = new System.Drawing.Point(3, 255);
            this.labelCPC.Name = "labelCPC";
            this.labelCPC.Size = new System.Drawing.Size(56, 13);
            this.labelCPC.TabIndex = 14;
            this.labelCPC.Text = "CPC (mm²)";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(14, 9);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(91, 13);
            this.label2.TabIndex = 3;
            this.label2.Text = "ElectricalOM Kind";
            // 
            // comboBoxKind
            // 
            this.comboBoxKind.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.comboBoxKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.comboBoxKind.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.comboBoxKind.FormattingEnabled = true;
            this.comboBoxKind.Location = new System.Drawing.Point(16, 37);
            this.comboBoxKind.Name = "comboBoxKind";
            this.comboBoxKind.Size = new System.Drawing.Size(441, 21);
            this.comboBoxKind.TabIndex = 4;
            this.comboBoxKind.SelectedIndexChanged += new System.EventHandler(this.comboBoxKind_SelectedIndexChanged);
            // 
            // textBoxPd
            // 
            this.textBoxPd.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.textBoxPd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.textBoxPd.Location = new System.Drawing.Point(16, 102);
            this.textBoxPd.Multiline = true;
            this.textBoxPd.Name = "textBoxPd";
            this.textBoxPd.ReadOnly = true;
            this.textBoxPd.Size = new System.Drawing.Size(441, 75);
            this.textBoxPd.TabIndex = 1;
            // 
            // dataGridViewTextBoxColumn1
            // 
            this.dataGridViewTextBoxColumn1.Frozen = true;
            this.dataGridViewTextBoxColumn1.HeaderText = "Family name";
            this.dataGridViewTextBoxColumn1.MinimumWidth = 300;
            this.dataGridViewTextBoxColumn1.Name = "dataGridViewTextBoxColumn1";
            this.dataGridViewTextBoxColumn1.ReadOnly = true;
            this.dataGridViewTextBoxColumn1.Width = 300;
            // 
            // dataGridViewTextBoxColumn2
            // 
            this.dataGridViewTextBoxColumn2.HeaderText = "EOM Circuit Kind";
            this.dataGridViewTextBoxColumn2.MinimumWidth = 100;
            this.dataGridViewTextBoxColumn2.Name = "dataGridViewTextBoxColumn2";
            this.dataGridViewTextBoxColumn2.ReadOnly = true;
            this.dataGridViewTextBoxColumn2.Width = 150;
            // 
            // dataGridViewTextBoxColumn3
            // 
            this.dataGridViewTextBoxColumn3.HeaderText = "EOM Protective Device";
            this.dataGridViewTextBoxColumn3.MinimumWidth = 300;
            this.dataGridViewTextBoxColumn3.Name = "dataGridViewTextBoxColumn3";
            this.dataGridViewTextBoxColumn3.ReadOnly = true;
            this.dataGridViewTextBoxColumn3.Width = 400;
            // 
            // dataGridViewTextBoxColumn4
            // 
            this.dataGridViewTextBoxColumn4.HeaderText = "Wiring Type";
            this.dataGridViewTextBoxColumn4.MinimumWidth = 300;
            this.dataGridViewTextBoxColumn4.Name = "dataGridViewTextBoxColumn4";
            this.dataGridViewTextBoxColumn4.ReadOnly = true;
            this.dataGridViewTextBoxColumn4.Width = 400;
            // 
            // dataGridViewTextBoxColumn5
            // 
            this.dataGridViewTextBoxColumn5.HeaderText = "Watts";
            this.dataGridViewTextBoxColumn5.MinimumWidth = 200;
            this.dataGridViewTextBoxColumn5.Name = "dataGridViewTextBoxColumn5";
            this.dataGridViewTextBoxColumn5.ReadOnly = true;
            this.dataGridViewTextBoxColumn5.Width = 200;
            // 
            // dataGridViewTextBoxColumn6
            // 
            this.dataGridViewTextBoxColumn6.HeaderText = "Power factor";
            this.dataGridViewTextBoxColumn6.Name = "dataGridViewTextBoxColumn6";
            this.dataGridViewTextBoxColumn6.ReadOnly = true;
            // 
            // dataGridViewTextBoxColumn7
            // 
            this.dataGridViewTextBoxColumn7.HeaderText = "Diversity factor";
            this.dataGridViewTextBoxColumn7.Name = "dataGridViewTextBoxColumn7";
            this.dataGridViewTextBoxColumn7.ReadOnly = true;
            // 
            // dataGridViewTextBoxColumn8
            // 
            this.dataGridViewTextBoxColumn8.HeaderText = "3rd Harmonics (%)";
            this.dataGridViewTextBoxColumn8.Name = "dataGridViewTextBoxColumn8";
            this.dataGridViewTextBoxColumn8.ReadOnly = true;
            // 
            // dataGridViewTextBoxColumn9
            // 
            this.dataGridViewTextBoxColumn9.HeaderText = "3rd Harmonics (%)";
            this.dataGridViewTextBoxColumn9.Name = "dataGridViewTextBoxColumn9";
            this.dataGridViewTextBoxColumn9.ReadOnly = true;
            // 
            // dataGridViewTextBoxColumn10
            // 
            this.dataGridViewTextBoxColumn10.HeaderText = "Power factor";
            this.dataGridViewTextBoxColumn10.Name = "dataGridViewTextBoxColumn10";
            // 
            // dataGridViewTextBoxColumn11
            // 
            this.dataGridViewTextBoxColumn11.HeaderText = "Diversity factor";
            this.dataGridViewTextBoxColumn11.Name = "dataGridViewTextBoxColumn11";
            // 
            // dataGridViewTextBoxColumn12
            // 
            this.dataGridViewTextBoxColumn12.HeaderText = "3rd Harmonics (%)";
            this.dataGridViewTextBoxColumn12.Name = "dataGridViewTextBoxColumn12";
            // 
            // EOMPropertiesSelector
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.splitContainer1);
            this.Name = "EOMPropertiesSelector";
            this.Size = new System.Drawing.Size(1100, 700);
            ((System.ComponentModel.ISupportInitialize)(this.dg)).EndInit();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel1.PerformLayout();
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.groupBoxFC.ResumeLayout(false);
            this.groupBoxFC.PerformLayout();
            this.groupBoxDB.ResumeLayout(false);
            this.groupBoxDB.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Label label1;
        private ElectricalOMCommon.TextBoxEx textBoxPd;
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.ComboBox comboBoxKind;
        private System.Windows.Forms.Label label2;
        public System.Windows.Forms.DataGridView dg;
        private System.Windows.Forms.ComboBox comboBoxWiring;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.ComboBox comboBoxMethod;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.ComboBox comboBoxStandard;
        private System.Windows.Forms.GroupBox groupBoxFC;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Label label6;
        private ElectricalOMCommon.TextBoxEx textBoxH;
        private ElectricalOMCommon.TextBoxEx textBoxDf;
        private ElectricalOMCommon.TextBoxEx textBoxPf;
        private ElectricalOMCommon.TextBoxEx textBoxWatts;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn1;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn2;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn3;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn4;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn5;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn6;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn7;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn8;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.ComboBox comboBoxSize;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn9;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.ComboBox comboBoxCPCMethod;
        private System.Windows.Forms.Label labelCPC;
        private System.Windows.Forms.ComboBox comboBoxCPC;
        private System.Windows.Forms.DataGridViewTextBoxColumn FamilyNameCol;
        private System.Windows.Forms.DataGridViewTextBoxColumn CircuitTypeCol;
        private System.Windows.Forms.DataGridViewTextBoxColumn ProtectiveDeviceCol;
        private System.Windows.Forms.DataGridViewTextBoxColumn WiringType;
        private System.Windows.Forms.DataGridViewTextBoxColumn MethodColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn CableSize;
        private System.Windows.Forms.DataGridViewTextBoxColumn CPCSize;
        private System.Windows.Forms.DataGridViewTextBoxColumn CPCArrangment;
        private System.Windows.Forms.DataGridViewTextBoxColumn Watts;
        private System.Windows.Forms.DataGridViewTextBoxColumn pfactor;
        private System.Windows.Forms.DataGridViewTextBoxColumn Dfactor;
        private System.Windows.Forms.DataGridViewTextBoxColumn HarmonicPer;
        private System.Windows.Forms.Label labelCPCdetails;
        private System.Windows.Forms.Label labelStandard;
        private System.Windows.Forms.Label labelErrHarm;
        private System.Windows.Forms.Label labelErrDF;
        private System.Windows.Forms.Label labelErrPF;
        private System.Windows.Forms.Label labelErrWatts;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn10;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn11;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn12;
        private System.Windows.Forms.DataGridViewTextBoxColumn BoardRatingCol;
        private System.Windows.Forms.DataGridViewTextBoxColumn BoardFaultPeakCol;
        private System.Windows.Forms.DataGridViewTextBoxColumn BoardFaultRMSCol;
        private System.Windows.Forms.GroupBox groupBoxDB;
        private System.Windows.Forms.Label labelErrRMS;
        private System.Windows.Forms.Label labelErrPeak;
        private System.Windows.Forms.Label labelErrInA;
        private ElectricalOMCommon.TextBoxEx textBoxRMS;
        private ElectricalOMCommon.TextBoxEx textBoxPeak;
        private ElectricalOMCommon.TextBoxEx textBoxInA;
        private System.Windows.Forms.Label labelRMS;
        private System.Windows.Forms.Label labelPeak;
        private System.Windows.Forms.Label labelInA;
    }
}
