' Handles a group's circuit-facing behaviour: the events it raises, cable and label changes passed
' to its Internal object, enumeration of its points, and walks up and down the group hierarchy.
' Most entry points call _check_undo before handing work to Internal, and some then call Update to
' refresh the group. Hierarchy walks guard against re-entry in two ways: a per-instance busy flag
' that is cleared on each exit path, or a visited list that the caller passes through the whole
' traversal. Undo and redo go to _undo_history, which is cast to concrete history types for
' action-id updates and replacement checks.
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports Wintellect.PowerCollections

Namespace Groups
Partial Public MustInherit Class BasicGroup(Of SourceType As {Class, FeederOM, New})
    Implements GroupOM
    Implements CircuitOM
    Implements IEnumerable(Of gPoint)
    Implements Runtime.Serialization.ISerializable
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner

#Region "events"
    ''' <summary>
    ''' NonSerialized keeps subscriber delegates out of the serialized state of the group; Shadows
    ''' hides same-named events declared in base types.
    ''' </summary>
    <NonSerialized()>
    Public Shadows Event RemoveFigureEvent As GroupOM.RemoveFigureEventEventHandler
    <NonSerialized()>
    Public Shadows Event AddFigureEvent As GroupOM.AddFigureEventEventHandler
    <NonSerialized()>
    Public Shadows Event Removed As CircuitOM.RemovedEventHandler Implements CircuitOM.Removed
    <NonSerialized()>
    Public Shadows Event DrawConductor As CircuitOM.DrawConductorEventHandler Implements CircuitOM.DrawConductor
    <NonSerialized()>
    Public Shadows Event NeedLayout As CircuitOM.NeedLayoutEventHandler Implements CircuitOM.NeedLayout
#End Region

#Region "CircuitOM"

    ''' <summary>
    ''' Has two paths: a plain circuit forwards its own cable label, and a switchboard forwards the
    ''' label of one eligible module for each matching position, then refreshes its own per-module
    ''' labels; _post_db_cable_change runs after either path.
    ''' </summary>
    Public Overridable Sub _db_cable_change(_db As CircuitOM) Implements CircuitOM._db_cable_change, Primitives.GroupOM._db_cable_change
        _check_undo()

        Dim _sb As SwitchBoardOM = TryCast(_db, SwitchBoardOM)
        Dim _element As element = _db.TreeNode
        If _sb Is Nothing Then
            ' A negative index means _db occupies no position here, so nothing is forwarded to
            ' Internal, though _post_db_cable_change still runs.
            Dim _index As Integer = _index_of(_db)

            If _index >= 0 Then
                Dim _internal_index As UInt32 = Me._internal_index(_index)
                Dim _side As VDFTypes.FeederSide = Me._side(_index)

                Internal._db_cable_change(_element.CableLabelForSchematic, _element.get_conductor_Block(), _internal_index, _side)

            End If

        Else
            ' Only positions holding this same switchboard instance are considered; other circuits
            ' and switchboards are skipped.
            For Each pi As PositionInformation In _position_information()
                If pi._circuit IsNot Nothing Then
                    Dim sb = TryCast(pi._circuit, SwitchBoardOM)
                    If sb IsNot Nothing AndAlso sb Is _sb Then
                        Dim _index As UInt32 = pi._index
                        ' The ActiveSupplyIndex >= 0 test must come first so SuppliesIndexes is
                        ' never indexed with -1; a position is used only when it is the
                        ' switchboard's active supply.
                        If _sb.ActiveSupplyIndex >= 0 AndAlso _sb.SuppliesIndexes(_sb.ActiveSupplyIndex) = _index Then
                            For i = 0 To _sb.Switchboards.Length - 1

                                If _sb.Switchboards(i) IsNot Nothing Then
                                    ' A module qualifies when its switch is closed, or when the
                                    ' switchboard has only one module, in which case the switch
                                    ' state is ignored.
                                    If _sb.GetIsClosedSwitch(i) OrElse _sb.Switchboards._ModulesCount = 1 Then
                                        Dim _include_in_list As Boolean = True
                                        If TypeOf _sb.Supplies(i).TreeNode Is supply Then
                                            ' A supply in a parallel set of more than one
                                            ' non-identical source is excluded; for example, a
                                            ' count of 2 with the supply in its own set gives
                                            ' _include_in_list = False.
                                            If CType(_sb.Supplies(i).TreeNode, supply).ParallelNonIndenticalSourcesCount > 1 AndAlso CType(_sb.Supplies(i).TreeNode, supply).ParallelNonIndenticalSources.Contains(CType(_sb.Supplies(i).TreeNode, supply)) Then
                                                _include_in_list = False
                                            End If
                                        End If
                                        If _include_in_list Then
                                            Dim _internal_index As UInt32 = Me._internal_index(_index)
                                            Dim _side As VDFTypes.FeederSide = Me._side(_index)

                                            Dim _db_tree_node As DistributionBoard = _sb.Switchboards(i).TreeNode
                                            Internal._db_cable_change(_db_tree_node.CableLabelForSchematic, CType(_db_tree_node, element).get_conductor_Block(), _internal_index, _side)

                                            ' Exit For stops at the first eligible module, so each
                                            ' matching position receives exactly one label.
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next

                        End If
                    End If
                End If
            Next

            ' This loop runs for the switchboard itself, independent of which position matched
            ' above, and writes a conductor label for every closed module; unlike the first loop,
            ' a single-module switchboard whose switch is open is skipped here.
            For i = 0 To _sb.Switchboards.Length - 1
                If _sb.Switchboards(i) IsNot Nothing AndAlso _sb.GetIsClosedSwitch(i) Then
                    Dim _include_in_list As Boolean = True
                    If TypeOf _sb.Supplies(i).TreeNode Is supply Then
                        If CType(_sb.Supplies(i).TreeNode, supply).ParallelNonIndenticalSourcesCount > 1 AndAlso CType(_sb.Supplies(i).TreeNode, supply).ParallelNonIndenticalSources.Contains(CType(_sb.Supplies(i).TreeNode, supply)) Then
                            _include_in_list = False
                        End If
                    End If
                    If _include_in_list Then
                        Dim _db_node As DistributionBoard = _sb.Switchboards(i).TreeNode
                        _sb.Internal._conductor_label_q(i, _db_node.CableLabelForSchematic, CType(_db_node, element).get_conductor_Block())
                    End If
                End If

            Next i
        End If

        _post_db_cable_change()
    End Sub

    ''' <summary>
    ''' Passes the label straight to Internal after the undo check; unlike CableSymbolization it
    ''' does not call Update.
    ''' </summary>
    Public Sub _conductor_label(label As String) Implements CircuitOM._conductor_label
        _check_undo()

        Internal._conductor_label(label)
    End Sub

    Public Sub _general_label(label As String) Implements CircuitOM._general_label
        _check_undo()

        Internal._general_label(label)
    End Sub

    ''' <summary>
    ''' Empty in this class; the group does nothing unless a derived class overrides it.
    ''' </summary>
    Public Overridable Sub GeneralDescription(Optional calcUpdate As Boolean = False) Implements Primitives.CircuitOM.GeneralDescription

    End Sub

    ''' <summary>
    ''' The undo check runs even on this read path before the string is taken from Internal.
    ''' </summary>
    Public Function CableSymbolizationString() As String Implements Primitives.CircuitOM.CableSymbolizationString
        _check_undo()

        Return Internal.CableSymbolizationString
    End Function

    Public Overridable Sub CableSymbolization(Optional redraw As Boolean = True, Optional for_refresh As Boolean = False) Implements Primitives.CircuitOM.CableSymbolization
        _check_undo()
        ' The source circuit labels its own figure's conductor (the figure has no such member).
        CObj(_source)._CableSymbolization()
        ' Refreshes the group after the source has relabelled its conductor.
        Update()
    End Sub

    ''' <summary>
    ''' Internal performs the change, then Update refreshes the group.
    ''' </summary>
    Public Overridable Sub IncomerDevice() Implements Primitives.CircuitOM.IncomerDevice
        _check_undo()
        Internal.IncomerDevice()
        Update()
    End Sub
#End Region


#Region "GroupOM interface for circuits"
    ''' <summary>
    ''' Point enumeration is delegated entirely to Internal.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator(Of gPoint) Implements IEnumerable(Of gPoint).GetEnumerator
        Return Internal.GetEnumerator
    End Function

    Public Function GetEnumerator_() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
        ' The non-generic enumerator goes through the generic one, so both yield the same
        ' sequence.
        Return Me.GetEnumerator
    End Function

    Public Shadows Function CompareTo(other As ComparableBaseOM) As Integer Implements CircuitOM.CompareTo
        ' Identity is settled here as 0 without consulting Internal.
        If other Is Me Then Return 0
        Return Internal.CompareTo(other)
    End Function
#End Region

#Region "Overrides"
    Public Overridable WriteOnly Property Modules As Object Implements GroupOM.Modules
        Set(value As Object)
            ' Resize runs first so the labels are recreated against the new module layout.
            Me.Resize(value)
            _recreate_db_labels()
        End Set
    End Property
#End Region

#Region "relationship with other groups"
    ''' <summary>
    ''' The body is empty, so this always returns False.
    ''' </summary>
    Public Function _upstream(_circuit As CircuitOM) As Boolean Implements CircuitOM._upstream, Primitives.GroupOM._upstream

    End Function

    'should be overwritten as necessary
    Public Overridable Function _downstream(_circuit As CircuitOM) As Boolean Implements CircuitOM._downstream, Primitives.GroupOM._downstream
        ' The busy flag makes a re-entrant call on this instance, as in a cycle, return False
        ' instead of recursing forever; the result is True when _circuit sits in one of this
        ' group's positions or anywhere below a nested group.
        If _going_downstream = False Then
            _going_downstream = True
            Dim result As Boolean

            For Each pi As PositionInformation In _position_information()
                If pi._circuit Is _circuit Then
                    result = True
                    _going_downstream = False
                    Return result
                Else
                    Dim g As GroupOM = TryCast(pi._circuit, GroupOM)
                    If g IsNot Nothing Then
                        If g._downstream(_circuit) Then
                            result = True
                            _going_downstream = False
                            Return result
                        End If
                    End If
                End If
            Next
            _going_downstream = False
        End If
    End Function

    Public Overridable Function _downstream_for_layer_transfer(_circuit As CircuitOM, _begun_dispose As Boolean, ByRef visited As List(Of CircuitOM)) As Boolean Implements Primitives.GroupOM._downstream_for_layer_transfer
        ' visited is shared across the whole traversal, so a group reached a second time answers
        ' False and is not walked again.
        If visited.Contains(Me) Then Return False
        visited.Add(Me)
        Dim result As Boolean = False
        If _going_downstream_for_layer_transfer = False Then
            _going_downstream_for_layer_transfer = True

            For j = 0 To Me.Atoms.Length - 1
                Dim atom As CircuitOM = Me.Atoms(j)
                If atom Is Nothing Then
                    ' An empty atom slot falls back to the switchboard at the same index.
                    atom = Me.AllSwitchboards(j)
                End If
                If atom IsNot Nothing Then
                    Dim sb As SwitchBoardOM = TryCast(atom, SwitchBoardOM)
                    Dim g As GroupOM = TryCast(atom, GroupOM)
                    If sb IsNot Nothing Then
                        sb = sb.ActiveSwitchboard
                        ' A switchboard is followed only when this group is its active supply
                        ' during normal use, or its layout manager while disposing; for example,
                        ' with _begun_dispose True, a switchboard supplied by Me but laid out by
                        ' another group is not followed.
                        If (sb.ActiveSupply Is Me AndAlso _begun_dispose = False) OrElse (sb.LayoutManager Is Me AndAlso _begun_dispose) Then
                            If sb Is _circuit OrElse sb._downstream_for_layer_transfer(_circuit, _begun_dispose, visited) Then
                                result = True
                                _going_downstream_for_layer_transfer = False
                                Return result
                            End If
                        End If
                    ElseIf g IsNot Nothing Then
                        If g Is _circuit OrElse g._downstream_for_layer_transfer(_circuit, _begun_dispose, visited) Then
                            result = True
                            _going_downstream_for_layer_transfer = False
                            Return result
                        End If
                    End If
                End If
            Next
            _going_downstream_for_layer_transfer = False
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns the parent group first, followed by the parent's own ancestors, so the nearest group
    ''' comes first; a re-entrant call returns an empty set.
    ''' </summary>
    Public Overridable Function _upstream_groups() As OrderedSet(Of GroupOM) Implements Primitives.GroupOM._upstream_groups
        Dim result As New OrderedSet(Of GroupOM)

        If _getting_upstream_groups = False Then
            _getting_upstream_groups = True
            If Me.Group IsNot Nothing Then
                result.Add(Me.Group)
                result.AddMany(Me.Group._upstream_groups)
            End If
            _getting_upstream_groups = False
        End If

        Return result
    End Function

    ''' <summary>
    ''' Collects groups depth first, each child before its descendants; with _flow False an empty
    ''' atom slot falls back to that index's active switchboard, and with _flow True only group
    ''' atoms count.
    ''' </summary>
    Public Function _downstream_groups(Optional _flow As Boolean = False) As OrderedSet(Of GroupOM) Implements Primitives.GroupOM._downstream_groups
        Dim result As New OrderedSet(Of GroupOM)

        If _retrieving_downstream_groups = False Then
            _retrieving_downstream_groups = True
            For i = 0 To Me.Atoms.Length - 1
                Dim circuit As GroupOM = TryCast(Me.Atoms(i), GroupOM)
                If circuit Is Nothing And _flow = False Then
                    Dim sb As SwitchBoardOM = Me.AllSwitchboards(i)
                    If sb IsNot Nothing Then
                        circuit = sb.ActiveSwitchboard
                    End If
                End If
                If circuit IsNot Nothing Then
                    result.Add(circuit)
                    ' The nested call uses the default _flow False, so switchboard fallbacks are
                    ' included below the first level even when the caller passed True.
                    result.AddMany(circuit._downstream_groups)
                End If
            Next
            _retrieving_downstream_groups = False
        End If
        Return result
    End Function

    Public Function _downstream_groups_not_eligible_for_supply(ByRef visited_g As List(Of CircuitOM)) As OrderedSet(Of GroupOM) Implements Primitives.GroupOM._downstream_groups_not_eligible_for_supply
        ' Nothing signals an already-visited group; callers check for it, as on the lines below.
        If visited_g.Contains(Me) Then Return Nothing
        visited_g.Add(Me)
        Dim result As New OrderedSet(Of GroupOM)
        ' Only atoms that are groups are followed here; there is no switchboard fallback as in
        ' _downstream_groups.
        For i = 0 To Me.Atoms.Length - 1
            Dim g As GroupOM = TryCast(Me.Atoms(i), GroupOM)
            If g IsNot Nothing Then
                result.Add(g)
                Dim _downstream As OrderedSet(Of GroupOM) = g._downstream_groups_not_eligible_for_supply(visited_g)
                If _downstream IsNot Nothing Then
                    result.AddMany(_downstream)
                End If
            End If
        Next
        Return result
    End Function

    Public Sub _reorder_downstream_switchboards_supplies() Implements Primitives.GroupOM._reorder_downstream_switchboards_supplies
        ' Every downstream switchboard, reached through the switchboard fallback, reorders its
        ' supplies and then redraws its conductor.
        For Each g In _downstream_groups(False)
            Dim _sb As SwitchBoardOM = TryCast(g, SwitchBoardOM)
            If _sb IsNot Nothing Then
                _sb._perform_supplies_reordering()
                _sb.RaiseDrawConductor()
            End If
        Next
    End Sub

    Public Function DisablePrepareForCopy() As Guid Implements Primitives.CircuitOM.DisablePrepareForCopy
        ' Acts only while copying for undo, passing the request to Source; otherwise the function
        ' returns Guid's default value.
        If CopyingForUndo Then
            Return Source.DisablePrepareForCopy
        End If
    End Function

    Public Sub EnablePrepareForCopy(_guid As Guid) Implements Primitives.CircuitOM.EnablePrepareForCopy
        ' Hands the Guid from DisablePrepareForCopy back to Source, again only while copying for
        ' undo.
        If CopyingForUndo Then
            Source.EnablePrepareForCopy(_guid)
        End If
    End Sub
#End Region

#Region "undo redo actions id update"
    Public Sub _update_actions_id_for_redo(actions_id As UInt64) Implements ElectricalOMCommon.Undo.IUndoRedo._update_actions_id_for_redo
        ' The cast requires _undo_history to be a BasicUndoHistory; any other type throws
        ' InvalidCastException.
        CType(_undo_history, ElectricalOMCommon.Undo.BasicUndoHistory)._update_actions_id_for_redo(actions_id)
    End Sub

    Public Sub _update_actions_id_for_undo(actions_id As UInt64) Implements ElectricalOMCommon.Undo.IUndoRedo._update_actions_id_for_undo
        CType(_undo_history, ElectricalOMCommon.Undo.BasicUndoHistory)._update_actions_id_for_undo(actions_id)
    End Sub
#End Region

#Region "undo redo"
    <CodeAnalysis.SuppressMessage("Design", "CA1065:Do not raise exceptions in unexpected locations", Scope:="member", Target:="M:Groups.BasicGroup`1.Redo~System.Boolean")>
    Public Overridable Function Redo() As Boolean Implements ElectricalOMCommon.Undo.IUndoRedo.Redo
        ' Returns whatever the history reports for the redo attempt.
        Return _undo_history.Redo()
    End Function

    <CodeAnalysis.SuppressMessage("Design", "CA1065:Do not raise exceptions in unexpected locations", Scope:="member", Target:="M:Groups.BasicGroup`1.Undo~System.Boolean")>
    Public Overridable Function Undo() As Boolean Implements ElectricalOMCommon.Undo.IUndoRedo.Undo
        Return _undo_history.Undo()
    End Function

    Public Function _has_replacement_redo() As Boolean Implements Primitives.BaseOM._has_replacement_redo
        ' AndAlso means the cast to FiguresUndoHistory is attempted only when a redo exists.
        Return _undo_history.HasRedo AndAlso CType(_undo_history, Elements.FiguresUndoHistory)._has_replacement_redo()
    End Function

    Public Function _has_replacement_undo() As Boolean Implements Primitives.BaseOM._has_replacement_undo
        ' Mirrors the redo check: the cast happens only when an undo exists.
        Return _undo_history.HasUndo AndAlso CType(_undo_history, Elements.FiguresUndoHistory)._has_replacement_undo()
    End Function


    Protected Function _create_undo_action_from_copy(_copy As BasicGroup(Of SourceType))
        ' Records an undo item that pairs this group with _copy.
        _add_undo_item(New GroupReplaceUndoAction(Me, _copy))
    End Function

    Protected Overridable Function _create_undo_graphic()
        ' Records an undo item that replaces this group's figure.
        _add_undo_item(New Elements.ReplaceFigureUndoAction(Me))
    End Function
#End Region

End Class
End Namespace
