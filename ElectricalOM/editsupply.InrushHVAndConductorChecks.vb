Partial Public Class editsupply
    ''' <summary>
    ''' Loads the supply's cumulative inrush (black start) check into its own tab: the check of the
    ''' DNO device, the kinds of load counted, the transformer decay and the starting steps.
    ''' </summary>
    Private Sub _loadSupplyInrush()
        _supplyInrush = supply.CumulativeInrush
        _supplyInrushKinds = supply.CumulativeInrushKinds
        _supplyInrushDecay = supply.CumulativeInrushDecay
        _supplyInrushPending.Clear()
        If _inrushPage Is Nothing Then
            _inrushPanel = New CumulativeInrushPanel With {.Dock = DockStyle.Fill}
            _inrushPage = New TabPage(If(lang = "_en", "Cumulative inrush", "Αθροιστικό ρεύμα εκκίνησης"))
            _inrushPage.Controls.Add(_inrushPanel)
            TabControl1.TabPages.Add(_inrushPage)
        End If
        _inrushPanel.LoadBoard(supply, _supplyInrush, _supplyInrushKinds, _supplyInrushPending, _supplyInrushDecay)
        _inrushPanel.SetDevices(CumulativeInrushCheck.SupplyInrushIb(supply), CumulativeInrushCheck.DNOInrushDevice(supply), Nothing,
                                CumulativeInrushCheck.SupplyInrushMaxIsc(supply))
        _inrushPanel.RefreshList()
    End Sub

    ''' <summary>
    ''' Stores the cumulative inrush check of the tab on the supply, and the starting step chosen
    ''' for each circuit on the circuit.
    ''' </summary>
    Private Sub _saveSupplyInrush()
        If _inrushPanel Is Nothing Then Return
        supply.CumulativeInrush = _inrushPanel.CheckEnabled
        supply.CumulativeInrushKinds = _inrushPanel.Kinds
        supply.CumulativeInrushDecay = _inrushPanel.Decay
        For Each p In _inrushPanel.Pending
            p.Key.InrushStartStep = p.Value
        Next
    End Sub

    ''' <summary>
    ''' Shows the HV values that follow from the stored transformer: its inrush current on the HV
    ''' and on the LV side, and the rating the HV device needs (the rated primary current times
    ''' HVRatingPercent).
    ''' </summary>
    Private Sub RefreshHV()
        TextBoxTxInrushCurrent.Text = supply.InrushCurrent(True)
        TextBoxTxInrushCurrentSec.Text = supply.InrushCurrent(False)
        Dim primary As Double = ElectricalOMCommon.supply.PrimaryAmps(supply.TransformerKVA, supply.PrimaryVoltage, supply.get3phVFrom1phV(), supply.type)
        TextBoxHVRatingForDevice.Text = myRound(primary * supply.HVRatingPercent / 100, 2)
    End Sub

    ''' <summary>
    ''' Checks the meter tails against the supplier's protective device: the tails' current-carrying
    ''' capacity (Iz of one run times the runs) must not be below the device rating. Tag is the
    ''' error flag RefreshErrors reads (1 error, 0 clear).
    ''' </summary>
    Friend Sub checkMeterTail2()
        PictureBoxMeterTail.Image = Nothing
        PictureBoxMeterTail.Visible = False
        PictureBoxMeterTail.Tag = 0
        Dim cs As CableSelection = CableSelectionControlMeterTail.CableSelection
        If CheckBoxMeterTail.Checked AndAlso CheckBoxUseEACProtection.Checked AndAlso cs IsNot Nothing Then
            Dim Iz As Double = cs.Iz * Math.Max(1, cs.Parallel)
            Dim rating As Double = ProtectiveDeviceSelectorControlEAC.getRating()
            If rating > 0 AndAlso Iz < rating Then
                PictureBoxMeterTail.Image = new_main.ImageListError.Images.Item("X")
                PictureBoxMeterTail.Visible = True
                PictureBoxMeterTail.Tag = 1
                If lang = "_en" Then
                    ToolTip1.SetToolTip(PictureBoxMeterTail, "The current-carrying capacity of the meter tails (Iz = " & Iz & " A)" & vbCrLf & "is lower than the rating of the supplier's device (In = " & rating & " A)")
                Else
                    ToolTip1.SetToolTip(PictureBoxMeterTail, "Η ικανότητα φόρτισης των καλωδίων μετρητή (Iz = " & Iz & " A)" & vbCrLf & "είναι μικρότερη από την ονομαστική τιμή της συσκευής του παρόχου (In = " & rating & " A)")
                End If
            End If
        End If
        RefreshErrors()
    End Sub
    ''' <summary>
    ''' The names of the TN earthing list (TN_Type: 0 TN-C-S, 1 TN-S). Under AS/NZS 3000 TN-C-S reads
    ''' as the MEN system, and an information icon beside the list explains the earthing systems
    ''' (ASNZSEarthingSystemsInfo); under the other regulations the icon is hidden and the list has
    ''' its full width.
    ''' </summary>
    Private Sub SetASNZSEarthingNames()
        Dim asnzs As Boolean = GlobalData.IsASNZS3000()
        If _tnTypeWidth = 0 Then _tnTypeWidth = ComboBoxTN_Type.Width
        Dim sel As Integer = ComboBoxTN_Type.SelectedIndex
        ComboBoxTN_Type.Items.Clear()
        ComboBoxTN_Type.Items.AddRange(If(asnzs, New Object() {"MEN (TN-C-S)", "TN-S"}, New Object() {"TN-C-S", "TN-S"}))
        If sel >= 0 AndAlso sel < ComboBoxTN_Type.Items.Count Then ComboBoxTN_Type.SelectedIndex = sel
        If asnzs Then
            If PictureBoxASNZSEarthingInfo Is Nothing Then
                PictureBoxASNZSEarthingInfo = New PictureBox With {.Image = My.Resources.Info_16x16, .Size = New Size(16, 16), .SizeMode = PictureBoxSizeMode.CenterImage, .Cursor = Cursors.Hand, .TabStop = False}
                AddHandler PictureBoxASNZSEarthingInfo.Click, Sub(s, e) MessageBox.Show(Me, ElectricalOMCommon.ASNZS_Functions.ASNZSEarthingSystemsInfo(), "AS/NZS 3000", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ToolTip1.SetToolTip(PictureBoxASNZSEarthingInfo, "AS/NZS 3000 - Earthing systems")
            End If
            ComboBoxTN_Type.Width = Math.Max(40, _tnTypeWidth - 20)
            If ComboBoxTN_Type.Parent IsNot Nothing AndAlso PictureBoxASNZSEarthingInfo.Parent IsNot ComboBoxTN_Type.Parent Then ComboBoxTN_Type.Parent.Controls.Add(PictureBoxASNZSEarthingInfo)
            PictureBoxASNZSEarthingInfo.Location = New Point(ComboBoxTN_Type.Right + 4, ComboBoxTN_Type.Top + (ComboBoxTN_Type.Height - 16) \ 2)
            PictureBoxASNZSEarthingInfo.Visible = True
        Else
            ComboBoxTN_Type.Width = _tnTypeWidth
            If PictureBoxASNZSEarthingInfo IsNot Nothing Then PictureBoxASNZSEarthingInfo.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Sets a new transformer's impedance to the usual value for its rating, the minimum
    ''' short-circuit impedance of IEC 60076-5 Table 1: 4 % up to 630 kVA, 5 % up to 1250 kVA, 6 % up
    ''' to 2500 kVA, 7 % up to 6300 kVA, 8 % up to 25000 kVA, 10 % up to 40000 kVA, 11 % up to
    ''' 63000 kVA and 12.5 % above.
    ''' </summary>
    Private Sub setZperTransfor()
        Dim kva As Double = CDbl(NumericUpDownkVA.Value)
        Dim z As Decimal = If(kva <= 630, 4D, If(kva <= 1250, 5D, If(kva <= 2500, 6D, If(kva <= 6300, 7D, If(kva <= 25000, 8D, If(kva <= 40000, 10D, If(kva <= 63000, 11D, 12.5D)))))))
        underZper = True
        NumericUpDownZper.Value = Math.Max(NumericUpDownZper.Minimum, Math.Min(NumericUpDownZper.Maximum, z))
        underZper = False
    End Sub

    ''' <summary>
    ''' Checks the main protective bonding conductor. BS 7671 Reg. 544.1.1: with PME (TN-C-S of the
    ''' PME type) its size follows Table 54.8 from the supply neutral (taken as the meter tails'
    ''' conductor, the check is skipped without them); otherwise at least half the earthing conductor,
    ''' not less than 6 mm², and never more than 25 mm² needed. AS/NZS 3000 Clause 5.6.3.2(a): at
    ''' least 4 mm². Aluminium and steel (ComboBoxBondingMaterial 1 and 2) need 16 and 50 mm². Tag
    ''' is the error flag RefreshErrors reads (1 error, 0 clear).
    ''' </summary>
    Private Sub CheckBonding()
        PictureBoxBonding.Image = Nothing
        PictureBoxBonding.Visible = False
        PictureBoxBonding.Tag = 0
        If supply IsNot Nothing AndAlso CheckBoxUseBondingConductor.Checked Then
            Dim csa As Double = 2.5
            If ComboBoxBondingConductor.SelectedIndex > 0 Then Double.TryParse(CStr(ComboBoxBondingConductor.SelectedItem), csa)
            Dim required As Double = 0
            Dim rule As String = ""
            If GlobalData.IsASNZS3000() Then
                required = ElectricalOMCommon.ASNZS_Functions.ASNZSMinBondingCopper
                rule = "AS/NZS 3000 Clause 5.6.3.2(a)"
            ElseIf ComboBox2.SelectedIndex = 0 AndAlso ComboBoxTN_Type.SelectedIndex = 0 AndAlso ComboBoxTNCStype.SelectedIndex = 0 Then
                Dim neutral As Double = 0
                If CheckBoxMeterTail.Checked AndAlso CableSelectionControlMeterTail.CableSelection IsNot Nothing Then
                    neutral = CableSelectionControlMeterTail.CableSelection.S * Math.Max(1, CableSelectionControlMeterTail.CableSelection.Parallel)
                End If
                If neutral > 0 Then required = If(neutral <= 35, 10, If(neutral <= 50, 16, If(neutral <= 95, 25, If(neutral <= 150, 35, 50))))
                rule = "BS 7671 Table 54.8 (PME)"
            Else
                Dim earthing As Double = 0
                If CheckBoxUseEarthingConductor.Checked AndAlso CableSelectionControlEarthingConductor.CableSelection IsNot Nothing Then
                    earthing = CableSelectionControlEarthingConductor.CableSelection.S * Math.Max(1, CableSelectionControlEarthingConductor.CableSelection.Parallel)
                End If
                required = Math.Min(25, Math.Max(6, earthing / 2))
                rule = "BS 7671 Reg. 544.1.1"
            End If
            If required > 0 Then
                If ComboBoxBondingMaterial.Visible AndAlso ComboBoxBondingMaterial.SelectedIndex = 1 Then required = Math.Max(required, 16)
                If ComboBoxBondingMaterial.Visible AndAlso ComboBoxBondingMaterial.SelectedIndex = 2 Then required = Math.Max(required, 50)
            End If
            If required > 0 AndAlso csa < required Then
                PictureBoxBonding.Image = new_main.ImageListError.Images.Item("X")
                PictureBoxBonding.Visible = True
                PictureBoxBonding.Tag = 1
                If lang = "_en" Then
                    ToolTip1.SetToolTip(PictureBoxBonding, "Main protective bonding conductor " & csa & " mm² is smaller than " & required & " mm²" & vbCrLf & "(" & rule & ")")
                Else
                    ToolTip1.SetToolTip(PictureBoxBonding, "Ο κύριος αγωγός ισοδυναμικής σύνδεσης " & csa & " mm² είναι μικρότερος από " & required & " mm²" & vbCrLf & "(" & rule & ")")
                End If
            End If
        End If
        RefreshErrors()
    End Sub
End Class
