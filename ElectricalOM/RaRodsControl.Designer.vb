<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RaRodsControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("", 0)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("", 1)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("", 2)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("", 3)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("", 4)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("", 5)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RaRodsControl))
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.lblDiameter = New System.Windows.Forms.Label()
        Me.lblLength = New System.Windows.Forms.Label()
        Me.lblSpacing = New System.Windows.Forms.Label()
        Me.lvRodsArrangement = New System.Windows.Forms.ListView()
        Me.imglRodsArrangement = New System.Windows.Forms.ImageList(Me.components)
        Me.lblArrangement = New System.Windows.Forms.Label()
        Me.nudLength = New System.Windows.Forms.NumericUpDown()
        Me.nudNumber = New System.Windows.Forms.NumericUpDown()
        Me.nudSpacing = New System.Windows.Forms.NumericUpDown()
        Me.nudDiameter = New System.Windows.Forms.NumericUpDown()
        Me.cbxEncased = New System.Windows.Forms.CheckBox()
        Me.nudRodsConcreteThickness = New System.Windows.Forms.NumericUpDown()
        Me.nudRodsBackfillResistivity = New System.Windows.Forms.NumericUpDown()
        Me.lblRodsConcreteThickness = New System.Windows.Forms.Label()
        Me.lblRodsBackfillResistivity = New System.Windows.Forms.Label()
        Me.cbxArrangement = New System.Windows.Forms.ComboBox()
        CType(Me.nudLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiameter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRodsConcreteThickness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRodsBackfillResistivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNumber
        '
        Me.lblNumber.AutoSize = True
        Me.lblNumber.Location = New System.Drawing.Point(27, 70)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(97, 15)
        Me.lblNumber.TabIndex = 0
        Me.lblNumber.Text = "Number of Rods:"
        '
        'lblDiameter
        '
        Me.lblDiameter.AutoSize = True
        Me.lblDiameter.Location = New System.Drawing.Point(42, 122)
        Me.lblDiameter.Name = "lblDiameter"
        Me.lblDiameter.Size = New System.Drawing.Size(80, 15)
        Me.lblDiameter.TabIndex = 1
        Me.lblDiameter.Text = "Diameter (m):"
        '
        'lblLength
        '
        Me.lblLength.AutoSize = True
        Me.lblLength.Location = New System.Drawing.Point(55, 93)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(69, 15)
        Me.lblLength.TabIndex = 2
        Me.lblLength.Text = "Length (m):"
        '
        'lblSpacing
        '
        Me.lblSpacing.AutoSize = True
        Me.lblSpacing.Location = New System.Drawing.Point(48, 151)
        Me.lblSpacing.Name = "lblSpacing"
        Me.lblSpacing.Size = New System.Drawing.Size(74, 15)
        Me.lblSpacing.TabIndex = 3
        Me.lblSpacing.Text = "Spacing (m):"
        '
        'lvRodsArrangement
        '
        Me.lvRodsArrangement.CheckBoxes = True
        Me.lvRodsArrangement.HideSelection = True
        ListViewItem1.StateImageIndex = 0
        ListViewItem2.StateImageIndex = 0
        ListViewItem3.StateImageIndex = 0
        ListViewItem4.StateImageIndex = 0
        ListViewItem5.StateImageIndex = 0
        ListViewItem6.StateImageIndex = 0
        Me.lvRodsArrangement.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6})
        Me.lvRodsArrangement.LabelWrap = False
        Me.lvRodsArrangement.LargeImageList = Me.imglRodsArrangement
        Me.lvRodsArrangement.Location = New System.Drawing.Point(238, 33)
        Me.lvRodsArrangement.MultiSelect = False
        Me.lvRodsArrangement.Name = "lvRodsArrangement"
        Me.lvRodsArrangement.ShowGroups = False
        Me.lvRodsArrangement.ShowItemToolTips = True
        Me.lvRodsArrangement.Size = New System.Drawing.Size(267, 305)
        Me.lvRodsArrangement.SmallImageList = Me.imglRodsArrangement
        Me.lvRodsArrangement.TabIndex = 13
        Me.lvRodsArrangement.UseCompatibleStateImageBehavior = False
        '
        'imglRodsArrangement
        '
        Me.imglRodsArrangement.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imglRodsArrangement.ImageStream = CType(resources.GetObject("imglRodsArrangement.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglRodsArrangement.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblArrangement
        '
        Me.lblArrangement.AutoSize = True
        Me.lblArrangement.Location = New System.Drawing.Point(238, 10)
        Me.lblArrangement.Name = "lblArrangement"
        Me.lblArrangement.Size = New System.Drawing.Size(77, 15)
        Me.lblArrangement.TabIndex = 14
        Me.lblArrangement.Text = "Arrangement"
        '
        'nudLength
        '
        Me.nudLength.DecimalPlaces = 3
        Me.nudLength.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudLength.Location = New System.Drawing.Point(130, 91)
        Me.nudLength.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.nudLength.Name = "nudLength"
        Me.nudLength.Size = New System.Drawing.Size(100, 23)
        Me.nudLength.TabIndex = 16
        Me.nudLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLength.Value = New Decimal(New Integer() {50, 0, 0, 131072})
        '
        'nudNumber
        '
        Me.nudNumber.Location = New System.Drawing.Point(130, 62)
        Me.nudNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumber.Name = "nudNumber"
        Me.nudNumber.Size = New System.Drawing.Size(100, 23)
        Me.nudNumber.TabIndex = 15
        Me.nudNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudSpacing
        '
        Me.nudSpacing.DecimalPlaces = 3
        Me.nudSpacing.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.nudSpacing.Location = New System.Drawing.Point(130, 149)
        Me.nudSpacing.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.nudSpacing.Name = "nudSpacing"
        Me.nudSpacing.Size = New System.Drawing.Size(100, 23)
        Me.nudSpacing.TabIndex = 18
        Me.nudSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSpacing.Value = New Decimal(New Integer() {10, 0, 0, 131072})
        '
        'nudDiameter
        '
        Me.nudDiameter.DecimalPlaces = 3
        Me.nudDiameter.Increment = New Decimal(New Integer() {5, 0, 0, 196608})
        Me.nudDiameter.Location = New System.Drawing.Point(130, 120)
        Me.nudDiameter.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.nudDiameter.Name = "nudDiameter"
        Me.nudDiameter.Size = New System.Drawing.Size(100, 23)
        Me.nudDiameter.TabIndex = 17
        Me.nudDiameter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDiameter.Value = New Decimal(New Integer() {10, 0, 0, 196608})
        '
        'cbxEncased
        '
        Me.cbxEncased.AutoSize = True
        Me.cbxEncased.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbxEncased.Location = New System.Drawing.Point(8, 38)
        Me.cbxEncased.Name = "cbxEncased"
        Me.cbxEncased.Size = New System.Drawing.Size(137, 19)
        Me.cbxEncased.TabIndex = 20
        Me.cbxEncased.Text = "Encased in concrete: "
        Me.cbxEncased.UseVisualStyleBackColor = True
        '
        'nudRodsConcreteThickness
        '
        Me.nudRodsConcreteThickness.DecimalPlaces = 3
        Me.nudRodsConcreteThickness.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudRodsConcreteThickness.Location = New System.Drawing.Point(130, 207)
        Me.nudRodsConcreteThickness.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.nudRodsConcreteThickness.Name = "nudRodsConcreteThickness"
        Me.nudRodsConcreteThickness.Size = New System.Drawing.Size(100, 23)
        Me.nudRodsConcreteThickness.TabIndex = 24
        Me.nudRodsConcreteThickness.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRodsConcreteThickness.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'nudRodsBackfillResistivity
        '
        Me.nudRodsBackfillResistivity.DecimalPlaces = 3
        Me.nudRodsBackfillResistivity.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudRodsBackfillResistivity.Location = New System.Drawing.Point(130, 178)
        Me.nudRodsBackfillResistivity.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.nudRodsBackfillResistivity.Name = "nudRodsBackfillResistivity"
        Me.nudRodsBackfillResistivity.Size = New System.Drawing.Size(100, 23)
        Me.nudRodsBackfillResistivity.TabIndex = 23
        Me.nudRodsBackfillResistivity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRodsBackfillResistivity.Value = New Decimal(New Integer() {1, 0, 0, 196608})
        '
        'lblRodsConcreteThickness
        '
        Me.lblRodsConcreteThickness.AutoSize = True
        Me.lblRodsConcreteThickness.Location = New System.Drawing.Point(14, 209)
        Me.lblRodsConcreteThickness.Name = "lblRodsConcreteThickness"
        Me.lblRodsConcreteThickness.Size = New System.Drawing.Size(110, 15)
        Me.lblRodsConcreteThickness.TabIndex = 22
        Me.lblRodsConcreteThickness.Text = "Concrete thickness:"
        '
        'lblRodsBackfillResistivity
        '
        Me.lblRodsBackfillResistivity.AutoSize = True
        Me.lblRodsBackfillResistivity.Location = New System.Drawing.Point(22, 180)
        Me.lblRodsBackfillResistivity.Name = "lblRodsBackfillResistivity"
        Me.lblRodsBackfillResistivity.Size = New System.Drawing.Size(100, 15)
        Me.lblRodsBackfillResistivity.TabIndex = 21
        Me.lblRodsBackfillResistivity.Text = "Backfill resistivity:"
        '
        'cbxArrangement
        '
        Me.cbxArrangement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxArrangement.FormattingEnabled = True
        Me.cbxArrangement.Location = New System.Drawing.Point(321, 7)
        Me.cbxArrangement.Name = "cbxArrangement"
        Me.cbxArrangement.Size = New System.Drawing.Size(184, 23)
        Me.cbxArrangement.TabIndex = 25
        '
        'RaRodsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.cbxArrangement)
        Me.Controls.Add(Me.nudRodsConcreteThickness)
        Me.Controls.Add(Me.nudRodsBackfillResistivity)
        Me.Controls.Add(Me.lblRodsConcreteThickness)
        Me.Controls.Add(Me.lblRodsBackfillResistivity)
        Me.Controls.Add(Me.cbxEncased)
        Me.Controls.Add(Me.nudSpacing)
        Me.Controls.Add(Me.nudDiameter)
        Me.Controls.Add(Me.nudLength)
        Me.Controls.Add(Me.nudNumber)
        Me.Controls.Add(Me.lblArrangement)
        Me.Controls.Add(Me.lvRodsArrangement)
        Me.Controls.Add(Me.lblSpacing)
        Me.Controls.Add(Me.lblLength)
        Me.Controls.Add(Me.lblDiameter)
        Me.Controls.Add(Me.lblNumber)
        Me.Name = "RaRodsControl"
        Me.Size = New System.Drawing.Size(511, 349)
        CType(Me.nudLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiameter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRodsConcreteThickness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRodsBackfillResistivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblNumber As Label
    Friend WithEvents lblDiameter As Label
    Friend WithEvents lblLength As Label
    Friend WithEvents lblSpacing As Label
    Friend WithEvents lvRodsArrangement As ListView
    Friend WithEvents imglRodsArrangement As ImageList
    Friend WithEvents lblArrangement As Label
    Friend WithEvents nudLength As NumericUpDown
    Friend WithEvents nudNumber As NumericUpDown
    Friend WithEvents nudSpacing As NumericUpDown
    Friend WithEvents nudDiameter As NumericUpDown
    Friend WithEvents cbxEncased As CheckBox
    Friend WithEvents nudRodsConcreteThickness As NumericUpDown
    Friend WithEvents nudRodsBackfillResistivity As NumericUpDown
    Friend WithEvents lblRodsConcreteThickness As Label
    Friend WithEvents lblRodsBackfillResistivity As Label
    Friend WithEvents cbxArrangement As ComboBox
End Class
