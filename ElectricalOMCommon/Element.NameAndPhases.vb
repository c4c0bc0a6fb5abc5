' Partial element tree node that handles construction, naming and phase resolution for circuits
' and supplies. The constructor builds a GUID key, derives the default name from it and applies
' the global length-allowance defaults. Rvt_Phase and _find_phase read a supply's SinglePhaseType,
' or an element's type, tree-node kind, phase-to-phase flag, switchboard phase, colour or
' two-phase text, and resolve them to an Elements.Phase. The string helpers then turn that phase
' into canonical text or user labels. The rest covers an undo-tracked exclusion flag, a monthly
' kWh figure, warning detection through error_message, and marking a following spare as neutral.
Partial Public Class element
    Inherits Tree.TreeNode

    ''' <summary>
    ''' NonSerialized keeps these working fields out of binary serialization, so they revert to
    ''' their initializers on deserialization.
    ''' </summary>
    <NonSerialized()>
    Public _MotorOverloadRelayId As String = ""
    <NonSerialized()>
    Public _ASNZSLoadTypeID As String = ""
    <NonSerialized()>
    Public ___EVRDCDD_FOUND As Boolean = False
    <NonSerialized()>
    Public ___motorAFFound As Boolean = False
    <NonSerialized()>
    Public Rvt_EOM_Kind As String = ""
    <NonSerialized()>
    Public error_message As String = ""
    <NonSerialized()>
    Public getDescriptionForSchematic_DB_Pages As Boolean = False
    ''' <summary>
    ''' Backing field for ExcludeFromChecksProperty; writing it directly skips the undo entry that
    ''' the property records.
    ''' </summary>
    Public ExcludeFromChecks As Boolean = False
    Public ExcBOQ As Boolean = False
    Public Sub New()
        MyBase.New()
        ' Key must be assigned before name, because the name is built from it.
        Key = Functions.getGUID(False)
        name = "ELEMENT_" + Key
        If GlobalData.Options_DefaultUseLengthAllowance = True Then
            _UseLengthAllowance = True
            _LengthAllowance = GlobalData.Options_DefaultLengthAllowance
        End If

        ' Called last, after the allowance fields have their values.
        RefreshCableShortDescription()
    End Sub
    ''' <summary>
    ''' Restores the constructor's naming pattern from the current Key; derived types may override
    ''' it.
    ''' </summary>
    Overridable Sub SetName()
        name = "ELEMENT_" + Key
    End Sub
    ''' <summary>
    ''' Returns True at the first difference from the current state. Phase is compared only for
    ''' non-three-phase input. With new_3ph False, type 1 and new_phase L1L3 against a current L1L2,
    ''' the result is True. With new_3ph True and type 3, the phase argument is ignored.
    ''' </summary>
    Function Rvt_needs_update(ByVal new_rvt_way As String, ByVal new_rvt_EOM_kind As String, ByVal new_3ph As Boolean, ByVal new_phase As EnumPhaseForSwitchBoard) As Boolean
        If new_rvt_way <> Rvt_Way Then
            Return True
        End If
        If new_rvt_EOM_kind <> Rvt_EOM_Kind Then
            Return True
        End If
        If new_3ph <> (type = 3) OrElse (Not new_3ph AndAlso new_phase <> phaseForSwitchBoardPropertyGrid) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Supplies return numeric codes converted to text: a type 1 supply maps SinglePhaseType 1/2/3
    ''' to "0"/"1"/"2", with "0" for any other value, and every other supply type gives "6".
    ''' Elements go through Elements.Phase to canonical text.
    ''' </summary>
    Public Shared Function Rvt_Phase(ByVal node As Tree.TreeNode) As String
        Dim sup = TryCast(node, supply)
        If sup IsNot Nothing Then
            If sup.type = 1 Then
                If sup.SinglePhaseType = 1 Then
                    Return 0
                ElseIf sup.SinglePhaseType = 2 Then
                    Return 1
                ElseIf sup.SinglePhaseType = 3 Then
                    Return 2
                Else
                    Return 0
                End If
            End If
            Return 6
        End If
        ' CType throws InvalidCastException if the node is neither a supply nor an element.
        Dim el = CType(node, element)
        Dim phase As Elements.Phase
        ' For final circuits, a three-phase type set to DP takes its pair from TwoPhaseType ("L1,
        ' L2" form). Other three-phase circuits are L1L2L3.
        If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
            If el.type = 3 Then
                If Not el.TypeElement Is Nothing AndAlso el.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP Then
                    phase = _phase_from_string(el.TwoPhaseType)
                Else
                    phase = Elements.Phase.L1L2L3
                End If
            Else
                ' Phase-to-phase single circuits take their pair from the switchboard phase;
                ' ordinary single-phase circuits take it from colour.
                If el._PhPh > 0 Then
                    If el.phaseForSwitchBoardPropertyGrid = EnumPhaseForSwitchBoard.L1L2 Then
                        phase = Elements.Phase.L1L2
                    ElseIf el.phaseForSwitchBoardPropertyGrid = EnumPhaseForSwitchBoard.L1L3 Then
                        phase = Elements.Phase.L1L3
                    ElseIf el.phaseForSwitchBoardPropertyGrid = EnumPhaseForSwitchBoard.L2L3 Then
                        phase = Elements.Phase.L2L3
                    End If
                Else
                    phase = _single_phase_from_color(el.Color)
                End If
            End If
        Else
            ' Outside final circuits, type 3 is always L1L2L3 and the DP setting is not consulted.
            If el.type = 3 Then
                phase = Elements.Phase.L1L2L3
            Else
                If el._PhPh > 0 Then
                    If el.phaseForSwitchBoardPropertyGrid = EnumPhaseForSwitchBoard.L1L2 Then
                        phase = Elements.Phase.L1L2
                    ElseIf el.phaseForSwitchBoardPropertyGrid = EnumPhaseForSwitchBoard.L1L3 Then
                        phase = Elements.Phase.L1L3
                    ElseIf el.phaseForSwitchBoardPropertyGrid = EnumPhaseForSwitchBoard.L2L3 Then
                        phase = Elements.Phase.L2L3
                    End If
                Else
                    phase = _single_phase_from_color(el.Color)
                End If
            End If
        End If
        Return _string_from_phase(phase)
    End Function
    ''' <summary>
    ''' Produces the canonical text that _phase_user_string_from_phase_string accepts.
    ''' </summary>
    Shared Function _string_from_phase(ByVal _phase As ElectricalOMCommon.Elements.Phase) As String
        Select Case _phase
            Case Elements.Phase.L1 : Return "L1"
            Case Elements.Phase.L2 : Return "L2"
            Case Elements.Phase.L3 : Return "L3"
            Case Elements.Phase.L1L2 : Return "L1L2"
            Case Elements.Phase.L1L3 : Return "L1L3"
            Case Elements.Phase.L2L3 : Return "L2L3"
            Case Elements.Phase.L1L2L3 : Return "L1L2L3"
        End Select
    End Function
    ''' <summary>
    ''' Also accepts alternate spellings such as "L1-2", "L3-1", "L3L1" and "L2-3". Pairs join the
    ''' configured labels, so "L3L1" gives the L1 label followed by the L3 label.
    ''' </summary>
    Shared Function _phase_user_string_from_phase_string(_ph As String)
        If _ph = "L1" Then Return GlobalData.PhaseLabelL1_DEF
        If _ph = "L2" Then Return GlobalData.PhaseLabelL2_DEF
        If _ph = "L3" Then Return GlobalData.PhaseLabelL3_DEF
        If _ph = "L1L2" OrElse _ph = "L1-2" Then Return GlobalData.PhaseLabelL1_DEF & GlobalData.PhaseLabelL2_DEF
        If _ph = "L1L3" OrElse _ph = "L3-1" OrElse _ph = "L3L1" Then Return GlobalData.PhaseLabelL1_DEF & GlobalData.PhaseLabelL3_DEF
        If _ph = "L2L3" OrElse _ph = "L2-3" Then Return GlobalData.PhaseLabelL2_DEF & GlobalData.PhaseLabelL3_DEF
        If _ph = "L1L2L3" Then Return GlobalData.PhaseLabelL1_DEF & GlobalData.PhaseLabelL2_DEF & GlobalData.PhaseLabelL3_DEF
    End Function
    ''' <summary>
    ''' White means three-phase here. In _single_phase_from_color, White means L1. Unknown colours
    ''' fall back to L1.
    ''' </summary>
    Shared Function _phase_from_color(ByVal color As System.Drawing.Color) As Elements.Phase
        Select Case color
            Case System.Drawing.Color.Sienna : Return Elements.Phase.L1
            Case System.Drawing.Color.Black : Return Elements.Phase.L2
            Case System.Drawing.Color.Gray : Return Elements.Phase.L3
            Case System.Drawing.Color.White : Return Elements.Phase.L1L2L3
            Case Else
                Return Elements.Phase.L1
        End Select
    End Function
    ''' <summary>
    ''' Used wherever the element is known not to be three-phase, so every colour yields a single
    ''' line.
    ''' </summary>
    Shared Function _single_phase_from_color(ByVal color As System.Drawing.Color) As Elements.Phase
        Select Case color
            Case System.Drawing.Color.Sienna : Return Elements.Phase.L1
            Case System.Drawing.Color.Black : Return Elements.Phase.L2
            Case System.Drawing.Color.Gray : Return Elements.Phase.L3
            Case System.Drawing.Color.White : Return Elements.Phase.L1
            Case Else
                Return Elements.Phase.L1
        End Select
    End Function
    ''' <summary>
    ''' Needs the exact "Lx, Ly" text with comma and space; CompareTo is culture-sensitive.
    ''' </summary>
    Shared Function _phase_from_string(ByVal str As String) As Elements.Phase
        If str.CompareTo("L1, L2") = 0 Then Return Elements.Phase.L1L2
        If str.CompareTo("L1, L3") = 0 Then Return Elements.Phase.L1L3
        If str.CompareTo("L2, L3") = 0 Then Return Elements.Phase.L2L3
    End Function
    ''' <summary>
    ''' Any colour other than Sienna, Black or Gray, including White, is treated as three-phase.
    ''' </summary>
    Shared Function SwitchboardPhaseFromColor(ByVal Color As System.Drawing.Color) As String
        If Color = Drawing.Color.Sienna Then
            Return "L1"
        ElseIf Color = Drawing.Color.Black Then
            Return "L2"
        ElseIf Color = Drawing.Color.Gray Then
            Return "L3"
        End If
        Return "L1L2L3"
    End Function
    ''' <summary>
    ''' Same supply and three-phase rules as Rvt_Phase, but returns the enum and ignores _PhPh and
    ''' the switchboard phase. Phase-to-phase single circuits therefore resolve by colour here.
    ''' </summary>
    Shared Function _find_phase(ByVal node As Tree.TreeNode) As Elements.Phase
        Dim sup = TryCast(node, supply)
        If sup IsNot Nothing Then
            If sup.type = 1 Then
                If sup.SinglePhaseType = 1 Then
                    Return Elements.Phase.L1
                ElseIf sup.SinglePhaseType = 2 Then
                    Return Elements.Phase.L2
                ElseIf sup.SinglePhaseType = 3 Then
                    Return Elements.Phase.L3
                Else
                    Return Elements.Phase.L1
                End If
            End If
            Return Elements.Phase.L1L2L3
        End If
        Dim el = CType(node, element)
        If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
            If el.type = 3 Then
                If el.TypeElement IsNot Nothing AndAlso el.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP Then
                    Return _phase_from_string(el.TwoPhaseType)
                Else
                    Return Elements.Phase.L1L2L3
                End If
            End If
            Return _single_phase_from_color(el.Color)
        Else
            If el.type = 3 Then Return Elements.Phase.L1L2L3
            Return _single_phase_from_color(el.Color)
        End If
    End Function

    Public Overridable ReadOnly Property TypeElement As Data.FinalCircuits.FinalCircuitType
        Get
            ' Kind codes "1000" and "999" bypass the project lookup and return the global spare
            ' and power-factor-corrector types.
            If _kind = "1000" Then Return GlobalData.FinalCircuitTypes.Spare
            If _kind = "999" Then Return GlobalData.FinalCircuitTypes.PowerFactorCorrector
            Return ProjectData.GetFinalCircuitType(_kind, type)
        End Get
    End Property

    ''' <summary>
    ''' Scales the scenario figure by 30 days × 24 hours and divides by 1000. For example, _kWh 500
    ''' gives 500 × 720 / 1000 = 360. Off-peak elements use _kWh_off_peak instead.
    ''' </summary>
    Public Function getKWhOfScenarioMonth(ByVal scenario As EEOScenario) As Double
        If EEO_off_peak Then
            Return scenario._kWh_off_peak * 30 * 24 / 1000
        Else
            Return scenario._kWh * 30 * 24 / 1000
        End If
    End Function

    Public Function HasWarnings() As Boolean
        ' Both Nothing and an empty message count as no warning.
        Return error_message IsNot Nothing AndAlso error_message.Length > 0
    End Function

    Public Property ExcludeFromChecksProperty As Boolean
        Get
            Return ExcludeFromChecks
        End Get
        Set(value As Boolean)
            ' The undo action captures the old value before assignment. Setting the same value
            ' again adds no undo entry.
            If value <> ExcludeFromChecks Then
                _add_undo_item(New Tree.ProperyUndoAction(Me, "ExcludeFromChecksProperty", ExcludeFromChecks))
                ExcludeFromChecks = value
            End If
        End Set
    End Property


    Sub setNeuralSpare()
        ' Acts only when the parent is a db and the next sibling is a spare. For the last child,
        ' or a non-spare neighbour, nothing changes.
        If TypeOf (parent) Is ElectricalOMCommon.db AndAlso parent.Nodes.Count > index + 1 AndAlso TypeOf (parent.Nodes(index + 1)) Is spare Then
            Dim sp As spare = CType(parent.Nodes(index + 1), spare)
            With sp
                ._is_n = True
                ' The spare records this element's index as the circuit it serves as neutral for.
                ._n = index
            End With
        End If
    End Sub

End Class
