<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiscriminationGroupEditor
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ListBoxUp = New System.Windows.Forms.ListBox()
        Me.ListBoxDown = New System.Windows.Forms.ListBox()
        Me.ButtonDeleteDescrimination = New System.Windows.Forms.Button()
        Me.ButtonAddDown = New System.Windows.Forms.Button()
        Me.TextBoxDiscriminationReferenceCatalog = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonAddUp = New System.Windows.Forms.Button()
        Me.ButtonRemoveUp = New System.Windows.Forms.Button()
        Me.ButtonRemDown = New System.Windows.Forms.Button()
        Me.CheckBoxKA = New System.Windows.Forms.CheckBox()
        Me.dg = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStripTimeAmps = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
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
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBoxUseThreshold = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ButtonAddRow = New System.Windows.Forms.Button()
        Me.ButtonAddColumn = New System.Windows.Forms.Button()
        Me.TextBoxSettingRating = New System.Windows.Forms.TextBox()
        Me.CheckBoxTotal = New System.Windows.Forms.CheckBox()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripTimeAmps.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListBoxUp
        '
        Me.ListBoxUp.FormattingEnabled = True
        Me.ListBoxUp.ItemHeight = 15
        Me.ListBoxUp.Location = New System.Drawing.Point(6, 279)
        Me.ListBoxUp.Name = "ListBoxUp"
        Me.ListBoxUp.Size = New System.Drawing.Size(412, 94)
        Me.ListBoxUp.TabIndex = 14
        '
        'ListBoxDown
        '
        Me.ListBoxDown.FormattingEnabled = True
        Me.ListBoxDown.ItemHeight = 15
        Me.ListBoxDown.Location = New System.Drawing.Point(6, 277)
        Me.ListBoxDown.Name = "ListBoxDown"
        Me.ListBoxDown.Size = New System.Drawing.Size(368, 94)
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
        Me.TextBoxDiscriminationReferenceCatalog.Size = New System.Drawing.Size(713, 23)
        Me.TextBoxDiscriminationReferenceCatalog.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, -45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 15)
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
        Me.ButtonRemoveUp.Location = New System.Drawing.Point(440, 351)
        Me.ButtonRemoveUp.Name = "ButtonRemoveUp"
        Me.ButtonRemoveUp.Size = New System.Drawing.Size(25, 23)
        Me.ButtonRemoveUp.TabIndex = 21
        Me.ButtonRemoveUp.Text = "X"
        Me.ButtonRemoveUp.UseVisualStyleBackColor = True
        '
        'ButtonRemDown
        '
        Me.ButtonRemDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRemDown.Location = New System.Drawing.Point(399, 349)
        Me.ButtonRemDown.Name = "ButtonRemDown"
        Me.ButtonRemDown.Size = New System.Drawing.Size(24, 23)
        Me.ButtonRemDown.TabIndex = 22
        Me.ButtonRemDown.Text = "X"
        Me.ButtonRemDown.UseVisualStyleBackColor = True
        '
        'CheckBoxKA
        '
        Me.CheckBoxKA.AutoSize = True
        Me.CheckBoxKA.Location = New System.Drawing.Point(20, 424)
        Me.CheckBoxKA.Name = "CheckBoxKA"
        Me.CheckBoxKA.Size = New System.Drawing.Size(89, 19)
        Me.CheckBoxKA.TabIndex = 24
        Me.CheckBoxKA.Text = "Values in kA"
        Me.CheckBoxKA.UseVisualStyleBackColor = True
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
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dg.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.ContextMenuStrip = Me.ContextMenuStripTimeAmps
        Me.dg.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystrokeOrF2
        Me.dg.Location = New System.Drawing.Point(12, 519)
        Me.dg.Name = "dg"
        Me.dg.RowHeadersWidth = 75
        Me.dg.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dg.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dg.RowTemplate.Height = 30
        Me.dg.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dg.ShowCellErrors = False
        Me.dg.ShowCellToolTips = False
        Me.dg.ShowEditingIcon = False
        Me.dg.ShowRowErrors = False
        Me.dg.Size = New System.Drawing.Size(908, 328)
        Me.dg.TabIndex = 23
        '
        'ContextMenuStripTimeAmps
        '
        Me.ContextMenuStripTimeAmps.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem1, Me.PasteToolStripMenuItem, Me.ToolStripSeparator3, Me.DeleteToolStripMenuItem1})
        Me.ContextMenuStripTimeAmps.Name = "ContextMenuStripTimeAmps"
        Me.ContextMenuStripTimeAmps.Size = New System.Drawing.Size(125, 76)
        '
        'CopyToolStripMenuItem1
        '
        Me.CopyToolStripMenuItem1.Name = "CopyToolStripMenuItem1"
        Me.CopyToolStripMenuItem1.Size = New System.Drawing.Size(124, 22)
        Me.CopyToolStripMenuItem1.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(121, 6)
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(124, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete All"
        '
        'ButtonCreateTable
        '
        Me.ButtonCreateTable.Location = New System.Drawing.Point(341, 420)
        Me.ButtonCreateTable.Name = "ButtonCreateTable"
        Me.ButtonCreateTable.Size = New System.Drawing.Size(235, 23)
        Me.ButtonCreateTable.TabIndex = 25
        Me.ButtonCreateTable.Text = "Create table from up/down stream devices"
        Me.ButtonCreateTable.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Location = New System.Drawing.Point(664, 420)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(263, 24)
        Me.Button5.TabIndex = 26
        Me.Button5.Text = "Save discrimination tables"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(162, 10)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(758, 23)
        Me.TextBox1.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(142, 15)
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
        Me.GroupBox1.Size = New System.Drawing.Size(471, 378)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Upstream"
        '
        'ListBoxUpAdd
        '
        Me.ListBoxUpAdd.FormattingEnabled = True
        Me.ListBoxUpAdd.ItemHeight = 15
        Me.ListBoxUpAdd.Location = New System.Drawing.Point(6, 19)
        Me.ListBoxUpAdd.Name = "ListBoxUpAdd"
        Me.ListBoxUpAdd.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBoxUpAdd.Size = New System.Drawing.Size(412, 244)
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
        Me.GroupBox2.Size = New System.Drawing.Size(429, 378)
        Me.GroupBox2.TabIndex = 30
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Downstream"
        '
        'ListBoxDownAdd
        '
        Me.ListBoxDownAdd.FormattingEnabled = True
        Me.ListBoxDownAdd.ItemHeight = 15
        Me.ListBoxDownAdd.Location = New System.Drawing.Point(6, 19)
        Me.ListBoxDownAdd.Name = "ListBoxDownAdd"
        Me.ListBoxDownAdd.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBoxDownAdd.Size = New System.Drawing.Size(368, 244)
        Me.ListBoxDownAdd.TabIndex = 22
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.DecimalPlaces = 2
        Me.NumericUpDown1.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDown1.Location = New System.Drawing.Point(546, 469)
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(57, 23)
        Me.NumericUpDown1.TabIndex = 32
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown1.Value = New Decimal(New Integer() {13, 0, 0, 65536})
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(341, 471)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(197, 17)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Discrimination Limit In_up/In_down >"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CheckBoxUseThreshold
        '
        Me.CheckBoxUseThreshold.Location = New System.Drawing.Point(19, 443)
        Me.CheckBoxUseThreshold.Name = "CheckBoxUseThreshold"
        Me.CheckBoxUseThreshold.Size = New System.Drawing.Size(316, 45)
        Me.CheckBoxUseThreshold.TabIndex = 31
        Me.CheckBoxUseThreshold.Text = "The selectivity limit is given simply by the magnetic threshold of the upstream b" &
    "reaker"
        Me.CheckBoxUseThreshold.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 494)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 15)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Setting (A)"
        '
        'ButtonAddRow
        '
        Me.ButtonAddRow.Location = New System.Drawing.Point(216, 490)
        Me.ButtonAddRow.Name = "ButtonAddRow"
        Me.ButtonAddRow.Size = New System.Drawing.Size(75, 23)
        Me.ButtonAddRow.TabIndex = 36
        Me.ButtonAddRow.Text = "Add row"
        Me.ButtonAddRow.UseVisualStyleBackColor = True
        Me.ButtonAddRow.Visible = False
        '
        'ButtonAddColumn
        '
        Me.ButtonAddColumn.Location = New System.Drawing.Point(127, 490)
        Me.ButtonAddColumn.Name = "ButtonAddColumn"
        Me.ButtonAddColumn.Size = New System.Drawing.Size(83, 23)
        Me.ButtonAddColumn.TabIndex = 35
        Me.ButtonAddColumn.Text = "Add column"
        Me.ButtonAddColumn.UseVisualStyleBackColor = True
        '
        'TextBoxSettingRating
        '
        Me.TextBoxSettingRating.Location = New System.Drawing.Point(79, 492)
        Me.TextBoxSettingRating.Name = "TextBoxSettingRating"
        Me.TextBoxSettingRating.Size = New System.Drawing.Size(41, 23)
        Me.TextBoxSettingRating.TabIndex = 34
        '
        'CheckBoxTotal
        '
        Me.CheckBoxTotal.AutoSize = True
        Me.CheckBoxTotal.Location = New System.Drawing.Point(136, 424)
        Me.CheckBoxTotal.Name = "CheckBoxTotal"
        Me.CheckBoxTotal.Size = New System.Drawing.Size(165, 19)
        Me.CheckBoxTotal.TabIndex = 38
        Me.CheckBoxTotal.Text = "Total Discrimination for all"
        Me.CheckBoxTotal.UseVisualStyleBackColor = True
        '
        'DiscriminationGroupEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(932, 851)
        Me.Controls.Add(Me.CheckBoxTotal)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ButtonAddRow)
        Me.Controls.Add(Me.ButtonAddColumn)
        Me.Controls.Add(Me.TextBoxSettingRating)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CheckBoxUseThreshold)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.ButtonCreateTable)
        Me.Controls.Add(Me.CheckBoxKA)
        Me.Controls.Add(Me.dg)
        Me.Controls.Add(Me.TextBoxDiscriminationReferenceCatalog)
        Me.Controls.Add(Me.Label2)
        Me.Name = "DiscriminationGroupEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DiscriminationGroupEditor"
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripTimeAmps.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents CheckBoxKA As System.Windows.Forms.CheckBox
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
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxUseThreshold As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ButtonAddRow As System.Windows.Forms.Button
    Friend WithEvents ButtonAddColumn As System.Windows.Forms.Button
    Friend WithEvents TextBoxSettingRating As System.Windows.Forms.TextBox
    Friend WithEvents ListBoxUpAdd As System.Windows.Forms.ListBox
    Friend WithEvents ListBoxDownAdd As System.Windows.Forms.ListBox
    Friend WithEvents CheckBoxTotal As System.Windows.Forms.CheckBox
End Class
