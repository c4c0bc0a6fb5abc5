' Holds the steps that follow a PD import: resetting the shared import state, copying transformer
' values from a PDEntity's XML onto a supply, choosing protective devices and their current
' settings for mapped elements, and re-running the circuit editors' calculations over a tree
' branch. FixEomDevice reads the element lists held in PDEntity.mapping_famelies and empties the
' ones it handles. ClearPDData sets those shared collections to Nothing, so it must run after any
' device fixing that still needs them. ApplyCalcs drives the board or final circuit editor forms
' as a user would: load, auto-size, optionally estimate length, then press apply, recursing down
' board nodes.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports MiviTro.Geometry

Partial Module PDimportFunctions

    ''' <summary>
    ''' Drops the shared import collections by setting them to Nothing rather than emptying them, so
    ''' any later reader must handle Nothing or have them rebuilt first.
    ''' </summary>
    Public Sub ClearPDData()
        EOMElements = Nothing
        SOURCEs = Nothing
        LC_Lamp = Nothing
        UserDefDiversDbs = Nothing
        PDEntity.mapping_famelies = Nothing
        PDEntity.DicCableIDArray = Nothing
        PDEntity.DicCableIDCode = Nothing
        PDEntity.DicPDtoEOMPDId = Nothing
    End Sub

    ''' <summary>
    ''' Copies fault level and primary voltage from the entity's XML onto the supply, but only for
    ''' the elements that exist; each string value is converted by implicit assignment.
    ''' </summary>
    Public Sub SetTxFromPDE(S As supply, pdEs As PDEntity)
        ' Each read has its own Try, so a value that fails to convert leaves that supply property
        ' unchanged without skipping the other one.
        Try
            If (pdEs.x.Element("TxPrimaryFaultLevel") IsNot Nothing) Then
                S.PrimaryMVA = pdEs.x.Element("TxPrimaryFaultLevel").Value
            End If
        Catch ex As Exception
        End Try
        Try
            If (pdEs.x.Element("_primaryV3") IsNot Nothing) Then
                S.PrimaryVoltage = pdEs.x.Element("_primaryV3").Value
            End If
        Catch ex As Exception
        End Try
        ' Set regardless of whether either XML value was present.
        S.OverloadByMainIncomer = True
    End Sub

    Public Sub FixEomDevice(pdm As PDEOMCPDMaping)
        Dim rem_Keys As New List(Of String)
        For Each k In PDEntity.mapping_famelies.Keys
            If pdm.mappings.ContainsKey(k) Then
                ' The mapping string is split on underscores, and its first three parts feed the
                ' device lookup, so it needs at least three parts.
                Dim t1() = pdm.mappings(k).Split("_")
                For Each a In PDEntity.mapping_famelies(k)
                    ' Each entry is read by position as element, incomer flag, multiplier C,
                    ' device subtype and a no-device flag.
                    Dim Eel As element = a(0)
                    Dim isIncomer As Boolean = a(1)
                    Dim C As Double = a(2)
                    Dim EomDevicesubType As String = a(3)
                    Dim NoDeviceFound As Boolean = a(4)

                    ' Nothing means no device matched; the element is then left unchanged, though
                    ' its key is still queued for clearing.
                    Dim btDeviceSCID = InitVariables.ProdectiveDeviceSelector.getDeviceId(t1(0), t1(1), t1(2), EomDevicesubType)
                    If btDeviceSCID IsNot Nothing Then
                        ' Incomer entries must be boards (db), since the cast throws otherwise;
                        ' they keep separate incomer ID, settings and Ir fields.
                        If (isIncomer) Then
                            DirectCast(Eel, db)._PDSCIncomerId = btDeviceSCID
                        Else
                            Eel._PDSCId = btDeviceSCID
                        End If
                        Dim SetSettings As Boolean = False
                        ' A C above zero asks for a setting of at least C times the device rating.
                        If (C > 0) Then
                            Dim dvin As DeviceIn
                            If (isIncomer) Then
                                dvin = DirectCast(Eel, db).DeviceInIncomerSC
                            Else
                                dvin = Eel.DeviceInSC
                            End If
                            If dvin IsNot Nothing AndAlso dvin.HasSettings AndAlso dvin.Settings IsNot Nothing Then
                                ' Works on a copy of the device's settings, which replaces the
                                ' element's settings only once a matching value is found.
                                Dim Settings = ElectricalOMCommon.DeviceIn.CopySettings(dvin, dvin.Settings, True)
                                For Each SC In Settings
                                    For Each S In SC.Settings
                                        If (S.SettingType = ElectricalOMCommon.DeviceIn.DeviceSetting.SettingTypes.LC) Then
                                            For Each dsval In S.SettingValues
                                                ' Both sides are rounded amps. With Rating 100 and C
                                                ' 0.75, mulval is 75, so among values 0.5, 0.63 and
                                                ' 0.8 the first to reach it is 0.8 (80 A), which is
                                                ' the lowest value covering C if the values ascend.
                                                Dim mulval As Double = Math.Round(C * dvin.Rating)
                                                Dim csetval As Double = Math.Round(dsval * dvin.Rating)
                                                If csetval >= mulval Then
                                                    ' IndexOf returns the first equal value, which is
                                                    ' this one unless the list repeats it.
                                                    S.SelectedSettingIndex = S.SettingValues.IndexOf(dsval)
                                                    If isIncomer Then
                                                        DirectCast(Eel, db)._DeviceSettingsIncomer = Settings
                                                        ' Ir is recomputed from the new settings so that it
                                                        ' matches the selection.
                                                        DirectCast(Eel, db).IncomerInn = DirectCast(Eel, db).DeviceInIncomerSC.getIr(DirectCast(Eel, db)._DeviceSettingsIncomer)
                                                    Else
                                                        Eel._DeviceSettings = Settings
                                                        Eel.Inn = Eel.DeviceInSC.getIr(Eel._DeviceSettings)
                                                    End If

                                                    SetSettings = True
                                                    ' Only the first LC setting that finds a value is
                                                    ' changed; the SetSettings checks below carry this
                                                    ' exit through the outer loops.
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        If SetSettings Then
                                            Exit For
                                        End If
                                    Next
                                    If SetSettings Then
                                        Exit For
                                    End If
                                Next


                            End If
                        End If

                        ' When no setting was selected above, every Amp setting in the element's
                        ' current settings is set to its last value.
                        Dim settings_container As List(Of ElectricalOMCommon.DeviceIn.DeviceSettingContainer) =
                            If(isIncomer, DirectCast(Eel, db).DeviceSettingsIncomer, Eel.DeviceSettings)
                        If Not SetSettings AndAlso settings_container IsNot Nothing Then
                            For Each SC In settings_container
                                For Each S In SC.Settings
                                    If (S.SettingType = ElectricalOMCommon.DeviceIn.DeviceSetting.SettingTypes.LC) Then
                                        S.SelectedSettingIndex = S.SettingValues.Count - 1
                                    End If
                                Next
                            Next
                        End If
                    End If

                    ' Added once per entry, so a key can appear several times and is simply
                    ' cleared again.
                    rem_Keys.Add(k)
                Next
            End If
        Next
        ' The lists are cleared only after the loops, because clearing one while it is enumerated
        ' above would throw.
        For Each k In rem_Keys
            PDEntity.mapping_famelies(k).Clear()
        Next
    End Sub

    Public Sub ApplyCalcs(el As element, _main As main, Optional estimate_length As Boolean = False, Optional apply_downstreams As Boolean = True, Optional rvt_sync As Boolean = False)
        ' The wait form is shown only if it is not already up, so recursive calls reuse it; this
        ' method never closes it.
        If Not _MainForm.SplashScreenManager1.IsSplashFormVisible Then
            _MainForm.SplashScreenManager1.ShowWaitForm()
        End If
        ' Final circuits under a board show the board description on the first line of the wait
        ' text.
        If Not TypeOf el Is db AndAlso TypeOf CType(el, TreeNode).Parent Is db Then
            SetWaitFormText("Applying: " & DirectCast(CType(el, TreeNode).Parent, db).Description & vbCrLf & el.Description)
        Else
            SetWaitFormText("Applying: " & el.Description)
        End If

        If TypeOf el Is db Then
            ' Nodes without a Tag skip the editor, but a board's children are still visited.
            If (CType(el, TreeNode).Tag IsNot Nothing) Then
                Dim db = CType(el, db)
                If Not db.loads Is Nothing Then
                    ' Loads are initialised only when the collection exists but has no load_br
                    ' entry.
                    If db.loads("load_br") Is Nothing Then
                        db.InitLoads()
                    End If
                End If
                ' FromCableChange stays true while the editor runs and is reset after apply.
                _main.DBCircuitEditor1.FromCableChange = True
                _main.DBCircuitEditor1.this = el
                Dim is70 As Boolean = False
                ' The run-to-70 flag is cleared before the editor loads the element, so loading,
                ' auto-sizing and length estimation all run without it; it is restored through the
                ' checkbox just before apply.
                If rvt_sync Then
                    If el._IsRunTo70 Then
                        el._IsRunTo70 = False
                        is70 = True
                    End If
                End If
                _main.DBCircuitEditor1.Dialog1_Load()
                PDImportAutoSize.PDAutoSizeBoard(el, _main.DBCircuitEditor1)
                ' A description that is empty or only spaces is replaced in the editor by the
                ' cable ID, if one exists.
                If el.Description.Replace(" ", "").Length = 0 Then
                    If el._CableID IsNot Nothing AndAlso el._CableID.Length > 0 Then
                        _main.DBCircuitEditor1.TextBox1.Text = el._CableID
                    End If
                End If
                If (estimate_length) Then
                    ' Length is estimated only from the first test record, and only when its
                    ' ALL_R1R2 is numeric; R_ff goes in as 0.
                    If el.MobileEOM_Test IsNot Nothing AndAlso el.MobileEOM_Test.Count > 0 AndAlso el.MobileEOM_Test(0).ALL_R1R2 IsNot Nothing _
                        AndAlso el.MobileEOM_Test(0).ALL_R1R2.Length > 0 AndAlso IsNumeric(el.MobileEOM_Test(0).ALL_R1R2) Then
                        Dim R_ff As Double = 0
                        _main.DBCircuitEditor1.EstimateLengthFromTestR1R2(el.MobileEOM_Test(0).ALL_R1R2, R_ff, True)
                    End If

                End If
                If rvt_sync Then
                    If is70 Then
                        _main.DBCircuitEditor1.CheckBoxIsRun70.Checked = True
                    End If
                End If
                ' Pressing apply last commits the editor's values; apply_downstreams is passed
                ' through to it.
                _main.DBCircuitEditor1._Button1_Click(Nothing, Nothing, False, apply_downstreams)
                _main.DBCircuitEditor1.FromCableChange = False
            End If
            If apply_downstreams Then
                ' Spare nodes are skipped. rvt_sync is not passed on, so child nodes run with it
                ' False and keep their run-to-70 flag.
                For Each d As element In CType(el, TreeNode).Nodes
                    If TypeOf d Is spare Then
                        Continue For
                    End If
                    ApplyCalcs(d, _main, estimate_length, apply_downstreams)
                Next
            End If
        Else
            ' Non-board elements go through the final-circuit editor in the same order of steps,
            ' with no recursion into child nodes.
            If (CType(el, TreeNode).Tag IsNot Nothing) Then
                _main.FinalCircuitEditorForGrid.FromCableChange = True
                _main.FinalCircuitEditorForGrid.this = el
                Dim is70 As Boolean = False
                If rvt_sync Then
                    If el._IsRunTo70 Then
                        el._IsRunTo70 = False
                        is70 = True
                    End If
                End If
                _main.FinalCircuitEditorForGrid.Dialog1_Load()
                PDImportAutoSize.PDAutoSizeFinalCircuit(el, _main.FinalCircuitEditorForGrid)
                If el.Description.Replace(" ", "").Length = 0 Then
                    If el._CableID IsNot Nothing AndAlso el._CableID.Length > 0 Then
                        _main.FinalCircuitEditorForGrid.TextBox1.Text = el._CableID
                    End If
                End If
                If (estimate_length) Then
                    If el.MobileEOM_Test IsNot Nothing AndAlso el.MobileEOM_Test.Count > 0 AndAlso el.MobileEOM_Test(0).ALL_R1R2 IsNot Nothing _
    AndAlso el.MobileEOM_Test(0).ALL_R1R2.Length > 0 AndAlso IsNumeric(el.MobileEOM_Test(0).ALL_R1R2) Then
                        Dim R_ff As Double = 0
                        _main.FinalCircuitEditorForGrid.EstimateLengthFromTestR1R2(el.MobileEOM_Test(0).ALL_R1R2, R_ff, True)
                    End If
                End If
                If rvt_sync Then
                    If is70 Then
                        _main.FinalCircuitEditorForGrid.CheckBoxIsRun70.Checked = True
                    End If
                End If
                _main.FinalCircuitEditorForGrid._Button1_Click(Nothing, Nothing, False)
                ' Motors get their starter symbol refreshed after the apply.
                If el.TypeElement.IsMotor Then
                    el.SetMotorStarterSymbol()
                End If
            End If
        End If

    End Sub

End Module
