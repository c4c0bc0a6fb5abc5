Partial Friend Class ProtectiveDeviceSelectorControl
    Public _IcuLimit As Double = -1
    Public _DeviceIn As ElectricalOMCommon.DeviceIn
    Public _DeviceSettings As List(Of ElectricalOMCommon.DeviceIn.DeviceSettingContainer)
    Public _SelectionType As ElectricalOMCommon.pdselector2.EnumSelectionType = ElectricalOMCommon.pdselector2.EnumSelectionType.RCBO
    Private _new_main As main
    Public _phase As Integer
    Public _voltage As Double
    Public _dc As Double = 1
    Public _IsDC As Boolean = False
    Public _hv As Boolean = False
    Public _parallelProtection As Integer = 1
    Public _parallelProtectionDerating As Double = 1
    Public _rcbo_type As String
    Public _Ib As Double = -1
    Public _currentLimiting As Boolean = False
    Public _DC_IKm_selected As Double
    Public Sub _null()
        ' SetDeviceText and the change button dereference _new_main, so neither may run after
        ' this.
        Me._new_main = Nothing
    End Sub
    Public Function getRating() As Double
        If _DeviceIn IsNot Nothing Then
            Dim res As Double = _DeviceIn.getEffectiveRating(Me._DeviceSettings)
            ' Parallel breakers multiply the rating: two 100 A devices with derating 0.9 give 180
            ' A. Other device kinds are never scaled.
            If _DeviceIn.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.MCCB AndAlso Me._parallelProtection > 1 Then
                res = res * Me._parallelProtection * Me._parallelProtectionDerating
            End If

            ' With adjustable settings in this mode the Ir value is returned instead, without the
            ' parallel scaling above.
            If (_DeviceIn.HasSettings AndAlso Me._SelectionType = ElectricalOMCommon.pdselector2.EnumSelectionType.SELECT_FROM_CATALOG_OR_SET_SETTINGS) Then
                Return _DeviceIn.getIr(Me._DeviceSettings, False, False)
            Else
                Return res
            End If
        Else
            Return 0
        End If
    End Function

    Public Event OnSelectionChanged(sender As Object, e As EventArgs)
    Public Function getIcu(Voltage As Double) As Double
        If Me._DeviceIn IsNot Nothing Then
            ' DC picks the 240 or 415 value by the Voltage argument and uses the AC value when the
            ' DC value is 0 or less.
            If _IsDC Then

                If Voltage <= 240 Then
                    If _DeviceIn.Icu240DC > 0 Then
                        Return Me._DeviceIn.Icu240DC
                    Else
                        Return Me._DeviceIn.Icu240
                    End If
                Else
                    If _DeviceIn.Icu415DC > 0 Then
                        Return Me._DeviceIn.Icu415DC
                    Else
                        Return Me._DeviceIn.Icu415
                    End If
                End If
            Else
                ' AC ignores Voltage and picks by _phase: 3 gives Icu415, anything else Icu240.
                If _phase = 3 Then
                    Return Me._DeviceIn.Icu415
                Else
                    Return Me._DeviceIn.Icu240
                End If
            End If

        Else
            Return 0
        End If
    End Function
    Public Sub setLang()

        ' Any other lang value keeps the designer texts.
        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            Me.Label30.Text = "Manufacturer"
            Me.Label31.Text = "Type"
            Me.Label32.Text = "Device"
            Me.LabelIr.Text = "Set at (A)"

            Me.pdBtnChange.Text = "Change..."
            Me.CheckBoxCurrentLimiting.Text = "Fault current limiting" & Chr(13) & Chr(10) & "(Back-up/Cascading)"
            Me.Label254.Text = "Poles"
        End If


    End Sub

    Public Sub Init(main As main, phase As Integer, IsDC As Boolean, voltage As Double, polesRcdType As String, device As ElectricalOMCommon.DeviceIn, settings As List(Of ElectricalOMCommon.DeviceIn.DeviceSettingContainer), selectiontype As ElectricalOMCommon.pdselector2.EnumSelectionType, dc As Double, parallelProtection As Double, parallelProtectionDerating As Double, RCBO_Type As String, Optional RCD_Adj_In As Double = (1), Optional RCD_Adj_IDn As Double = (10), Optional RCD_Adj_Sec As Double = (1), Optional hv As Boolean = False, Optional CurrentLimiting As Boolean = False)
        setLang()
        Me._new_main = main
        Me._DeviceIn = device
        Me._DeviceSettings = settings
        Me._SelectionType = selectiontype
        Me._phase = phase
        Me._voltage = voltage
        Me._IsDC = IsDC

        Me._dc = dc
        Me._hv = hv
        Me._parallelProtection = 1
        Me._parallelProtectionDerating = 1
        Me._rcbo_type = RCBO_Type
        Me._currentLimiting = CurrentLimiting

        If device IsNot Nothing Then
            If device.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.MCCB Then
                ' Parallel values are kept only for circuit breakers; otherwise they stay 1 so
                ' nothing is scaled. The Double argument is converted to Integer with VB rounding,
                ' so 2.5 becomes 2.
                Me._parallelProtection = parallelProtection
                Me._parallelProtectionDerating = parallelProtectionDerating
            End If
        End If


        If selectiontype = ElectricalOMCommon.pdselector2.EnumSelectionType.RCD Or selectiontype = ElectricalOMCommon.pdselector2.EnumSelectionType.RCBO Then
            Me.CheckBoxCurrentLimiting.Visible = False
            Me.ComboBoxPoles.Visible = False
            Me.ComboBoxRCD_TYPE.SelectedItem = polesRcdType
            ' A class not in the list falls back to the first entry, AC.
            If ComboBoxRCD_TYPE.SelectedItem Is Nothing Then
                ComboBoxRCD_TYPE.SelectedIndex = 0
            End If
            Me.Label4.Visible = True 'Class
            Me.ComboBoxRCD_TYPE.Visible = True
            ' NumericUpDown.Value throws outside Minimum..Maximum: IΔn 10 to 9000000, time 0.01 to
            ' 10, In 1 to 10000. Zero or negative arguments keep the designer values.
            If RCD_Adj_IDn > 0 Then
                Me.NumericUpDownRCDAdjIDn.Value = RCD_Adj_IDn
            End If

            If RCD_Adj_Sec > 0 Then
                Me.NumericUpDownRCDAdj_Sec.Value = RCD_Adj_Sec
            End If

            If RCD_Adj_In > 0 Then
                Me.NumericUpDownRCDAdjIn.Value = RCD_Adj_In
            End If
            Me.LabelRCBOType.Visible = False
            Me.Comboboxrcbotype.Visible = False
        Else
            Me.Comboboxrcbotype.SelectedItem = Me._rcbo_type
            Me.ComboBoxPoles.Visible = Me._DeviceIn IsNot Nothing AndAlso Not Me._DeviceIn.P5 AndAlso Not Me._DeviceIn.P3
            Me.LabelRCBOType.Visible = Me._DeviceIn IsNot Nothing AndAlso Me._DeviceIn.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO
            Me.Comboboxrcbotype.Visible = Me._DeviceIn IsNot Nothing AndAlso Me._DeviceIn.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO

            If phase = 3 Then
                ComboBoxPoles.Items(0) = "3"
                ComboBoxPoles.Items(1) = "4"
            Else
                ComboBoxPoles.Items(0) = "1"
                ComboBoxPoles.Items(1) = "2"
            End If
            ' Items are relabelled first so a stored value such as "4" can match. A value not in
            ' the list falls back to the first entry. A change of selection raises
            ' SelectedIndexChanged, so the host can get OnSelectionChanged while Init is still
            ' running.
            ComboBoxPoles.SelectedItem = polesRcdType
            If ComboBoxPoles.SelectedItem Is Nothing Then
                ComboBoxPoles.SelectedIndex = 0
            End If
        End If


        Me.SetDeviceText(True)
    End Sub

    ''' <summary>
    ''' _DeviceIn and _new_main are dereferenced without a check, so both must be set before this
    ''' runs.
    ''' </summary>
    Private Sub SetDeviceText(init As Boolean)
        Me.pdManuf.Text = Me._DeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
        Me.pdType.Text = Me._DeviceIn.DeviceFamelyParent.DeviceType.Name
        Me.pdFamely.Text = Me._DeviceIn.DeviceFamelyParent.Name
        Me.pdIn.Text = Me._DeviceIn.getEffectiveRating(Me._DeviceSettings)
        If _DeviceIn.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.MCCB AndAlso Me._parallelProtection > 1 Then
            ' Shows the count and the nominal Rating, e.g. "2x63", not the derated total that
            ' getRating returns.
            Me.pdIn.Text = Me._parallelProtection & "x" & Me._DeviceIn.Rating
        End If

        If (Me._DeviceIn.HasSettings AndAlso Me._SelectionType = ElectricalOMCommon.pdselector2.EnumSelectionType.SELECT_FROM_CATALOG_OR_SET_SETTINGS) Then
            Me.TextBoxIr.Text = Me._DeviceIn.getIr(Me._DeviceSettings, False, False)
            Me.LabelIr.Visible = True
            Me.TextBoxIr.Visible = True
        Else
            Me.LabelIr.Visible = False
            Me.TextBoxIr.Visible = False
        End If

        ' On Init the saved value is restored; after a new device is picked it defaults to
        ' checked. When hidden it is unchecked so the host reads False.
        If _new_main.ToolStripMenuItemCalcsUseCurrentLimiting.Checked AndAlso Me._DeviceIn.HasCurrentLimitingCurve AndAlso Me._SelectionType = ElectricalOMCommon.pdselector2.EnumSelectionType.SELECT_FROM_CATALOG_OR_SET_SETTINGS Then
            Me.CheckBoxCurrentLimiting.Visible = True
            If init Then
                Me.CheckBoxCurrentLimiting.Checked = Me._currentLimiting
            Else
                Me.CheckBoxCurrentLimiting.Checked = True

            End If
        Else
            Me.CheckBoxCurrentLimiting.Visible = False
            Me.CheckBoxCurrentLimiting.Checked = False
        End If

        ' Panel12 covers the pdIn position, so only one of the two is shown.
        If Me._DeviceIn.RCD_Adjustable Then
            Me.Panel12.Visible = True
            Me.pdIn.Visible = False
        Else
            Me.Panel12.Visible = False
            Me.pdIn.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' The dialog is one shared instance, so dc and hv are written on every path to clear what a
    ''' previous caller left in them. Cancelling changes no field and raises no event.
    ''' </summary>
    Private Sub pdBtnChange_Click(sender As Object, e As EventArgs) Handles pdBtnChange.Click
        If _hv Then
            InitVariables.ProdectiveDeviceSelector.dc = False
            InitVariables.ProdectiveDeviceSelector.hv = True
        ElseIf _IsDC Then
            InitVariables.ProdectiveDeviceSelector.hv = False
            InitVariables.ProdectiveDeviceSelector.dc = True
            InitVariables.ProdectiveDeviceSelector.dc_ikm = _dc
            InitVariables.ProdectiveDeviceSelector.CheckDef(Me._new_main.ProjectData, Nothing, Nothing)
        Else
            InitVariables.ProdectiveDeviceSelector.dc = False
            InitVariables.ProdectiveDeviceSelector.hv = False
            InitVariables.ProdectiveDeviceSelector.CheckDef(Me._new_main.ProjectData, Nothing, Nothing)
        End If



        InitVariables.ProdectiveDeviceSelector.DeviceIn = Me._DeviceIn
        InitVariables.ProdectiveDeviceSelector.setSettings(Me._DeviceSettings)
        InitVariables.ProdectiveDeviceSelector.SelectionType = Me._SelectionType
        InitVariables.ProdectiveDeviceSelector.Phase = Me._phase
        InitVariables.ProdectiveDeviceSelector.Voltage = Me._voltage
        InitVariables.ProdectiveDeviceSelector.IcuLimit = _IcuLimit
        InitVariables.ProdectiveDeviceSelector.Ib = _Ib
        InitVariables.ProdectiveDeviceSelector.NumericUpDownParallelDerating.Value = Me._parallelProtectionDerating
        InitVariables.ProdectiveDeviceSelector.NumericUpDownParallelProtection.Value = Me._parallelProtection
        Me.ComboBoxPoles.Visible = Not Me._DeviceIn.P5 AndAlso Not Me._DeviceIn.P3
        If InitVariables.ProdectiveDeviceSelector.ShowDialog(Me) = DialogResult.OK Then
            Me._DeviceIn = InitVariables.ProdectiveDeviceSelector.DeviceIn
            If Me._IsDC Then
                Me._DC_IKm_selected = InitVariables.ProdectiveDeviceSelector.dc_ikm
            End If
            If Me._SelectionType = ElectricalOMCommon.pdselector2.EnumSelectionType.SELECT_FROM_CATALOG_OR_SET_SETTINGS Then
                ' Settings are read back only in this mode; otherwise the previous list is kept.
                Me._DeviceSettings = InitVariables.ProdectiveDeviceSelector.getSettings()
            End If

            If Me._DeviceIn.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.MCCB Then
                Me._parallelProtectionDerating = InitVariables.ProdectiveDeviceSelector.NumericUpDownParallelDerating.Value
                Me._parallelProtection = InitVariables.ProdectiveDeviceSelector.NumericUpDownParallelProtection.Value

            Else
                ' Reset to 1 so getRating and SetDeviceText do not scale a device that is not a
                ' breaker.
                Me._parallelProtection = 1
                Me._parallelProtectionDerating = 1

            End If

            Me.Comboboxrcbotype.Visible = Me._DeviceIn.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO
            Me.LabelRCBOType.Visible = Me._DeviceIn.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO

            ' SetDeviceText can flip CheckBoxCurrentLimiting and so raise OnSelectionChanged
            ' itself; the host may then get two notifications for one change, the last one after
            ' all fields are updated.
            Me.SetDeviceText(False)
            RaiseEvent OnSelectionChanged(Me, New EventArgs)

        End If

    End Sub

    Private Sub ComboBoxPoles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPoles.SelectedIndexChanged
        RaiseEvent OnSelectionChanged(Me, New EventArgs)

    End Sub

    Private Sub CheckBoxCurrentLimiting_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCurrentLimiting.CheckedChanged
        RaiseEvent OnSelectionChanged(Me, New EventArgs)
    End Sub


End Class
