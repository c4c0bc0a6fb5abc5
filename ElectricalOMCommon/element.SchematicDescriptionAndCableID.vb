' Builds the text shown beside an element on the schematic and holds the label, prefix and
' cable-identification properties that feed it. getDescriptionForSchematic starts from the base
' description and notes, then appends a quantity, a page reference, equipment lines for DB
' switchboards, and calculation results when ApplyCalcsFlag is set. Most setters follow one
' pattern: compare with the stored value, push an undo item holding the old value, store the new
' one, then ask Tag to refresh the general description or the cable symbolization. That refresh is
' skipped when events are suppressed, and cable refreshes are deferred through
' RaiseCableSymbolizatioRequired while DisableCableSymbolizationRaise is set.
Imports Microsoft.VisualBasic.ApplicationServices
Imports MR.DwgReader30
Imports System.Text.RegularExpressions
Imports MR.DwgReader33.Objects

Partial Public Class element
    Inherits ElectricalOMCommon.Tree.TreeNode
    Implements Runtime.Serialization.ISerializable


    ''' <summary>
    ''' ForPlaceHolder allows a page reference to be appended, and forceShowPage lets a DB add it
    ''' even when its tag layer matches its group layer. Each branch either returns early with a
    ''' finished label or falls through to the shared calculation block near the end.
    ''' </summary>
    Public Function getDescriptionForSchematic(Optional ForPlaceHolder As Boolean = False, Optional ByVal forceShowPage As Boolean = False) As String

        Dim _pre_description As String = ""
        ' Notes go on their own line after the description, so a note "Spare" yields a newline
        ' followed by "Spare" as the suffix.
        If _NotesForSchematic IsNot Nothing AndAlso _NotesForSchematic.Length > 0 Then
            _pre_description = vbCrLf & _NotesForSchematic
        End If

        Dim _rv As String
        ' Starts False and is set only in the DB branch, so any later test on it implies the node
        ' is a DB.
        Dim _allow_pages As Boolean

        If Me.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
            _rv = DescriptionWithPrefixNewLineOrNot(_pre_description)
            _allow_pages = True
            ' A DB takes the equipment and full calculation lines only when
            ' getDescriptionForSchematic_DB_Pages is off. When it is on, the equipment lines are
            ' still added below, but the calculation block uses the shorter report form.
            If getDescriptionForSchematic_DB_Pages Then

                _allow_pages = False
            End If

            If CType(Me, db).BusBarTrunkingSection Then
                Dim blah = CType(Me, db).HideConductor
            End If
            If ForPlaceHolder Then
                If ShowPages Then
                    ' Busbar trunking sections and DBs without a parent, tag or tag group get no
                    ' page reference.
                    If _allow_pages AndAlso Not CType(Me, db).BusBarTrunkingSection AndAlso Parent IsNot Nothing AndAlso Tag IsNot Nothing AndAlso Tag.Group IsNot Nothing Then
                        ' Is compares object references, so the reference is added only when the
                        ' tag sits on a different layer object from its group.
                        If forceShowPage OrElse Tag.Layer IsNot Tag.Group.Layer Then
                            _rv = _rv & Tag.getPageRef
                        End If

                    End If
                End If
            End If
        ElseIf _num > 1 AndAlso _kind <> "1000" AndAlso _kind <> "999" Then
            ' With _num = 3 the suffix is " (x3)" followed by any notes, unless
            ' HideQuantityInSchematicLabels blanks the count.
            _rv = DescriptionWithPrefixNewLineOrNot((If(HideQuantityInSchematicLabels, "", " (x" & _num & ")")) & _pre_description)
            If ForPlaceHolder Then
                If Me.ShowPages Then
                    ' Only floating nodes directly under a DB get a page reference here.
                    If Me.Floating AndAlso Parent IsNot Nothing AndAlso Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso Me.Tag IsNot Nothing AndAlso Me.Tag.Group IsNot Nothing Then
                        If Me.Tag.Layer IsNot Me.Tag.Group.Layer Then
                            _rv = _rv & Me.Tag.getPageRef
                        End If
                    End If
                End If
            End If
        Else
            _rv = DescriptionWithPrefixNewLineOrNot(_pre_description)

            If ForPlaceHolder AndAlso Me.ShowPages AndAlso Me.Floating Then
                If Parent IsNot Nothing AndAlso Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso Me.Tag IsNot Nothing AndAlso Me.Tag.Group IsNot Nothing Then
                    If Me.Tag.Layer IsNot Me.Tag.Group.Layer Then
                        _rv = _rv & Me.Tag.getPageRef
                    End If
                End If

            End If
            ' An SPD label is the description joined to the SPD text by "/", or the SPD text alone
            ' when the description is empty or OverwriteLabel is set. It returns before the
            ' calculation block.
            If Me.SPD Then
                If _rv IsNot Nothing AndAlso _rv.Length > 0 AndAlso Not Me.SPDSettings.OverwriteLabel Then
                    Return _rv & "/" & Me.SPDSettings.Description(True, False, False, False)
                End If
                Return Me.SPDSettings.Description(True, False, False, False)
            End If

        End If

        ' For a DB, _allow_pages is the negation of getDescriptionForSchematic_DB_Pages, so this
        ' test is true for every DB and false otherwise. The casts to db below are reached only
        ' for DB nodes.
        If _allow_pages OrElse (Me.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso getDescriptionForSchematic_DB_Pages) Then

            If CType(Me, db).isSwitchboard AndAlso kind = "103" Then
                ' When HideOL is set, nothing is returned here and execution continues to the
                ' calculation block.
                If Not CType(Me, db).HideOL Then Return _rv & vbCrLf & "O/L:" & CType(Me, db).MotorStarterOverload & " A"
            ElseIf CType(Me, db).isSwitchboard AndAlso kind = "102" Then
                Dim _VPCC As Double
                ' _VPCC is the primary voltage shown before the "/": a supply parent's phase
                ' voltage or its three-phase value, or a DB parent's phase or three-phase voltage.
                If TypeOf Parent Is supply Then
                    _VPCC = CType(Parent, supply).VoltsPhase
                    If Me.type = 3 Then
                        _VPCC = CType(Parent, supply).get3phVFrom1phV
                    End If
                Else
                    _VPCC = CType(Parent, db).VoltsPhase
                    If Me.type = 3 OrElse Me.IsPhPh Then
                        _VPCC = CType(Parent, db).VoltsThreePhase
                    End If

                    ' A transformer parent replaces that with its effective secondary voltage,
                    ' adjusted below when this node is three-phase or phase-to-phase but the
                    ' parent is not.
                    If CType(Parent, db).IsTransformer Then
                        _VPCC = CType(Parent, db).TxVoltsPhaseEffective
                        If (Me.type = 3 OrElse Me.IsPhPh) AndAlso Not CType(Parent, db).IsPhPh Then

                            ' With no effective connection, listed voltages map to fixed values,
                            ' for example 240 gives 415. Any other value is rounded V×√3, so 100
                            ' gives 173. With a positive connection, only type 3 is changed, by
                            ' doubling, so 120 gives 240.
                            If CType(Parent, db)._TransformerConnectionEffective <= 0 Then
                                Dim _v As Double = 400
                                If _VPCC = 230 Then
                                    _v = 400
                                ElseIf _VPCC = 240 Then
                                    _v = 415
                                ElseIf _VPCC = 250 Then
                                    _v = 433
                                ElseIf _VPCC = 220 Then
                                    _v = 380
                                ElseIf _VPCC = 400 Then
                                    _v = 690
                                ElseIf _VPCC = 120 Then
                                    _v = 208
                                ElseIf _VPCC = 277 Then
                                    _v = 480
                                Else
                                    _v = myRound(_VPCC * Math.Sqrt(3), 0)
                                End If
                                _VPCC = _v
                            Else
                                If type = 3 Then
                                    _VPCC = myRound(2 * _VPCC, 0)
                                End If
                            End If

                        End If
                    End If
                End If
                Dim _extra = ""
                ' Parallel rectifiers add a count, e.g. " x2" for two units.
                If CType(Me, db).IsRectifier AndAlso CType(Me, db).RectifiersInParallel > 1 Then
                    _extra = " x" & CType(Me, db).RectifiersInParallel
                End If
                Dim _CTE = ""
                If CType(Me, db).TransformerCTE AndAlso Me.type <> 3 Then
                    ' Half the transformer phase voltage is shown as the earth point, so 110 gives
                    ' "CTE (Earth@55V)". An isolated transformer overwrites this text with
                    ' "Isolating".
                    _CTE = vbCrLf & "CTE (Earth@" & myRound(CType(Me, db).TransformerVoltsPhase / 2, 0) & "V)"
                End If
                If CType(Me, db).TransformerIsolated Then
                    _CTE = vbCrLf & "Isolating"
                End If
                ' DC-output transformers return early. Rectifier-inverters and hidden voltage show
                ' only the description; DC-to-DC shows "primary/secondary V DC"; others show "V
                ' AC/… V DC" plus the CTE and parallel-count text.
                If CType(Me, db)._TransformerDC Then
                    If CType(Me, db).IsRectifierInverter OrElse CType(Me, db).HideVoltage Then
                        Return _rv
                    End If
                    If CType(Me, db).IsRectifierDCtoDC Then
                        Return _rv & vbCrLf & _VPCC & "/" & CType(Me, db).TxVoltsPhaseEffective & "V DC"
                    End If
                    Return _rv & vbCrLf & _VPCC & "V AC" & "/" & CType(Me, db).TxVoltsPhaseEffective & "V DC" & _CTE & _extra
                End If

                Dim _vsecondary = CType(Me, db).TxVoltsPhaseEffective

                ' Three-phase secondaries use the same conversion as the primary: the fixed table
                ' when no connection is set, doubling otherwise.
                If type = 3 Then
                    If CType(Me, db)._TransformerConnectionEffective <= 0 Then
                        If _vsecondary = 230 Then
                            _vsecondary = 400
                        ElseIf _vsecondary = 240 Then
                            _vsecondary = 415
                        ElseIf _vsecondary = 250 Then
                            _vsecondary = 433
                        ElseIf _vsecondary = 220 Then
                            _vsecondary = 380
                        ElseIf _vsecondary = 400 Then
                            _vsecondary = 690
                        ElseIf _vsecondary = 120 Then
                            _vsecondary = 208
                        ElseIf _vsecondary = 277 Then
                            _vsecondary = 480
                        Else
                            _vsecondary = myRound(_vsecondary * Math.Sqrt(3), 0)
                        End If
                    Else
                        _vsecondary = myRound(2 * _vsecondary, 0)
                    End If
                End If
                Dim _Z = ""

                ' Tap text keeps the sign and magnitude, so TxTap = -2.5 gives " (Tap: -2.5%)"
                ' with _TxUseActV, or " -2.5%" without it.
                If CType(Me, db).TxTap <> 0 Then
                    Dim _a = If(CType(Me, db).TxTap > 0, "+", "-")

                    If CType(Me, db)._TxUseActV Then
                        _Z = " (Tap: " & _a & Math.Abs(CType(Me, db).TxTap) & "%)"
                    Else
                        _Z = " " & _a & Math.Abs(CType(Me, db).TxTap) & "%"
                    End If

                End If
                Dim _sec = _vsecondary.ToString
                If CType(Me, db).IsSplitPhase Then
                    ' A split-phase secondary of 240 is shown as "120-240".
                    _sec = myRound(_vsecondary / 2, 0) & "-" & _vsecondary
                End If
                If CType(Me, db).HideVoltage Then
                    Return _rv
                Else
                    Return _rv & vbCrLf & _VPCC & "/" & _sec & "V" & _Z & _CTE & _extra
                End If


            ElseIf CType(Me, db).isSwitchboard AndAlso kind = "104" Then
                ' Parallel UPS units show as a count and rating, e.g. "2x100 kVA".
                If CType(Me, db).ParallelSwitchesCount > 1 Then
                    Return _rv & vbCrLf & CType(Me, db).ParallelSwitchesCount & "x" & CType(Me, db).UPS_KVA & " kVA"
                Else
                    Return _rv & vbCrLf & CType(Me, db).UPS_KVA & " kVA"
                End If
            ElseIf CType(Me, db).isSwitchboard AndAlso kind = "101" Then

                ' Kind "101" appends the transfer-switch load and continues to the calculation
                ' block rather than returning.
                _rv = _rv & " " & CType(Me, db).TransferSwitchLoad & " A"
            End If
        End If

        ' ApplyCalcsFlag is True only while ApplyCalcs is running, so calculation text appears
        ' only on labels rebuilt during that call.
        If ApplyCalcsFlag AndAlso Not HideCalcs AndAlso Not InverterLoad Then
            If IsActive Then
                Dim _C_Isc As String = "Isc:"
                ' Existing equipment shows only an "(Existing)" tag, or its non-English
                ' counterpart when lang is not "_en".
                If ExcludeFromChecks Then
                    If lang = "_en" Then
                        Return _rv & vbCrLf & "(Existing)"
                    Else
                        Return _rv & vbCrLf & "(Υφιστάμενο)"
                    End If

                End If
                If _allow_pages Then

                    ' Default current text is Ib rounded to two places with "A", e.g. "12.35A".
                    ' Under NEC the total load replaces it without the unit.
                    Dim _IB As String = Math.Round(Ib, 2) & "A"
                    If CoreRegulation = EnumCoreRegulation.NEC_USA Then
                        _IB = Math.Round(CType(Me, db).nec_total_load, 2)
                    End If

                    ' For parallel sources with no ParallelDBsToCalc, the DB's own InfoIbDB text
                    ' is shown.
                    If CType(Me, db).ParallelSourcesCount > 1 AndAlso CType(Me, db).ParallelDBsToCalc Is Nothing Then
                        _IB = CType(Me, db).InfoIbDB
                    End If
                    If CType(Me, db).ParallelSourcesCount > 1 AndAlso CType(Me, db).ParallelDBsToCalc IsNot Nothing AndAlso CType(Me, db).ParallelDBsToCalc.Count > 0 Then
                        Dim _pr = _ParentForParalleled
                        If _pr Is Nothing Then
                            _pr = ParentForSchedules()
                        End If
                        If _pr IsNot Nothing AndAlso _pr.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DBS Then
                            Dim _s = CType(_pr, supply)
                            ' For non-identical parallel sources, the total current is Ib times
                            ' this DB's source count, and each matching switchboard contributes
                            ' total divided by its own count. Ib = 100 with two sources gives a
                            ' total of 200; boards with counts 2 and 4 then give "100+50A". If no
                            ' board qualifies, the text is "-".
                            If _s.ParallelNonIndenticalSourcesCount > 1 Then
                                Dim _total = Ib * CType(Me, db).ParallelSourcesCount
                                _IB = ""
                                For Each dbc In Tag.Switchboards
                                    If TypeOf dbc.TreeNode Is db Then
                                        Dim _db As db = dbc.TreeNode
                                        If _db Is Me OrElse CType(Me, db).ParallelDBsToCalc.ContainsKey(_db) Then
                                            If _db.ParallelSourcesCount > 1 AndAlso _db.ParallelDBsToCalc IsNot Nothing AndAlso _db.ParallelDBsToCalc.Count > 0 Then
                                                _IB = _IB & If(_IB = "", "", "+") & Math.Round(_total / _db.ParallelSourcesCount, 2)
                                            End If
                                        End If
                                    End If

                                Next
                                If _IB = "" Then
                                    _IB = "-"
                                Else
                                    _IB = _IB & "A"
                                End If
                            ElseIf _s.ParallelSourcesCount > 1 Then
                                _IB = CType(Me, db).InfoIbDB
                            End If
                        End If

                    End If
                    ' Label layout depends on the kind of DB: kind "100" not under a supply shows
                    ' only current and Isc; split DBs and tails drop Zs; single-outgoing
                    ' switchboards omit MaxZs; others show all values. Isc is maxIsc/1000 through
                    ' myRound to one place, so 12500 shows as "12.5kA".
                    If CType(Me, db).isSwitchboard AndAlso kind = "100" AndAlso Not TypeOf Parent Is supply Then
                        Return _rv & " " & vbCrLf & If(CoreRegulation = EnumCoreRegulation.NEC_USA, "Amps: ", "Ib: ") & _IB & " " & _C_Isc & myRound(maxIsc / 1000, 1) & "kA"
                    ElseIf CType(Me, db)._isSplitDB Then
                        Return _rv & vbCrLf & If(CoreRegulation = EnumCoreRegulation.NEC_USA, "Amps: ", "Ib: ") & _IB & "/" & _C_Isc & myRound(maxIsc / 1000, 1) & "kA"
                    ElseIf CType(Me, db).IsTails Then
                        Return _rv & vbCrLf & If(CoreRegulation = EnumCoreRegulation.NEC_USA, "Amps:", "Ib:") & _IB & "/" & _C_Isc & myRound(maxIsc / 1000, 1) & "kA" & "/VD:" & VD_TOTAL_REPORT & "%"
                    ElseIf CType(Me, db).isSwitchboard AndAlso Me.Nodes.Count < 2 Then
                        Return _rv & vbCrLf & If(CoreRegulation = EnumCoreRegulation.NEC_USA, "Amps:", "Ib:") & _IB & "/" & _C_Isc & myRound(Me.maxIsc / 1000, 1) & "kA" & "/" & If(CoreRegulation = EnumCoreRegulation.NEC_USA, "", "Zs:" & Math.Round(ZsOnEarthFault, 2) & "Ω/") & "VD:" & Math.Round(VD_TOTAL_REPORT, 1) & "%"
                    Else
                        Return _rv & vbCrLf & If(CoreRegulation = EnumCoreRegulation.NEC_USA, "Amps:", "Ib:") & _IB & "/" & _C_Isc & myRound(maxIsc / 1000, 1) & "kA" & If(CoreRegulation = EnumCoreRegulation.NEC_USA, "", "/Zs:" & Math.Round(ZsOnEarthFault, 2) & "Ω/MaxZs:" & MaxZsForLabel(2)) & "/VD:" & Math.Round(VD_TOTAL_REPORT, 1) & "%"
                    End If
                Else
                    ' Non-DB nodes, and DBs using the DB-pages form, use IB_REPORT and spread Zs
                    ' and voltage drop over extra lines, ending with the permitted maximum drop.
                    Return _rv & vbCrLf & If(CoreRegulation = EnumCoreRegulation.NEC_USA, "Amps:" & IB_REPORT, "Ib:" & IB_REPORT & "A") & "/" & _C_Isc & myRound(maxIsc / 1000, 1) & "kA" & If(CoreRegulation = EnumCoreRegulation.NEC_USA, "", vbCrLf & "Zs:" & Math.Round(ZsOnEarthFault, 2) & "Ω/MaxZs:" & MaxZsForLabel(2)) & vbCrLf & "VD:" & Math.Round(VD_TOTAL_REPORT, 1) & "%" & "/MaxVD:" & maxVoldDrop & "%"
                End If


            Else
                ' Inactive nodes with calculations on show "(Off)" instead of values.
                Return _rv & vbCrLf & "(Off)"
            End If


        End If
        Return _rv

    End Function

    Public Property CgFixed As Boolean
        Get
            Return _CgFixed
        End Get
        Set(ByVal value As Boolean)

            ' The undo item is pushed only on a real change and holds the old value.
            If value <> _CgFixed Then
                _add_undo_item(New Tree.ProperyUndoAction(Me, "CgFixed", _CgFixed))

                _CgFixed = value

            End If

        End Set
    End Property





    ''' <summary>
    ''' Phase is identified by exact color match: Sienna for L1, Black for L2 and Gray for L3. Any
    ''' other color returns False from all three.
    ''' </summary>
    Public Function IsL1() As Boolean
        Return _color = Drawing.Color.Sienna
    End Function
    Public Function IsL2() As Boolean
        Return _color = Drawing.Color.Black
    End Function
    Public Function IsL3() As Boolean
        Return _color = Drawing.Color.Gray
    End Function
    Public Overridable Shadows Property [Color] As Drawing.Color

        Get
            ' Type 3 nodes always read as White, whatever color is stored.
            If type = 3 Then
                Return Drawing.Color.White
            End If
            Return _color
        End Get
        Set(ByVal value As Drawing.Color)
            If _color <> value Then
                _add_undo_item(New Tree.ProperyUndoAction(Me, "Color", _color))
                ' The phase is taken before _color is overwritten, so the handler receives the
                ' value computed from the previous color.
                Dim _phase = _find_phase(Me)
                _color = value
                If (Me.Tag IsNot Nothing) And Not _no_events() Then
                    ' During file loading the stored color changes without notifying the tag.
                    If Not fromOpen Then
                        Me.Tag.ChangeOfPhaseHandler(_phase)
                    End If
                End If


            End If
        End Set
    End Property

    Public Property CalcsApplied As Boolean
        Get
            Return _calcs_applied
        End Get
        Set(ByVal value As Boolean)
            If value <> _calcs_applied Then
                ' The undo value is read through the getter, which returns _calcs_applied, so it
                ' is the old value.
                _add_undo_item(New Tree.ProperyUndoAction(Me, "CalcsApplied", CalcsApplied))
                _calcs_applied = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Clears the flag directly, with no undo item and no refresh.
    ''' </summary>
    Public Sub ApplyCalcsLabelledAfter()
        _calcs_applied = False
    End Sub

    ''' <summary>
    ''' ApplyCalcsFlag is True only for the duration of Tag.GeneralDescription and is cleared
    ''' afterwards, so later refreshes do not include calculation text.
    ''' </summary>
    Public Sub ApplyCalcs(ByVal bool As Boolean)
        _calcs_applied = False
        ApplyCalcsFlag = bool
        If Tag IsNot Nothing AndAlso MyBase.TreeView IsNot Nothing AndAlso Not _no_events() Then
            Tag.GeneralDescription()
        End If
        ApplyCalcsFlag = False
    End Sub

    Public Sub ForceApplyDescriptionToSchematic()
        If Tag IsNot Nothing AndAlso MyBase.TreeView IsNot Nothing AndAlso Not _no_events() Then
            Tag.GeneralDescription()
        End If
    End Sub

    Public Sub _add_text_undo_item()
        ' Spare nodes never record text undo items.
        If TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.Spare Then
            _add_undo_item(New Tree.ProperyUndoAction(Me, "Text", MyBase.Text))
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the node text with no extra arguments; force makes the refresh run even when not
    ''' otherwise required.
    ''' </summary>
    Public Shared Sub _set_node_text(ByVal _element As element, Optional ByVal force As Boolean = False)
        SetNodeText(_element, force, Nothing, False)
    End Sub

    Protected Sub _description_internal(ByVal _value As String)
        ' Backslash sequences "\H" and "\h" are turned into slash form before storing, so "A\H2"
        ' becomes "A/H2".
        If _value IsNot Nothing AndAlso _value.Length > 0 AndAlso (_value.Contains("\H") Or _value.Contains("\h")) Then
            _value = _value.Replace("\H", "/H").Replace("\h", "/h")
        End If
        _Description = _value
        _set_node_text(Me, False)
    End Sub

    Public Property MinDescription As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            ' Undo is recorded before the internal setter changes the description and refreshes
            ' the node text.
            If _Description <> value Then
                _add_undo_item(New Tree.ProperyUndoAction(Me, "MinDescription", _Description))
                _description_internal(value)
            End If
        End Set
    End Property

    Public ReadOnly Property DC_ELV_CPC_Check As Object
        Get
            ' True only when the node is DC, the stored check flag is set and the check is
            ' allowed; the result is a boxed Boolean.
            Return DC AndAlso _DC_ELV_CPC_Check AndAlso CBool(DC_ELV_CPC_Check_Allow)
        End Get
    End Property

    Public ReadOnly Property DC_ELV_CPC_Check_Allow As Object
        Get
            Return DC AndAlso UseELVCPC
        End Get
    End Property

    Public Property UseELVCPC As Boolean
        Get
            ' The stored flag is masked to False whenever VoltsEarth exceeds MinVoltsForEarth().
            Return _UseELVCPC AndAlso VoltsEarth <= MinVoltsForEarth()
        End Get
        Set(ByVal value As Boolean)
            Dim _old = _UseELVCPC
            ' The new value is stored even when the voltage condition fails, but then no undo item
            ' or refresh follows.
            _UseELVCPC = value
            If _old <> value AndAlso VoltsEarth <= MinVoltsForEarth() Then
                _add_undo_item(New Tree.ProperyUndoAction(Me, "UseELVCPC", _old))
                If (Tag IsNot Nothing AndAlso MyBase.TreeView IsNot Nothing) And Not _no_events() Then
                    ' While symbolization is disabled, the request is only flagged for a later
                    ' refresh.
                    If DisableCableSymbolizationRaise Then
                        RaiseCableSymbolizatioRequired = True
                        Return
                    End If
                    Tag.CableSymbolization()
                End If
            End If
        End Set
    End Property

    Public Property CableClass As String
        Get
            Return _CableClass
        End Get
        Set(ByVal value As String)
            If _CableClass <> value Then
                _add_undo_item(New Tree.ProperyUndoAction(Me, "CableClass", _CableClass))
                _CableClass = value
            End If
        End Set
    End Property


    Public ReadOnly Property _UseCableID As Boolean
        Get
            ' True for the three display schemes that include a cable ID; _UseCableMakeUp tests
            ' the same way for makeup.
            Return _CableDisplayShceme = EnumCableDisplayShceme.CableID OrElse _CableDisplayShceme = EnumCableDisplayShceme.MankupAndCableID OrElse _CableDisplayShceme = EnumCableDisplayShceme.CableIDAndMankup
        End Get
    End Property
    Public ReadOnly Property _UseCableMakeUp As Boolean
        Get
            Return _CableDisplayShceme = EnumCableDisplayShceme.Mankup OrElse _CableDisplayShceme = EnumCableDisplayShceme.MankupAndCableID OrElse _CableDisplayShceme = EnumCableDisplayShceme.CableIDAndMankup
        End Get
    End Property

    Public Property CableID As String
        Get
            Return _CableID
        End Get
        Set(ByVal value As String)
            Dim _old = _CableID
            If _old <> value Then
                _CableID = value
                _add_undo_item(New Tree.ProperyUndoAction(Me, "CableID", _old))
                ' The schematic is refreshed only when the current scheme shows cable IDs;
                ' otherwise the value and undo item are kept silently.
                If _UseCableID Then
                    If (Tag IsNot Nothing AndAlso MyBase.TreeView IsNot Nothing) And Not _no_events() Then
                        If DisableCableSymbolizationRaise Then
                            RaiseCableSymbolizatioRequired = True
                            Return
                        End If
                        ' Parallel-source DBs copy device and cable settings to their parallel
                        ' members before the symbols are redrawn.
                        If TypeOf Me Is db AndAlso CType(Me, db).AllowParallelSources AndAlso CType(Me, db).ParallelSourcesCount > 1 Then
                            CType(Me, db).MatchDeviceAndCablePropertiesForParallel()
                        End If
                        Tag.CableSymbolization()
                    End If
                End If
            End If
        End Set
    End Property

    Public ReadOnly Property CableIDRevit As String
        Get
            ' Returns an empty string in place of Nothing.
            If Me.CableID Is Nothing Then Return "" Else Return Me.CableID

        End Get
    End Property

    Public Property SetCableIDInactive As Object
        Get
            Return _CableID
        End Get
        Set(ByVal value As Object)
            ' An undo item is pushed on every assignment, even when the value is unchanged. The
            ' refresh here does not check TreeView or event suppression.
            _add_undo_item(New Tree.ProperyUndoAction(Me, "SetCableIDInactive", _CableID))
            _CableID = CStr(value)
            If _UseCableID AndAlso Tag IsNot Nothing Then
                Tag.CableSymbolizationInActive(Me)
            End If
        End Set
    End Property

    Public Property HideCableDescription As Boolean
        Get
            Return _HC
        End Get
        Set(ByVal value As Boolean)
            Dim _old = _HC
            _HC = value
            If _old <> value Then
                _add_undo_item(New Tree.ProperyUndoAction(Me, "HideCableDescription", _old))
                If (Tag IsNot Nothing AndAlso MyBase.TreeView IsNot Nothing) And Not _no_events() Then
                    If DisableCableSymbolizationRaise Then
                        RaiseCableSymbolizatioRequired = True
                        Return
                    End If
                    Tag.CableSymbolization()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the plan prefix when set, otherwise the raw description, which may be Nothing.
    ''' </summary>
    Public Overridable ReadOnly Property PreficForSchedules As String
        Get
            Dim _rv As String = _PlanPrefix
            If _PlanPrefix Is Nothing OrElse _PlanPrefix.Length = 0 Then
                _rv = _Description
            End If
            Return _rv
        End Get
    End Property

    Public Overridable ReadOnly Property DescriptionForSchedules As String
        Get
            Return Description
        End Get
    End Property

    ''' <summary>
    ''' s must not be Nothing, since Replace is called on it directly. Quotes, brackets, slashes,
    ''' colons, asterisks, parentheses and question marks are removed. Results longer than 26
    ''' characters are cut to their first 25; a 26-character result is kept whole.
    ''' </summary>
    Public Shared Function FixStringForExcelSpreadSheetWorkSheet(ByVal s As String) As String
        Dim _rv As String = s.Replace("'", "").Replace("""", "").Replace("[", "").Replace("]", "").Replace("/", "").Replace("\", "").Replace(":", "").Replace("*", "").Replace("(", "").Replace(")", "").Replace("?", "")
        If _rv.Length > 26 Then
            _rv = _rv.Substring(0, 25)
        End If
        Return _rv
    End Function

    Public ReadOnly Property PrefixForExcelSpreadSheet As Object
        Get
            Dim _rv As String
            If _PlanPrefix Is Nothing OrElse _PlanPrefix.Length = 0 Then
                ' A missing description becomes "" so the sanitizer never receives Nothing.
                _rv = If(_Description, "")
            Else
                _rv = _PlanPrefix
            End If
            _rv = FixStringForExcelSpreadSheetWorkSheet(_rv)
            Return _rv
        End Get
    End Property

    Public Overridable Property PlanPrefix As String
        Get
            ' Callers always get a string, never Nothing.
            If _PlanPrefix Is Nothing Then
                Return ""
            Else
                Return _PlanPrefix
            End If
        End Get
        Set(ByVal value As String)
            ' Normalizes "\H" and "\h" the same way as descriptions before comparing, so the
            ' comparison sees the stored form.
            If value IsNot Nothing AndAlso value.Length > 0 AndAlso (value.Contains("\H") Or value.Contains("\h")) Then
                value = value.Replace("\H", "/H").Replace("\h", "/h")
            End If
            ' When no prefix is stored yet, any value, including Nothing, records undo and
            ' triggers a refresh.
            If _PlanPrefix Is Nothing OrElse _PlanPrefix <> value Then
                _add_undo_item(New Tree.ProperyUndoAction(Me, "PlanPrefix", _PlanPrefix))
                _PlanPrefix = value
                ' The node text is refreshed with force True, then the tag rebuilds the schematic
                ' description unless events are suppressed.
                _set_node_text(Me, True)
                If Tag IsNot Nothing AndAlso MyBase.TreeView IsNot Nothing AndAlso Not _no_events() Then
                    Tag.GeneralDescription()
                End If
            End If
        End Set
    End Property


End Class
