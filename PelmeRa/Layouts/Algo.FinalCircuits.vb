' Places the final circuits of a layout by projecting coordinates through the Primary and
' Secondary projection factors, then aligning the visible circuits against a shared lower-left
' extreme. Each layout routine first filters circuits with one shared predicate and moves each
' kept circuit by a computed displacement. It records that move in the circuit's Displacement,
' then runs a second pass that shifts each circuit by an alignment offset taken from its insert
' box. _LayoutFinalCircuit lays out one circuit and then realigns the whole filtered set through
' _AlignFinalCircuits, which stores the extreme on the DeviceManager for the given side. Smaller
' helpers test box overlap and gather switchboard pairs for conductor padding.
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Imports MiviTro.Geometry

Namespace Layouts

    Partial Public Class Algo

        ''' <summary>
        ''' Implements an algorithm to compute a relative displacement, as a geometric point
        ''' </summary>
        Partial Public Class LayoutEngine(Of T1 As {New, Relative},
                                             T2 As {New, Cumulative})

            ''' <summary>
            ''' The result is the projected base point plus the circuit's offset from a pivot,
            ''' scaled on each axis by the primary projection factors; the pivot comes from its
            ''' bounding box extended by the conductors below it. Example: with factors (1, 0), a
            ''' circuit point (10, 5) and pivot (4, 2) give u = (6, 0), and the projected base point
            ''' is then added. The function declares no return type, so callers receive an Object.
            ''' </summary>
            Private Shared Function _adjustment(_circuit As CircuitOM,
                                               pX As Double, pY As Double)
                Dim _u0 = New gPoint(Primary.ProjectX(pX),
                                     Primary.ProjectY(pY), 0)
                ' _add_conductors_below extends this new Box, so the pivot accounts for conductors
                ' hanging under the circuit.
                Dim _b = New Box(_circuit.BoundingBox)
                _add_conductors_below(_circuit, _b)
                Dim _pivot0 = Primary._pivot(_b)
                Dim _u = _circuit(False) - _pivot0
                _u.x *= Primary.ProjectionFactorX
                _u.y *= Primary.ProjectionFactorY
                Dim _displacement = _u
                _displacement.x += _u0.x
                _displacement.y += _u0.y
                Return _displacement
            End Function

            ''' <summary>
            ''' Only circuits not in manual mode are moved. Each one goes to its _adjustment result
            ''' offset by the primary midpoint of _box.
            ''' </summary>
            Public Shared Sub _Adjust(_circuits As IEnumerable(Of CircuitOM),
                                      _box As Box,
                                      pX As Double, pY As Double)

                Dim _u As gPoint
                Dim _mid As gPoint
                Dim _actualize As Action(Of CircuitOM, gPoint)

                Dim _active_circuits = _circuits.Where(Function(_circuit) Not _circuit.IsManualMode)

                ' When ProjectionFactorX is zero the whole point is written. Otherwise only Left
                ' is set from x, so the vertical placement is left as it was.
                If Primary.ProjectionFactorX = 0 Then
                    _actualize = Sub(_circuit As CircuitOM, _p As gPoint)
                                     _circuit(False) = _p
                                 End Sub
                Else
                    _actualize = Sub(_circuit As CircuitOM, _p As gPoint)
                                     _circuit.Left = _p.x
                                 End Sub
                End If

                _mid = Primary.MidPoint(_box)

                For Each _item In _active_circuits

                    ' The CType is needed because _adjustment returns Object.
                    _u = CType(_adjustment(_item, pX, pY), gPoint)

                    _u += _mid

                    _actualize(_item, _u)

                Next

            End Sub

            ''' <summary>
            ''' VB gives AndAlso higher precedence than OrElse, so a non-group circuit passes if it
            ''' is forced to display. It also passes if its tree node kind differs from "1000", its
            ''' group is not compacted and it is not hidden for normal mode. The unused index
            ''' parameter matches the indexed Where overload.
            ''' </summary>
            Protected Shared Function _condition_for_include_final_circuit() As Func(Of CircuitOM, Integer, Boolean)

                Return Function(obj As CircuitOM, index As Integer)
                           Return Not TypeOf obj Is GroupOM AndAlso (obj._forced_display OrElse CType(obj.TreeNode, ElectricalOMCommon.element).kind <> "1000" AndAlso obj.Group.CompactedMode = False AndAlso obj._hidden_for_normal_mode = False)
                       End Function

            End Function

            ''' <summary>
            ''' Where is deferred, so the predicate is re-evaluated each time the result is
            ''' enumerated.
            ''' </summary>
            Protected Shared Function _filtered_circuits(_atoms As IEnumerable(Of CircuitOM)) As IEnumerable(Of CircuitOM)

                Return _atoms.Where(_condition_for_include_final_circuit())

            End Function

            ''' <summary>
            ''' The first pass folds every filtered circuit's insert box into _lower_left and stores
            ''' the result as the source's Max for the side. The second pass then reads that stored
            ''' Max, so the store must happen between the two loops.
            ''' </summary>
            Public Shared Sub _AlignFinalCircuits(_final_circuits As IEnumerable(Of CircuitOM),
                                                  _source As DeviceManager,
                                                  Optional _side As FeederSide = FeederSide.One)

                Dim _offset As gPoint
                Dim _lower_left As gPoint

                ' Both loops enumerate this deferred query, re-running the filter each time.
                _final_circuits = _filtered_circuits(_final_circuits)

                For Each _final_circuit In _final_circuits

                    CompareExtreme(_lower_left,
                                   _actual_insert_box(_final_circuit), False)

                Next

                _source.Max(_side) = _lower_left

                For Each _final_circuit In _final_circuits

                    _offset = _alignment(_actual_insert_box(_final_circuit), _source.Max(_side), False)

                    _final_circuit(False) += _offset

                    _final_circuit.Displacement(False) = _offset

                Next

            End Sub

            ''' <summary>
            ''' The single circuit is placed by _LayoutFinalCircuitInternal at the projected base
            ''' point. Afterwards every filtered circuit in _atoms is realigned on the same side, so
            ''' laying out one circuit can shift the others.
            ''' </summary>
            Public Shared Sub _LayoutFinalCircuit(_atoms As IEnumerable(Of CircuitOM),
                                                  _atom As CircuitOM,
                                                  _index As UInteger,
                                                  _source As DeviceManager,
                                                  pX As Double,
                                                  pY As Double,
                                                  Optional _box As Box = Nothing,
                                                  Optional _side As FeederSide = FeederSide.One)


                Dim _u0 = New gPoint(Primary.ProjectX(pX),
                                     Primary.ProjectY(pY), 0)

                If _box Is Nothing Then
                    If TypeOf _source Is CustomFeeder Then
                        Dim _b = _source._Box
                    Else
                        Dim _b = _source.BoundingBox
                    End If
                End If

                ' Because the query is deferred, it is evaluated inside _AlignFinalCircuits, after
                ' the internal layout has already moved _atom.
                Dim _final_circuits = _filtered_circuits(_atoms)

                _LayoutFinalCircuitInternal(_atom,
                                            _index,
                                            _source,
                                            _u0,
                                            _side)

                _AlignFinalCircuits(_final_circuits, _source, _side)

            End Sub

            ''' <summary>
            ''' _source is Object, so _Box and Way are resolved late-bound at run time. Each
            ''' circuit's new point is the sum of four terms: the way point scaled by primary
            ''' factors, the same way point scaled by secondary factors, the primary displacement,
            ''' and the reterminal offset scaled by secondary factors.
            ''' </summary>
            Public Shared Sub _LayoutFinalCircuits(_atoms As IEnumerable(Of CircuitOM),
                                                _source As Object,
                                                pX As Double,
                                                pY As Double,
                                                Optional _box As Box = Nothing,
                                                Optional _side As FeederSide = FeederSide.One)

                Dim _lower_left As gPoint
                Dim _shift As gPoint
                Dim _displacement0 As gPoint
                Dim _v_pivot As gPoint
                Dim _u As gPoint
                Dim _u_displacement As gPoint
                Dim _v As gPoint
                Dim _offset As gPoint
                Dim _pivot As gPoint
                Dim _origin As gPoint
                Dim _T As Box

                Dim _u0 = New gPoint(Primary.ProjectX(pX),
                                     Primary.ProjectY(pY), 0)

                Dim _final_circuits = _filtered_circuits(_atoms)


                If _box Is Nothing Then

                    Dim _b As Box = _source._Box

                End If

                For Each _final_circuit In _final_circuits

                    _origin = New gPoint(_final_circuit(False))

                    ' The way point is chosen by the circuit's internal index within its own
                    ' group.
                    _v = _source.Way(_final_circuit.Group._internal_index(_final_circuit.Group._index_of(_final_circuit)), _side)

                    ' Cloning keeps _v unscaled, so it can be scaled separately by the secondary
                    ' factors below.
                    _v_pivot = _v.Clone

                    _v_pivot.x = Primary.ProjectionFactorX * _v_pivot.x
                    _v_pivot.y = Primary.ProjectionFactorY * _v_pivot.y

                    _T = _final_circuit.BoundingBox

                    _pivot = Primary._pivot(_T)

                    _u = _final_circuit(False) - _pivot

                    _u.x = Primary.ProjectionFactorX * _u.x
                    _u.y = Primary.ProjectionFactorY * _u.y

                    _displacement0 = _u

                    _displacement0.x += _u0.x
                    _displacement0.y += _u0.y

                    _v.x = CType(Secondary, Cumulative).ProjectionFactorX * _v.x
                    _v.y = CType(Secondary, Cumulative).ProjectionFactorY * _v.y

                    ' This is the circuit's offset from its _reterminal point.
                    _u = (_final_circuit(False) - CType(_final_circuit.Internal._reterminal, gPoint))

                    _u.x = CType(Secondary, Cumulative).ProjectionFactorX * _u.x
                    _u.y = CType(Secondary, Cumulative).ProjectionFactorY * _u.y

                    ' Example: with primary factors (1, 0), secondary factors (0, 1) and way point
                    ' (10, 20), _v_pivot becomes (10, 0) and _v becomes (0, 20). Each axis
                    ' therefore takes its contribution from one projection.
                    _u_displacement = _v_pivot + _v + _displacement0 + _u

                    ' The offset is measured against the point captured at the start of this
                    ' iteration.
                    _offset = _u_displacement - _origin

                    _final_circuit(False) = _u_displacement

                    _final_circuit.Displacement(False) = _offset

                    ' The extreme is accumulated only after the move, so it reflects final
                    ' positions.
                    CompareExtreme(_lower_left,
                                   _actual_insert_box(_final_circuit), False)

                Next

                ' This pass runs only after _lower_left holds the extreme of every circuit.
                ' Displacement is overwritten with the shift, replacing the offset stored in the
                ' first loop.
                For Each _final_circuit In _final_circuits

                    '' Now, the alignment is for managing the compacting in Y:

                    _shift = _alignment(_actual_insert_box(_final_circuit), _lower_left, False)

                    _final_circuit(False) += _shift

                    _final_circuit.Displacement(False) = _shift

                Next

            End Sub

            ''' <summary>
            ''' box_a is widened by 0.5 before the test. Because the comparisons are strict, boxes
            ''' that merely touch count as overlapping.
            ''' </summary>
            Protected Shared Function _boxes_overlapping(box_a As Box,
                                                         box_b As Box) As Boolean

                box_a = New Box(box_a)

                box_a.AddWidth(0.5)

                Return Not (box_a.Max.x < box_b.Min.x) And
                        Not (box_a.Min.x > box_b.Max.x) And
                        Not (box_a.Min.y > box_b.Max.y) And
                        Not (box_a.Max.y < box_b.Min.y)

            End Function

            ''' <summary>
            ''' Managed pairs are gathered from each switchboard, always passing True. They are then
            ''' handed with all padding factors to _prepare_switchboards_conductor_paddings.
            ''' </summary>
            Protected Shared Sub _adjust_conductor_paddings_for_unmanaged_switches(_supply As LayoutOM,
                                                                                   _all_sbs As List(Of SwitchBoardOM),
                                                                                   _px As Double, _py As Double,
                                                                                   _switchboards_px As Double, _switchboards_py As Double,
                                                                                   _modules_px As Double, _modules_py As Double,
                                                                                   _side As FeederSide)

                Dim _pairs As New List(Of Triplet)

                For Each _switchboard In _all_sbs

                    _pairs.AddRange(_switchboard._obtain_managed_pairs(_supply, True))

                Next

                _prepare_switchboards_conductor_paddings(_supply, _pairs, _px, _py, _switchboards_px, _switchboards_py, _
                                                         _modules_px, _modules_py, _side)

            End Sub

            ''' <summary>
            ''' The result is True only for a non-null switchboard whose central switchboard reports
            ''' more than one switch through _number_of_switches_incl. The function declares no
            ''' return type, so it returns Object.
            ''' </summary>
            Protected Shared Function _condition_for_extra_padding_off_of_switchboard(_switchboard As SwitchBoardOM)

                Return _switchboard IsNot Nothing AndAlso
                       _switchboard._obtain_central_switchboard._number_of_switches_incl > 1

            End Function

        End Class

    End Class

End Namespace
