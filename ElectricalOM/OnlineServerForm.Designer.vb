<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OnlineServerForm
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
        Me.lblServerKey = New System.Windows.Forms.Label()
        Me.txtServerKey = New System.Windows.Forms.TextBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.cbxEnable = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lblServerKey
        '
        Me.lblServerKey.AutoSize = True
        Me.lblServerKey.Location = New System.Drawing.Point(10, 67)
        Me.lblServerKey.Name = "lblServerKey"
        Me.lblServerKey.Size = New System.Drawing.Size(64, 15)
        Me.lblServerKey.TabIndex = 0
        Me.lblServerKey.Text = "Server Key:"
        '
        'txtServerKey
        '
        Me.txtServerKey.Location = New System.Drawing.Point(80, 59)
        Me.txtServerKey.Name = "txtServerKey"
        Me.txtServerKey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtServerKey.ReadOnly = True
        Me.txtServerKey.Size = New System.Drawing.Size(208, 23)
        Me.txtServerKey.TabIndex = 2
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(140, 105)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(63, 23)
        Me.btnApply.TabIndex = 3
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'cbxEnable
        '
        Me.cbxEnable.AutoSize = True
        Me.cbxEnable.Location = New System.Drawing.Point(12, 24)
        Me.cbxEnable.Name = "cbxEnable"
        Me.cbxEnable.Size = New System.Drawing.Size(61, 19)
        Me.cbxEnable.TabIndex = 1
        Me.cbxEnable.Text = "Enable"
        Me.cbxEnable.UseVisualStyleBackColor = True
        '
        'OnlineServerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(342, 140)
        Me.Controls.Add(Me.cbxEnable)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.txtServerKey)
        Me.Controls.Add(Me.lblServerKey)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "OnlineServerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Online Server Mode"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblServerKey As Label
    Friend WithEvents txtServerKey As TextBox
    Friend WithEvents btnApply As Button
    Friend WithEvents cbxEnable As CheckBox
End Class
