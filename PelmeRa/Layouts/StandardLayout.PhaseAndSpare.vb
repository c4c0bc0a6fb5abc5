Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon.Collections
Imports ElectricalOMCommon.Elements

Namespace Layouts
    ''' <summary>
    ''' Lays out the circuits of a board in numbered slots. A phase or kind change moves, clears or
    ''' reshows the devices in the slots a circuit covers, then regrows the layout.
    ''' </summary>
    
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Primitives.FeederOM, Class, New})
        Inherits Layouts.BasicLayout(Of SourceType)

#Region "Phase Handling"

        '20190703 --------Varieties Of Phases------------
        Protected Overridable Sub _handle_change_of_two_phase_kind(_old_phase As ElectricalOMCommon.Elements.Phase, _new_phase As ElectricalOMCommon.Elements.Phase, _index As UInt32, Optional side As VDFTypes.FeederSide = FeederSide.One)
            ''detect no indexing here
            Dim need_to_decollapse As Boolean = Me.Internal._expand_if_necessary(_index, side)
            ' Slots index, index+1 and index+2 hold the R, S and T devices, as in _phase_indexes.
            ' Pairs not listed here, such as an old single phase, move nothing.
            Select Case _old_phase
                Case ElectricalOMCommon.Elements.Phase.RS
                    '15022021
                    Select Case _new_phase
                        Case Phase.RT
                            Me.Internal._move_devices(_index + 1, _index + 2, side)
                        Case Phase.ST
                            Me.Internal._move_devices(_index + 1, _index + 2, side)
                            ' Slot index+1 is moved on to index+2 first, so the R devices at index
                            ' move into a slot that has just been vacated.
                            Me.Internal._move_devices(_index, _index + 1, side)
                    End Select
                Case Phase.RT
                    Select Case _new_phase
                        Case Phase.RS
                            Me.Internal._move_devices(_index + 2, _index + 1, side)
                        Case Phase.ST
                            Me.Internal._move_devices(_index, _index + 1, side)
                    End Select
                Case Phase.ST
                    Select Case _new_phase
                        Case Phase.RS
                            ' This mirrors the RS to ST case. S leaves index+1 for index before T
                            ' moves from index+2 into index+1.
                            Me.Internal._move_devices(_index + 1, _index, side)
                            Me.Internal._move_devices(_index + 2, _index + 1, side)
                        Case Phase.RT
                            Me.Internal._move_devices(_index + 1, _index, side)
                    End Select
            End Select
            ' Collapse again only when the expansion above happened, so a board that was already
            ' expanded stays expanded.
            If need_to_decollapse Then
                '20190629 via call
                Me.Internal._collapse_if_necessary(_index, side)
            End If
        End Sub

        ''' <summary>
        ''' This is True only when both phases are single, and such a change needs no slot moves.
        ''' </summary>
        Protected Function _change_of_single_phase(_old_phase As ElectricalOMCommon.Elements.Phase, _new_phase As ElectricalOMCommon.Elements.Phase)
            Return Elements.Functions._single_phase(_old_phase) And Elements.Functions._single_phase(_new_phase)
        End Function

        ''' <summary>
        ''' Performs a change of phasing
        ''' </summary>
        ''' <param name="_old_phase"></param>
        ''' <param name="_new_phase"></param>
        ''' <param name="_index"></param>
        ''' <param name="side"></param>
        ''' <remarks></remarks>
        Public Overridable Sub ChangeOfPhase(_old_phase As ElectricalOMCommon.Elements.Phase, _
                                             _new_phase As ElectricalOMCommon.Elements.Phase, _
                                             _index As UInt32, _
                                             Optional side As VDFTypes.FeederSide = FeederSide.One)
            ' A change that stays within R, S and T alone needs no device moves and skips the
            ' regrow as well.
            If _old_phase <> _new_phase AndAlso Not _change_of_single_phase(_old_phase, _new_phase) Then
                Dim _offset As UInt32
                ' The dropped phase picks the slot to clear. RS drops T at offset 2, RT drops S at
                ' offset 1 and ST drops R at offset 0. For a circuit at index 6 going from RST to
                ' RT, slot 7 is cleared.
                If _old_phase = ElectricalOMCommon.Elements.Phase.RST Then
                    Select Case _new_phase
                        Case ElectricalOMCommon.Elements.Phase.RS
                            _offset = 2
                        Case ElectricalOMCommon.Elements.Phase.RT
                            _offset = 1
                        Case ElectricalOMCommon.Elements.Phase.ST
                            _offset = 0
                        Case ElectricalOMCommon.Elements.Phase.R, ElectricalOMCommon.Elements.Phase.S, ElectricalOMCommon.Elements.Phase.T
                            ' A single phase keeps slot 0, so slots 1 and 2 are both cleared.
                            Me.Internal._remove_all_devices_keep_collapsed(_index + 1, side)
                            _offset = 2
                    End Select
                    Me.Internal._remove_all_devices_keep_collapsed(_index + _offset, side)
                ElseIf _new_phase <> ElectricalOMCommon.Elements.Phase.RST Then
                    ' Only changes between two phase kinds move devices here. A change into RST
                    ' falls through both branches and only regrows.
                    _handle_change_of_two_phase_kind(_old_phase, _new_phase, _index:=_index, side:=side)
                End If
                '20112021 be sure to check if the regrow is neccessary
                Me.Regrow()
            End If
        End Sub

        ''' <summary>
        ''' Handles the change of kind in the phases. Must have similar code with ChangeOfPhaseHandler
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="_old_phase"></param>
        ''' <remarks>The change of phase is usually linked to a kind change</remarks>
        Public Overrides Sub ChangeOfKindHandler(ByVal circuit As CircuitOM, _old_phase As ElectricalOMCommon.Elements.Phase)
            ' The circuit must be in Atoms, because CUInt of a negative index throws an
            ' OverflowException.
            Dim _index As UInt32 = CUInt(Me.Atoms.IndexOf(circuit))
            ' The phase is rearranged first so that _handle_spare works on the slots of the new
            ' phase.
            ChangeOfPhase(_old_phase, circuit.Phase, _index, side:=FeederSide.One)
            'we check if the circuit type is spare or spd. This funnction just adapt the connector(s@0 to the respective spare position.
            Me._handle_spare(circuit, _index)
        End Sub

        ''' <summary>
        ''' Handles a change in phase: this is just for phase change event
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="_old_phase"></param>
        ''' <remarks></remarks>
        Public Overrides Sub ChangeOfPhaseHandler(ByVal circuit As CircuitOM, _old_phase As ElectricalOMCommon.Elements.Phase)
            Dim _index As UInt32 = CUInt(Me.Atoms.IndexOf(circuit))
            Me._check_reset(_index)
            ChangeOfPhase(_old_phase, circuit.Phase, _index, side:=FeederSide.One)
        End Sub

#End Region


#Region "Spare Handler"

        ''' <summary>
        ''' This check is for being appled when the kind or phase is changed
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="_index"></param>
        ''' <remarks></remarks>
        Protected Overridable Sub _handle_spare(ByVal circuit As CircuitOM, _index As UInt32)
            ' When _handle_spare_internal returns False, the circuit is shown again as a normal
            ' circuit and the spare at its index is removed.
            If Not Me._handle_spare_internal(circuit, _index, CType(circuit.TreeNode, ElectricalOMCommon.element)) Then
                'in this case there is not change in kind but change in phase
                'there may be a change in kind or phase of an already normal circuit
                If circuit.Group IsNot Nothing AndAlso circuit.Group.CompactedMode Then
                    ' In a compacted group a normal circuit is shown only when it is forced.
                    If circuit._forced_display Then circuit._make_visible()
                Else
                    circuit._make_visible()
                End If
                circuit.SymbolUpdate()
                '20180321 We should remove the last spare
                _remove_spare(_index, circuit.Phase)
                'if not condensed
                If Not Me.Collapsed(CInt(_index)) Then
                    ' Collapsed positions are not sent for layout.
                    _SendForLayout(circuit)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Is receiving an External Index
        ''' </summary>
        ''' <param name="_index"></param>
        ''' <param name="_phase"></param>
        ''' <param name="_label"></param>
        ''' <remarks>28November 2017</remarks>
        Protected Overridable Sub _install_spare(_index As UInt32, _phase As ElectricalOMCommon.Elements.Phase, _label As String)
            ' _index is external. The spare goes to the mapped internal index on its mapped side,
            ' and connections are reset with that internal index.
            Dim _i_index As UInt32 = _internal_index(_index)
            Dim _side As FeederSide = Me._side(_index)
            Me.Internal._install_spare(_i_index, _label, _side)
            Me._reset_all_connections_from_phase(_i_index, _phase, _side)
        End Sub

        Protected Overridable Sub _install_spd(_index As UInt32, _phase As ElectricalOMCommon.Elements.Phase, _label As String)
            Dim _i_index As UInt32 = _internal_index(_index)
            Dim _side As FeederSide = Me._side(_index)
            Me.Internal._install_spd(_i_index, _label, _phase, _side)
            Me._reset_all_connections_from_phase(_i_index, _phase, _side)
        End Sub

        ''' <summary>
        ''' This uses the same index mapping as _install_spare.
        ''' </summary>
        Public Overridable Sub _remove_spare(_index As UInt32, _phase As ElectricalOMCommon.Elements.Phase)
            Dim _i_index As UInt32 = _internal_index(_index)
            Dim _side As FeederSide = Me._side(_index)
            Me.Internal._remove_spare(_i_index, _side)
            Me._reset_all_connections_from_phase(_i_index, _phase, _side)
        End Sub

#End Region

#Region "Dimensions Handling"


#End Region


        Public Overrides Sub _transform_boxes(M As MiviTro.Geometry.Matrix)
            MyBase._transform_boxes(M)
            For Each k In Me._conductor_padding.Keys
                Me._check_undo_conductor_padding(k._supply, k._index)
                If Not Me._undergoing_reorientation Then
                    Dim MyPoint As New MiviTro.Geometry.gPoint
                    ' The stored point is changed in place through its coordinates, so the
                    ' dictionary keeps the same object. During a reorientation the points are left
                    ' untouched here.
                    Dim mp As MiviTro.Geometry.gPoint = Me._conductor_padding(k)
                    If mp IsNot Nothing Then
                        M.TransformPt(mp, MyPoint)
                        mp.x = MyPoint.x
                        mp.y = MyPoint.y
                        mp.z = MyPoint.z
                    End If
                End If
            Next
            ' This runs after the loop for every transform, including during a reorientation.
            Me._recreate_conductor_padding()
        End Sub


#Region "Protected Methods"


#End Region

#Region "Active Functions"

        ''' <summary>
        ''' Returns the SOU
        ''' </summary>
        ''' <param name="_phase"></param>
        ''' <returns>SOU of the respective phase whether provided as a spare or a spd. SOU is just a numeric or cyclic succession of Indexes</returns>
        ''' <remarks></remarks>
        Public Overridable Function _phase_indexes(_phase As ElectricalOMCommon.Elements.Phase) As UInt32()
            ' A supply with a transformer inverter reports slot 0 alone, whatever the phase.
            If Me.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.SUPPLY AndAlso (CType(Me.TreeNode, ElectricalOMCommon.db)._TransformerInverter) Then
                'just a special case
                Return New UInt32(0) {}
            End If
            ' Offsets are relative to the circuit's first slot, where 0 is R, 1 is S and 2 is T. A
            ' single phase circuit sits in slot 0 whatever its letter. Any other phase value
            ' returns Nothing.
            Select Case _phase
                Case ElectricalOMCommon.Elements.Phase.R
                    Return New UInt32(0) {}
                Case ElectricalOMCommon.Elements.Phase.S
                    Return New UInt32(0) {}
                Case ElectricalOMCommon.Elements.Phase.T
                    Return New UInt32(0) {}
                Case ElectricalOMCommon.Elements.Phase.RS
                    Return New UInt32() {0, 1}
                Case ElectricalOMCommon.Elements.Phase.RT
                    Return New UInt32() {0, 2}
                Case ElectricalOMCommon.Elements.Phase.ST
                    Return New UInt32() {1, 2}
                Case ElectricalOMCommon.Elements.Phase.RST
                    Return New UInt32() {0, 1, 2}
            End Select
        End Function

#End Region

    End Class
End Namespace
