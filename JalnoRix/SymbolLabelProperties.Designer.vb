<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SymbolLabelProperties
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
        Me.CheckBoxShowPrefix = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFeeder = New System.Windows.Forms.CheckBox()
        Me.CheckBoxWay = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'CheckBoxShowPrefix
        '
        Me.CheckBoxShowPrefix.AutoSize = True
        Me.CheckBoxShowPrefix.Checked = True
        Me.CheckBoxShowPrefix.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxShowPrefix.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxShowPrefix.Location = New System.Drawing.Point(4, 3)
        Me.CheckBoxShowPrefix.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxShowPrefix.Name = "CheckBoxShowPrefix"
        Me.CheckBoxShowPrefix.Size = New System.Drawing.Size(85, 17)
        Me.CheckBoxShowPrefix.TabIndex = 0
        Me.CheckBoxShowPrefix.Text = "Show prefix"
        Me.CheckBoxShowPrefix.ThreeState = True
        Me.CheckBoxShowPrefix.UseVisualStyleBackColor = True
        '
        'CheckBoxFeeder
        '
        Me.CheckBoxFeeder.AutoSize = True
        Me.CheckBoxFeeder.Checked = True
        Me.CheckBoxFeeder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxFeeder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxFeeder.Location = New System.Drawing.Point(4, 30)
        Me.CheckBoxFeeder.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxFeeder.Name = "CheckBoxFeeder"
        Me.CheckBoxFeeder.Size = New System.Drawing.Size(89, 17)
        Me.CheckBoxFeeder.TabIndex = 1
        Me.CheckBoxFeeder.Text = "Show feeder"
        Me.CheckBoxFeeder.ThreeState = True
        Me.CheckBoxFeeder.UseVisualStyleBackColor = True
        '
        'CheckBoxWay
        '
        Me.CheckBoxWay.AutoSize = True
        Me.CheckBoxWay.Checked = True
        Me.CheckBoxWay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxWay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxWay.Location = New System.Drawing.Point(4, 57)
        Me.CheckBoxWay.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxWay.Name = "CheckBoxWay"
        Me.CheckBoxWay.Size = New System.Drawing.Size(76, 17)
        Me.CheckBoxWay.TabIndex = 2
        Me.CheckBoxWay.Text = "Show way"
        Me.CheckBoxWay.ThreeState = True
        Me.CheckBoxWay.UseVisualStyleBackColor = True
        '
        'SymbolLabelProperties
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.CheckBoxWay)
        Me.Controls.Add(Me.CheckBoxFeeder)
        Me.Controls.Add(Me.CheckBoxShowPrefix)
        Me.Font = New System.Drawing.Font("Segoe UI", 7.75!)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "SymbolLabelProperties"
        Me.Size = New System.Drawing.Size(134, 77)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBoxShowPrefix As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFeeder As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxWay As System.Windows.Forms.CheckBox


End Class
