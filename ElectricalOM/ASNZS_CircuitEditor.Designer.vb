<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ASNZS_CircuitEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.ComboBoxLoadType = New System.Windows.Forms.ComboBox()
        Me.LabelGroup = New System.Windows.Forms.Label()
        Me.CheckBoxHeatedOrCooled = New System.Windows.Forms.CheckBox()
        Me.ButtonEditTypes = New System.Windows.Forms.Button()
        Me.LabelExtras = New System.Windows.Forms.Label()
        Me.DataGridViewExtras = New System.Windows.Forms.DataGridView()
        Me.ColumnID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnPoints = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnWatts = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridViewExtras, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBoxLoadType
        '
        Me.ComboBoxLoadType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLoadType.FormattingEnabled = True
        Me.ComboBoxLoadType.Location = New System.Drawing.Point(108, 12)
        Me.ComboBoxLoadType.Name = "ComboBoxLoadType"
        Me.ComboBoxLoadType.Size = New System.Drawing.Size(344, 21)
        Me.ComboBoxLoadType.TabIndex = 0
        '
        'LabelGroup
        '
        Me.LabelGroup.AutoSize = True
        Me.LabelGroup.Location = New System.Drawing.Point(12, 16)
        Me.LabelGroup.Name = "LabelGroup"
        Me.LabelGroup.Size = New System.Drawing.Size(90, 13)
        Me.LabelGroup.TabIndex = 1
        Me.LabelGroup.Text = "Appendix C load:"
        '
        'CheckBoxHeatedOrCooled
        '
        Me.CheckBoxHeatedOrCooled.AutoSize = True
        Me.CheckBoxHeatedOrCooled.Location = New System.Drawing.Point(15, 44)
        Me.CheckBoxHeatedOrCooled.Name = "CheckBoxHeatedOrCooled"
        Me.CheckBoxHeatedOrCooled.Size = New System.Drawing.Size(290, 17)
        Me.CheckBoxHeatedOrCooled.TabIndex = 2
        Me.CheckBoxHeatedOrCooled.Text = "Socket-outlets in a permanently heated or cooled area"
        Me.CheckBoxHeatedOrCooled.UseVisualStyleBackColor = True
        '
        'ButtonEditTypes
        '
        Me.ButtonEditTypes.Location = New System.Drawing.Point(15, 76)
        Me.ButtonEditTypes.Name = "ButtonEditTypes"
        Me.ButtonEditTypes.Size = New System.Drawing.Size(89, 23)
        Me.ButtonEditTypes.TabIndex = 3
        Me.ButtonEditTypes.Text = "Load types..."
        Me.ButtonEditTypes.UseVisualStyleBackColor = True
        '
        'LabelExtras
        '
        Me.LabelExtras.AutoSize = True
        Me.LabelExtras.Location = New System.Drawing.Point(12, 112)
        Me.LabelExtras.Name = "LabelExtras"
        Me.LabelExtras.Size = New System.Drawing.Size(140, 13)
        Me.LabelExtras.TabIndex = 4
        Me.LabelExtras.Text = "Extra points on the circuit"
        '
        'DataGridViewExtras
        '
        Me.DataGridViewExtras.AllowUserToAddRows = False
        Me.DataGridViewExtras.AllowUserToDeleteRows = False
        Me.DataGridViewExtras.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridViewExtras.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewExtras.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnID, Me.ColumnDescription, Me.ColumnPoints, Me.ColumnWatts})
        Me.DataGridViewExtras.Location = New System.Drawing.Point(15, 130)
        Me.DataGridViewExtras.Name = "DataGridViewExtras"
        Me.DataGridViewExtras.RowHeadersVisible = False
        Me.DataGridViewExtras.Size = New System.Drawing.Size(520, 160)
        Me.DataGridViewExtras.TabIndex = 5
        '
        'ColumnID
        '
        Me.ColumnID.HeaderText = "ID"
        Me.ColumnID.Name = "ColumnID"
        Me.ColumnID.Visible = False
        '
        'ColumnDescription
        '
        Me.ColumnDescription.HeaderText = "Load type"
        Me.ColumnDescription.Name = "ColumnDescription"
        Me.ColumnDescription.ReadOnly = True
        Me.ColumnDescription.Width = 330
        '
        'ColumnPoints
        '
        Me.ColumnPoints.HeaderText = "Points"
        Me.ColumnPoints.Name = "ColumnPoints"
        Me.ColumnPoints.Width = 70
        '
        'ColumnWatts
        '
        Me.ColumnWatts.HeaderText = "W / point"
        Me.ColumnWatts.Name = "ColumnWatts"
        Me.ColumnWatts.Width = 80
        '
        'ASNZS_CircuitEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DataGridViewExtras)
        Me.Controls.Add(Me.LabelExtras)
        Me.Controls.Add(Me.ButtonEditTypes)
        Me.Controls.Add(Me.CheckBoxHeatedOrCooled)
        Me.Controls.Add(Me.LabelGroup)
        Me.Controls.Add(Me.ComboBoxLoadType)
        Me.Name = "ASNZS_CircuitEditor"
        Me.Size = New System.Drawing.Size(549, 300)
        CType(Me.DataGridViewExtras, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ComboBoxLoadType As ComboBox
    Friend WithEvents LabelGroup As Label
    Friend WithEvents CheckBoxHeatedOrCooled As CheckBox
    Friend WithEvents ButtonEditTypes As Button
    Friend WithEvents LabelExtras As Label
    Friend WithEvents DataGridViewExtras As DataGridView
    Friend WithEvents ColumnID As DataGridViewTextBoxColumn
    Friend WithEvents ColumnDescription As DataGridViewTextBoxColumn
    Friend WithEvents ColumnPoints As DataGridViewTextBoxColumn
    Friend WithEvents ColumnWatts As DataGridViewTextBoxColumn
End Class
