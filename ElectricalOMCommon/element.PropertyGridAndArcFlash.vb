' Exposes cable length, length allowance, cable ID and hide-cable settings of a tree element to a
' property grid, plus core electrical properties such as kind, type, num, watt and pf, and arc
' flash refresh. The grid setters for length and allowance parse the typed text and then drive the
' late-bound circuit editor on ___main as if the user had edited the dialog. That edit sits
' between the tree's begin-undo and end-undo calls, followed by a recalculation request, a save
' flag and a schematic redraw. The plain property setters record the old value as an undo item
' before assigning, and notify Tag only when events are not suppressed.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Data

Namespace Global.ElectricalOMCommon
Partial Public Class element
    Inherits Tree.TreeNode










    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Cable")>
    <System.ComponentModel.DefaultValue("")>
    <System.ComponentModel.Description("Cable's length")>
    <System.ComponentModel.DisplayName("Length m")>
    Public Overridable Property LengthForPropertyGrid() As String
        Get
            ' SPD elements show a fixed "≤ 1m" instead of a length; when kind is "1000" or the
            ' conductor is hidden, "N/A" is shown.
            If SPD Then
                Return "≤ 1m"
            ElseIf _kind = "1000" OrElse HideConductor Then
                Return "N/A"
            Else
                Return CStr(Math.Round(length, 2)) & " m"
            End If
        End Get
        Set(ByVal value As String)
            ' Strips spaces and any "m"/"M" so text such as "12.5 m" parses as 12.5; zero,
            ' negative or unparsable input is ignored silently.
            If value.Length > 0 Then
                value = value.Replace(" ", "").Replace("m", "").Replace("M", "")
            End If
            Dim newLength As Double
            Dim mainForm As Object
            Dim prevLevel As Integer
            If Double.TryParse(value, newLength) AndAlso newLength > 0 Then
                mainForm = ___main
                ' The change is applied only for FC nodes with ___main present: the final circuit
                ' editor is loaded for this element, its length box is set and its OK handler is
                ' run, so the editor's own validation and recalculation apply.
                If Not mainForm Is Nothing AndAlso TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
                    CType(TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("LengthProb", True, prevLevel)
                    ' FromCableChange is raised only for the length of the editor call and is
                    ' cleared before the undo group is closed.
                    mainForm.FinalCircuitEditor1.FromCableChange = True
                    mainForm.FinalCircuitEditor1.this = Me
                    mainForm.FinalCircuitEditor1.Dialog1_Load()
                    mainForm.FinalCircuitEditor1.TextBox4.text = newLength
                    mainForm.FinalCircuitEditor1.Button1_Click(Nothing, Nothing)
                    mainForm.FinalCircuitEditor1.FromCableChange = False
                    ' Closing the undo group before requesting calculations keeps the
                    ' recalculation out of the recorded edit.
                    CType(TreeView, Tree.TreeView)._RaiseNeedsEndUndo(prevLevel)
                    CType(TreeView, Tree.TreeView)._RaiseNeedsUpdateCalcs()
                    mainForm.is_save()
                    mainForm.RedrawSchematic()
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Cable")>
    <System.ComponentModel.DefaultValue("")>
    <System.ComponentModel.Description("Cable's length")>
    <System.ComponentModel.DisplayName("Length feet")>
    Public Overridable Property LengthFeetForPropertyGrid() As String
        Get
            ' Mirrors the metre getter, but SPD shows "--" and the stored metre length goes
            ' through USA_Functions.m2feet before rounding to two decimals.
            If SPD Then
                Return "--"
            ElseIf _kind = "1000" OrElse HideConductor Then
                Return "N/A"
            Else
                Return CStr(Math.Round(USA_Functions.m2feet(length), 2)) & " ft"
            End If
        End Get
        Set(ByVal value As String)
            If value.Length > 0 Then
                ' Only the exact "ft" and "FT" are removed, so input with other casing of the unit
                ' fails to parse and is ignored.
                value = value.Replace(" ", "").Replace("ft", "").Replace("FT", "")
            End If
            Dim newLength As Double
            If Double.TryParse(value, newLength) AndAlso newLength > 0 Then
                ' Converts to metres rounded to four decimals and reuses the metre setter, so
                ' every condition and side effect of that setter applies, including the FC-only
                ' rule.
                LengthForPropertyGrid = CStr(Math.Round(USA_Functions.feet2m(newLength), 4))
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.TypeConverter(GetType(YesNoConverter))>
    <System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.All)>
    <System.ComponentModel.Category("Cable")>
    <System.ComponentModel.DefaultValue("")>
    <System.ComponentModel.Description("Extra cable length for worst-case conditions, used in voltage drop, minimum fault, earth fault and energy loss (never in maximum fault)")>
    <System.ComponentModel.DisplayName("Length allowance")>
    Public Property UseLengthAllowanceForPropertyGrid() As Boolean
        Get
            Return _UseLengthAllowance
        End Get
        Set(ByVal value As Boolean)
            ' Acts only on a real toggle; the current percentage is kept when positive, otherwise
            ' GlobalData.Options_DefaultLengthAllowance is used, so switching on with 0 % stored
            ' picks up the default.
            If value <> _UseLengthAllowance Then
                SetLengthAllowanceFromPropertyGrid(value, If(_LengthAllowance > 0, _LengthAllowance, GlobalData.Options_DefaultLengthAllowance))
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Cable")>
    <System.ComponentModel.DefaultValue("")>
    <System.ComponentModel.Description("The extra cable length in % of the length entered (0 - 100)")>
    <System.ComponentModel.DisplayName("Length allowance value")>
    Public Property LengthAllowancePercentForPropertyGrid() As String
        Get
            ' Shows the stored percentage whether or not the allowance is switched on.
            Return CStr(Math.Round(_LengthAllowance, 2)) & " %"
        End Get
        Set(ByVal value As String)
            If Not value Is Nothing Then
                value = value.Replace(" ", "").Replace("%", "")
                Dim percent As Double
                ' Accepts only 0 to 100 that differs from the stored value; for example "12.5 %"
                ' becomes 12.5 and is applied with the current on/off state unchanged.
                If Double.TryParse(value, percent) AndAlso percent >= 0 AndAlso percent <= 100 AndAlso percent <> _LengthAllowance Then
                    SetLengthAllowanceFromPropertyGrid(_UseLengthAllowance, percent)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Applies both the allowance switch and the percentage through the editor dialog, as the
    ''' length setter does, but handles DB nodes too by choosing DBCircuitEditor1 for them and
    ''' FinalCircuitEditor1 otherwise.
    ''' </summary>
    Private Sub SetLengthAllowanceFromPropertyGrid(ByVal use As Boolean, ByVal percent As Double)
        Dim mainForm As Object = ___main
        Dim editor As Object
        Dim prevLevel As Integer
        If Not mainForm Is Nothing Then
            editor = If(TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB, mainForm.DBCircuitEditor1, mainForm.FinalCircuitEditor1)
            CType(TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("LengthAllowanceProp", True, prevLevel)
            editor.FromCableChange = True
            editor.this = Me
            editor.Dialog1_Load()
            editor.CheckBoxLengthAllowance.Checked = use
            ' Clamps again before converting to Decimal for the numeric control, so a value such
            ' as 150 passed in from elsewhere becomes 100.
            editor.NumericUpDownLengthAllowance.Value = CDec(Math.Min(100, Math.Max(0, percent)))
            editor.Button1_Click(Nothing, Nothing)
            editor.FromCableChange = False
            CType(TreeView, Tree.TreeView)._RaiseNeedsEndUndo(prevLevel)
            CType(TreeView, Tree.TreeView)._RaiseNeedsUpdateCalcs()
            mainForm.is_save()
            mainForm.RedrawSchematic()
        End If
    End Sub

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Cable")>
    <System.ComponentModel.DefaultValue("")>
    <System.ComponentModel.Description("Set the cable ID")>
    <System.ComponentModel.DisplayName("Cable ID")>
    Public Property CableIDForPropertyGrid() As String
        Get
            Return _CableID
        End Get
        Set(ByVal value As String)
            ' Turns backslash-H sequences into slash-H, for example "C1\H2" becomes "C1/H2".
            If Not value Is Nothing AndAlso value.Length > 0 AndAlso (value.Contains("\H") Or value.Contains("\h")) Then
                value = value.Replace("\H", "/H").Replace("\h", "/h")
            End If

            Dim go As Boolean = False

            Dim myTree As Tree.TreeView = TreeView
            Dim prevLevel As Integer
            ' The undo group is opened even when ___main is missing and closed at the end, so
            ' begin and end always pair up.
            If Not myTree Is Nothing Then myTree._RaiseNeedsBeginUndo("Cable ID edit", False, prevLevel)

            Dim mainForm As Object = ___main
            If Not mainForm Is Nothing Then
                ' go records whether the ID really changed; only then are the node text refreshed
                ' and the save flag set, while the redraw always happens.
                If _CableID <> value Then go = True
                CableID = value

                If TypeOf Me Is db Then
                    ' flag_load is zeroed while the editor's text box is written and then
                    ' restored, so the editor keeps whatever flag value it had before.
                    Dim flagLoad As Integer = mainForm.DBCircuitEditor1.flag_load
                    mainForm.DBCircuitEditor1.flag_load = 0
                    mainForm.DBCircuitEditor1.TextBoxCableID.Text = _CableID
                    mainForm.DBCircuitEditor1.flag_load = flagLoad
                Else
                    Dim flagLoad As Integer = mainForm.FinalCircuitEditor1.flag_load
                    mainForm.FinalCircuitEditor1.flag_load = 0
                    mainForm.FinalCircuitEditor1.TextBoxCableID.Text = _CableID
                    mainForm.FinalCircuitEditor1.flag_load = flagLoad
                End If

                mainForm.RedrawSchematic()
                If go = True Then
                    _set_node_text(Me, False)
                    mainForm.is_save()
                End If
            End If

            If Not myTree Is Nothing Then myTree._RaiseNeedsEndUndo(prevLevel)
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.TypeConverter(GetType(YesNoConverter))>
    <System.ComponentModel.Category("Cable")>
    <System.ComponentModel.DefaultValue("")>
    <System.ComponentModel.Description("Set if the Cable will be hidden in the schematic")>
    <System.ComponentModel.DisplayName("Hide cable")>
    Public Property HideCableDescriptionProperty() As Boolean
        Get
            Return _HC
        End Get
        Set(ByVal value As Boolean)
            Dim go As Boolean = False

            Dim myTree As Tree.TreeView = TreeView
            Dim prevLevel As Integer
            If Not myTree Is Nothing Then myTree._RaiseNeedsBeginUndo("Hide Cable", False, prevLevel)

            Dim mainForm As Object = ___main
            If Not mainForm Is Nothing Then
                ' Same pattern as the cable ID setter: undo bracket, redraw every time, node text
                ' and save only on a real change.
                If _HC <> value Then go = True
                HideCableDescription = value

                mainForm.RedrawSchematic()
                If go = True Then
                    _set_node_text(Me, False)
                    mainForm.is_save()
                End If
            End If

            If Not myTree Is Nothing Then myTree._RaiseNeedsEndUndo(prevLevel)
        End Set
    End Property

    Public Overridable Property kind() As String
        Get
            Return _kind
        End Get
        Set(ByVal value As String)
            ' The ring-circuit state, old kind, phase and three-phase setting are captured before
            ' _kind changes, because TypeElement and the phase are read again afterwards and may
            ' differ once kind is new.
            Dim newRing As Boolean = False
            If Not TypeElement Is Nothing AndAlso TypeElement.RingCircuit Then newRing = True

            Dim recOldKind As String = _kind
            Dim recPhase As Phase = _find_phase(Me)
            Dim recThreePhaseSetting As FinalCircuits.FinalCircuitType.EnumThreePhaseSettings = If(TypeElement Is Nothing, FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN, TypeElement.ThreePhaseSetting)

            _kind = value
            ' _kind is assigned before this check, but an equal value leaves it unchanged, so
            ' exiting here records no undo and triggers no handlers.
            If recOldKind = _kind Then Exit Property

            _add_property_undo_action("kind", recOldKind)

            If Not Tag Is Nothing And Not _no_events() Then
                ' The handler receives the phase found before the change.
                Tag.ChangeOfKindHandler(recPhase)

                Dim ringChange As Boolean = False
                If Not TypeElement Is Nothing AndAlso TypeElement.RingCircuit Then ringChange = True
                ' True only when the ring-circuit status flipped between the old and new kind.
                If ringChange = Not newRing Then
                    If _UseCableMakeUp Then
                        ' With DisableCableSymbolizationRaise set, the symbolization is deferred
                        ' by raising RaiseCableSymbolizatioRequired instead of running it now.
                        If DisableCableSymbolizationRaise Then
                            RaiseCableSymbolizatioRequired = True
                        Else
                            Tag.CableSymbolization()
                        End If
                    End If
                End If

                UpdateReceiverBlockByNode(False)

                If Not Tag.Group Is Nothing Then
                    ' And binds tighter than Or, so this reads as: type 3 with the DP setting
                    ' switched on or off by the new kind, or a phase that differs from the one
                    ' recorded before the change; for example TPN to DP on a three-phase element
                    ' resets and regrows the group from this element's index.
                    If (type = 3 AndAlso (TypeElement.ThreePhaseSetting = FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP And Not recThreePhaseSetting = FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP Or
                        Not TypeElement.ThreePhaseSetting = FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP And recThreePhaseSetting = FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP)) Or
                        Not recPhase = _find_phase(Me) Then
                        Tag.Group._check_reset(Tag.Group._index_of(Tag))
                        Tag.Group.Regrow()
                    End If
                End If
            End If

        End Set
    End Property

#Region "arcflash"
    Public Property ArcCalc() As ArcCalc
        Get
            Return _ArcCalc
        End Get
        Set(ByVal value As ArcCalc)
            ' The previous calculation object is stored in the undo item before it is replaced,
            ' whether or not the new value differs.
            _add_property_undo_action("ArcCalc", _ArcCalc)
            _ArcCalc = value
        End Set
    End Property
    Public Property ArcCalcLoadEnd() As ArcCalc
        Get
            Return _ArcCalcLoadEnd
        End Get
        Set(ByVal value As ArcCalc)
            _add_property_undo_action("ArcCalcLoadEnd", _ArcCalcLoadEnd)
            _ArcCalcLoadEnd = value
        End Set
    End Property


    ''' <summary>
    ''' Recomputes each of the two arc flash calculations that is present, the main one and the
    ''' load-end one, against the given short-circuit scenarios, and skips any that is Nothing.
    ''' </summary>
    Public Overridable Sub RefreshArcFlashCalcs(scenarios As Dictionary(Of String, ShortCircuitScenario))
        Dim myArcCalc As ArcCalc = Me.ArcCalc
        If Not myArcCalc Is Nothing Then

            myArcCalc.element = Me 'must be set because this object is a Duplicated MainObject!
            myArcCalc.InitElement(scenarios)

            ' Incident energy is computed before cal, which takes it as input; the text, colour
            ' and PPE values cal writes into the locals are not used here, so only the state left
            ' on the ArcCalc object matters.
            Dim incidentEnergy As Double = myArcCalc.Incident_Energy(Nothing)
            myArcCalc.Flash_Protection_Boundary(0, 0)
            Dim arc_flash_temp As String = ""

            Dim ppe_temp As Boolean
            Dim col_temp As System.Drawing.Color

            myArcCalc.cal(arc_flash_temp, col_temp, incidentEnergy, ppe_temp)

        End If
        ' Same sequence as above for the load-end calculation.
        Dim myArcCalcLoadEnd As ArcCalc = Me.ArcCalcLoadEnd
        If Not myArcCalcLoadEnd Is Nothing Then

            myArcCalcLoadEnd.element = Me 'must be set because this object is a Duplicated MainObject!
            myArcCalcLoadEnd.InitElement(scenarios)

            Dim incidentEnergy As Double = myArcCalcLoadEnd.Incident_Energy(Nothing)
            myArcCalcLoadEnd.Flash_Protection_Boundary(0, 0)
            Dim arc_flash_temp As String = ""

            Dim ppe_temp As Boolean
            Dim col_temp As System.Drawing.Color

            myArcCalcLoadEnd.cal(arc_flash_temp, col_temp, incidentEnergy, ppe_temp)

        End If
    End Sub

#End Region

    Property DateModifiedMobileEOM() As String
        Get
            Return _DateModifiedMobileEOM
        End Get
        Set(ByVal Value As String)
            ' Assigned directly with no undo record.
            _DateModifiedMobileEOM = Value
            'No Change in tree, no memory changed
        End Set
    End Property

    Property DateCreatedMobileEOM() As String
        Get
            Return _DateCreatedMobileEOM
        End Get
        Set(ByVal Value As String)
            _DateCreatedMobileEOM = Value
            'No Change in tree, no memory changed
        End Set
    End Property

    ''' <summary>
    ''' Inverter loads use PVString.Uoc_MAX times num, for example 50 × 10 = 500; other elements use
    ''' three-phase volts for type 3 and phase volts otherwise.
    ''' </summary>
    Public Overridable Function getVoltsForPDSelection() As Double
        If InverterLoad Then
            Return PVString.Uoc_MAX * num
        ElseIf type = 3 Then
            Return VoltsThreePhase
        Else
            Return VoltsPhase
        End If
    End Function

    Public Property type() As Integer
        Get
            Return _type
        End Get
        Set(ByVal Value As Integer)
            If _type = Value Then
                Exit Property
            End If

            ' The old type goes to undo and the phase is found before _type changes, so
            ' ChangeOfPhaseHandler is given the phase the element had before.
            _add_undo_item(New Tree.ProperyUndoAction(Me, "type", _type))
            Dim recPhase As Phase = _find_phase(Me)
            _type = Value

            If Not Tag Is Nothing And Not _no_events() Then
                Tag.ChangeOfPhaseHandler(recPhase)
            End If
        End Set
    End Property
    Public Property _color() As System.Drawing.Color
        Get
            Return __color
        End Get
        Set(ByVal Value As System.Drawing.Color)
            If Value <> __color Then
                ' The getter is read before assignment, so the undo item holds the old colour.
                _add_property_undo_action("_color", _color)
                __color = Value
            End If
        End Set
    End Property



    Public Property num() As Integer
        Get
            Return _num
        End Get
        Set(ByVal Value As Integer)
            If _num = Value Then
                Exit Property
            End If
            _add_undo_item(New Tree.ProperyUndoAction(Me, "num", _num))
            _num = Value
            ' Refreshes Tag's general description only when the node is attached to a tree and
            ' events are not suppressed.
            If Not Tag Is Nothing AndAlso Not TreeView Is Nothing And Not _no_events() Then
                Tag.GeneralDescription()
            End If
        End Set
    End Property


    Public Property rcbo_type() As String
        Get
            Return _rcbo_type
        End Get
        Set(ByVal Value As String)
            ' Ignored unless the value changes, a CPD is used and the device in short circuit is
            ' of the RCBO family; in those cases nothing is recorded for undo.
            If _rcbo_type = Value OrElse Not _useCPD OrElse DeviceInSC.DeviceFamelyType <> DeviceType.EnumDeviceInType.RCBO Then
                Exit Property
            End If

            _add_undo_item(New Tree.ProperyUndoAction(Me, "rcbo_type", _rcbo_type))
            _rcbo_type = Value

            If Not Tag Is Nothing AndAlso Not TreeView Is Nothing And Not _no_events() Then
                ' With StopRaiseCPD set, RaiseCPDRequired marks the CPD update as pending instead
                ' of running RaiseCPD now.
                If StopRaiseCPD Then
                    RaiseCPDRequired = True
                Else
                    RaiseCPD()
                End If
            End If
        End Set
    End Property


    Public Property rcd_classification_type() As String
        Get
            Return _rcd_classification_type
        End Get
        Set(ByVal Value As String)
            If _rcd_classification_type = Value Then
                Exit Property
            End If

            _add_undo_item(New Tree.ProperyUndoAction(Me, "rcd_classification_type", _rcd_classification_type))
            _rcd_classification_type = Value

            If Not Tag Is Nothing AndAlso Not TreeView Is Nothing And Not _no_events() Then
                RaiseRCD()
            End If
        End Set
    End Property

#Region "Undo redo voids"
    ''' <summary>
    ''' The getter always returns True; any assignment, True or False, pushes an undo item and
    ''' clears TimeAmperesCurve.
    ''' </summary>
    Public Property ResetTimeAmperesCurveForUndoRedo As Boolean
        Get
            Return True
        End Get
        Set(value As Boolean)
            _add_undo_item(New Tree.ProperyUndoAction(Me, "ResetTimeAmperesCurveForUndoRedo", True))
            TimeAmperesCurve = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as above, clearing TimeAmperesCurveEarth.
    ''' </summary>
    Public Property ResetTimeAmperesCurveEarthFaultForUndoRedo As Boolean
        Get
            Return True
        End Get
        Set(value As Boolean)
            _add_undo_item(New Tree.ProperyUndoAction(Me, "ResetTimeAmperesCurveEarthFaultForUndoRedo", True))
            TimeAmperesCurveEarth = Nothing
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Sets Ib from the parent's voltage; with no parent Ib keeps its old value, and a parent that
    ''' is neither supply nor DB leaves volts at 0 before getAmps is called.
    ''' </summary>
    Public Sub UpdateIbLocal()
        If Parent Is Nothing Then Exit Sub

        Dim volts As Double
        If Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
            volts = CType(Parent, supply).VoltsPhase
            If type = 3 Then
                ' For type 3 under a supply, the phase voltage is replaced by the supply's
                ' three-phase value from get3phVFrom1phV.
                volts = CType(Parent, supply).get3phVFrom1phV()
            End If
        ElseIf Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
            volts = CType(Parent, db).VoltsPhase
            If type = 3 OrElse IsPhPh() Then
                volts = CType(Parent, db).VoltsThreePhase
            End If
            ' A transformer DB overrides the voltages chosen above with its effective phase
            ' voltage.
            If CType(Parent, db).IsTransformer Then
                volts = CType(Parent, db).TxVoltsPhaseEffective()

                If type = 3 OrElse IsPhPh() Then
                    If Not CType(Parent, db)._TransformerDC Then

                        ' With no positive effective connection, the phase voltage is mapped to a
                        ' line voltage through a fixed table, otherwise rounded volts × √3; for
                        ' example 127 gives 219.97, rounded to 220.
                        If CType(Parent, db)._TransformerConnectionEffective() <= 0 Then
                            Dim Nn As Double = 400
                            If volts = 230 Then
                                Nn = 400
                            ElseIf volts = 240 Then
                                Nn = 415
                            ElseIf volts = 250 Then
                                Nn = 433
                            ElseIf volts = 220 Then
                                Nn = 380
                            ElseIf volts = 400 Then
                                Nn = 690
                            ElseIf volts = 120 Then
                                Nn = 208
                            ElseIf volts = 277 Then
                                Nn = 480
                            Else
                                Nn = myRound(volts * Math.Sqrt(3), 0)
                            End If
                            volts = Nn
                        ElseIf type = 3 Then
                            volts = 2 * volts
                        End If
                    End If
                End If
            End If
        End If

        Ib = getAmps(type, volts)
        ' For BESS elements Ib is at least the BESS rating in amps, rounded to three decimals.
        If IsBESS Then
            Ib = Math.Max(Ib, myRound(Me.BESSRatingAmps(), 3))
        End If
    End Sub


    Public Property watt() As Double
        Get
            Return _watt
        End Get
        Set(ByVal Value As Double)
            If _watt = Value Then
                Exit Property
            End If
            _add_undo_item(New Tree.ProperyUndoAction(Me, "watt", _watt))
            _watt = Value

            ' Ib and the description are recalculated only when one of the watt, Ib, kVA, LEV or
            ' DIb display flags is on; otherwise only the value and its undo item change.
            If _ShowWatts OrElse _ShowIb OrElse _ShowKVA OrElse _ShowLEV OrElse _ShowDIb Then
                If Not Tag Is Nothing AndAlso Not TreeView Is Nothing AndAlso Not _no_events() Then
                    UpdateIbLocal()
                    Tag.GeneralDescription()
                End If
            End If
        End Set
    End Property
    Public Property pf() As Double
        Get
            Return _pf
        End Get
        Set(ByVal Value As Double)
            If _pf = Value Then
                Exit Property
            End If
            _add_undo_item(New Tree.ProperyUndoAction(Me, "pf", _pf))
            _pf = Value

            ' The description is refreshed only when the power factor is shown.
            If _ShowPf Then
                If Not Tag Is Nothing AndAlso Not TreeView Is Nothing AndAlso Not _no_events() Then
                    Tag.GeneralDescription()
                End If
            End If
        End Set
    End Property
    Public Property DevicesAvailable() As Boolean
        Get
            Return _devices_available
        End Get
        Set(ByVal Value As Boolean)
            ' Assigned directly with no undo record and no notification.
            _devices_available = Value
        End Set
    End Property
End Class

End Namespace
