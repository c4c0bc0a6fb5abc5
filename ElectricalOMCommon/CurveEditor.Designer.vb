<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CurveEditor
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CurveEditor))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.GroupBoxLog = New System.Windows.Forms.GroupBox()
        Me.GroupBoxImageSettings = New System.Windows.Forms.GroupBox()
        Me.NumericUpDownImageScaleY = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownImageScaleX = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxStepValueY = New System.Windows.Forms.TextBox()
        Me.TextBoxStepValueX = New System.Windows.Forms.TextBox()
        Me.CheckBoxNonLog = New System.Windows.Forms.CheckBox()
        Me.CheckBoxInMultiple = New System.Windows.Forms.CheckBox()
        Me.CheckBoxHideChart = New System.Windows.Forms.CheckBox()
        Me.CheckBoxHideImage = New System.Windows.Forms.CheckBox()
        Me.GroupBoxLogChartMixMax = New System.Windows.Forms.GroupBox()
        Me.TextBoxMultiplierX = New System.Windows.Forms.TextBox()
        Me.TextBoxMultiplierY = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxMaxY = New System.Windows.Forms.TextBox()
        Me.TextBoxMinX = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxMinY = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxMaxX = New System.Windows.Forms.TextBox()
        Me.ButtonRemoveLogChart = New System.Windows.Forms.Button()
        Me.ButtonRemoveImage = New System.Windows.Forms.Button()
        Me.ButtonAddImage = New System.Windows.Forms.Button()
        Me.ButtonDrawChart = New System.Windows.Forms.Button()
        Me.ButtonRemovePointMax = New System.Windows.Forms.Button()
        Me.ButtonAddPointMax = New System.Windows.Forms.Button()
        Me.ButtonInsertMax = New System.Windows.Forms.Button()
        Me.DataGridViewMaxCurve = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonRemvePointMin = New System.Windows.Forms.Button()
        Me.ButtonAddPointMin = New System.Windows.Forms.Button()
        Me.ButtonInsertMin = New System.Windows.Forms.Button()
        Me.DataGridViewMinCurve = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BaseControl = New MiviTro.Professional.Control.MiviTroBaseControl()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonOK = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonSaveAs = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonBackRoundColor = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonCursorColor = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonLogChartColor = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonZoomAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonOrtho = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonOBsectSnaps = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonUndoLastPoint = New System.Windows.Forms.ToolStripButton()
        Me.TextBoxStepValue = New System.Windows.Forms.TextBox()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GroupBoxLog.SuspendLayout()
        Me.GroupBoxImageSettings.SuspendLayout()
        CType(Me.NumericUpDownImageScaleY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownImageScaleX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxLogChartMixMax.SuspendLayout()
        CType(Me.DataGridViewMaxCurve, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewMinCurve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1008, 700)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1008, 729)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.BaseControl)
        Me.SplitContainer1.Size = New System.Drawing.Size(1008, 700)
        Me.SplitContainer1.SplitterDistance = 344
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.GroupBoxLog)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ButtonRemovePointMax)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ButtonAddPointMax)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ButtonInsertMax)
        Me.SplitContainer2.Panel1.Controls.Add(Me.DataGridViewMaxCurve)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.ButtonRemvePointMin)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ButtonAddPointMin)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ButtonInsertMin)
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridViewMinCurve)
        Me.SplitContainer2.Size = New System.Drawing.Size(344, 700)
        Me.SplitContainer2.SplitterDistance = 475
        Me.SplitContainer2.TabIndex = 0
        '
        'GroupBoxLog
        '
        Me.GroupBoxLog.Controls.Add(Me.GroupBoxImageSettings)
        Me.GroupBoxLog.Controls.Add(Me.Label8)
        Me.GroupBoxLog.Controls.Add(Me.Label7)
        Me.GroupBoxLog.Controls.Add(Me.TextBoxStepValueY)
        Me.GroupBoxLog.Controls.Add(Me.TextBoxStepValueX)
        Me.GroupBoxLog.Controls.Add(Me.CheckBoxNonLog)
        Me.GroupBoxLog.Controls.Add(Me.CheckBoxInMultiple)
        Me.GroupBoxLog.Controls.Add(Me.CheckBoxHideChart)
        Me.GroupBoxLog.Controls.Add(Me.CheckBoxHideImage)
        Me.GroupBoxLog.Controls.Add(Me.GroupBoxLogChartMixMax)
        Me.GroupBoxLog.Controls.Add(Me.ButtonRemoveLogChart)
        Me.GroupBoxLog.Controls.Add(Me.ButtonRemoveImage)
        Me.GroupBoxLog.Controls.Add(Me.ButtonAddImage)
        Me.GroupBoxLog.Controls.Add(Me.ButtonDrawChart)
        Me.GroupBoxLog.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxLog.Name = "GroupBoxLog"
        Me.GroupBoxLog.Size = New System.Drawing.Size(334, 255)
        Me.GroupBoxLog.TabIndex = 4
        Me.GroupBoxLog.TabStop = False
        Me.GroupBoxLog.Text = "Logarithic chart"
        '
        'GroupBoxImageSettings
        '
        Me.GroupBoxImageSettings.Controls.Add(Me.NumericUpDownImageScaleY)
        Me.GroupBoxImageSettings.Controls.Add(Me.NumericUpDownImageScaleX)
        Me.GroupBoxImageSettings.Controls.Add(Me.Label10)
        Me.GroupBoxImageSettings.Controls.Add(Me.Label9)
        Me.GroupBoxImageSettings.Enabled = False
        Me.GroupBoxImageSettings.Location = New System.Drawing.Point(14, 44)
        Me.GroupBoxImageSettings.Name = "GroupBoxImageSettings"
        Me.GroupBoxImageSettings.Size = New System.Drawing.Size(301, 37)
        Me.GroupBoxImageSettings.TabIndex = 15
        Me.GroupBoxImageSettings.TabStop = False
        Me.GroupBoxImageSettings.Text = "Image settings"
        '
        'NumericUpDownImageScaleY
        '
        Me.NumericUpDownImageScaleY.DecimalPlaces = 2
        Me.NumericUpDownImageScaleY.Location = New System.Drawing.Point(241, 12)
        Me.NumericUpDownImageScaleY.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownImageScaleY.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownImageScaleY.Name = "NumericUpDownImageScaleY"
        Me.NumericUpDownImageScaleY.Size = New System.Drawing.Size(54, 20)
        Me.NumericUpDownImageScaleY.TabIndex = 3
        Me.NumericUpDownImageScaleY.Value = New Decimal(New Integer() {1, 0, 0, 196608})
        '
        'NumericUpDownImageScaleX
        '
        Me.NumericUpDownImageScaleX.DecimalPlaces = 2
        Me.NumericUpDownImageScaleX.Location = New System.Drawing.Point(125, 12)
        Me.NumericUpDownImageScaleX.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownImageScaleX.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.NumericUpDownImageScaleX.Name = "NumericUpDownImageScaleX"
        Me.NumericUpDownImageScaleX.Size = New System.Drawing.Size(54, 20)
        Me.NumericUpDownImageScaleX.TabIndex = 2
        Me.NumericUpDownImageScaleX.Value = New Decimal(New Integer() {1, 0, 0, 196608})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(197, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "ScaleY"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(79, 14)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "ScaleX"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(172, 234)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "StepY"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(81, 234)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(36, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "StepX"
        '
        'TextBoxStepValueY
        '
        Me.TextBoxStepValueY.Location = New System.Drawing.Point(210, 231)
        Me.TextBoxStepValueY.Name = "TextBoxStepValueY"
        Me.TextBoxStepValueY.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxStepValueY.TabIndex = 12
        Me.TextBoxStepValueY.Text = "1000"
        '
        'TextBoxStepValueX
        '
        Me.TextBoxStepValueX.Location = New System.Drawing.Point(121, 231)
        Me.TextBoxStepValueX.Name = "TextBoxStepValueX"
        Me.TextBoxStepValueX.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxStepValueX.TabIndex = 11
        Me.TextBoxStepValueX.Text = "1000"
        '
        'CheckBoxNonLog
        '
        Me.CheckBoxNonLog.AutoSize = True
        Me.CheckBoxNonLog.Location = New System.Drawing.Point(9, 233)
        Me.CheckBoxNonLog.Name = "CheckBoxNonLog"
        Me.CheckBoxNonLog.Size = New System.Drawing.Size(66, 17)
        Me.CheckBoxNonLog.TabIndex = 10
        Me.CheckBoxNonLog.Text = "Non log "
        Me.CheckBoxNonLog.UseVisualStyleBackColor = True
        '
        'CheckBoxInMultiple
        '
        Me.CheckBoxInMultiple.AutoSize = True
        Me.CheckBoxInMultiple.Location = New System.Drawing.Point(9, 209)
        Me.CheckBoxInMultiple.Name = "CheckBoxInMultiple"
        Me.CheckBoxInMultiple.Size = New System.Drawing.Size(195, 17)
        Me.CheckBoxInMultiple.TabIndex = 9
        Me.CheckBoxInMultiple.Text = "X Axis Multiple of Rating Current (In)"
        Me.CheckBoxInMultiple.UseVisualStyleBackColor = True
        '
        'CheckBoxHideChart
        '
        Me.CheckBoxHideChart.AutoSize = True
        Me.CheckBoxHideChart.Location = New System.Drawing.Point(248, 92)
        Me.CheckBoxHideChart.Name = "CheckBoxHideChart"
        Me.CheckBoxHideChart.Size = New System.Drawing.Size(76, 17)
        Me.CheckBoxHideChart.TabIndex = 8
        Me.CheckBoxHideChart.Text = "Hide Chart"
        Me.CheckBoxHideChart.UseVisualStyleBackColor = True
        '
        'CheckBoxHideImage
        '
        Me.CheckBoxHideImage.AutoSize = True
        Me.CheckBoxHideImage.Location = New System.Drawing.Point(248, 23)
        Me.CheckBoxHideImage.Name = "CheckBoxHideImage"
        Me.CheckBoxHideImage.Size = New System.Drawing.Size(80, 17)
        Me.CheckBoxHideImage.TabIndex = 7
        Me.CheckBoxHideImage.Text = "Hide Image"
        Me.CheckBoxHideImage.UseVisualStyleBackColor = True
        '
        'GroupBoxLogChartMixMax
        '
        Me.GroupBoxLogChartMixMax.Controls.Add(Me.TextBoxMultiplierX)
        Me.GroupBoxLogChartMixMax.Controls.Add(Me.TextBoxMultiplierY)
        Me.GroupBoxLogChartMixMax.Controls.Add(Me.Label6)
        Me.GroupBoxLogChartMixMax.Controls.Add(Me.Label5)
        Me.GroupBoxLogChartMixMax.Controls.Add(Me.TextBoxMaxY)
        Me.GroupBoxLogChartMixMax.Controls.Add(Me.TextBoxMinX)
        Me.GroupBoxLogChartMixMax.Controls.Add(Me.Label3)
        Me.GroupBoxLogChartMixMax.Controls.Add(Me.Label1)
        Me.GroupBoxLogChartMixMax.Controls.Add(Me.TextBoxMinY)
        Me.GroupBoxLogChartMixMax.Controls.Add(Me.Label2)
        Me.GroupBoxLogChartMixMax.Controls.Add(Me.Label4)
        Me.GroupBoxLogChartMixMax.Controls.Add(Me.TextBoxMaxX)
        Me.GroupBoxLogChartMixMax.Location = New System.Drawing.Point(9, 120)
        Me.GroupBoxLogChartMixMax.Name = "GroupBoxLogChartMixMax"
        Me.GroupBoxLogChartMixMax.Size = New System.Drawing.Size(306, 79)
        Me.GroupBoxLogChartMixMax.TabIndex = 6
        Me.GroupBoxLogChartMixMax.TabStop = False
        Me.GroupBoxLogChartMixMax.Text = "Log Chart Settings"
        Me.GroupBoxLogChartMixMax.Visible = False
        '
        'TextBoxMultiplierX
        '
        Me.TextBoxMultiplierX.Location = New System.Drawing.Point(245, 21)
        Me.TextBoxMultiplierX.Name = "TextBoxMultiplierX"
        Me.TextBoxMultiplierX.Size = New System.Drawing.Size(41, 20)
        Me.TextBoxMultiplierX.TabIndex = 10
        Me.TextBoxMultiplierX.Text = "1"
        '
        'TextBoxMultiplierY
        '
        Me.TextBoxMultiplierY.Location = New System.Drawing.Point(245, 45)
        Me.TextBoxMultiplierY.Name = "TextBoxMultiplierY"
        Me.TextBoxMultiplierY.Size = New System.Drawing.Size(41, 20)
        Me.TextBoxMultiplierY.TabIndex = 11
        Me.TextBoxMultiplierY.Text = "1"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(231, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(12, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "x"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(231, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(12, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "x"
        '
        'TextBoxMaxY
        '
        Me.TextBoxMaxY.Location = New System.Drawing.Point(154, 45)
        Me.TextBoxMaxY.Name = "TextBoxMaxY"
        Me.TextBoxMaxY.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxMaxY.TabIndex = 7
        Me.TextBoxMaxY.Text = "10000"
        '
        'TextBoxMinX
        '
        Me.TextBoxMinX.Location = New System.Drawing.Point(54, 21)
        Me.TextBoxMinX.Name = "TextBoxMinX"
        Me.TextBoxMinX.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxMinX.TabIndex = 1
        Me.TextBoxMinX.Text = "1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(117, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Max Y"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Min X"
        '
        'TextBoxMinY
        '
        Me.TextBoxMinY.Location = New System.Drawing.Point(54, 45)
        Me.TextBoxMinY.Name = "TextBoxMinY"
        Me.TextBoxMinY.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxMinY.TabIndex = 5
        Me.TextBoxMinY.Text = "0.01"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(117, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Max X"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Min Y"
        '
        'TextBoxMaxX
        '
        Me.TextBoxMaxX.Location = New System.Drawing.Point(154, 21)
        Me.TextBoxMaxX.Name = "TextBoxMaxX"
        Me.TextBoxMaxX.Size = New System.Drawing.Size(59, 20)
        Me.TextBoxMaxX.TabIndex = 3
        Me.TextBoxMaxX.Text = "100"
        '
        'ButtonRemoveLogChart
        '
        Me.ButtonRemoveLogChart.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonRemoveLogChart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ButtonRemoveLogChart.Location = New System.Drawing.Point(118, 86)
        Me.ButtonRemoveLogChart.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonRemoveLogChart.Name = "ButtonRemoveLogChart"
        Me.ButtonRemoveLogChart.Size = New System.Drawing.Size(119, 25)
        Me.ButtonRemoveLogChart.TabIndex = 5
        Me.ButtonRemoveLogChart.Text = "Remove Log Chart"
        Me.ButtonRemoveLogChart.UseVisualStyleBackColor = False
        '
        'ButtonRemoveImage
        '
        Me.ButtonRemoveImage.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonRemoveImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ButtonRemoveImage.Location = New System.Drawing.Point(118, 17)
        Me.ButtonRemoveImage.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonRemoveImage.Name = "ButtonRemoveImage"
        Me.ButtonRemoveImage.Size = New System.Drawing.Size(119, 25)
        Me.ButtonRemoveImage.TabIndex = 4
        Me.ButtonRemoveImage.Text = "Remove Image"
        Me.ButtonRemoveImage.UseVisualStyleBackColor = False
        '
        'ButtonAddImage
        '
        Me.ButtonAddImage.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonAddImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ButtonAddImage.Location = New System.Drawing.Point(11, 17)
        Me.ButtonAddImage.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonAddImage.Name = "ButtonAddImage"
        Me.ButtonAddImage.Size = New System.Drawing.Size(100, 25)
        Me.ButtonAddImage.TabIndex = 3
        Me.ButtonAddImage.Text = "Insert Image"
        Me.ButtonAddImage.UseVisualStyleBackColor = False
        '
        'ButtonDrawChart
        '
        Me.ButtonDrawChart.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonDrawChart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ButtonDrawChart.Location = New System.Drawing.Point(11, 86)
        Me.ButtonDrawChart.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonDrawChart.Name = "ButtonDrawChart"
        Me.ButtonDrawChart.Size = New System.Drawing.Size(100, 25)
        Me.ButtonDrawChart.TabIndex = 2
        Me.ButtonDrawChart.Text = "Draw Log Chart"
        Me.ButtonDrawChart.UseVisualStyleBackColor = False
        '
        'ButtonRemovePointMax
        '
        Me.ButtonRemovePointMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ButtonRemovePointMax.Location = New System.Drawing.Point(200, 263)
        Me.ButtonRemovePointMax.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonRemovePointMax.Name = "ButtonRemovePointMax"
        Me.ButtonRemovePointMax.Size = New System.Drawing.Size(95, 25)
        Me.ButtonRemovePointMax.TabIndex = 3
        Me.ButtonRemovePointMax.Text = "Remove point"
        Me.ButtonRemovePointMax.UseVisualStyleBackColor = True
        '
        'ButtonAddPointMax
        '
        Me.ButtonAddPointMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ButtonAddPointMax.Location = New System.Drawing.Point(101, 263)
        Me.ButtonAddPointMax.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonAddPointMax.Name = "ButtonAddPointMax"
        Me.ButtonAddPointMax.Size = New System.Drawing.Size(95, 25)
        Me.ButtonAddPointMax.TabIndex = 2
        Me.ButtonAddPointMax.Text = "Add point"
        Me.ButtonAddPointMax.UseVisualStyleBackColor = True
        '
        'ButtonInsertMax
        '
        Me.ButtonInsertMax.BackColor = System.Drawing.Color.Lime
        Me.ButtonInsertMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ButtonInsertMax.Location = New System.Drawing.Point(2, 263)
        Me.ButtonInsertMax.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonInsertMax.Name = "ButtonInsertMax"
        Me.ButtonInsertMax.Size = New System.Drawing.Size(95, 25)
        Me.ButtonInsertMax.TabIndex = 1
        Me.ButtonInsertMax.Text = "Draw curve"
        Me.ButtonInsertMax.UseVisualStyleBackColor = False
        '
        'DataGridViewMaxCurve
        '
        Me.DataGridViewMaxCurve.AllowUserToAddRows = False
        Me.DataGridViewMaxCurve.AllowUserToDeleteRows = False
        Me.DataGridViewMaxCurve.AllowUserToResizeColumns = False
        Me.DataGridViewMaxCurve.AllowUserToResizeRows = False
        Me.DataGridViewMaxCurve.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridViewMaxCurve.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewMaxCurve.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewMaxCurve.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewMaxCurve.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.DataGridViewMaxCurve.Location = New System.Drawing.Point(0, 294)
        Me.DataGridViewMaxCurve.MultiSelect = False
        Me.DataGridViewMaxCurve.Name = "DataGridViewMaxCurve"
        Me.DataGridViewMaxCurve.RowHeadersVisible = False
        Me.DataGridViewMaxCurve.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewMaxCurve.Size = New System.Drawing.Size(337, 179)
        Me.DataGridViewMaxCurve.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.HeaderText = "Max I (A)"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        Me.Column2.HeaderText = "t (s)"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ButtonRemvePointMin
        '
        Me.ButtonRemvePointMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ButtonRemvePointMin.Location = New System.Drawing.Point(200, 12)
        Me.ButtonRemvePointMin.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonRemvePointMin.Name = "ButtonRemvePointMin"
        Me.ButtonRemvePointMin.Size = New System.Drawing.Size(95, 25)
        Me.ButtonRemvePointMin.TabIndex = 6
        Me.ButtonRemvePointMin.Text = "Remove point"
        Me.ButtonRemvePointMin.UseVisualStyleBackColor = True
        '
        'ButtonAddPointMin
        '
        Me.ButtonAddPointMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ButtonAddPointMin.Location = New System.Drawing.Point(101, 12)
        Me.ButtonAddPointMin.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonAddPointMin.Name = "ButtonAddPointMin"
        Me.ButtonAddPointMin.Size = New System.Drawing.Size(95, 25)
        Me.ButtonAddPointMin.TabIndex = 5
        Me.ButtonAddPointMin.Text = "Add point"
        Me.ButtonAddPointMin.UseVisualStyleBackColor = True
        '
        'ButtonInsertMin
        '
        Me.ButtonInsertMin.BackColor = System.Drawing.Color.Fuchsia
        Me.ButtonInsertMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.ButtonInsertMin.Location = New System.Drawing.Point(2, 12)
        Me.ButtonInsertMin.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonInsertMin.Name = "ButtonInsertMin"
        Me.ButtonInsertMin.Size = New System.Drawing.Size(95, 25)
        Me.ButtonInsertMin.TabIndex = 4
        Me.ButtonInsertMin.Text = "Draw curve"
        Me.ButtonInsertMin.UseVisualStyleBackColor = False
        '
        'DataGridViewMinCurve
        '
        Me.DataGridViewMinCurve.AllowUserToAddRows = False
        Me.DataGridViewMinCurve.AllowUserToDeleteRows = False
        Me.DataGridViewMinCurve.AllowUserToResizeColumns = False
        Me.DataGridViewMinCurve.AllowUserToResizeRows = False
        Me.DataGridViewMinCurve.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridViewMinCurve.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewMinCurve.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewMinCurve.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewMinCurve.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.DataGridViewMinCurve.Location = New System.Drawing.Point(0, 42)
        Me.DataGridViewMinCurve.MultiSelect = False
        Me.DataGridViewMinCurve.Name = "DataGridViewMinCurve"
        Me.DataGridViewMinCurve.RowHeadersVisible = False
        Me.DataGridViewMinCurve.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewMinCurve.Size = New System.Drawing.Size(337, 176)
        Me.DataGridViewMinCurve.TabIndex = 1
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Min I (A)"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "t (s)"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'BaseControl
        '
        Me.BaseControl.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.BaseControl.AllowDrop = True
        Me.BaseControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.BaseControl.DisableVdrawDxf = False
        Me.BaseControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BaseControl.EnableAutoGripOn = True
        Me.BaseControl.Location = New System.Drawing.Point(0, 0)
        Me.BaseControl.Name = "BaseControl"
        Me.BaseControl.Size = New System.Drawing.Size(660, 700)
        Me.BaseControl.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonOK, Me.ToolStripSeparator7, Me.ToolStripButtonOpen, Me.ToolStripSeparator6, Me.ToolStripButtonSaveAs, Me.ToolStripButtonSave, Me.ToolStripSeparator1, Me.ToolStripButtonBackRoundColor, Me.ToolStripButtonCursorColor, Me.ToolStripButtonLogChartColor, Me.ToolStripSeparator5, Me.ToolStripButtonZoomAll, Me.ToolStripSeparator4, Me.ToolStripButtonOrtho, Me.ToolStripSeparator2, Me.ToolStripButtonOBsectSnaps, Me.ToolStripSeparator3, Me.ToolStripButtonUndoLastPoint})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(993, 29)
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripButtonOK
        '
        Me.ToolStripButtonOK.Image = My.Resources.Resources.edit2_small
        Me.ToolStripButtonOK.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOK.Name = "ToolStripButtonOK"
        Me.ToolStripButtonOK.Size = New System.Drawing.Size(94, 26)
        Me.ToolStripButtonOK.Text = "Insert Curve"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButtonOpen
        '
        Me.ToolStripButtonOpen.Image = My.Resources.Resources.open_small
        Me.ToolStripButtonOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOpen.Name = "ToolStripButtonOpen"
        Me.ToolStripButtonOpen.Size = New System.Drawing.Size(60, 26)
        Me.ToolStripButtonOpen.Text = "Open"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButtonSaveAs
        '
        Me.ToolStripButtonSaveAs.Image = My.Resources.Resources.save_small
        Me.ToolStripButtonSaveAs.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSaveAs.Name = "ToolStripButtonSaveAs"
        Me.ToolStripButtonSaveAs.Size = New System.Drawing.Size(80, 26)
        Me.ToolStripButtonSaveAs.Text = "Save As..."
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.Image = My.Resources.Resources.save_small
        Me.ToolStripButtonSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        Me.ToolStripButtonSave.Size = New System.Drawing.Size(55, 26)
        Me.ToolStripButtonSave.Text = "Save"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButtonBackRoundColor
        '
        Me.ToolStripButtonBackRoundColor.Image = My.Resources.Resources.settings2_small
        Me.ToolStripButtonBackRoundColor.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonBackRoundColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonBackRoundColor.Name = "ToolStripButtonBackRoundColor"
        Me.ToolStripButtonBackRoundColor.Size = New System.Drawing.Size(120, 26)
        Me.ToolStripButtonBackRoundColor.Text = "Backround Color"
        '
        'ToolStripButtonCursorColor
        '
        Me.ToolStripButtonCursorColor.Image = My.Resources.Resources.config16
        Me.ToolStripButtonCursorColor.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonCursorColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCursorColor.Name = "ToolStripButtonCursorColor"
        Me.ToolStripButtonCursorColor.Size = New System.Drawing.Size(94, 26)
        Me.ToolStripButtonCursorColor.Text = "Cursor Color"
        '
        'ToolStripButtonLogChartColor
        '
        Me.ToolStripButtonLogChartColor.Image = My.Resources.Resources.curve
        Me.ToolStripButtonLogChartColor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonLogChartColor.Name = "ToolStripButtonLogChartColor"
        Me.ToolStripButtonLogChartColor.Size = New System.Drawing.Size(111, 26)
        Me.ToolStripButtonLogChartColor.Text = "Log Chart Color"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButtonZoomAll
        '
        Me.ToolStripButtonZoomAll.Image = My.Resources.Resources.ZoomAll
        Me.ToolStripButtonZoomAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonZoomAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonZoomAll.Name = "ToolStripButtonZoomAll"
        Me.ToolStripButtonZoomAll.Size = New System.Drawing.Size(82, 26)
        Me.ToolStripButtonZoomAll.Text = "Zoom All"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButtonOrtho
        '
        Me.ToolStripButtonOrtho.CheckOnClick = True
        Me.ToolStripButtonOrtho.Image = CType(resources.GetObject("ToolStripButtonOrtho.Image"), System.Drawing.Image)
        Me.ToolStripButtonOrtho.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOrtho.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOrtho.Name = "ToolStripButtonOrtho"
        Me.ToolStripButtonOrtho.Size = New System.Drawing.Size(64, 26)
        Me.ToolStripButtonOrtho.Text = "Ortho"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButtonOBsectSnaps
        '
        Me.ToolStripButtonOBsectSnaps.CheckOnClick = True
        Me.ToolStripButtonOBsectSnaps.Image = My.Resources.Resources.inter_point
        Me.ToolStripButtonOBsectSnaps.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonOBsectSnaps.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOBsectSnaps.Name = "ToolStripButtonOBsectSnaps"
        Me.ToolStripButtonOBsectSnaps.Size = New System.Drawing.Size(73, 26)
        Me.ToolStripButtonOBsectSnaps.Text = "OSnaps"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 29)
        '
        'ToolStripButtonUndoLastPoint
        '
        Me.ToolStripButtonUndoLastPoint.Image = My.Resources.Resources.undo_small
        Me.ToolStripButtonUndoLastPoint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonUndoLastPoint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonUndoLastPoint.Name = "ToolStripButtonUndoLastPoint"
        Me.ToolStripButtonUndoLastPoint.Size = New System.Drawing.Size(115, 26)
        Me.ToolStripButtonUndoLastPoint.Text = "Undo Last Point"
        '
        'TextBoxStepValue
        '
        Me.TextBoxStepValue.Location = New System.Drawing.Point(210, 199)
        Me.TextBoxStepValue.Name = "TextBoxStepValue"
        Me.TextBoxStepValue.Size = New System.Drawing.Size(42, 20)
        Me.TextBoxStepValue.TabIndex = 12
        Me.TextBoxStepValue.Text = "1000"
        '
        'CurveEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CurveEditor"
        Me.Text = "CurveEditor"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.GroupBoxLog.ResumeLayout(False)
        Me.GroupBoxLog.PerformLayout()
        Me.GroupBoxImageSettings.ResumeLayout(False)
        Me.GroupBoxImageSettings.PerformLayout()
        CType(Me.NumericUpDownImageScaleY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownImageScaleX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxLogChartMixMax.ResumeLayout(False)
        Me.GroupBoxLogChartMixMax.PerformLayout()
        CType(Me.DataGridViewMaxCurve, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewMinCurve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents DataGridViewMaxCurve As DataGridView
    Friend WithEvents DataGridViewMinCurve As DataGridView
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonSave As ToolStripButton
    Friend WithEvents BaseControl As MiviTro.Professional.Control.MiviTroBaseControl
    Friend WithEvents ButtonAddPointMax As Button
    Friend WithEvents ButtonInsertMax As Button
    Friend WithEvents ButtonRemovePointMax As Button
    Friend WithEvents ButtonRemvePointMin As Button
    Friend WithEvents ButtonAddPointMin As Button
    Friend WithEvents ButtonInsertMin As Button
    Friend WithEvents ToolStripButtonOpen As ToolStripButton
    Friend WithEvents ToolStripButtonOK As ToolStripButton
    Friend WithEvents GroupBoxLog As GroupBox
    Friend WithEvents ButtonAddImage As Button
    Friend WithEvents ButtonDrawChart As Button
    Friend WithEvents TextBoxMaxY As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxMinY As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxMaxX As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxMinX As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ButtonRemoveImage As Button
    Friend WithEvents GroupBoxLogChartMixMax As GroupBox
    Friend WithEvents ButtonRemoveLogChart As Button
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButtonOrtho As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButtonOBsectSnaps As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButtonUndoLastPoint As ToolStripButton
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents TextBoxMultiplierX As TextBox
    Friend WithEvents TextBoxMultiplierY As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents ToolStripButtonZoomAll As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripButtonCursorColor As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripButtonBackRoundColor As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripButtonSaveAs As ToolStripButton
    Friend WithEvents CheckBoxHideChart As CheckBox
    Friend WithEvents CheckBoxHideImage As CheckBox
    Friend WithEvents CheckBoxInMultiple As CheckBox
    Friend WithEvents ToolStripButtonLogChartColor As ToolStripButton
    Friend WithEvents CheckBoxNonLog As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBoxStepValueY As TextBox
    Friend WithEvents TextBoxStepValueX As TextBox
    Friend WithEvents TextBoxStepValue As TextBox
    Friend WithEvents GroupBoxImageSettings As GroupBox
    Friend WithEvents NumericUpDownImageScaleY As NumericUpDown
    Friend WithEvents NumericUpDownImageScaleX As NumericUpDown
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
End Class
