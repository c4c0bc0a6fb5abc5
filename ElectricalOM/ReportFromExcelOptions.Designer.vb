Imports ElectricalOMCommon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportFromExcelOptions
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxDistCircuitsSchedules = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxCableSchedules = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxLDD = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxADMD = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxLoadDensities = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxEqt = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxCover = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxSPLIT = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxDB = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxSWB = New ElectricalOMCommon.TextBoxEx()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.ButtonDistCircuitsSchedules = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.ButtonCableSchedules = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ButtonDelLDD = New System.Windows.Forms.Button()
        Me.ButtonLDD = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ButtonDelADMD = New System.Windows.Forms.Button()
        Me.ButtonLoadADMD = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ButtonDelLoadDensities = New System.Windows.Forms.Button()
        Me.ButtonLoadDensities = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ButtonDelEQT = New System.Windows.Forms.Button()
        Me.ButtonEQT = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButtonCoverRemove = New System.Windows.Forms.Button()
        Me.ButtonCover = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ButtonSPLIT = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButtonDB = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonSWB = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ButtonDistrSchedulesNew = New System.Windows.Forms.Button()
        Me.ButtonCableSchedulesNew = New System.Windows.Forms.Button()
        Me.ButtonLDDNew = New System.Windows.Forms.Button()
        Me.ButtonADMDNew = New System.Windows.Forms.Button()
        Me.ButtonLoadDensitiesNew = New System.Windows.Forms.Button()
        Me.ButtonEQTNew = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxKeepSheets = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(209, 613)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxDistCircuitsSchedules)
        Me.GroupBox1.Controls.Add(Me.TextBoxCableSchedules)
        Me.GroupBox1.Controls.Add(Me.TextBoxLDD)
        Me.GroupBox1.Controls.Add(Me.TextBoxADMD)
        Me.GroupBox1.Controls.Add(Me.TextBoxLoadDensities)
        Me.GroupBox1.Controls.Add(Me.TextBoxEqt)
        Me.GroupBox1.Controls.Add(Me.TextBoxCover)
        Me.GroupBox1.Controls.Add(Me.TextBoxSPLIT)
        Me.GroupBox1.Controls.Add(Me.TextBoxDB)
        Me.GroupBox1.Controls.Add(Me.TextBoxSWB)
        Me.GroupBox1.Controls.Add(Me.Button10)
        Me.GroupBox1.Controls.Add(Me.ButtonDistCircuitsSchedules)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.ButtonCableSchedules)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.ButtonDelLDD)
        Me.GroupBox1.Controls.Add(Me.ButtonLDD)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.ButtonDelADMD)
        Me.GroupBox1.Controls.Add(Me.ButtonLoadADMD)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.ButtonDelLoadDensities)
        Me.GroupBox1.Controls.Add(Me.ButtonLoadDensities)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.ButtonDelEQT)
        Me.GroupBox1.Controls.Add(Me.ButtonEQT)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.ButtonCoverRemove)
        Me.GroupBox1.Controls.Add(Me.ButtonCover)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.ButtonSPLIT)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ButtonDB)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ButtonSWB)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 7.75!)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(575, 349)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "User defined template files"
        '
        'TextBoxDistCircuitsSchedules
        '
        Me.TextBoxDistCircuitsSchedules.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxDistCircuitsSchedules.Location = New System.Drawing.Point(132, 186)
        Me.TextBoxDistCircuitsSchedules.Name = "TextBoxDistCircuitsSchedules"
        Me.TextBoxDistCircuitsSchedules.ReadOnly = True
        Me.TextBoxDistCircuitsSchedules.Size = New System.Drawing.Size(336, 21)
        Me.TextBoxDistCircuitsSchedules.TabIndex = 39
        Me.TextBoxDistCircuitsSchedules.TabStop = False
        '
        'TextBoxCableSchedules
        '
        Me.TextBoxCableSchedules.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCableSchedules.Location = New System.Drawing.Point(132, 157)
        Me.TextBoxCableSchedules.Name = "TextBoxCableSchedules"
        Me.TextBoxCableSchedules.ReadOnly = True
        Me.TextBoxCableSchedules.Size = New System.Drawing.Size(336, 21)
        Me.TextBoxCableSchedules.TabIndex = 35
        Me.TextBoxCableSchedules.TabStop = False
        '
        'TextBoxLDD
        '
        Me.TextBoxLDD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxLDD.Location = New System.Drawing.Point(133, 245)
        Me.TextBoxLDD.Name = "TextBoxLDD"
        Me.TextBoxLDD.ReadOnly = True
        Me.TextBoxLDD.Size = New System.Drawing.Size(336, 21)
        Me.TextBoxLDD.TabIndex = 27
        Me.TextBoxLDD.TabStop = False
        '
        'TextBoxADMD
        '
        Me.TextBoxADMD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxADMD.Location = New System.Drawing.Point(132, 314)
        Me.TextBoxADMD.Name = "TextBoxADMD"
        Me.TextBoxADMD.ReadOnly = True
        Me.TextBoxADMD.Size = New System.Drawing.Size(336, 21)
        Me.TextBoxADMD.TabIndex = 23
        Me.TextBoxADMD.TabStop = False
        '
        'TextBoxLoadDensities
        '
        Me.TextBoxLoadDensities.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxLoadDensities.Location = New System.Drawing.Point(132, 279)
        Me.TextBoxLoadDensities.Name = "TextBoxLoadDensities"
        Me.TextBoxLoadDensities.ReadOnly = True
        Me.TextBoxLoadDensities.Size = New System.Drawing.Size(336, 21)
        Me.TextBoxLoadDensities.TabIndex = 19
        Me.TextBoxLoadDensities.TabStop = False
        '
        'TextBoxEqt
        '
        Me.TextBoxEqt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxEqt.Location = New System.Drawing.Point(133, 215)
        Me.TextBoxEqt.Name = "TextBoxEqt"
        Me.TextBoxEqt.ReadOnly = True
        Me.TextBoxEqt.Size = New System.Drawing.Size(336, 21)
        Me.TextBoxEqt.TabIndex = 15
        Me.TextBoxEqt.TabStop = False
        '
        'TextBoxCover
        '
        Me.TextBoxCover.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxCover.Location = New System.Drawing.Point(132, 19)
        Me.TextBoxCover.Name = "TextBoxCover"
        Me.TextBoxCover.ReadOnly = True
        Me.TextBoxCover.Size = New System.Drawing.Size(336, 21)
        Me.TextBoxCover.TabIndex = 13
        Me.TextBoxCover.TabStop = False
        '
        'TextBoxSPLIT
        '
        Me.TextBoxSPLIT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSPLIT.Location = New System.Drawing.Point(133, 125)
        Me.TextBoxSPLIT.Name = "TextBoxSPLIT"
        Me.TextBoxSPLIT.ReadOnly = True
        Me.TextBoxSPLIT.Size = New System.Drawing.Size(336, 21)
        Me.TextBoxSPLIT.TabIndex = 7
        Me.TextBoxSPLIT.TabStop = False
        '
        'TextBoxDB
        '
        Me.TextBoxDB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxDB.Location = New System.Drawing.Point(132, 90)
        Me.TextBoxDB.Name = "TextBoxDB"
        Me.TextBoxDB.ReadOnly = True
        Me.TextBoxDB.Size = New System.Drawing.Size(336, 21)
        Me.TextBoxDB.TabIndex = 4
        Me.TextBoxDB.TabStop = False
        '
        'TextBoxSWB
        '
        Me.TextBoxSWB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSWB.Location = New System.Drawing.Point(132, 55)
        Me.TextBoxSWB.Name = "TextBoxSWB"
        Me.TextBoxSWB.ReadOnly = True
        Me.TextBoxSWB.Size = New System.Drawing.Size(336, 21)
        Me.TextBoxSWB.TabIndex = 1
        Me.TextBoxSWB.TabStop = False
        '
        'Button10
        '
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Location = New System.Drawing.Point(543, 184)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(26, 23)
        Me.Button10.TabIndex = 41
        Me.Button10.Text = "X"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'ButtonDistCircuitsSchedules
        '
        Me.ButtonDistCircuitsSchedules.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDistCircuitsSchedules.Location = New System.Drawing.Point(474, 184)
        Me.ButtonDistCircuitsSchedules.Name = "ButtonDistCircuitsSchedules"
        Me.ButtonDistCircuitsSchedules.Size = New System.Drawing.Size(62, 23)
        Me.ButtonDistCircuitsSchedules.TabIndex = 40
        Me.ButtonDistCircuitsSchedules.Text = "Browse..."
        Me.ButtonDistCircuitsSchedules.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 189)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(122, 13)
        Me.Label10.TabIndex = 38
        Me.Label10.Text = "Distr. circuit schedules"
        '
        'Button8
        '
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Location = New System.Drawing.Point(543, 155)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(26, 23)
        Me.Button8.TabIndex = 37
        Me.Button8.Text = "X"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'ButtonCableSchedules
        '
        Me.ButtonCableSchedules.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonCableSchedules.Location = New System.Drawing.Point(474, 155)
        Me.ButtonCableSchedules.Name = "ButtonCableSchedules"
        Me.ButtonCableSchedules.Size = New System.Drawing.Size(62, 23)
        Me.ButtonCableSchedules.TabIndex = 36
        Me.ButtonCableSchedules.Text = "Browse..."
        Me.ButtonCableSchedules.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 160)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 13)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "Cable schedules"
        '
        'ButtonDelLDD
        '
        Me.ButtonDelLDD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDelLDD.Location = New System.Drawing.Point(544, 243)
        Me.ButtonDelLDD.Name = "ButtonDelLDD"
        Me.ButtonDelLDD.Size = New System.Drawing.Size(26, 23)
        Me.ButtonDelLDD.TabIndex = 29
        Me.ButtonDelLDD.Text = "X"
        Me.ButtonDelLDD.UseVisualStyleBackColor = True
        '
        'ButtonLDD
        '
        Me.ButtonLDD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonLDD.Location = New System.Drawing.Point(475, 243)
        Me.ButtonLDD.Name = "ButtonLDD"
        Me.ButtonLDD.Size = New System.Drawing.Size(62, 23)
        Me.ButtonLDD.TabIndex = 28
        Me.ButtonLDD.Text = "Browse..."
        Me.ButtonLDD.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 242)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 32)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Load densities details"
        '
        'ButtonDelADMD
        '
        Me.ButtonDelADMD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDelADMD.Location = New System.Drawing.Point(543, 313)
        Me.ButtonDelADMD.Name = "ButtonDelADMD"
        Me.ButtonDelADMD.Size = New System.Drawing.Size(26, 23)
        Me.ButtonDelADMD.TabIndex = 33
        Me.ButtonDelADMD.Text = "X"
        Me.ButtonDelADMD.UseVisualStyleBackColor = True
        '
        'ButtonLoadADMD
        '
        Me.ButtonLoadADMD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonLoadADMD.Location = New System.Drawing.Point(474, 313)
        Me.ButtonLoadADMD.Name = "ButtonLoadADMD"
        Me.ButtonLoadADMD.Size = New System.Drawing.Size(62, 23)
        Me.ButtonLoadADMD.TabIndex = 32
        Me.ButtonLoadADMD.Text = "Browse..."
        Me.ButtonLoadADMD.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(5, 312)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 32)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "After Divers. Max. Demand"
        '
        'ButtonDelLoadDensities
        '
        Me.ButtonDelLoadDensities.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDelLoadDensities.Location = New System.Drawing.Point(543, 278)
        Me.ButtonDelLoadDensities.Name = "ButtonDelLoadDensities"
        Me.ButtonDelLoadDensities.Size = New System.Drawing.Size(26, 23)
        Me.ButtonDelLoadDensities.TabIndex = 31
        Me.ButtonDelLoadDensities.Text = "X"
        Me.ButtonDelLoadDensities.UseVisualStyleBackColor = True
        '
        'ButtonLoadDensities
        '
        Me.ButtonLoadDensities.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonLoadDensities.Location = New System.Drawing.Point(474, 278)
        Me.ButtonLoadDensities.Name = "ButtonLoadDensities"
        Me.ButtonLoadDensities.Size = New System.Drawing.Size(62, 23)
        Me.ButtonLoadDensities.TabIndex = 30
        Me.ButtonLoadDensities.Text = "Browse..."
        Me.ButtonLoadDensities.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(5, 277)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 32)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Load densities per floor level"
        '
        'ButtonDelEQT
        '
        Me.ButtonDelEQT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDelEQT.Location = New System.Drawing.Point(544, 213)
        Me.ButtonDelEQT.Name = "ButtonDelEQT"
        Me.ButtonDelEQT.Size = New System.Drawing.Size(26, 23)
        Me.ButtonDelEQT.TabIndex = 17
        Me.ButtonDelEQT.Text = "X"
        Me.ButtonDelEQT.UseVisualStyleBackColor = True
        '
        'ButtonEQT
        '
        Me.ButtonEQT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonEQT.Location = New System.Drawing.Point(475, 213)
        Me.ButtonEQT.Name = "ButtonEQT"
        Me.ButtonEQT.Size = New System.Drawing.Size(62, 23)
        Me.ButtonEQT.TabIndex = 16
        Me.ButtonEQT.Text = "Browse..."
        Me.ButtonEQT.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 218)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Equipment types"
        '
        'ButtonCoverRemove
        '
        Me.ButtonCoverRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonCoverRemove.Location = New System.Drawing.Point(543, 17)
        Me.ButtonCoverRemove.Name = "ButtonCoverRemove"
        Me.ButtonCoverRemove.Size = New System.Drawing.Size(26, 23)
        Me.ButtonCoverRemove.TabIndex = 1
        Me.ButtonCoverRemove.Text = "X"
        Me.ButtonCoverRemove.UseVisualStyleBackColor = True
        '
        'ButtonCover
        '
        Me.ButtonCover.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonCover.Location = New System.Drawing.Point(474, 17)
        Me.ButtonCover.Name = "ButtonCover"
        Me.ButtonCover.Size = New System.Drawing.Size(62, 23)
        Me.ButtonCover.TabIndex = 0
        Me.ButtonCover.Text = "Browse..."
        Me.ButtonCover.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Front cover"
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(544, 123)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(26, 23)
        Me.Button3.TabIndex = 11
        Me.Button3.Text = "X"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(542, 87)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(26, 23)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "X"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(543, 53)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(26, 23)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "X"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ButtonSPLIT
        '
        Me.ButtonSPLIT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSPLIT.Location = New System.Drawing.Point(475, 123)
        Me.ButtonSPLIT.Name = "ButtonSPLIT"
        Me.ButtonSPLIT.Size = New System.Drawing.Size(62, 23)
        Me.ButtonSPLIT.TabIndex = 8
        Me.ButtonSPLIT.Text = "Browse..."
        Me.ButtonSPLIT.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Split board"
        '
        'ButtonDB
        '
        Me.ButtonDB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDB.Location = New System.Drawing.Point(474, 88)
        Me.ButtonDB.Name = "ButtonDB"
        Me.ButtonDB.Size = New System.Drawing.Size(62, 23)
        Me.ButtonDB.TabIndex = 5
        Me.ButtonDB.Text = "Browse..."
        Me.ButtonDB.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Distr. board"
        '
        'ButtonSWB
        '
        Me.ButtonSWB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSWB.Location = New System.Drawing.Point(474, 53)
        Me.ButtonSWB.Name = "ButtonSWB"
        Me.ButtonSWB.Size = New System.Drawing.Size(62, 23)
        Me.ButtonSWB.TabIndex = 2
        Me.ButtonSWB.Text = "Browse..."
        Me.ButtonSWB.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Switchboard"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ButtonDistrSchedulesNew)
        Me.GroupBox2.Controls.Add(Me.ButtonCableSchedulesNew)
        Me.GroupBox2.Controls.Add(Me.ButtonLDDNew)
        Me.GroupBox2.Controls.Add(Me.ButtonADMDNew)
        Me.GroupBox2.Controls.Add(Me.ButtonLoadDensitiesNew)
        Me.GroupBox2.Controls.Add(Me.ButtonEQTNew)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 7.75!)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 372)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(575, 154)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Create new templates files"
        '
        'ButtonDistrSchedulesNew
        '
        Me.ButtonDistrSchedulesNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDistrSchedulesNew.Location = New System.Drawing.Point(375, 34)
        Me.ButtonDistrSchedulesNew.Name = "ButtonDistrSchedulesNew"
        Me.ButtonDistrSchedulesNew.Size = New System.Drawing.Size(89, 40)
        Me.ButtonDistrSchedulesNew.TabIndex = 15
        Me.ButtonDistrSchedulesNew.Text = "Distr. circuit schedules..."
        Me.ButtonDistrSchedulesNew.UseVisualStyleBackColor = True
        '
        'ButtonCableSchedulesNew
        '
        Me.ButtonCableSchedulesNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonCableSchedulesNew.Location = New System.Drawing.Point(283, 34)
        Me.ButtonCableSchedulesNew.Name = "ButtonCableSchedulesNew"
        Me.ButtonCableSchedulesNew.Size = New System.Drawing.Size(86, 40)
        Me.ButtonCableSchedulesNew.TabIndex = 14
        Me.ButtonCableSchedulesNew.Text = "Cable schedules..."
        Me.ButtonCableSchedulesNew.UseVisualStyleBackColor = True
        '
        'ButtonLDDNew
        '
        Me.ButtonLDDNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonLDDNew.Location = New System.Drawing.Point(132, 101)
        Me.ButtonLDDNew.Name = "ButtonLDDNew"
        Me.ButtonLDDNew.Size = New System.Drawing.Size(145, 37)
        Me.ButtonLDDNew.TabIndex = 10
        Me.ButtonLDDNew.Text = "Load densities details..."
        Me.ButtonLDDNew.UseVisualStyleBackColor = True
        '
        'ButtonADMDNew
        '
        Me.ButtonADMDNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonADMDNew.Location = New System.Drawing.Point(425, 101)
        Me.ButtonADMDNew.Name = "ButtonADMDNew"
        Me.ButtonADMDNew.Size = New System.Drawing.Size(143, 37)
        Me.ButtonADMDNew.TabIndex = 13
        Me.ButtonADMDNew.Text = "After Diversity Max. Demand..."
        Me.ButtonADMDNew.UseVisualStyleBackColor = True
        '
        'ButtonLoadDensitiesNew
        '
        Me.ButtonLoadDensitiesNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonLoadDensitiesNew.Location = New System.Drawing.Point(283, 101)
        Me.ButtonLoadDensitiesNew.Name = "ButtonLoadDensitiesNew"
        Me.ButtonLoadDensitiesNew.Size = New System.Drawing.Size(136, 37)
        Me.ButtonLoadDensitiesNew.TabIndex = 12
        Me.ButtonLoadDensitiesNew.Text = "Load densities per floor level..."
        Me.ButtonLoadDensitiesNew.UseVisualStyleBackColor = True
        '
        'ButtonEQTNew
        '
        Me.ButtonEQTNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonEQTNew.Location = New System.Drawing.Point(7, 101)
        Me.ButtonEQTNew.Name = "ButtonEQTNew"
        Me.ButtonEQTNew.Size = New System.Drawing.Size(113, 37)
        Me.ButtonEQTNew.TabIndex = 7
        Me.ButtonEQTNew.Text = "Equipment types..."
        Me.ButtonEQTNew.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Location = New System.Drawing.Point(474, 34)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(93, 40)
        Me.Button7.TabIndex = 6
        Me.Button7.Text = "Front cover..."
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Location = New System.Drawing.Point(198, 34)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(79, 40)
        Me.Button6.TabIndex = 5
        Me.Button6.Text = "Split board..."
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Location = New System.Drawing.Point(105, 34)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(87, 40)
        Me.Button5.TabIndex = 4
        Me.Button5.Text = "Distr. board..."
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(7, 34)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(92, 40)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "Switchboard..."
        Me.Button4.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckBoxKeepSheets)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 538)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(575, 59)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Options"
        '
        'CheckBoxKeepSheets
        '
        Me.CheckBoxKeepSheets.AutoSize = True
        Me.CheckBoxKeepSheets.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxKeepSheets.Location = New System.Drawing.Point(213, 23)
        Me.CheckBoxKeepSheets.Name = "CheckBoxKeepSheets"
        Me.CheckBoxKeepSheets.Size = New System.Drawing.Size(147, 19)
        Me.CheckBoxKeepSheets.TabIndex = 0
        Me.CheckBoxKeepSheets.Text = "Preserve existing sheets"
        Me.CheckBoxKeepSheets.UseVisualStyleBackColor = True
        '
        'ReportFromExcelOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(596, 654)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReportFromExcelOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report from Excel Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ButtonSPLIT As Button
    Friend WithEvents TextBoxSPLIT As TextBoxEx
    Friend WithEvents Label3 As Label
    Friend WithEvents ButtonDB As Button
    Friend WithEvents TextBoxDB As TextBoxEx
    Friend WithEvents Label2 As Label
    Friend WithEvents ButtonSWB As Button
    Friend WithEvents TextBoxSWB As TextBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Button6 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents ButtonCoverRemove As Button
    Friend WithEvents ButtonCover As Button
    Friend WithEvents TextBoxCover As TextBoxEx
    Friend WithEvents Label4 As Label
    Friend WithEvents Button7 As Button
    Friend WithEvents ButtonDelEQT As Button
    Friend WithEvents ButtonEQT As Button
    Friend WithEvents TextBoxEqt As TextBoxEx
    Friend WithEvents Label5 As Label
    Friend WithEvents ButtonEQTNew As Button
    Friend WithEvents ButtonDelLoadDensities As Button
    Friend WithEvents ButtonLoadDensities As Button
    Friend WithEvents TextBoxLoadDensities As TextBoxEx
    Friend WithEvents Label6 As Label
    Friend WithEvents ButtonLoadDensitiesNew As Button
    Friend WithEvents ButtonDelADMD As Button
    Friend WithEvents ButtonLoadADMD As Button
    Friend WithEvents TextBoxADMD As TextBoxEx
    Friend WithEvents Label7 As Label
    Friend WithEvents ButtonADMDNew As Button
    Friend WithEvents ButtonDelLDD As Button
    Friend WithEvents ButtonLDD As Button
    Friend WithEvents TextBoxLDD As TextBoxEx
    Friend WithEvents Label8 As Label
    Friend WithEvents ButtonLDDNew As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents ButtonDistCircuitsSchedules As Button
    Friend WithEvents TextBoxDistCircuitsSchedules As TextBoxEx
    Friend WithEvents Label10 As Label
    Friend WithEvents Button8 As Button
    Friend WithEvents ButtonCableSchedules As Button
    Friend WithEvents TextBoxCableSchedules As TextBoxEx
    Friend WithEvents Label9 As Label
    Friend WithEvents ButtonDistrSchedulesNew As Button
    Friend WithEvents ButtonCableSchedulesNew As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents CheckBoxKeepSheets As CheckBox
End Class
