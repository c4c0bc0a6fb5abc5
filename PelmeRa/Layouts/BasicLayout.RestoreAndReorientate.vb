' Returns a circuit's layer to this layout and reorients the layout by a matrix. Restore expands
' the container slot, moves or drops the circuit's layer on the root container and makes this
' layout's layer active; for tethered circuits it then reruns layout. _restore_all expands each
' position whose external devices Internal restores. Reorientate sets _undergoing_reorientation
' while it runs, transforms the figures, and then either requests layout or, when untethered,
' keeps the origin and stores the shift as Displacement.
Option Explicit On

Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Threading
Imports System.Linq
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Primitives

Namespace Layouts
    
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM

#Region "while _lp_Shift"

#End Region


#Region "Layout"



#End Region

        ''' <summary>
        ''' Counts decide the result: one point gives that point and a zero extent; two give their
        ''' average and difference, so (0,0) and (4,2) give mid (2,1) and extent (-4,-2); three give
        ''' the centroid with extent first minus third. Any other count zeroes the mid and leaves
        ''' extent as the caller passed it.
        ''' </summary>
        Protected Sub _midpoint(ByRef extent As gPoint, ByRef _mid As gPoint, _pts As gPoint())
            Select Case (_pts.Length)
                Case 1
                    _mid = _pts(0)
                    extent = New gPoint
                Case 2
                    _mid = (_pts(0) + _pts(1)) / 2
                    extent = _pts(0) - _pts(1)
                Case 3
                    _mid = (_pts(0) + _pts(1) + _pts(2)) / 3
                    extent = _pts(0) - _pts(2)
                Case Else
                    _mid = New gPoint
            End Select
        End Sub

#Region "Container Layer"

        Protected Function _condition_for_management(_circuit As LayoutOM) As Boolean Implements Primitives.LayoutOM._condition_for_management
            ' IsNot compares the layer references, so an equal but separate layer object does not
            ' count.
            If _circuit.Layer IsNot Me.Layer OrElse _circuit.Untethered Then Return False
            Return True
        End Function
#End Region

#Region "All Dbs"
#End Region


#Region "Container Collapse & Expand"

#End Region

#Region "Paging"

        Public Overridable Sub Restore(circuit As CircuitOM, idx As UInteger) Implements LayoutOM.Restore
            Dim _lcircuit As LayoutOM
            Dim _root = Me._obtain_root_container
            Me.ExpandContainer(idx)
            ' The layer is transferred only when no other circuit remains on it; the removal below
            ' runs either way.
            If Not _root._other_circuits_remaining(circuit) Then _root._transfer_layer(circuit)
            _root._remove_layer(circuit)
            _root._make_active_layer(Me.Layer)
            ' DirectCast and the CType below throw if the circuit does not also implement GroupOM
            ' and LayoutOM.
            DirectCast(circuit, GroupOM)._add_coords_to_page()
            _lcircuit = CType(circuit, LayoutOM)
            ' Untethered circuits keep their placement: manual mode is not cleared and layout is
            ' not rerun for them.
            If Not _lcircuit.Untethered Then
                circuit.IsManualMode = False
                circuit.ReapplyReceiver()
                Me._padding_adjustment_handler()
                Me._RunLayout(True)
                Me.RaiseNeedLayout()
            End If
        End Sub

        Public Overridable Sub _restore_all() Implements LayoutOM._restore_all
            For Each _position In Me._position_information(False)
                ' AndAlso short-circuits, so _restore_external_devices is called only when
                ' Internal and the position exist, and the slot is expanded only when that call
                ' returns True.
                If Me.Internal IsNot Nothing AndAlso _position IsNot Nothing AndAlso
                       Me.Internal._restore_external_devices(Me._internal_index(_position._index), Me._side(_position._index)) Then
                    Me.ExpandContainer(_position._index)
                    If _position._circuit IsNot Nothing Then
                        _position._circuit._recreate_db_labels()
                        _position._circuit.ReapplyReceiver()
                    End If
                End If
            Next
        End Sub

#End Region

#Region "Reorientation"

        Public Overridable Overloads Sub Reorientate(_matrix As Matrix, Optional _upstream As Boolean = True, Optional _layout As Boolean = True, Optional _reapply_receiver As Boolean = True) Implements Primitives.LayoutOM.Reorientate
            Try
                ' Finally clears this flag even after the early Return or a caught exception.
                _undergoing_reorientation = True
                Dim _root = Me._obtain_root_container
                Dim _doc As vdDocument = Me.Document
                Dim ori = CType(Me.Origin.Clone(), gPoint)
                ' When this is not a switchboard and its group is single-source, an upstream call
                ' reorients the group's figures instead and does nothing more here.
                If TypeOf Me IsNot SwitchBoardOM And TypeOf Me.Group Is SingleSourceOM And _upstream Then
                    Me.Group.ReorientateFigures(_matrix, False)
                    Return
                End If
                Me.ReorientateFigures(_matrix, False)
                If _reapply_receiver Then
                    Me.ReapplyReceiver()
                    Me._recreate_db_labels()
                End If
                Me.IsManualMode = False
                Me._reorientation_before_layout_operation()

                If _layout Then
                    If Not Me.Untethered Then
                        Me.RaiseNeedLayout()
                        If TypeOf Me Is SwitchBoardOM Then Me.RaiseDrawConductorAbove(False)
                    Else
                        ' Example: saved origin (10,0) moved by the figures to (0,10) gives
                        ' Displacement (10,-10), with Origin put back to (10,0).
                        Dim dif = ori - Me.Origin
                        Me.Origin = ori
                        Me.Displacement = dif
                    End If
                End If
            Catch ex As Exception
            Finally
                _undergoing_reorientation = False
            End Try
        End Sub

        Public Overridable Overloads Sub Reorientate(modification_kind As LayoutModificationKind, Optional _upstream As Boolean = True, Optional _layout As Boolean = True, Optional _reapply_receiver As Boolean = True) Implements Primitives.LayoutOM.Reorientate
            ' The matrix comes from the current Orientation combined with the requested kind.
            Me.Reorientate(Algo._matrix_from_modification_kind(Me.Orientation, modification_kind), _upstream, _layout, True)
        End Sub
#End Region

    End Class
End Namespace
