' Lays out a switchboard's supply slots and keeps a chain of linked switchboards in step. Per-slot
' paddings are derived from device and supply extents so that source and load slots line up, and a
' regrow runs only when the stored paddings have drifted past _alignment_threshold. Regrowing runs
' a fixed sequence: undo check, standard regrow, drawing of side Two, post-operations, phase
' reconnection, supply replacement and placement. Reorientation, label recreation and box
' accumulation then walk the previous and next switchboards recursively.
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports MiviTro.Render
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Elements
Imports PowerCollections
Imports System.Runtime.Serialization

Namespace Layouts
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable

        Dim _setting_movement As Boolean = False
        Dim _movement As Boolean = False

        Public Property DisableConductorsRedrawingForDisplacement As Boolean Implements SwitchBoardOM.DisableConductorsRedrawingForDisplacement

        ''' <summary>
        ''' Shared across all instances; together they stop the debug trace from repeating for the
        ''' same board within one second.
        ''' </summary>
        Private Shared _traced_displacement_of As Object
        Private Shared _traced_displacement_at As DateTime

        ''' <summary>
        ''' Conditional on DEBUG, so calls to this method are dropped in release builds.
        ''' </summary>
        <Diagnostics.Conditional("DEBUG")> Private Sub _trace_displacement()
            Try
                If _traced_displacement_of Is Me Then
                    If (DateTime.Now - _traced_displacement_at).TotalSeconds < 1 Then Exit Sub
                End If
                _traced_displacement_of = Me
                _traced_displacement_at = DateTime.Now
                With LayoutManager
                End With
                With LayoutManagerInternal
                End With
            Catch
            End Try
        End Sub

        Public Overrides Sub ResetConnectionsHandler(ByVal u As UInteger, ByVal obj As PelmeRa.Primitives.CircuitOM)
            ' Connection resets are suppressed while Copying is set.
            If Not Copying Then
                MyBase.ResetConnectionsHandler(u, obj)
            End If
        End Sub

        Private Function _is_tie_slot(_root As RootContainer, i As Integer) As Boolean
            ' True only when a root container exists, i is within _switchboards, and the root
            ' reports a tie for that slot's board.
            Return _root IsNot Nothing AndAlso i < _switchboards.Length AndAlso Not _root.TieOfSlot(TryCast(_switchboards(i), SwitchBoardOM)) Is Nothing
        End Function

        Private Function _is_source_slot(i As Integer) As Boolean
            Return TypeOf _supplies(i) Is SingleSourceOM
        End Function

        ''' <summary>
        ''' Unused slots get -1 and tie slots get 0. Every other slot is padded up to a shared
        ''' maximum: source slots to the largest extent of any slot, load slots to the largest load
        ''' extent. Example: source devices 10 plus supply 20 gives 30, and loads are 15 and 25, so
        ''' the load at 15 gets a pad of 10, the load at 25 gets 0 and the source gets 0.
        ''' </summary>
        Private Function _supply_paddings(Optional _board_fed_only As Boolean = False) As Double()
            Dim _length = _supplies.Length
            Dim _pads = New Double(_length - 1) {}
            Dim _pext = New Double(_length - 1) {}

            Dim _max_source_extent As Double
            Dim _max_load_extent As Double

            Dim _root = _obtain_root_container()
            With _Unused_cells
                For i = 0 To _length - 1
                    If Not .Contains(i) AndAlso Not _is_tie_slot(_root, i) Then
                        Dim ext As Double = Internal._devices_extent(i)
                        If _is_source_slot(i) Then
                            ' Only source slots add their supply extent, so only sources are
                            ' measured including their supply box.
                            ext += _supplies(i).Internal._supply_extent
                        ElseIf ext > _max_load_extent Then
                            _max_load_extent = ext
                        End If
                        _pext(i) = ext
                        If ext > _max_source_extent Then _max_source_extent = ext
                    End If
                Next
            End With
            For i = 0 To _length - 1
                If _Unused_cells.Contains(i) Then
                    _pads(i) = -1
                ElseIf _is_tie_slot(_root, i) Then
                    _pads(i) = 0
                Else
                    Dim _pad = (If(_is_source_slot(i), _max_source_extent, _max_load_extent)) - _pext(i)
                    ' Differences at or below the threshold become 0, so near-equal extents get no
                    ' padding.
                    _pads(i) = If(_pad > _alignment_threshold, _pad, 0)
                End If
            Next
            Return _pads
        End Function

        ''' <summary>
        ''' Returns True only when it actually regrew. That needs at least one non-tie source slot
        ''' and one non-tie load slot, plus a stored padding that differs from the recomputed one by
        ''' more than the threshold.
        ''' </summary>
        Public Function _realign_old_supply_paddings() As Boolean Implements SwitchBoardOM._realign_old_supply_paddings
            Dim _root = _obtain_root_container()
            Dim _has_src, _has_load As Boolean
            For i = 0 To _supplies.Length - 1
                If _supplies(i) Is Nothing OrElse _is_tie_slot(_root, i) Then Continue For
                If _is_source_slot(i) Then _has_src = True Else _has_load = True
            Next
            If Not (_has_src AndAlso _has_load) Then Return False

            Dim _padings = _supply_paddings(True)

            Dim _realign As Boolean
            For i = 0 To _supplies.Length - 1
                ' Stops scanning at the first drifted slot, because a single mismatch is enough to
                ' trigger the regrow.
                If _padings(i) >= 0 AndAlso Not _is_tie_slot(_root, i) Then If Math.Abs(CDbl(Internal._supply_padding_extent(i)) - _padings(i)) > _alignment_threshold Then _realign = True : Exit For
            Next
            If Not _realign Then Return False
            Regrow()
            Return True
        End Function

        Protected Overrides Sub _resize_graphic(u As UInteger) Implements Primitives.LayoutOM._resize_graphic
            MyBase._resize_graphic(u)
        End Sub

        ''' <summary>
        ''' Connections are rebuilt only after the standard regrow and its post-operations, so they
        ''' are based on the regrown layout. Supplies are then replaced and placement runs last.
        ''' </summary>
        Public Overrides Sub _Regrow(length As UInteger)
            _check_undo()
            _standard_regrow(length)
            Internal._draw_ways(FeederSide.Two)
            _standard_regrow_post_op_one()
            _standard_regrow_post_op_two()
            Dim circuit As CircuitOM
            Dim _modules = _supplies.ActualModules
            For I = 0 To _supplies.Length - 1
                circuit = _modules(I)
                If circuit IsNot Nothing Then
                    ' Reference nodes whose tree node is an inverter are always reconnected on
                    ' Phase_B, whatever the circuit's own phase is.
                    If circuit.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ReferenceNode AndAlso DirectCast(circuit.TreeNode, ElectricalOMCommon.db).IsInverter Then
                        _reset_connections_from_phase(I, ElectricalOMCommon.Elements.Phase.Phase_B, FeederSide.Two)
                    Else
                        _reset_connections_from_phase(I, circuit.Phase, FeederSide.Two)
                    End If
                End If
            Next
            _replace_supplies(False)
            _have_placement()
        End Sub

        ''' <summary>
        ''' Only SingleSourceOM slots get their boxes transformed. A neighbour is reoriented only
        ''' when its Internal is not already in items, which keeps the walk from revisiting a board.
        ''' </summary>
        Public Overrides Sub _reorientation(M As Matrix, ByRef items As System.Collections.Generic.List(Of vdFigure)) Implements Primitives.CircuitOM._reorientation
            MyBase._reorientation(M, items)
            Dim circuit As GroupOM
            For I = 0 To _supplies.Length - 1
                circuit = _supplies(I)
                If TypeOf circuit Is SingleSourceOM Then circuit._transform_boxes(M)
            Next
            If _next_switchboard._val IsNot Nothing AndAlso Not items.Contains(_next_switchboard._val.Internal) Then _get_active_next()._reorientation_right(M, items)
            If _previous_switchboard._val IsNot Nothing AndAlso Not items.Contains(_previous_switchboard._val.Internal) Then _get_active_previous()._reorientation_left(M, items)
        End Sub

        Public Overrides Sub ReapplyReceiver()

        End Sub

        ''' <summary>
        ''' Recursion runs leftward until a board has no previous switchboard. Passing False skips
        ''' this board, but each neighbour is always recreated inclusively.
        ''' </summary>
        Public Sub _recreate_db_labels_from_left(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._recreate_db_labels_from_left
            If _inclusive Then _recreate_db_labels()
            If _previous_switchboard._val IsNot Nothing Then
                _get_active_previous()._recreate_db_labels_from_left(True)
            End If
        End Sub

        Public Sub _recreate_db_labels_from_right(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._recreate_db_labels_from_right
            If _inclusive Then _recreate_db_labels()
            If _next_switchboard._val IsNot Nothing Then
                _get_active_next()._recreate_db_labels_from_right(True)
            End If
        End Sub

        Public Overrides Sub ReorientateFigures(M As Matrix, reappply_receiver As Boolean) Implements Primitives.LayoutOM.ReorientateFigures
            ' Own labels are recreated once here, and the neighbour walks are called with False so
            ' this board is not redone.
            MyBase.ReorientateFigures(M, reappply_receiver)
            _recreate_db_labels()
            _recreate_db_labels_from_left(False)
            _recreate_db_labels_from_right(False)
        End Sub

        ''' <summary>
        ''' Adds this board's big box and then every board to its left, so the caller's box grows to
        ''' cover the whole left side of the chain.
        ''' </summary>
        Protected Sub _box_with_final_circuits_left(_box As Box) Implements SwitchBoardOM._box_with_final_circuits_left
            _box.AddBox(Internal._BigBox)
            If _previous_switchboard._val IsNot Nothing Then
                _get_active_previous()._box_with_final_circuits_left(_box)
            End If
        End Sub
        Protected Sub _box_with_final_circuits_right(_box As Box) Implements SwitchBoardOM._box_with_final_circuits_right
            _box.AddBox(Internal._BigBox)
            If _next_switchboard._val IsNot Nothing Then
                _get_active_next()._box_with_final_circuits_right(_box)
            End If
        End Sub

    End Class

End Namespace
