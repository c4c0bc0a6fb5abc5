<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InstallationInfoGeneral
    Inherits System.Windows.Forms.UserControl

    'InstallationInfoGeneral overrides dispose to clean up the component list.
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
        GroupControlClient = New DevExpress.XtraEditors.GroupControl()
        LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        RadioGroupInstallation = New DevExpress.XtraEditors.RadioGroup()
        SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        TextEditInstallationPostCode = New DevExpress.XtraEditors.TextEdit()
        LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        MemoEditExtend = New DevExpress.XtraEditors.MemoEdit()
        TextEditInstallationAddress = New DevExpress.XtraEditors.MemoEdit()
        CType(GroupControlClient, ComponentModel.ISupportInitialize).BeginInit()
        GroupControlClient.SuspendLayout()
        CType(RadioGroupInstallation.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditInstallationPostCode.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(MemoEditExtend.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditInstallationAddress.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupControlClient
        ' 
        GroupControlClient.Controls.Add(LabelControl5)
        GroupControlClient.Controls.Add(RadioGroupInstallation)
        GroupControlClient.Controls.Add(SimpleButton1)
        GroupControlClient.Controls.Add(TextEditInstallationPostCode)
        GroupControlClient.Controls.Add(LabelControl2)
        GroupControlClient.Controls.Add(LabelControl3)
        GroupControlClient.Controls.Add(LabelControl4)
        GroupControlClient.Controls.Add(MemoEditExtend)
        GroupControlClient.Controls.Add(TextEditInstallationAddress)
        GroupControlClient.Dock = DockStyle.Fill
        GroupControlClient.Location = New Point(0, 0)
        GroupControlClient.Margin = New Padding(5)
        GroupControlClient.Name = "GroupControlClient"
        GroupControlClient.Size = New Size(855, 166)
        GroupControlClient.TabIndex = 2
        GroupControlClient.Text = "INSTALLATION DETAILS"
        ' 
        ' LabelControl5
        ' 
        LabelControl5.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl5.Location = New Point(710, 70)
        LabelControl5.Margin = New Padding(4)
        LabelControl5.Name = "LabelControl5"
        LabelControl5.Size = New Size(86, 13)
        LabelControl5.TabIndex = 52
        LabelControl5.Text = "The installation is:"
        ' 
        ' RadioGroupInstallation
        ' 
        RadioGroupInstallation.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        RadioGroupInstallation.Location = New Point(709, 91)
        RadioGroupInstallation.Margin = New Padding(4)
        RadioGroupInstallation.Name = "RadioGroupInstallation"
        RadioGroupInstallation.Properties.Columns = 1
        RadioGroupInstallation.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "New installation"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "An Addition"), New DevExpress.XtraEditors.Controls.RadioGroupItem(Nothing, "An Alteration")})
        RadioGroupInstallation.Size = New Size(141, 67)
        RadioGroupInstallation.TabIndex = 51
        ' 
        ' SimpleButton1
        ' 
        SimpleButton1.Location = New Point(135, 25)
        SimpleButton1.Margin = New Padding(4)
        SimpleButton1.Name = "SimpleButton1"
        SimpleButton1.Size = New Size(35, 28)
        SimpleButton1.TabIndex = 50
        SimpleButton1.TabStop = False
        SimpleButton1.Text = "..."
        ' 
        ' TextEditInstallationPostCode
        ' 
        TextEditInstallationPostCode.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        TextEditInstallationPostCode.Location = New Point(775, 29)
        TextEditInstallationPostCode.Margin = New Padding(4)
        TextEditInstallationPostCode.Name = "TextEditInstallationPostCode"
        TextEditInstallationPostCode.Size = New Size(75, 20)
        TextEditInstallationPostCode.TabIndex = 49
        ' 
        ' LabelControl2
        ' 
        LabelControl2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl2.Location = New Point(710, 32)
        LabelControl2.Margin = New Padding(4)
        LabelControl2.Name = "LabelControl2"
        LabelControl2.Size = New Size(44, 13)
        LabelControl2.TabIndex = 48
        LabelControl2.Text = "Postcode"
        ' 
        ' LabelControl3
        ' 
        LabelControl3.Appearance.Options.UseTextOptions = True
        LabelControl3.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        LabelControl3.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        LabelControl3.Location = New Point(7, 71)
        LabelControl3.Margin = New Padding(4)
        LabelControl3.Name = "LabelControl3"
        LabelControl3.Size = New Size(163, 66)
        LabelControl3.TabIndex = 47
        LabelControl3.Text = "Extent of the fire detection and alarm system covered by this certificate:"
        ' 
        ' LabelControl4
        ' 
        LabelControl4.Location = New Point(6, 27)
        LabelControl4.Margin = New Padding(4)
        LabelControl4.Name = "LabelControl4"
        LabelControl4.Size = New Size(95, 13)
        LabelControl4.TabIndex = 45
        LabelControl4.Text = "Installation Address"
        ' 
        ' MemoEditExtend
        ' 
        MemoEditExtend.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MemoEditExtend.Location = New Point(178, 69)
        MemoEditExtend.Margin = New Padding(4)
        MemoEditExtend.Name = "MemoEditExtend"
        MemoEditExtend.Size = New Size(503, 89)
        MemoEditExtend.TabIndex = 46
        ' 
        ' TextEditInstallationAddress
        ' 
        TextEditInstallationAddress.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditInstallationAddress.Location = New Point(178, 24)
        TextEditInstallationAddress.Margin = New Padding(4)
        TextEditInstallationAddress.Name = "TextEditInstallationAddress"
        TextEditInstallationAddress.Size = New Size(503, 40)
        TextEditInstallationAddress.TabIndex = 44
        ' 
        ' InstallationInfoGeneral
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(GroupControlClient)
        Name = "InstallationInfoGeneral"
        Size = New Size(855, 166)
        CType(GroupControlClient, ComponentModel.ISupportInitialize).EndInit()
        GroupControlClient.ResumeLayout(False)
        GroupControlClient.PerformLayout()
        CType(RadioGroupInstallation.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditInstallationPostCode.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(MemoEditExtend.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditInstallationAddress.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents GroupControlClient As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents RadioGroupInstallation As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TextEditInstallationPostCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MemoEditExtend As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents TextEditInstallationAddress As DevExpress.XtraEditors.MemoEdit

End Class
