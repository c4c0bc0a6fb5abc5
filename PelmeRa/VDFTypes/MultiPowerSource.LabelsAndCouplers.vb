' Places the source's second label according to its layout orientation, numbers and phase-labels
' the way rectangles, adds coupled devices to drawing and explode output, and defines two coupler
' switch shapes. Label placement picks a candidate point per orientation, then passes it to
' _label_two_insertion_for and _keep_label_two_clear_of_incomers unless manual mode is on. Way
' labelling walks _ways.shapes in groups of three, derives a way number per circuit, and fills
' each rectangle through _prepare_label_rectangle. Labels are rescaled only after _do_update. The
' coupled-device lists for index 0 of sides a and b feed both FillShapeEntities and Explode.
Imports System.Runtime.Serialization

Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.ArgumentSystem
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Namespace VDFTypes
    Partial Public Class MultiPowerSource
        Inherits FeederPair

#Region "LabelTwo"

        ''' <summary>
        ''' Builds a candidate text point from the ECS-transformed insertion point plus a fixed
        ''' offset per orientation, with an extra 4.5 shift when the incomer SPD flag is set.
        ''' </summary>
        Public Overrides Sub _preparations_label_two(oldboxHeight As Double)
            If _label_two Is Nothing Then Exit Sub

            Dim newtextPosition As gPoint = Nothing
            Dim isverticalalignment As Boolean = False
            Dim _to_update As Boolean = True

            _insert.Update()
            Dim orientation_type = _absolute_orientation.GetType
            ' Branches compare exact types, so an orientation type that matches none of the four
            ' leaves newtextPosition Nothing and the label is not moved.
            If orientation_type Is GetType(Layouts.Algo.Bottom) Then
                Dim labeltwo As vdMText = _label_two.Clone(Document)
                Dim _use_spd = False
                ' If reading the SPD flag throws, _use_spd stays False and no 4.5 shift is
                ' applied.
                Try
                    _use_spd = [ref].Treenode._useIncomerSPD
                Catch ex As Exception
                End Try

                labeltwo.Transformby(ECSMatrix)

                Dim insertTransformed As New gPoint
                ECSMatrix.TransformPt(_insert.InsertionPoint, insertTransformed)

                ' Example: with more than one module and a label 10 wide, offsetX is -7; with SPD
                ' the point is shifted by 2-7+4.5 = -0.5 in X and +1 in Y.
                Dim offsetX = If(CType([ref].Treenode.ExtendedTag, SwitchBoardOM).Switchboards._ModulesCount > 1, -labeltwo.BoundingBox.Width / 2 - 2, 0)

                ' Bottom is the only orientation that passes False as the update flag to
                ' _label_two_insertion_for.
                _to_update = False
                newtextPosition = insertTransformed + New gPoint(2 + offsetX + If(_use_spd, 4.5, 0), 1)
            ElseIf orientation_type Is GetType(Layouts.Algo.Top) Then
                Dim labeltwo As vdMText = _label_two.Clone(Document)
                Dim _use_spd = False
                Try
                    _use_spd = [ref].Treenode._useIncomerSPD
                Catch ex As Exception
                End Try

                labeltwo.Transformby(ECSMatrix)

                Dim insertTransformed As New gPoint
                Dim offsetX As Double = 0
                ECSMatrix.TransformPt(_insert.InsertionPoint, insertTransformed)

                ' offsetX is always 0 here, so Top shifts by 2 in X (6.5 with SPD) and -1 in Y.
                newtextPosition = insertTransformed + New gPoint(2 + offsetX + If(_use_spd, 4.5, 0), -1)
            ElseIf orientation_type Is GetType(Layouts.Algo.Left) Then
                Dim labeltwo As vdMText = _label_two.Clone(Document)
                Dim _use_spd = False
                Try
                    _use_spd = [ref].Treenode._useIncomerSPD
                Catch ex As Exception
                End Try

                labeltwo.Transformby(ECSMatrix)

                Dim insertTransformed As New gPoint
                ECSMatrix.TransformPt(_insert.InsertionPoint, insertTransformed)

                Dim offsetY As Double = 0
                ' Example: with several modules and a label 4 high, offsetY is -2; with SPD the
                ' shift is +2 in X and -2-2-4.5 = -8.5 in Y.
                If CType([ref].Treenode.ExtendedTag, SwitchBoardOM).Switchboards._ModulesCount > 1 Then
                    offsetY = -labeltwo.BoundingBox.Height / 2
                End If
                newtextPosition = insertTransformed + New gPoint(2, -2 + offsetY - If(_use_spd, 4.5, 0))
            ElseIf orientation_type Is GetType(Layouts.Algo.Right) Then
                Dim labeltwo As vdMText = _label_two.Clone(Document)
                ' No initializer, but a Boolean starts as False, so a failed read behaves as in
                ' the other branches.
                Dim _use_spd As Boolean
                Try
                    _use_spd = [ref].Treenode._useIncomerSPD
                Catch ex As Exception
                End Try

                labeltwo.Transformby(ECSMatrix)

                Dim insertTransformed As New gPoint
                ECSMatrix.TransformPt(_insert.InsertionPoint, insertTransformed)

                Dim _yoffsetlefyright As Double = 0
                ' Right is the only orientation treated as vertical alignment; it shifts by 0 in X
                ' and -2 in Y (-6.5 with SPD).
                isverticalalignment = True

                newtextPosition = insertTransformed + New gPoint(0, -2 + _yoffsetlefyright - If(_use_spd, 4.5, 0))
            End If

            ' In manual mode, or when no branch matched, the label keeps its current position.
            If Not LabelTwoManualMode AndAlso newtextPosition IsNot Nothing Then
                _label_two.InsertionPoint = _label_two_insertion_for(ECSMatrix, newtextPosition, isverticalalignment, _to_update)
                _label_two.Update()
                _keep_label_two_clear_of_incomers()
            End If
        End Sub
#End Region
#Region "Label ways"

        ''' <summary>
        ''' Lays out the rectangle with the bottom layout, then sets its text: custom text wins,
        ''' otherwise "index.phase", e.g. way 3 with "TP" gives "3.TP". A Nothing phase string
        ''' leaves the text unchanged after layout.
        ''' </summary>
        Private Sub _prepare_label_rectangle(_ll As LabelRectangle, _index As UInteger, _phase_string As String)
            _check_undo()
            _ll._layout_dependents_figure(Layouts.Algo._bottom)
            'get text for figure
            If _ll._customText IsNot Nothing Then
                _ll._apply_label_one(_ll._customText, True) 'desnecessário aqui
            Else
                If _phase_string Is Nothing Then Exit Sub
                _ll._apply_label_one(_index.ToString + "." + _phase_string, True)
            End If
        End Sub
        ''' <summary>
        ''' Sources whose own phase is L1, L2 or L3 use the base labelling; other sources number
        ''' each circuit of the group here.
        ''' </summary>
        Public Overrides Sub _label_ways(Optional side As FeederSide = FeederSide.One)
            If _presentation_mode Then Exit Sub

            _check_undo()
            Dim _phase = [ref].Phase
            Dim _group As LayoutOM = [ref].Group
            If _phase = Phase.L1 OrElse _phase = Phase.L2 OrElse _phase = Phase.L3 Then
                MyBase._label_ways(side)
                Exit Sub
            End If
            If _group Is Nothing Then Exit Sub

            Dim _switchb = TryCast(CType(_group, CircuitOM).TreeNode, DistributionBoard)
            ' Numbering starts one past _ways_labels_offset and rises by one per labelled circuit
            ' unless the DB way style overrides it.
            Dim _wayindex As UInteger = _ways_labels_offset + 1
            Dim _shapes = Me._ways.shapes
            Dim _shapes_to_redraw As New List(Of BaseShape)
            Dim _preceeding_ways As Double = 0
            ' Shapes come in triples, one per phase. A missing circuit is skipped by Continue For
            ' before the increment, so it uses up no way number.
            For i As Integer = 0 To _shapes.Count - 1 Step 3
                Dim _cb = CType(_group, ExposedGroupOM)._circuit_extended(i, False)
                If _cb Is Nothing Then Continue For

                Dim e As element = _cb.TreeNode

                Dim _ph = element._find_phase(e)

                If Not _switchb Is Nothing AndAlso _switchb.SwitchboardDBWayStyle Then
                    ' Adds the circuit's type divided by the source's type to a running total;
                    ' next_way is its ceiling after subtracting 0.1, so 2.05 gives 2 while 2.2
                    ' gives 3.
                    _preceeding_ways += (CType(e.type, Double)) / CType([ref].Treenode, element).type
                    e.next_way = Math.Ceiling(_preceeding_ways - 0.1)
                    ' A three-phase circuit snaps the running total to its own way, so the next
                    ' circuit counts from a whole number.
                    If e.type = Electrical.TypeMeasurement.ThreeP Then
                        _preceeding_ways = e.next_way
                    ElseIf _switchb.type = Electrical.TypeMeasurement.ThreeP AndAlso e.Index > 0 AndAlso e.Parent IsNot Nothing Then
                        'check state of previous
                        Dim _previous_cb = CType(e.Parent.Nodes(e.Index - 1), element)
                        ' Under a three-phase board, when the previous sibling is single-phase and
                        ' IncreaseNextWayCheck passes, this circuit moves up one way. The total is
                        ' reset, e.g. ceiling 5 gives 5+1-4/6 ≈ 5.33.
                        If _previous_cb.type = Electrical.TypeMeasurement.SingleP AndAlso Electrical2OMeditionFunctions.IncreaseNextWayCheck(_previous_cb, e, Math.Ceiling(_preceeding_ways - 0.1)) Then
                            _preceeding_ways = Math.Ceiling(_preceeding_ways - 0.1) + 1 - 4 / 6
                            e.next_way += 1
                        End If
                    End If
                    ' In way style this value replaces the running counter, so the increment at
                    ' the loop end is overwritten on the next circuit.
                    _wayindex = CType(e.next_way, UInteger)
                End If

                ' Phase-to-phase and single-phase circuits label only the first shape of their
                ' triple. Three-phase circuits label all three shapes, with "TP" for small
                ' three-phase groups and L1/L2/L3 otherwise, so shapes i+1 and i+2 must exist.
                If e.IsPhPh Then
                    _prepare_label_rectangle(CType(_shapes(i), LabelRectangle), _wayindex, CType(element.PhaseLabelPhPh(e), String))
                    _shapes_to_redraw.Add(_shapes(i))
                ElseIf _ph = Phase.L1 Then
                    _prepare_label_rectangle(CType(_shapes(i), LabelRectangle), _wayindex, GetPhaseLabelL1())
                    _shapes_to_redraw.Add(_shapes(i))
                ElseIf _ph = Phase.L2 Then
                    _prepare_label_rectangle(CType(_shapes(i), LabelRectangle), _wayindex, GetPhaseLabelL2())
                    _shapes_to_redraw.Add(_shapes(i))
                ElseIf _ph = Phase.L3 Then
                    _prepare_label_rectangle(CType(_shapes(i), LabelRectangle), _wayindex, GetPhaseLabelL3())
                    _shapes_to_redraw.Add(_shapes(i))
                ElseIf _group.Small3ph AndAlso _ph = Phase.L1L2L3 Then
                    _prepare_label_rectangle(CType(_shapes(i), LabelRectangle), _wayindex, "TP")
                    _prepare_label_rectangle(CType(_shapes(i + 1), LabelRectangle), _wayindex, "TP")
                    _prepare_label_rectangle(CType(_shapes(i + 2), LabelRectangle), _wayindex, "TP")
                    _shapes_to_redraw.Add(_shapes(i))
                    _shapes_to_redraw.Add(_shapes(i + 1))
                    _shapes_to_redraw.Add(_shapes(i + 2))
                Else
                    _prepare_label_rectangle(CType(_shapes(i), LabelRectangle), _wayindex, GetPhaseLabelL1())
                    _prepare_label_rectangle(CType(_shapes(i + 1), LabelRectangle), _wayindex, GetPhaseLabelL2())
                    _prepare_label_rectangle(CType(_shapes(i + 2), LabelRectangle), _wayindex, GetPhaseLabelL3())
                    _shapes_to_redraw.Add(_shapes(i))
                    _shapes_to_redraw.Add(_shapes(i + 1))
                    _shapes_to_redraw.Add(_shapes(i + 2))
                End If
                _wayindex += 1
            Next

            ' Update runs before scaling, and only the rectangles relabelled in this pass are
            ' rescaled.
            _do_update()

            For Each ru As LabelRectangle In _shapes_to_redraw
                ru._scale_label()
            Next

        End Sub


        ''' <summary>
        ''' Writes the phase string as-is, with no way-number prefix, to the shape at this raw shape
        ''' index; that shape must be a LabelRectangle for the cast to succeed.
        ''' </summary>
        Public Sub _change_phase_at(_way_index As UInteger, _phase_string As String)
            _check_undo()
            Me._ways.shapes(_way_index)._set_label_one_text(_phase_string)
            CType(Me._ways.shapes(_way_index), LabelRectangle)._scale_label()
            Me.Update()
        End Sub
#End Region
#Region "Plot and explode"

        ''' <summary>
        ''' Coupled devices of supply 0 on both sides are added after the base shapes. Side B
        ''' visibility and inactive colours are then set, the first flag being true only when
        ''' printing with inactive sources shown as active.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            MyBase.FillShapeEntities(entities)
            For Each _coupled_device In _coupled_devices_a(0)
                _add_to_entities(_coupled_device, entities)
            Next
            For Each _coupled_device In _coupled_devices_b(0)
                _add_to_entities(_coupled_device, entities)
            Next

            _set_side_b_visibility()
            FixInactiveColours(GlobalData.PrintInactiveSourcesAsActive AndAlso GlobalData.UnderSchematicPrint, GlobalData.UnderSchematicPrint, False)
        End Sub
        ''' <summary>
        ''' Coupled devices are exploded first and the base parts appended after them, so they come
        ''' first in the returned collection.
        ''' </summary>
        Public Overrides Function Explode() As vdEntities
            Dim _ret As New vdEntities
            _ret.SetUnRegisterDocument(Document)
            For Each _coupled_device In _coupled_devices_a(0)
                _explode_figure(_coupled_device, _ret)
            Next
            For Each _coupled_device In _coupled_devices_b(0)
                _explode_figure(_coupled_device, _ret)
            Next
            Dim _line_rel_part = MyBase.Explode()
            For Each part As vdFigure In _line_rel_part
                _ret.Add(part)
            Next
            Return _ret
        End Function
#End Region

        ''' <summary>
        ''' Only the first list of the array is copied, into the side-two slot 0; a Nothing or empty
        ''' array does nothing.
        ''' </summary>
        Public Overrides Sub _copy_contact_from(_other_contact_devices() As LinkedList(Of BaseShape))
            If _other_contact_devices Is Nothing Then Exit Sub
            Dim k As UInteger = 0
            If k >= _other_contact_devices.Length Then Exit Sub
            Dim offset As UInteger = 0
            For Each _coup As Device In _other_contact_devices(k)
                _install_external_device_q(_coup, k, FeederSide.Two)
                offset += 1
            Next
        End Sub

        ''' <summary>
        ''' Returns a one-element array holding the side-b devices of the group's active supply, or
        ''' Nothing when there is no ref or group.
        ''' </summary>
        Public Overrides Function _retrieve_alt_contact_devices() As LinkedList(Of BaseShape)()
            If [ref] Is Nothing OrElse [ref].Group Is Nothing Then Return Nothing

            Dim psupply = [ref].Group.ActiveSupplyIndex
            Dim _returned_array As Array = Array.CreateInstance(GetType(LinkedList(Of BaseShape)), 1)
            _returned_array(0) = Receiver._retrieve_devices_internal(_external_devices_b(psupply))
            Return _returned_array
        End Function

        ''' <summary>
        ''' An open switch that reports itself as a coupler. Serialization and copying pass straight
        ''' to OpenSwitch.
        ''' </summary>
        <Serializable()> Public Class OpenCoupler
            Inherits OpenSwitch

            Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
                MyBase.GetObjectData(info, context)
            End Sub

            Public Sub New(info As SerializationInfo, context As StreamingContext)
                MyBase.New(info, context)
            End Sub

            Public Sub New()
                MyBase.New()
            End Sub
            Public Sub New(_cp As OpenCoupler)
                MyBase.New(_cp)
            End Sub
            Public Sub New(_cp As Switch)
                MyBase.New(_cp)
            End Sub

            Public Overrides Function Clone() As BaseShape
                ' Copy construction keeps the clone an OpenCoupler, so it still reports as a
                ' coupler.
                Return New OpenCoupler(Me)
            End Function
            Public Overrides Function IsCouplerSwitch() As Boolean
                Return True
            End Function
            Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
                ' Drawn fully opaque (alpha 255) when printing inactive sources as active,
                ' otherwise with alpha 100.
                If GlobalData.UnderSchematicPrint AndAlso GlobalData.PrintInactiveSourcesAsActive Then
                    Me._pen_vdcolor.AlphaBlending = 255
                Else
                    Me._pen_vdcolor.AlphaBlending = 100
                End If
                MyBase.FillShapeEntities(entities)
            End Sub
        End Class

        ''' <summary>
        ''' The closed counterpart; it reports as a coupler and keeps ClosedSwitch drawing with no
        ''' alpha override.
        ''' </summary>
        <Serializable()> Public Class ClosedCoupler
            Inherits ClosedSwitch

            Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
                MyBase.GetObjectData(info, context)
            End Sub

            Public Sub New(info As SerializationInfo, context As StreamingContext)
                MyBase.New(info, context)
            End Sub

            Public Sub New()
                MyBase.New()
            End Sub
            Public Sub New(_cp As ClosedCoupler)
                MyBase.New(_cp)
            End Sub
            Public Sub New(_cp As Switch)
                MyBase.New(_cp)
            End Sub

            Public Overrides Function Clone() As BaseShape
                ' Copy construction keeps the clone a ClosedCoupler rather than a plain
                ' ClosedSwitch.
                Return New ClosedCoupler(Me)
            End Function
            Public Overrides Function IsCouplerSwitch() As Boolean
                Return True
            End Function
        End Class
    End Class
End Namespace
