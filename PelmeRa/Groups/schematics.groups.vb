' Part of an abstract generic group that keeps its managed switchboards, its own figure group and
' the root container in step as boards are added, removed, collapsed or expanded. Most mutating
' members first run an undo check and then forward the work to Source or Internal, so the change
' is recorded before anything moves. Reorientation and conductor gathering walk Atoms by index and
' fall back to the ManagedSwitchboards entry at the same index, so the two sequences are read as
' aligned. Empty overridable hooks let subclasses react after switchboard additions, removals and
' description changes.
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Primitives
Imports ElectricalOMCommon
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports MiviTro.Professional.vdPrimaries


Namespace Groups

    Partial Public MustInherit Class BasicGroup(Of SourceType As {New, Class, FeederOM}) : Implements GroupOM, CircuitOM, IEnumerable(Of gPoint), ISerializable, Undo.IUndoRedo, Undo.IUndoHistoryOwner



#Region "SwitchBoards"


#Region "Add Switchboard"


        ''' <summary>
        ''' Shared by both add paths: it merges the board's vdGroup into this group's figures,
        ''' passes index and board to ManagedSwitchboards.Q, and collapses that slot at once when
        ''' the root container already holds the board's ActiveSwitchboard key.
        ''' </summary>
        Private Sub _AddSwitchboardInternal(switchboard As SwitchBoardOM, index As UInt32)
            Dim ro As RootContainer = _obtain_root_container()
            Dim rv As List(Of Object) = Nothing
            Me._add_from_group(switchboard.vdGroup, rv)

            Me.ManagedSwitchboards.Q(index, switchboard)

            If ro IsNot Nothing AndAlso ro._contains_key(switchboard.ActiveSwitchboard) Then Me.CollapseContainer(index)
        End Sub
        ''' <summary>
        ''' Unlike _AddSwitchboard, this path runs no undo check, sets no coordinates and never
        ''' calls the post-add/remove hook.
        ''' </summary>
        Protected Sub _QAddSwitchboard(switchboard As SwitchBoardOM, index As UInt32)
            Me._AddSwitchboardInternal(switchboard, index)
        End Sub
        ''' <summary>
        ''' Declared without a type. When it is set, both _AddSwitchboard and _RemoveSwitchboard
        ''' skip _post_add_remove_switchboard_op, so several boards can be changed before the hook
        ''' runs.
        ''' </summary>
        Public Property DisablePostAddRemoveSwitchboardOperation

        ''' <summary>
        ''' Empty hook. Add and remove call it last, after ManagedSwitchboards and the root
        ''' container have already been updated.
        ''' </summary>
        Protected Overridable Sub _post_add_remove_switchboard_op() Implements GroupOM._post_add_remove_switchboard_op

        End Sub

        ''' <summary>
        ''' Coordinates are assigned with _setcoord before the board is merged and stored, so the
        ''' internal add works with the board already placed for this index.
        ''' </summary>
        Protected Sub _AddSwitchboard(switchboard As SwitchBoardOM, index As UInt32, Optional _add_to_containers As Boolean = True) Implements GroupOM._AddSwitchboard
            _check_undo()
            Dim ro As RootContainer = _obtain_root_container()


            Me._setcoord(index, switchboard)


            Me._AddSwitchboardInternal(switchboard, index)
            If Not DisablePostAddRemoveSwitchboardOperation Then Me._post_add_remove_switchboard_op()
        End Sub
#End Region
#Region "Remove Switch Board"

        Protected Sub _RemoveSwitchboard(ByVal index As UInt32, Optional ByVal _treat_orderings As Boolean = True) Implements GroupOM._RemoveSwitchboard
            Dim removedBoard As LayoutOM
            _check_undo()
            ' The board is read before RemoveAt, because after removal the same index refers to a
            ' different entry or is out of range.
            removedBoard = Me.ManagedSwitchboards.Item(index)

            ' An empty slot ends the call before any change, so neither the ordering cleanup nor
            ' the post hook runs.
            If removedBoard Is Nothing Then Exit Sub
            Me._remove_from_group(removedBoard.vdGroup)

            Me.ManagedSwitchboards.RemoveAt(index)
            ' When _treat_orderings is false, the root container keeps the board and everything
            ' below it, and only the local list and the figures change.
            If _treat_orderings Then
                Dim ro As RootContainer = _obtain_root_container()
                If ro IsNot Nothing Then ro._remove_group_all_below(removedBoard)
            End If
            If Not DisablePostAddRemoveSwitchboardOperation Then Me._post_add_remove_switchboard_op()

        End Sub
#End Region

#Region "Collapse Switch Board"   
        ''' <summary>
        ''' For a board that is itself a group, the root container first drops it together with
        ''' everything below it. The figure is then removed, the board is flagged Collapsed, and the
        ''' slot is collapsed in ManagedSwitchboards.
        ''' </summary>
        Protected Sub CollapseSwitchboard(ByVal index As UInt32) Implements GroupOM._CollapseSwitchboard
            _check_undo()
            Dim g As GroupOM = TryCast(Me.ManagedSwitchboards.Item(index), GroupOM)
            If g IsNot Nothing Then
                _obtain_root_container()._remove_group_all_below(g)
            End If
            Me.ManagedSwitchboards.Item(index).RemoveFigure()
            Me.ManagedSwitchboards.Item(index).Collapsed = True
            Me.ManagedSwitchboards.Collapse(index)
        End Sub

#End Region
#Region "Expand Switch Board"
        ''' <summary>
        ''' This reverses CollapseSwitchboard in the opposite order. The slot is expanded first, so
        ''' the Item call above already resolves, and then the flag is cleared and the figure is
        ''' added back. Only then are group coordinates and the root container entry rebuilt for
        ''' nested groups.
        ''' </summary>
        Protected Sub ExpandSwitchboard(ByVal index As UInt32) Implements GroupOM._ExpandSwitchboard
            _check_undo()
            Dim c As CircuitOM = Me.ManagedSwitchboards.Item(index)
            Dim g As GroupOM = TryCast(c, GroupOM)

            Me.ManagedSwitchboards.Expand(index)
            c.Collapsed = False
            c.AddFigure()
            If g IsNot Nothing Then
                g._add_group_coord_below()
                _obtain_root_container()._add_group_below(g)
            End If
        End Sub
#End Region
#End Region

        ''' <summary>
        ''' The three layout-dependent members each record undo and then hand the Relative unchanged
        ''' to Source.
        ''' </summary>
        Public Overridable Sub LayoutDependentReceiver(_r As Relative) Implements Primitives.CircuitOM.LayoutDependentReceiver
            _check_undo()
            Me.Source.LayoutDependentReceiver(_r)
        End Sub
        Public Overridable Sub LayoutDependentFigure(_r As Relative) Implements Primitives.CircuitOM.LayoutDependentFigure
            _check_undo()
            Me.Source.LayoutDependentFigure(_r)
        End Sub
        Public Sub LayoutDependentContacts(_r As Relative) Implements Primitives.CircuitOM.LayoutDependentContacts
            _check_undo()
            Me.Source.LayoutDependentContacts(_r)
        End Sub
        Public Overridable Function _terminal_orientation() As Type Implements Primitives.CircuitOM._terminal_orientation
            Return Me.Source._terminal_orientation()
        End Function
        ''' <summary>
        ''' Each of the three boxes is transformed only if it exists. The group is handed to the
        ''' root container after the transforms, so the container receives the moved bounds.
        ''' </summary>
        Public Overridable Sub _transform_boxes(M As Matrix) Implements Primitives.GroupOM._transform_boxes
            _check_undo_groupboxes()
            Dim ro As RootContainer = _obtain_root_container()

            If Me.Bounds IsNot Nothing Then Me.Bounds.TransformBy(M)
            If Me._b_no_incomer IsNot Nothing Then Me._b_no_incomer.TransformBy(M)
            If Me._b_for_conductors IsNot Nothing Then Me._b_for_conductors.TransformBy(M)

            If ro IsNot Nothing Then ro._add_group(Me)
        End Sub
        Public Overridable Function _reference_altitude_level() As Integer Implements CircuitOM._reference_altitude_level
            Return 2
        End Function
        Public Overridable ReadOnly Property Coupled As Boolean Implements CircuitOM.Coupled
            Get
                Return False
            End Get
        End Property

        Public Overridable ReadOnly Property IsCoupled() As Boolean Implements GroupOM.IsCoupled

            Get
                Return False
            End Get

        End Property
        ''' <summary>
        ''' The Source result is also cached in _needs_refresh, so the caller's return value and the
        ''' stored flag always agree.
        ''' </summary>
        Public Function _remove_db_labels() As Boolean Implements CircuitOM._remove_db_labels
            Me._needs_refresh = Source._remove_db_labels
            Return Me._needs_refresh
        End Function
        ''' <summary>
        ''' Unlike the show and hide label methods below, this one runs no undo check before
        ''' changing labels.
        ''' </summary>
        Public Overridable Sub _recreate_db_labels() Implements CircuitOM._recreate_db_labels

            Me.Source._recreate_db_labels()
            Me.Update()
        End Sub
        Sub _show_disconnected_label() Implements Primitives.GroupOM._show_disconnected_label
            _check_undo()
            Me.Internal._show_disconnected_label()
            Me.Update()
        End Sub
        Sub _hide_disconnected_label() Implements Primitives.GroupOM._hide_disconnected_label
            _check_undo()
            Me.Internal._hide_disconnected_label()
            Me.update()
        End Sub
        ''' <summary>
        ''' _collecting_entities guards against re-entry: a nested call that reaches this group
        ''' again returns at once instead of looping. Untethered layouts add their own vdGroup
        ''' entities, each only once. Tethered layouts are asked recursively for their untethered
        ''' entities.
        ''' </summary>
        Public Sub _untethered_entities(ByRef _vdEntities As List(Of MiviTro.Professional.vdPrimaries.vdFigure)) Implements CircuitOM._untethered_entities, Primitives.GroupOM._untethered_entities

            If _collecting_entities Then Exit Sub
            _collecting_entities = True
            For Each pi As PositionInformation In Me._position_information(False)
                Dim ll As LayoutOM = TryCast(pi._circuit, LayoutOM)
                If ll Is Nothing Then Continue For
                If ll.Untethered Then
                    If ll.vdGroup Is Nothing Then Continue For
                    For Each ent In ll.vdGroup
                        ' An exception from a single entity is swallowed, so one bad entry does
                        ' not stop the collection or leave the guard flag set.
                        Try
                            If _vdEntities.Contains(ent) Then Continue For
                            _vdEntities.Add(ent)
                        Catch ex As Exception

                        End Try
                    Next
                Else
                    ll._untethered_entities(_vdEntities)
                End If
            Next
            _collecting_entities = False
        End Sub
        Public Overridable Sub _force_undo_history() Implements Primitives.CircuitOM._force_undo_history

            ' The figure is stored only when _begin_undo reports that a new undo step was opened.
            If Me._begin_undo() Then
                Me._store_figure_for_undo()
            End If
        End Sub
        Public Overridable Sub _post_reorientation(ByVal M As Matrix) Implements Primitives.CircuitOM._post_reorientation
            ' For each index, the atom is used if it sits on this group's layer and is not an
            ' untethered layout. Otherwise, including when the atom is Nothing, the
            ' ManagedSwitchboards entry at the same index is tested against the same rule.
            ' Example: an atom at index 3 on another layer causes switchboard 3 to be tried
            ' instead.
            For i As Integer = 0 To Me.Atoms.Length - 1
                Dim at As CircuitOM = Me.Atoms(i)
                Dim l As LayoutOM = TryCast(at, LayoutOM)

                If Not at Is Nothing Then
                    If at.Layer Is Me.Layer Then
                        If l Is Nothing OrElse Not l.Untethered Then
                            at._post_reorientation(M)
                            Continue For
                        End If
                    End If
                End If
                at = Me.ManagedSwitchboards(i)
                l = TryCast(at, LayoutOM)

                If Not at Is Nothing Then
                    If at.Layer Is Me.Layer Then
                        If l Is Nothing OrElse Not l.Untethered Then
                            at._post_reorientation(M)
                        End If
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Source is reoriented first and the boxes last. Each affected circuit's Internal figure,
        ''' plus the Internal of any SingleSourceOM supplies of switchboards, is added to items
        ''' once.
        ''' </summary>
        Public Overridable Sub _reorientation(ByVal M As Matrix, ByRef items As List(Of vdFigure)) Implements CircuitOM._reorientation
            _check_undo_ecs_matrix()
            Me._obtain_root_container()
            Dim at As CircuitOM
            Dim l As LayoutOM
            Source._reorientation(M, items)
            For i As Integer = 0 To Me.Atoms.Length - 1
                at = Me.Atoms(i)
                l = TryCast(at, LayoutOM)

                If Not at Is Nothing Then
                    ' A non-null atom that fails this test is skipped outright. The fallback to
                    ' ManagedSwitchboards only happens when the atom itself is Nothing, which
                    ' differs from _post_reorientation.
                    If at.Layer Is Me.Layer And (l Is Nothing OrElse Not l.Untethered) Then
                        Dim sw As SwitchBoardOM = TryCast(at, SwitchBoardOM)
                        If sw IsNot Nothing Then
                            ' A switchboard atom whose managed slot is empty is left untouched.
                            If Me.ManagedSwitchboards(i) Is Nothing Then Continue For
                        End If

                        at._reorientation(M, items)
                        If Not items.Contains(at.Internal) Then
                            items.Add(at.Internal)
                        End If

                        If sw IsNot Nothing Then
                            For Each c As CircuitOM In sw.Supplies

                                If (TypeOf (c) Is SingleSourceOM) Then
                                    If Not items.Contains(c.Internal) Then
                                        items.Add(c.Internal)
                                    End If
                                End If
                            Next
                        End If

                    End If
                Else
                    at = Me.ManagedSwitchboards(i)
                    l = at
                    If Not at Is Nothing Then
                        If at.Layer Is Me.Layer Then
                            If l Is Nothing OrElse Not l.Untethered Then
                                at._reorientation(M, items)
                                If Not items.Contains(at.Internal) Then
                                    items.Add(at.Internal)
                                End If
                                Dim sw As SwitchBoardOM = TryCast(at, SwitchBoardOM)
                                If sw IsNot Nothing Then
                                    For Each c As CircuitOM In sw.Supplies

                                        If (TypeOf (c) Is SingleSourceOM) Then
                                            If Not items.Contains(c.Internal) Then
                                                items.Add(c.Internal)
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            ' _transform_boxes runs its own undo check and passes the group to the root container
            ' again once all members have moved.
            Me._transform_boxes(M)
        End Sub
        Public Overridable Sub _get_conductor_figures(ByVal items As MiviTro.Professional.vdPrimaries.vdGroup) Implements CircuitOM._get_conductor_figures
            _check_undo_ecs_matrix()
            Me._obtain_root_container()
            Dim at As CircuitOM

            Source._get_conductor_figures(items)
            For i As Integer = 0 To Me.Atoms.Length - 1
                at = Me.Atoms(i)
                If Not at Is Nothing Then
                    Dim gg As SwitchBoardOM = TryCast(at, SwitchBoardOM)
                    ' Every non-null atom contributes conductor figures except a switchboard whose
                    ' managed slot is empty. A null atom falls back to the managed entry at the
                    ' same index.
                    If gg Is Nothing Or Me.ManagedSwitchboards.Item(i) IsNot Nothing Then
                        at._get_conductor_figures(items)
                    End If
                Else
                    at = Me.ManagedSwitchboards(i)
                    Dim l As LayoutOM = at
                    If at IsNot Nothing Then
                        at._get_conductor_figures(items)
                    End If
                End If
            Next

        End Sub
        ''' <summary>
        ''' The description and cable methods record undo and then pass the index and side straight
        ''' to Internal, without resolving any position themselves.
        ''' </summary>
        Public Overridable Sub _db_description_change_internal(_description As String, _eindex As UInt32, _eside As FeederSide) Implements Primitives.GroupOM._db_description_change_internal
            _check_undo()
            Me.Internal._db_description_change(_description, _eindex, _eside)
        End Sub
        Protected Overridable Sub _post_db_description_change()

        End Sub
        Public Overridable Sub _db_cable_change_internal(_description As String, _incomer_block As String, _eindex As UInt32, _eside As FeederSide) Implements Primitives.GroupOM._db_cable_change_internal
            _check_undo()
            Me.Internal._db_cable_change(_description, _incomer_block, _eindex, _eside)
        End Sub
        Protected Overridable Sub _post_db_cable_change()

        End Sub
        ''' <summary>
        ''' A plain circuit is located by its position. A negative index means it is not in this
        ''' group, so nothing changes, although the post hook still runs. For a switchboard, every
        ''' position holding a board with the same ActiveSwitchboard reference is updated, so
        ''' several positions can change in one call.
        ''' </summary>
        Public Overridable Sub _db_description_change(_db As CircuitOM) Implements Primitives.GroupOM._db_description_change
            _check_undo()
            Dim s As SwitchBoardOM = TryCast(_db, SwitchBoardOM)
            Dim e As element = _db.TreeNode

            If s Is Nothing Then
                Dim p As Integer = Me._index_of(_db)
                If p >= 0 Then
                    Dim _eindex As UInt32 = Me._internal_index(p)
                    Dim _eside As FeederSide = Me._side(p)

                    Me.Internal._db_description_change(e.getDescriptionForSchematic(True, False), _eindex, _eside)
                End If
            Else
                For Each pi As PositionInformation In Me._position_information(False)
                    If pi._circuit Is Nothing Then Continue For
                    Dim ssw As SwitchBoardOM = TryCast(pi._circuit, SwitchBoardOM)
                    If ssw Is Nothing Then Continue For
                    If ssw.ActiveSwitchboard Is s.ActiveSwitchboard Then
                        Dim _pindex As UInt32 = pi._index
                        Dim _eindex As UInt32 = _internal_index(_pindex)
                        Dim _eside As FeederSide = _side(_pindex)
                        Dim ss As String = e._PlanPrefix
                        If ss Is Nothing OrElse ss.Length = 0 Then ss = e._Description
                        ' The text always comes from getDescriptionForSchematic. The prefix or
                        ' description chosen into ss just above is not passed on.
                        Me.Internal._db_description_change(e.getDescriptionForSchematic(True, False), _eindex, _eside)

                    End If
                Next
            End If
            Me._post_db_description_change()
        End Sub
    End Class
End Namespace
