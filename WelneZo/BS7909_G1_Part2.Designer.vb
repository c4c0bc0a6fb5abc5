<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BS7909_G1_Part2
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
        Me.txtFinal27 = New System.Windows.Forms.TextBox()
        Me.txtDeviation28 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtRcdDelay26 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtRcdRcbo26 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtRcdCR26 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtRate26 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtProtectiveDev = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtInterconnection = New System.Windows.Forms.TextBox()
        Me.txtInterconnectionIfYes = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtAdditionalEarthIfYes = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtAdditionalEarthing = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtRcdDelay = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtRcdRcbo1 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtRcdCurrent = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRating = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtProtectiveDevice = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtEarth = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtInstalledSupply = New System.Windows.Forms.TextBox()
        Me.txtGenerator = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.txtFinal27)
        Me.GroupControl1.Controls.Add(Me.txtDeviation28)
        Me.GroupControl1.Controls.Add(Me.Label32)
        Me.GroupControl1.Controls.Add(Me.Label31)
        Me.GroupControl1.Controls.Add(Me.Label30)
        Me.GroupControl1.Controls.Add(Me.Label29)
        Me.GroupControl1.Controls.Add(Me.Label28)
        Me.GroupControl1.Controls.Add(Me.Label20)
        Me.GroupControl1.Controls.Add(Me.txtRcdDelay26)
        Me.GroupControl1.Controls.Add(Me.Label21)
        Me.GroupControl1.Controls.Add(Me.Label22)
        Me.GroupControl1.Controls.Add(Me.txtRcdRcbo26)
        Me.GroupControl1.Controls.Add(Me.Label23)
        Me.GroupControl1.Controls.Add(Me.Label24)
        Me.GroupControl1.Controls.Add(Me.txtRcdCR26)
        Me.GroupControl1.Controls.Add(Me.Label25)
        Me.GroupControl1.Controls.Add(Me.Label26)
        Me.GroupControl1.Controls.Add(Me.txtRate26)
        Me.GroupControl1.Controls.Add(Me.Label27)
        Me.GroupControl1.Controls.Add(Me.txtProtectiveDev)
        Me.GroupControl1.Controls.Add(Me.Label19)
        Me.GroupControl1.Controls.Add(Me.Label18)
        Me.GroupControl1.Controls.Add(Me.txtInterconnection)
        Me.GroupControl1.Controls.Add(Me.txtInterconnectionIfYes)
        Me.GroupControl1.Controls.Add(Me.Label17)
        Me.GroupControl1.Controls.Add(Me.txtAdditionalEarthIfYes)
        Me.GroupControl1.Controls.Add(Me.Label16)
        Me.GroupControl1.Controls.Add(Me.txtAdditionalEarthing)
        Me.GroupControl1.Controls.Add(Me.Label15)
        Me.GroupControl1.Controls.Add(Me.Label13)
        Me.GroupControl1.Controls.Add(Me.txtRcdDelay)
        Me.GroupControl1.Controls.Add(Me.Label14)
        Me.GroupControl1.Controls.Add(Me.Label11)
        Me.GroupControl1.Controls.Add(Me.txtRcdRcbo1)
        Me.GroupControl1.Controls.Add(Me.Label12)
        Me.GroupControl1.Controls.Add(Me.Label9)
        Me.GroupControl1.Controls.Add(Me.txtRcdCurrent)
        Me.GroupControl1.Controls.Add(Me.Label10)
        Me.GroupControl1.Controls.Add(Me.Label8)
        Me.GroupControl1.Controls.Add(Me.txtRating)
        Me.GroupControl1.Controls.Add(Me.Label6)
        Me.GroupControl1.Controls.Add(Me.txtProtectiveDevice)
        Me.GroupControl1.Controls.Add(Me.Label7)
        Me.GroupControl1.Controls.Add(Me.Label5)
        Me.GroupControl1.Controls.Add(Me.txtEarth)
        Me.GroupControl1.Controls.Add(Me.Label4)
        Me.GroupControl1.Controls.Add(Me.txtInstalledSupply)
        Me.GroupControl1.Controls.Add(Me.txtGenerator)
        Me.GroupControl1.Controls.Add(Me.Label3)
        Me.GroupControl1.Controls.Add(Me.Label2)
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(855, 550)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "PART 2: SYSTEM DETAILS OF SUPPLY USED (One certificate for a system fed from each " &
    "supply)"
        '
        'txtFinal27
        '
        Me.txtFinal27.Location = New System.Drawing.Point(623, 447)
        Me.txtFinal27.Name = "txtFinal27"
        Me.txtFinal27.Size = New System.Drawing.Size(99, 21)
        Me.txtFinal27.TabIndex = 52
        '
        'txtDeviation28
        '
        Me.txtDeviation28.Location = New System.Drawing.Point(12, 490)
        Me.txtDeviation28.Multiline = True
        Me.txtDeviation28.Name = "txtDeviation28"
        Me.txtDeviation28.Size = New System.Drawing.Size(820, 55)
        Me.txtDeviation28.TabIndex = 51
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(12, 473)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(429, 13)
        Me.Label32.TabIndex = 50
        Me.Label32.Text = "2.8 Deviations from BS 7909, the design, or any other relevant information:"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(12, 450)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(605, 13)
        Me.Label31.TabIndex = 49
        Me.Label31.Text = "2.7 Final circuit's details and test results should be shown on a schedule of tes" &
    "t results, where appropriate:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(721, 433)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(99, 13)
        Me.Label30.TabIndex = 48
        Me.Label30.Text = "-----------------------"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(368, 433)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(359, 13)
        Me.Label29.TabIndex = 47
        Me.Label29.Text = "----------------------------------------------------------------------------------------"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(12, 433)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(359, 13)
        Me.Label28.TabIndex = 46
        Me.Label28.Text = "----------------------------------------------------------------------------------------"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(439, 406)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(34, 13)
        Me.Label20.TabIndex = 45
        Me.Label20.Text = "Δt (s)"
        '
        'txtRcdDelay26
        '
        Me.txtRcdDelay26.Location = New System.Drawing.Point(362, 398)
        Me.txtRcdDelay26.Name = "txtRcdDelay26"
        Me.txtRcdDelay26.Size = New System.Drawing.Size(60, 21)
        Me.txtRcdDelay26.TabIndex = 44
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(254, 404)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(84, 13)
        Me.Label21.TabIndex = 43
        Me.Label21.Text = "RCD time delay:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(186, 401)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(42, 13)
        Me.Label22.TabIndex = 42
        Me.Label22.Text = "IΔn (A)"
        '
        'txtRcdRcbo26
        '
        Me.txtRcdRcbo26.Location = New System.Drawing.Point(109, 398)
        Me.txtRcdRcbo26.Name = "txtRcdRcbo26"
        Me.txtRcdRcbo26.Size = New System.Drawing.Size(60, 21)
        Me.txtRcdRcbo26.TabIndex = 41
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(15, 401)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(90, 13)
        Me.Label23.TabIndex = 40
        Me.Label23.Text = "RCD / RCBO IΔn:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(739, 404)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(33, 13)
        Me.Label24.TabIndex = 39
        Me.Label24.Text = "Amps"
        '
        'txtRcdCR26
        '
        Me.txtRcdCR26.Location = New System.Drawing.Point(662, 404)
        Me.txtRcdCR26.Name = "txtRcdCR26"
        Me.txtRcdCR26.Size = New System.Drawing.Size(60, 21)
        Me.txtRcdCR26.TabIndex = 38
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(554, 404)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(101, 13)
        Me.Label25.TabIndex = 37
        Me.Label25.Text = "RCD current rating:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(634, 374)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(33, 13)
        Me.Label26.TabIndex = 36
        Me.Label26.Text = "Amps"
        '
        'txtRate26
        '
        Me.txtRate26.Location = New System.Drawing.Point(557, 371)
        Me.txtRate26.Name = "txtRate26"
        Me.txtRate26.Size = New System.Drawing.Size(60, 21)
        Me.txtRate26.TabIndex = 35
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(488, 374)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(63, 13)
        Me.Label27.TabIndex = 34
        Me.Label27.Text = "Rating (In):"
        '
        'txtProtectiveDev
        '
        Me.txtProtectiveDev.Location = New System.Drawing.Point(304, 368)
        Me.txtProtectiveDev.Name = "txtProtectiveDev"
        Me.txtProtectiveDev.Size = New System.Drawing.Size(170, 21)
        Me.txtProtectiveDev.TabIndex = 31
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(9, 371)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(285, 13)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "2.6 Protective devices in the ISU: (If ISU present)"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(661, 314)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(134, 13)
        Me.Label18.TabIndex = 29
        Me.Label18.Text = "if yes, give details below ↓"
        '
        'txtInterconnection
        '
        Me.txtInterconnection.Location = New System.Drawing.Point(588, 314)
        Me.txtInterconnection.Name = "txtInterconnection"
        Me.txtInterconnection.Size = New System.Drawing.Size(67, 21)
        Me.txtInterconnection.TabIndex = 28
        '
        'txtInterconnectionIfYes
        '
        Me.txtInterconnectionIfYes.Location = New System.Drawing.Point(12, 339)
        Me.txtInterconnectionIfYes.Name = "txtInterconnectionIfYes"
        Me.txtInterconnectionIfYes.Size = New System.Drawing.Size(820, 21)
        Me.txtInterconnectionIfYes.TabIndex = 27
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(9, 306)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(573, 26)
        Me.Label17.TabIndex = 26
        Me.Label17.Text = "2.5 Interconnection of earthing systems:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Have deliberate connections bet" &
    "ween the temporary distribution and any other system been made?"
        '
        'txtAdditionalEarthIfYes
        '
        Me.txtAdditionalEarthIfYes.Location = New System.Drawing.Point(12, 259)
        Me.txtAdditionalEarthIfYes.Multiline = True
        Me.txtAdditionalEarthIfYes.Name = "txtAdditionalEarthIfYes"
        Me.txtAdditionalEarthIfYes.Size = New System.Drawing.Size(820, 35)
        Me.txtAdditionalEarthIfYes.TabIndex = 25
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(484, 235)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(134, 13)
        Me.Label16.TabIndex = 24
        Me.Label16.Text = "if yes, give details below ↓"
        '
        'txtAdditionalEarthing
        '
        Me.txtAdditionalEarthing.Location = New System.Drawing.Point(414, 232)
        Me.txtAdditionalEarthing.Name = "txtAdditionalEarthing"
        Me.txtAdditionalEarthing.Size = New System.Drawing.Size(45, 21)
        Me.txtAdditionalEarthing.TabIndex = 23
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(5, 235)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(403, 13)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "2.4 Additional earthing arrangements: Are earth electrodes deployed?"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(439, 200)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(34, 13)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "Δt (s)"
        '
        'txtRcdDelay
        '
        Me.txtRcdDelay.Location = New System.Drawing.Point(362, 197)
        Me.txtRcdDelay.Name = "txtRcdDelay"
        Me.txtRcdDelay.Size = New System.Drawing.Size(60, 21)
        Me.txtRcdDelay.TabIndex = 20
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(254, 200)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(84, 13)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "RCD time delay:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(185, 197)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(42, 13)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "IΔn (A)"
        '
        'txtRcdRcbo1
        '
        Me.txtRcdRcbo1.Location = New System.Drawing.Point(108, 194)
        Me.txtRcdRcbo1.Name = "txtRcdRcbo1"
        Me.txtRcdRcbo1.Size = New System.Drawing.Size(60, 21)
        Me.txtRcdRcbo1.TabIndex = 17
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(14, 197)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "RCD / RCBO IΔn:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(739, 199)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Amps"
        '
        'txtRcdCurrent
        '
        Me.txtRcdCurrent.Location = New System.Drawing.Point(662, 196)
        Me.txtRcdCurrent.Name = "txtRcdCurrent"
        Me.txtRcdCurrent.Size = New System.Drawing.Size(60, 21)
        Me.txtRcdCurrent.TabIndex = 14
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(554, 199)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(101, 13)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "RCD current rating:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(739, 172)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Amps"
        '
        'txtRating
        '
        Me.txtRating.Location = New System.Drawing.Point(662, 169)
        Me.txtRating.Name = "txtRating"
        Me.txtRating.Size = New System.Drawing.Size(60, 21)
        Me.txtRating.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(593, 172)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Rating (In):"
        '
        'txtProtectiveDevice
        '
        Me.txtProtectiveDevice.Location = New System.Drawing.Point(250, 168)
        Me.txtProtectiveDevice.Name = "txtProtectiveDevice"
        Me.txtProtectiveDevice.Size = New System.Drawing.Size(332, 21)
        Me.txtProtectiveDevice.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 172)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(239, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "2.3 Protective device at source of supply:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(451, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(133, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = " (If TT see BS 7909 C.4.5)"
        '
        'txtEarth
        '
        Me.txtEarth.Location = New System.Drawing.Point(250, 140)
        Me.txtEarth.Name = "txtEarth"
        Me.txtEarth.Size = New System.Drawing.Size(174, 21)
        Me.txtEarth.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(203, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "2.2 Supply earthing arrangements:"
        '
        'txtInstalledSupply
        '
        Me.txtInstalledSupply.Location = New System.Drawing.Point(117, 88)
        Me.txtInstalledSupply.Name = "txtInstalledSupply"
        Me.txtInstalledSupply.Size = New System.Drawing.Size(715, 21)
        Me.txtInstalledSupply.TabIndex = 4
        '
        'txtGenerator
        '
        Me.txtGenerator.Location = New System.Drawing.Point(117, 54)
        Me.txtGenerator.Name = "txtGenerator"
        Me.txtGenerator.Size = New System.Drawing.Size(715, 21)
        Me.txtGenerator.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Installed supply at:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Generator at"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "2.1 Supply source: (N/V = Not Verified/Unknown)"
        '
        'BS7909_G1_Part2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "BS7909_G1_Part2"
        Me.Size = New System.Drawing.Size(855, 550)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Label1 As Label
    Friend WithEvents txtGenerator As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtInstalledSupply As TextBox
    Friend WithEvents txtEarth As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents txtProtectiveDevice As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents txtRcdCurrent As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtRating As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txtRcdDelay As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents txtRcdRcbo1 As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents txtAdditionalEarthing As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents txtInterconnection As TextBox
    Friend WithEvents txtInterconnectionIfYes As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents txtAdditionalEarthIfYes As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents txtProtectiveDev As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents txtRcdDelay26 As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents txtRcdRcbo26 As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents txtRcdCR26 As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents txtRate26 As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents txtFinal27 As TextBox
    Friend WithEvents txtDeviation28 As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label28 As Label
End Class
