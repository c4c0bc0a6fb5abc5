Imports ElectricalOMCommon.Elements
Imports VDF = PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports PelmeRa.Groups

Namespace Layouts
    <Serializable()> Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

        ''' <summary>
        ''' Resets a way's connections using the phase of the circuit found at index plus _offset,
        ''' falling back to a phase derived from the index.
        ''' </summary>
        Protected Sub _reset_connections_from_element_index(index As UInteger, Optional _offset As UInteger = 0, Optional side As VDF.FeederSide = VDF.FeederSide.One)
            Dim _start_index As UInteger = index
            Dim ccc As CircuitOM = _find_element_from_way(index, _offset, Atoms)
            If ccc Is Nothing Then
                index = _start_index
                ' With no circuit on the way, the phase is taken from the way index mod 3: 0 gives
                ' N, 1 gives A and 2 gives B. For example, index 7 gives 7 mod 3 = 1, so Phase.A.
                Select Case index Mod 3
                    Case 0
                        _reset_connections_from_phase(_start_index, Phase.N, side)
                    Case 1
                        _reset_connections_from_phase(_start_index, Phase.A, side)
                    Case 2
                        _reset_connections_from_phase(_start_index, Phase.B, side)
                End Select
            Else
                _reset_connections_from_phase(index, ccc.Phase, side)
            End If
        End Sub

        Protected Sub _reset_connections_external_devices(index As UInteger, Optional side As VDF.FeederSide = VDF.FeederSide.One)
            Internal._reset_connections_external_devices(index, side)
        End Sub

        Public Overrides Sub _reset_ways()
            _check_undo()
            Dim top As UInteger = Atoms.Length
            _list_of_indexes_treated_for_reset = New List(Of UInteger)
            For index As Integer = 0 To top - 1
                Dim cc As CircuitOM = _circuit_extended(index, False)
                ' Each way is reset at most once per pass. The list lives only for this call and
                ' is cleared again at the end.
                If Not _list_of_indexes_treated_for_reset.Contains(index) Then
                    _list_of_indexes_treated_for_reset.Add(index)
                    If cc IsNot Nothing Then
                        _reset_all_connections_from_phase(_internal_index(index), cc.Phase, _side(index))
                        If Not PelmeRa.Elements.Functions._single_phase(cc.Phase) Then
                            ' A circuit that is not single phase spans three consecutive ways.
                            ' Marking the next two as treated stops them from being reset again as
                            ' separate ways.
                            _list_of_indexes_treated_for_reset.Add(index + 1)
                            _list_of_indexes_treated_for_reset.Add(index + 2)
                        End If
                    Else
                        _reset_all_connections_without_phase(_internal_index(index), _side(index))
                    End If
                End If
            Next
            _list_of_indexes_treated_for_reset = Nothing
        End Sub

        ''' <summary>
        ''' Unlike _reset_ways, ways without a circuit are skipped and there is no duplicate
        ''' tracking, so every way of a multi-way circuit is handled on its own.
        ''' </summary>
        Public Overrides Sub _reset_ways_alt()
            _check_undo()
            Dim top As UInteger = Atoms.Length
            For index As Integer = 0 To top - 1
                Dim cc As CircuitOM = _circuit_extended(index, False)
                If cc IsNot Nothing Then _reset_connections_from_phase(_internal_index(index), cc.Phase, _side(index))
            Next
        End Sub

        Public Overrides Sub PageInternal(index As UInteger)
            MyBase.CollapseContainer(index)
        End Sub

        Public Overrides Sub _PageCircuitInternal(_circuit As CircuitOM)
            Dim _index As Integer = _index_of_incl(_circuit)
            If _index >= 0 Then
                Dim _group_index As UInteger = _internal_index(_index)
                Dim _group_side As VDF.FeederSide = _side(_index)
                ' The offset is the distance from the group's local index to the absolute index.
                ' For example, absolute 15 with a local index of 3 gives an offset of 12.
                Dim _group_offset As Integer = _index - _group_index
                _PageInternal(_group_index, _circuit, _group_offset, _group_side)
            End If
        End Sub

        Public Overrides Sub _RestoreCircuitInternal(_circuit As CircuitOM)
            Dim _index As Integer = _index_of_incl(_circuit)
            If _index >= 0 Then
                Dim _group_index As UInteger = _internal_index(_index)
                Dim _group_side As VDF.FeederSide = _side(_index)
                Dim _group_offset As Integer = _index - _group_index
                _RestoreInternal(_group_index, _group_offset, _group_side)
                ' Restoring by circuit ends with HandleAdjustment rather than the _RunLayout used
                ' by _Restore.
                HandleAdjustment(_group_side)
            End If
        End Sub

        Public Overridable Sub _PageInternal(index As UInteger, circuit As CircuitOM, Optional offset As UInteger = 0, Optional side As VDF.FeederSide = VDF.FeederSide.One)
            Dim cc As CircuitOM = _circuit_extended(index + offset, False)
            If cc IsNot Nothing Then
                _Page(index, circuit, offset, cc.TreeNode.getDescriptionForSchematic, side)
                _RunLayout(side)
            End If
        End Sub

        ''' <summary>
        ''' Same as _PageInternal but calls AfterModification instead of _RunLayout.
        ''' </summary>
        Public Overridable Sub _PageNoLayout(index As UInteger, circuit As CircuitOM, Optional offset As UInteger = 0, Optional side As VDF.FeederSide = VDF.FeederSide.One)
            Dim cc As CircuitOM = _circuit_extended(index + offset, False)
            If cc IsNot Nothing Then
                _Page(index, circuit, offset, cc.TreeNode.getDescriptionForSchematic, side)
                AfterModification()
            End If
        End Sub

        Protected Sub _Page(index As UInteger, circuit As CircuitOM, offset As UInteger, description As String, side As VDF.FeederSide)
            Dim cc As CircuitOM = _circuit_extended(index + offset, False)
            If cc IsNot Nothing Then
                Dim _treenode As ElectricalOMCommon.element = cc.TreeNode
                If TypeOf cc Is SwitchBoardOM Then
                    Dim _s As SwitchBoardOM = cc
                    Try
                        ' A switchboard takes the tree node of the entry matching this layout's
                        ' position in Supplies. If the lookup fails, the exception is swallowed
                        ' and the circuit's own tree node is kept.
                        Dim _tn = _s.Switchboards(_s.Supplies.IndexOf(Me)).TreeNode
                        If _tn IsNot Nothing Then _treenode = _tn
                    Catch ex As Exception

                    End Try
                End If
                ' Connections are reset only after paging, so they are drawn against the paged
                ' state.
                Source.Page(_treenode, index, circuit.Incomer, description, side)
                _reset_external_connection(Internal, index, offset, side)
                Update()
            End If
        End Sub

        Protected Sub _Restore(index As UInteger, Optional offset As UInteger = 0, Optional side As VDF.FeederSide = VDF.FeederSide.One)
            ' Any exception here is swallowed, so a failed restore leaves no sign beyond the
            ' unchanged diagram.
            Try
                Dim _cc As CircuitOM = _circuit_extended(index + offset, False)
                If _cc IsNot Nothing Then
                    Dim _cc2 As SwitchBoardOM = TryCast(_cc, SwitchBoardOM)
                    ' Only tethered LayoutOM circuits are restored. Any other circuit is ignored.
                    If TypeOf _cc Is LayoutOM AndAlso Not CType(_cc, LayoutOM).Untethered Then
                        _RestoreInternal(index, offset, side)
                        _RunLayout(side)
                        ' The switchboard handler runs only after the layout pass.
                        If _cc2 IsNot Nothing Then _cc2._HandleRestore(False)
                    End If
                End If
            Catch ex As Exception

            End Try
        End Sub

        Protected Sub _RestoreInternal(index As UInteger, Optional offset As UInteger = 0, Optional side As VDF.FeederSide = VDF.FeederSide.One)
            Source.Restore(index, side)
            _reset_external_connection(Internal, index, offset, side)
            Update()
        End Sub

        Public Sub RestoreInternal(index As UInteger)
            Dim pair As WaysContainerPair(Of CircuitOM) = TryCast(Atoms, WaysContainerPair(Of CircuitOM))
            Dim pair2 As ContainerPair(Of CircuitOM) = TryCast(Atoms, ContainerPair(Of CircuitOM))
            If pair IsNot Nothing Then
                ' Indexes below HalfLength are on side One. Higher indexes go to side Two as a
                ' local index with offset HalfLength. For example, HalfLength 12 and index 15 give
                ' _RestoreInternal(3, 12, Two).
                Dim l As UInteger = pair.HalfLength
                If index < l Then
                    _RestoreInternal(index)
                Else
                    _RestoreInternal(index - l, l, VDF.FeederSide.Two)
                End If
            ElseIf pair2 IsNot Nothing Then
                Dim l As UInteger = pair2.HalfLength
                If index < l Then
                    _RestoreInternal(index)
                Else
                    _RestoreInternal(index - l, l, VDF.FeederSide.Two)
                End If
            Else
                _RestoreInternal(index)
            End If
        End Sub

        Public Overridable Sub _CollapseInternal(index As UInteger, ph As Phase, Optional side As VDF.FeederSide = VDF.FeederSide.One)
            _Collapse(index, ph, side)
            HandleAdjustment(side)
        End Sub

        Public Overridable Sub _CollapseInternalNoLayout(index As UInteger, ph As Phase, Optional side As VDF.FeederSide = VDF.FeederSide.One)
            _Collapse(index, ph, side)
            AfterModification()
        End Sub

        Protected Sub _Collapse(index As UInteger, ph As Phase, side As VDF.FeederSide)
            Source.Collapse(index, side)
            Source.LayoutDependentDevices(index, side)
            ' A, B and N occupy a single way. Any other phase also collapses the two following
            ' ways.
            Select Case ph
                Case Phase.A, Phase.B, Phase.N
                Case Else
                    Source.Collapse(index + 1, side)
                    Source.LayoutDependentDevices(index + 1, side)
                    Source.Collapse(index + 2, side)
                    Source.LayoutDependentDevices(index + 2, side)
            End Select
        End Sub

        Public Overridable Sub _ExpandInternal(index As UInteger, ph As Phase, Optional _offset As UInteger = 0, Optional side As VDF.FeederSide = VDF.FeederSide.One)
            Source.Expand(index, side)
            ' Every way of a multi-way circuit is expanded before connections are reset, and the
            ' layout runs last.
            Select Case ph
                Case Phase.A, Phase.B, Phase.N
                Case Else
                    Source.Expand(index + 1, side)
                    Source.Expand(index + 2, side)
            End Select
            _reset_connections_from_element_index(index, _offset, side)
            _RunLayout(side)
        End Sub


        Public Overridable Sub InstallDevice(device As VDF.Device, index As UInteger, Optional _offset As UInteger = 0, Optional side As VDF.FeederSide = VDF.FeederSide.One)
            Source.InstallDevice(device, index, side)
            ' Device installs reset connections before HandleAdjustment, so the adjusted layout
            ' uses the new connections.
            _reset_connections_from_element_index(index, _offset, side)
            HandleAdjustment(side)
        End Sub

        Public Overridable Sub InstallExternalDevice(device As VDF.Device, index As UInteger, Optional side As VDF.FeederSide = VDF.FeederSide.One, Optional offset As UInteger = 0)
            Source.InstallExternalDevice(device, index, side)
            _reset_external_connection(Internal, index, offset, side)
            HandleAdjustment(side)
        End Sub

        Public Overridable Sub InstallCPD(device As VDF.Device, index As UInteger, Optional side As VDF.FeederSide = VDF.FeederSide.One, Optional offset As UInteger = 0)
            Source.InstallCPD(device, index, side)
            _reset_external_connection(Internal, index, offset, side)
            HandleAdjustment(side)
        End Sub

        Public Overridable Sub InstallRCD(device As VDF.Device, index As UInteger, Optional side As VDF.FeederSide = VDF.FeederSide.One, Optional offset As UInteger = 0)
            Source.InstallRCD(device, index, side)
            _reset_external_connection(Internal, index, offset, side)
            HandleAdjustment(side)
        End Sub

        Public Overridable Sub InstallGEMCReader(device As VDF.Device, index As Integer, Optional side As VDF.FeederSide = VDF.FeederSide.One, Optional offset As Integer = 0)
            Source.InstallGEMCReader(device, index, side)
            _reset_external_connection(Internal, index, offset, side)
            HandleAdjustment(side)
        End Sub

        Public Overridable Sub InstallDeviceAt(device As VDF.Device, index As UInteger, lindex As UInteger, Optional _offset As UInteger = 0, Optional side As VDF.FeederSide = VDF.FeederSide.One)
            Source.InstallDeviceAt(device, index, lindex, side)
            _reset_connections_from_element_index(index, _offset, side)
            HandleAdjustment(side)
        End Sub

    End Class
End Namespace
