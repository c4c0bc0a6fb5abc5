<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CascadingGroupEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ListBoxUp = New System.Windows.Forms.ListBox()
        Me.ListBoxDown = New System.Windows.Forms.ListBox()
        Me.ButtonDeleteDescrimination = New System.Windows.Forms.Button()
        Me.ButtonAddDown = New System.Windows.Forms.Button()
        Me.TextBoxDiscriminationReferenceCatalog = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonAddUp = New System.Windows.Forms.Button()
        Me.ButtonRemoveUp = New System.Windows.Forms.Button()
        Me.ButtonRemDown = New System.Windows.Forms.Button()
        Me.dg = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStripTimeAmps = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyCellToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonCreateTable = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ListBoxUpAdd = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ListBoxDownAdd = New System.Windows.Forms.ListBox()
        Me.CheckBoxRangeUp = New System.Windows.Forms.CheckBox()
        Me.NumericUpDownUpFrom = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericUpDownUpTo = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.NumericUpDownDownTo = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.NumericUpDownDownFrom = New System.Windows.Forms.NumericUpDown()
        Me.CheckBoxRangeDown = New System.Windows.Forms.CheckBox()
        Me.ButtonSetRangeUpstream = New System.Windows.Forms.Button()
        Me.ButtonSetRangeDown = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dgv = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckBoxUpkA = New System.Windows.Forms.CheckBox()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripTimeAmps.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumericUpDownUpFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownUpTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownDownTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownDownFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListBoxUp
        '
        Me.ListBoxUp.FormattingEnabled = True
        Me.ListBoxUp.Location = New System.Drawing.Point(6, 149)
        Me.ListBoxUp.Name = "ListBoxUp"
        Me.ListBoxUp.Size = New System.Drawing.Size(412, 134)
        Me.ListBoxUp.TabIndex = 14
        '
        'ListBoxDown
        '
        Me.ListBoxDown.FormattingEnabled = True
        Me.ListBoxDown.Location = New System.Drawing.Point(6, 149)
        Me.ListBoxDown.Name = "ListBoxDown"
        Me.ListBoxDown.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBoxDown.Size = New System.Drawing.Size(368, 134)
        Me.ListBoxDown.TabIndex = 16
        '
        'ButtonDeleteDescrimination
        '
        Me.ButtonDeleteDescrimination.Location = New System.Drawing.Point(0, 0)
        Me.ButtonDeleteDescrimination.Name = "ButtonDeleteDescrimination"
        Me.ButtonDeleteDescrimination.Size = New System.Drawing.Size(75, 23)
        Me.ButtonDeleteDescrimination.TabIndex = 0
        '
        'ButtonAddDown
        '
        Me.ButtonAddDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAddDown.Location = New System.Drawing.Point(380, 19)
        Me.ButtonAddDown.Name = "ButtonAddDown"
        Me.ButtonAddDown.Size = New System.Drawing.Size(43, 23)
        Me.ButtonAddDown.TabIndex = 12
        Me.ButtonAddDown.Text = "Add"
        Me.ButtonAddDown.UseVisualStyleBackColor = True
        '
        'TextBoxDiscriminationReferenceCatalog
        '
        Me.TextBoxDiscriminationReferenceCatalog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDiscriminationReferenceCatalog.Location = New System.Drawing.Point(178, -48)
        Me.TextBoxDiscriminationReferenceCatalog.Name = "TextBoxDiscriminationReferenceCatalog"
        Me.TextBoxDiscriminationReferenceCatalog.Size = New System.Drawing.Size(1174, 20)
        Me.TextBoxDiscriminationReferenceCatalog.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, -45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Reference (Catalog/Page)"
        '
        'ButtonAddUp
        '
        Me.ButtonAddUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAddUp.Location = New System.Drawing.Point(424, 19)
        Me.ButtonAddUp.Name = "ButtonAddUp"
        Me.ButtonAddUp.Size = New System.Drawing.Size(41, 23)
        Me.ButtonAddUp.TabIndex = 20
        Me.ButtonAddUp.Text = "Add"
        Me.ButtonAddUp.UseVisualStyleBackColor = True
        '
        'ButtonRemoveUp
        '
        Me.ButtonRemoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRemoveUp.Location = New System.Drawing.Point(424, 260)
        Me.ButtonRemoveUp.Name = "ButtonRemoveUp"
        Me.ButtonRemoveUp.Size = New System.Drawing.Size(25, 23)
        Me.ButtonRemoveUp.TabIndex = 21
        Me.ButtonRemoveUp.Text = "X"
        Me.ButtonRemoveUp.UseVisualStyleBackColor = True
        '
        'ButtonRemDown
        '
        Me.ButtonRemDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRemDown.Location = New System.Drawing.Point(380, 260)
        Me.ButtonRemDown.Name = "ButtonRemDown"
        Me.ButtonRemDown.Size = New System.Drawing.Size(24, 23)
        Me.ButtonRemDown.TabIndex = 22
        Me.ButtonRemDown.Text = "X"
        Me.ButtonRemDown.UseVisualStyleBackColor = True
        '
        'dg
        '
        Me.dg.AllowUserToAddRows = False
        Me.dg.AllowUserToDeleteRows = False
        Me.dg.AllowUserToResizeColumns = False
        Me.dg.AllowUserToResizeRows = False
        Me.dg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dg.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dg.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.ContextMenuStrip = Me.ContextMenuStripTimeAmps
        Me.dg.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dg.Location = New System.Drawing.Point(12, 416)
        Me.dg.Name = "dg"
        Me.dg.RowHeadersWidth = 75
        Me.dg.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dg.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dg.RowTemplate.Height = 30
        Me.dg.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dg.ShowCellErrors = False
        Me.dg.ShowCellToolTips = False
        Me.dg.ShowEditingIcon = False
        Me.dg.ShowRowErrors = False
        Me.dg.Size = New System.Drawing.Size(1369, 431)
        Me.dg.TabIndex = 23
        '
        'ContextMenuStripTimeAmps
        '
        Me.ContextMenuStripTimeAmps.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem1, Me.CopyCellToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator3, Me.DeleteToolStripMenuItem1})
        Me.ContextMenuStripTimeAmps.Name = "ContextMenuStripTimeAmps"
        Me.ContextMenuStripTimeAmps.Size = New System.Drawing.Size(126, 98)
        '
        'CopyToolStripMenuItem1
        '
        Me.CopyToolStripMenuItem1.Name = "CopyToolStripMenuItem1"
        Me.CopyToolStripMenuItem1.Size = New System.Drawing.Size(125, 22)
        Me.CopyToolStripMenuItem1.Text = "Copy row"
        '
        'CopyCellToolStripMenuItem
        '
        Me.CopyCellToolStripMenuItem.Name = "CopyCellToolStripMenuItem"
        Me.CopyCellToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.CopyCellToolStripMenuItem.Text = "Copy cell"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.PasteToolStripMenuItem.Text = "Paste row"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(122, 6)
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(125, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete All"
        '
        'ButtonCreateTable
        '
        Me.ButtonCreateTable.Location = New System.Drawing.Point(334, 331)
        Me.ButtonCreateTable.Name = "ButtonCreateTable"
        Me.ButtonCreateTable.Size = New System.Drawing.Size(235, 32)
        Me.ButtonCreateTable.TabIndex = 25
        Me.ButtonCreateTable.Text = "Create table from up/down stream devices"
        Me.ButtonCreateTable.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(334, 369)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(235, 31)
        Me.Button5.TabIndex = 26
        Me.Button5.Text = "Save cascading tables"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(162, 10)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(1219, 20)
        Me.TextBox1.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(132, 13)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Reference (Catalog/Page)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ListBoxUpAdd)
        Me.GroupBox1.Controls.Add(Me.ListBoxUp)
        Me.GroupBox1.Controls.Add(Me.ButtonAddUp)
        Me.GroupBox1.Controls.Add(Me.ButtonRemoveUp)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(471, 289)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Upstream"
        '
        'ListBoxUpAdd
        '
        Me.ListBoxUpAdd.FormattingEnabled = True
        Me.ListBoxUpAdd.Location = New System.Drawing.Point(6, 17)
        Me.ListBoxUpAdd.Name = "ListBoxUpAdd"
        Me.ListBoxUpAdd.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBoxUpAdd.Size = New System.Drawing.Size(412, 121)
        Me.ListBoxUpAdd.TabIndex = 23
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ListBoxDownAdd)
        Me.GroupBox2.Controls.Add(Me.ListBoxDown)
        Me.GroupBox2.Controls.Add(Me.ButtonAddDown)
        Me.GroupBox2.Controls.Add(Me.ButtonRemDown)
        Me.GroupBox2.Location = New System.Drawing.Point(490, 36)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(429, 289)
        Me.GroupBox2.TabIndex = 30
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Downstream"
        '
        'ListBoxDownAdd
        '
        Me.ListBoxDownAdd.FormattingEnabled = True
        Me.ListBoxDownAdd.Location = New System.Drawing.Point(6, 19)
        Me.ListBoxDownAdd.Name = "ListBoxDownAdd"
        Me.ListBoxDownAdd.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBoxDownAdd.Size = New System.Drawing.Size(368, 121)
        Me.ListBoxDownAdd.TabIndex = 22
        '
        'CheckBoxRangeUp
        '
        Me.CheckBoxRangeUp.AutoSize = True
        Me.CheckBoxRangeUp.Location = New System.Drawing.Point(19, 331)
        Me.CheckBoxRangeUp.Name = "CheckBoxRangeUp"
        Me.CheckBoxRangeUp.Size = New System.Drawing.Size(140, 17)
        Me.CheckBoxRangeUp.TabIndex = 31
        Me.CheckBoxRangeUp.Text = "Upstream Rating Range"
        Me.CheckBoxRangeUp.UseVisualStyleBackColor = True
        '
        'NumericUpDownUpFrom
        '
        Me.NumericUpDownUpFrom.DecimalPlaces = 2
        Me.NumericUpDownUpFrom.Location = New System.Drawing.Point(58, 354)
        Me.NumericUpDownUpFrom.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.NumericUpDownUpFrom.Name = "NumericUpDownUpFrom"
        Me.NumericUpDownUpFrom.Size = New System.Drawing.Size(84, 20)
        Me.NumericUpDownUpFrom.TabIndex = 32
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 356)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "From"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 382)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "To"
        '
        'NumericUpDownUpTo
        '
        Me.NumericUpDownUpTo.DecimalPlaces = 2
        Me.NumericUpDownUpTo.Location = New System.Drawing.Point(58, 380)
        Me.NumericUpDownUpTo.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.NumericUpDownUpTo.Name = "NumericUpDownUpTo"
        Me.NumericUpDownUpTo.Size = New System.Drawing.Size(84, 20)
        Me.NumericUpDownUpTo.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(674, 383)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 13)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "To"
        '
        'NumericUpDownDownTo
        '
        Me.NumericUpDownDownTo.DecimalPlaces = 2
        Me.NumericUpDownDownTo.Location = New System.Drawing.Point(716, 381)
        Me.NumericUpDownDownTo.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.NumericUpDownDownTo.Name = "NumericUpDownDownTo"
        Me.NumericUpDownDownTo.Size = New System.Drawing.Size(84, 20)
        Me.NumericUpDownDownTo.TabIndex = 39
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(674, 357)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 13)
        Me.Label6.TabIndex = 38
        Me.Label6.Text = "From"
        '
        'NumericUpDownDownFrom
        '
        Me.NumericUpDownDownFrom.DecimalPlaces = 2
        Me.NumericUpDownDownFrom.Location = New System.Drawing.Point(716, 355)
        Me.NumericUpDownDownFrom.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.NumericUpDownDownFrom.Name = "NumericUpDownDownFrom"
        Me.NumericUpDownDownFrom.Size = New System.Drawing.Size(84, 20)
        Me.NumericUpDownDownFrom.TabIndex = 37
        '
        'CheckBoxRangeDown
        '
        Me.CheckBoxRangeDown.AutoSize = True
        Me.CheckBoxRangeDown.Location = New System.Drawing.Point(677, 332)
        Me.CheckBoxRangeDown.Name = "CheckBoxRangeDown"
        Me.CheckBoxRangeDown.Size = New System.Drawing.Size(154, 17)
        Me.CheckBoxRangeDown.TabIndex = 36
        Me.CheckBoxRangeDown.Text = "Downstream Rating Range"
        Me.CheckBoxRangeDown.UseVisualStyleBackColor = True
        '
        'ButtonSetRangeUpstream
        '
        Me.ButtonSetRangeUpstream.Location = New System.Drawing.Point(162, 332)
        Me.ButtonSetRangeUpstream.Name = "ButtonSetRangeUpstream"
        Me.ButtonSetRangeUpstream.Size = New System.Drawing.Size(75, 72)
        Me.ButtonSetRangeUpstream.TabIndex = 41
        Me.ButtonSetRangeUpstream.Text = "Set to selection"
        Me.ButtonSetRangeUpstream.UseVisualStyleBackColor = True
        '
        'ButtonSetRangeDown
        '
        Me.ButtonSetRangeDown.Location = New System.Drawing.Point(838, 331)
        Me.ButtonSetRangeDown.Name = "ButtonSetRangeDown"
        Me.ButtonSetRangeDown.Size = New System.Drawing.Size(75, 72)
        Me.ButtonSetRangeDown.TabIndex = 42
        Me.ButtonSetRangeDown.Text = "Set to selection"
        Me.ButtonSetRangeDown.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.dgv)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Location = New System.Drawing.Point(925, 36)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(456, 367)
        Me.GroupBox3.TabIndex = 43
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Viewer"
        '
        'dgv
        '
        Me.dgv.AllowUserToAddRows = False
        Me.dgv.AllowUserToDeleteRows = False
        Me.dgv.AllowUserToResizeColumns = False
        Me.dgv.AllowUserToResizeRows = False
        Me.dgv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgv.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv.ContextMenuStrip = Me.ContextMenuStripTimeAmps
        Me.dgv.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgv.Location = New System.Drawing.Point(6, 46)
        Me.dgv.Name = "dgv"
        Me.dgv.RowHeadersWidth = 75
        Me.dgv.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dgv.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgv.RowTemplate.Height = 30
        Me.dgv.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv.ShowCellErrors = False
        Me.dgv.ShowCellToolTips = False
        Me.dgv.ShowEditingIcon = False
        Me.dgv.ShowRowErrors = False
        Me.dgv.Size = New System.Drawing.Size(444, 313)
        Me.dgv.TabIndex = 24
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(6, 17)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(111, 23)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Refresh (Selected)"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(575, 369)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(81, 31)
        Me.Button2.TabIndex = 44
        Me.Button2.Text = "Fix"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CheckBoxUpkA
        '
        Me.CheckBoxUpkA.AutoSize = True
        Me.CheckBoxUpkA.Location = New System.Drawing.Point(575, 340)
        Me.CheckBoxUpkA.Name = "CheckBoxUpkA"
        Me.CheckBoxUpkA.Size = New System.Drawing.Size(56, 17)
        Me.CheckBoxUpkA.TabIndex = 45
        Me.CheckBoxUpkA.Text = "Up kA"
        Me.CheckBoxUpkA.UseVisualStyleBackColor = True
        '
        'CascadingGroupEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1393, 851)
        Me.Controls.Add(Me.CheckBoxUpkA)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.ButtonSetRangeDown)
        Me.Controls.Add(Me.ButtonSetRangeUpstream)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NumericUpDownDownTo)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.NumericUpDownDownFrom)
        Me.Controls.Add(Me.CheckBoxRangeDown)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NumericUpDownUpTo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumericUpDownUpFrom)
        Me.Controls.Add(Me.CheckBoxRangeUp)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.ButtonCreateTable)
        Me.Controls.Add(Me.dg)
        Me.Controls.Add(Me.TextBoxDiscriminationReferenceCatalog)
        Me.Controls.Add(Me.Label2)
        Me.Name = "CascadingGroupEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cascading Group Editor"
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripTimeAmps.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.NumericUpDownUpFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownUpTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownDownTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownDownFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBoxUp As System.Windows.Forms.ListBox
    Friend WithEvents ListBoxDown As System.Windows.Forms.ListBox
    Friend WithEvents ButtonDeleteDescrimination As System.Windows.Forms.Button
    Friend WithEvents ButtonAddDown As System.Windows.Forms.Button
    Friend WithEvents TextBoxDiscriminationReferenceCatalog As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonAddUp As System.Windows.Forms.Button
    Friend WithEvents ButtonRemoveUp As System.Windows.Forms.Button
    Friend WithEvents ButtonRemDown As System.Windows.Forms.Button
    Friend WithEvents dg As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonCreateTable As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStripTimeAmps As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ListBoxUpAdd As System.Windows.Forms.ListBox
    Friend WithEvents ListBoxDownAdd As System.Windows.Forms.ListBox
    Friend WithEvents CheckBoxRangeUp As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDownUpFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownUpTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownDownTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownDownFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBoxRangeDown As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonSetRangeUpstream As System.Windows.Forms.Button
    Friend WithEvents ButtonSetRangeDown As System.Windows.Forms.Button
    Friend WithEvents CopyCellToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dgv As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CheckBoxUpkA As CheckBox
End Class
