<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FireAlarmControl_9_Extinguishers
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
        Me.ClientInfoGeneral1 = New WelneZo.ClientInfoGeneral()
        Me.InstallationInfoSimple1 = New WelneZo.InstallationInfoSimple()
        Me.TextEdit_InspectorPosition = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.CheckEdit_Signature = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl42 = New DevExpress.XtraEditors.LabelControl()
        Me.DateEdit_Inspector = New DevExpress.XtraEditors.DateEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl_AdditionalComments = New DevExpress.XtraEditors.GroupControl()
        Me.MemoEdit_AdditionalComments = New DevExpress.XtraEditors.MemoEdit()
        Me.GroupControl_ElectricalContractor = New DevExpress.XtraEditors.GroupControl()
        Me.ComboBoxEdit_Inspector = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.SimpleButton_InspectorList = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.J_PostCode = New DevExpress.XtraEditors.TextEdit()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.J_Tel = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl37 = New DevExpress.XtraEditors.LabelControl()
        Me.J_Reg = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl38 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl41 = New DevExpress.XtraEditors.LabelControl()
        Me.J_TradingTitle = New DevExpress.XtraEditors.TextEdit()
        Me.J_Address = New DevExpress.XtraEditors.MemoEdit()
        CType(Me.TextEdit_InspectorPosition.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit_Signature.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEdit_Inspector.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateEdit_Inspector.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl_AdditionalComments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl_AdditionalComments.SuspendLayout()
        CType(Me.MemoEdit_AdditionalComments.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl_ElectricalContractor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl_ElectricalContractor.SuspendLayout()
        CType(Me.ComboBoxEdit_Inspector.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.J_PostCode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.J_Tel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.J_Reg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.J_TradingTitle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.J_Address.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ClientInfoGeneral1
        '
        Me.ClientInfoGeneral1.Location = New System.Drawing.Point(4, 5)
        Me.ClientInfoGeneral1.Name = "ClientInfoGeneral1"
        Me.ClientInfoGeneral1.Size = New System.Drawing.Size(856, 136)
        Me.ClientInfoGeneral1.TabIndex = 7
        Me.ClientInfoGeneral1.Title = "DETAILS OF THE CLIENT"
        '
        'InstallationInfoSimple1
        '
        Me.InstallationInfoSimple1.Location = New System.Drawing.Point(5, 147)
        Me.InstallationInfoSimple1.Name = "InstallationInfoSimple1"
        Me.InstallationInfoSimple1.Size = New System.Drawing.Size(855, 67)
        Me.InstallationInfoSimple1.TabIndex = 12
        Me.InstallationInfoSimple1.Title = "INSTALLATION DETAILS"
        '
        'TextEdit_InspectorPosition
        '
        Me.TextEdit_InspectorPosition.Location = New System.Drawing.Point(368, 146)
        Me.TextEdit_InspectorPosition.Name = "TextEdit_InspectorPosition"
        Me.TextEdit_InspectorPosition.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TextEdit_InspectorPosition.Properties.Appearance.Options.UseFont = True
        Me.TextEdit_InspectorPosition.Size = New System.Drawing.Size(165, 20)
        Me.TextEdit_InspectorPosition.TabIndex = 89
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(325, 148)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(37, 13)
        Me.LabelControl13.TabIndex = 88
        Me.LabelControl13.Text = "Position"
        '
        'CheckEdit_Signature
        '
        Me.CheckEdit_Signature.Location = New System.Drawing.Point(646, 145)
        Me.CheckEdit_Signature.Name = "CheckEdit_Signature"
        Me.CheckEdit_Signature.Properties.Caption = "Use"
        Me.CheckEdit_Signature.Size = New System.Drawing.Size(47, 19)
        Me.CheckEdit_Signature.TabIndex = 86
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(6, 148)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(27, 13)
        Me.LabelControl12.TabIndex = 85
        Me.LabelControl12.Text = "Name"
        '
        'LabelControl40
        '
        Me.LabelControl40.Location = New System.Drawing.Point(699, 148)
        Me.LabelControl40.Name = "LabelControl40"
        Me.LabelControl40.Size = New System.Drawing.Size(23, 13)
        Me.LabelControl40.TabIndex = 83
        Me.LabelControl40.Text = "Date"
        '
        'LabelControl42
        '
        Me.LabelControl42.Location = New System.Drawing.Point(594, 148)
        Me.LabelControl42.Name = "LabelControl42"
        Me.LabelControl42.Size = New System.Drawing.Size(46, 13)
        Me.LabelControl42.TabIndex = 82
        Me.LabelControl42.Text = "Signature"
        '
        'DateEdit_Inspector
        '
        Me.DateEdit_Inspector.EditValue = Nothing
        Me.DateEdit_Inspector.Location = New System.Drawing.Point(741, 146)
        Me.DateEdit_Inspector.Name = "DateEdit_Inspector"
        Me.DateEdit_Inspector.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.DateEdit_Inspector.Properties.Appearance.Options.UseFont = True
        Me.DateEdit_Inspector.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEdit_Inspector.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateEdit_Inspector.Properties.DisplayFormat.FormatString = ""
        Me.DateEdit_Inspector.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateEdit_Inspector.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.DateEdit_Inspector.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateEdit_Inspector.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.DateEdit_Inspector.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.DateEdit_Inspector.Size = New System.Drawing.Size(103, 20)
        Me.DateEdit_Inspector.TabIndex = 84
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(5, 117)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(362, 13)
        Me.LabelControl1.TabIndex = 90
        Me.LabelControl1.Text = "For the Testing and Inspection of the Portable Fire Extinguishers"
        '
        'GroupControl_AdditionalComments
        '
        Me.GroupControl_AdditionalComments.Controls.Add(Me.MemoEdit_AdditionalComments)
        Me.GroupControl_AdditionalComments.Location = New System.Drawing.Point(4, 221)
        Me.GroupControl_AdditionalComments.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupControl_AdditionalComments.Name = "GroupControl_AdditionalComments"
        Me.GroupControl_AdditionalComments.Size = New System.Drawing.Size(855, 124)
        Me.GroupControl_AdditionalComments.TabIndex = 91
        Me.GroupControl_AdditionalComments.Text = "AdditionalComments"
        '
        'MemoEdit_AdditionalComments
        '
        Me.MemoEdit_AdditionalComments.Location = New System.Drawing.Point(6, 23)
        Me.MemoEdit_AdditionalComments.Name = "MemoEdit_AdditionalComments"
        Me.MemoEdit_AdditionalComments.Size = New System.Drawing.Size(844, 95)
        Me.MemoEdit_AdditionalComments.TabIndex = 55
        '
        'GroupControl_ElectricalContractor
        '
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.ComboBoxEdit_Inspector)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.SimpleButton_InspectorList)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.LabelControl2)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.J_PostCode)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.LabelControl40)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.SimpleButton3)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.J_Tel)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.LabelControl37)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.J_Reg)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.LabelControl38)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.LabelControl14)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.LabelControl41)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.J_TradingTitle)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.J_Address)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.LabelControl1)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.DateEdit_Inspector)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.TextEdit_InspectorPosition)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.LabelControl42)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.LabelControl13)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.LabelControl12)
        Me.GroupControl_ElectricalContractor.Controls.Add(Me.CheckEdit_Signature)
        Me.GroupControl_ElectricalContractor.Location = New System.Drawing.Point(5, 352)
        Me.GroupControl_ElectricalContractor.Name = "GroupControl_ElectricalContractor"
        Me.GroupControl_ElectricalContractor.Size = New System.Drawing.Size(854, 186)
        Me.GroupControl_ElectricalContractor.TabIndex = 92
        Me.GroupControl_ElectricalContractor.Text = "DETAILS OF THE ELECTRICAL CONTRACTOR"
        '
        'ComboBoxEdit_Inspector
        '
        Me.ComboBoxEdit_Inspector.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxEdit_Inspector.Location = New System.Drawing.Point(40, 146)
        Me.ComboBoxEdit_Inspector.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBoxEdit_Inspector.Name = "ComboBoxEdit_Inspector"
        Me.ComboBoxEdit_Inspector.Properties.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ComboBoxEdit_Inspector.Properties.Appearance.Options.UseFont = True
        Me.ComboBoxEdit_Inspector.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_Inspector.Size = New System.Drawing.Size(278, 20)
        Me.ComboBoxEdit_Inspector.TabIndex = 103
        '
        'SimpleButton_InspectorList
        '
        Me.SimpleButton_InspectorList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleButton_InspectorList.Location = New System.Drawing.Point(540, 145)
        Me.SimpleButton_InspectorList.Margin = New System.Windows.Forms.Padding(4)
        Me.SimpleButton_InspectorList.Name = "SimpleButton_InspectorList"
        Me.SimpleButton_InspectorList.Size = New System.Drawing.Size(30, 21)
        Me.SimpleButton_InspectorList.TabIndex = 102
        Me.SimpleButton_InspectorList.TabStop = False
        Me.SimpleButton_InspectorList.Text = "..."
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(594, 83)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(47, 13)
        Me.LabelControl2.TabIndex = 101
        Me.LabelControl2.Text = "Post code"
        '
        'J_PostCode
        '
        Me.J_PostCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.J_PostCode.Location = New System.Drawing.Point(713, 80)
        Me.J_PostCode.Name = "J_PostCode"
        Me.J_PostCode.Size = New System.Drawing.Size(136, 20)
        Me.J_PostCode.TabIndex = 100
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Location = New System.Drawing.Point(83, 20)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(26, 23)
        Me.SimpleButton3.TabIndex = 99
        Me.SimpleButton3.TabStop = False
        Me.SimpleButton3.Text = "..."
        '
        'J_Tel
        '
        Me.J_Tel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.J_Tel.Location = New System.Drawing.Point(713, 55)
        Me.J_Tel.Name = "J_Tel"
        Me.J_Tel.Size = New System.Drawing.Size(136, 20)
        Me.J_Tel.TabIndex = 98
        '
        'LabelControl37
        '
        Me.LabelControl37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl37.Location = New System.Drawing.Point(593, 57)
        Me.LabelControl37.Name = "LabelControl37"
        Me.LabelControl37.Size = New System.Drawing.Size(90, 13)
        Me.LabelControl37.TabIndex = 97
        Me.LabelControl37.Text = "Telephone Number"
        '
        'J_Reg
        '
        Me.J_Reg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.J_Reg.Location = New System.Drawing.Point(713, 23)
        Me.J_Reg.Name = "J_Reg"
        Me.J_Reg.Size = New System.Drawing.Size(136, 20)
        Me.J_Reg.TabIndex = 96
        '
        'LabelControl38
        '
        Me.LabelControl38.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl38.Location = New System.Drawing.Point(593, 26)
        Me.LabelControl38.Name = "LabelControl38"
        Me.LabelControl38.Size = New System.Drawing.Size(98, 13)
        Me.LabelControl38.TabIndex = 95
        Me.LabelControl38.Text = "Registration Number"
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(6, 53)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(39, 13)
        Me.LabelControl14.TabIndex = 94
        Me.LabelControl14.Text = "Address"
        '
        'LabelControl41
        '
        Me.LabelControl41.Location = New System.Drawing.Point(6, 23)
        Me.LabelControl41.Name = "LabelControl41"
        Me.LabelControl41.Size = New System.Drawing.Size(59, 13)
        Me.LabelControl41.TabIndex = 92
        Me.LabelControl41.Text = "Trading Title"
        '
        'J_TradingTitle
        '
        Me.J_TradingTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.J_TradingTitle.Location = New System.Drawing.Point(115, 20)
        Me.J_TradingTitle.Name = "J_TradingTitle"
        Me.J_TradingTitle.Size = New System.Drawing.Size(433, 20)
        Me.J_TradingTitle.TabIndex = 91
        '
        'J_Address
        '
        Me.J_Address.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.J_Address.Location = New System.Drawing.Point(115, 55)
        Me.J_Address.Name = "J_Address"
        Me.J_Address.Size = New System.Drawing.Size(433, 41)
        Me.J_Address.TabIndex = 93
        '
        'FireAlarmControl_9_Extinguishers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupControl_ElectricalContractor)
        Me.Controls.Add(Me.GroupControl_AdditionalComments)
        Me.Controls.Add(Me.InstallationInfoSimple1)
        Me.Controls.Add(Me.ClientInfoGeneral1)
        Me.Name = "FireAlarmControl_9_Extinguishers"
        Me.Size = New System.Drawing.Size(863, 545)
        CType(Me.TextEdit_InspectorPosition.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit_Signature.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEdit_Inspector.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateEdit_Inspector.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl_AdditionalComments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl_AdditionalComments.ResumeLayout(False)
        CType(Me.MemoEdit_AdditionalComments.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl_ElectricalContractor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl_ElectricalContractor.ResumeLayout(False)
        Me.GroupControl_ElectricalContractor.PerformLayout()
        CType(Me.ComboBoxEdit_Inspector.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.J_PostCode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.J_Tel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.J_Reg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.J_TradingTitle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.J_Address.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ClientInfoGeneral1 As ClientInfoGeneral
    Friend WithEvents InstallationInfoSimple1 As InstallationInfoSimple
    Friend WithEvents TextEdit_InspectorPosition As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CheckEdit_Signature As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl40 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl42 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents DateEdit_Inspector As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl_AdditionalComments As DevExpress.XtraEditors.GroupControl
    Friend WithEvents MemoEdit_AdditionalComments As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents GroupControl_ElectricalContractor As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents J_PostCode As DevExpress.XtraEditors.TextEdit
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents J_Tel As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl37 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents J_Reg As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl38 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl41 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents J_TradingTitle As DevExpress.XtraEditors.TextEdit
    Friend WithEvents J_Address As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents SimpleButton_InspectorList As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ComboBoxEdit_Inspector As DevExpress.XtraEditors.ComboBoxEdit
End Class
