Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFXManager
Imports MiviTro.Geometry
Imports PelmeRa.VDFTypes

Namespace Layouts

    ''' <summary>
    ''' Base layout for feeders, where SourceType must be a FeederOM class with a parameterless
    ''' constructor. Paging, restoring, collapsing, expanding and installing all go through Source,
    ''' then redraw or adjust the given side.
    ''' </summary>
    <Serializable()> _
    Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

#Region "public methods"

        ''' <summary>
        ''' This is private and should only be used internally
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="side"></param>
        ''' <remarks></remarks>
        Public Sub _reset_all_connections_without_phase(ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.one)
            ' Connections are reset before the external device is reconnected to this way's
            ' internal connection, and external devices are repositioned last.
            Internal._reset_connections_suppress_event(index, side)
            Internal._external_device_connection(index, Internal.ConnectionInternal(index, side), side)
            Internal._reposition_external_devices(index, side)
        End Sub

        Protected Overridable Sub _reset_connections_from_index(ByVal index As UInteger, ByVal _circuit As Primitives.CircuitOM)
            ' Splits a combined index into its side-relative index and side before resetting from
            ' the circuit's phase.
            _reset_connections_from_phase(_internal_index(index), _circuit.Phase, _side(index))
        End Sub

        ''' <summary>
        ''' This resets the aux connections
        ''' </summary>
        ''' <param name="index"></param>
        ''' <remarks></remarks>
        Public Overrides Sub _reset_connections_from_index(ByVal index As UInteger)

            Dim _circuit As CircuitOM = _circuit_extended(index, False)

            Dim side As FeederSide = FeederSide.one

            ' For paired containers, indexes from HalfLength upward belong to side two and are
            ' made relative to it. With HalfLength 12, index 15 becomes way 3 on side two. The
            ' circuit itself is looked up before this split, using the combined index.
            If TypeOf Atoms Is WaysContainerPair(Of CircuitOM) Or TypeOf Atoms Is ContainerPair(Of CircuitOM) Then
                Dim _half_ As Object = CObj(Atoms).HalfLength

                If Not index < _half_ Then
                    index -= _half_
                    side = FeederSide.two
                End If
            End If

            ' When there is no circuit at the way, nothing is reset, not even the auxiliary
            ' cabling.
            If _circuit Is Nothing Then Exit Sub

            _reset_connections_from_phase(index, _circuit.Phase, side)
        End Sub

        Protected Sub _reset_connections_from_occupied_index(ByVal index As UInteger, Optional ByVal _offset As UInteger = 0, Optional ByVal side As FeederSide = FeederSide.one)

            Dim _element_ As CircuitOM = Atoms.ElementAt(index + _offset)

            _reset_connections_from_phase(index, _element_.Phase, side)

        End Sub

        Protected Sub _reset_connections_from_element_index(ByVal index As UInteger, Optional ByVal _offset As UInteger = 0, Optional ByVal side As FeederSide = FeederSide.one)

            Dim _tmp As UInteger = index
            Dim element As CircuitOM = Groups.Functions._find_element_from_way(index, _offset, Atoms)

            If element Is Nothing Then

                index = _tmp

                ' With no element found on the way, the phase comes from the way position alone.
                ' Index 7 gives 7 Mod 3 = 1, so red; multiples of 3 give none.
                Select Case index Mod 3
                    Case 0
                        _reset_connections_from_phase(_tmp, Phase.none, side)
                    Case 1
                        _reset_connections_from_phase(_tmp, Phase.red, side)
                    Case 2
                        _reset_connections_from_phase(_tmp, Phase.blue, side)
                End Select

                Exit Sub
            End If

            _reset_connections_from_phase(index, element.Phase, side)
        End Sub

        Protected Sub _reset_connections_external_devices(ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.one)
            Internal._reset_connections_external_devices(index, side)
        End Sub

        ''' <summary>
        ''' This is another faster way of resetting the connectors it attempts to reset all connectors and aux cabling by first resetting the first circuit of the way.
        ''' Then proceeding to eleminate any element update procedure for that way.
        ''' This is safer because it avoids the handleSelectionChanged method from the basicSchema to be resetting aux cabling
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub _reset_ways()
            ' _check_undo runs before any way is reset.
            _check_undo()
            Dim _length_ As UInteger = Atoms.Length
            _list_of_indexes_treated_for_reset = New List(Of UInteger)
            Dim _circuit As CircuitOM
            For i As Integer = 0 To _length_ - 1

                _circuit = _circuit_extended(i, False)

                ' A circuit that is not single phase spans this way and the next two, so those two
                ' are marked as treated and skipped. A single-phase or empty way marks only
                ' itself.
                If Not _list_of_indexes_treated_for_reset.Contains(i) Then

                    _list_of_indexes_treated_for_reset.Add(i)

                    If Not _circuit Is Nothing Then
                        _reset_all_connections_from_phase(_internal_index(i), _circuit.Phase, _side(i))
                        If Not Elements.Functions._single_phase(_circuit.Phase) Then
                            _list_of_indexes_treated_for_reset.Add(i + 1)
                            _list_of_indexes_treated_for_reset.Add(i + 2)
                        End If
                    Else
                        _reset_all_connections_without_phase(_internal_index(i), _side(i))
                    End If
                End If
            Next

            ' The list is in use only during this pass and is Nothing afterwards.
            _list_of_indexes_treated_for_reset = Nothing
        End Sub

        Public Overrides Sub _reset_ways_alt()
            _check_undo()
            Dim _length_ As UInteger = Atoms.Length
            Dim _circuit As CircuitOM

            ' Unlike _reset_ways, nothing is skipped here. Each way of a multi-phase circuit
            ' triggers its own reset, and empty ways get no reset at all.
            For i As Integer = 0 To _length_ - 1

                _circuit = _circuit_extended(i, False)

                If Not _circuit Is Nothing Then
                    _reset_connections_from_phase(_internal_index(i), _circuit.Phase, _side(i))
                End If

            Next

        End Sub

        Public Overrides Sub PageInternal(ByVal index As UInteger)
            MyBase.CollapseContainer(index)
        End Sub

        Public Overrides Sub _PageCircuitInternal(ByVal _circuit As CircuitOM)

            Dim _index As Integer = _index_of_incl(_circuit)
            Dim _internal_index As UInteger = Me._internal_index(_index)

            Dim _side As FeederSide = Me._side(_index)

            ' The offset is the distance from the combined index to the side-relative one;
            ' combined 15 with internal 3 gives 12. It is a Long here and is converted to UInteger
            ' when passed on.
            Dim _offset As Long = _index - _internal_index

            _PageInternal(_internal_index, _circuit, _offset, _side)

        End Sub

        Public Overrides Sub _RestoreCircuitInternal(ByVal _circuit As CircuitOM)

            Dim _index As Integer = _index_of_incl(_circuit)

            ' A negative index means the circuit is not in this layout, so nothing is restored or
            ' adjusted.
            If Not _index >= 0 Then
                Exit Sub
            End If

            Dim _internal_index As UInteger = Me._internal_index(_index)

            Dim _side As FeederSide = Me._side(_index)
            Dim _offset As Long = _index - _internal_index

            _RestoreInternal(_internal_index, _offset, _side)

            HandleAdjustment(_side)
        End Sub

#End Region

#Region "modifiers"

        Public Overridable Sub _PageInternal(ByVal index As UInteger, ByVal circuit As Primitives.CircuitOM, Optional ByVal offset As UInteger = 0, Optional ByVal side As VDFTypes.FeederSide = FeederSide.one)

            ' The circuit is read at the combined index, index + offset. Its TreeNode must be an
            ' element here and a db in _Page, or the CType casts throw.
            Dim _circuit As CircuitOM = _circuit_extended(index + offset, False)

            _Page(index, circuit, offset, CType(_circuit.TreeNode, element).Description, side)

            _RunLayout(side, True)
        End Sub

        ''' <summary>
        ''' This pages the same way as _PageInternal but ends with AfterModification instead of
        ''' running the layout.
        ''' </summary>
        Public Overridable Sub _PageNoLayout(ByVal index As UInteger, ByVal circuit As Primitives.CircuitOM, Optional ByVal offset As UInteger = 0, Optional ByVal side As VDFTypes.FeederSide = FeederSide.one)

            Dim _circuit As CircuitOM = _circuit_extended(index + offset, False)

            _Page(index, circuit, offset, CType(_circuit.TreeNode, element).Description, side)

            AfterModification()
        End Sub

        Protected Sub _Page(ByVal index As UInteger, ByVal circuit As Primitives.CircuitOM, ByVal offset As UInteger, ByVal description As String, ByVal side As FeederSide)

            Dim _circuit As CircuitOM = _circuit_extended(index + offset, False)

            Dim model_db As db = CType(_circuit.TreeNode, db)

            Source.Page(model_db, index, circuit.Incomer(), description, side)

            _reset_external_connection(Internal, index, offset, side)

            Update()

        End Sub

        Protected Sub _Restore(ByVal index As UInteger, Optional ByVal offset As UInteger = 0, Optional ByVal side As FeederSide = FeederSide.one)

            ' Any exception in the restore is caught and dropped, so callers see no failure.
            Try

                Dim _circuit As CircuitOM = _circuit_extended(index + offset, False)

                Dim swb As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)

                ' Only a LayoutOM that is not untethered is restored; other circuits are left as
                ' they are. The switchboard is notified only after the layout has run.
                If TypeOf _circuit Is LayoutOM Then
                    If Not CType(_circuit, LayoutOM).Untethered Then
                        _RestoreInternal(index, offset, side)

                        _RunLayout(side, True)

                        If Not swb Is Nothing Then
                            swb._HandleRestore(False)
                        End If
                    End If
                End If

            Catch ex As Exception

            End Try

        End Sub

        Protected Sub _RestoreInternal(ByVal index As UInteger, Optional ByVal offset As UInteger = 0, Optional ByVal side As FeederSide = FeederSide.one)

            Source.Restore(index, side)

            _reset_external_connection(Internal, index, offset, side)

            Update()
        End Sub

        Public Sub RestoreInternal(ByVal index As UInteger)

            ' This is the same half split as in _reset_connections_from_index. Side two passes the
            ' half length as offset, so _RestoreInternal can reach the combined index.
            Dim _container As WaysContainerPair(Of CircuitOM) = TryCast(Atoms, WaysContainerPair(Of CircuitOM))
            Dim _container2 As ContainerPair(Of CircuitOM) = TryCast(Atoms, ContainerPair(Of CircuitOM))

            If Not _container Is Nothing Then
                Dim _half As UInteger = _container.HalfLength

                If index < _half Then
                    _RestoreInternal(index)
                Else
                    _RestoreInternal(index - _half, _half, FeederSide.two)
                End If


            Else
                If Not _container2 Is Nothing Then
                    Dim _half As UInteger = _container2.HalfLength

                    If index < _half Then
                        _RestoreInternal(index)
                    Else
                        _RestoreInternal(index - _half, _half, FeederSide.two)
                    End If

                Else
                    _RestoreInternal(index)
                End If
            End If

        End Sub

        Public Overridable Sub _CollapseInternal(ByVal index As UInteger, ByVal ph As Phase, Optional ByVal side As FeederSide = FeederSide.one)
            _Collapse(index, ph, side)
            HandleAdjustment(side)
        End Sub

        ''' <summary>
        ''' This ends with AfterModification rather than HandleAdjustment, so no layout adjustment
        ''' runs.
        ''' </summary>
        Public Overridable Sub _CollapseInternalNoLayout(ByVal index As UInteger, ByVal ph As Phase, Optional ByVal side As FeederSide = FeederSide.one)
            _Collapse(index, ph, side)
            AfterModification()
        End Sub

        Protected Sub _Collapse(ByVal index As UInteger, ByVal ph As Phase, ByVal side As FeederSide)
            Source.Collapse(index, side)
            Source.LayoutDependentDevices(index, side)
            ' None, red and blue act on the one way only. Every other phase also collapses the two
            ' following ways, index + 1 and index + 2.
            Select Case ph
                Case Phase.none
                Case Phase.red
                Case Phase.blue
                Case Else
                    Source.Collapse(index + 1, side)
                    Source.LayoutDependentDevices(index + 1, side)
                    Source.Collapse(index + 2, side)
                    Source.LayoutDependentDevices(index + 2, side)
            End Select

        End Sub

        Public Overridable Sub _ExpandInternal(ByVal index As UInteger, ByVal ph As Phase, _
                                      Optional ByVal _offset As UInteger = 0, Optional ByVal side As FeederSide = FeederSide.one)
            Source.Expand(index, side)

            Select Case ph
                Case Phase.none
                Case Phase.red
                Case Phase.blue
                Case Else
                    Source.Expand(index + 1, side)
                    Source.Expand(index + 2, side)
            End Select

            ' Connections are reset once, from the first way, after all of its ways are expanded.
            _reset_connections_from_element_index(index, _offset, side)

            _RunLayout(side, True)
        End Sub

        Public Overridable Sub InstallDevice(ByVal device As VDFTypes.Device, ByVal index As UInteger, _
                                                         Optional ByVal _offset As UInteger = 0, Optional ByVal side As FeederSide = FeederSide.one)
            Source.InstallDevice(device, index, side)
            _reset_connections_from_element_index(index, _offset, side)
            HandleAdjustment(side)
        End Sub

        Public Overridable Sub InstallExternalDevice(ByVal device As VDFTypes.Device, ByVal index As UInteger, _
                                                                 Optional ByVal side As FeederSide = FeederSide.one, Optional ByVal offset As UInteger = 0)

            Source.InstallExternalDevice(device, index, side)

            _reset_external_connection(Internal, index, offset, side)

            HandleAdjustment(side)
        End Sub

#End Region

    End Class

End Namespace
