<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsumptionProfileTemplates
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsumptionProfileTemplates))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddCategoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddLoadDensityTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClipCopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClipPasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TextBoxName = New ElectricalOMCommon.TextBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.NumericUpDownHours = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.GroupBoxMonths = New System.Windows.Forms.GroupBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.NumericUpDownMonth12 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.NumericUpDownMonth11 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.NumericUpDownMonth10 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.NumericUpDownMonth9 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.NumericUpDownMonth8 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.NumericUpDownMonth7 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.NumericUpDownMonth6 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.NumericUpDownMonth5 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.NumericUpDownMonth4 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.NumericUpDownMonth3 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.NumericUpDownMonth2 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.NumericUpDownMonth1 = New ElectricalOM.NumericUpDownNoScroll()
        Me.GroupBoxWeeks = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.NumericUpDownWeek7 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NumericUpDownWeek6 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NumericUpDownWeek5 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.NumericUpDownWeek4 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDownWeek3 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericUpDownWeek2 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDownWeek1 = New ElectricalOM.NumericUpDownNoScroll()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonAddCatogory = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonAddDensity = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonCopy = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonCCOPY = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonClipPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonDelete = New System.Windows.Forms.ToolStripButton()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.NumericUpDownHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxMonths.SuspendLayout()
        CType(Me.NumericUpDownMonth12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMonth11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMonth10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMonth9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMonth8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMonth7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMonth6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMonth5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMonth4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMonth3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMonth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMonth1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxWeeks.SuspendLayout()
        CType(Me.NumericUpDownWeek7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownWeek6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownWeek5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownWeek4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownWeek3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownWeek2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownWeek1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 528)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddCategoryToolStripMenuItem, Me.AddLoadDensityTypeToolStripMenuItem, Me.ToolStripSeparator1, Me.CopyToolStripMenuItem, Me.ToolStripSeparator2, Me.ClipCopyToolStripMenuItem, Me.ClipPasteToolStripMenuItem, Me.ToolStripSeparator7, Me.DeleteToolStripMenuItem, Me.ToolStripSeparator9, Me.CancelToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(180, 182)
        '
        'AddCategoryToolStripMenuItem
        '
        Me.AddCategoryToolStripMenuItem.Image = CType(resources.GetObject("AddCategoryToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddCategoryToolStripMenuItem.Name = "AddCategoryToolStripMenuItem"
        Me.AddCategoryToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.AddCategoryToolStripMenuItem.Text = "Add category folder"
        '
        'AddLoadDensityTypeToolStripMenuItem
        '
        Me.AddLoadDensityTypeToolStripMenuItem.Image = CType(resources.GetObject("AddLoadDensityTypeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddLoadDensityTypeToolStripMenuItem.Name = "AddLoadDensityTypeToolStripMenuItem"
        Me.AddLoadDensityTypeToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.AddLoadDensityTypeToolStripMenuItem.Text = "Add profile"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(176, 6)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.CopyToolStripMenuItem.Text = "Clone"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(176, 6)
        '
        'ClipCopyToolStripMenuItem
        '
        Me.ClipCopyToolStripMenuItem.Image = CType(resources.GetObject("ClipCopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClipCopyToolStripMenuItem.Name = "ClipCopyToolStripMenuItem"
        Me.ClipCopyToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ClipCopyToolStripMenuItem.Text = "Clip copy"
        '
        'ClipPasteToolStripMenuItem
        '
        Me.ClipPasteToolStripMenuItem.Image = CType(resources.GetObject("ClipPasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClipPasteToolStripMenuItem.Name = "ClipPasteToolStripMenuItem"
        Me.ClipPasteToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ClipPasteToolStripMenuItem.Text = "Clip paste"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(176, 6)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(176, 6)
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TextBoxName)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(373, 37)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(406, 457)
        Me.Panel1.TabIndex = 2
        '
        'TextBoxName
        '
        Me.TextBoxName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxName.Location = New System.Drawing.Point(79, 17)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(306, 22)
        Me.TextBoxName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.NumericUpDownHours)
        Me.Panel2.Controls.Add(Me.Label41)
        Me.Panel2.Controls.Add(Me.GroupBoxMonths)
        Me.Panel2.Controls.Add(Me.GroupBoxWeeks)
        Me.Panel2.Location = New System.Drawing.Point(9, 53)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(389, 399)
        Me.Panel2.TabIndex = 15
        '
        'NumericUpDownHours
        '
        Me.NumericUpDownHours.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownHours.DecimalPlaces = 2
        Me.NumericUpDownHours.Location = New System.Drawing.Point(242, 16)
        Me.NumericUpDownHours.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.NumericUpDownHours.Name = "NumericUpDownHours"
        Me.NumericUpDownHours.Size = New System.Drawing.Size(61, 22)
        Me.NumericUpDownHours.TabIndex = 2
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(110, 18)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(114, 13)
        Me.Label41.TabIndex = 2
        Me.Label41.Text = "Hours of use per day"
        '
        'GroupBoxMonths
        '
        Me.GroupBoxMonths.Controls.Add(Me.Label39)
        Me.GroupBoxMonths.Controls.Add(Me.Label40)
        Me.GroupBoxMonths.Controls.Add(Me.NumericUpDownMonth12)
        Me.GroupBoxMonths.Controls.Add(Me.Label37)
        Me.GroupBoxMonths.Controls.Add(Me.Label38)
        Me.GroupBoxMonths.Controls.Add(Me.NumericUpDownMonth11)
        Me.GroupBoxMonths.Controls.Add(Me.Label35)
        Me.GroupBoxMonths.Controls.Add(Me.Label36)
        Me.GroupBoxMonths.Controls.Add(Me.NumericUpDownMonth10)
        Me.GroupBoxMonths.Controls.Add(Me.Label33)
        Me.GroupBoxMonths.Controls.Add(Me.Label34)
        Me.GroupBoxMonths.Controls.Add(Me.NumericUpDownMonth9)
        Me.GroupBoxMonths.Controls.Add(Me.Label31)
        Me.GroupBoxMonths.Controls.Add(Me.Label32)
        Me.GroupBoxMonths.Controls.Add(Me.NumericUpDownMonth8)
        Me.GroupBoxMonths.Controls.Add(Me.Label17)
        Me.GroupBoxMonths.Controls.Add(Me.Label18)
        Me.GroupBoxMonths.Controls.Add(Me.Label19)
        Me.GroupBoxMonths.Controls.Add(Me.Label20)
        Me.GroupBoxMonths.Controls.Add(Me.Label21)
        Me.GroupBoxMonths.Controls.Add(Me.Label22)
        Me.GroupBoxMonths.Controls.Add(Me.Label23)
        Me.GroupBoxMonths.Controls.Add(Me.Label24)
        Me.GroupBoxMonths.Controls.Add(Me.NumericUpDownMonth7)
        Me.GroupBoxMonths.Controls.Add(Me.Label25)
        Me.GroupBoxMonths.Controls.Add(Me.NumericUpDownMonth6)
        Me.GroupBoxMonths.Controls.Add(Me.Label26)
        Me.GroupBoxMonths.Controls.Add(Me.NumericUpDownMonth5)
        Me.GroupBoxMonths.Controls.Add(Me.Label27)
        Me.GroupBoxMonths.Controls.Add(Me.NumericUpDownMonth4)
        Me.GroupBoxMonths.Controls.Add(Me.Label28)
        Me.GroupBoxMonths.Controls.Add(Me.NumericUpDownMonth3)
        Me.GroupBoxMonths.Controls.Add(Me.Label29)
        Me.GroupBoxMonths.Controls.Add(Me.NumericUpDownMonth2)
        Me.GroupBoxMonths.Controls.Add(Me.Label30)
        Me.GroupBoxMonths.Controls.Add(Me.NumericUpDownMonth1)
        Me.GroupBoxMonths.Location = New System.Drawing.Point(236, 56)
        Me.GroupBoxMonths.Name = "GroupBoxMonths"
        Me.GroupBoxMonths.Size = New System.Drawing.Size(121, 335)
        Me.GroupBoxMonths.TabIndex = 4
        Me.GroupBoxMonths.TabStop = False
        Me.GroupBoxMonths.Text = "Months"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(91, 306)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(16, 13)
        Me.Label39.TabIndex = 35
        Me.Label39.Text = "%"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(6, 306)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(26, 13)
        Me.Label40.TabIndex = 34
        Me.Label40.Text = "Dec"
        '
        'NumericUpDownMonth12
        '
        Me.NumericUpDownMonth12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownMonth12.Location = New System.Drawing.Point(40, 304)
        Me.NumericUpDownMonth12.Name = "NumericUpDownMonth12"
        Me.NumericUpDownMonth12.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownMonth12.TabIndex = 33
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(91, 280)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(16, 13)
        Me.Label37.TabIndex = 32
        Me.Label37.Text = "%"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(6, 280)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(27, 13)
        Me.Label38.TabIndex = 31
        Me.Label38.Text = "Nov"
        '
        'NumericUpDownMonth11
        '
        Me.NumericUpDownMonth11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownMonth11.Location = New System.Drawing.Point(40, 278)
        Me.NumericUpDownMonth11.Name = "NumericUpDownMonth11"
        Me.NumericUpDownMonth11.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownMonth11.TabIndex = 30
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(91, 254)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(16, 13)
        Me.Label35.TabIndex = 29
        Me.Label35.Text = "%"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(6, 254)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(25, 13)
        Me.Label36.TabIndex = 28
        Me.Label36.Text = "Oct"
        '
        'NumericUpDownMonth10
        '
        Me.NumericUpDownMonth10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownMonth10.Location = New System.Drawing.Point(40, 252)
        Me.NumericUpDownMonth10.Name = "NumericUpDownMonth10"
        Me.NumericUpDownMonth10.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownMonth10.TabIndex = 27
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(91, 228)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(16, 13)
        Me.Label33.TabIndex = 26
        Me.Label33.Text = "%"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 228)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(26, 13)
        Me.Label34.TabIndex = 25
        Me.Label34.Text = "Sep"
        '
        'NumericUpDownMonth9
        '
        Me.NumericUpDownMonth9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownMonth9.Location = New System.Drawing.Point(40, 226)
        Me.NumericUpDownMonth9.Name = "NumericUpDownMonth9"
        Me.NumericUpDownMonth9.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownMonth9.TabIndex = 24
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(91, 202)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(16, 13)
        Me.Label31.TabIndex = 23
        Me.Label31.Text = "%"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(6, 202)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(28, 13)
        Me.Label32.TabIndex = 22
        Me.Label32.Text = "Aug"
        '
        'NumericUpDownMonth8
        '
        Me.NumericUpDownMonth8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownMonth8.Location = New System.Drawing.Point(40, 200)
        Me.NumericUpDownMonth8.Name = "NumericUpDownMonth8"
        Me.NumericUpDownMonth8.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownMonth8.TabIndex = 21
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(91, 176)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 13)
        Me.Label17.TabIndex = 20
        Me.Label17.Text = "%"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(91, 150)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(16, 13)
        Me.Label18.TabIndex = 19
        Me.Label18.Text = "%"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(91, 124)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(16, 13)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "%"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(91, 98)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(16, 13)
        Me.Label20.TabIndex = 17
        Me.Label20.Text = "%"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(91, 72)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(16, 13)
        Me.Label21.TabIndex = 16
        Me.Label21.Text = "%"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(91, 46)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(16, 13)
        Me.Label22.TabIndex = 15
        Me.Label22.Text = "%"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(91, 20)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(16, 13)
        Me.Label23.TabIndex = 14
        Me.Label23.Text = "%"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 176)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(21, 13)
        Me.Label24.TabIndex = 13
        Me.Label24.Text = "Jul"
        '
        'NumericUpDownMonth7
        '
        Me.NumericUpDownMonth7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownMonth7.Location = New System.Drawing.Point(40, 174)
        Me.NumericUpDownMonth7.Name = "NumericUpDownMonth7"
        Me.NumericUpDownMonth7.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownMonth7.TabIndex = 12
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 150)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(25, 13)
        Me.Label25.TabIndex = 11
        Me.Label25.Text = "Jun"
        '
        'NumericUpDownMonth6
        '
        Me.NumericUpDownMonth6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownMonth6.Location = New System.Drawing.Point(40, 148)
        Me.NumericUpDownMonth6.Name = "NumericUpDownMonth6"
        Me.NumericUpDownMonth6.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownMonth6.TabIndex = 10
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 124)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(28, 13)
        Me.Label26.TabIndex = 9
        Me.Label26.Text = "May"
        '
        'NumericUpDownMonth5
        '
        Me.NumericUpDownMonth5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownMonth5.Location = New System.Drawing.Point(40, 122)
        Me.NumericUpDownMonth5.Name = "NumericUpDownMonth5"
        Me.NumericUpDownMonth5.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownMonth5.TabIndex = 8
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 98)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(25, 13)
        Me.Label27.TabIndex = 7
        Me.Label27.Text = "Apr"
        '
        'NumericUpDownMonth4
        '
        Me.NumericUpDownMonth4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownMonth4.Location = New System.Drawing.Point(40, 96)
        Me.NumericUpDownMonth4.Name = "NumericUpDownMonth4"
        Me.NumericUpDownMonth4.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownMonth4.TabIndex = 6
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 72)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(27, 13)
        Me.Label28.TabIndex = 5
        Me.Label28.Text = "Mar"
        '
        'NumericUpDownMonth3
        '
        Me.NumericUpDownMonth3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownMonth3.Location = New System.Drawing.Point(40, 70)
        Me.NumericUpDownMonth3.Name = "NumericUpDownMonth3"
        Me.NumericUpDownMonth3.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownMonth3.TabIndex = 4
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 46)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(26, 13)
        Me.Label29.TabIndex = 3
        Me.Label29.Text = "Feb"
        '
        'NumericUpDownMonth2
        '
        Me.NumericUpDownMonth2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownMonth2.Location = New System.Drawing.Point(40, 44)
        Me.NumericUpDownMonth2.Name = "NumericUpDownMonth2"
        Me.NumericUpDownMonth2.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownMonth2.TabIndex = 2
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(6, 20)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(24, 13)
        Me.Label30.TabIndex = 1
        Me.Label30.Text = "Jan"
        '
        'NumericUpDownMonth1
        '
        Me.NumericUpDownMonth1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownMonth1.Location = New System.Drawing.Point(40, 18)
        Me.NumericUpDownMonth1.Name = "NumericUpDownMonth1"
        Me.NumericUpDownMonth1.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownMonth1.TabIndex = 0
        '
        'GroupBoxWeeks
        '
        Me.GroupBoxWeeks.Controls.Add(Me.Label16)
        Me.GroupBoxWeeks.Controls.Add(Me.Label15)
        Me.GroupBoxWeeks.Controls.Add(Me.Label14)
        Me.GroupBoxWeeks.Controls.Add(Me.Label13)
        Me.GroupBoxWeeks.Controls.Add(Me.Label12)
        Me.GroupBoxWeeks.Controls.Add(Me.Label11)
        Me.GroupBoxWeeks.Controls.Add(Me.Label10)
        Me.GroupBoxWeeks.Controls.Add(Me.Label8)
        Me.GroupBoxWeeks.Controls.Add(Me.NumericUpDownWeek7)
        Me.GroupBoxWeeks.Controls.Add(Me.Label7)
        Me.GroupBoxWeeks.Controls.Add(Me.NumericUpDownWeek6)
        Me.GroupBoxWeeks.Controls.Add(Me.Label6)
        Me.GroupBoxWeeks.Controls.Add(Me.NumericUpDownWeek5)
        Me.GroupBoxWeeks.Controls.Add(Me.Label5)
        Me.GroupBoxWeeks.Controls.Add(Me.NumericUpDownWeek4)
        Me.GroupBoxWeeks.Controls.Add(Me.Label4)
        Me.GroupBoxWeeks.Controls.Add(Me.NumericUpDownWeek3)
        Me.GroupBoxWeeks.Controls.Add(Me.Label3)
        Me.GroupBoxWeeks.Controls.Add(Me.NumericUpDownWeek2)
        Me.GroupBoxWeeks.Controls.Add(Me.Label2)
        Me.GroupBoxWeeks.Controls.Add(Me.NumericUpDownWeek1)
        Me.GroupBoxWeeks.Location = New System.Drawing.Point(70, 55)
        Me.GroupBoxWeeks.Name = "GroupBoxWeeks"
        Me.GroupBoxWeeks.Size = New System.Drawing.Size(121, 208)
        Me.GroupBoxWeeks.TabIndex = 3
        Me.GroupBoxWeeks.TabStop = False
        Me.GroupBoxWeeks.Text = "Weeks"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(91, 176)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(16, 13)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "%"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(91, 150)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 13)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "%"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(91, 124)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(16, 13)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "%"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(91, 98)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 13)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "%"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(91, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "%"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(91, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(16, 13)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "%"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(91, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "%"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 176)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Sun"
        '
        'NumericUpDownWeek7
        '
        Me.NumericUpDownWeek7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownWeek7.Location = New System.Drawing.Point(40, 174)
        Me.NumericUpDownWeek7.Name = "NumericUpDownWeek7"
        Me.NumericUpDownWeek7.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownWeek7.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 150)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Sat"
        '
        'NumericUpDownWeek6
        '
        Me.NumericUpDownWeek6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownWeek6.Location = New System.Drawing.Point(40, 148)
        Me.NumericUpDownWeek6.Name = "NumericUpDownWeek6"
        Me.NumericUpDownWeek6.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownWeek6.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Fri"
        '
        'NumericUpDownWeek5
        '
        Me.NumericUpDownWeek5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownWeek5.Location = New System.Drawing.Point(40, 122)
        Me.NumericUpDownWeek5.Name = "NumericUpDownWeek5"
        Me.NumericUpDownWeek5.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownWeek5.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Thu"
        '
        'NumericUpDownWeek4
        '
        Me.NumericUpDownWeek4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownWeek4.Location = New System.Drawing.Point(40, 96)
        Me.NumericUpDownWeek4.Name = "NumericUpDownWeek4"
        Me.NumericUpDownWeek4.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownWeek4.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Wed"
        '
        'NumericUpDownWeek3
        '
        Me.NumericUpDownWeek3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownWeek3.Location = New System.Drawing.Point(40, 70)
        Me.NumericUpDownWeek3.Name = "NumericUpDownWeek3"
        Me.NumericUpDownWeek3.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownWeek3.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Tue"
        '
        'NumericUpDownWeek2
        '
        Me.NumericUpDownWeek2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownWeek2.Location = New System.Drawing.Point(40, 44)
        Me.NumericUpDownWeek2.Name = "NumericUpDownWeek2"
        Me.NumericUpDownWeek2.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownWeek2.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Mon"
        '
        'NumericUpDownWeek1
        '
        Me.NumericUpDownWeek1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownWeek1.Location = New System.Drawing.Point(40, 18)
        Me.NumericUpDownWeek1.Name = "NumericUpDownWeek1"
        Me.NumericUpDownWeek1.Size = New System.Drawing.Size(45, 22)
        Me.NumericUpDownWeek1.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(7, 509)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(772, 2)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = " "
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonSave, Me.ToolStripSeparator3, Me.ToolStripButtonAddCatogory, Me.ToolStripSeparator4, Me.ToolStripButtonAddDensity, Me.ToolStripSeparator5, Me.ToolStripButtonCopy, Me.ToolStripSeparator6, Me.ToolStripButtonCCOPY, Me.ToolStripButtonClipPaste, Me.ToolStripSeparator8, Me.ToolStripButtonDelete})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 16
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.Image = CType(resources.GetObject("ToolStripButtonSave.Image"), System.Drawing.Image)
        Me.ToolStripButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        Me.ToolStripButtonSave.Size = New System.Drawing.Size(51, 22)
        Me.ToolStripButtonSave.Text = "Save"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonAddCatogory
        '
        Me.ToolStripButtonAddCatogory.Image = CType(resources.GetObject("ToolStripButtonAddCatogory.Image"), System.Drawing.Image)
        Me.ToolStripButtonAddCatogory.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAddCatogory.Name = "ToolStripButtonAddCatogory"
        Me.ToolStripButtonAddCatogory.Size = New System.Drawing.Size(98, 22)
        Me.ToolStripButtonAddCatogory.Text = "Add category"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonAddDensity
        '
        Me.ToolStripButtonAddDensity.Image = CType(resources.GetObject("ToolStripButtonAddDensity.Image"), System.Drawing.Image)
        Me.ToolStripButtonAddDensity.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAddDensity.Name = "ToolStripButtonAddDensity"
        Me.ToolStripButtonAddDensity.Size = New System.Drawing.Size(86, 22)
        Me.ToolStripButtonAddDensity.Text = "Add profile"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonCopy
        '
        Me.ToolStripButtonCopy.Image = CType(resources.GetObject("ToolStripButtonCopy.Image"), System.Drawing.Image)
        Me.ToolStripButtonCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCopy.Name = "ToolStripButtonCopy"
        Me.ToolStripButtonCopy.Size = New System.Drawing.Size(58, 22)
        Me.ToolStripButtonCopy.Text = "Clone"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonCCOPY
        '
        Me.ToolStripButtonCCOPY.Image = CType(resources.GetObject("ToolStripButtonCCOPY.Image"), System.Drawing.Image)
        Me.ToolStripButtonCCOPY.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCCOPY.Name = "ToolStripButtonCCOPY"
        Me.ToolStripButtonCCOPY.Size = New System.Drawing.Size(77, 22)
        Me.ToolStripButtonCCOPY.Text = "Clip copy"
        '
        'ToolStripButtonClipPaste
        '
        Me.ToolStripButtonClipPaste.Image = CType(resources.GetObject("ToolStripButtonClipPaste.Image"), System.Drawing.Image)
        Me.ToolStripButtonClipPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClipPaste.Name = "ToolStripButtonClipPaste"
        Me.ToolStripButtonClipPaste.Size = New System.Drawing.Size(79, 22)
        Me.ToolStripButtonClipPaste.Text = "Clip Paste"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonDelete
        '
        Me.ToolStripButtonDelete.Image = CType(resources.GetObject("ToolStripButtonDelete.Image"), System.Drawing.Image)
        Me.ToolStripButtonDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDelete.Name = "ToolStripButtonDelete"
        Me.ToolStripButtonDelete.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripButtonDelete.Text = "Delete"
        '
        'TreeView1
        '
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeView1.HideSelection = False
        Me.TreeView1.HotTracking = True
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(7, 37)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(360, 457)
        Me.TreeView1.TabIndex = 17
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Location = New System.Drawing.Point(432, 528)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(106, 23)
        Me.Button1.TabIndex = 18
        Me.Button1.Text = "Export..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.Location = New System.Drawing.Point(550, 528)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 23)
        Me.Button2.TabIndex = 19
        Me.Button2.Text = "Import..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.Location = New System.Drawing.Point(659, 528)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(118, 23)
        Me.Button3.TabIndex = 20
        Me.Button3.Text = "Import replace..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ConsumptionProfileTemplates
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConsumptionProfileTemplates"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Consumption Profile Templates"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NumericUpDownHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxMonths.ResumeLayout(False)
        Me.GroupBoxMonths.PerformLayout()
        CType(Me.NumericUpDownMonth12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMonth11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMonth10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMonth9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMonth8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMonth7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMonth6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMonth5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMonth4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMonth3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMonth2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMonth1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxWeeks.ResumeLayout(False)
        Me.GroupBoxWeeks.PerformLayout()
        CType(Me.NumericUpDownWeek7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownWeek6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownWeek5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownWeek4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownWeek3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownWeek2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownWeek1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TextBoxName As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents AddCategoryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddLoadDensityTypeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonSave As ToolStripButton
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButtonAddCatogory As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripButtonAddDensity As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripButtonCopy As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripButtonDelete As ToolStripButton
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents ClipCopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClipPasteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ToolStripButtonCCOPY As ToolStripButton
    Friend WithEvents ToolStripButtonClipPaste As ToolStripButton
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents GroupBoxMonths As GroupBox
    Friend WithEvents Label39 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents NumericUpDownMonth12 As NumericUpDownNoScroll
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents NumericUpDownMonth11 As NumericUpDownNoScroll
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents NumericUpDownMonth10 As NumericUpDownNoScroll
    Friend WithEvents Label33 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents NumericUpDownMonth9 As NumericUpDownNoScroll
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents NumericUpDownMonth8 As NumericUpDownNoScroll
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents NumericUpDownMonth7 As NumericUpDownNoScroll
    Friend WithEvents Label25 As Label
    Friend WithEvents NumericUpDownMonth6 As NumericUpDownNoScroll
    Friend WithEvents Label26 As Label
    Friend WithEvents NumericUpDownMonth5 As NumericUpDownNoScroll
    Friend WithEvents Label27 As Label
    Friend WithEvents NumericUpDownMonth4 As NumericUpDownNoScroll
    Friend WithEvents Label28 As Label
    Friend WithEvents NumericUpDownMonth3 As NumericUpDownNoScroll
    Friend WithEvents Label29 As Label
    Friend WithEvents NumericUpDownMonth2 As NumericUpDownNoScroll
    Friend WithEvents Label30 As Label
    Friend WithEvents NumericUpDownMonth1 As NumericUpDownNoScroll
    Friend WithEvents GroupBoxWeeks As GroupBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents NumericUpDownWeek7 As NumericUpDownNoScroll
    Friend WithEvents Label7 As Label
    Friend WithEvents NumericUpDownWeek6 As NumericUpDownNoScroll
    Friend WithEvents Label6 As Label
    Friend WithEvents NumericUpDownWeek5 As NumericUpDownNoScroll
    Friend WithEvents Label5 As Label
    Friend WithEvents NumericUpDownWeek4 As NumericUpDownNoScroll
    Friend WithEvents Label4 As Label
    Friend WithEvents NumericUpDownWeek3 As NumericUpDownNoScroll
    Friend WithEvents Label3 As Label
    Friend WithEvents NumericUpDownWeek2 As NumericUpDownNoScroll
    Friend WithEvents Label2 As Label
    Friend WithEvents NumericUpDownWeek1 As NumericUpDownNoScroll
    Friend WithEvents Label41 As Label
    Friend WithEvents NumericUpDownHours As NumericUpDownNoScroll
End Class
