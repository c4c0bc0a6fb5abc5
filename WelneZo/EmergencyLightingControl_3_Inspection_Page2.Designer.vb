<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmergencyLightingControl_3_Inspection_Page2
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
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.GroupControl_AdditionalComments = New DevExpress.XtraEditors.GroupControl()
        Me.CheckExcludeTestInstruments = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEdit_Serial1 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit_Model2 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit_Serial2 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit_Model1 = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl4 = New DevExpress.XtraEditors.GroupControl()
        Me.ComboBoxEdit_Duration2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxEdit_Facilities2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxEdit_Mode2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxEdit_Type2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxEdit_Duration1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxEdit_Facilities1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxEdit_Mode1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxEdit_Type1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.ComboBoxDeclaration = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        Me.EmergencyLightingControl_3_Compliance1 = New WelneZo.EmergencyLightingControl_3_Compliance()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.GroupControl_AdditionalComments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl_AdditionalComments.SuspendLayout()
        CType(Me.CheckExcludeTestInstruments.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit_Serial1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit_Model2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit_Serial2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit_Model1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl4.SuspendLayout()
        CType(Me.ComboBoxEdit_Duration2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit_Facilities2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit_Mode2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit_Type2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit_Duration1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit_Facilities1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit_Mode1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit_Type1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.ComboBoxDeclaration.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl1.Controls.Add(Me.EmergencyLightingControl_3_Compliance1)
        Me.GroupControl1.Location = New System.Drawing.Point(5, 113)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(1093, 608)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "11. RESULTS OF INSPECTION AND TESTING"
        '
        'GroupControl_AdditionalComments
        '
        Me.GroupControl_AdditionalComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.CheckExcludeTestInstruments)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.LabelControl7)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.TextEdit_Serial1)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.TextEdit_Model2)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.TextEdit_Serial2)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.TextEdit_Model1)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.LabelControl6)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.LabelControl5)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.LabelControl4)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.LabelControl3)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.LabelControl2)
        Me.GroupControl_AdditionalComments.Controls.Add(Me.LabelControl1)
        Me.GroupControl_AdditionalComments.Location = New System.Drawing.Point(7, 729)
        Me.GroupControl_AdditionalComments.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupControl_AdditionalComments.Name = "GroupControl_AdditionalComments"
        Me.GroupControl_AdditionalComments.Size = New System.Drawing.Size(1093, 149)
        Me.GroupControl_AdditionalComments.TabIndex = 92
        Me.GroupControl_AdditionalComments.Text = "12. TEST INSTRUMENTS USED"
        '
        'CheckExcludeTestInstruments
        '
        Me.CheckExcludeTestInstruments.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckExcludeTestInstruments.Location = New System.Drawing.Point(1000, 28)
        Me.CheckExcludeTestInstruments.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckExcludeTestInstruments.Name = "CheckExcludeTestInstruments"
        Me.CheckExcludeTestInstruments.Properties.Caption = "Exclude"
        Me.CheckExcludeTestInstruments.Size = New System.Drawing.Size(88, 20)
        Me.CheckExcludeTestInstruments.TabIndex = 12
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(187, 127)
        Me.LabelControl7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(489, 13)
        Me.LabelControl7.TabIndex = 11
        Me.LabelControl7.Text = "Where inspection and testing is carried out by measurement, details of instrument" &
    "s MUST be recorded"
        '
        'TextEdit_Serial1
        '
        Me.TextEdit_Serial1.Location = New System.Drawing.Point(94, 83)
        Me.TextEdit_Serial1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextEdit_Serial1.Name = "TextEdit_Serial1"
        Me.TextEdit_Serial1.Size = New System.Drawing.Size(310, 20)
        Me.TextEdit_Serial1.TabIndex = 9
        '
        'TextEdit_Model2
        '
        Me.TextEdit_Model2.Location = New System.Drawing.Point(527, 55)
        Me.TextEdit_Model2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextEdit_Model2.Name = "TextEdit_Model2"
        Me.TextEdit_Model2.Size = New System.Drawing.Size(310, 20)
        Me.TextEdit_Model2.TabIndex = 8
        '
        'TextEdit_Serial2
        '
        Me.TextEdit_Serial2.Location = New System.Drawing.Point(527, 83)
        Me.TextEdit_Serial2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextEdit_Serial2.Name = "TextEdit_Serial2"
        Me.TextEdit_Serial2.Size = New System.Drawing.Size(310, 20)
        Me.TextEdit_Serial2.TabIndex = 7
        '
        'TextEdit_Model1
        '
        Me.TextEdit_Model1.Location = New System.Drawing.Point(94, 55)
        Me.TextEdit_Model1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextEdit_Model1.Name = "TextEdit_Model1"
        Me.TextEdit_Model1.Size = New System.Drawing.Size(310, 20)
        Me.TextEdit_Model1.TabIndex = 6
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(439, 59)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl6.TabIndex = 5
        Me.LabelControl6.Text = "Model:"
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(439, 87)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(70, 13)
        Me.LabelControl5.TabIndex = 4
        Me.LabelControl5.Text = "Serial Number:"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(6, 87)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(70, 13)
        Me.LabelControl4.TabIndex = 3
        Me.LabelControl4.Text = "Serial Number:"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(439, 30)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(100, 13)
        Me.LabelControl3.TabIndex = 2
        Me.LabelControl3.Text = "Instrument 2 (if any)"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(7, 59)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(32, 13)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "Model:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(7, 30)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(127, 13)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Instrument 1 (Light Meter)"
        '
        'GroupControl4
        '
        Me.GroupControl4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl4.Controls.Add(Me.ComboBoxEdit_Duration2)
        Me.GroupControl4.Controls.Add(Me.ComboBoxEdit_Facilities2)
        Me.GroupControl4.Controls.Add(Me.ComboBoxEdit_Mode2)
        Me.GroupControl4.Controls.Add(Me.ComboBoxEdit_Type2)
        Me.GroupControl4.Controls.Add(Me.ComboBoxEdit_Duration1)
        Me.GroupControl4.Controls.Add(Me.ComboBoxEdit_Facilities1)
        Me.GroupControl4.Controls.Add(Me.ComboBoxEdit_Mode1)
        Me.GroupControl4.Controls.Add(Me.ComboBoxEdit_Type1)
        Me.GroupControl4.Controls.Add(Me.LabelControl11)
        Me.GroupControl4.Controls.Add(Me.LabelControl10)
        Me.GroupControl4.Controls.Add(Me.LabelControl9)
        Me.GroupControl4.Controls.Add(Me.LabelControl8)
        Me.GroupControl4.Location = New System.Drawing.Point(5, 3)
        Me.GroupControl4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupControl4.Name = "GroupControl4"
        Me.GroupControl4.Size = New System.Drawing.Size(1093, 103)
        Me.GroupControl4.TabIndex = 95
        Me.GroupControl4.Text = "10. CATEGORIES OF OPERATION FOR EMERGENCY LIGHTING SYSTEM"
        '
        'ComboBoxEdit_Duration2
        '
        Me.ComboBoxEdit_Duration2.Location = New System.Drawing.Point(720, 74)
        Me.ComboBoxEdit_Duration2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxEdit_Duration2.Name = "ComboBoxEdit_Duration2"
        Me.ComboBoxEdit_Duration2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_Duration2.Properties.Items.AddRange(New Object() {"60 - 1 hour", "120 - 2 hour", "180 - 3 hour"})
        Me.ComboBoxEdit_Duration2.Size = New System.Drawing.Size(204, 20)
        Me.ComboBoxEdit_Duration2.TabIndex = 11
        '
        'ComboBoxEdit_Facilities2
        '
        Me.ComboBoxEdit_Facilities2.Location = New System.Drawing.Point(479, 74)
        Me.ComboBoxEdit_Facilities2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxEdit_Facilities2.Name = "ComboBoxEdit_Facilities2"
        Me.ComboBoxEdit_Facilities2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_Facilities2.Properties.Items.AddRange(New Object() {"A - Including test device", "B - Including remote rest mode", "C - Including inhibiting mode", "D - High risk task area lighting"})
        Me.ComboBoxEdit_Facilities2.Size = New System.Drawing.Size(204, 20)
        Me.ComboBoxEdit_Facilities2.TabIndex = 10
        '
        'ComboBoxEdit_Mode2
        '
        Me.ComboBoxEdit_Mode2.Location = New System.Drawing.Point(245, 74)
        Me.ComboBoxEdit_Mode2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxEdit_Mode2.Name = "ComboBoxEdit_Mode2"
        Me.ComboBoxEdit_Mode2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_Mode2.Properties.Items.AddRange(New Object() {"0 - Non-maintained", "1 - Maintained", "2 - Combined Non-maintained", "3 - Combined Maintained", "4 - Compound Non-maintained", "5 - Compound Maintained", "6 - Satellite"})
        Me.ComboBoxEdit_Mode2.Size = New System.Drawing.Size(204, 20)
        Me.ComboBoxEdit_Mode2.TabIndex = 9
        '
        'ComboBoxEdit_Type2
        '
        Me.ComboBoxEdit_Type2.Location = New System.Drawing.Point(12, 74)
        Me.ComboBoxEdit_Type2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxEdit_Type2.Name = "ComboBoxEdit_Type2"
        Me.ComboBoxEdit_Type2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_Type2.Properties.Items.AddRange(New Object() {"X - Self Contained", "Z - Central Supply"})
        Me.ComboBoxEdit_Type2.Size = New System.Drawing.Size(204, 20)
        Me.ComboBoxEdit_Type2.TabIndex = 8
        '
        'ComboBoxEdit_Duration1
        '
        Me.ComboBoxEdit_Duration1.Location = New System.Drawing.Point(720, 50)
        Me.ComboBoxEdit_Duration1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxEdit_Duration1.Name = "ComboBoxEdit_Duration1"
        Me.ComboBoxEdit_Duration1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_Duration1.Properties.Items.AddRange(New Object() {"60 - 1 hour", "120 - 2 hour", "180 - 3 hour"})
        Me.ComboBoxEdit_Duration1.Size = New System.Drawing.Size(204, 20)
        Me.ComboBoxEdit_Duration1.TabIndex = 7
        '
        'ComboBoxEdit_Facilities1
        '
        Me.ComboBoxEdit_Facilities1.Location = New System.Drawing.Point(479, 50)
        Me.ComboBoxEdit_Facilities1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxEdit_Facilities1.Name = "ComboBoxEdit_Facilities1"
        Me.ComboBoxEdit_Facilities1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_Facilities1.Properties.Items.AddRange(New Object() {"A - Including test device", "B - Including remote rest mode", "C - Including inhibiting mode", "D - High risk task area lighting"})
        Me.ComboBoxEdit_Facilities1.Size = New System.Drawing.Size(204, 20)
        Me.ComboBoxEdit_Facilities1.TabIndex = 6
        '
        'ComboBoxEdit_Mode1
        '
        Me.ComboBoxEdit_Mode1.Location = New System.Drawing.Point(245, 50)
        Me.ComboBoxEdit_Mode1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxEdit_Mode1.Name = "ComboBoxEdit_Mode1"
        Me.ComboBoxEdit_Mode1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_Mode1.Properties.Items.AddRange(New Object() {"0 - Non-maintained", "1 - Maintained", "2 - Combined Non-maintained", "3 - Combined Maintained", "4 - Compound Non-maintained", "5 - Compound Maintained", "6 - Satellite"})
        Me.ComboBoxEdit_Mode1.Size = New System.Drawing.Size(204, 20)
        Me.ComboBoxEdit_Mode1.TabIndex = 5
        '
        'ComboBoxEdit_Type1
        '
        Me.ComboBoxEdit_Type1.Location = New System.Drawing.Point(12, 50)
        Me.ComboBoxEdit_Type1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxEdit_Type1.Name = "ComboBoxEdit_Type1"
        Me.ComboBoxEdit_Type1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit_Type1.Properties.Items.AddRange(New Object() {"X - Self Contained", "Z - Central Supply"})
        Me.ComboBoxEdit_Type1.Size = New System.Drawing.Size(204, 20)
        Me.ComboBoxEdit_Type1.TabIndex = 4
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(720, 27)
        Me.LabelControl11.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(41, 13)
        Me.LabelControl11.TabIndex = 3
        Me.LabelControl11.Text = "Duration"
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(479, 27)
        Me.LabelControl10.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(40, 13)
        Me.LabelControl10.TabIndex = 2
        Me.LabelControl10.Text = "Facilities"
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(245, 27)
        Me.LabelControl9.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(26, 13)
        Me.LabelControl9.TabIndex = 1
        Me.LabelControl9.Text = "Mode"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(12, 27)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(24, 13)
        Me.LabelControl8.TabIndex = 0
        Me.LabelControl8.Text = "Type"
        '
        'GroupControl2
        '
        Me.GroupControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupControl2.Controls.Add(Me.ComboBoxDeclaration)
        Me.GroupControl2.Controls.Add(Me.LabelControl18)
        Me.GroupControl2.Location = New System.Drawing.Point(7, 887)
        Me.GroupControl2.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(1093, 82)
        Me.GroupControl2.TabIndex = 96
        Me.GroupControl2.Text = "13. DECLARATION"
        '
        'ComboBoxDeclaration
        '
        Me.ComboBoxDeclaration.Location = New System.Drawing.Point(173, 30)
        Me.ComboBoxDeclaration.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxDeclaration.Name = "ComboBoxDeclaration"
        Me.ComboBoxDeclaration.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxDeclaration.Properties.Items.AddRange(New Object() {"", "Satisfactory", "Unsatisfactory"})
        Me.ComboBoxDeclaration.Size = New System.Drawing.Size(204, 20)
        Me.ComboBoxDeclaration.TabIndex = 5
        '
        'LabelControl18
        '
        Me.LabelControl18.Location = New System.Drawing.Point(7, 33)
        Me.LabelControl18.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabelControl18.Name = "LabelControl18"
        Me.LabelControl18.Size = New System.Drawing.Size(126, 13)
        Me.LabelControl18.TabIndex = 0
        Me.LabelControl18.Text = "The overall assessment is:"
        '
        'EmergencyLightingControl_3_Compliance1
        '
        Me.EmergencyLightingControl_3_Compliance1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EmergencyLightingControl_3_Compliance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.EmergencyLightingControl_3_Compliance1.Location = New System.Drawing.Point(2, 23)
        Me.EmergencyLightingControl_3_Compliance1.Margin = New System.Windows.Forms.Padding(4)
        Me.EmergencyLightingControl_3_Compliance1.Name = "EmergencyLightingControl_3_Compliance1"
        Me.EmergencyLightingControl_3_Compliance1.Size = New System.Drawing.Size(1089, 583)
        Me.EmergencyLightingControl_3_Compliance1.TabIndex = 0
        '
        'EmergencyLightingControl_3_Inspection_Page2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.GroupControl4)
        Me.Controls.Add(Me.GroupControl_AdditionalComments)
        Me.Controls.Add(Me.GroupControl1)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "EmergencyLightingControl_3_Inspection_Page2"
        Me.Size = New System.Drawing.Size(1106, 985)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        CType(Me.GroupControl_AdditionalComments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl_AdditionalComments.ResumeLayout(False)
        Me.GroupControl_AdditionalComments.PerformLayout()
        CType(Me.CheckExcludeTestInstruments.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit_Serial1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit_Model2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit_Serial2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit_Model1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl4.ResumeLayout(False)
        Me.GroupControl4.PerformLayout()
        CType(Me.ComboBoxEdit_Duration2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit_Facilities2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit_Mode2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit_Type2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit_Duration1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit_Facilities1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit_Mode1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit_Type1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        Me.GroupControl2.PerformLayout()
        CType(Me.ComboBoxDeclaration.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControl_AdditionalComments As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TextEdit_Serial1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit_Model2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit_Serial2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit_Model1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GroupControl4 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents ComboBoxEdit_Duration2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEdit_Facilities2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEdit_Mode2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEdit_Type2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEdit_Duration1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEdit_Facilities1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEdit_Mode1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEdit_Type1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CheckExcludeTestInstruments As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents LabelControl18 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ComboBoxDeclaration As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents EmergencyLightingControl_3_Compliance1 As WelneZo.EmergencyLightingControl_3_Compliance

End Class
