Imports DevExpress.XtraEditors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EmergencyLightingControl_4_Large_Page2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmergencyLightingControl_4_Large_Page2))
        GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        EmergencyLightingControl_4_Comformity1 = New EmergencyLightingControl_4_Comformity()
        Inspector_2_Sing = New DevExpress.XtraEditors.GroupControl()
        Label1 = New Label()
        Review_Position = New DevExpress.XtraEditors.TextEdit()
        LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        SimpleButtonRenew = New DevExpress.XtraEditors.SimpleButton()
        LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Review_Date = New DevExpress.XtraEditors.DateEdit()
        Review_Name = New DevExpress.XtraEditors.TextEdit()
        Review_Sing_use = New DevExpress.XtraEditors.CheckEdit()
        Position_1 = New DevExpress.XtraEditors.TextEdit()
        LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        SimpleButtonEnginner1 = New DevExpress.XtraEditors.SimpleButton()
        Design_1_Sign_Use = New DevExpress.XtraEditors.CheckEdit()
        LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        LabelControl40 = New DevExpress.XtraEditors.LabelControl()
        LabelControl42 = New DevExpress.XtraEditors.LabelControl()
        Designer_1_Date = New DevExpress.XtraEditors.DateEdit()
        Designer_1 = New DevExpress.XtraEditors.TextEdit()
        Label2 = New Label()
        GroupControl4 = New DevExpress.XtraEditors.GroupControl()
        TextEdit_Details2 = New DevExpress.XtraEditors.TextEdit()
        TextEdit_Details1 = New DevExpress.XtraEditors.TextEdit()
        SeparatorControl4 = New DevExpress.XtraEditors.SeparatorControl()
        ComboBoxEdit_Clause2 = New DevExpress.XtraEditors.ComboBoxEdit()
        ComboBoxEdit_Clause1 = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        CType(GroupControl1, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl1.SuspendLayout()
        CType(Inspector_2_Sing, ComponentModel.ISupportInitialize).BeginInit()
        Inspector_2_Sing.SuspendLayout()
        CType(Review_Position.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Review_Date.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Review_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Review_Name.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Review_Sing_use.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Position_1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Design_1_Sign_Use.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Designer_1_Date.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Designer_1_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).BeginInit()
        CType(Designer_1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControl4, ComponentModel.ISupportInitialize).BeginInit()
        GroupControl4.SuspendLayout()
        CType(TextEdit_Details2.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEdit_Details1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(SeparatorControl4, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEdit_Clause2.Properties, ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEdit_Clause1.Properties, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupControl1
        ' 
        GroupControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControl1.Controls.Add(EmergencyLightingControl_4_Comformity1)
        GroupControl1.Location = New Point(5, 5)
        GroupControl1.Margin = New Padding(4, 3, 4, 3)
        GroupControl1.Name = "GroupControl1"
        GroupControl1.Size = New Size(1072, 617)
        GroupControl1.TabIndex = 0
        GroupControl1.Text = "8. DESIGN - DECLARATION OF CONFORMITY"
        ' 
        ' EmergencyLightingControl_4_Comformity1
        ' 
        EmergencyLightingControl_4_Comformity1.Dock = DockStyle.Fill
        EmergencyLightingControl_4_Comformity1.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        EmergencyLightingControl_4_Comformity1.Location = New Point(2, 23)
        EmergencyLightingControl_4_Comformity1.Margin = New Padding(4)
        EmergencyLightingControl_4_Comformity1.Name = "EmergencyLightingControl_4_Comformity1"
        EmergencyLightingControl_4_Comformity1.Size = New Size(1068, 592)
        EmergencyLightingControl_4_Comformity1.TabIndex = 6
        ' 
        ' Inspector_2_Sing
        ' 
        Inspector_2_Sing.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Inspector_2_Sing.Controls.Add(Label1)
        Inspector_2_Sing.Controls.Add(Review_Position)
        Inspector_2_Sing.Controls.Add(LabelControl1)
        Inspector_2_Sing.Controls.Add(SimpleButtonRenew)
        Inspector_2_Sing.Controls.Add(LabelControl2)
        Inspector_2_Sing.Controls.Add(LabelControl3)
        Inspector_2_Sing.Controls.Add(LabelControl4)
        Inspector_2_Sing.Controls.Add(Review_Date)
        Inspector_2_Sing.Controls.Add(Review_Name)
        Inspector_2_Sing.Controls.Add(Review_Sing_use)
        Inspector_2_Sing.Controls.Add(Position_1)
        Inspector_2_Sing.Controls.Add(LabelControl13)
        Inspector_2_Sing.Controls.Add(SimpleButtonEnginner1)
        Inspector_2_Sing.Controls.Add(Design_1_Sign_Use)
        Inspector_2_Sing.Controls.Add(LabelControl12)
        Inspector_2_Sing.Controls.Add(LabelControl40)
        Inspector_2_Sing.Controls.Add(LabelControl42)
        Inspector_2_Sing.Controls.Add(Designer_1_Date)
        Inspector_2_Sing.Controls.Add(Designer_1)
        Inspector_2_Sing.Controls.Add(Label2)
        Inspector_2_Sing.Location = New Point(4, 628)
        Inspector_2_Sing.Margin = New Padding(4, 3, 4, 3)
        Inspector_2_Sing.Name = "Inspector_2_Sing"
        Inspector_2_Sing.Size = New Size(1073, 181)
        Inspector_2_Sing.TabIndex = 5
        Inspector_2_Sing.Text = "DESIGN"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Tahoma", 8.25F, FontStyle.Bold)
        Label1.Location = New Point(2, 129)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(79, 13)
        Label1.TabIndex = 108
        Label1.Text = "Reviewed by"
        ' 
        ' Review_Position
        ' 
        Review_Position.Location = New Point(345, 152)
        Review_Position.Margin = New Padding(4, 3, 4, 3)
        Review_Position.Name = "Review_Position"
        Review_Position.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        Review_Position.Properties.Appearance.Options.UseFont = True
        Review_Position.Size = New Size(208, 20)
        Review_Position.TabIndex = 107
        ' 
        ' LabelControl1
        ' 
        LabelControl1.Location = New Point(296, 153)
        LabelControl1.Margin = New Padding(4, 3, 4, 3)
        LabelControl1.Name = "LabelControl1"
        LabelControl1.Size = New Size(37, 13)
        LabelControl1.TabIndex = 106
        LabelControl1.Text = "Position"
        ' 
        ' SimpleButtonRenew
        ' 
        SimpleButtonRenew.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButtonRenew.Location = New Point(1033, 149)
        SimpleButtonRenew.Margin = New Padding(4, 3, 4, 3)
        SimpleButtonRenew.Name = "SimpleButtonRenew"
        SimpleButtonRenew.Size = New Size(30, 27)
        SimpleButtonRenew.TabIndex = 105
        SimpleButtonRenew.TabStop = False
        SimpleButtonRenew.Text = "..."
        ' 
        ' LabelControl2
        ' 
        LabelControl2.Location = New Point(576, 157)
        LabelControl2.Margin = New Padding(4, 3, 4, 3)
        LabelControl2.Name = "LabelControl2"
        LabelControl2.Size = New Size(27, 13)
        LabelControl2.TabIndex = 103
        LabelControl2.Text = "Name"
        ' 
        ' LabelControl3
        ' 
        LabelControl3.Location = New Point(126, 155)
        LabelControl3.Margin = New Padding(4, 3, 4, 3)
        LabelControl3.Name = "LabelControl3"
        LabelControl3.Size = New Size(23, 13)
        LabelControl3.TabIndex = 101
        LabelControl3.Text = "Date"
        ' 
        ' LabelControl4
        ' 
        LabelControl4.Location = New Point(6, 155)
        LabelControl4.Margin = New Padding(4, 3, 4, 3)
        LabelControl4.Name = "LabelControl4"
        LabelControl4.Size = New Size(46, 13)
        LabelControl4.TabIndex = 100
        LabelControl4.Text = "Signature"
        ' 
        ' Review_Date
        ' 
        Review_Date.EditValue = Nothing
        Review_Date.Location = New Point(160, 152)
        Review_Date.Margin = New Padding(4, 3, 4, 3)
        Review_Date.Name = "Review_Date"
        Review_Date.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        Review_Date.Properties.Appearance.Options.UseFont = True
        Review_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Review_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Review_Date.Properties.DisplayFormat.FormatString = ""
        Review_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Review_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Review_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Review_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Review_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Review_Date.Size = New Size(120, 20)
        Review_Date.TabIndex = 102
        ' 
        ' Review_Name
        ' 
        Review_Name.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Review_Name.Location = New Point(615, 151)
        Review_Name.Margin = New Padding(4, 3, 4, 3)
        Review_Name.Name = "Review_Name"
        Review_Name.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        Review_Name.Properties.Appearance.Options.UseFont = True
        Review_Name.Size = New Size(401, 20)
        Review_Name.TabIndex = 99
        ' 
        ' Review_Sing_use
        ' 
        Review_Sing_use.Location = New Point(65, 151)
        Review_Sing_use.Margin = New Padding(4, 3, 4, 3)
        Review_Sing_use.Name = "Review_Sing_use"
        Review_Sing_use.Properties.Caption = "Use"
        Review_Sing_use.Size = New Size(55, 20)
        Review_Sing_use.TabIndex = 104
        ' 
        ' Position_1
        ' 
        Position_1.Location = New Point(346, 97)
        Position_1.Margin = New Padding(4, 3, 4, 3)
        Position_1.Name = "Position_1"
        Position_1.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        Position_1.Properties.Appearance.Options.UseFont = True
        Position_1.Size = New Size(208, 20)
        Position_1.TabIndex = 88
        ' 
        ' LabelControl13
        ' 
        LabelControl13.Location = New Point(298, 98)
        LabelControl13.Margin = New Padding(4, 3, 4, 3)
        LabelControl13.Name = "LabelControl13"
        LabelControl13.Size = New Size(37, 13)
        LabelControl13.TabIndex = 87
        LabelControl13.Text = "Position"
        ' 
        ' SimpleButtonEnginner1
        ' 
        SimpleButtonEnginner1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        SimpleButtonEnginner1.Location = New Point(1034, 93)
        SimpleButtonEnginner1.Margin = New Padding(4, 3, 4, 3)
        SimpleButtonEnginner1.Name = "SimpleButtonEnginner1"
        SimpleButtonEnginner1.Size = New Size(30, 27)
        SimpleButtonEnginner1.TabIndex = 86
        SimpleButtonEnginner1.TabStop = False
        SimpleButtonEnginner1.Text = "..."
        ' 
        ' Design_1_Sign_Use
        ' 
        Design_1_Sign_Use.Location = New Point(65, 96)
        Design_1_Sign_Use.Margin = New Padding(4, 3, 4, 3)
        Design_1_Sign_Use.Name = "Design_1_Sign_Use"
        Design_1_Sign_Use.Properties.Caption = "Use"
        Design_1_Sign_Use.Size = New Size(55, 20)
        Design_1_Sign_Use.TabIndex = 85
        ' 
        ' LabelControl12
        ' 
        LabelControl12.Location = New Point(578, 102)
        LabelControl12.Margin = New Padding(4, 3, 4, 3)
        LabelControl12.Name = "LabelControl12"
        LabelControl12.Size = New Size(27, 13)
        LabelControl12.TabIndex = 84
        LabelControl12.Text = "Name"
        ' 
        ' LabelControl40
        ' 
        LabelControl40.Location = New Point(127, 99)
        LabelControl40.Margin = New Padding(4, 3, 4, 3)
        LabelControl40.Name = "LabelControl40"
        LabelControl40.Size = New Size(23, 13)
        LabelControl40.TabIndex = 82
        LabelControl40.Text = "Date"
        ' 
        ' LabelControl42
        ' 
        LabelControl42.Location = New Point(6, 99)
        LabelControl42.Margin = New Padding(4, 3, 4, 3)
        LabelControl42.Name = "LabelControl42"
        LabelControl42.Size = New Size(46, 13)
        LabelControl42.TabIndex = 81
        LabelControl42.Text = "Signature"
        ' 
        ' Designer_1_Date
        ' 
        Designer_1_Date.EditValue = Nothing
        Designer_1_Date.Location = New Point(161, 97)
        Designer_1_Date.Margin = New Padding(4, 3, 4, 3)
        Designer_1_Date.Name = "Designer_1_Date"
        Designer_1_Date.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        Designer_1_Date.Properties.Appearance.Options.UseFont = True
        Designer_1_Date.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Designer_1_Date.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Designer_1_Date.Properties.DisplayFormat.FormatString = ""
        Designer_1_Date.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Designer_1_Date.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Designer_1_Date.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Designer_1_Date.Properties.Mask.UseMaskAsDisplayFormat = True
        Designer_1_Date.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Designer_1_Date.Size = New Size(120, 20)
        Designer_1_Date.TabIndex = 83
        ' 
        ' Designer_1
        ' 
        Designer_1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Designer_1.Location = New Point(616, 96)
        Designer_1.Margin = New Padding(4, 3, 4, 3)
        Designer_1.Name = "Designer_1"
        Designer_1.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        Designer_1.Properties.Appearance.Options.UseFont = True
        Designer_1.Size = New Size(401, 20)
        Designer_1.TabIndex = 80
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label2.Location = New Point(5, 29)
        Label2.Margin = New Padding(4, 0, 4, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(1059, 55)
        Label2.TabIndex = 50
        Label2.Text = resources.GetString("Label2.Text")
        ' 
        ' GroupControl4
        ' 
        GroupControl4.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        GroupControl4.Controls.Add(TextEdit_Details2)
        GroupControl4.Controls.Add(TextEdit_Details1)
        GroupControl4.Controls.Add(SeparatorControl4)
        GroupControl4.Controls.Add(ComboBoxEdit_Clause2)
        GroupControl4.Controls.Add(ComboBoxEdit_Clause1)
        GroupControl4.Controls.Add(LabelControl9)
        GroupControl4.Controls.Add(LabelControl8)
        GroupControl4.Location = New Point(4, 815)
        GroupControl4.Margin = New Padding(4, 3, 4, 3)
        GroupControl4.Name = "GroupControl4"
        GroupControl4.Size = New Size(1073, 103)
        GroupControl4.TabIndex = 96
        GroupControl4.Text = "9. DETAILS OF DEVIATIONS FROM THE STANDARD"
        ' 
        ' TextEdit_Details2
        ' 
        TextEdit_Details2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEdit_Details2.Location = New Point(245, 74)
        TextEdit_Details2.Margin = New Padding(4, 3, 4, 3)
        TextEdit_Details2.Name = "TextEdit_Details2"
        TextEdit_Details2.Size = New Size(818, 20)
        TextEdit_Details2.TabIndex = 14
        ' 
        ' TextEdit_Details1
        ' 
        TextEdit_Details1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEdit_Details1.Location = New Point(245, 50)
        TextEdit_Details1.Margin = New Padding(4, 3, 4, 3)
        TextEdit_Details1.Name = "TextEdit_Details1"
        TextEdit_Details1.Size = New Size(818, 20)
        TextEdit_Details1.TabIndex = 13
        ' 
        ' SeparatorControl4
        ' 
        SeparatorControl4.LineOrientation = Orientation.Vertical
        SeparatorControl4.Location = New Point(216, 27)
        SeparatorControl4.Margin = New Padding(4, 3, 4, 3)
        SeparatorControl4.Name = "SeparatorControl4"
        SeparatorControl4.Padding = New Padding(10)
        SeparatorControl4.Size = New Size(22, 70)
        SeparatorControl4.TabIndex = 12
        ' 
        ' ComboBoxEdit_Clause2
        ' 
        ComboBoxEdit_Clause2.Location = New Point(12, 74)
        ComboBoxEdit_Clause2.Margin = New Padding(4, 3, 4, 3)
        ComboBoxEdit_Clause2.Name = "ComboBoxEdit_Clause2"
        ComboBoxEdit_Clause2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEdit_Clause2.Properties.Items.AddRange(New Object() {"X - Self Contained", "Z - Central Supply"})
        ComboBoxEdit_Clause2.Size = New Size(204, 20)
        ComboBoxEdit_Clause2.TabIndex = 8
        ' 
        ' ComboBoxEdit_Clause1
        ' 
        ComboBoxEdit_Clause1.Location = New Point(12, 50)
        ComboBoxEdit_Clause1.Margin = New Padding(4, 3, 4, 3)
        ComboBoxEdit_Clause1.Name = "ComboBoxEdit_Clause1"
        ComboBoxEdit_Clause1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEdit_Clause1.Properties.Items.AddRange(New Object() {"X - Self Contained", "Z - Central Supply"})
        ComboBoxEdit_Clause1.Size = New Size(204, 20)
        ComboBoxEdit_Clause1.TabIndex = 4
        ' 
        ' LabelControl9
        ' 
        LabelControl9.Location = New Point(245, 27)
        LabelControl9.Margin = New Padding(4, 3, 4, 3)
        LabelControl9.Name = "LabelControl9"
        LabelControl9.Size = New Size(93, 13)
        LabelControl9.TabIndex = 1
        LabelControl9.Text = "Details of Deviation"
        ' 
        ' LabelControl8
        ' 
        LabelControl8.Location = New Point(12, 27)
        LabelControl8.Margin = New Padding(4, 3, 4, 3)
        LabelControl8.Name = "LabelControl8"
        LabelControl8.Size = New Size(71, 13)
        LabelControl8.TabIndex = 0
        LabelControl8.Text = "Clause number"
        ' 
        ' EmergencyLightingControl_4_Large_Page2
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi

        Controls.Add(GroupControl4)
        Controls.Add(Inspector_2_Sing)
        Controls.Add(GroupControl1)
        Margin = New Padding(4, 3, 4, 3)
        Name = "EmergencyLightingControl_4_Large_Page2"
        Size = New Size(1108, 922)
        CType(GroupControl1, ComponentModel.ISupportInitialize).EndInit()
        GroupControl1.ResumeLayout(False)
        CType(Inspector_2_Sing, ComponentModel.ISupportInitialize).EndInit()
        Inspector_2_Sing.ResumeLayout(False)
        Inspector_2_Sing.PerformLayout()
        CType(Review_Position.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Review_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(Review_Date.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Review_Name.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Review_Sing_use.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Position_1.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Design_1_Sign_Use.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Designer_1_Date.Properties.CalendarTimeProperties, ComponentModel.ISupportInitialize).EndInit()
        CType(Designer_1_Date.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(Designer_1.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControl4, ComponentModel.ISupportInitialize).EndInit()
        GroupControl4.ResumeLayout(False)
        GroupControl4.PerformLayout()
        CType(TextEdit_Details2.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(TextEdit_Details1.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(SeparatorControl4, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEdit_Clause2.Properties, ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEdit_Clause1.Properties, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControl4 As GroupControl
    Friend WithEvents TextEdit_Details2 As TextEdit
    Friend WithEvents TextEdit_Details1 As TextEdit
    Friend WithEvents SeparatorControl4 As DevExpress.XtraEditors.SeparatorControl
    Friend WithEvents ComboBoxEdit_Clause2 As ComboBoxEdit
    Friend WithEvents ComboBoxEdit_Clause1 As ComboBoxEdit
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Inspector_2_Sing As GroupControl
    Friend WithEvents Position_1 As TextEdit
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButtonEnginner1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Design_1_Sign_Use As CheckEdit
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl40 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl42 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Designer_1_Date As DateEdit
    Friend WithEvents Designer_1 As TextEdit
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Review_Position As TextEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents SimpleButtonRenew As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Review_Date As DateEdit
    Friend WithEvents Review_Name As TextEdit
    Friend WithEvents Review_Sing_use As CheckEdit

    Friend WithEvents EmergencyLightingControl_4_Comformity1 As EmergencyLightingControl_4_Comformity
End Class
