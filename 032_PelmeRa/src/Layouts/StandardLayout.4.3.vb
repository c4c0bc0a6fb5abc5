Imports virtual_structure_visualization
Imports ElectricalOMCommon.Elements
Imports Wintellect.PowerCollections
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdFigures
Imports PelmeRa.Elements
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts

<Serializable()> _
Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicLayout(Of SourceType)

    'the change of phase situations can generally be treated as add or remove devices
    '1 none to single
    '2 none to double
    '3 single to none
    '4 single to double [single is oldest everything moves around]
    '5 double to none
    '6 double to single [double is oldest everything moves around]
    '7 single to single
    Protected Overridable Sub _handle_change_of_two_phase_kind(_old_phase As Phase, _new_phase As Phase, _index As UInt32, Optional ByVal side As FeederSide = FeederSide.One)
        ' Collapsing at the end happens only when this call expanded, so an already expanded
        ' position stays expanded.
        Dim _expanded As Boolean = Internal._expand_if_necessary(_index, side)
        Select Case _old_phase
            Case Is = Phase.PhaseAB
                Select Case _new_phase
                    Case Is = Phase.PhaseAC
                        ' AB uses slots 0,1 and AC uses 0,2, so only the device in slot 1 shifts
                        ' to slot 2.
                        Internal._move_devices(_index + 1, _index + 2, side)
                    Case Is = Phase.PhaseBC
                        ' Order matters: slot 1 is emptied into slot 2 before slot 0 moves into
                        ' slot 1.
                        Internal._move_devices(_index + 1, _index + 2, side)
                        Internal._move_devices(_index, _index + 1, side)
                End Select
            Case Is = Phase.PhaseAC
                Select Case _new_phase
                    Case Is = Phase.PhaseAB
                        Internal._move_devices(_index + 2, _index + 1, side)
                    Case Is = Phase.PhaseBC
                        Internal._move_devices(_index, _index + 1, side)
                End Select
            Case Is = Phase.PhaseBC
                Select Case _new_phase
                    Case Is = Phase.PhaseAB
                        ' Mirror of AB to BC: slot 0 is filled from slot 1 before slot 1 is
                        ' refilled from slot 2.
                        Internal._move_devices(_index + 1, _index, side)
                        Internal._move_devices(_index + 2, _index + 1, side)
                    Case Is = Phase.PhaseAC
                        Internal._move_devices(_index + 1, _index, side)
                End Select
        End Select
        If Not _expanded Then Return
        Internal._collapse_if_necessary(_index, side)
    End Sub
    ''' <summary>
    ''' True only when both the old and the new phase are single.
    ''' </summary>
    Protected Function _change_of_single_phase(_old_phase As Phase, _new_phase As Phase)
        Return (_single_phase(_old_phase) And _single_phase(_new_phase))
    End Function

    Public Overridable Sub ChangeOfPhase(_old_phase As Phase, _new_phase As Phase, _index As UInt32,  _
                                         Optional ByVal side As FeederSide = FeederSide.One)
        ' Returns when the phase is unchanged or when both phases are single, so single-to-single
        ' changes move nothing; the double Not cancels out.
        If Not (_old_phase <> _new_phase) OrElse Not Not _change_of_single_phase(_old_phase, _new_phase) Then Return
        Dim _additional As UInt32
        ' Leaving three-phase drops the one slot the new pair does not use, matching
        ' _phase_indexes: AB keeps 0,1 and drops 2, AC drops 1, BC drops 0. For example, index 6
        ' to AB removes the devices at 8.
        If _old_phase = Phase.ThreePhase Then
            Select Case _new_phase
                Case Is = Phase.PhaseAB : _additional = 2
                Case Is = Phase.PhaseAC : _additional = 1
                Case Is = Phase.PhaseBC : _additional = 0
            End Select
            Internal._remove_all_devices_keep_collapsed(_index + _additional, side)
        ElseIf _new_phase <> Phase.ThreePhase Then
            _handle_change_of_two_phase_kind(_old_phase, _new_phase, _index, side)
        End If
        Me.Regrow()
    End Sub
    Public Overrides Sub ChangeOfKindHandler(ByVal circuit As CircuitOM, ByVal _old_phase As Phase)
        Dim _index As UInt32 = Atoms.IndexOf(circuit)
        ChangeOfPhase(_old_phase, circuit.Phase, _index)
        ' Spare handling runs after the phase change so it works on the new arrangement.
        _handle_spare(circuit, _index)
    End Sub
    Public Overrides Sub ChangeOfPhaseHandler(ByVal circuit As CircuitOM, ByVal _old_phase As Phase)
        Dim _index As UInt32 = Atoms.IndexOf(circuit)
        _check_reset(_index)
        ChangeOfPhase(_old_phase, circuit.Phase, _index)
    End Sub

    Protected Overrides Sub _handle_spare(circuit As CircuitOM, _index As UInt32)
        If _handle_spare_internal(circuit, _index, circuit.TreeNode) Then Return
        ' In compacted mode a circuit is shown only when forced; otherwise it is always shown.
        If circuit.Group IsNot Nothing AndAlso circuit.Group.CompactedMode Then
            If circuit._forced_display Then circuit._make_visible()
        Else : circuit._make_visible()
        End If
        circuit.SymbolUpdate()
        _remove_spare(_index, circuit.Phase)
        ' Collapsed positions are not sent for layout.
        If Collapsed(_index) Then Return
        _SendForLayout(circuit)
    End Sub
    Protected Overrides Sub _install_spare(ByVal _index As UInt32, ByVal _phase As Phase, ByVal _label As String)
        Dim side As FeederSide
        ' The outer index is mapped to an inner index and side before the call, and connections
        ' are reset for that phase afterwards.
        Dim _inner_index As UInt32 = _internal_index(_index)
        side = _side(_index)
        Internal._install_spare(_inner_index, _label, side)
        _reset_all_connections_from_phase(_inner_index, _phase, side)
    End Sub
    Protected Overrides Sub _install_spd(ByVal _index As UInt32, ByVal _phase As Phase, ByVal _label As String)
        Dim side As FeederSide
        Dim _inner_index As UInt32 = _internal_index(_index)
        side = _side(_index)
        Internal._install_spd(_inner_index, _label, _phase, side)
        _reset_all_connections_from_phase(_inner_index, _phase, side)
    End Sub
    Public Overridable Sub _remove_spare(_index As UInt32, _phase As Phase)
        Dim side As FeederSide
        Dim _inner_index As UInt32 = _internal_index(_index)
        side = _side(_index)
        Internal._remove_spare(_inner_index, side)
        _reset_all_connections_from_phase(_inner_index, _phase, side)
    End Sub
    Protected Overrides Sub CaptureDimensions(ByVal _from_container As BasicContainer(Of CircuitOM))
        'not using intial polylines at all , initial setting is the parent logic
        Resize(_from_container.Length)
    End Sub
    Public Overrides Sub _transform_boxes(ByVal M As Matrix)
        MyBase._transform_boxes(M)
        Dim key As PaddingKey, pt1 As gPoint, pt2 As gPoint
        For Each key In _conductor_padding.Keys
            ' Coordinates are copied into the stored point instead of replacing the entry, so the
            ' keys being enumerated stay unchanged.
            Me._check_undo_conductor_padding(key._supply, key._index)
            ' During reorientation the padding points are left as they are.
            If Not _undergoing_reorientation Then
                pt2 = New gPoint() : pt1 = _conductor_padding(key)
                If pt1 IsNot Nothing Then M.TransformPt(pt1, pt2) : pt1.x = pt2.x : pt1.y = pt2.y : pt1.z = pt2.z
            End If
        Next
        'forcing the boxes to be recreated
        _recreate_conductor_padding()
    End Sub
    'mirror revert does not have the same effect as transforamtion
    Public Overrides Sub ReorientateFigures(ByVal M As Matrix)
        Dim _entities As New List(Of vdFigure)
        Dim _untethered As New List(Of vdFigure)
        _untethered_entities(_untethered)
        _reorientation(M, _entities)
        Dim shapes As List(Of BaseShape) 'The left part of borders should be reorientated by hand.. since cannot know 
        Dim mySB As SwitchBoardOM
        Dim _moved_entities As New List(Of vdFigure)
        For Each fig As vdFigure In _entities
            ' Only figures on this layout's layer are moved, skipping untethered ones, and each
            ' one only once.
            If fig.Layer Is Me.Layer(False) AndAlso Not _untethered.Contains(fig) AndAlso Not _moved_entities.Contains(fig) Then
                _moved_entities.Add(fig)
                fig.Transformby(M)
            End If
        Next
        shapes = New List(Of BaseShape)
        ' The internal shapes are transformed here unless the loop above already moved them.
        If Not _moved_entities.Contains(Me.Internal) Then shapes.Add(Me.Internal)
        ' Supply shapes are handled only when this layout is also a switchboard.
        mySB = TryCast(Me, SwitchBoardOM)
        If mySB IsNot Nothing Then
            For Each cir As CircuitOM In mySB.Supplies
                If TypeOf cir Is SingleSourceOM AndAlso Not _moved_entities.Contains(cir.Internal) Then shapes.Add(cir.Internal)
            Next
        End If
        For Each shape As BaseShape In shapes
            'since transformation matrix preserves angles.... only bearing change
            If shape.Layer Is Me.Layer(False) AndAlso Not _untethered.Contains(shape) AndAlso Not _entities.Contains(shape) Then shape.Transformby(M)
        Next
        _post_reorientation(M)
    End Sub
    Protected Sub _DependentReceiverAlternative(_r As Algo.Relative)
        Select Case _r.GetType
            ' Top and bottom fall back to right; right and left fall back to top.
            Case GetType(Algo.Top) : MyBase.LayoutDependentReceiver(Algo._right)
            Case GetType(Algo.Right) : MyBase.LayoutDependentReceiver(Algo._top)
            Case GetType(Algo.Bottom) : MyBase.LayoutDependentReceiver(Algo._right)
            Case GetType(Algo.Left) : MyBase.LayoutDependentReceiver(Algo._top)
        End Select
    End Sub
    ''' <summary>
    ''' Slot offsets within a position that a phase occupies; single phases use offset 0. Any other
    ''' phase returns Nothing.
    ''' </summary>
    Public Overridable Function _phase_indexes(_phase As Phase) As UInteger()
        Select Case _phase
            Case Is = ElectricalOMCommon.Elements.Phase.NoPhase
                Return New UInt32() {0}
            Case Is = ElectricalOMCommon.Elements.Phase.BluePhase
                Return New UInt32() {0}
            Case Is = ElectricalOMCommon.Elements.Phase.EarthPhase
                Return New UInt32() {0}
            Case Is = ElectricalOMCommon.Elements.Phase.PhaseAB
                Return New UInt32() {0, 1}
            Case Is = ElectricalOMCommon.Elements.Phase.PhaseAC
                Return New UInt32() {0, 2}
            Case Is = ElectricalOMCommon.Elements.Phase.PhaseBC
                Return New UInt32() {1, 2}
            Case Is = ElectricalOMCommon.Elements.Phase.ThreePhase
                Return New UInt32() {0, 1, 2}
        End Select
    End Function

End Class

End Namespace
