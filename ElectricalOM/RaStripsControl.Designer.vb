<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RaStripsControl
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
        components = New System.ComponentModel.Container()
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("", 0)
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("", 1)
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("", 2)
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("", 3)
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("", 4)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RaStripsControl))
        lblNumber = New System.Windows.Forms.Label()
        lblDepth = New System.Windows.Forms.Label()
        lblLength = New System.Windows.Forms.Label()
        lblWidth = New System.Windows.Forms.Label()
        lblSpacing = New System.Windows.Forms.Label()
        cbxType = New System.Windows.Forms.ComboBox()
        txtType = New System.Windows.Forms.Label()
        lvStripsArrangement = New System.Windows.Forms.ListView()
        imglStripsArrangement = New System.Windows.Forms.ImageList(components)
        nudSpacing = New System.Windows.Forms.NumericUpDown()
        nudWidth = New System.Windows.Forms.NumericUpDown()
        nudDepth = New System.Windows.Forms.NumericUpDown()
        nudLength = New System.Windows.Forms.NumericUpDown()
        nudNumber = New System.Windows.Forms.NumericUpDown()
        cbxArrangement = New System.Windows.Forms.ComboBox()
        lblArrangement = New System.Windows.Forms.Label()
        CType(nudSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(nudDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(nudLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(nudNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' lblNumber
        ' 
        lblNumber.AutoSize = True
        lblNumber.Location = New System.Drawing.Point(54, 63)
        lblNumber.Name = "lblNumber"
        lblNumber.Size = New System.Drawing.Size(97, 15)
        lblNumber.TabIndex = 0
        lblNumber.Text = "Number of Runs:"
        ' 
        ' lblDepth
        ' 
        lblDepth.AutoSize = True
        lblDepth.Location = New System.Drawing.Point(69, 121)
        lblDepth.Name = "lblDepth"
        lblDepth.Size = New System.Drawing.Size(82, 15)
        lblDepth.TabIndex = 1
        lblDepth.Text = "Depth [h] (m):"
        ' 
        ' lblLength
        ' 
        lblLength.AutoSize = True
        lblLength.Location = New System.Drawing.Point(82, 92)
        lblLength.Name = "lblLength"
        lblLength.Size = New System.Drawing.Size(69, 15)
        lblLength.TabIndex = 2
        lblLength.Text = "Length (m):"
        ' 
        ' lblWidth
        ' 
        lblWidth.AutoSize = True
        lblWidth.Location = New System.Drawing.Point(4, 148)
        lblWidth.Name = "lblWidth"
        lblWidth.Size = New System.Drawing.Size(147, 15)
        lblWidth.TabIndex = 3
        lblWidth.Text = "Width or Diameter [d] (m):"
        ' 
        ' lblSpacing
        ' 
        lblSpacing.AutoSize = True
        lblSpacing.Location = New System.Drawing.Point(77, 179)
        lblSpacing.Name = "lblSpacing"
        lblSpacing.Size = New System.Drawing.Size(74, 15)
        lblSpacing.TabIndex = 8
        lblSpacing.Text = "Spacing (m):"
        ' 
        ' cbxType
        ' 
        cbxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cbxType.FormattingEnabled = True
        cbxType.Location = New System.Drawing.Point(157, 32)
        cbxType.Name = "cbxType"
        cbxType.Size = New System.Drawing.Size(100, 23)
        cbxType.TabIndex = 10
        ' 
        ' txtType
        ' 
        txtType.AutoSize = True
        txtType.Location = New System.Drawing.Point(59, 35)
        txtType.Name = "txtType"
        txtType.Size = New System.Drawing.Size(95, 15)
        txtType.TabIndex = 11
        txtType.Text = "Conductor Type:"
        ' 
        ' lvStripsArrangement
        ' 
        lvStripsArrangement.CheckBoxes = True
        lvStripsArrangement.HideSelection = True
        ListViewItem13.StateImageIndex = 0
        ListViewItem13.ToolTipText = "test"
        ListViewItem14.StateImageIndex = 0
        ListViewItem15.StateImageIndex = 0
        ListViewItem16.StateImageIndex = 0
        ListViewItem17.StateImageIndex = 0
        lvStripsArrangement.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem13, ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17})
        lvStripsArrangement.LabelWrap = False
        lvStripsArrangement.LargeImageList = imglStripsArrangement
        lvStripsArrangement.Location = New System.Drawing.Point(263, 32)
        lvStripsArrangement.MultiSelect = False
        lvStripsArrangement.Name = "lvStripsArrangement"
        lvStripsArrangement.ShowGroups = False
        lvStripsArrangement.ShowItemToolTips = True
        lvStripsArrangement.Size = New System.Drawing.Size(311, 358)
        lvStripsArrangement.SmallImageList = imglStripsArrangement
        lvStripsArrangement.TabIndex = 14
        lvStripsArrangement.UseCompatibleStateImageBehavior = False
        ' 
        ' imglStripsArrangement
        ' 
        imglStripsArrangement.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        imglStripsArrangement.ImageStream = CType(resources.GetObject("imglStripsArrangement.ImageStream"), System.Windows.Forms.ImageListStreamer)
        imglStripsArrangement.TransparentColor = System.Drawing.Color.Transparent
        ' 
        ' nudSpacing
        ' 
        nudSpacing.DecimalPlaces = 3
        nudSpacing.Increment = New System.Decimal(New Integer() {5, 0, 0, 131072})
        nudSpacing.Location = New System.Drawing.Point(157, 177)
        nudSpacing.Minimum = New System.Decimal(New Integer() {1, 0, 0, 196608})
        nudSpacing.Name = "nudSpacing"
        nudSpacing.Size = New System.Drawing.Size(100, 23)
        nudSpacing.TabIndex = 24
        nudSpacing.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        nudSpacing.UseWaitCursor = False
        nudSpacing.Value = New System.Decimal(New Integer() {1, 0, 0, 65536})
        ' 
        ' nudWidth
        ' 
        nudWidth.DecimalPlaces = 3
        nudWidth.Increment = New System.Decimal(New Integer() {5, 0, 0, 196608})
        nudWidth.Location = New System.Drawing.Point(157, 148)
        nudWidth.Minimum = New System.Decimal(New Integer() {1, 0, 0, 131072})
        nudWidth.Name = "nudWidth"
        nudWidth.Size = New System.Drawing.Size(100, 23)
        nudWidth.TabIndex = 23
        nudWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        nudWidth.Value = New System.Decimal(New Integer() {1, 0, 0, 131072})
        ' 
        ' nudDepth
        ' 
        nudDepth.DecimalPlaces = 3
        nudDepth.Increment = New System.Decimal(New Integer() {5, 0, 0, 131072})
        nudDepth.Location = New System.Drawing.Point(157, 119)
        nudDepth.Minimum = New System.Decimal(New Integer() {1, 0, 0, 196608})
        nudDepth.Name = "nudDepth"
        nudDepth.Size = New System.Drawing.Size(100, 23)
        nudDepth.TabIndex = 22
        nudDepth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        nudDepth.Value = New System.Decimal(New Integer() {1, 0, 0, 65536})
        ' 
        ' nudLength
        ' 
        nudLength.DecimalPlaces = 3
        nudLength.Maximum = Decimal.MaxValue
        nudLength.Increment = New System.Decimal(New Integer() {1, 0, 0, 65536})
        nudLength.Location = New System.Drawing.Point(157, 90)
        nudLength.Minimum = New System.Decimal(New Integer() {1, 0, 0, 196608})
        nudLength.Name = "nudLength"
        nudLength.Size = New System.Drawing.Size(100, 23)
        nudLength.TabIndex = 21
        nudLength.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        nudLength.Value = New System.Decimal(New Integer() {5, 0, 0, 65536})
        ' 
        ' nudNumber
        ' 
        nudNumber.Location = New System.Drawing.Point(157, 61)
        nudNumber.Minimum = New System.Decimal(New Integer() {1, 0, 0, 0})
        nudNumber.Name = "nudNumber"
        nudNumber.Size = New System.Drawing.Size(100, 23)
        nudNumber.TabIndex = 20
        nudNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        nudNumber.Value = New System.Decimal(New Integer() {1, 0, 0, 0})
        ' 
        ' cbxArrangement
        ' 
        cbxArrangement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cbxArrangement.FormattingEnabled = True
        cbxArrangement.Location = New System.Drawing.Point(346, 6)
        cbxArrangement.Name = "cbxArrangement"
        cbxArrangement.Size = New System.Drawing.Size(228, 23)
        cbxArrangement.TabIndex = 27
        ' 
        ' lblArrangement
        ' 
        lblArrangement.AutoSize = True
        lblArrangement.Location = New System.Drawing.Point(263, 9)
        lblArrangement.Name = "lblArrangement"
        lblArrangement.Size = New System.Drawing.Size(77, 15)
        lblArrangement.TabIndex = 26
        lblArrangement.Text = "Arrangement"
        ' 
        ' RaStripsControl
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(7F, 15F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        AutoScroll = True
        Controls.Add(cbxArrangement)
        Controls.Add(lblArrangement)
        Controls.Add(nudSpacing)
        Controls.Add(nudWidth)
        Controls.Add(nudDepth)
        Controls.Add(nudLength)
        Controls.Add(nudNumber)
        Controls.Add(lvStripsArrangement)
        Controls.Add(txtType)
        Controls.Add(cbxType)
        Controls.Add(lblSpacing)
        Controls.Add(lblWidth)
        Controls.Add(lblLength)
        Controls.Add(lblDepth)
        Controls.Add(lblNumber)
        Name = "RaStripsControl"
        Size = New System.Drawing.Size(583, 394)
        CType(nudSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(nudDepth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(nudLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(nudNumber, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents lblNumber As Label
    Friend WithEvents lblDepth As Label
    Friend WithEvents lblLength As Label
    Friend WithEvents lblWidth As Label
    Friend WithEvents lblSpacing As Label
    Friend WithEvents cbxType As ComboBox
    Friend WithEvents txtType As Label
    Friend WithEvents lvStripsArrangement As ListView
    Friend WithEvents imglStripsArrangement As ImageList
    Friend WithEvents nudSpacing As NumericUpDown
    Friend WithEvents nudWidth As NumericUpDown
    Friend WithEvents nudDepth As NumericUpDown
    Friend WithEvents nudLength As NumericUpDown
    Friend WithEvents nudNumber As NumericUpDown
    Friend WithEvents cbxArrangement As ComboBox
    Friend WithEvents lblArrangement As Label
End Class
