<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LimitationsOfFalseAlarms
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
        GroupControlClient = New DevExpress.XtraEditors.GroupControl()
        MemoEdit_SystemLimitation_OtherMeasuresText = New DevExpress.XtraEditors.MemoEdit()
        CheckEdit10 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit9 = New DevExpress.XtraEditors.CheckEdit()
        LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        TextEdit_SystemLimitation_StaffAlarmTransmitMinutes = New DevExpress.XtraEditors.TextEdit()
        CheckEdit8 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit7 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit6 = New DevExpress.XtraEditors.CheckEdit()
        TextEdit_SystemLimitation_TimeRelatedDetails = New DevExpress.XtraEditors.TextEdit()
        CheckEdit5 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit4 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit3 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit2 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        CType(GroupControlClient, ComponentModel.ISupportInitialize).BeginInit()
        GroupControlClient.SuspendLayout()
        CType(MemoEdit_SystemLimitation_OtherMeasuresText.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit10.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit9.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEdit_SystemLimitation_StaffAlarmTransmitMinutes.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit8.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit7.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit6.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEdit_SystemLimitation_TimeRelatedDetails.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit5.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit4.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit3.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit2.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupControlClient
        ' 
        GroupControlClient.Controls.Add(MemoEdit_SystemLimitation_OtherMeasuresText)
        GroupControlClient.Controls.Add(CheckEdit10)
        GroupControlClient.Controls.Add(CheckEdit9)
        GroupControlClient.Controls.Add(LabelControl10)
        GroupControlClient.Controls.Add(TextEdit_SystemLimitation_StaffAlarmTransmitMinutes)
        GroupControlClient.Controls.Add(CheckEdit8)
        GroupControlClient.Controls.Add(CheckEdit7)
        GroupControlClient.Controls.Add(CheckEdit6)
        GroupControlClient.Controls.Add(TextEdit_SystemLimitation_TimeRelatedDetails)
        GroupControlClient.Controls.Add(CheckEdit5)
        GroupControlClient.Controls.Add(CheckEdit4)
        GroupControlClient.Controls.Add(CheckEdit3)
        GroupControlClient.Controls.Add(CheckEdit2)
        GroupControlClient.Controls.Add(CheckEdit1)
        GroupControlClient.Controls.Add(LabelControl4)
        GroupControlClient.Dock = DockStyle.Fill
        GroupControlClient.Location = New Point(0, 0)
        GroupControlClient.Margin = New Padding(6, 6, 6, 6)
        GroupControlClient.Name = "GroupControlClient"
        GroupControlClient.Size = New Size(999, 435)
        GroupControlClient.TabIndex = 2
        GroupControlClient.Text = "LIMITATIONS OF FALSE ALARMS"
        ' 
        ' MemoEdit_SystemLimitation_OtherMeasuresText
        ' 
        MemoEdit_SystemLimitation_OtherMeasuresText.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MemoEdit_SystemLimitation_OtherMeasuresText.Location = New Point(24, 353)
        MemoEdit_SystemLimitation_OtherMeasuresText.Margin = New Padding(5, 5, 5, 5)
        MemoEdit_SystemLimitation_OtherMeasuresText.Name = "MemoEdit_SystemLimitation_OtherMeasuresText"
        MemoEdit_SystemLimitation_OtherMeasuresText.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        MemoEdit_SystemLimitation_OtherMeasuresText.Properties.Appearance.Options.UseFont = True
        MemoEdit_SystemLimitation_OtherMeasuresText.Size = New Size(969, 75)
        MemoEdit_SystemLimitation_OtherMeasuresText.TabIndex = 88
        ' 
        ' CheckEdit10
        ' 
        CheckEdit10.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit10.Location = New Point(7, 325)
        CheckEdit10.Margin = New Padding(4, 3, 4, 3)
        CheckEdit10.Name = "CheckEdit10"
        CheckEdit10.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit10.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        CheckEdit10.Properties.Caption = "Other measures as follows:"
        CheckEdit10.Size = New Size(1128, 20)
        CheckEdit10.TabIndex = 87
        ' 
        ' CheckEdit9
        ' 
        CheckEdit9.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit9.Location = New Point(7, 297)
        CheckEdit9.Margin = New Padding(4, 3, 4, 3)
        CheckEdit9.Name = "CheckEdit9"
        CheckEdit9.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit9.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        CheckEdit9.Properties.Caption = "Appropriate guidance has been provided for the user to enable limitation of false alarms"
        CheckEdit9.Size = New Size(677, 20)
        CheckEdit9.TabIndex = 86
        ' 
        ' LabelControl10
        ' 
        LabelControl10.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        LabelControl10.Appearance.Options.UseTextOptions = True
        LabelControl10.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        LabelControl10.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        LabelControl10.Location = New Point(424, 267)
        LabelControl10.Margin = New Padding(5, 5, 5, 5)
        LabelControl10.Name = "LabelControl10"
        LabelControl10.Size = New Size(197, 21)
        LabelControl10.TabIndex = 85
        LabelControl10.Text = "minutes"
        ' 
        ' TextEdit_SystemLimitation_StaffAlarmTransmitMinutes
        ' 
        TextEdit_SystemLimitation_StaffAlarmTransmitMinutes.Location = New Point(373, 267)
        TextEdit_SystemLimitation_StaffAlarmTransmitMinutes.Margin = New Padding(4, 3, 4, 3)
        TextEdit_SystemLimitation_StaffAlarmTransmitMinutes.Name = "TextEdit_SystemLimitation_StaffAlarmTransmitMinutes"
        TextEdit_SystemLimitation_StaffAlarmTransmitMinutes.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        TextEdit_SystemLimitation_StaffAlarmTransmitMinutes.Properties.Appearance.Options.UseFont = True
        TextEdit_SystemLimitation_StaffAlarmTransmitMinutes.Size = New Size(44, 20)
        TextEdit_SystemLimitation_StaffAlarmTransmitMinutes.TabIndex = 84
        ' 
        ' CheckEdit8
        ' 
        CheckEdit8.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit8.Location = New Point(24, 267)
        CheckEdit8.Margin = New Padding(4, 3, 4, 3)
        CheckEdit8.Name = "CheckEdit8"
        CheckEdit8.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit8.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        CheckEdit8.Properties.Caption = "ii) transmission of signals to an alarm receiving centre for:"
        CheckEdit8.Size = New Size(503, 20)
        CheckEdit8.TabIndex = 83
        ' 
        ' CheckEdit7
        ' 
        CheckEdit7.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit7.Location = New Point(24, 238)
        CheckEdit7.Margin = New Padding(4, 3, 4, 3)
        CheckEdit7.Name = "CheckEdit7"
        CheckEdit7.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit7.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        CheckEdit7.Properties.Caption = "i) a general alarm"
        CheckEdit7.Size = New Size(415, 20)
        CheckEdit7.TabIndex = 82
        ' 
        ' CheckEdit6
        ' 
        CheckEdit6.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit6.Location = New Point(7, 209)
        CheckEdit6.Margin = New Padding(4, 3, 4, 3)
        CheckEdit6.Name = "CheckEdit6"
        CheckEdit6.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit6.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        CheckEdit6.Properties.Caption = "Fire signals for automatic fire detectors result initially in a staff alarm, which delays:"
        CheckEdit6.Size = New Size(1128, 20)
        CheckEdit6.TabIndex = 81
        ' 
        ' TextEdit_SystemLimitation_TimeRelatedDetails
        ' 
        TextEdit_SystemLimitation_TimeRelatedDetails.Location = New Point(312, 179)
        TextEdit_SystemLimitation_TimeRelatedDetails.Margin = New Padding(4, 3, 4, 3)
        TextEdit_SystemLimitation_TimeRelatedDetails.Name = "TextEdit_SystemLimitation_TimeRelatedDetails"
        TextEdit_SystemLimitation_TimeRelatedDetails.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        TextEdit_SystemLimitation_TimeRelatedDetails.Properties.Appearance.Options.UseFont = True
        TextEdit_SystemLimitation_TimeRelatedDetails.Size = New Size(531, 20)
        TextEdit_SystemLimitation_TimeRelatedDetails.TabIndex = 80
        ' 
        ' CheckEdit5
        ' 
        CheckEdit5.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit5.Location = New Point(7, 180)
        CheckEdit5.Margin = New Padding(4, 3, 4, 3)
        CheckEdit5.Name = "CheckEdit5"
        CheckEdit5.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit5.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        CheckEdit5.Properties.Caption = "A time-related system has been specified. Details:"
        CheckEdit5.Size = New Size(1128, 20)
        CheckEdit5.TabIndex = 50
        ' 
        ' CheckEdit4
        ' 
        CheckEdit4.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit4.Location = New Point(7, 150)
        CheckEdit4.Margin = New Padding(4, 3, 4, 3)
        CheckEdit4.Name = "CheckEdit4"
        CheckEdit4.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit4.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        CheckEdit4.Properties.Caption = "An appropriate multi-sensor system has been specified"
        CheckEdit4.Size = New Size(988, 20)
        CheckEdit4.TabIndex = 49
        ' 
        ' CheckEdit3
        ' 
        CheckEdit3.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit3.Location = New Point(7, 121)
        CheckEdit3.Margin = New Padding(4, 3, 4, 3)
        CheckEdit3.Name = "CheckEdit3"
        CheckEdit3.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit3.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        CheckEdit3.Properties.Caption = "An appropriate analogue system has been specified"
        CheckEdit3.Size = New Size(1128, 20)
        CheckEdit3.TabIndex = 48
        ' 
        ' CheckEdit2
        ' 
        CheckEdit2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit2.Location = New Point(7, 80)
        CheckEdit2.Margin = New Padding(4, 3, 4, 3)
        CheckEdit2.Name = "CheckEdit2"
        CheckEdit2.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit2.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        CheckEdit2.Properties.Caption = "The system incorporates automatic fire detectors, and account has been taken of reaso" &
    "nably foreseeable causes of unwanted alarms, particularly in the selection and sit" &
    "ing of detectors"
        CheckEdit2.Size = New Size(986, 20)
        CheckEdit2.TabIndex = 47
        ' 
        ' CheckEdit1
        ' 
        CheckEdit1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        CheckEdit1.Location = New Point(7, 51)
        CheckEdit1.Margin = New Padding(4, 3, 4, 3)
        CheckEdit1.Name = "CheckEdit1"
        CheckEdit1.Properties.Appearance.Options.UseTextOptions = True
        CheckEdit1.Properties.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        CheckEdit1.Properties.Caption = "The system is manual. Type and siting of manual call points takes account of the gu" &
    "idance contained in Section 3 of BS 5839-1:2017"
        CheckEdit1.Size = New Size(1128, 20)
        CheckEdit1.TabIndex = 46
        ' 
        ' LabelControl4
        ' 
        LabelControl4.Location = New Point(7, 28)
        LabelControl4.Margin = New Padding(5, 5, 5, 5)
        LabelControl4.Name = "LabelControl4"
        LabelControl4.Size = New Size(716, 13)
        LabelControl4.TabIndex = 45
        LabelControl4.Text = "Measures incorporated to limit false alarms. Account has been taken of the guidanc" &
    "e contained in Section 3 of BS 5839-1:2017 and, more specifically:"
        ' 
        ' LimitationsOfFalseAlarms
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(GroupControlClient)
        Margin = New Padding(4, 3, 4, 3)
        Name = "LimitationsOfFalseAlarms"
        Size = New Size(999, 435)
        CType(GroupControlClient, ComponentModel.ISupportInitialize).EndInit()
        GroupControlClient.ResumeLayout(False)
        GroupControlClient.PerformLayout()
        CType(MemoEdit_SystemLimitation_OtherMeasuresText.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit10.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit9.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEdit_SystemLimitation_StaffAlarmTransmitMinutes.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit8.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit7.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit6.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEdit_SystemLimitation_TimeRelatedDetails.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit5.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit4.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit3.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit2.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit1.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents GroupControlClient As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CheckEdit4 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit3 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit2 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit5 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents TextEdit_SystemLimitation_StaffAlarmTransmitMinutes As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CheckEdit8 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit7 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit6 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents TextEdit_SystemLimitation_TimeRelatedDetails As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CheckEdit10 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit9 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents MemoEdit_SystemLimitation_OtherMeasuresText As DevExpress.XtraEditors.MemoEdit

End Class
