<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExtraSupplySettings_26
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
        Panel4 = New Panel()
        RadioButtonIT = New RadioButton()
        RadioButtonTT = New RadioButton()
        RadioButtonTNC = New RadioButton()
        RadioButtonTNCS_PMB = New RadioButton()
        RadioButtonTNCS_PME = New RadioButton()
        RadioButtonTNS = New RadioButton()
        ComboBoxSupplyPolarity = New DevExpress.XtraEditors.ComboBoxEdit()
        Label7 = New Label()
        LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        PanelDC = New Panel()
        TextBoxDC_OTHER_TEXT = New TextBox()
        RadioButtonDC_OTHER = New RadioButton()
        RadioButtonDC3 = New RadioButton()
        RadioButtonDC2 = New RadioButton()
        PanelAC = New Panel()
        TextBoxAC_OTHER_TEXT = New TextBox()
        RadioButtonAC_OTHER = New RadioButton()
        RadioButtonAC3_4 = New RadioButton()
        RadioButtonAC3 = New RadioButton()
        RadioButtonAC2 = New RadioButton()
        RadioButtonAC1_3 = New RadioButton()
        RadioButtonAC1 = New RadioButton()
        Panel1 = New Panel()
        RadioButtonAC = New RadioButton()
        RadioButtonDC = New RadioButton()
        LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        LabelControlClient = New DevExpress.XtraEditors.LabelControl()
        Panel2 = New Panel()
        TextEditSupplyBSEN = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl18 = New DevExpress.XtraEditors.LabelControl()
        LabelControl19 = New DevExpress.XtraEditors.LabelControl()
        TextEditSupplyPDType = New DevExpress.XtraEditors.TextEdit()
        TextEditSupplyPDRating = New DevExpress.XtraEditors.TextEdit()
        LabelControl23 = New DevExpress.XtraEditors.LabelControl()
        TextEditSupplyPDkA = New DevExpress.XtraEditors.TextEdit()
        LabelControl20 = New DevExpress.XtraEditors.LabelControl()
        Panel3 = New Panel()
        ButtonExtraSupplies = New Button()
        TextEditSupplyDescription = New DevExpress.XtraEditors.TextEdit()
        LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        TextEditVoltage = New DevExpress.XtraEditors.TextEdit()
        NumericUpDownnNumnberOfSupplies = New NumericUpDown()
        LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        TextEditUo = New DevExpress.XtraEditors.TextEdit()
        LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        TextEditZe = New DevExpress.XtraEditors.TextEdit()
        TextEditFrequency = New DevExpress.XtraEditors.TextEdit()
        LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        TextEditIpf = New DevExpress.XtraEditors.TextEdit()
        CType(GroupControlClient, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupControlClient.SuspendLayout()
        Panel4.SuspendLayout()
        CType(ComboBoxSupplyPolarity.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        PanelDC.SuspendLayout()
        PanelAC.SuspendLayout()
        Panel1.SuspendLayout()
        Panel2.SuspendLayout()
        CType(TextEditSupplyBSEN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditSupplyPDType.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditSupplyPDRating.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditSupplyPDkA.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Panel3.SuspendLayout()
        CType(TextEditSupplyDescription.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditVoltage.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(NumericUpDownnNumnberOfSupplies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditUo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditZe.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditFrequency.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEditIpf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupControlClient
        ' 
        GroupControlClient.AppearanceCaption.Font = New Font("Microsoft Sans Serif", 8.25F)
        GroupControlClient.AppearanceCaption.Options.UseFont = True
        GroupControlClient.Controls.Add(Panel4)
        GroupControlClient.Controls.Add(ComboBoxSupplyPolarity)
        GroupControlClient.Controls.Add(Label7)
        GroupControlClient.Controls.Add(LabelControl17)
        GroupControlClient.Controls.Add(LabelControl3)
        GroupControlClient.Controls.Add(PanelDC)
        GroupControlClient.Controls.Add(PanelAC)
        GroupControlClient.Controls.Add(Panel1)
        GroupControlClient.Controls.Add(LabelControl2)
        GroupControlClient.Controls.Add(LabelControl1)
        GroupControlClient.Controls.Add(LabelControlClient)
        GroupControlClient.Controls.Add(Panel2)
        GroupControlClient.Controls.Add(Panel3)
        GroupControlClient.Dock = DockStyle.Fill
        GroupControlClient.Location = New Point(0, 0)
        GroupControlClient.Margin = New Padding(4)
        GroupControlClient.Name = "GroupControlClient"
        GroupControlClient.Size = New Size(967, 336)
        GroupControlClient.TabIndex = 6
        GroupControlClient.Text = "SUPPLY CHARACTERISTICS AND EARTHING ARRANGEMENTS"
        ' 
        ' Panel4
        ' 
        Panel4.BackColor = Color.White
        Panel4.BorderStyle = BorderStyle.FixedSingle
        Panel4.Controls.Add(RadioButtonIT)
        Panel4.Controls.Add(RadioButtonTT)
        Panel4.Controls.Add(RadioButtonTNC)
        Panel4.Controls.Add(RadioButtonTNCS_PMB)
        Panel4.Controls.Add(RadioButtonTNCS_PME)
        Panel4.Controls.Add(RadioButtonTNS)
        Panel4.Location = New Point(4, 69)
        Panel4.Name = "Panel4"
        Panel4.Size = New Size(103, 215)
        Panel4.TabIndex = 134
        ' 
        ' RadioButtonIT
        ' 
        RadioButtonIT.AutoSize = True
        RadioButtonIT.Location = New Point(6, 171)
        RadioButtonIT.Name = "RadioButtonIT"
        RadioButtonIT.Size = New Size(35, 17)
        RadioButtonIT.TabIndex = 5
        RadioButtonIT.TabStop = True
        RadioButtonIT.Text = "IT"
        RadioButtonIT.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonTT
        ' 
        RadioButtonTT.AutoSize = True
        RadioButtonTT.Location = New Point(6, 135)
        RadioButtonTT.Name = "RadioButtonTT"
        RadioButtonTT.Size = New Size(37, 17)
        RadioButtonTT.TabIndex = 4
        RadioButtonTT.TabStop = True
        RadioButtonTT.Text = "TT"
        RadioButtonTT.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonTNC
        ' 
        RadioButtonTNC.AutoSize = True
        RadioButtonTNC.Location = New Point(6, 102)
        RadioButtonTNC.Name = "RadioButtonTNC"
        RadioButtonTNC.Size = New Size(49, 17)
        RadioButtonTNC.TabIndex = 3
        RadioButtonTNC.TabStop = True
        RadioButtonTNC.Text = "TN-C"
        RadioButtonTNC.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonTNCS_PMB
        ' 
        RadioButtonTNCS_PMB.AutoSize = True
        RadioButtonTNCS_PMB.Location = New Point(6, 70)
        RadioButtonTNCS_PMB.Name = "RadioButtonTNCS_PMB"
        RadioButtonTNCS_PMB.Size = New Size(90, 17)
        RadioButtonTNCS_PMB.TabIndex = 2
        RadioButtonTNCS_PMB.TabStop = True
        RadioButtonTNCS_PMB.Text = "TN-C-S (PNB)"
        RadioButtonTNCS_PMB.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonTNCS_PME
        ' 
        RadioButtonTNCS_PME.AutoSize = True
        RadioButtonTNCS_PME.Location = New Point(6, 36)
        RadioButtonTNCS_PME.Name = "RadioButtonTNCS_PME"
        RadioButtonTNCS_PME.Size = New Size(90, 17)
        RadioButtonTNCS_PME.TabIndex = 1
        RadioButtonTNCS_PME.TabStop = True
        RadioButtonTNCS_PME.Text = "TN-C-S (PME)"
        RadioButtonTNCS_PME.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonTNS
        ' 
        RadioButtonTNS.AutoSize = True
        RadioButtonTNS.Location = New Point(6, 7)
        RadioButtonTNS.Name = "RadioButtonTNS"
        RadioButtonTNS.Size = New Size(48, 17)
        RadioButtonTNS.TabIndex = 0
        RadioButtonTNS.TabStop = True
        RadioButtonTNS.Text = "TN-S"
        RadioButtonTNS.UseVisualStyleBackColor = True
        ' 
        ' ComboBoxSupplyPolarity
        ' 
        ComboBoxSupplyPolarity.Location = New Point(300, 299)
        ComboBoxSupplyPolarity.Margin = New Padding(4)
        ComboBoxSupplyPolarity.Name = "ComboBoxSupplyPolarity"
        ComboBoxSupplyPolarity.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboBoxSupplyPolarity.Properties.Appearance.Options.UseFont = True
        ComboBoxSupplyPolarity.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxSupplyPolarity.Properties.Items.AddRange(New Object() {ChrW(10004), ChrW(10006), "N/A", "LIM"})
        ComboBoxSupplyPolarity.Size = New Size(101, 20)
        ComboBoxSupplyPolarity.TabIndex = 18
        ' 
        ' Label7
        ' 
        Label7.BorderStyle = BorderStyle.Fixed3D
        Label7.Font = New Font("Tahoma", 10F)
        Label7.Location = New Point(707, 62)
        Label7.Margin = New Padding(4, 0, 4, 0)
        Label7.Name = "Label7"
        Label7.Size = New Size(2, 222)
        Label7.TabIndex = 96
        Label7.Text = "   "
        ' 
        ' LabelControl17
        ' 
        LabelControl17.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl17.Appearance.Options.UseFont = True
        LabelControl17.Location = New Point(736, 28)
        LabelControl17.Margin = New Padding(4)
        LabelControl17.Name = "LabelControl17"
        LabelControl17.Size = New Size(120, 13)
        LabelControl17.TabIndex = 46
        LabelControl17.Text = "Supply Protective Device"
        ' 
        ' LabelControl3
        ' 
        LabelControl3.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl3.Appearance.Options.UseFont = True
        LabelControl3.Location = New Point(456, 28)
        LabelControl3.Margin = New Padding(4)
        LabelControl3.Name = "LabelControl3"
        LabelControl3.Size = New Size(135, 13)
        LabelControl3.TabIndex = 26
        LabelControl3.Text = "Nature of Supply Parameters"
        ' 
        ' PanelDC
        ' 
        PanelDC.BackColor = Color.White
        PanelDC.BorderStyle = BorderStyle.FixedSingle
        PanelDC.Controls.Add(TextBoxDC_OTHER_TEXT)
        PanelDC.Controls.Add(RadioButtonDC_OTHER)
        PanelDC.Controls.Add(RadioButtonDC3)
        PanelDC.Controls.Add(RadioButtonDC2)
        PanelDC.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        PanelDC.Location = New Point(302, 104)
        PanelDC.Margin = New Padding(4)
        PanelDC.Name = "PanelDC"
        PanelDC.Size = New Size(99, 180)
        PanelDC.TabIndex = 17
        ' 
        ' TextBoxDC_OTHER_TEXT
        ' 
        TextBoxDC_OTHER_TEXT.Enabled = False
        TextBoxDC_OTHER_TEXT.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextBoxDC_OTHER_TEXT.Location = New Point(8, 146)
        TextBoxDC_OTHER_TEXT.Margin = New Padding(4)
        TextBoxDC_OTHER_TEXT.Name = "TextBoxDC_OTHER_TEXT"
        TextBoxDC_OTHER_TEXT.Size = New Size(84, 20)
        TextBoxDC_OTHER_TEXT.TabIndex = 24
        ' 
        ' RadioButtonDC_OTHER
        ' 
        RadioButtonDC_OTHER.AutoSize = True
        RadioButtonDC_OTHER.CheckAlign = ContentAlignment.TopLeft
        RadioButtonDC_OTHER.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonDC_OTHER.Location = New Point(22, 118)
        RadioButtonDC_OTHER.Margin = New Padding(4)
        RadioButtonDC_OTHER.Name = "RadioButtonDC_OTHER"
        RadioButtonDC_OTHER.Size = New Size(51, 17)
        RadioButtonDC_OTHER.TabIndex = 23
        RadioButtonDC_OTHER.TabStop = True
        RadioButtonDC_OTHER.Text = "Other"
        RadioButtonDC_OTHER.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonDC3
        ' 
        RadioButtonDC3.AutoSize = True
        RadioButtonDC3.CheckAlign = ContentAlignment.TopLeft
        RadioButtonDC3.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonDC3.Location = New Point(22, 60)
        RadioButtonDC3.Margin = New Padding(4)
        RadioButtonDC3.Name = "RadioButtonDC3"
        RadioButtonDC3.Size = New Size(54, 17)
        RadioButtonDC3.TabIndex = 20
        RadioButtonDC3.TabStop = True
        RadioButtonDC3.Text = "3 pole"
        RadioButtonDC3.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonDC2
        ' 
        RadioButtonDC2.AutoSize = True
        RadioButtonDC2.CheckAlign = ContentAlignment.TopLeft
        RadioButtonDC2.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonDC2.Location = New Point(22, 4)
        RadioButtonDC2.Margin = New Padding(4)
        RadioButtonDC2.Name = "RadioButtonDC2"
        RadioButtonDC2.Size = New Size(54, 17)
        RadioButtonDC2.TabIndex = 18
        RadioButtonDC2.TabStop = True
        RadioButtonDC2.Text = "2 pole"
        RadioButtonDC2.UseVisualStyleBackColor = True
        ' 
        ' PanelAC
        ' 
        PanelAC.BackColor = Color.White
        PanelAC.BorderStyle = BorderStyle.FixedSingle
        PanelAC.Controls.Add(TextBoxAC_OTHER_TEXT)
        PanelAC.Controls.Add(RadioButtonAC_OTHER)
        PanelAC.Controls.Add(RadioButtonAC3_4)
        PanelAC.Controls.Add(RadioButtonAC3)
        PanelAC.Controls.Add(RadioButtonAC2)
        PanelAC.Controls.Add(RadioButtonAC1_3)
        PanelAC.Controls.Add(RadioButtonAC1)
        PanelAC.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        PanelAC.Location = New Point(110, 104)
        PanelAC.Margin = New Padding(4)
        PanelAC.Name = "PanelAC"
        PanelAC.Size = New Size(192, 180)
        PanelAC.TabIndex = 16
        ' 
        ' TextBoxAC_OTHER_TEXT
        ' 
        TextBoxAC_OTHER_TEXT.Enabled = False
        TextBoxAC_OTHER_TEXT.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextBoxAC_OTHER_TEXT.Location = New Point(98, 146)
        TextBoxAC_OTHER_TEXT.Margin = New Padding(4)
        TextBoxAC_OTHER_TEXT.Name = "TextBoxAC_OTHER_TEXT"
        TextBoxAC_OTHER_TEXT.Size = New Size(84, 20)
        TextBoxAC_OTHER_TEXT.TabIndex = 24
        ' 
        ' RadioButtonAC_OTHER
        ' 
        RadioButtonAC_OTHER.AutoSize = True
        RadioButtonAC_OTHER.CheckAlign = ContentAlignment.TopLeft
        RadioButtonAC_OTHER.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonAC_OTHER.Location = New Point(4, 146)
        RadioButtonAC_OTHER.Margin = New Padding(4)
        RadioButtonAC_OTHER.Name = "RadioButtonAC_OTHER"
        RadioButtonAC_OTHER.Size = New Size(51, 17)
        RadioButtonAC_OTHER.TabIndex = 23
        RadioButtonAC_OTHER.TabStop = True
        RadioButtonAC_OTHER.Text = "Other"
        RadioButtonAC_OTHER.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonAC3_4
        ' 
        RadioButtonAC3_4.AutoSize = True
        RadioButtonAC3_4.CheckAlign = ContentAlignment.TopLeft
        RadioButtonAC3_4.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonAC3_4.Location = New Point(98, 92)
        RadioButtonAC3_4.Margin = New Padding(4)
        RadioButtonAC3_4.Name = "RadioButtonAC3_4"
        RadioButtonAC3_4.Size = New Size(63, 30)
        RadioButtonAC3_4.TabIndex = 22
        RadioButtonAC3_4.TabStop = True
        RadioButtonAC3_4.Text = "3-phase" & vbCrLf & "(4 wire)"
        RadioButtonAC3_4.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonAC3
        ' 
        RadioButtonAC3.AutoSize = True
        RadioButtonAC3.CheckAlign = ContentAlignment.TopLeft
        RadioButtonAC3.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonAC3.Location = New Point(4, 92)
        RadioButtonAC3.Margin = New Padding(4)
        RadioButtonAC3.Name = "RadioButtonAC3"
        RadioButtonAC3.Size = New Size(63, 30)
        RadioButtonAC3.TabIndex = 21
        RadioButtonAC3.TabStop = True
        RadioButtonAC3.Text = "3-phase" & vbCrLf & "(3 wire)"
        RadioButtonAC3.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonAC2
        ' 
        RadioButtonAC2.AutoSize = True
        RadioButtonAC2.CheckAlign = ContentAlignment.TopLeft
        RadioButtonAC2.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonAC2.Location = New Point(4, 48)
        RadioButtonAC2.Margin = New Padding(4)
        RadioButtonAC2.Name = "RadioButtonAC2"
        RadioButtonAC2.Size = New Size(63, 30)
        RadioButtonAC2.TabIndex = 20
        RadioButtonAC2.TabStop = True
        RadioButtonAC2.Text = "2-phase" & vbCrLf & "(3 wire)"
        RadioButtonAC2.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonAC1_3
        ' 
        RadioButtonAC1_3.AutoSize = True
        RadioButtonAC1_3.CheckAlign = ContentAlignment.TopLeft
        RadioButtonAC1_3.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonAC1_3.Location = New Point(98, 4)
        RadioButtonAC1_3.Margin = New Padding(4)
        RadioButtonAC1_3.Name = "RadioButtonAC1_3"
        RadioButtonAC1_3.Size = New Size(63, 30)
        RadioButtonAC1_3.TabIndex = 19
        RadioButtonAC1_3.TabStop = True
        RadioButtonAC1_3.Text = "1-phase" & vbCrLf & "(3 wire)"
        RadioButtonAC1_3.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonAC1
        ' 
        RadioButtonAC1.AutoSize = True
        RadioButtonAC1.CheckAlign = ContentAlignment.TopLeft
        RadioButtonAC1.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonAC1.Location = New Point(4, 4)
        RadioButtonAC1.Margin = New Padding(4)
        RadioButtonAC1.Name = "RadioButtonAC1"
        RadioButtonAC1.Size = New Size(63, 30)
        RadioButtonAC1.TabIndex = 18
        RadioButtonAC1.TabStop = True
        RadioButtonAC1.Text = "1-phase" & vbCrLf & "(2 wire)"
        RadioButtonAC1.UseVisualStyleBackColor = True
        ' 
        ' Panel1
        ' 
        Panel1.BackColor = Color.White
        Panel1.BorderStyle = BorderStyle.FixedSingle
        Panel1.Controls.Add(RadioButtonAC)
        Panel1.Controls.Add(RadioButtonDC)
        Panel1.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        Panel1.Location = New Point(110, 69)
        Panel1.Margin = New Padding(4)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(291, 36)
        Panel1.TabIndex = 15
        ' 
        ' RadioButtonAC
        ' 
        RadioButtonAC.AutoSize = True
        RadioButtonAC.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonAC.Location = New Point(4, 9)
        RadioButtonAC.Margin = New Padding(4)
        RadioButtonAC.Name = "RadioButtonAC"
        RadioButtonAC.Size = New Size(40, 17)
        RadioButtonAC.TabIndex = 18
        RadioButtonAC.TabStop = True
        RadioButtonAC.Text = "a.c"
        RadioButtonAC.UseVisualStyleBackColor = True
        ' 
        ' RadioButtonDC
        ' 
        RadioButtonDC.AutoSize = True
        RadioButtonDC.Font = New Font("Microsoft Sans Serif", 8.25F)
        RadioButtonDC.Location = New Point(214, 9)
        RadioButtonDC.Margin = New Padding(4)
        RadioButtonDC.Name = "RadioButtonDC"
        RadioButtonDC.Size = New Size(40, 17)
        RadioButtonDC.TabIndex = 20
        RadioButtonDC.TabStop = True
        RadioButtonDC.Text = "d.c"
        RadioButtonDC.UseVisualStyleBackColor = True
        ' 
        ' LabelControl2
        ' 
        LabelControl2.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl2.Appearance.Options.UseFont = True
        LabelControl2.Location = New Point(102, 299)
        LabelControl2.Margin = New Padding(4)
        LabelControl2.Name = "LabelControl2"
        LabelControl2.Size = New Size(142, 13)
        LabelControl2.TabIndex = 21
        LabelControl2.Text = "Confirmation of supply polarity:"
        ' 
        ' LabelControl1
        ' 
        LabelControl1.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl1.Appearance.Options.UseFont = True
        LabelControl1.Location = New Point(134, 28)
        LabelControl1.Margin = New Padding(4)
        LabelControl1.Name = "LabelControl1"
        LabelControl1.Size = New Size(177, 13)
        LabelControl1.TabIndex = 15
        LabelControl1.Text = "Number and Type of Live Conductors"
        ' 
        ' LabelControlClient
        ' 
        LabelControlClient.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControlClient.Appearance.Options.UseFont = True
        LabelControlClient.Location = New Point(7, 28)
        LabelControlClient.Margin = New Padding(4)
        LabelControlClient.Name = "LabelControlClient"
        LabelControlClient.Size = New Size(64, 26)
        LabelControlClient.TabIndex = 1
        LabelControlClient.Text = "Earthing" & vbCrLf & "arrangements"
        ' 
        ' Panel2
        ' 
        Panel2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Panel2.Controls.Add(TextEditSupplyBSEN)
        Panel2.Controls.Add(LabelControl18)
        Panel2.Controls.Add(LabelControl19)
        Panel2.Controls.Add(TextEditSupplyPDType)
        Panel2.Controls.Add(TextEditSupplyPDRating)
        Panel2.Controls.Add(LabelControl23)
        Panel2.Controls.Add(TextEditSupplyPDkA)
        Panel2.Controls.Add(LabelControl20)
        Panel2.Location = New Point(716, 54)
        Panel2.Name = "Panel2"
        Panel2.Size = New Size(246, 230)
        Panel2.TabIndex = 20
        ' 
        ' TextEditSupplyBSEN
        ' 
        TextEditSupplyBSEN.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditSupplyBSEN.Location = New Point(129, 9)
        TextEditSupplyBSEN.Margin = New Padding(4)
        TextEditSupplyBSEN.Name = "TextEditSupplyBSEN"
        TextEditSupplyBSEN.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditSupplyBSEN.Properties.Appearance.Options.UseFont = True
        TextEditSupplyBSEN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        TextEditSupplyBSEN.Size = New Size(111, 20)
        TextEditSupplyBSEN.TabIndex = 48
        ' 
        ' LabelControl18
        ' 
        LabelControl18.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl18.Appearance.Options.UseFont = True
        LabelControl18.Location = New Point(11, 12)
        LabelControl18.Margin = New Padding(4)
        LabelControl18.Name = "LabelControl18"
        LabelControl18.Size = New Size(35, 13)
        LabelControl18.TabIndex = 47
        LabelControl18.Text = "BS(EN)"
        ' 
        ' LabelControl19
        ' 
        LabelControl19.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl19.Appearance.Options.UseFont = True
        LabelControl19.Location = New Point(11, 53)
        LabelControl19.Margin = New Padding(4)
        LabelControl19.Name = "LabelControl19"
        LabelControl19.Size = New Size(24, 13)
        LabelControl19.TabIndex = 49
        LabelControl19.Text = "Type"
        ' 
        ' TextEditSupplyPDType
        ' 
        TextEditSupplyPDType.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditSupplyPDType.Location = New Point(129, 47)
        TextEditSupplyPDType.Margin = New Padding(4)
        TextEditSupplyPDType.Name = "TextEditSupplyPDType"
        TextEditSupplyPDType.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditSupplyPDType.Properties.Appearance.Options.UseFont = True
        TextEditSupplyPDType.Size = New Size(111, 20)
        TextEditSupplyPDType.TabIndex = 50
        ' 
        ' TextEditSupplyPDRating
        ' 
        TextEditSupplyPDRating.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditSupplyPDRating.Location = New Point(129, 79)
        TextEditSupplyPDRating.Margin = New Padding(4)
        TextEditSupplyPDRating.Name = "TextEditSupplyPDRating"
        TextEditSupplyPDRating.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditSupplyPDRating.Properties.Appearance.Options.UseFont = True
        TextEditSupplyPDRating.Size = New Size(111, 20)
        TextEditSupplyPDRating.TabIndex = 52
        ' 
        ' LabelControl23
        ' 
        LabelControl23.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl23.Appearance.Options.UseFont = True
        LabelControl23.Location = New Point(11, 117)
        LabelControl23.Margin = New Padding(4)
        LabelControl23.Name = "LabelControl23"
        LabelControl23.Size = New Size(62, 26)
        LabelControl23.TabIndex = 54
        LabelControl23.Text = "Breaking" & vbCrLf & "capacity (kA)"
        ' 
        ' TextEditSupplyPDkA
        ' 
        TextEditSupplyPDkA.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextEditSupplyPDkA.Location = New Point(129, 123)
        TextEditSupplyPDkA.Margin = New Padding(4)
        TextEditSupplyPDkA.Name = "TextEditSupplyPDkA"
        TextEditSupplyPDkA.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditSupplyPDkA.Properties.Appearance.Options.UseFont = True
        TextEditSupplyPDkA.Size = New Size(111, 20)
        TextEditSupplyPDkA.TabIndex = 55
        ' 
        ' LabelControl20
        ' 
        LabelControl20.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl20.Appearance.Options.UseFont = True
        LabelControl20.Location = New Point(11, 85)
        LabelControl20.Margin = New Padding(4)
        LabelControl20.Name = "LabelControl20"
        LabelControl20.Size = New Size(81, 13)
        LabelControl20.TabIndex = 51
        LabelControl20.Text = "Rated current (A)"
        ' 
        ' Panel3
        ' 
        Panel3.Controls.Add(ButtonExtraSupplies)
        Panel3.Controls.Add(TextEditSupplyDescription)
        Panel3.Controls.Add(LabelControl4)
        Panel3.Controls.Add(LabelControl8)
        Panel3.Controls.Add(TextEditVoltage)
        Panel3.Controls.Add(NumericUpDownnNumnberOfSupplies)
        Panel3.Controls.Add(LabelControl5)
        Panel3.Controls.Add(LabelControl6)
        Panel3.Controls.Add(LabelControl14)
        Panel3.Controls.Add(TextEditUo)
        Panel3.Controls.Add(LabelControl9)
        Panel3.Controls.Add(LabelControl7)
        Panel3.Controls.Add(LabelControl16)
        Panel3.Controls.Add(LabelControl12)
        Panel3.Controls.Add(TextEditZe)
        Panel3.Controls.Add(TextEditFrequency)
        Panel3.Controls.Add(LabelControl15)
        Panel3.Controls.Add(LabelControl10)
        Panel3.Controls.Add(LabelControl11)
        Panel3.Controls.Add(LabelControl13)
        Panel3.Controls.Add(TextEditIpf)
        Panel3.Location = New Point(408, 54)
        Panel3.Name = "Panel3"
        Panel3.Size = New Size(292, 267)
        Panel3.TabIndex = 19
        ' 
        ' ButtonExtraSupplies
        ' 
        ButtonExtraSupplies.Location = New Point(9, 241)
        ButtonExtraSupplies.Name = "ButtonExtraSupplies"
        ButtonExtraSupplies.Size = New Size(277, 23)
        ButtonExtraSupplies.TabIndex = 100
        ButtonExtraSupplies.Text = "Edit extra supplies..."
        ButtonExtraSupplies.UseVisualStyleBackColor = True
        ButtonExtraSupplies.Visible = False
        ' 
        ' TextEditSupplyDescription
        ' 
        TextEditSupplyDescription.Location = New Point(125, 12)
        TextEditSupplyDescription.Margin = New Padding(4)
        TextEditSupplyDescription.Name = "TextEditSupplyDescription"
        TextEditSupplyDescription.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditSupplyDescription.Properties.Appearance.Options.UseFont = True
        TextEditSupplyDescription.Size = New Size(161, 20)
        TextEditSupplyDescription.TabIndex = 27
        ' 
        ' LabelControl4
        ' 
        LabelControl4.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl4.Appearance.Options.UseFont = True
        LabelControl4.Location = New Point(9, 52)
        LabelControl4.Margin = New Padding(4)
        LabelControl4.Name = "LabelControl4"
        LabelControl4.Size = New Size(46, 26)
        LabelControl4.TabIndex = 27
        LabelControl4.Text = "Nominal" & vbCrLf & "voltage(s)"
        ' 
        ' LabelControl8
        ' 
        LabelControl8.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl8.Appearance.Options.UseFont = True
        LabelControl8.Location = New Point(6, 15)
        LabelControl8.Margin = New Padding(4)
        LabelControl8.Name = "LabelControl8"
        LabelControl8.Size = New Size(89, 13)
        LabelControl8.TabIndex = 99
        LabelControl8.Text = "Supply description:"
        ' 
        ' TextEditVoltage
        ' 
        TextEditVoltage.Location = New Point(94, 57)
        TextEditVoltage.Margin = New Padding(4)
        TextEditVoltage.Name = "TextEditVoltage"
        TextEditVoltage.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditVoltage.Properties.Appearance.Options.UseFont = True
        TextEditVoltage.Size = New Size(62, 20)
        TextEditVoltage.TabIndex = 28
        ' 
        ' NumericUpDownnNumnberOfSupplies
        ' 
        NumericUpDownnNumnberOfSupplies.Font = New Font("Microsoft Sans Serif", 8.25F)
        NumericUpDownnNumnberOfSupplies.Location = New Point(197, 205)
        NumericUpDownnNumnberOfSupplies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NumericUpDownnNumnberOfSupplies.Name = "NumericUpDownnNumnberOfSupplies"
        NumericUpDownnNumnberOfSupplies.Size = New Size(62, 20)
        NumericUpDownnNumnberOfSupplies.TabIndex = 98
        NumericUpDownnNumnberOfSupplies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        ' 
        ' LabelControl5
        ' 
        LabelControl5.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl5.Appearance.Options.UseFont = True
        LabelControl5.Location = New Point(79, 59)
        LabelControl5.Margin = New Padding(4)
        LabelControl5.Name = "LabelControl5"
        LabelControl5.Size = New Size(8, 13)
        LabelControl5.TabIndex = 29
        LabelControl5.Text = "U"
        ' 
        ' LabelControl6
        ' 
        LabelControl6.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl6.Appearance.Options.UseFont = True
        LabelControl6.Location = New Point(161, 59)
        LabelControl6.Margin = New Padding(4)
        LabelControl6.Name = "LabelControl6"
        LabelControl6.Size = New Size(7, 13)
        LabelControl6.TabIndex = 30
        LabelControl6.Text = "V"
        ' 
        ' LabelControl14
        ' 
        LabelControl14.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl14.Appearance.Options.UseFont = True
        LabelControl14.Location = New Point(263, 176)
        LabelControl14.Margin = New Padding(4)
        LabelControl14.Name = "LabelControl14"
        LabelControl14.Size = New Size(9, 13)
        LabelControl14.TabIndex = 97
        LabelControl14.Text = "Ω"
        ' 
        ' TextEditUo
        ' 
        TextEditUo.Location = New Point(207, 56)
        TextEditUo.Margin = New Padding(4)
        TextEditUo.Name = "TextEditUo"
        TextEditUo.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditUo.Properties.Appearance.Options.UseFont = True
        TextEditUo.Size = New Size(62, 20)
        TextEditUo.TabIndex = 31
        ' 
        ' LabelControl9
        ' 
        LabelControl9.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl9.Appearance.Options.UseFont = True
        LabelControl9.Location = New Point(184, 59)
        LabelControl9.Margin = New Padding(4)
        LabelControl9.Name = "LabelControl9"
        LabelControl9.Size = New Size(14, 13)
        LabelControl9.TabIndex = 32
        LabelControl9.Text = "U0"
        ' 
        ' LabelControl7
        ' 
        LabelControl7.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl7.Appearance.Options.UseFont = True
        LabelControl7.Location = New Point(277, 59)
        LabelControl7.Margin = New Padding(4)
        LabelControl7.Name = "LabelControl7"
        LabelControl7.Size = New Size(7, 13)
        LabelControl7.TabIndex = 33
        LabelControl7.Text = "V"
        ' 
        ' LabelControl16
        ' 
        LabelControl16.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl16.Appearance.Options.UseFont = True
        LabelControl16.Location = New Point(9, 210)
        LabelControl16.Margin = New Padding(4)
        LabelControl16.Name = "LabelControl16"
        LabelControl16.Size = New Size(93, 13)
        LabelControl16.TabIndex = 44
        LabelControl16.Text = "Number of supplies:"
        ' 
        ' LabelControl12
        ' 
        LabelControl12.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl12.Appearance.Options.UseFont = True
        LabelControl12.Location = New Point(9, 106)
        LabelControl12.Margin = New Padding(4)
        LabelControl12.Name = "LabelControl12"
        LabelControl12.Size = New Size(100, 13)
        LabelControl12.TabIndex = 34
        LabelControl12.Text = "Nominal frequency, f:"
        ' 
        ' TextEditZe
        ' 
        TextEditZe.Location = New Point(197, 174)
        TextEditZe.Margin = New Padding(4)
        TextEditZe.Name = "TextEditZe"
        TextEditZe.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditZe.Properties.Appearance.Options.UseFont = True
        TextEditZe.Size = New Size(62, 20)
        TextEditZe.TabIndex = 42
        ' 
        ' TextEditFrequency
        ' 
        TextEditFrequency.Location = New Point(197, 103)
        TextEditFrequency.Margin = New Padding(4)
        TextEditFrequency.Name = "TextEditFrequency"
        TextEditFrequency.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditFrequency.Properties.Appearance.Options.UseFont = True
        TextEditFrequency.Size = New Size(62, 20)
        TextEditFrequency.TabIndex = 35
        ' 
        ' LabelControl15
        ' 
        LabelControl15.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl15.Appearance.Options.UseFont = True
        LabelControl15.Location = New Point(9, 164)
        LabelControl15.Margin = New Padding(4)
        LabelControl15.Name = "LabelControl15"
        LabelControl15.Size = New Size(97, 26)
        LabelControl15.TabIndex = 41
        LabelControl15.Text = "External earth fault" & vbCrLf & "loop impedance, Ze:"
        ' 
        ' LabelControl10
        ' 
        LabelControl10.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl10.Appearance.Options.UseFont = True
        LabelControl10.Location = New Point(263, 105)
        LabelControl10.Margin = New Padding(4)
        LabelControl10.Name = "LabelControl10"
        LabelControl10.Size = New Size(13, 13)
        LabelControl10.TabIndex = 37
        LabelControl10.Text = "Hz"
        ' 
        ' LabelControl11
        ' 
        LabelControl11.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl11.Appearance.Options.UseFont = True
        LabelControl11.Location = New Point(263, 138)
        LabelControl11.Margin = New Padding(4)
        LabelControl11.Name = "LabelControl11"
        LabelControl11.Size = New Size(13, 13)
        LabelControl11.TabIndex = 40
        LabelControl11.Text = "kA"
        ' 
        ' LabelControl13
        ' 
        LabelControl13.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelControl13.Appearance.Options.UseFont = True
        LabelControl13.Location = New Point(9, 138)
        LabelControl13.Margin = New Padding(4)
        LabelControl13.Name = "LabelControl13"
        LabelControl13.Size = New Size(135, 13)
        LabelControl13.TabIndex = 38
        LabelControl13.Text = "Prospective fault current, lpf:"
        ' 
        ' TextEditIpf
        ' 
        TextEditIpf.Location = New Point(197, 136)
        TextEditIpf.Margin = New Padding(4)
        TextEditIpf.Name = "TextEditIpf"
        TextEditIpf.Properties.Appearance.Font = New Font("Microsoft Sans Serif", 8.25F)
        TextEditIpf.Properties.Appearance.Options.UseFont = True
        TextEditIpf.Size = New Size(62, 20)
        TextEditIpf.TabIndex = 39
        ' 
        ' ExtraSupplySettings_26
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(GroupControlClient)
        Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        Name = "ExtraSupplySettings_26"
        Size = New Size(967, 336)
        CType(GroupControlClient, System.ComponentModel.ISupportInitialize).EndInit()
        GroupControlClient.ResumeLayout(False)
        GroupControlClient.PerformLayout()
        Panel4.ResumeLayout(False)
        Panel4.PerformLayout()
        CType(ComboBoxSupplyPolarity.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        PanelDC.ResumeLayout(False)
        PanelDC.PerformLayout()
        PanelAC.ResumeLayout(False)
        PanelAC.PerformLayout()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        CType(TextEditSupplyBSEN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditSupplyPDType.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditSupplyPDRating.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditSupplyPDkA.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Panel3.ResumeLayout(False)
        Panel3.PerformLayout()
        CType(TextEditSupplyDescription.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditVoltage.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownnNumnberOfSupplies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditUo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditZe.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditFrequency.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEditIpf.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents GroupControlClient As DevExpress.XtraEditors.GroupControl
    Friend WithEvents ComboBoxSupplyPolarity As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label7 As Label
    Friend WithEvents TextEditSupplyPDkA As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl23 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditSupplyPDRating As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl20 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditSupplyPDType As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl19 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl18 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl17 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl16 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditZe As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl15 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditIpf As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditFrequency As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditUo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditVoltage As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelDC As Panel
    Friend WithEvents TextBoxDC_OTHER_TEXT As TextBox
    Friend WithEvents RadioButtonDC_OTHER As RadioButton
    Friend WithEvents RadioButtonDC3 As RadioButton
    Friend WithEvents RadioButtonDC2 As RadioButton
    Friend WithEvents PanelAC As Panel
    Friend WithEvents TextBoxAC_OTHER_TEXT As TextBox
    Friend WithEvents RadioButtonAC_OTHER As RadioButton
    Friend WithEvents RadioButtonAC3_4 As RadioButton
    Friend WithEvents RadioButtonAC3 As RadioButton
    Friend WithEvents RadioButtonAC2 As RadioButton
    Friend WithEvents RadioButtonAC1_3 As RadioButton
    Friend WithEvents RadioButtonAC1 As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents RadioButtonAC As RadioButton
    Friend WithEvents RadioButtonDC As RadioButton
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControlClient As DevExpress.XtraEditors.LabelControl
    Friend WithEvents TextEditSupplyBSEN As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents NumericUpDownnNumnberOfSupplies As NumericUpDown
    Friend WithEvents TextEditSupplyDescription As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ButtonExtraSupplies As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents RadioButtonIT As RadioButton
    Friend WithEvents RadioButtonTT As RadioButton
    Friend WithEvents RadioButtonTNC As RadioButton
    Friend WithEvents RadioButtonTNCS_PMB As RadioButton
    Friend WithEvents RadioButtonTNCS_PME As RadioButton
    Friend WithEvents RadioButtonTNS As RadioButton
End Class
