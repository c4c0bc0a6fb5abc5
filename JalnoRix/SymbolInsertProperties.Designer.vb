<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SymbolInsertProperties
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
        Me.CheckBoxSnapToWall = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxWiring = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRotate = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBoxSnapToWall
        '
        Me.CheckBoxSnapToWall.AutoSize = True
        Me.CheckBoxSnapToWall.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxSnapToWall.Location = New System.Drawing.Point(2, 19)
        Me.CheckBoxSnapToWall.Name = "CheckBoxSnapToWall"
        Me.CheckBoxSnapToWall.Size = New System.Drawing.Size(88, 17)
        Me.CheckBoxSnapToWall.TabIndex = 3
        Me.CheckBoxSnapToWall.Text = "Snap to wall"
        Me.CheckBoxSnapToWall.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBoxWiring)
        Me.GroupBox1.Controls.Add(Me.CheckBoxRotate)
        Me.GroupBox1.Controls.Add(Me.CheckBoxSnapToWall)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(233, 41)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Symbol insertion properties"
        '
        'CheckBoxWiring
        '
        Me.CheckBoxWiring.AutoSize = True
        Me.CheckBoxWiring.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxWiring.Location = New System.Drawing.Point(99, 19)
        Me.CheckBoxWiring.Name = "CheckBoxWiring"
        Me.CheckBoxWiring.Size = New System.Drawing.Size(59, 17)
        Me.CheckBoxWiring.TabIndex = 5
        Me.CheckBoxWiring.Text = "Wiring"
        Me.CheckBoxWiring.UseVisualStyleBackColor = True
        '
        'CheckBoxRotate
        '
        Me.CheckBoxRotate.AutoSize = True
        Me.CheckBoxRotate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxRotate.Location = New System.Drawing.Point(168, 19)
        Me.CheckBoxRotate.Name = "CheckBoxRotate"
        Me.CheckBoxRotate.Size = New System.Drawing.Size(58, 17)
        Me.CheckBoxRotate.TabIndex = 4
        Me.CheckBoxRotate.Text = "Rotate"
        Me.CheckBoxRotate.UseVisualStyleBackColor = True
        '
        'SymbolInsertProperties
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 7.75!)
        Me.Name = "SymbolInsertProperties"
        Me.Size = New System.Drawing.Size(233, 41)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckBoxSnapToWall As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxWiring As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxRotate As System.Windows.Forms.CheckBox

End Class
