' Pages, restores, collapses and expands the ways of a feeder layout, installs devices on them and
' rebuilds their connections afterwards. Each public operation hands the state change to Source,
' rebuilds connections for the affected way, then either runs the layout (_RunLayout or
' HandleAdjustment) or only calls AfterModification. When Atoms is a paired container, a global
' index at or above HalfLength means side Two, with the local index found by subtracting
' HalfLength. A circuit whose phase is not r, s or t is handled as filling three consecutive ways
' starting at its index.
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Namespace Layouts
    
    Partial Public MustInherit class StandardLayout(Of SourceType As {Class,Primitives.FeederOM,new})
        inherits BasicLayout(Of SourceType)

        ''' <summary>
        ''' Maps a global way index to side and local index before resetting, e.g. HalfLength 12 and
        ''' index 14 give local index 2 on side Two. The circuit is looked up with the unadjusted
        ''' global index.
        ''' </summary>
        Public Overrides Sub _reset_connections_from_index(ByVal index As UInt32)
            Dim _current_circuit As CircuitOM = _circuit_extended(index, False)
            Dim _current_side As feederside = FeederSide.One
            If (TypeOf Atoms is Groups.WaysContainerPair(Of CircuitOM) Or TypeOf Atoms is Groups.ContainerPair(Of CircuitOM)) Then
                ' HalfLength is read late-bound through Object because both pair types expose it
                ' but Atoms is not typed as either.
                Dim _half_length = CType(Atoms, Object).HalfLength
                If Not (index < _half_length) Then
                    index -= _half_length
                    _current_side = FeederSide.Two
                End If
            End If
            ' An empty way has no phase to reset from, so nothing is done.
            If (_current_circuit Is Nothing) Then Exit Sub
            Me._reset_connections_from_phase(index,_current_circuit.Phase, _current_side)
        End Sub

        Protected Sub _reset_connections_from_occupied_index(ByVal index As UInteger, Optional ByVal _offset as UInteger = 0, Optional ByVal side as FeederSide = FeederSide.One)
            ' The element is read at index plus offset, but only the unshifted index goes on to
            ' the reset.
            Dim _circuit as CircuitOM = Atoms.ElementAt(CInt(index + _offset))
            _reset_connections_from_phase (index,_circuit.Phase, side)
        End Sub

        ''' <summary>
        ''' Resolves the circuit through the way lookup and, when no circuit is found, derives a
        ''' phase from the position so an empty way still gets reset connections.
        ''' </summary>
        Protected Sub _reset_connections_from_element_index(ByVal index As UInteger, Optional ByVal _offset as UInteger = 0, Optional ByVal side as FeederSide = FeederSide.One)
            Dim _original_index As UInteger = index
            Dim _circuit As CircuitOm =  Groups.Functions._find_element_from_way(index, _offset, Atoms)
            If (_circuit Is Nothing) Then
                ' The reset after a failed lookup uses the index exactly as the caller gave it.
                index = _original_index
                ' Ways cycle r, s, t, so index 7 gives 7 Mod 3 = 1 and is reset as phase s.
                Select Case index Mod 3
                    Case 0
                        Me._reset_connections_from_phase (_original_index, ElectricalOMCommon.Elements.Phase.r, side)
                    Case 1
                        Me._reset_connections_from_phase (_original_index, ElectricalOMCommon.Elements.Phase.s, side)
                    Case 2
                        Me._reset_connections_from_phase (_original_index, ElectricalOMCommon.Elements.Phase.t, side)
                End Select
            Else
                Me._reset_connections_from_phase (index,_circuit.Phase, side)
            End If
        End Sub

        Public Overrides Sub _reset_ways()
            ' The undo check runs before any connection is touched.
            Me._check_undo
            Dim _size as UInteger = Atoms.Length
            Dim current_circuit As CircuitOM
            ' Tracks ways already reset so the three ways of a multi-phase circuit are reset once,
            ' from their first way.
            _list_of_indexes_treated_for_reset = new List(Of UInt32)
            For i As Int32 = 0 To _size - 1
                current_circuit = Me._circuit_extended(i, False)
                If Not _list_of_indexes_treated_for_reset.Contains(i) Then
                    _list_of_indexes_treated_for_reset.Add(i)
                    If (Not current_circuit Is Nothing) Then
                        _reset_all_connections_from_phase (_internal_index(i),current_circuit.Phase,_side(i))
                        If Not Elements.Functions._single_phase(current_circuit.Phase) Then
                            ' A multi-phase circuit at way 3 marks ways 4 and 5, so they are
                            ' skipped as separate circuits.
                            _list_of_indexes_treated_for_reset.Add(i+1)
                            _list_of_indexes_treated_for_reset.Add(i+2)
                        End If
                    Else
                        ' Empty ways still get their connections reset, just without a phase.
                        _reset_all_connections_without_phase (_internal_index(i),_side(i))
                    End If
                End If
            Next
            ' The tracking list exists only for the length of this pass.
            _list_of_indexes_treated_for_reset = nothing
        End Sub

        ''' <summary>
        ''' Unlike _reset_ways, this resets every occupied way on its own, skips nothing for
        ''' multi-phase circuits and leaves empty ways untouched.
        ''' </summary>
        Public Overrides Sub _reset_ways_alt()
            Me._check_undo
            Dim _size as UInteger = Atoms.Length
            Dim current_circuit As CircuitOM
            For i As Int32 = 0 To _size - 1
                current_circuit = Me._circuit_extended(i, False)
                If (Not current_circuit Is Nothing) Then
                    _reset_connections_from_phase (_internal_index(i),current_circuit.Phase,_side(i))
                End If
            Next
        End Sub

        Public Overrides Sub PageInternal(ByVal index As UInt32)
            MyBase.CollapseContainer(index)
        End Sub

        ''' <summary>
        ''' Pages the way and then runs the layout for that side. _PageNoLayout below does the same
        ''' paging but only calls AfterModification.
        ''' </summary>
        Public Overridable Sub _PageInternal(ByVal index As UInt32, ByVal circuit As CircuitOM, Optional ByVal offset As UInt32 = 0, Optional ByVal side As FeederSide = FeederSide.one )
            Dim _circuit As CircuitOM = Me._circuit_extended(index + offset, False)
            ' The description comes from the tree node of the circuit already at index plus
            ' offset, not from the circuit being paged in.
            Me._Page(index, circuit,offset,CType(_circuit.TreeNode, ElectricalOMCommon.element).getDescriptionForSchematic,side)
            Me._RunLayout(side, True)
        End Sub

        Public Overridable Sub _PageNoLayout(ByVal index As UInt32, ByVal circuit As CircuitOM, Optional ByVal offset As UInt32 = 0, Optional ByVal side As FeederSide = FeederSide.one )
            Dim _circuit As CircuitOM = Me._circuit_extended(index + offset, False)
            Me._Page(index, circuit,offset,CType(_circuit.TreeNode, ElectricalOMCommon.element).getDescriptionForSchematic,side)
            Me.AfterModification
        End Sub

        Protected sub _Page(ByVal index As UInt32, ByVal circuit As CircuitOM, ByVal offset As UInt32, ByVal description As String, ByVal side As feederside )
            Dim _circuit As CircuitOM = Me._circuit_extended(index + offset, False)
            ' The tree node of the circuit in the way is the default element handed to
            ' Source.Page.
            Dim element as ElectricalOmCommon.element = _circuit.TreeNode

            If TypeOf _circuit Is SwitchBoardOM Then
                dim board as SwitchBoardOM = _circuit
                try 
                    ' For a switchboard, the entry in Switchboards at the position of this layout
                    ' in its Supplies is used instead. Any failure of this lookup is swallowed,
                    ' and the default element stays.
                    dim _electrial_board as ElectricalOMCommon.Tree.TreeNode = board.Switchboards(board.Supplies.IndexOf(Me)).TreeNode
                    If Not _electrial_board Is Nothing Then
                    element = _electrial_board
                    End If
                Catch e As Exception
                End Try
                
            End If
            ' The incomer comes from the circuit argument, while element and description come from
            ' the way's current circuit.
            Me.Source.Page(element,index,circuit.Incomer(),description,side)
            ' Source.Page gets the local index; the offset is used only when rebuilding the
            ' external connection.
            Me._reset_external_connection(Me.Internal,index,offset,side)
            Me.Update
        End sub

        ''' <summary>
        ''' Restores only when the way holds a LayoutOM that is not Untethered. Any exception,
        ''' including one from the layout run or the switchboard handler, ends the restore with
        ''' nothing reported.
        ''' </summary>
        Protected Sub _Restore(ByVal index As UInt32, Optional ByVal offset As UInt32 = 0, Optional ByVal side As FeederSide = FeederSide.one)
            Try
                Dim _circuit As CircuitOM = Me._circuit_extended(index + offset, False)
                Dim _switchboard As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
                If TypeOf _circuit Is LayoutOM AndAlso Not (Ctype(_circuit,LayoutOM)).Untethered Then
                    Me._RestoreInternal(index,offset,side)
                    Me._RunLayout(side, True)
                    ' The switchboard is told of the restore only after the layout has been rerun.
                    If Not _switchboard Is Nothing Then _switchboard._HandleRestore(False)
                End IF
            Catch ex As Exception

            End Try
        End Sub

        Protected Sub _RestoreInternal(ByVal index As UInt32, Optional ByVal offset As UInt32 = 0,Optional ByVal side As feederside = FeederSide.one)
            Me.Source.Restore(index,side)
            Me._reset_external_connection(Me.Internal,index,offset,side)
            Me.Update
        End Sub

        ''' <summary>
        ''' Converts a global index into side and local index, e.g. HalfLength 10 and index 13 call
        ''' _RestoreInternal(3, 10, Two). Without a paired container the index is used as is, on
        ''' side One with offset 0.
        ''' </summary>
        Public Sub RestoreInternal(ByVal index As UInteger)
            Dim _paired_atoms as Groups.WaysContainerPair(Of CircuitOm) = TryCast(Me.Atoms, Groups.WaysContainerPair(Of CircuitOM))
            Dim _pair As Groups.ContainerPair(Of CircuitOM) = TryCast(Me.Atoms, Groups.ContainerPair(Of CircuitOM))
            Dim _half_length As UInt32
            If Not _paired_atoms Is Nothing Then
                _half_length = _paired_atoms.HalfLength
                If (index < _half_length)
                    _RestoreInternal(index,0, FeederSide.One)
                Else
                    _RestoreInternal(index - _half_length,_half_length, FeederSide.Two)
                end if
            ElseIf Not _pair Is Nothing Then
                _half_length = _pair.HalfLength
                If (index < _half_length)
                    _RestoreInternal(index,0, FeederSide.One)
                Else
                    _RestoreInternal(index - _half_length,_half_length, FeederSide.Two)
                end if
            Else
                _RestoreInternal(index)
            End If
        End Sub


        ''' <summary>
        ''' Collapses and then adjusts the layout for the side. The NoLayout variant below only
        ''' calls AfterModification.
        ''' </summary>
        Public Overridable Sub _CollapseInternal(ByVal index As UInt32, ByVal ph As ElectricalOMCommon.Elements.Phase, Optional ByVal side As FeederSide = FeederSide.one)
            Me._Collapse(index,ph,side)
            Me.HandleAdjustment(side)
        End Sub

        Public Overridable Sub _CollapseInternalNoLayout(ByVal index As UInt32, ByVal ph As ElectricalOMCommon.Elements.Phase, Optional ByVal side As FeederSide = FeederSide.one)
            Me._Collapse(index,ph,side)
            Me.AfterModification
        End Sub

        Protected Overloads sub _Collapse(ByVal index As UInt32, ByVal ph As ElectricalOMCommon.Elements.Phase, ByVal side As feederside)
             Me.Source.Collapse(Index,side)
            Me.Source.LayoutDependentDevices(Index,side)
            ' The r, s and t case is deliberately empty: a single-phase circuit collapses only its
            ' own way.
            Select case ph
                case ElectricalOMCommon.Elements.Phase.t, ElectricalOMCommon.Elements.Phase.s, ElectricalOMCommon.Elements.Phase.r
                Case Else
                    ' For any other phase the next two ways are collapsed too, e.g. a circuit at 6
                    ' collapses ways 6, 7 and 8, each followed by LayoutDependentDevices.
                    Me.Source.Collapse(index + 1, side)
                    Me.Source.LayoutDependentDevices(index + 1, side)

                    Me.Source.Collapse(index + 2, side)
                    Me.Source.LayoutDependentDevices(index + 2, side)
            End Select
        End sub

        Public Overridable Sub _ExpandInternal(ByVal index As UInt32, ByVal ph As ElectricalOMCommon.Elements.Phase, Optional ByVal _offset as UInteger = 0 ,Optional ByVal side As FeederSide = FeederSide.one)
            ' Expansion mirrors _Collapse, spanning three ways for a multi-phase circuit, but
            ' without LayoutDependentDevices.
            Me.Source.Expand(Index,side)
            Select case ph
                case ElectricalOMCommon.Elements.Phase.t, ElectricalOMCommon.Elements.Phase.s, ElectricalOMCommon.Elements.Phase.r
                Case Else
                    Me.Source.Expand(index + 1, side)

                    Me.Source.Expand(index + 2, side)
            End Select
            ' Connections are rebuilt only for the first way of the expanded circuit, before the
            ' layout is run.
            Me._reset_connections_from_element_index(index, _offset, side)
            Me._RunLayout(side, True)
        End Sub

        ''' <summary>
        ''' Installs into the way, rebuilds connections from the element found for that way, then
        ''' adjusts the layout.
        ''' </summary>
        Public Overridable Sub InstallDevice(ByVal device As VDFTypes.Device, ByVal index As UInt32, Optional ByVal _offset as UInteger = 0, Optional ByVal side As FeederSide = FeederSide.one)
            Me.Source.InstallDevice(device,index,side)
            Me._reset_connections_from_element_index (Index, _offset , Side)
            Me.HandleAdjustment(Side)
        End Sub

        ''' <summary>
        ''' Optional side comes before offset here and in InstallCPD, the reverse of InstallDevice,
        ''' so positional callers must take care.
        ''' </summary>
        Public Overridable Sub InstallExternalDevice(ByVal device As VDFTypes.Device, ByVal index As UInt32, Optional ByVal side As FeederSide = FeederSide.one, Optional ByVal offset As UInteger = 0)
            Me.Source.InstallExternalDevice(device,index,side)
            ' Externally installed devices rebuild only the external connection of the way, not
            ' its phase connections.
            Me._reset_external_connection(Me.Internal,index,offset,Side)
            Me.HandleAdjustment(Side)
        End Sub

        ''' <summary>
        ''' A CPD is installed the same way as an external device: the external connection is
        ''' rebuilt, then the layout for the side is adjusted.
        ''' </summary>
        Public Overridable Sub InstallCPD(ByVal device as VDFTypes.Device, ByVal index as Uint32, Optional ByVal side As FeederSide = FeederSide.one, Optional ByVal offset As Uint32 = 0)
            Me.Source.InstallCPD(device,index,side)
            Me._reset_external_connection(Me.Internal,index,offset,side)
            Me.HandleAdjustment(side)
        End Sub

    end class
End Namespace
