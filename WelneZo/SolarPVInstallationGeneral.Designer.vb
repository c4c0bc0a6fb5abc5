<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SolarPVInstallationGeneral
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
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.TextEditInstallationPostCode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditInstallationAddress = New DevExpress.XtraEditors.MemoEdit()
        Me.GroupControlSolarPVDetails = New DevExpress.XtraEditors.GroupControl()
        Me.TextBoxCircuitsTest = New System.Windows.Forms.TextBox()
        Me.TextBoxPerformance = New System.Windows.Forms.TextBox()
        Me.TextBoxLocation = New System.Windows.Forms.TextBox()
        Me.TextBoxRatedPower = New System.Windows.Forms.TextBox()
        Me.TextBoxInstallationDet = New System.Windows.Forms.TextBox()
        Me.CheckBoxPeriodicVer = New System.Windows.Forms.CheckBox()
        Me.CheckBoxInitialVer = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.TextEditInstallationPostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditInstallationAddress.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControlSolarPVDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlSolarPVDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(112, 37)
        Me.SimpleButton1.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(35, 28)
        Me.SimpleButton1.TabIndex = 59
        Me.SimpleButton1.TabStop = False
        Me.SimpleButton1.Text = "..."
        '
        'TextEditInstallationPostCode
        '
        Me.TextEditInstallationPostCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditInstallationPostCode.Location = New System.Drawing.Point(752, 41)
        Me.TextEditInstallationPostCode.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditInstallationPostCode.Name = "TextEditInstallationPostCode"
        Me.TextEditInstallationPostCode.Size = New System.Drawing.Size(100, 20)
        Me.TextEditInstallationPostCode.TabIndex = 58
        '
        'LabelControl2
        '
        Me.LabelControl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl2.Location = New System.Drawing.Point(697, 44)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(44, 13)
        Me.LabelControl2.TabIndex = 57
        Me.LabelControl2.Text = "Postcode"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(9, 39)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(4)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(95, 13)
        Me.LabelControl4.TabIndex = 54
        Me.LabelControl4.Text = "Installation Address"
        '
        'TextEditInstallationAddress
        '
        Me.TextEditInstallationAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEditInstallationAddress.Location = New System.Drawing.Point(155, 36)
        Me.TextEditInstallationAddress.Margin = New System.Windows.Forms.Padding(4)
        Me.TextEditInstallationAddress.Name = "TextEditInstallationAddress"
        Me.TextEditInstallationAddress.Size = New System.Drawing.Size(503, 53)
        Me.TextEditInstallationAddress.TabIndex = 53
        '
        'GroupControlSolarPVDetails
        '
        Me.GroupControlSolarPVDetails.Controls.Add(Me.SimpleButton1)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.TextBoxCircuitsTest)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.TextEditInstallationPostCode)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.TextBoxPerformance)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.LabelControl2)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.TextBoxLocation)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.LabelControl4)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.TextBoxRatedPower)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.TextEditInstallationAddress)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.TextBoxInstallationDet)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.CheckBoxPeriodicVer)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.CheckBoxInitialVer)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.Label6)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.Label5)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.Label4)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.Label3)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.Label2)
        Me.GroupControlSolarPVDetails.Controls.Add(Me.Label1)
        Me.GroupControlSolarPVDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControlSolarPVDetails.Location = New System.Drawing.Point(0, 0)
        Me.GroupControlSolarPVDetails.Name = "GroupControlSolarPVDetails"
        Me.GroupControlSolarPVDetails.Size = New System.Drawing.Size(869, 359)
        Me.GroupControlSolarPVDetails.TabIndex = 1
        Me.GroupControlSolarPVDetails.Text = "Details of Installation and Solar PV System"
        '
        'TextBoxCircuitsTest
        '
        Me.TextBoxCircuitsTest.Location = New System.Drawing.Point(337, 330)
        Me.TextBoxCircuitsTest.Name = "TextBoxCircuitsTest"
        Me.TextBoxCircuitsTest.Size = New System.Drawing.Size(515, 21)
        Me.TextBoxCircuitsTest.TabIndex = 12
        '
        'TextBoxPerformance
        '
        Me.TextBoxPerformance.Location = New System.Drawing.Point(337, 276)
        Me.TextBoxPerformance.Name = "TextBoxPerformance"
        Me.TextBoxPerformance.Size = New System.Drawing.Size(515, 21)
        Me.TextBoxPerformance.TabIndex = 11
        '
        'TextBoxLocation
        '
        Me.TextBoxLocation.Location = New System.Drawing.Point(337, 222)
        Me.TextBoxLocation.Name = "TextBoxLocation"
        Me.TextBoxLocation.Size = New System.Drawing.Size(515, 21)
        Me.TextBoxLocation.TabIndex = 10
        '
        'TextBoxRatedPower
        '
        Me.TextBoxRatedPower.Location = New System.Drawing.Point(337, 168)
        Me.TextBoxRatedPower.Name = "TextBoxRatedPower"
        Me.TextBoxRatedPower.Size = New System.Drawing.Size(353, 21)
        Me.TextBoxRatedPower.TabIndex = 9
        '
        'TextBoxInstallationDet
        '
        Me.TextBoxInstallationDet.Location = New System.Drawing.Point(17, 170)
        Me.TextBoxInstallationDet.Multiline = True
        Me.TextBoxInstallationDet.Name = "TextBoxInstallationDet"
        Me.TextBoxInstallationDet.Size = New System.Drawing.Size(261, 168)
        Me.TextBoxInstallationDet.TabIndex = 8
        '
        'CheckBoxPeriodicVer
        '
        Me.CheckBoxPeriodicVer.AutoSize = True
        Me.CheckBoxPeriodicVer.Location = New System.Drawing.Point(707, 193)
        Me.CheckBoxPeriodicVer.Name = "CheckBoxPeriodicVer"
        Me.CheckBoxPeriodicVer.Size = New System.Drawing.Size(119, 17)
        Me.CheckBoxPeriodicVer.TabIndex = 7
        Me.CheckBoxPeriodicVer.Text = "Periodic Verification"
        Me.CheckBoxPeriodicVer.UseVisualStyleBackColor = True
        '
        'CheckBoxInitialVer
        '
        Me.CheckBoxInitialVer.AutoSize = True
        Me.CheckBoxInitialVer.Location = New System.Drawing.Point(707, 170)
        Me.CheckBoxInitialVer.Name = "CheckBoxInitialVer"
        Me.CheckBoxInitialVer.Size = New System.Drawing.Size(108, 17)
        Me.CheckBoxInitialVer.TabIndex = 6
        Me.CheckBoxInitialVer.Text = "Initial verification"
        Me.CheckBoxInitialVer.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(707, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "This certificate is for"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(337, 307)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Circuits tested"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(337, 253)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(156, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Estimated System performance"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(337, 199)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Location"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(337, 145)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Rated power (kW DC)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(261, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Description of installation ( key components installed)"
        '
        'SolarPVInstallationGeneral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControlSolarPVDetails)
        Me.Name = "SolarPVInstallationGeneral"
        Me.Size = New System.Drawing.Size(869, 359)
        CType(Me.TextEditInstallationPostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditInstallationAddress.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControlSolarPVDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlSolarPVDetails.ResumeLayout(False)
        Me.GroupControlSolarPVDetails.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TextEditInstallationPostCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditInstallationAddress As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents GroupControlSolarPVDetails As DevExpress.XtraEditors.GroupControl
    Friend WithEvents CheckBoxPeriodicVer As CheckBox
    Friend WithEvents CheckBoxInitialVer As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxCircuitsTest As TextBox
    Friend WithEvents TextBoxPerformance As TextBox
    Friend WithEvents TextBoxLocation As TextBox
    Friend WithEvents TextBoxRatedPower As TextBox
    Friend WithEvents TextBoxInstallationDet As TextBox
End Class
