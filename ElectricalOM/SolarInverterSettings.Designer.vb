<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SolarInverterSettings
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SolarInverterSettings))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxMaxA = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxMaxV = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxMinV = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxPeakPower = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBoxNoOfMPPT = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxSelfW = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBoxTHD = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBoxPF = New System.Windows.Forms.TextBox()
        Me.TextBoxPVStringsIsc_MAX = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBoxMaxVolts = New System.Windows.Forms.TextBox()
        Me.TextBoxMinVolts = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBoxPOWER = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBoxMaxACIb = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.PictureBoxInfoForFlex = New System.Windows.Forms.PictureBox()
        Me.LabelACIb = New System.Windows.Forms.Label()
        Me.ComboboxRatedVolts = New ElectricalOM.ComboboxNoScroll()
        Me.TextBoxFixedDCVolts = New System.Windows.Forms.TextBox()
        Me.CheckBoxOptimiser = New System.Windows.Forms.CheckBox()
        Me.GroupBoxCableSizingMode = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.RadioButtonAdjusted = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.RadioButtonStandards = New System.Windows.Forms.RadioButton()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.OptimiserEditor1 = New ElectricalOM.OptimiserEditor()
        Me.CheckBoxShowOptSymbol = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIsolatedMPPTS = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New ElectricalOMCommon.RegToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBoxInfoForFlex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxCableSizingMode.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(170, 659)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Location = New System.Drawing.Point(4, 3)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(77, 27)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Location = New System.Drawing.Point(89, 3)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(77, 27)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(34, 16)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "INPUT"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(-2, 15)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "OUTPUT"
        '
        'TextBoxMaxA
        '
        Me.TextBoxMaxA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMaxA.Location = New System.Drawing.Point(229, 39)
        Me.TextBoxMaxA.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxMaxA.Name = "TextBoxMaxA"
        Me.TextBoxMaxA.Size = New System.Drawing.Size(77, 23)
        Me.TextBoxMaxA.TabIndex = 3
        Me.TextBoxMaxA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(35, 43)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Max. Isc_STC / MPPT"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(313, 43)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 15)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "A"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(313, 73)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "V"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(35, 73)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 15)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Max. voltage"
        '
        'TextBoxMaxV
        '
        Me.TextBoxMaxV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMaxV.Location = New System.Drawing.Point(229, 69)
        Me.TextBoxMaxV.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxMaxV.Name = "TextBoxMaxV"
        Me.TextBoxMaxV.Size = New System.Drawing.Size(77, 23)
        Me.TextBoxMaxV.TabIndex = 6
        Me.TextBoxMaxV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(313, 103)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 15)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "V"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(35, 103)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 15)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Min. voltage"
        '
        'TextBoxMinV
        '
        Me.TextBoxMinV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMinV.Location = New System.Drawing.Point(229, 99)
        Me.TextBoxMinV.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxMinV.Name = "TextBoxMinV"
        Me.TextBoxMinV.Size = New System.Drawing.Size(77, 23)
        Me.TextBoxMinV.TabIndex = 9
        Me.TextBoxMinV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(313, 133)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(25, 15)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Wp"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(35, 133)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(85, 15)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Peak PV power"
        '
        'TextBoxPeakPower
        '
        Me.TextBoxPeakPower.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPeakPower.Location = New System.Drawing.Point(229, 129)
        Me.TextBoxPeakPower.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxPeakPower.Name = "TextBoxPeakPower"
        Me.TextBoxPeakPower.Size = New System.Drawing.Size(77, 23)
        Me.TextBoxPeakPower.TabIndex = 12
        Me.TextBoxPeakPower.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(35, 298)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 15)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "No. of MPP trackers"
        Me.Label12.Visible = False
        '
        'TextBoxNoOfMPPT
        '
        Me.TextBoxNoOfMPPT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxNoOfMPPT.Location = New System.Drawing.Point(229, 294)
        Me.TextBoxNoOfMPPT.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxNoOfMPPT.Name = "TextBoxNoOfMPPT"
        Me.TextBoxNoOfMPPT.Size = New System.Drawing.Size(77, 23)
        Me.TextBoxNoOfMPPT.TabIndex = 15
        Me.TextBoxNoOfMPPT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBoxNoOfMPPT.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(257, 100)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 15)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "W"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(-4, 100)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 15)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Self consumption"
        '
        'TextBoxSelfW
        '
        Me.TextBoxSelfW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxSelfW.Location = New System.Drawing.Point(173, 97)
        Me.TextBoxSelfW.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxSelfW.Name = "TextBoxSelfW"
        Me.TextBoxSelfW.Size = New System.Drawing.Size(77, 23)
        Me.TextBoxSelfW.TabIndex = 23
        Me.TextBoxSelfW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(257, 70)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(17, 15)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "%"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(-4, 70)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(31, 15)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "THD"
        '
        'TextBoxTHD
        '
        Me.TextBoxTHD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxTHD.Location = New System.Drawing.Point(173, 67)
        Me.TextBoxTHD.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxTHD.Name = "TextBoxTHD"
        Me.TextBoxTHD.Size = New System.Drawing.Size(77, 23)
        Me.TextBoxTHD.TabIndex = 20
        Me.TextBoxTHD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(-4, 40)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(74, 15)
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "Power factor"
        '
        'TextBoxPF
        '
        Me.TextBoxPF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPF.Location = New System.Drawing.Point(173, 37)
        Me.TextBoxPF.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxPF.Name = "TextBoxPF"
        Me.TextBoxPF.Size = New System.Drawing.Size(77, 23)
        Me.TextBoxPF.TabIndex = 17
        Me.TextBoxPF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxPVStringsIsc_MAX
        '
        Me.TextBoxPVStringsIsc_MAX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPVStringsIsc_MAX.Location = New System.Drawing.Point(372, 39)
        Me.TextBoxPVStringsIsc_MAX.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxPVStringsIsc_MAX.Name = "TextBoxPVStringsIsc_MAX"
        Me.TextBoxPVStringsIsc_MAX.ReadOnly = True
        Me.TextBoxPVStringsIsc_MAX.Size = New System.Drawing.Size(77, 23)
        Me.TextBoxPVStringsIsc_MAX.TabIndex = 26
        Me.TextBoxPVStringsIsc_MAX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(343, 43)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(15, 15)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "≥"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(343, 73)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(15, 15)
        Me.Label18.TabIndex = 28
        Me.Label18.Text = "≥"
        '
        'TextBoxMaxVolts
        '
        Me.TextBoxMaxVolts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMaxVolts.Location = New System.Drawing.Point(372, 69)
        Me.TextBoxMaxVolts.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxMaxVolts.Name = "TextBoxMaxVolts"
        Me.TextBoxMaxVolts.ReadOnly = True
        Me.TextBoxMaxVolts.Size = New System.Drawing.Size(77, 23)
        Me.TextBoxMaxVolts.TabIndex = 29
        Me.TextBoxMaxVolts.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMinVolts
        '
        Me.TextBoxMinVolts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMinVolts.Location = New System.Drawing.Point(372, 99)
        Me.TextBoxMinVolts.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxMinVolts.Name = "TextBoxMinVolts"
        Me.TextBoxMinVolts.ReadOnly = True
        Me.TextBoxMinVolts.Size = New System.Drawing.Size(77, 23)
        Me.TextBoxMinVolts.TabIndex = 31
        Me.TextBoxMinVolts.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(343, 103)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(15, 15)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "≤"
        '
        'TextBoxPOWER
        '
        Me.TextBoxPOWER.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxPOWER.Location = New System.Drawing.Point(372, 129)
        Me.TextBoxPOWER.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxPOWER.Name = "TextBoxPOWER"
        Me.TextBoxPOWER.ReadOnly = True
        Me.TextBoxPOWER.Size = New System.Drawing.Size(77, 23)
        Me.TextBoxPOWER.TabIndex = 33
        Me.TextBoxPOWER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(343, 133)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(15, 15)
        Me.Label20.TabIndex = 32
        Me.Label20.Text = "≥"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.TextBoxPF)
        Me.Panel1.Controls.Add(Me.TextBoxTHD)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.TextBoxSelfW)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Location = New System.Drawing.Point(418, 253)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(394, 129)
        Me.Panel1.TabIndex = 34
        Me.Panel1.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(456, 133)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(25, 15)
        Me.Label21.TabIndex = 38
        Me.Label21.Text = "Wp"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(456, 103)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(14, 15)
        Me.Label22.TabIndex = 37
        Me.Label22.Text = "V"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(456, 73)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(14, 15)
        Me.Label23.TabIndex = 36
        Me.Label23.Text = "V"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(456, 43)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(15, 15)
        Me.Label24.TabIndex = 35
        Me.Label24.Text = "A"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(243, 16)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(47, 15)
        Me.Label25.TabIndex = 39
        Me.Label25.Text = "Inverter"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(349, 2)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(126, 33)
        Me.Label26.TabIndex = 40
        Me.Label26.Text = "Connected System/MPPT"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(34, 161)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(116, 15)
        Me.Label27.TabIndex = 42
        Me.Label27.Text = "Max. AC current @ V"
        '
        'TextBoxMaxACIb
        '
        Me.TextBoxMaxACIb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMaxACIb.Location = New System.Drawing.Point(229, 159)
        Me.TextBoxMaxACIb.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxMaxACIb.Name = "TextBoxMaxACIb"
        Me.TextBoxMaxACIb.Size = New System.Drawing.Size(77, 23)
        Me.TextBoxMaxACIb.TabIndex = 41
        Me.TextBoxMaxACIb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(313, 163)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(15, 15)
        Me.Label28.TabIndex = 43
        Me.Label28.Text = "A"
        '
        'PictureBoxInfoForFlex
        '
        Me.PictureBoxInfoForFlex.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBoxInfoForFlex.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBoxInfoForFlex.Image = CType(resources.GetObject("PictureBoxInfoForFlex.Image"), System.Drawing.Image)
        Me.PictureBoxInfoForFlex.Location = New System.Drawing.Point(8, 159)
        Me.PictureBoxInfoForFlex.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxInfoForFlex.Name = "PictureBoxInfoForFlex"
        Me.PictureBoxInfoForFlex.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxInfoForFlex.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBoxInfoForFlex.TabIndex = 125
        Me.PictureBoxInfoForFlex.TabStop = False
        '
        'LabelACIb
        '
        Me.LabelACIb.AutoSize = True
        Me.LabelACIb.Location = New System.Drawing.Point(369, 163)
        Me.LabelACIb.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelACIb.Name = "LabelACIb"
        Me.LabelACIb.Size = New System.Drawing.Size(13, 15)
        Me.LabelACIb.TabIndex = 126
        Me.LabelACIb.Text = ".."
        '
        'ComboboxRatedVolts
        '
        Me.ComboboxRatedVolts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboboxRatedVolts.FormattingEnabled = True
        Me.ComboboxRatedVolts.Items.AddRange(New Object() {"800", "690", "480", "440", "415", "400", "380", "240", "230", "220", "208", "120"})
        Me.ComboboxRatedVolts.Location = New System.Drawing.Point(166, 159)
        Me.ComboboxRatedVolts.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboboxRatedVolts.Name = "ComboboxRatedVolts"
        Me.ComboboxRatedVolts.Size = New System.Drawing.Size(55, 23)
        Me.ComboboxRatedVolts.TabIndex = 127
        '
        'TextBoxFixedDCVolts
        '
        Me.TextBoxFixedDCVolts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxFixedDCVolts.Location = New System.Drawing.Point(372, 220)
        Me.TextBoxFixedDCVolts.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxFixedDCVolts.Name = "TextBoxFixedDCVolts"
        Me.TextBoxFixedDCVolts.Size = New System.Drawing.Size(77, 23)
        Me.TextBoxFixedDCVolts.TabIndex = 132
        Me.TextBoxFixedDCVolts.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxOptimiser
        '
        Me.CheckBoxOptimiser.AutoSize = True
        Me.CheckBoxOptimiser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxOptimiser.Location = New System.Drawing.Point(36, 220)
        Me.CheckBoxOptimiser.Name = "CheckBoxOptimiser"
        Me.CheckBoxOptimiser.Size = New System.Drawing.Size(269, 19)
        Me.CheckBoxOptimiser.TabIndex = 131
        Me.CheckBoxOptimiser.Text = "Use optimiser - Inverter Fixed DC Input Voltage"
        Me.CheckBoxOptimiser.UseVisualStyleBackColor = True
        '
        'GroupBoxCableSizingMode
        '
        Me.GroupBoxCableSizingMode.Controls.Add(Me.PictureBox2)
        Me.GroupBoxCableSizingMode.Controls.Add(Me.RadioButtonAdjusted)
        Me.GroupBoxCableSizingMode.Controls.Add(Me.PictureBox1)
        Me.GroupBoxCableSizingMode.Controls.Add(Me.RadioButtonStandards)
        Me.GroupBoxCableSizingMode.Location = New System.Drawing.Point(29, 294)
        Me.GroupBoxCableSizingMode.Name = "GroupBoxCableSizingMode"
        Me.GroupBoxCableSizingMode.Size = New System.Drawing.Size(446, 85)
        Me.GroupBoxCableSizingMode.TabIndex = 132
        Me.GroupBoxCableSizingMode.TabStop = False
        Me.GroupBoxCableSizingMode.Text = "Cable sizing modes"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(22, 54)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 128
        Me.PictureBox2.TabStop = False
        '
        'RadioButtonAdjusted
        '
        Me.RadioButtonAdjusted.AutoSize = True
        Me.RadioButtonAdjusted.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButtonAdjusted.Location = New System.Drawing.Point(68, 53)
        Me.RadioButtonAdjusted.Name = "RadioButtonAdjusted"
        Me.RadioButtonAdjusted.Size = New System.Drawing.Size(212, 19)
        Me.RadioButtonAdjusted.TabIndex = 127
        Me.RadioButtonAdjusted.Text = "Adjusted Approach with Optimisers"
        Me.RadioButtonAdjusted.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(22, 26)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 126
        Me.PictureBox1.TabStop = False
        '
        'RadioButtonStandards
        '
        Me.RadioButtonStandards.AutoSize = True
        Me.RadioButtonStandards.Checked = True
        Me.RadioButtonStandards.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButtonStandards.Location = New System.Drawing.Point(68, 25)
        Me.RadioButtonStandards.Name = "RadioButtonStandards"
        Me.RadioButtonStandards.Size = New System.Drawing.Size(233, 19)
        Me.RadioButtonStandards.TabIndex = 0
        Me.RadioButtonStandards.TabStop = True
        Me.RadioButtonStandards.Text = "Compliance with BS 7671 and IEC 62548"
        Me.RadioButtonStandards.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(456, 222)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(14, 15)
        Me.Label30.TabIndex = 133
        Me.Label30.Text = "V"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(8, 221)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 134
        Me.PictureBox3.TabStop = False
        '
        'OptimiserEditor1
        '
        Me.OptimiserEditor1.Enabled = False
        Me.OptimiserEditor1.Location = New System.Drawing.Point(29, 275)
        Me.OptimiserEditor1.Name = "OptimiserEditor1"
        Me.OptimiserEditor1.Size = New System.Drawing.Size(469, 378)
        Me.OptimiserEditor1.TabIndex = 137
        '
        'CheckBoxShowOptSymbol
        '
        Me.CheckBoxShowOptSymbol.AutoSize = True
        Me.CheckBoxShowOptSymbol.Enabled = False
        Me.CheckBoxShowOptSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxShowOptSymbol.Location = New System.Drawing.Point(36, 249)
        Me.CheckBoxShowOptSymbol.Name = "CheckBoxShowOptSymbol"
        Me.CheckBoxShowOptSymbol.Size = New System.Drawing.Size(221, 19)
        Me.CheckBoxShowOptSymbol.TabIndex = 136
        Me.CheckBoxShowOptSymbol.Text = "Show optimiser symbol on PV Strings"
        Me.CheckBoxShowOptSymbol.UseVisualStyleBackColor = True
        '
        'CheckBoxIsolatedMPPTS
        '
        Me.CheckBoxIsolatedMPPTS.AutoSize = True
        Me.CheckBoxIsolatedMPPTS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckBoxIsolatedMPPTS.Location = New System.Drawing.Point(36, 189)
        Me.CheckBoxIsolatedMPPTS.Name = "CheckBoxIsolatedMPPTS"
        Me.CheckBoxIsolatedMPPTS.Size = New System.Drawing.Size(347, 19)
        Me.CheckBoxIsolatedMPPTS.TabIndex = 42
        Me.CheckBoxIsolatedMPPTS.Text = "Isolated MPPTs. No reverse currents can flow between MPPTs"
        Me.CheckBoxIsolatedMPPTS.UseVisualStyleBackColor = True
        '
        'SolarInverterSettings
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(506, 695)
        Me.Controls.Add(Me.CheckBoxIsolatedMPPTS)
        Me.Controls.Add(Me.CheckBoxShowOptSymbol)
        Me.Controls.Add(Me.OptimiserEditor1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.CheckBoxOptimiser)
        Me.Controls.Add(Me.ComboboxRatedVolts)
        Me.Controls.Add(Me.LabelACIb)
        Me.Controls.Add(Me.PictureBoxInfoForFlex)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.TextBoxMaxACIb)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.TextBoxNoOfMPPT)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TextBoxFixedDCVolts)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.TextBoxPOWER)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.TextBoxMinVolts)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.TextBoxMaxVolts)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TextBoxPVStringsIsc_MAX)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBoxPeakPower)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBoxMinV)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxMaxV)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxMaxA)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBoxCableSizingMode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SolarInverterSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Solar PV Inverter Settings"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBoxInfoForFlex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxCableSizingMode.ResumeLayout(False)
        Me.GroupBoxCableSizingMode.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As Windows.Forms.Button
    Friend WithEvents Cancel_Button As Windows.Forms.Button
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents TextBoxMaxA As Windows.Forms.TextBox
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents TextBoxMaxV As Windows.Forms.TextBox
    Friend WithEvents Label7 As Windows.Forms.Label
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents TextBoxMinV As Windows.Forms.TextBox
    Friend WithEvents Label9 As Windows.Forms.Label
    Friend WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents TextBoxPeakPower As Windows.Forms.TextBox
    Friend WithEvents Label12 As Windows.Forms.Label
    Friend WithEvents TextBoxNoOfMPPT As Windows.Forms.TextBox
    Friend WithEvents Label11 As Windows.Forms.Label
    Friend WithEvents Label13 As Windows.Forms.Label
    Friend WithEvents TextBoxSelfW As Windows.Forms.TextBox
    Friend WithEvents Label14 As Windows.Forms.Label
    Friend WithEvents Label15 As Windows.Forms.Label
    Friend WithEvents TextBoxTHD As Windows.Forms.TextBox
    Friend WithEvents Label17 As Windows.Forms.Label
    Friend WithEvents TextBoxPF As Windows.Forms.TextBox
    Friend WithEvents TextBoxPVStringsIsc_MAX As Windows.Forms.TextBox
    Friend WithEvents Label16 As Windows.Forms.Label
    Friend WithEvents Label18 As Windows.Forms.Label
    Friend WithEvents TextBoxMaxVolts As Windows.Forms.TextBox
    Friend WithEvents TextBoxMinVolts As Windows.Forms.TextBox
    Friend WithEvents Label19 As Windows.Forms.Label
    Friend WithEvents TextBoxPOWER As Windows.Forms.TextBox
    Friend WithEvents Label20 As Windows.Forms.Label
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents Label21 As Windows.Forms.Label
    Friend WithEvents Label22 As Windows.Forms.Label
    Friend WithEvents Label23 As Windows.Forms.Label
    Friend WithEvents Label24 As Windows.Forms.Label
    Friend WithEvents Label25 As Windows.Forms.Label
    Friend WithEvents Label26 As Windows.Forms.Label
    Friend WithEvents Label27 As Windows.Forms.Label
    Friend WithEvents TextBoxMaxACIb As Windows.Forms.TextBox
    Friend WithEvents Label28 As Windows.Forms.Label
    Friend WithEvents PictureBoxInfoForFlex As Windows.Forms.PictureBox
    Friend WithEvents LabelACIb As Windows.Forms.Label
    Friend WithEvents ComboboxRatedVolts As ComboboxNoScroll
    Friend WithEvents CheckBoxOptimiser As Windows.Forms.CheckBox
    Friend WithEvents TextBoxFixedDCVolts As Windows.Forms.TextBox
    Friend WithEvents GroupBoxCableSizingMode As Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As Windows.Forms.PictureBox
    Friend WithEvents RadioButtonAdjusted As Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As Windows.Forms.PictureBox
    Friend WithEvents RadioButtonStandards As Windows.Forms.RadioButton
    Friend WithEvents Label30 As Windows.Forms.Label
    Friend WithEvents PictureBox3 As Windows.Forms.PictureBox
    Friend WithEvents OptimiserEditor1 As OptimiserEditor
    Friend WithEvents CheckBoxShowOptSymbol As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIsolatedMPPTS As Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As ElectricalOMCommon.RegToolTip
End Class
