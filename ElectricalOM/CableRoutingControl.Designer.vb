<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CableRoutingControl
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
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As DataGridViewCellStyle = New DataGridViewCellStyle()
        dg = New DataGridView()
        Column3 = New DataGridViewLinkColumn()
        ColumnCSA = New DataGridViewTextBoxColumn()
        Column2 = New DataGridViewTextBoxColumn()
        Mutlip = New DataGridViewTextBoxColumn()
        ColumnDescr = New DataGridViewTextBoxColumn()
        ColumnPref = New DataGridViewTextBoxColumn()
        ColumnFeet = New DataGridViewTextBoxColumn()
        ButtonAdd = New Button()
        ButtonRemove = New Button()
        LabelLength = New Label()
        ButtonUp = New Button()
        ButtonDown = New Button()
        LabelCSA = New Label()
        LabelSelection = New Label()
        DataGridViewLinkColumn1 = New DataGridViewLinkColumn()
        DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn2 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn3 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn4 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn5 = New DataGridViewTextBoxColumn()
        DataGridViewLinkColumn2 = New DataGridViewLinkColumn()
        ButtonCopy = New Button()
        ButtonPaste = New Button()
        CType(dg, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' dg
        ' 
        dg.AllowUserToAddRows = False
        dg.AllowUserToDeleteRows = False
        dg.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dg.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dg.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells
        dg.BackgroundColor = Color.White
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = SystemColors.Control
        DataGridViewCellStyle1.Font = New Font("Segoe UI", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DataGridViewCellStyle1.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = DataGridViewTriState.True
        dg.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        dg.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        dg.Columns.AddRange(New DataGridViewColumn() {Column3, ColumnCSA, Column2, Mutlip, ColumnDescr, ColumnPref, ColumnFeet})
        dg.EditMode = DataGridViewEditMode.EditOnEnter
        dg.Location = New Point(5, 40)
        dg.Margin = New Padding(4, 3, 4, 3)
        dg.MultiSelect = False
        dg.Name = "dg"
        dg.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
        dg.RowHeadersVisible = False
        dg.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dg.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dg.Size = New Size(454, 278)
        dg.TabIndex = 3
        ' 
        ' Column3
        ' 
        Column3.HeaderText = "Sections"
        Column3.Name = "Column3"
        Column3.Resizable = DataGridViewTriState.True
        ' 
        ' ColumnCSA
        ' 
        ColumnCSA.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.TopCenter
        ColumnCSA.DefaultCellStyle = DataGridViewCellStyle2
        ColumnCSA.HeaderText = "CSA mm²"
        ColumnCSA.Name = "ColumnCSA"
        ColumnCSA.ReadOnly = True
        ColumnCSA.Width = 75
        ' 
        ' Column2
        ' 
        Column2.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.TopCenter
        Column2.DefaultCellStyle = DataGridViewCellStyle3
        Column2.HeaderText = "Length m"
        Column2.Name = "Column2"
        Column2.ReadOnly = True
        Column2.Resizable = DataGridViewTriState.True
        Column2.SortMode = DataGridViewColumnSortMode.NotSortable
        Column2.Width = 60
        ' 
        ' Mutlip
        ' 
        Mutlip.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.TopCenter
        Mutlip.DefaultCellStyle = DataGridViewCellStyle4
        Mutlip.HeaderText = "Multiplier"
        Mutlip.Name = "Mutlip"
        Mutlip.SortMode = DataGridViewColumnSortMode.NotSortable
        Mutlip.Width = 60
        ' 
        ' ColumnDescr
        ' 
        ColumnDescr.HeaderText = "Description"
        ColumnDescr.Name = "ColumnDescr"
        ColumnDescr.ReadOnly = True
        ColumnDescr.Visible = False
        ' 
        ' ColumnPref
        ' 
        ColumnPref.HeaderText = "Prefix"
        ColumnPref.Name = "ColumnPref"
        ColumnPref.ReadOnly = True
        ColumnPref.Visible = False
        ' 
        ' ColumnFeet
        ' 
        ColumnFeet.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        ColumnFeet.DefaultCellStyle = DataGridViewCellStyle3
        ColumnFeet.HeaderText = "Length ft"
        ColumnFeet.Name = "ColumnFeet"
        ColumnFeet.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnFeet.Visible = False
        ColumnFeet.Width = 60
        ' 
        ' ButtonAdd
        ' 
        ButtonAdd.FlatStyle = FlatStyle.Popup
        ButtonAdd.Location = New Point(6, 7)
        ButtonAdd.Margin = New Padding(4, 3, 4, 3)
        ButtonAdd.Name = "ButtonAdd"
        ButtonAdd.Size = New Size(69, 27)
        ButtonAdd.TabIndex = 4
        ButtonAdd.Text = "Add"
        ButtonAdd.UseVisualStyleBackColor = True
        ' 
        ' ButtonRemove
        ' 
        ButtonRemove.FlatStyle = FlatStyle.Popup
        ButtonRemove.Location = New Point(82, 7)
        ButtonRemove.Margin = New Padding(4, 3, 4, 3)
        ButtonRemove.Name = "ButtonRemove"
        ButtonRemove.Size = New Size(69, 27)
        ButtonRemove.TabIndex = 5
        ButtonRemove.Text = "Remove"
        ButtonRemove.UseVisualStyleBackColor = True
        ' 
        ' LabelLength
        ' 
        LabelLength.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        LabelLength.Font = New Font("Segoe UI", 8.25F)
        LabelLength.Location = New Point(237, 357)
        LabelLength.Margin = New Padding(4, 0, 4, 0)
        LabelLength.Name = "LabelLength"
        LabelLength.Size = New Size(222, 27)
        LabelLength.TabIndex = 6
        LabelLength.Text = "Total Length (m): 11/11"
        LabelLength.TextAlign = ContentAlignment.BottomRight
        ' 
        ' ButtonUp
        ' 
        ButtonUp.Anchor = AnchorStyles.Right
        ButtonUp.Location = New Point(460, 157)
        ButtonUp.Margin = New Padding(4, 3, 4, 3)
        ButtonUp.Name = "ButtonUp"
        ButtonUp.Size = New Size(27, 27)
        ButtonUp.TabIndex = 7
        ButtonUp.Text = "↑"
        ButtonUp.UseVisualStyleBackColor = True
        ' 
        ' ButtonDown
        ' 
        ButtonDown.Anchor = AnchorStyles.Right
        ButtonDown.Location = New Point(460, 185)
        ButtonDown.Margin = New Padding(4, 3, 4, 3)
        ButtonDown.Name = "ButtonDown"
        ButtonDown.Size = New Size(27, 27)
        ButtonDown.TabIndex = 8
        ButtonDown.Text = "↓"
        ButtonDown.UseVisualStyleBackColor = True
        ' 
        ' LabelCSA
        ' 
        LabelCSA.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        LabelCSA.Font = New Font("Segoe UI", 8.25F)
        LabelCSA.Location = New Point(4, 357)
        LabelCSA.Margin = New Padding(4, 0, 4, 0)
        LabelCSA.Name = "LabelCSA"
        LabelCSA.Size = New Size(166, 27)
        LabelCSA.TabIndex = 9
        LabelCSA.Text = "CSA (mm²):"
        LabelCSA.TextAlign = ContentAlignment.BottomLeft
        ' 
        ' LabelSelection
        ' 
        LabelSelection.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        LabelSelection.BorderStyle = BorderStyle.FixedSingle
        LabelSelection.Font = New Font("Segoe UI", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LabelSelection.Location = New Point(5, 322)
        LabelSelection.Margin = New Padding(4, 0, 4, 0)
        LabelSelection.Name = "LabelSelection"
        LabelSelection.Size = New Size(455, 34)
        LabelSelection.TabIndex = 10
        LabelSelection.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' DataGridViewLinkColumn1
        ' 
        DataGridViewLinkColumn1.HeaderText = "Sections"
        DataGridViewLinkColumn1.Name = "DataGridViewLinkColumn1"
        DataGridViewLinkColumn1.Resizable = DataGridViewTriState.True
        DataGridViewLinkColumn1.Width = 287
        ' 
        ' DataGridViewTextBoxColumn1
        ' 
        DataGridViewTextBoxColumn1.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.TopCenter
        DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle5
        DataGridViewTextBoxColumn1.HeaderText = "Length"
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Resizable = DataGridViewTriState.True
        DataGridViewTextBoxColumn1.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn1.Width = 60
        ' 
        ' DataGridViewTextBoxColumn2
        ' 
        DataGridViewTextBoxColumn2.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.TopCenter
        DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle6
        DataGridViewTextBoxColumn2.HeaderText = "Multiplier"
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn2.ReadOnly = True
        DataGridViewTextBoxColumn2.Resizable = DataGridViewTriState.True
        DataGridViewTextBoxColumn2.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn2.Width = 60
        ' 
        ' DataGridViewTextBoxColumn3
        ' 
        DataGridViewTextBoxColumn3.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.TopCenter
        DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle7
        DataGridViewTextBoxColumn3.HeaderText = "Multiplier"
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn3.Width = 60
        ' 
        ' DataGridViewTextBoxColumn4
        ' 
        DataGridViewTextBoxColumn4.HeaderText = "Description"
        DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        DataGridViewTextBoxColumn4.ReadOnly = True
        DataGridViewTextBoxColumn4.Visible = False
        ' 
        ' DataGridViewTextBoxColumn5
        ' 
        DataGridViewTextBoxColumn5.HeaderText = "Prefix"
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        DataGridViewTextBoxColumn5.ReadOnly = True
        DataGridViewTextBoxColumn5.Visible = False
        ' 
        ' DataGridViewLinkColumn2
        ' 
        DataGridViewLinkColumn2.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8.Alignment = DataGridViewContentAlignment.TopCenter
        DataGridViewLinkColumn2.DefaultCellStyle = DataGridViewCellStyle8
        DataGridViewLinkColumn2.HeaderText = "Length"
        DataGridViewLinkColumn2.Name = "DataGridViewLinkColumn2"
        DataGridViewLinkColumn2.ReadOnly = True
        DataGridViewLinkColumn2.Resizable = DataGridViewTriState.True
        DataGridViewLinkColumn2.Width = 60
        ' 
        ' ButtonCopy
        ' 
        ButtonCopy.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        ButtonCopy.FlatStyle = FlatStyle.Popup
        ButtonCopy.Location = New Point(314, 7)
        ButtonCopy.Margin = New Padding(4, 3, 4, 3)
        ButtonCopy.Name = "ButtonCopy"
        ButtonCopy.Size = New Size(69, 27)
        ButtonCopy.TabIndex = 11
        ButtonCopy.Text = "Copy"
        ButtonCopy.UseVisualStyleBackColor = True
        ' 
        ' ButtonPaste
        ' 
        ButtonPaste.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        ButtonPaste.FlatStyle = FlatStyle.Popup
        ButtonPaste.Location = New Point(390, 7)
        ButtonPaste.Margin = New Padding(4, 3, 4, 3)
        ButtonPaste.Name = "ButtonPaste"
        ButtonPaste.Size = New Size(69, 27)
        ButtonPaste.TabIndex = 12
        ButtonPaste.Text = "Paste"
        ButtonPaste.UseVisualStyleBackColor = True
        ' 
        ' CableRoutingControl
        ' 
        AutoScaleMode = AutoScaleMode.None
        Controls.Add(ButtonPaste)
        Controls.Add(ButtonCopy)
        Controls.Add(LabelSelection)
        Controls.Add(LabelCSA)
        Controls.Add(ButtonDown)
        Controls.Add(ButtonUp)
        Controls.Add(LabelLength)
        Controls.Add(ButtonRemove)
        Controls.Add(ButtonAdd)
        Controls.Add(dg)
        Margin = New Padding(4, 3, 4, 3)
        Name = "CableRoutingControl"
        Size = New Size(490, 390)
        CType(dg, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents dg As DataGridView
    Friend WithEvents ButtonAdd As Button
    Friend WithEvents ButtonRemove As Button
    Friend WithEvents LabelLength As Label
    Friend WithEvents DataGridViewLinkColumn1 As DataGridViewLinkColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewLinkColumn2 As DataGridViewLinkColumn
    Friend WithEvents ButtonUp As Button
    Friend WithEvents ButtonDown As Button
    Friend WithEvents LabelCSA As Label
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewLinkColumn
    Friend WithEvents ColumnCSA As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Mutlip As DataGridViewTextBoxColumn
    Friend WithEvents ColumnDescr As DataGridViewTextBoxColumn
    Friend WithEvents ColumnPref As DataGridViewTextBoxColumn
    Friend WithEvents ColumnFeet As DataGridViewTextBoxColumn
    Friend WithEvents LabelSelection As Label
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents ButtonCopy As Button
    Friend WithEvents ButtonPaste As Button
End Class
