' Keeps and queries the per-layer group orderings held in _groups_coord, a dictionary from vdLayer
' to an OrderedSet of groups. Removal takes an undo snapshot of the layer's orderings first, then
' works out the downstream groups before taking anything out. Enumeration either walks the circuit
' trees and switchboard links reachable from Atoms, or reads the stored orderings together with
' _layers_dictionary. Overlap search turns an ordered set into arrays, finds bound indices on them
' and intersects the two candidate bags. _making_pages and _no_events() suppress edits to the
' orderings.
Imports MiviTro.Professional.ImportUtils
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Actions
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdFigures.TypeEnum
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Utilities

Imports PelmeRa.Ordering
Imports System.Runtime.Serialization
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Preferences.Options.GridAndSnap
Imports Wintellect.PowerCollections


Partial Public Class RootContainer
    Implements ISerializable, IUndoRedo, IUndoHistoryOwner





#Region "Layouting"


#Region "Downstream"


    ''' <summary>
    '''   [GROUP ORDERING]
    '''   Removes all the groups that are below _group (not above!!)
    ''' </summary>
    Public Sub _remove_group_coord_below(ByVal group As Primitives.LayoutOM)
        ' The guard skips floating groups, single-source groups, page building, suppressed events,
        ' and any switchboard that is not its own ActiveSwitchboard. In all of these cases nothing
        ' is removed.
        Dim sb As Primitives.SwitchBoardOM = TryCast(group, Primitives.SwitchBoardOM)
        If (group.Floating OrElse TypeOf group Is Primitives.SingleSourceOM OrElse _making_pages OrElse _no_events()) _
            Or (sb IsNot Nothing AndAlso sb IsNot sb.ActiveSwitchboard) Then
            Exit Sub
        End If
        Dim layer As vdLayer = group.Layer
        ' A snapshot of this layer's orderings is copied for undo before any set is changed.
        _copy_orderings_for_undo(layer)
        ' The downstream set is computed while the group is still in the ordering. It spans every
        ' layer, not only this group's layer.
        Dim below As Primitives.ComparableBaseOM() = _below_groups(group)
        _remove_group_coord(group)
        If below Is Nothing Then
            Exit Sub
        End If
        ' Each downstream group goes through _remove_group_coord and so through the same guard.
        ' Floating or inactive ones are left in place, and each removal affects only that group's
        ' own layer.
        For i = 0 To below.Length - 1
            _remove_group_coord(below(i))
        Next
    End Sub

    ''' <summary>
    '''   [GROUP ORDERING]
    '''   Removes _group coordinates from both X and Y ordered sets
    ''' </summary>
    Public Sub _remove_group_coord(ByVal group As Primitives.LayoutOM)
        Dim sb As Primitives.SwitchBoardOM = TryCast(group, Primitives.SwitchBoardOM)
        ' This is the same guard as _remove_group_coord_below, so a call made directly and one
        ' made from there skip the same groups.
        If (group.Floating OrElse TypeOf group Is Primitives.SingleSourceOM OrElse _making_pages OrElse _no_events()) _
            Or (sb IsNot Nothing AndAlso sb IsNot sb.ActiveSwitchboard) Then
            Exit Sub
        End If
        Dim layer As vdLayer = group.Layer
        _copy_orderings_for_undo(layer)
        ' Only this group's layer set is touched. The undo copy above is taken again on every
        ' call, including once per downstream group.
        _remove_from_set(_groups_coord(layer), group)
    End Sub

    ''' <summary>
    '''   [GROUP ORDERING]
    '''   Finds the downstream groups of _group, ie any group that has greater coordinates than _group in the ordering
    ''' </summary>
    Public Sub _get_downstream_groups(ByVal _group As Primitives.LayoutOM, ByRef _set As OrderedSet(Of Primitives.ComparableBaseOM))
        ' The upper end of the range is an element built from the group's own coord.
        Dim lastpt As New Elements.Hierarchal(_group.coord)
        ' Keeps the members that sort after _group (exclusive) and before lastpt (exclusive),
        ' copied into a new set. Because _set is ByRef, the caller's variable is rebound and the
        ' set it first pointed to is not changed.
        _set = New OrderedSet(Of Primitives.ComparableBaseOM)(_set.Range(_group, False, lastpt, False))
    End Sub

#Region "Downstream Groups"
    Function _below_groups_restricted(ByVal group As Primitives.LayoutOM) As Primitives.ComparableBaseOM()

        Try
            ' A group with no coord, or a layer with no ordering, yields an empty array rather
            ' than Nothing.
            If group.coord Is Nothing OrElse Not _groups_coord.ContainsKey(group.Layer) Then
                Return New Primitives.ComparableBaseOM() {}
            End If
            Dim _below_restricted As OrderedSet(Of Primitives.ComparableBaseOM) = _groups_coord(group.Layer)
            ' The stored layer set is only read here, because _get_downstream_groups rebinds the
            ' local variable to a new set.
            _get_downstream_groups(group, _below_restricted)
            Return _below_restricted.ToArray
        Catch ex As Exception
            Return New Primitives.ComparableBaseOM() {}
        End Try
    End Function
    Function _below_groups(ByVal group As Primitives.LayoutOM) As Primitives.ComparableBaseOM()
        ' These are the same exclusions as the removal guard, minus the event and switchboard
        ' checks. The result here is empty, never Nothing.
        If group.Floating OrElse TypeOf group Is Primitives.SingleSourceOM OrElse _making_pages Then
            Return New Primitives.ComparableBaseOM() {}
        End If
        Dim _below As New OrderedSet(Of Primitives.ComparableBaseOM)
        ' All layers are merged into one ordered set, and layers whose set is Nothing are skipped.
        ' Members that compare equal across layers collapse into one.
        For Each kp As OrderedSet(Of Primitives.ComparableBaseOM) In _groups_coord.Values
            If kp Is Nothing Then
                Continue For
            End If
            _below.AddMany(kp)
        Next
        _get_downstream_groups(group, _below)

        Return _below.ToArray
    End Function
#End Region
#End Region

#Region "Enumeration of groups (Layouting)"
    Function _all_groups(Optional ByVal _layer As vdLayer = Nothing) As [Set](Of Primitives.ComparableBaseOM)

        ' Enumeration is based on the atoms. The stored-ordering variant is _all_groups_obs.
        Return _all_groups_from_atoms(_layer)
    End Function

    Function _all_groups_obs(Optional ByVal layer As vdLayer = Nothing) As [Set](Of Primitives.ComparableBaseOM)
        ' Starts from every group recorded in the orderings of all layers. The layer argument does
        ' not narrow this result.
        Dim ret As New [Set](Of Primitives.ComparableBaseOM)
        For Each vdl As vdLayer In _groups_coord.Keys
            ret.AddMany(_groups_coord(vdl))
        Next
        For Each grp As Primitives.CircuitOM In _layers_dictionary.Keys
            ret.Add(grp)
            ' A single-source group also brings in its first circuit, if it has any, so that
            ' circuit is listed even when absent from the orderings.
            If TypeOf grp Is Primitives.SingleSourceOM AndAlso CType(grp, Primitives.GroupOM).Circuits.Length > 0 Then
                Dim circ As Primitives.CircuitOM = CType(grp, Primitives.GroupOM).Circuits.Item(0)
                If ret.Contains(circ) = False Then ret.Add(circ)
            End If
        Next
        ' Dead entries are gathered into a separate set and removed afterwards, because ret cannot
        ' be changed while the query enumerates it. An entry counts as dead when it is Nothing,
        ' its Internal is Nothing, or its Internal is deleted.
        Dim filtered As New [Set](Of Primitives.ComparableBaseOM)
        filtered.AddMany(From s As Primitives.CircuitOM In ret Where s Is Nothing OrElse (s IsNot Nothing AndAlso (s.Internal Is Nothing OrElse CBool(s.Internal.Deleted))))
        ret.RemoveMany(filtered)
        Return ret
    End Function
    Function _all_groups_from_atoms(Optional ByVal layer As vdLayer = Nothing) As [Set](Of Primitives.ComparableBaseOM)
        Dim ret As New [Set](Of Primitives.ComparableBaseOM)
        ' visited_g is shared by the whole walk, so each group's subtree is expanded at most once
        ' even when it is reachable from several atoms.
        Dim visited_g As New List(Of Primitives.CircuitOM)
        For Each man As Primitives.CircuitOM In Atoms
            ' Only live GroupOM atoms that have both a layer and a document are considered.
            If man Is Nothing OrElse CBool(man.Deleted) OrElse man.Layer Is Nothing OrElse (man.Document Is Nothing) OrElse Not (TypeOf man Is Primitives.GroupOM) Then Continue For
            If (layer Is Nothing OrElse man.Layer Is layer) Then
                ' At the atom level only single-source groups that are not hidden supplies are
                ' added. Other group atoms contribute only what lies below them.
                If TypeOf man Is Primitives.SingleSourceOM Then
                    If Not CType(man, Primitives.SingleSourceOM).IsHiddenSupply AndAlso Not ret.Contains(man) Then ret.Add(man)
                End If
            End If
            ' Descent happens even when the atom is on another layer, so groups below it on the
            ' requested layer are still found.
            _set_groups_below(man, ret, layer, visited_g)
        Next
        Return ret
    End Function

    Sub _set_groups_below(ByVal cir As Primitives.GroupOM, ByRef _set As [Set](Of Primitives.ComparableBaseOM), ByVal layer As vdLayer, ByRef visited_g As List(Of Primitives.CircuitOM))
        ' Switchboard next/previous links point both ways. Without this check, the recursion would
        ' bounce between linked boards forever.
        If visited_g.Contains(cir) Then Exit Sub
        visited_g.Add(cir)
        For Each ups As Primitives.CircuitOM In cir.Circuits.Store
            ' Children use the same filter as atoms: live GroupOM with a layer and a document.
            If ups Is Nothing OrElse CBool(ups.Deleted) OrElse ups.Layer Is Nothing OrElse ups.Document Is Nothing OrElse Not (TypeOf ups Is Primitives.GroupOM) Then Continue For
            If (layer Is Nothing OrElse ups.Layer Is layer) Then
                If Not _set.Contains(ups) Then _set.Add(ups)
            End If
            ' Recursion continues below a child whether or not it matched the layer filter.
            _set_groups_below(ups, _set, layer, visited_g)
        Next

        'do a breadth search for  switchboards
        If TypeOf cir Is Primitives.SwitchBoardOM Then
            Dim dscirc As Primitives.SwitchBoardOM = CType(cir, Primitives.SwitchBoardOM)
            ' Deleted linked switchboards are skipped, and linked switchboards are added only
            ' when on the requested layer, though the search still descends through them.
            ' A link that shares this switchboard's Internal is skipped.
            If dscirc.SwitchboardNext IsNot Nothing AndAlso
                    (dscirc.SwitchboardNext.Internal IsNot cir.Internal) AndAlso
                    Not CBool(dscirc.SwitchboardNext.Deleted) AndAlso
                    Not _set.Contains(dscirc.SwitchboardNext) Then
                ' A linked switchboard already in _set is not followed again from here. One left
                ' out by the layer filter is still descended into, and visited_g stops repeats.
                If layer Is Nothing OrElse dscirc.SwitchboardNext.Layer Is layer Then _set.Add(dscirc.SwitchboardNext)
                _set_groups_below(dscirc.SwitchboardNext, _set, layer, visited_g)
            End If
            If dscirc.SwitchboardPrevious IsNot Nothing AndAlso
                    dscirc.SwitchboardPrevious.Internal IsNot cir.Internal AndAlso
                    Not CBool(dscirc.SwitchboardPrevious.Deleted) AndAlso
                    Not _set.Contains(dscirc.SwitchboardPrevious) Then
                If layer Is Nothing OrElse dscirc.SwitchboardPrevious.Layer Is layer Then _set.Add(dscirc.SwitchboardPrevious)
                _set_groups_below(dscirc.SwitchboardPrevious, _set, layer, visited_g)
            End If
        End If
    End Sub

    Function _all_groups_from_layer(ByVal _layer As vdLayer) As OrderedSet(Of Primitives.ComparableBaseOM)
        ' Wrapping the result in an OrderedSet sorts it by the groups' own ordering.
        Return New OrderedSet(Of Primitives.ComparableBaseOM)(_all_groups(_layer))
    End Function
    Function _all_groups_from_layer_obs(ByVal _layer As vdLayer) As OrderedSet(Of Primitives.ComparableBaseOM)
        ' Returns a copy, so the caller can modify it without touching _groups_coord. A missing or
        ' Nothing layer set gives Nothing.
        If _groups_coord.ContainsKey(_layer) AndAlso (_groups_coord(_layer) IsNot Nothing) Then
            Return New OrderedSet(Of Primitives.ComparableBaseOM)(_groups_coord(_layer))
        Else
            Return Nothing
        End If
    End Function
#End Region

    'overlapping groups 
#Region "Overlappings"
    ''' <summary>
    ''' Compares _val over the shared prefix first, then the lengths. For example, {1,2} against
    ''' {1,3} fails at index 1, and {1,2} against {1,2,3} fails on length. Both arrays must be
    ''' non-Nothing.
    ''' </summary>
    Public Shared Function _coords_equal(ByVal _a As Elements.IntRef(), ByVal _b As Elements.IntRef()) As Boolean
        For i = 0 To Math.Min(_a.Length, _b.Length) - 1
            If _a(i)._val <> _b(i)._val Then Return False
        Next
        If _a.Length <> _b.Length Then Return False
        Return True
    End Function

    ''' <summary>
    '''   [GROUP ORDERING] 
    '''   Finds the *potentially* overlapping groups of _group.  
    ''' </summary>
    Function _overlapping_lr_internal(ByVal group As Primitives.LayoutOM, ByVal _leftedges As OrderedSet(Of Primitives.ComparableBaseOM), ByVal _rightedges As OrderedSet(Of Primitives.ComparableBaseOM)) As Bag(Of Primitives.ComparableBaseOM)

        Dim out As New Bag(Of Primitives.ComparableBaseOM)
        Dim in1 As New Bag(Of Primitives.ComparableBaseOM)
        'x, left ordering
        Dim lftr As Primitives.ComparableBaseOM() = _leftedges.ToArray
        Dim rghtr As Primitives.ComparableBaseOM() = _rightedges.ToArray

        ' Bound indices are found with RLCompare on the left-edge array and LRCompare on the
        ' right-edge array. A result of -1 is treated as no bound.
        Dim upperlft As Integer = Boundary._upperbound(Of Primitives.ComparableBaseOM, Compare.RLCompare)(lftr, group)
        Dim lowerrgh As Integer = Boundary._lowerbound(Of Primitives.ComparableBaseOM, Compare.LRCompare)(rghtr, group)


        ' Takes the entries strictly before upperlft. For example, with upperlft = 3 the entries
        ' at indices 2, 1 and 0 are added; with upperlft = 0 nothing is added and the final result
        ' is empty.
        If upperlft <> -1 Then
            For i = upperlft - 1 To 0 Step -1
                out.Add(lftr(i))
            Next
        Else
            out.AddMany(_leftedges)
        End If
        ' Takes the entries strictly after lowerrgh. For example, with 5 entries and lowerrgh = 1
        ' the entries at indices 2, 3 and 4 are added.
        If lowerrgh <> -1 Then
            For i = lowerrgh + 1 To rghtr.Length - 1
                in1.Add(rghtr(i))
            Next
        Else
            in1.AddMany(_rightedges)
        End If

        ' Only groups that pass both edge tests remain. Bag intersection keeps each one as often
        ' as it occurs in both bags.
        out.IntersectionWith(in1)

        Return out
    End Function

    ''' <summary>
    '''   [GROUP ORDERING] 
    '''   Finds the *potentially* overlapping groups of _group.  
    ''' </summary>
    Function _overlapping_ud_internal(ByVal group As Primitives.LayoutOM, ByVal _bottomedges As OrderedSet(Of Primitives.ComparableBaseOM), ByVal _topedges As OrderedSet(Of Primitives.ComparableBaseOM)) As Bag(Of Primitives.ComparableBaseOM)
        Dim out As New Bag(Of Primitives.ComparableBaseOM)
        Dim in1 As New Bag(Of Primitives.ComparableBaseOM)
        'y, up/down ordering
        Dim uppr As Primitives.ComparableBaseOM() = _bottomedges.ToArray
        Dim dwnr As Primitives.ComparableBaseOM() = _topedges.ToArray

        ' This mirrors the left/right search, using UDCompare on bottom edges and DUCompare on top
        ' edges, with -1 again meaning no bound.
        Dim upperup As Integer = Boundary._upperbound(Of Primitives.ComparableBaseOM, Compare.UDCompare)(uppr, group)
        Dim lowerdwn As Integer = Boundary._lowerbound(Of Primitives.ComparableBaseOM, Compare.DUCompare)(dwnr, group)


        If upperup <> -1 Then
            For i = upperup - 1 To 0 Step -1
                out.Add(uppr(i))
            Next
        Else
            out.AddMany(_bottomedges)
        End If
        If lowerdwn <> -1 Then
            For i = lowerdwn + 1 To dwnr.Length - 1
                in1.Add(dwnr(i))
            Next
        Else : in1.AddMany(_topedges)
        End If

        out.IntersectionWith(in1)

        Return out
    End Function

    ''' <summary>
    ''' An OrderedSet places items when they are inserted. Clearing and re-adding puts members back
    ''' in order after their coordinates have changed.
    ''' </summary>
    Protected Sub _reorder_set(ByVal _set As OrderedSet(Of Primitives.ComparableBaseOM))
        Dim lst As New List(Of Primitives.ComparableBaseOM)
        For Each g As Primitives.ComparableBaseOM In _set
            lst.Add(g)
        Next
        _set.Clear()
        For Each g As Primitives.ComparableBaseOM In lst
            _set.Add(g)
        Next
    End Sub
#Region "Overlapping Groups"


    Function _overlapping_lr(ByVal group As Primitives.LayoutOM) As Bag(Of Primitives.ComparableBaseOM)
        ' The same layer set is passed as both edge lists. A layer without an ordering gives an
        ' empty bag.
        If _groups_coord.ContainsKey(group.Layer) Then
            Return (_overlapping_lr_internal(group, _groups_coord(group.Layer), _groups_coord(group.Layer)))
        Else
            Return New Bag(Of Primitives.ComparableBaseOM)()
        End If
    End Function


    Function _overlapping_ud(ByVal group As Primitives.LayoutOM) As Bag(Of Primitives.ComparableBaseOM)
        If _groups_coord.ContainsKey(group.Layer) Then
            Return (_overlapping_ud_internal(group, _groups_coord(group.Layer), _groups_coord(group.Layer)))
        Else
            Return New Bag(Of Primitives.ComparableBaseOM)()
        End If
    End Function


    'returns all the overlapped groups, _group should only have LB (left and bottom) coordinates instantiated
    Protected Function _get_overlapping(ByVal _group As Primitives.LayoutOM,
                                        ByRef _needs_root_layout As Boolean) _
        As Bag(Of Primitives.ComparableBaseOM)
        Dim sw As Stopwatch = System.Diagnostics.Stopwatch.StartNew
        ' Returns whatever _get_overlapping_internal computes, passing along the caller's
        ' _needs_root_layout variable with the group.
        Dim int As Bag(Of Primitives.ComparableBaseOM) = _get_overlapping_internal(_group, _needs_root_layout)

        Return int
    End Function

#End Region
#End Region

#End Region


End Class
