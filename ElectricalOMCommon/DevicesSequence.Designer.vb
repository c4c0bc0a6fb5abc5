<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DevicesSequence
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DevicesSequence))
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnsIsc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnMin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnMax = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnStepDT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnSeq = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColumnSelect = New System.Windows.Forms.DataGridViewButtonColumn
        Me.TextBoxFault = New ElectricalOMCommon.TextBoxEx
        Me.Label2 = New System.Windows.Forms.Label
        Me.ButtonApplyAll = New System.Windows.Forms.Button
        Me.ButtonApplySelection = New System.Windows.Forms.Button
        Me.PanelUserDefined = New System.Windows.Forms.Panel
        Me.LabelVoltage = New System.Windows.Forms.Label
        Me.LabelNote = New System.Windows.Forms.Label
        Me.TextBoxGM = New ElectricalOMCommon.TextBoxEx
        Me.Label4 = New System.Windows.Forms.Label
        Me.LabelCircuit = New System.Windows.Forms.Label
        Me.TextBoxCircuit = New ElectricalOMCommon.TextBoxEx
        Me.LabelDelay = New System.Windows.Forms.Label
        Me.TextBoxDelay = New ElectricalOMCommon.TextBoxEx
        Me.ButtonPlay = New System.Windows.Forms.Button
        Me.ButtonStop = New System.Windows.Forms.Button
        Me.PanelPlayer = New System.Windows.Forms.Panel
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.PanelGrid = New System.Windows.Forms.Panel
        Me.SliderSteps = New ElectricalOMCommon.SequenceSlider
        Me.CheckAutoZoom = New System.Windows.Forms.CheckBox
        Me.LabelTransparency = New System.Windows.Forms.Label
        Me.ComboTransparency = New System.Windows.Forms.ComboBox
        Me.ButtonCompact = New System.Windows.Forms.Button
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelUserDefined.SuspendLayout()
        Me.PanelPlayer.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Fault to:"
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(88, 35)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(720, 23)
        Me.ComboBox1.TabIndex = 4
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column6, Me.Column1, Me.Column2, Me.Column8, Me.ColumnsIsc, Me.ColumnMin, Me.ColumnMax, Me.Column5, Me.ColumnStepDT, Me.ColumnSeq, Me.ColumnSelect})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 0)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView1.Size = New System.Drawing.Size(947, 324)
        Me.DataGridView1.TabIndex = 5
        '
        'Column6
        '
        Me.Column6.Frozen = True
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Visible = False
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column1.FillWeight = 87.98185!
        Me.Column1.Frozen = True
        Me.Column1.HeaderText = "Circuit"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 247
        '
        'Column2
        '
        Me.Column2.FillWeight = 87.98185!
        Me.Column2.HeaderText = "Device"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column8
        '
        Me.Column8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column8.HeaderText = "kV"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column8.Width = 50
        '
        'ColumnsIsc
        '
        Me.ColumnsIsc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnsIsc.DefaultCellStyle = DataGridViewCellStyle3
        Me.ColumnsIsc.FillWeight = 87.98185!
        Me.ColumnsIsc.HeaderText = "Isc@0.4kV (kA)"
        Me.ColumnsIsc.Name = "ColumnsIsc"
        Me.ColumnsIsc.ReadOnly = True
        Me.ColumnsIsc.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnsIsc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnsIsc.Width = 80
        '
        'ColumnMin
        '
        Me.ColumnMin.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnMin.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColumnMin.HeaderText = "Pickup Min (s)"
        Me.ColumnMin.Name = "ColumnMin"
        Me.ColumnMin.ReadOnly = True
        Me.ColumnMin.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnMin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnMin.Width = 65
        '
        'ColumnMax
        '
        Me.ColumnMax.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnMax.HeaderText = "Pickup Max (s)"
        Me.ColumnMax.Name = "ColumnMax"
        Me.ColumnMax.ReadOnly = True
        Me.ColumnMax.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnMax.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnMax.Width = 65
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column5.FillWeight = 136.05443!
        Me.Column5.HeaderText = "Grading Margin (s)"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column5.Width = 70
        '
        'ColumnStepDT
        '
        Me.ColumnStepDT.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnStepDT.DefaultCellStyle = DataGridViewCellStyle7
        Me.ColumnStepDT.HeaderText = "ΔT Between Devices (s)"
        Me.ColumnStepDT.Name = "ColumnStepDT"
        Me.ColumnStepDT.ReadOnly = True
        Me.ColumnStepDT.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnStepDT.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnStepDT.Width = 70
        '
        'ColumnSeq
        '
        Me.ColumnSeq.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColumnSeq.DefaultCellStyle = DataGridViewCellStyle6
        Me.ColumnSeq.HeaderText = "Operation Sequence"
        Me.ColumnSeq.Name = "ColumnSeq"
        Me.ColumnSeq.ReadOnly = True
        Me.ColumnSeq.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnSeq.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSeq.Width = 70
        '
        'ColumnSelect
        '
        Me.ColumnSelect.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ColumnSelect.HeaderText = "Select"
        Me.ColumnSelect.Name = "ColumnSelect"
        Me.ColumnSelect.ReadOnly = True
        Me.ColumnSelect.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColumnSelect.Visible = False
        Me.ColumnSelect.Width = 70
        '
        'TextBoxFault
        '
        Me.TextBoxFault.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxFault.Location = New System.Drawing.Point(88, 64)
        Me.TextBoxFault.Name = "TextBoxFault"
        Me.TextBoxFault.ReadOnly = True
        Me.TextBoxFault.Size = New System.Drawing.Size(49, 23)
        Me.TextBoxFault.TabIndex = 6
        Me.TextBoxFault.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 15)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Fault (kA):"
        '
        'ButtonApplyAll
        '
        Me.ButtonApplyAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonApplyAll.Location = New System.Drawing.Point(123, 3)
        Me.ButtonApplyAll.Name = "ButtonApplyAll"
        Me.ButtonApplyAll.Size = New System.Drawing.Size(89, 23)
        Me.ButtonApplyAll.TabIndex = 9
        Me.ButtonApplyAll.Text = "Apply to all"
        Me.ButtonApplyAll.UseVisualStyleBackColor = True
        '
        'ButtonApplySelection
        '
        Me.ButtonApplySelection.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonApplySelection.Location = New System.Drawing.Point(3, 3)
        Me.ButtonApplySelection.Name = "ButtonApplySelection"
        Me.ButtonApplySelection.Size = New System.Drawing.Size(114, 23)
        Me.ButtonApplySelection.TabIndex = 8
        Me.ButtonApplySelection.Text = "Apply to selection"
        Me.ButtonApplySelection.UseVisualStyleBackColor = True
        '
        'PanelUserDefined
        '
        Me.PanelUserDefined.Controls.Add(Me.ButtonApplySelection)
        Me.PanelUserDefined.Controls.Add(Me.ButtonApplyAll)
        Me.PanelUserDefined.Location = New System.Drawing.Point(148, 62)
        Me.PanelUserDefined.Name = "PanelUserDefined"
        Me.PanelUserDefined.Size = New System.Drawing.Size(221, 32)
        Me.PanelUserDefined.TabIndex = 10
        '
        'LabelVoltage
        '
        Me.LabelVoltage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelVoltage.Location = New System.Drawing.Point(734, 336)
        Me.LabelVoltage.Name = "LabelVoltage"
        Me.LabelVoltage.Size = New System.Drawing.Size(225, 15)
        Me.LabelVoltage.TabIndex = 10
        Me.LabelVoltage.Text = "Voltage:"
        Me.LabelVoltage.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelNote
        '
        Me.LabelNote.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelNote.AutoSize = True
        Me.LabelNote.Location = New System.Drawing.Point(15, 336)
        Me.LabelNote.Name = "LabelNote"
        Me.LabelNote.Size = New System.Drawing.Size(426, 15)
        Me.LabelNote.TabIndex = 11
        Me.LabelNote.Text = "* Pickup times less than 0.01s are calculated from the energy let-through curves"
        '
        'TextBoxGM
        '
        Me.TextBoxGM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxGM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxGM.Location = New System.Drawing.Point(860, 35)
        Me.TextBoxGM.Name = "TextBoxGM"
        Me.TextBoxGM.Size = New System.Drawing.Size(63, 23)
        Me.TextBoxGM.TabIndex = 12
        Me.TextBoxGM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(827, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(132, 15)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Min grading margin (s):"
        '
        'LabelCircuit
        '
        Me.LabelCircuit.AutoSize = True
        Me.LabelCircuit.Location = New System.Drawing.Point(15, 9)
        Me.LabelCircuit.Name = "LabelCircuit"
        Me.LabelCircuit.Size = New System.Drawing.Size(45, 15)
        Me.LabelCircuit.TabIndex = 14
        Me.LabelCircuit.Text = "Circuit:"
        '
        'TextBoxCircuit
        '
        Me.TextBoxCircuit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxCircuit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCircuit.Location = New System.Drawing.Point(88, 7)
        Me.TextBoxCircuit.Name = "TextBoxCircuit"
        Me.TextBoxCircuit.ReadOnly = True
        Me.TextBoxCircuit.Size = New System.Drawing.Size(720, 23)
        Me.TextBoxCircuit.TabIndex = 15
        '
        'LabelDelay
        '
        Me.LabelDelay.AutoSize = True
        Me.LabelDelay.Location = New System.Drawing.Point(158, 10)
        Me.LabelDelay.Name = "LabelDelay"
        Me.LabelDelay.Size = New System.Drawing.Size(58, 15)
        Me.LabelDelay.TabIndex = 2
        Me.LabelDelay.Text = "Delay (s):"
        '
        'TextBoxDelay
        '
        Me.TextBoxDelay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxDelay.Location = New System.Drawing.Point(218, 7)
        Me.TextBoxDelay.Name = "TextBoxDelay"
        Me.TextBoxDelay.Size = New System.Drawing.Size(40, 23)
        Me.TextBoxDelay.TabIndex = 3
        Me.TextBoxDelay.Text = "1.5"
        Me.TextBoxDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ButtonPlay
        '
        Me.ButtonPlay.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonPlay.Location = New System.Drawing.Point(6, 7)
        Me.ButtonPlay.Name = "ButtonPlay"
        Me.ButtonPlay.Size = New System.Drawing.Size(70, 23)
        Me.ButtonPlay.TabIndex = 0
        Me.ButtonPlay.Text = "▶ Play"
        Me.ButtonPlay.UseVisualStyleBackColor = True
        '
        'ButtonStop
        '
        Me.ButtonStop.Enabled = False
        Me.ButtonStop.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonStop.Location = New System.Drawing.Point(80, 7)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(70, 23)
        Me.ButtonStop.TabIndex = 1
        Me.ButtonStop.Text = "■ Stop"
        Me.ButtonStop.UseVisualStyleBackColor = True
        '
        'SliderSteps
        '
        Me.SliderSteps.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SliderSteps.Location = New System.Drawing.Point(356, 4)
        Me.SliderSteps.Name = "SliderSteps"
        Me.SliderSteps.Size = New System.Drawing.Size(359, 28)
        Me.SliderSteps.TabIndex = 4
        '
        'CheckAutoZoom
        '
        Me.CheckAutoZoom.AutoSize = True
        Me.CheckAutoZoom.Checked = True
        Me.CheckAutoZoom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckAutoZoom.Location = New System.Drawing.Point(266, 9)
        Me.CheckAutoZoom.Name = "CheckAutoZoom"
        Me.CheckAutoZoom.Size = New System.Drawing.Size(83, 19)
        Me.CheckAutoZoom.TabIndex = 8
        Me.CheckAutoZoom.Text = "Auto zoom"
        Me.CheckAutoZoom.UseVisualStyleBackColor = True
        '
        'LabelTransparency
        '
        Me.LabelTransparency.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTransparency.AutoSize = True
        Me.LabelTransparency.Location = New System.Drawing.Point(725, 10)
        Me.LabelTransparency.Name = "LabelTransparency"
        Me.LabelTransparency.Size = New System.Drawing.Size(78, 15)
        Me.LabelTransparency.TabIndex = 5
        Me.LabelTransparency.Text = "Transparency:"
        '
        'ComboTransparency
        '
        Me.ComboTransparency.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboTransparency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboTransparency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboTransparency.FormattingEnabled = True
        Me.ComboTransparency.Items.AddRange(New Object() {"0%", "25%", "50%", "75%"})
        Me.ComboTransparency.Location = New System.Drawing.Point(809, 7)
        Me.ComboTransparency.Name = "ComboTransparency"
        Me.ComboTransparency.Size = New System.Drawing.Size(60, 23)
        Me.ComboTransparency.TabIndex = 6
        '
        'ButtonCompact
        '
        Me.ButtonCompact.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCompact.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonCompact.Location = New System.Drawing.Point(875, 7)
        Me.ButtonCompact.Name = "ButtonCompact"
        Me.ButtonCompact.Size = New System.Drawing.Size(90, 23)
        Me.ButtonCompact.TabIndex = 7
        Me.ButtonCompact.Text = "▲ Compact"
        Me.ButtonCompact.UseVisualStyleBackColor = True
        '
        'PanelPlayer
        '
        Me.PanelPlayer.Controls.Add(Me.ButtonPlay)
        Me.PanelPlayer.Controls.Add(Me.ButtonStop)
        Me.PanelPlayer.Controls.Add(Me.LabelDelay)
        Me.PanelPlayer.Controls.Add(Me.TextBoxDelay)
        Me.PanelPlayer.Controls.Add(Me.CheckAutoZoom)
        Me.PanelPlayer.Controls.Add(Me.SliderSteps)
        Me.PanelPlayer.Controls.Add(Me.LabelTransparency)
        Me.PanelPlayer.Controls.Add(Me.ComboTransparency)
        Me.PanelPlayer.Controls.Add(Me.ButtonCompact)
        Me.PanelPlayer.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPlayer.Location = New System.Drawing.Point(0, 0)
        Me.PanelPlayer.Name = "PanelPlayer"
        Me.PanelPlayer.Size = New System.Drawing.Size(971, 36)
        Me.PanelPlayer.TabIndex = 0
        '
        'PanelMain
        '
        Me.PanelMain.Controls.Add(Me.TextBoxCircuit)
        Me.PanelMain.Controls.Add(Me.TextBoxFault)
        Me.PanelMain.Controls.Add(Me.LabelCircuit)
        Me.PanelMain.Controls.Add(Me.Label2)
        Me.PanelMain.Controls.Add(Me.TextBoxGM)
        Me.PanelMain.Controls.Add(Me.Label4)
        Me.PanelMain.Controls.Add(Me.ComboBox1)
        Me.PanelMain.Controls.Add(Me.Label1)
        Me.PanelMain.Controls.Add(Me.PanelUserDefined)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMain.Location = New System.Drawing.Point(0, 36)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(971, 94)
        Me.PanelMain.TabIndex = 1
        '
        'PanelGrid
        '
        Me.PanelGrid.Controls.Add(Me.LabelNote)
        Me.PanelGrid.Controls.Add(Me.LabelVoltage)
        Me.PanelGrid.Controls.Add(Me.DataGridView1)
        Me.PanelGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelGrid.Location = New System.Drawing.Point(0, 130)
        Me.PanelGrid.Name = "PanelGrid"
        Me.PanelGrid.Size = New System.Drawing.Size(971, 360)
        Me.PanelGrid.TabIndex = 2
        '
        'DevicesSequence
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(971, 490)
        Me.Controls.Add(Me.PanelGrid)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelPlayer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DevicesSequence"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Devices Sequence of Operation"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelUserDefined.ResumeLayout(False)
        Me.PanelPlayer.ResumeLayout(False)
        Me.PanelPlayer.PerformLayout()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.PanelGrid.ResumeLayout(False)
        Me.PanelGrid.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents TextBoxFault As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonApplyAll As System.Windows.Forms.Button
    Friend WithEvents ButtonApplySelection As System.Windows.Forms.Button
    Friend WithEvents PanelUserDefined As System.Windows.Forms.Panel
    Friend WithEvents LabelVoltage As System.Windows.Forms.Label
    Friend WithEvents LabelNote As System.Windows.Forms.Label
    Friend WithEvents TextBoxGM As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabelCircuit As System.Windows.Forms.Label
    Friend WithEvents TextBoxCircuit As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelDelay As System.Windows.Forms.Label
    Friend WithEvents TextBoxDelay As ElectricalOMCommon.TextBoxEx
    Friend WithEvents ButtonPlay As System.Windows.Forms.Button
    Friend WithEvents ButtonStop As System.Windows.Forms.Button
    Friend WithEvents PanelPlayer As System.Windows.Forms.Panel
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents PanelGrid As System.Windows.Forms.Panel
    Friend WithEvents SliderSteps As ElectricalOMCommon.SequenceSlider
    Friend WithEvents CheckAutoZoom As System.Windows.Forms.CheckBox
    Friend WithEvents LabelTransparency As System.Windows.Forms.Label
    Friend WithEvents ComboTransparency As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonCompact As System.Windows.Forms.Button
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnsIsc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnMin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnMax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnStepDT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSeq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSelect As System.Windows.Forms.DataGridViewButtonColumn
End Class
