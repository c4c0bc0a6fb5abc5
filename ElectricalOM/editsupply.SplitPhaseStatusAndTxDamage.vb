' Part of the supply editing form that handles split-phase supplies, element status, transformer
' damage checking and premises settings. For a split-phase supply, the L-L fault current and pf
' come from the transformer (plus the HV source and cable for a direct-HV supply), and the
' half-winding L-N values are derived from them and written to the L-N and earth-fault fields. The
' TextChanged handler on the L-N field then refreshes its missing-value flag. The damage-curve
' settings live in the _txDamage* fields between _loadTxDamage and _saveTxDamage, and only the
' settings dialog changes them. _txDamagePlaced makes sure the controls are placed and the input
' handlers are attached only once. _refreshTxDamage fills _txDamageFailures, which the tooltip and
' the icon's click message then read.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree

Partial Public Class editsupply
    Inherits System.Windows.Forms.Form

    ' Redraws every main board of the supply (transformer boards excepted) and
    ' hands the new phase on to its handler.
    Private Sub _splitPhaseMainBoards()
        ' Only the supply's direct child nodes are visited, so boards further down the tree are
        ' not redrawn here.
        For Each nd As Tree.TreeNode In supply.Nodes
            Dim d As db = TryCast(nd, db)
            If d IsNot Nothing AndAlso d.type = 1 AndAlso Not d.IsTransformer Then
                d.UpdateReceiverBlockByNode(False)
                Electrical2OMeditionFunctions.setCableSymbolization(CType(d, element), False, 0, 0, d.it)
                If d.Tag IsNot Nothing Then
                    d.Tag.ChangeOfPhaseHandler(Phase.L3)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads any numeric text box, including pf boxes, with the current culture. A missing box,
    ''' unparsable text, infinity or NaN gives 0, so callers treat any value of 0 or less as "not
    ''' entered". For example, "" gives 0.0 and "12.5" gives 12.5 where "." is the decimal
    ''' separator.
    ''' </summary>
    Private Shared Function _kA(t As TextBox) As Double
        Dim v As Double
        If t IsNot Nothing AndAlso Double.TryParse(t.Text, v) AndAlso Not Double.IsInfinity(v) AndAlso Not Double.IsNaN(v) Then
            Return v
        End If
        Return 0.0
    End Function

    ' True when a split-phase supply has no L-N prospective short-circuit current
    ' (TextBoxIsc1ph) yet.
    Friend Function _splitPhaseLNMissing() As Boolean
        Return _splitPhaseSelected() AndAlso _kA(TextBoxIsc1ph) <= 0.0
    End Function

    ''' <summary>
    ''' The error icon is created once and reused. Its Tag holds 1 while the error is active and 0
    ''' otherwise, which is the same convention PictureBoxTxDamage uses, and RefreshErrors runs
    ''' after each update.
    ''' </summary>
    Private Sub _refreshSplitPhaseLNFlag()
        If _spIpWidth < 0 Then Return
        If _spIpnError Is Nothing Then
            _spIpnError = New PictureBox() With {
                .Name = "PictureBoxSplitPhaseIpn", .Size = New Size(16, 16),
                .SizeMode = PictureBoxSizeMode.Zoom, .Visible = False,
                .Image = new_main.ImageListError.Images("X")
                }
            GroupBoxIpn.Controls.Add(_spIpnError)
            ' Places the icon 2 px to the right of the field and centres it vertically by integer
            ' division: a 20 px high box gives a 2 px offset.
            _spIpnError.Location = New Point(TextBoxIsc1ph.Right + 2, TextBoxIsc1ph.Top + (TextBoxIsc1ph.Height - 16) \ 2)
            _spIpnError.BringToFront()
            ToolTip1.SetToolTip(_spIpnError, If(Electrical2OMeditionFunctions.lang = "_en",
                "Enter the L-N prospective short circuit current (kA) of the split-phase supply.",
                "Εισάγετε το προσδοκώμενο ρεύμα βλάβης L-N (kA) της διφασικής παροχής."))
        End If
        Dim missing = _splitPhaseLNMissing()
        _spIpnError.Visible = missing
        _spIpnError.Tag = If(missing, 1, 0)
        RefreshErrors()
    End Sub

    ' Shows the L-N voltage (L-L / 2), read only, next to the L-L field in split-phase
    ' mode. Created on first use; hidden for a supply that is not split-phase.
    Private Sub _refreshSplitPhaseLNVolts(sp As Boolean)
        ' The label and box are built once, in NumericUpDown3's parent. The label is centred using
        ' PreferredHeight because it auto-sizes, and the box starts 6 px after the label's text.
        If _spLNBox Is Nothing Then
            _spLNLabel = New Label() With {.Name = "LabelSplitPhaseLN", .AutoSize = True, .Text = "L-N (V)", .Visible = False}
            _spLNBox = New TextBox() With {.Name = "TextBoxSplitPhaseLN", .ReadOnly = True, .TabStop = False,
                .Visible = False, .Width = NumericUpDown3.Width - 18, .TextAlign = HorizontalAlignment.Center,
                .BorderStyle = BorderStyle.FixedSingle}
            Dim host = NumericUpDown3.Parent
            host.Controls.Add(_spLNLabel)
            host.Controls.Add(_spLNBox)
            _spLNLabel.Location = New Point(NumericUpDown3.Right + 12, NumericUpDown3.Top + (NumericUpDown3.Height - _spLNLabel.PreferredHeight) \ 2)
            _spLNBox.Location = New Point(_spLNLabel.Left + _spLNLabel.PreferredWidth + 6, NumericUpDown3.Top)
        End If
        ' The text is refreshed even while hidden, so it is current when it appears: 240 V gives
        ' "120.00".
        _spLNBox.Text = Electrical2OMeditionFunctions.myRound(CDbl(NumericUpDown3.Value / 2D), 2).ToString("0.00")
        _spLNLabel.Visible = sp
        _spLNBox.Visible = sp
    End Sub

    ''' <summary>
    ''' Fires for programmatic writes too, so every _setSplitPhaseLN call re-evaluates the flag.
    ''' </summary>
    Private Sub _spIpnChanged(sender As Object, e As EventArgs) Handles TextBoxIsc1ph.TextChanged
        _refreshSplitPhaseLNFlag()
    End Sub

    ' Split-phase supply: computes the L-L fault current and pf from the transformer
    ' (and, for a direct-HV supply, the HV source and cable) and writes them together
    ' with the derived L-N values.
    Private Function _calcSplitPhaseFaults() As Boolean
        ' Returns False only when the supply is not split-phase. Invalid inputs still return True
        ' but leave the fields as they were.
        If Not _splitPhaseSelected() Then Return False
        Dim V = CDbl(NumericUpDown3.Value)
        Dim Sn = CDbl(NumericUpDownkVA.Value)
        If V <= 0.0 OrElse Sn <= 0.0 Then Return True
        ' transformer impedance at the low and the high tolerance bound
        Dim zLo = V * V * CDbl(NumericUpDownZper.Value) * (1.0 - Ztol / 100.0) / (10 ^ 5 * Sn)
        Dim zHi = V * V * CDbl(NumericUpDownZper.Value) * (1.0 + Ztol / 100.0) / (10 ^ 5 * Sn)
        If zLo <= 0.0 OrElse zHi <= 0.0 Then Return True
        Dim il As Double, ipl As Double, iLN As Double, pfLN As Double
        If ComboBox4.SelectedIndex = 4 Then
            Dim Vhv = CDbl(NumericUpDownPrimaryV.Value) : Dim SnTx = CDbl(NumericUpDownMVA.Value)
            If Vhv <= 0.0 OrElse SnTx <= 0.0 Then Return True
            ' In this direct-HV case, kV² / MVA gives the source impedance in ohms on the HV side,
            ' and the cable impedance adds to it there when a cable is used.
            Dim zTx = Vhv * Vhv / SnTx
            If MvCableSelection1.UseCable AndAlso MvCableSelection1.z_cable > 0 Then zTx += MvCableSelection1.z_cable
            ' iLo is an impedance: V² over the source fault power in VA, which refers the HV
            ' impedance to the LV side. For example, 240 V and 250 MVA with no cable gives 57600 /
            ' 2.5e8 = 0.0002304 Ω.
            Dim iLo = V * V / (Vhv * Vhv / zTx * 1000000.0)
            ' The maximum L-L current uses the low-tolerance impedance, in kA. The
            ' transformer-only example gives 240 / 0.041472 / 1000 ≈ 5.787 kA.
            il = V / (iLo + zLo) / 1000.0
            ipl = CDbl(pffault(il))
            ' The L-N values use the high-tolerance impedance instead, with iLo as the system
            ' impedance.
            _splitHalfWinding(V, iLo, zHi, ipl, iLN, pfLN)
        Else
            il = V / zLo / 1000.0
            ipl = CDbl(pffault(il))
            ' Without an HV source the system impedance is 0, so only the winding counts.
            _splitHalfWinding(V, 0.0, zHi, ipl, iLN, pfLN)
        End If
        TextBoxPF_3ph.Text = Electrical2OMeditionFunctions.myRound(ipl, 6)
        TextBoxIsc3ph.Text = Electrical2OMeditionFunctions.myRound(il, 6)
        _setSplitPhaseLN(iLN, pfLN)
        Return True
    End Function

    ''' <summary>
    ''' The overload without zSys passes the whole given impedance as the winding impedance and 0 as
    ''' the system impedance. _deriveSplitPhaseFromLL relies on this.
    ''' </summary>
    Private Shared Sub _splitHalfWinding(V As Double, zLL As Double, pf As Double, ByRef iLN As Double, ByRef pfLN As Double)
        _splitHalfWinding(V, 0.0, zLL, pf, iLN, pfLN)
    End Sub

    ' L-N fault current and pf at the half winding of a split-phase supply, from the
    ' L-L voltage, the system impedance zSys and the winding impedance zW at power factor pf.
    Private Shared Sub _splitHalfWinding(V As Double, zSys As Double, zW As Double, pf As Double, ByRef iLN As Double, ByRef pfLN As Double)
        ' Clamping keeps pf values above 1 from producing NaN; a pf of 1 or more gives a purely
        ' resistive loop.
        Dim sinPhi = Math.Sqrt(Math.Max(0.0, 1.0 - pf * pf))
        ' The winding resistance is weighted by 1.5 and its reactance by 1.2, and both sums are
        ' divided by 4. With zSys 0, zW 0.050688 and pf 0.6: r = 0.0114048, x = 0.0121651, z ≈
        ' 0.016675, iLN = 120 / z / 1000 ≈ 7.196 kA and pfLN ≈ 0.684.
        Dim r = (zSys * pf + 1.5 * zW * pf) / 4.0
        Dim x = (zSys * sinPhi + 1.2 * zW * sinPhi) / 4.0
        Dim z = Math.Sqrt(r * r + x * x)
        ' A zero impedance gives 0 kA and passes pf through, which callers treat as "no result".
        iLN = If(z > 0.0, V / 2.0 / z / 1000.0, 0.0)
        pfLN = If(z > 0.0, r / z, pf)
    End Sub

    ''' <summary>
    ''' Writing TextBoxIsc1ph raises its TextChanged handler, which updates the missing-value flag.
    ''' The earth-fault fields copy the L-N values unless IsTT() is true.
    ''' </summary>
    Private Sub _setSplitPhaseLN(iLN As Double, pfLN As Double)
        TextBoxPF_1ph.Text = Electrical2OMeditionFunctions.myRound(pfLN, 6)
        TextBoxIsc1ph.Text = Electrical2OMeditionFunctions.myRound(iLN, 6)
        If Not IsTT() Then
            TextBoxPF_ef.Text = Electrical2OMeditionFunctions.myRound(pfLN, 6)
            TextBoxIef.Text = Electrical2OMeditionFunctions.myRound(iLN, 6)
        End If
    End Sub

    ' Derives the L-N fault current and pf from the L-L values on screen (Isc3ph,
    ' PF_3ph). Returns False and leaves the L-N fields untouched when those are not
    ' available yet.
    Private Function _deriveSplitPhaseFromLL() As Boolean
        Dim il = _kA(TextBoxIsc3ph) : Dim pl = _kA(TextBoxPF_3ph)
        Dim V = CDbl(NumericUpDown3.Value)
        ' The current and voltage must be positive, and the pf must lie in (0, 1].
        If il <= 0.0 OrElse pl <= 0.0 OrElse pl > 1.0 OrElse V <= 0.0 Then Return False
        ' Ohms from kA: 240 V at 6 kA gives 0.04 Ω.
        Dim ZLL = V / (1000.0 * il)
        Dim iLN As Double, pfLN As Double
        _splitHalfWinding(V, ZLL, pl, iLN, pfLN)
        If iLN <= 0.0 Then Return False
        _setSplitPhaseLN(iLN, pfLN)
        Return True
    End Function

    ' Keeps the supply's symbol in step with the split-phase setting: the centre-tap
    ' block for a split-phase supply, the plain transformer symbol otherwise.
    Private Sub _splitPhaseSupplySymbol()
        Dim fullName As String = "source_transformer"
        Dim blockName As String = "source_transformer_centre_tap"
        ' Only the two known symbol names are swapped, so any other symbol chosen by the user is
        ' kept.
        If supply.IsSplitPhase() AndAlso supply.SupplySymbolName = fullName Then
            ' EnsureCentreTapBlock works on the active document, and the supply takes the block
            ' name it returns.
            supply.SupplySymbolName = PelmeRa.Layouts.CentreTapTransformer.EnsureCentreTapBlock(ElectricalOMCommon.Functions._ActiveDoc(), fullName, blockName)
        ElseIf Not supply.IsSplitPhase() AndAlso supply.SupplySymbolName = blockName Then
            supply.SupplySymbolName = fullName
        End If
    End Sub

    Private Sub _saveSplitPhase()
        ' Supplies whose type is not 1 keep their stored split-phase and single-phase settings
        ' unchanged.
        If supply.type <> 1 Then Return
        supply._SplitPhase = _splitPhaseSelected()
        If supply._SplitPhase Then
            supply.SinglePhaseType = 1
        Else
            ' The phase combo's index is stored offset by one: index 0 becomes 1.
            supply.SinglePhaseType = ComboBoxPhase.SelectedIndex + 1
        End If
    End Sub

    ' --- element status -----------------------------------------------------
    Private WithEvents _statusControls As ElementStatusControls

    ''' <summary>
    ''' The status helper is built once around the four status controls, but it reloads from the
    ''' supply and project data on every call.
    ''' </summary>
    Private Sub LoadStatusControls()
        If _statusControls Is Nothing Then _statusControls = New ElementStatusControls(LabelElStatus,
            ComboBoxElStatus, TextBoxElStatusComment, LabelElStatusComment)
        _statusControls.Load(supply, new_main.ProjectData)
    End Sub

    ''' <summary>
    ''' Does nothing if LoadStatusControls has not run.
    ''' </summary>
    Private Sub ApplyStatusControls()
        If _statusControls IsNot Nothing Then _statusControls.Apply(supply)
    End Sub

    ''' <summary>
    ''' Marks the form as unsaved only when load_flag is 1, and adds " *" to the title only once.
    ''' </summary>
    Private Sub _statusControls_Changed() Handles _statusControls.Changed
        If load_flag = 1 Then
            isSave = "*"
            If Not Text.EndsWith(" *") Then Text &= " *"
        End If
    End Sub


    ''' <summary>
    ''' The four settings are copied into fields on every load, and the dialog edits these copies
    ''' until _saveTxDamage writes them back.
    ''' </summary>
    Private Sub _loadTxDamage()
        _txDamageStd = supply.TxDamageStd
        _txDamageDry = supply.TxDamageDry
        _txDamagePrimStar = supply.TxDamagePrimStar
        _txDamageFreq = supply.TxDamageFreq
        If Not _txDamagePlaced Then
            _txDamagePlaced = True
            Dim enLang = Electrical2OMeditionFunctions.lang = "_en"
            CheckBoxTxDamage.Text = If(enLang, "Damage curve", "Καμπύλη βλάβης")
            ButtonTxDamage.Text = If(enLang, "Settings", "Ρυθμίσεις")
            Dim rowH = NumericUpDownInrushMultiplier.Height
            ' Centres the row in the gap between GroupBoxArcFlash and
            ' NumericUpDownInrushMultiplier, with at least 1 px. For example, a bottom of 200, a
            ' top of 240 and a row height of 22 give rowY = 209.
            Dim rowY = GroupBoxArcFlash.Bottom + Math.Max(1, (NumericUpDownInrushMultiplier.Top - GroupBoxArcFlash.Bottom - rowH) \ 2)
            CheckBoxTxDamage.Location = New Point(Label8.Left, rowY + 2)
            ButtonTxDamage.Size = New Size(NumericUpDownInrushMultiplier.Width, rowH)
            ButtonTxDamage.Location = New Point(NumericUpDownInrushMultiplier.Left, rowY)
            ' The icon is 6 px smaller than the row and sits 4 px to the left of Label8, centred
            ' vertically.
            Dim icoS As Integer = rowH - 6
            PictureBoxTxDamage.Size = New Size(icoS, icoS)
            PictureBoxTxDamage.Location = New Point(Label8.Left - icoS - 4, rowY + (rowH - icoS) \ 2)
            TabPageHV.Controls.Add(CheckBoxTxDamage)
            TabPageHV.Controls.Add(ButtonTxDamage)
            TabPageHV.Controls.Add(PictureBoxTxDamage)
            ' Handlers are attached inside the one-time block so that reloading does not stack
            ' them. Each listed input recomputes the check.
            Dim txInputChanged As EventHandler = Sub(a, b) _refreshTxDamage()
            AddHandler NumericUpDownkVA.ValueChanged, txInputChanged
            AddHandler NumericUpDownZper.ValueChanged, txInputChanged
            AddHandler NumericUpDownPrimaryV.ValueChanged, txInputChanged
            AddHandler NumericUpDownMVA.ValueChanged, txInputChanged
            AddHandler NumericUpDownTransformerV.ValueChanged, txInputChanged
            AddHandler ComboBoxCoolingClass.TextChanged, txInputChanged
            AddHandler ComboBoxConnection.SelectedIndexChanged, txInputChanged
            AddHandler CheckBoxUseHVProtection.CheckedChanged, txInputChanged
            AddHandler CheckBoxUseCT.CheckedChanged, txInputChanged
            AddHandler NumericUpDownCT_In.ValueChanged, txInputChanged
            AddHandler NumericUpDownCT_out.ValueChanged, txInputChanged
            AddHandler ProtectiveDeviceSelectorControlHV.OnSelectionChanged,
                        Sub(s, e) _refreshTxDamage()
            ' Shown gives an initial check once the form is visible.
            AddHandler Shown, txInputChanged
        End If
        ' Setting Checked raises CheckedChanged when the value changes, which refreshes the check.
        CheckBoxTxDamage.Checked = supply.TxDamage
    End Sub

    Private Sub _saveTxDamage()
        supply.TxDamage = CheckBoxTxDamage.Checked
        supply.TxDamageStd = _txDamageStd
        supply.TxDamageDry = _txDamageDry
        supply.TxDamagePrimStar = _txDamagePrimStar
        supply.TxDamageFreq = _txDamageFreq
    End Sub

    Private Function _txDamageSecondaryV() As Double
        ' Supplies of type 1 take the secondary voltage from the L-L field; other supplies take it
        ' from NumericUpDownTransformerV.
        Return CDbl(If(supply.type = 1, NumericUpDown3.Value, NumericUpDownTransformerV.Value))
    End Function

    ' the damage curve as it would be for the given settings:
    ' the current supply impedance/fault values and the given damage settings.
    Private Function _txDamageCurve(std As Integer, dry As Integer, primaryStar As Boolean, frequency As Integer) As TransformerDamageCurve
        ' Uses the on-screen values rather than the saved supply values, so both the check and the
        ' dialog preview reflect unsaved edits.
        Return TransformerDamageCurve.ForSupply(supply, True, std, dry,
                    primaryStar, frequency,
                    CDbl(NumericUpDownkVA.Value), CDbl(NumericUpDownZper.Value),
                    CDbl(NumericUpDownPrimaryV.Value), CDbl(NumericUpDownMVA.Value),
                    ComboBoxCoolingClass.Text, _txDamageSecondaryV(), True, 1.0)
    End Function

    ' the HV side protective device of the supply, its time-current curve referred to the secondary voltage
    Private Function _txDamageHVDevice() As TimeAmparesCurve
        If Not CheckBoxUseHVProtection.Checked Then Return Nothing
        Dim devIn = ProtectiveDeviceSelectorControlHV._DeviceIn
        If devIn Is Nothing Then Return Nothing
        Dim secV = _txDamageSecondaryV()
        If secV <= 0.0 Then Return Nothing
        Dim MVoverLV As Double = 1.0
        ' The CT ratio counts only for relays with the CT enabled and a non-zero
        ' CT output. It is rounded to a whole number.
        If devIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay AndAlso CheckBoxUseCT.Checked AndAlso NumericUpDownCT_out.Value > 0 Then
            ' Math.Round rounds halves to even: 100 / 5 gives 20, and 250 / 4 = 62.5 gives 62.
            MVoverLV = Math.Round(CDbl(NumericUpDownCT_In.Value) / CDbl(NumericUpDownCT_out.Value))
        End If
        ' The primary kV is converted to volts, multiplied by the CT ratio and divided by the
        ' secondary voltage. For example, 20 kV, ratio 1 and 400 V give 50.
        Dim mv = 1000.0 * CDbl(NumericUpDownPrimaryV.Value) * MVoverLV / secV
        Return New TimeAmparesCurve(devIn, ProtectiveDeviceSelectorControlHV._DeviceSettings, supply.DC_Ikm,
                    ProtectiveDeviceSelectorControlHV._parallelProtection * ProtectiveDeviceSelectorControlHV._parallelProtectionDerating, False, mv, supply, False, False, False)
    End Function

    Private Sub _refreshTxDamage()
        ' Does nothing until _loadTxDamage has placed the controls.
        If Not _txDamagePlaced Then Return
        ButtonTxDamage.Enabled = CheckBoxTxDamage.Checked
        ' Clearing the list first means that unchecking the box clears the failures and hides the
        ' icon.
        _txDamageFailures.Clear()
        If CheckBoxTxDamage.Checked Then
            Dim curve = _txDamageCurve(_txDamageStd, _txDamageDry, _txDamagePrimStar, _txDamageFreq)
            If curve IsNot Nothing Then _txDamageFailures.AddRange(
                curve.Failures(_txDamageHVDevice(), TransformerDamageCurve.SupplyMainDevice(supply)))
        End If
        Dim hasError = _txDamageFailures.Count > 0
        If hasError Then
            PictureBoxTxDamage.Image = new_main.ImageListError.Images("X")
            ToolTip1.SetToolTip(PictureBoxTxDamage, If(Electrical2OMeditionFunctions.lang = "_en",
                "The transformer is not protected against through-faults:", "Ο μετασχηματιστής δεν προστατεύεται έναντι βραχυκυκλωμάτων διέλευσης:") &
                vbCrLf & "- " & String.Join(vbCrLf & "- ", _txDamageFailures))
        Else
            ToolTip1.SetToolTip(PictureBoxTxDamage, "")
        End If
        PictureBoxTxDamage.Tag = If(hasError, 1, 0)
        PictureBoxTxDamage.Visible = hasError
        RefreshErrors()
    End Sub

    Private Sub CheckBoxTxDamage_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxTxDamage.CheckedChanged

        _refreshTxDamage()

    End Sub

    Private Sub ButtonTxDamage_Click(sender As Object, e As EventArgs) Handles ButtonTxDamage.Click
        Dim coolingClass = ComboBoxCoolingClass.Text
        ' The dialog starts from the pending field values, and its default Dry setting is derived
        ' from the cooling class text, which is trimmed and shown as the reason.
        Using tf As New TransformerDamageCurveForm() With {
                    .Standard = _txDamageStd, .Dry = _txDamageDry, .PrimaryStar = _txDamagePrimStar, .Frequency = _txDamageFreq,
                    .DryAsNotSet = TransformerDamageCurve.DryFromCoolingClass(coolingClass),
                    .DryAsNotSetReason = If(String.IsNullOrWhiteSpace(coolingClass), "", coolingClass.Trim())}

            ' Preview lets the dialog compute curves for candidate settings against the current
            ' form values.
            tf.Preview = Function(s, d, p, q) _txDamageCurve(s, d, p, q)
            ' Only OK commits the settings; Cancel leaves the pending fields unchanged.
            If tf.ShowDialog(Me) = DialogResult.OK Then
                _txDamageStd = tf.Standard
                _txDamageDry = tf.Dry
                _txDamagePrimStar = tf.PrimaryStar
                _txDamageFreq = tf.Frequency
                _refreshTxDamage()
            End If
        End Using


    End Sub
    Private Sub PictureBoxTxDamage_Click(sender As Object, e As EventArgs) Handles PictureBoxTxDamage.Click
        ' Shows the same list as the tooltip, with a blank line after the heading.
        If _txDamageFailures.Count <> 0 Then
            Dim M = If(Electrical2OMeditionFunctions.lang = "_en",
                "The transformer is not protected against through-faults:", "Ο μετασχηματιστής δεν προστατεύεται έναντι βραχυκυκλωμάτων διέλευσης:") &
                vbCrLf & vbCrLf & "- " & String.Join(vbCrLf & "- ", _txDamageFailures)
            MessageBox.Show(Me, M, If(Electrical2OMeditionFunctions.lang = "_en", "Damage curve", "Καμπύλη βλάβης"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Each circuit-line child gets its own clone of the supply's settings, so no two boards share
    ''' one instance, and the method recurses through their subtrees.
    ''' </summary>
    Private Sub ChangePremissesSettings(db As db)
        For Each n As Tree.TreeNode In db.Nodes
            If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.CircuitLine Then
                CType(n, db).PremisesSettings = supply.PremisesSettings.Clone()
                ChangePremissesSettings(CType(n, db))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keeps each board's existing settings and overwrites only PremisesType. A board without
    ''' settings first receives a clone of the supply's settings.
    ''' </summary>
    Private Sub ChangePremissesTypeOnlySettings(db As db)
        For Each n As Tree.TreeNode In db.Nodes
            If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.CircuitLine Then
                If CType(n, db).PremisesSettings Is Nothing Then
                    CType(n, db).PremisesSettings = supply.PremisesSettings.Clone()
                End If
                CType(n, db).PremisesSettings.PremisesType = supply.PremisesSettings.PremisesType
                ChangePremissesTypeOnlySettings(CType(n, db))
            End If
        Next
    End Sub

End Class
