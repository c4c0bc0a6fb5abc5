<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DiscriminationTable
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        dg = New Windows.Forms.DataGridView()
        ContextMenuStripTimeAmps = New Windows.Forms.ContextMenuStrip(components)
        CopyToolStripMenuItem1 = New Windows.Forms.ToolStripMenuItem()
        PasteToolStripMenuItem = New Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator3 = New Windows.Forms.ToolStripSeparator()
        DeleteToolStripMenuItem1 = New Windows.Forms.ToolStripMenuItem()
        Label1 = New Windows.Forms.Label()
        CheckBox1 = New Windows.Forms.CheckBox()
        CheckBoxUseThreshold = New Windows.Forms.CheckBox()
        NumericUpDown1 = New NumericUpDown()
        Label3 = New Windows.Forms.Label()
        TextBox1 = New TextBox()
        ButtonAddColumn = New Windows.Forms.Button()
        ButtonAddRow = New Windows.Forms.Button()
        Label4 = New Windows.Forms.Label()
        Label2 = New VerticalLabel()
        CType(dg, ComponentModel.ISupportInitialize).BeginInit()
        ContextMenuStripTimeAmps.SuspendLayout()
        CType(NumericUpDown1, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' dg
        ' 
        dg.AllowUserToAddRows = False
        dg.AllowUserToDeleteRows = False
        dg.AllowUserToResizeColumns = False
        dg.AllowUserToResizeRows = False
        dg.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Bottom Or Windows.Forms.AnchorStyles.Left Or Windows.Forms.AnchorStyles.Right
        dg.AutoSizeColumnsMode = Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        dg.ClipboardCopyMode = Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle7.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New Drawing.Font("Microsoft Sans Serif", 8.25F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        DataGridViewCellStyle7.ForeColor = Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = Windows.Forms.DataGridViewTriState.True
        dg.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        dg.ColumnHeadersHeightSizeMode = Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        dg.ContextMenuStrip = ContextMenuStripTimeAmps
        dg.EditMode = Windows.Forms.DataGridViewEditMode.EditOnEnter
        dg.Location = New Drawing.Point(33, 94)
        dg.Name = "dg"
        dg.RowHeadersWidth = 75
        dg.RowHeadersWidthSizeMode = Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle8.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        dg.RowsDefaultCellStyle = DataGridViewCellStyle8
        dg.RowTemplate.Height = 30
        dg.RowTemplate.Resizable = Windows.Forms.DataGridViewTriState.False
        dg.ShowCellErrors = False
        dg.ShowCellToolTips = False
        dg.ShowEditingIcon = False
        dg.ShowRowErrors = False
        dg.Size = New Drawing.Size(572, 339)
        dg.TabIndex = 0
        ' 
        ' ContextMenuStripTimeAmps
        ' 
        ContextMenuStripTimeAmps.Items.AddRange(New Windows.Forms.ToolStripItem() {CopyToolStripMenuItem1, PasteToolStripMenuItem, ToolStripSeparator3, DeleteToolStripMenuItem1})
        ContextMenuStripTimeAmps.Name = "ContextMenuStripTimeAmps"
        ContextMenuStripTimeAmps.Size = New Drawing.Size(125, 76)
        ' 
        ' CopyToolStripMenuItem1
        ' 
        CopyToolStripMenuItem1.Name = "CopyToolStripMenuItem1"
        CopyToolStripMenuItem1.Size = New Drawing.Size(124, 22)
        CopyToolStripMenuItem1.Text = "Copy"
        ' 
        ' PasteToolStripMenuItem
        ' 
        PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        PasteToolStripMenuItem.Size = New Drawing.Size(124, 22)
        PasteToolStripMenuItem.Text = "Paste"
        ' 
        ' ToolStripSeparator3
        ' 
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New Drawing.Size(121, 6)
        ' 
        ' DeleteToolStripMenuItem1
        ' 
        DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        DeleteToolStripMenuItem1.Size = New Drawing.Size(124, 22)
        DeleteToolStripMenuItem1.Text = "Delete All"
        ' 
        ' Label1
        ' 
        Label1.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Left Or Windows.Forms.AnchorStyles.Right
        Label1.Location = New Drawing.Point(33, 78)
        Label1.Name = "Label1"
        Label1.Size = New Drawing.Size(572, 13)
        Label1.TabIndex = 1
        Label1.Text = "..."
        Label1.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' CheckBox1
        ' 
        CheckBox1.AutoSize = True
        CheckBox1.Location = New Drawing.Point(33, 17)
        CheckBox1.Name = "CheckBox1"
        CheckBox1.Size = New Drawing.Size(85, 17)
        CheckBox1.TabIndex = 3
        CheckBox1.Text = "Values in kA"
        CheckBox1.UseVisualStyleBackColor = True
        ' 
        ' CheckBoxUseThreshold
        ' 
        CheckBoxUseThreshold.Location = New Drawing.Point(169, 3)
        CheckBoxUseThreshold.Name = "CheckBoxUseThreshold"
        CheckBoxUseThreshold.Size = New Drawing.Size(182, 45)
        CheckBoxUseThreshold.TabIndex = 4
        CheckBoxUseThreshold.Text = "The selectivity limit is given simply by the magnetic threshold of the upstream b" &
    "reaker"
        CheckBoxUseThreshold.UseVisualStyleBackColor = True
        ' 
        ' NumericUpDown1
        ' 
        NumericUpDown1.DecimalPlaces = 2
        NumericUpDown1.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        NumericUpDown1.Location = New Drawing.Point(551, 14)
        NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        NumericUpDown1.Name = "NumericUpDown1"
        NumericUpDown1.Size = New Drawing.Size(57, 20)
        NumericUpDown1.TabIndex = 5
        NumericUpDown1.TextAlign = Windows.Forms.HorizontalAlignment.Center
        NumericUpDown1.Value = New Decimal(New Integer() {13, 0, 0, 65536})
        ' 
        ' Label3
        ' 
        Label3.Location = New Drawing.Point(357, 17)
        Label3.Name = "Label3"
        Label3.Size = New Drawing.Size(197, 17)
        Label3.TabIndex = 6
        Label3.Text = "Discrimination Limit In_up/In_down >"
        Label3.TextAlign = Drawing.ContentAlignment.TopCenter
        ' 
        ' TextBox1
        ' 
        TextBox1.Location = New Drawing.Point(93, 54)
        TextBox1.Name = "TextBox1"
        TextBox1.Size = New Drawing.Size(41, 20)
        TextBox1.TabIndex = 7
        ' 
        ' ButtonAddColumn
        ' 
        ButtonAddColumn.Location = New Drawing.Point(141, 52)
        ButtonAddColumn.Name = "ButtonAddColumn"
        ButtonAddColumn.Size = New Drawing.Size(75, 23)
        ButtonAddColumn.TabIndex = 8
        ButtonAddColumn.Text = "Add column"
        ButtonAddColumn.UseVisualStyleBackColor = True
        ' 
        ' ButtonAddRow
        ' 
        ButtonAddRow.Location = New Drawing.Point(222, 52)
        ButtonAddRow.Name = "ButtonAddRow"
        ButtonAddRow.Size = New Drawing.Size(75, 23)
        ButtonAddRow.TabIndex = 9
        ButtonAddRow.Text = "Add row"
        ButtonAddRow.UseVisualStyleBackColor = True
        ButtonAddRow.Visible = False
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Drawing.Point(33, 57)
        Label4.Name = "Label4"
        Label4.Size = New Drawing.Size(56, 13)
        Label4.TabIndex = 10
        Label4.Text = "Setting (A)"
        ' 
        ' Label2
        ' 
        Label2.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Bottom Or Windows.Forms.AnchorStyles.Left
        Label2.Location = New Drawing.Point(10, 72)
        Label2.Name = "Label2"
        Label2.Size = New Drawing.Size(15, 361)
        Label2.TabIndex = 2
        Label2.Text = "..."
        ' 
        ' DiscriminationTable
        ' 
        AutoScaleDimensions = New Drawing.SizeF(96F, 96F)
        AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi
        BackColor = Drawing.Color.White
        Controls.Add(Label4)
        Controls.Add(ButtonAddRow)
        Controls.Add(ButtonAddColumn)
        Controls.Add(TextBox1)
        Controls.Add(NumericUpDown1)
        Controls.Add(Label3)
        Controls.Add(CheckBoxUseThreshold)
        Controls.Add(CheckBox1)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Controls.Add(dg)
        Name = "DiscriminationTable"
        Size = New Drawing.Size(608, 436)
        CType(dg, ComponentModel.ISupportInitialize).EndInit()
        ContextMenuStripTimeAmps.ResumeLayout(False)
        CType(NumericUpDown1, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents dg As Windows.Forms.DataGridView
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents Label2 As VerticalLabel
    Friend WithEvents CheckBox1 As Windows.Forms.CheckBox
    Friend WithEvents ContextMenuStripTimeAmps As Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem1 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteToolStripMenuItem1 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxUseThreshold As Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents ButtonAddColumn As Windows.Forms.Button
    Friend WithEvents ButtonAddRow As Windows.Forms.Button
    Friend WithEvents Label4 As Windows.Forms.Label
End Class
