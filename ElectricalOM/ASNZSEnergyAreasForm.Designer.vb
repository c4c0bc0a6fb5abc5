<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ASNZSEnergyAreasForm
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
        Me.DataGridViewAreas = New System.Windows.Forms.DataGridView()
        Me.ColumnUse = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColumnArea = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnVA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnRange = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnKVA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LabelTotal = New System.Windows.Forms.Label()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        CType(Me.DataGridViewAreas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewAreas
        '
        Me.DataGridViewAreas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewAreas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewAreas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnUse, Me.ColumnArea, Me.ColumnVA, Me.ColumnRange, Me.ColumnKVA})
        Me.DataGridViewAreas.Location = New System.Drawing.Point(12, 12)
        Me.DataGridViewAreas.Name = "DataGridViewAreas"
        Me.DataGridViewAreas.RowHeadersWidth = 24
        Me.DataGridViewAreas.Size = New System.Drawing.Size(660, 260)
        Me.DataGridViewAreas.TabIndex = 0
        '
        'ColumnUse
        '
        Me.ColumnUse.HeaderText = "Occupancy and use"
        Me.ColumnUse.Name = "ColumnUse"
        Me.ColumnUse.Width = 300
        '
        'ColumnArea
        '
        Me.ColumnArea.HeaderText = "Area (m²)"
        Me.ColumnArea.Name = "ColumnArea"
        Me.ColumnArea.Width = 80
        '
        'ColumnVA
        '
        Me.ColumnVA.HeaderText = "VA/m²"
        Me.ColumnVA.Name = "ColumnVA"
        Me.ColumnVA.Width = 70
        '
        'ColumnRange
        '
        Me.ColumnRange.HeaderText = "Range VA/m²"
        Me.ColumnRange.Name = "ColumnRange"
        Me.ColumnRange.ReadOnly = True
        Me.ColumnRange.Width = 85
        '
        'ColumnKVA
        '
        Me.ColumnKVA.HeaderText = "kVA"
        Me.ColumnKVA.Name = "ColumnKVA"
        Me.ColumnKVA.ReadOnly = True
        Me.ColumnKVA.Width = 70
        '
        'LabelTotal
        '
        Me.LabelTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelTotal.AutoSize = True
        Me.LabelTotal.Location = New System.Drawing.Point(12, 287)
        Me.LabelTotal.Name = "LabelTotal"
        Me.LabelTotal.Size = New System.Drawing.Size(80, 15)
        Me.LabelTotal.TabIndex = 1
        Me.LabelTotal.Text = "Total: 0 kVA"
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(516, 282)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 25)
        Me.ButtonOK.TabIndex = 2
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(597, 282)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 25)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ASNZSEnergyAreasForm
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(684, 316)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.LabelTotal)
        Me.Controls.Add(Me.DataGridViewAreas)
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.Name = "ASNZSEnergyAreasForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AS/NZS 3000 Table C3 - floor areas"
        CType(Me.DataGridViewAreas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridViewAreas As DataGridView
    Friend WithEvents ColumnUse As DataGridViewComboBoxColumn
    Friend WithEvents ColumnArea As DataGridViewTextBoxColumn
    Friend WithEvents ColumnVA As DataGridViewTextBoxColumn
    Friend WithEvents ColumnRange As DataGridViewTextBoxColumn
    Friend WithEvents ColumnKVA As DataGridViewTextBoxColumn
    Friend WithEvents LabelTotal As Label
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button
End Class
