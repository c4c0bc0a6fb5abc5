<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FireAlarmControl_5_Inspection_Page1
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
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FireAlarmControl_5_Inspection_Page1))
        GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        ContextMenuStrip2 = New ContextMenuStrip(components)
        SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        ContextMenuStrip1 = New ContextMenuStrip(components)
        MemoEdit_Limitations = New DevExpress.XtraEditors.MemoEdit()
        LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        MemoEdit_Extent = New DevExpress.XtraEditors.MemoEdit()
        LabelControl22 = New DevExpress.XtraEditors.LabelControl()
        GroupControl_Installation = New DevExpress.XtraEditors.GroupControl()
        SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        MemoEdit_SystemDetails = New DevExpress.XtraEditors.MemoEdit()
        TextEdit_InstallationPostCode = New DevExpress.XtraEditors.TextEdit()
        LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        LabelControlAddress = New DevExpress.XtraEditors.LabelControl()
        MemoEdit_InstallationAddress = New DevExpress.XtraEditors.MemoEdit()
        ElectricalContractorDetailsGeneral1 = New ElectricalContractorDetailsGeneral()
        CerficateAcceptanceGeneral1 = New CerficateAcceptanceGeneral()
        ClientInfoGeneral1 = New ClientInfoGeneral()
        CType(GroupControl1, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl1.SuspendLayout()
        CType(MemoEdit_Limitations.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(MemoEdit_Extent.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControl_Installation, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl_Installation.SuspendLayout()
        CType(MemoEdit_SystemDetails.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEdit_InstallationPostCode.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(MemoEdit_InstallationAddress.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupControl1
        ' 
        GroupControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControl1.Controls.Add(SimpleButton3)
        GroupControl1.Controls.Add(SimpleButton2)
        GroupControl1.Controls.Add(MemoEdit_Limitations)
        GroupControl1.Controls.Add(LabelControl1)
        GroupControl1.Controls.Add(MemoEdit_Extent)
        GroupControl1.Controls.Add(LabelControl22)
        GroupControl1.Location = New Point(5, 312)
        GroupControl1.Margin = New Padding(4)
        GroupControl1.Name = "GroupControl1"
        GroupControl1.Size = New Size(871, 268)
        GroupControl1.TabIndex = 12
        GroupControl1.Text = "3. EXTENT OF THE INSTALLATION AND LIMITATIONS OF THE INSPECTION AND SERVICING"
        ' 
        ' SimpleButton3
        ' 
        SimpleButton3.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButton3.ContextMenuStrip = ContextMenuStrip2
        SimpleButton3.Location = New Point(844, 148)
        SimpleButton3.Name = "SimpleButton3"
        SimpleButton3.Size = New Size(22, 23)
        SimpleButton3.TabIndex = 61
        SimpleButton3.TabStop = False
        SimpleButton3.Text = "..."
        ' 
        ' ContextMenuStrip2
        ' 
        ContextMenuStrip2.Name = "ContextMenuStrip1"
        ContextMenuStrip2.Size = New Size(61, 4)
        ' 
        ' SimpleButton2
        ' 
        SimpleButton2.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButton2.ContextMenuStrip = ContextMenuStrip1
        SimpleButton2.Location = New Point(844, 23)
        SimpleButton2.Name = "SimpleButton2"
        SimpleButton2.Size = New Size(22, 23)
        SimpleButton2.TabIndex = 60
        SimpleButton2.TabStop = False
        SimpleButton2.Text = "..."
        ' 
        ' ContextMenuStrip1
        ' 
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New Size(61, 4)
        ' 
        ' MemoEdit_Limitations
        ' 
        MemoEdit_Limitations.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MemoEdit_Limitations.Location = New Point(5, 172)
        MemoEdit_Limitations.Name = "MemoEdit_Limitations"
        MemoEdit_Limitations.Size = New Size(861, 90)
        MemoEdit_Limitations.TabIndex = 57
        ' 
        ' LabelControl1
        ' 
        LabelControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        LabelControl1.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl1.Location = New Point(11, 147)
        LabelControl1.Margin = New Padding(4)
        LabelControl1.Name = "LabelControl1"
        LabelControl1.Size = New Size(848, 24)
        LabelControl1.TabIndex = 56
        LabelControl1.Text = "Agreed and operational limitations of the inspection and servicing (include reasons and person agreed with):"
        ' 
        ' MemoEdit_Extent
        ' 
        MemoEdit_Extent.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MemoEdit_Extent.Location = New Point(6, 50)
        MemoEdit_Extent.Name = "MemoEdit_Extent"
        MemoEdit_Extent.Size = New Size(860, 90)
        MemoEdit_Extent.TabIndex = 55
        ' 
        ' LabelControl22
        ' 
        LabelControl22.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        LabelControl22.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl22.Location = New Point(6, 22)
        LabelControl22.Margin = New Padding(4)
        LabelControl22.Name = "LabelControl22"
        LabelControl22.Size = New Size(848, 24)
        LabelControl22.TabIndex = 4
        LabelControl22.Text = "Extent of the fire detection and alarm system covered by this report:"
        ' 
        ' GroupControl_Installation
        ' 
        GroupControl_Installation.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControl_Installation.Controls.Add(SimpleButton1)
        GroupControl_Installation.Controls.Add(LabelControl6)
        GroupControl_Installation.Controls.Add(MemoEdit_SystemDetails)
        GroupControl_Installation.Controls.Add(TextEdit_InstallationPostCode)
        GroupControl_Installation.Controls.Add(LabelControl5)
        GroupControl_Installation.Controls.Add(LabelControlAddress)
        GroupControl_Installation.Controls.Add(MemoEdit_InstallationAddress)
        GroupControl_Installation.Location = New Point(4, 141)
        GroupControl_Installation.Name = "GroupControl_Installation"
        GroupControl_Installation.Size = New Size(872, 164)
        GroupControl_Installation.TabIndex = 13
        GroupControl_Installation.Text = "2. DETAILS OF THE FIRE DETECTION AND ALARM SYSTEM"
        ' 
        ' SimpleButton1
        ' 
        SimpleButton1.Location = New Point(110, 24)
        SimpleButton1.Margin = New Padding(4)
        SimpleButton1.Name = "SimpleButton1"
        SimpleButton1.Size = New Size(35, 28)
        SimpleButton1.TabIndex = 51
        SimpleButton1.TabStop = False
        SimpleButton1.Text = "..."
        ' 
        ' LabelControl6
        ' 
        LabelControl6.Location = New Point(7, 84)
        LabelControl6.Margin = New Padding(5)
        LabelControl6.Name = "LabelControl6"
        LabelControl6.Size = New Size(101, 13)
        LabelControl6.TabIndex = 46
        LabelControl6.Text = "Details of the system"
        ' 
        ' MemoEdit_SystemDetails
        ' 
        MemoEdit_SystemDetails.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MemoEdit_SystemDetails.Location = New Point(149, 83)
        MemoEdit_SystemDetails.Margin = New Padding(4)
        MemoEdit_SystemDetails.Name = "MemoEdit_SystemDetails"
        MemoEdit_SystemDetails.Size = New Size(717, 75)
        MemoEdit_SystemDetails.TabIndex = 45
        ' 
        ' TextEdit_InstallationPostCode
        ' 
        TextEdit_InstallationPostCode.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        TextEdit_InstallationPostCode.Location = New Point(766, 54)
        TextEdit_InstallationPostCode.Margin = New Padding(5)
        TextEdit_InstallationPostCode.Name = "TextEdit_InstallationPostCode"
        TextEdit_InstallationPostCode.Size = New Size(100, 20)
        TextEdit_InstallationPostCode.TabIndex = 9
        ' 
        ' LabelControl5
        ' 
        LabelControl5.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        LabelControl5.Location = New Point(710, 59)
        LabelControl5.Margin = New Padding(5)
        LabelControl5.Name = "LabelControl5"
        LabelControl5.Size = New Size(44, 13)
        LabelControl5.TabIndex = 8
        LabelControl5.Text = "Postcode"
        ' 
        ' LabelControlAddress
        ' 
        LabelControlAddress.Location = New Point(6, 31)
        LabelControlAddress.Margin = New Padding(5)
        LabelControlAddress.Name = "LabelControlAddress"
        LabelControlAddress.Size = New Size(95, 13)
        LabelControlAddress.TabIndex = 7
        LabelControlAddress.Text = "Installation Address"
        ' 
        ' MemoEdit_InstallationAddress
        ' 
        MemoEdit_InstallationAddress.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MemoEdit_InstallationAddress.Location = New Point(149, 23)
        MemoEdit_InstallationAddress.Margin = New Padding(5)
        MemoEdit_InstallationAddress.Name = "MemoEdit_InstallationAddress"
        MemoEdit_InstallationAddress.Size = New Size(516, 49)
        MemoEdit_InstallationAddress.TabIndex = 6
        ' 
        ' ElectricalContractorDetailsGeneral1
        ' 
        ElectricalContractorDetailsGeneral1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ElectricalContractorDetailsGeneral1.Location = New Point(4, 817)
        ElectricalContractorDetailsGeneral1.Name = "ElectricalContractorDetailsGeneral1"
        ElectricalContractorDetailsGeneral1.Size = New Size(872, 142)
        ElectricalContractorDetailsGeneral1.TabIndex = 11
        ElectricalContractorDetailsGeneral1.Title = "5. DETAILS OF THE ELECTRICAL CONTRACTOR"
        ' 
        ' CerficateAcceptanceGeneral1
        ' 
        CerficateAcceptanceGeneral1.AcceptanceDetails = resources.GetString("CerficateAcceptanceGeneral1.AcceptanceDetails")
        CerficateAcceptanceGeneral1.AcceptanceNote = "For the INSPECTION and SERVICING of the system:"
        CerficateAcceptanceGeneral1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CerficateAcceptanceGeneral1.AutoScroll = True
        CerficateAcceptanceGeneral1.Location = New Point(5, 587)
        CerficateAcceptanceGeneral1.Name = "CerficateAcceptanceGeneral1"
        CerficateAcceptanceGeneral1.Size = New Size(871, 224)
        CerficateAcceptanceGeneral1.TabIndex = 10
        CerficateAcceptanceGeneral1.Title = "4. CERTIFICATION OF DESIGN"
        ' 
        ' ClientInfoGeneral1
        ' 
        ClientInfoGeneral1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ClientInfoGeneral1.Location = New Point(4, 5)
        ClientInfoGeneral1.Name = "ClientInfoGeneral1"
        ClientInfoGeneral1.Size = New Size(872, 130)
        ClientInfoGeneral1.TabIndex = 7
        ClientInfoGeneral1.Title = "1. DETAILS OF THE CLIENT"
        ' 
        ' FireAlarmControl_5_Inspection_Page1
        ' 
        AutoScaleDimensions = New SizeF(96.0F, 96.0F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(GroupControl_Installation)
        Controls.Add(GroupControl1)
        Controls.Add(ElectricalContractorDetailsGeneral1)
        Controls.Add(CerficateAcceptanceGeneral1)
        Controls.Add(ClientInfoGeneral1)
        Name = "FireAlarmControl_5_Inspection_Page1"
        Size = New Size(879, 964)
        CType(GroupControl1, ComponentModel.ISupportInitialize).EndInit()
        GroupControl1.ResumeLayout(False)
        CType(MemoEdit_Limitations.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(MemoEdit_Extent.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControl_Installation, ComponentModel.ISupportInitialize).EndInit()
        GroupControl_Installation.ResumeLayout(False)
        GroupControl_Installation.PerformLayout()
        CType(MemoEdit_SystemDetails.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEdit_InstallationPostCode.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(MemoEdit_InstallationAddress.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)

    End Sub

    Friend WithEvents ClientInfoGeneral1 As ClientInfoGeneral
    Friend WithEvents CerficateAcceptanceGeneral1 As CerficateAcceptanceGeneral
    Friend WithEvents ElectricalContractorDetailsGeneral1 As ElectricalContractorDetailsGeneral
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents MemoEdit_Extent As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl22 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl_Installation As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TextEdit_InstallationPostCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControlAddress As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MemoEdit_InstallationAddress As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MemoEdit_SystemDetails As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents MemoEdit_Limitations As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton

End Class
