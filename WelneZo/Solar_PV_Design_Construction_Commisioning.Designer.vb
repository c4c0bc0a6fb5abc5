<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Solar_PV_Design_Construction_Commisioning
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Solar_PV_Design_Construction_Commisioning))
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.cbUse = New System.Windows.Forms.CheckBox()
        Me.picSignatureInspection = New System.Windows.Forms.PictureBox()
        Me.DateCommisioned = New DevExpress.XtraEditors.DateEdit()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtNameC = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtWebsite = New System.Windows.Forms.TextBox()
        Me.txtCompEmail = New System.Windows.Forms.TextBox()
        Me.txtEnrolment = New System.Windows.Forms.TextBox()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.txtTelephone = New System.Windows.Forms.TextBox()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.txtTown = New System.Windows.Forms.TextBox()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.txtTrading = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.picSignatureInspection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateCommisioned.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateCommisioned.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.cbUse)
        Me.GroupControl1.Controls.Add(Me.picSignatureInspection)
        Me.GroupControl1.Controls.Add(Me.DateCommisioned)
        Me.GroupControl1.Controls.Add(Me.Label14)
        Me.GroupControl1.Controls.Add(Me.Label13)
        Me.GroupControl1.Controls.Add(Me.txtNameC)
        Me.GroupControl1.Controls.Add(Me.Label12)
        Me.GroupControl1.Controls.Add(Me.Label11)
        Me.GroupControl1.Controls.Add(Me.Label19)
        Me.GroupControl1.Controls.Add(Me.txtWebsite)
        Me.GroupControl1.Controls.Add(Me.txtCompEmail)
        Me.GroupControl1.Controls.Add(Me.txtEnrolment)
        Me.GroupControl1.Controls.Add(Me.txtMobile)
        Me.GroupControl1.Controls.Add(Me.txtTelephone)
        Me.GroupControl1.Controls.Add(Me.txtPostCode)
        Me.GroupControl1.Controls.Add(Me.txtCountry)
        Me.GroupControl1.Controls.Add(Me.txtTown)
        Me.GroupControl1.Controls.Add(Me.txtAddress)
        Me.GroupControl1.Controls.Add(Me.txtTrading)
        Me.GroupControl1.Controls.Add(Me.Label10)
        Me.GroupControl1.Controls.Add(Me.Label9)
        Me.GroupControl1.Controls.Add(Me.Label8)
        Me.GroupControl1.Controls.Add(Me.Label7)
        Me.GroupControl1.Controls.Add(Me.Label6)
        Me.GroupControl1.Controls.Add(Me.Label5)
        Me.GroupControl1.Controls.Add(Me.Label4)
        Me.GroupControl1.Controls.Add(Me.Label3)
        Me.GroupControl1.Controls.Add(Me.Label2)
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(852, 354)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "FOR DESIGN, CONSTRUCTION AND INSPECTION AND TESTING"
        '
        'cbUse
        '
        Me.cbUse.AutoSize = True
        Me.cbUse.Location = New System.Drawing.Point(339, 281)
        Me.cbUse.Name = "cbUse"
        Me.cbUse.Size = New System.Drawing.Size(44, 17)
        Me.cbUse.TabIndex = 76
        Me.cbUse.Text = "Use"
        Me.cbUse.UseVisualStyleBackColor = True
        '
        'picSignatureInspection
        '
        Me.picSignatureInspection.BackColor = System.Drawing.Color.White
        Me.picSignatureInspection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSignatureInspection.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picSignatureInspection.Location = New System.Drawing.Point(269, 301)
        Me.picSignatureInspection.Name = "picSignatureInspection"
        Me.picSignatureInspection.Size = New System.Drawing.Size(173, 48)
        Me.picSignatureInspection.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSignatureInspection.TabIndex = 75
        Me.picSignatureInspection.TabStop = False
        '
        'DateCommisioned
        '
        Me.DateCommisioned.EditValue = Nothing
        Me.DateCommisioned.Location = New System.Drawing.Point(453, 302)
        Me.DateCommisioned.Name = "DateCommisioned"
        Me.DateCommisioned.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateCommisioned.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateCommisioned.Size = New System.Drawing.Size(114, 20)
        Me.DateCommisioned.TabIndex = 74
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(453, 285)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(30, 13)
        Me.Label14.TabIndex = 73
        Me.Label14.Text = "Date"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(269, 281)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 13)
        Me.Label13.TabIndex = 71
        Me.Label13.Text = "Signature"
        '
        'txtNameC
        '
        Me.txtNameC.Location = New System.Drawing.Point(9, 301)
        Me.txtNameC.Name = "txtNameC"
        Me.txtNameC.Size = New System.Drawing.Size(245, 21)
        Me.txtNameC.TabIndex = 70
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 285)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 13)
        Me.Label12.TabIndex = 69
        Me.Label12.Text = "Name(Capitals)"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 243)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(103, 15)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "Commissioned by"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 192)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(839, 36)
        Me.Label19.TabIndex = 67
        Me.Label19.Text = resources.GetString("Label19.Text")
        '
        'txtWebsite
        '
        Me.txtWebsite.Location = New System.Drawing.Point(433, 81)
        Me.txtWebsite.Name = "txtWebsite"
        Me.txtWebsite.Size = New System.Drawing.Size(414, 21)
        Me.txtWebsite.TabIndex = 66
        '
        'txtCompEmail
        '
        Me.txtCompEmail.Location = New System.Drawing.Point(433, 39)
        Me.txtCompEmail.Name = "txtCompEmail"
        Me.txtCompEmail.Size = New System.Drawing.Size(414, 21)
        Me.txtCompEmail.TabIndex = 65
        '
        'txtEnrolment
        '
        Me.txtEnrolment.Location = New System.Drawing.Point(270, 159)
        Me.txtEnrolment.Name = "txtEnrolment"
        Me.txtEnrolment.Size = New System.Drawing.Size(145, 21)
        Me.txtEnrolment.TabIndex = 64
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(270, 119)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(145, 21)
        Me.txtMobile.TabIndex = 63
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(269, 79)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(146, 21)
        Me.txtTelephone.TabIndex = 62
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(269, 39)
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(146, 21)
        Me.txtPostCode.TabIndex = 61
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(9, 159)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(246, 21)
        Me.txtCountry.TabIndex = 60
        '
        'txtTown
        '
        Me.txtTown.Location = New System.Drawing.Point(9, 119)
        Me.txtTown.Name = "txtTown"
        Me.txtTown.Size = New System.Drawing.Size(246, 21)
        Me.txtTown.TabIndex = 59
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(8, 79)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(246, 21)
        Me.txtAddress.TabIndex = 58
        '
        'txtTrading
        '
        Me.txtTrading.Location = New System.Drawing.Point(8, 39)
        Me.txtTrading.Name = "txtTrading"
        Me.txtTrading.Size = New System.Drawing.Size(246, 21)
        Me.txtTrading.TabIndex = 57
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(435, 63)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(46, 13)
        Me.Label10.TabIndex = 56
        Me.Label10.Text = "Website"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(435, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 13)
        Me.Label9.TabIndex = 55
        Me.Label9.Text = "Company email"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(270, 143)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 54
        Me.Label8.Text = "Enrolment no"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(270, 103)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "Mobile number"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(269, 63)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "Telephone no"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(269, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "Postcode"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 143)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Country"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 103)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "Town"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Address"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Trading Title"
        '
        'Solar_PV_Design_Construction_Commisioning
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "Solar_PV_Design_Construction_Commisioning"
        Me.Size = New System.Drawing.Size(852, 354)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.picSignatureInspection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateCommisioned.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateCommisioned.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Label13 As Label
    Friend WithEvents txtNameC As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents txtWebsite As TextBox
    Friend WithEvents txtCompEmail As TextBox
    Friend WithEvents txtEnrolment As TextBox
    Friend WithEvents txtMobile As TextBox
    Friend WithEvents txtTelephone As TextBox
    Friend WithEvents txtPostCode As TextBox
    Friend WithEvents txtCountry As TextBox
    Friend WithEvents txtTown As TextBox
    Friend WithEvents txtAddress As TextBox
    Friend WithEvents txtTrading As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents DateCommisioned As DevExpress.XtraEditors.DateEdit
    Friend WithEvents picSignatureInspection As PictureBox
    Friend WithEvents cbUse As CheckBox
End Class
