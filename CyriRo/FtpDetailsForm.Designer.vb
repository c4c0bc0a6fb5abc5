<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FtpDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FtpDetailsForm))
        txtServerUrl = New TextBox()
        txtPortNumber = New TextBox()
        txtRemoteDirectory = New TextBox()
        txtUsername = New TextBox()
        lblServerUrl = New Label()
        lblPortNumber = New Label()
        lblRemoteDirectory = New Label()
        lblUsername = New Label()
        btnOk = New Button()
        btnCancel = New Button()
        lblPassword = New Label()
        txtPassword = New TextBox()
        lblPostingMethod = New Label()
        cbxPostingMethod = New ComboBox()
        txtPostingMethod = New TextBox()
        SuspendLayout()
        ' 
        ' txtServerUrl
        ' 
        txtServerUrl.Location = New Point(162, 46)
        txtServerUrl.Name = "txtServerUrl"
        txtServerUrl.Size = New Size(128, 23)
        txtServerUrl.TabIndex = 1
        txtServerUrl.Text = "asdf"
        ' 
        ' txtPortNumber
        ' 
        txtPortNumber.Location = New Point(121, 75)
        txtPortNumber.Name = "txtPortNumber"
        txtPortNumber.Size = New Size(169, 23)
        txtPortNumber.TabIndex = 2
        ' 
        ' txtRemoteDirectory
        ' 
        txtRemoteDirectory.Location = New Point(121, 104)
        txtRemoteDirectory.Name = "txtRemoteDirectory"
        txtRemoteDirectory.Size = New Size(169, 23)
        txtRemoteDirectory.TabIndex = 3
        ' 
        ' txtUsername
        ' 
        txtUsername.Location = New Point(121, 133)
        txtUsername.Name = "txtUsername"
        txtUsername.Size = New Size(169, 23)
        txtUsername.TabIndex = 4
        ' 
        ' lblServerUrl
        ' 
        lblServerUrl.AutoSize = True
        lblServerUrl.Location = New Point(48, 49)
        lblServerUrl.Name = "lblServerUrl"
        lblServerUrl.Size = New Size(63, 15)
        lblServerUrl.TabIndex = 9
        lblServerUrl.Text = "Server URL"
        ' 
        ' lblPortNumber
        ' 
        lblPortNumber.AutoSize = True
        lblPortNumber.Location = New Point(35, 78)
        lblPortNumber.Name = "lblPortNumber"
        lblPortNumber.Size = New Size(76, 15)
        lblPortNumber.TabIndex = 11
        lblPortNumber.Text = "Port Number"
        ' 
        ' lblRemoteDirectory
        ' 
        lblRemoteDirectory.AutoSize = True
        lblRemoteDirectory.Location = New Point(12, 107)
        lblRemoteDirectory.Name = "lblRemoteDirectory"
        lblRemoteDirectory.Size = New Size(99, 15)
        lblRemoteDirectory.TabIndex = 12
        lblRemoteDirectory.Text = "Remote Directory"
        ' 
        ' lblUsername
        ' 
        lblUsername.AutoSize = True
        lblUsername.Location = New Point(51, 136)
        lblUsername.Name = "lblUsername"
        lblUsername.Size = New Size(60, 15)
        lblUsername.TabIndex = 13
        lblUsername.Text = "Username"
        ' 
        ' btnOk
        ' 
        btnOk.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnOk.Location = New Point(68, 238)
        btnOk.Name = "btnOk"
        btnOk.Size = New Size(75, 23)
        btnOk.TabIndex = 6
        btnOk.Text = "OK"
        btnOk.UseVisualStyleBackColor = True
        ' 
        ' btnCancel
        ' 
        btnCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        btnCancel.Location = New Point(172, 238)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(75, 23)
        btnCancel.TabIndex = 7
        btnCancel.Text = "Cancel"
        btnCancel.UseVisualStyleBackColor = True
        ' 
        ' lblPassword
        ' 
        lblPassword.AutoSize = True
        lblPassword.Location = New Point(54, 165)
        lblPassword.Name = "lblPassword"
        lblPassword.Size = New Size(57, 15)
        lblPassword.TabIndex = 14
        lblPassword.Text = "Password"
        ' 
        ' txtPassword
        ' 
        txtPassword.Location = New Point(121, 162)
        txtPassword.Name = "txtPassword"
        txtPassword.Size = New Size(169, 23)
        txtPassword.TabIndex = 5
        txtPassword.UseSystemPasswordChar = True
        ' 
        ' lblPostingMethod
        ' 
        lblPostingMethod.AutoSize = True
        lblPostingMethod.Location = New Point(19, 20)
        lblPostingMethod.Name = "lblPostingMethod"
        lblPostingMethod.Size = New Size(92, 15)
        lblPostingMethod.TabIndex = 8
        lblPostingMethod.Text = "Posting Method"
        ' 
        ' cbxPostingMethod
        ' 
        cbxPostingMethod.DropDownStyle = ComboBoxStyle.DropDownList
        cbxPostingMethod.FormattingEnabled = True
        cbxPostingMethod.Items.AddRange(New Object() {"FTP", "SFTP"})
        cbxPostingMethod.Location = New Point(121, 17)
        cbxPostingMethod.Name = "cbxPostingMethod"
        cbxPostingMethod.Size = New Size(169, 23)
        cbxPostingMethod.TabIndex = 0
        ' 
        ' txtPostingMethod
        ' 
        txtPostingMethod.Location = New Point(122, 46)
        txtPostingMethod.Name = "txtPostingMethod"
        txtPostingMethod.ReadOnly = True
        txtPostingMethod.Size = New Size(41, 23)
        txtPostingMethod.TabIndex = 10
        txtPostingMethod.Text = "ftp://"
        txtPostingMethod.TextAlign = HorizontalAlignment.Right
        ' 
        ' FtpDetailsForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(311, 280)
        Controls.Add(txtPostingMethod)
        Controls.Add(cbxPostingMethod)
        Controls.Add(lblPostingMethod)
        Controls.Add(lblPassword)
        Controls.Add(txtPassword)
        Controls.Add(btnCancel)
        Controls.Add(btnOk)
        Controls.Add(lblUsername)
        Controls.Add(lblRemoteDirectory)
        Controls.Add(lblPortNumber)
        Controls.Add(lblServerUrl)
        Controls.Add(txtUsername)
        Controls.Add(txtRemoteDirectory)
        Controls.Add(txtPortNumber)
        Controls.Add(txtServerUrl)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        MinimizeBox = False
        Name = "FtpDetailsForm"
        StartPosition = FormStartPosition.CenterParent
        Text = "Energy Logger Settings"
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents txtServerUrl As System.Windows.Forms.TextBox
    Friend WithEvents txtPortNumber As TextBox
    Friend WithEvents txtRemoteDirectory As TextBox
    Friend WithEvents txtUsername As TextBox
    Friend WithEvents lblServerUrl As Label
    Friend WithEvents lblPortNumber As Label
    Friend WithEvents lblRemoteDirectory As Label
    Friend WithEvents lblUsername As Label
    Friend WithEvents btnOk As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents lblPassword As Label
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents lblPostingMethod As Label
    Friend WithEvents cbxPostingMethod As ComboBox
    Friend WithEvents txtPostingMethod As TextBox
End Class
