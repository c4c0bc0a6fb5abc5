Imports System.Drawing
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports ElectricalOMCommon.Drawing
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

#If CODE_ANALYSIS Then
Imports System.Diagnostics.CodeAnalysis
#End If

Namespace Layouts
    ''' <summary>
    ''' Base class para secções de barramentos trunking nas 4 orientações.
    ''' Implementa funcionalidades comuns e genéricas dos Barramentos Trunking e poderá ainda ser extendido por classes filhas 
    ''' implementando funcionalidades mais dedicadas
    ''' </summary> 
    <Serializable>
    Public Class BusBarTrunkingSection(Of SourceType As {New, Class, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM), _ContainerPair})
        Inherits ExtendedSourceToGroupPair(Of SourceType, ContainerType)
        Implements BusBarTrunkingSectionOM, ISerializable, TrunkingLayout

        'personalized drawing functions delegates
        Protected Sub _pdraw_conductor_section(_atoms As BasicContainer(Of CircuitOM),
                                               _source As Object,
                                               _atom As CircuitOM)

            ' Dispatch is on the runtime type of the orientation. A type other than the four
            ' listed draws nothing.
            Dim ty = Orientation2.GetType()

            If ty Is GetType(Algo.Left) Then

                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._DrawConductorSection(_atoms, _source, _atom, FeederSide.One)

            ElseIf ty Is GetType(Algo.Right) Then

                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._DrawConductorSection(_atoms, _source, _atom, FeederSide.One)

            ElseIf ty Is GetType(Algo.Bottom) Then

                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._DrawConductorSection(_atoms, _source, _atom, FeederSide.One)

            ElseIf ty Is GetType(Algo.Top) Then

                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._DrawConductorSection(_atoms, _source, _atom, FeederSide.One)

            End If

        End Sub
        Protected Sub _pdraw_conductor_section_b(_atoms As BasicContainer(Of CircuitOM),
                                                 _source As Object,
                                                 _atom As CircuitOM)

            Dim ty = MirroredOrientation.GetType()

            If ty Is GetType(Algo.Left) Then

                Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._DrawConductorSection(_atoms, _source, _atom, FeederSide.Two)

            ElseIf ty Is GetType(Algo.Right) Then

                Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._DrawConductorSection(_atoms, _source, _atom, FeederSide.Two)

            ElseIf ty Is GetType(Algo.Bottom) Then

                Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._DrawConductorSection(_atoms, _source, _atom, FeederSide.Two)

            ElseIf ty Is GetType(Algo.Top) Then

                Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._DrawConductorSection(_atoms, _source, _atom, FeederSide.Two)

            End If

        End Sub
        Protected Overrides Sub _draw_conductors_final_circuits(_list As [BasicContainer](Of CircuitOM), _second_list As [BasicContainer](Of CircuitOM), _pdraw_conductor As System.Action(Of [BasicContainer](Of CircuitOM), Object, CircuitOM), Optional _force_drawing As Boolean = False)

            Dim _c As CircuitOM
            For c As Integer = 0 To _list.Length - 1

                _c = _list(c)

                ' An empty slot falls back to the same index in _second_list, so _second_list must
                ' be at least as long as _list.
                If _c Is Nothing Then _c = _second_list(c)

                If Not _c Is Nothing Then
                    Dim _layout = TryCast(_c, LayoutOM)
                    ' Extension boards draw their own conductors. Groups are skipped unless
                    ' _force_drawing is set.
                    If Not _layout Is Nothing AndAlso _layout._acting_extension Then

                        DirectCast(_layout, ExtensionBoardOM)._draw_conductors_extension_board()

                    ElseIf Not TypeOf _c Is GroupOM OrElse _force_drawing Then

                        _pdraw_conductor(_list, Me, _c)

                    End If
                End If

            Next

        End Sub
        Protected Sub _draw_conductor(_circuit As CircuitOM, _index As UInteger)

            Dim _sw = TryCast(_circuit, SwitchBoardOM)
            If Not _sw Is Nothing Then

                ' This section is expected to be among _sw.Supplies. Its position there selects
                ' the matching entry in _sw.Switchboards.
                Dim _provider_sb = _sw.Supplies.IndexOf(Me)

                ' The auto-mode drawing is used only when this section manages the switchboard's
                ' layout and that switchboard is not in manual mode.
                If _sw.LayoutManager Is Me AndAlso Not _sw.ActiveSwitchboard.IsManualMode Then
                    MyBase.DrawConductorGroupsAutoMode(_sw.Switchboards(_provider_sb))
                Else
                    MyBase.DrawConductorGroups(_sw.Switchboards(_provider_sb))
                End If

                Return

            End If

            'no caso de coincidir é necessário atribuirlhe o switchboard correcto para que desenho possa ser propriamente feito
            MyBase.DrawConductorGroups(_circuit)

        End Sub
        'métodos
        Protected Sub _draw_conductors()
            _check_undo()
            For p As Integer = 0 To _tap_pairs - 1

                ' Side one draws through Orientation2, while side two (below) draws through
                ' MirroredOrientation via _pdraw_conductor_section_b.
                Dim _idx As UInteger = _tap_slot(p, FeederSide.One)
                Dim _c = _circuit(_idx)
                If Not _c Is Nothing AndAlso Not TypeOf _c Is GroupOM Then
                    ' The circuit is wrapped in a container at its own slot index so that only
                    ' this circuit is drawn.
                    Dim _cont As New Container(Of CircuitOM)
                    _cont.AddAt(_idx, _c)
                    _draw_conductors_final_circuits(_cont, _cont, AddressOf _pdraw_conductor_section, True)
                Else
                    If Not _c Is Nothing AndAlso _condition_for_management(_c) Then _draw_conductor(_c, _idx)
                End If
                _idx = _tap_slot(p, FeederSide.Two)
                _c = _circuit(_idx)
                If Not _c Is Nothing AndAlso Not TypeOf _c Is GroupOM Then
                    Dim _cont As New Container(Of CircuitOM)
                    _cont.AddAt(_idx, _c)
                    _draw_conductors_final_circuits(_cont, _cont, AddressOf _pdraw_conductor_section_b, True)
                Else
                    If Not _c Is Nothing AndAlso _condition_for_management(_c) Then _draw_conductor(_c, _idx)
                End If
            Next
        End Sub
        Public Overrides Sub RemoveAllDevices(index As UInteger, ph As ElectricalOMCommon.Elements.Phase, Optional side As FeederSide = FeederSide.One)
            ' Only indices that are whole multiples of _number() are handled; any other index
            ' returns at once. For example, with _number() = 3, index 3 acts and index 4 does
            ' nothing. _number() must not be zero, because integer Mod by zero throws.
            If index Mod _number() Then Return
            ' A three-phase module spans three consecutive slots, so index, index + 1 and index +
            ' 2 are cleared together.
            If Not _single_ph() Then
                Internal._remove_all_devices(index, side)
                Internal._remove_all_devices(index + 1, side)
                Internal._remove_all_devices(index + 2, side)
            Else
                MyBase.RemoveAllDevices(index, ph, side)
            End If
        End Sub
        Public Overrides Sub _reset_connections_from_phase(index As UInteger, phase As ElectricalOMCommon.Elements.Phase, side As VDFTypes.FeederSide)
            If index Mod _number() Then Return
            If Not _single_ph() Then
                ' The two extra slots are reset first with the event suppressed, and the first
                ' slot is reset last through the call that does not suppress it. Keep this order
                ' so any notification comes after all three slots are cleared.
                Internal._reset_connections_suppress_event(index + 1, side)
                Internal._reset_connections_suppress_event(index + 2, side)
                Internal._reset_connections(index, side)
            Else
                MyBase._reset_connections_from_phase(index, phase, side)
            End If
        End Sub
        Protected Overrides Sub _standard_regrow_pre_op(length As UInteger)
            MyBase._standard_regrow_pre_op(length)
        End Sub
        Public Overrides Function _phase_indexes(_phase As ElectricalOMCommon.Elements.Phase) As UInteger()
            If Not _single_ph() Then
                Select Case _phase
                    Case ElectricalOMCommon.Elements.Phase.A, ElectricalOMCommon.Elements.Phase.B, ElectricalOMCommon.Elements.Phase.C
                        ' For three-phase sections, phases A, B and C all map to the single slot
                        ' 1. Any other phase, and every single-phase case, uses the base mapping.
                        Return {1UI}
                End Select
            End If
            Return MyBase._phase_indexes(_phase)
        End Function
        Protected Sub _do_layout_for_this_section() Implements BusBarTrunkingSectionOM._layout_for_this_section

            ' Trunks are placed and tap pairs ensured before circuits are laid out, and conductors
            ' are drawn last because they read the circuit slots filled by the layout.
            _check_undo()
            _place_trunks()
            Internal._ensure_extra_tap_pairs()
            _layout_circuits()
            _draw_conductors()
            _after_modification(True)

        End Sub
        Public Overrides Sub _SendForLayout(where As CircuitOM)
            _check_undo()
            _do_layout_for_this_section()
        End Sub
        Public Overrides Sub _SendForLayout(where As CircuitOM, index As UInteger)
            _check_undo()
            _do_layout_for_this_section()
        End Sub
        Public Overrides Sub Layout(_side As FeederSide, Optional _final_circuits As Boolean = True)
            _check_undo()
            _do_layout_for_this_section()
        End Sub
        Public Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            _check_undo()
            _do_layout_for_this_section()
        End Sub
        Public Overrides Sub DrawConductor(who As CircuitOM)
            _check_undo()
            _draw_conductors()
        End Sub
        Public Overrides Sub DrawConductorGroups(who As CircuitOM)
            _check_undo()
            MyBase.DrawConductorGroups(who)
        End Sub
        Public Overrides Sub DrawConductorGroupsAutoMode(who As CircuitOM)
            _check_undo()
            _draw_conductors()
        End Sub
        Public Overrides Sub RaiseDrawConductor()
            'return nothing, module does not act like a supply here
        End Sub
        Public Overrides Sub RaiseDrawConductorAbove(Optional force As Boolean = False)

        End Sub
        Protected Overrides Sub _ReorientateDependent(who As CircuitOM, idx As UInteger)
            ' Nested trunking sections are not reoriented from here.
            If TypeOf who Is BusBarTrunkingSectionOM Then Return
            MyBase._ReorientateDependent(who, idx)
        End Sub
        ''' <summary>
        ''' An orientation outside the four cases returns Nothing.
        ''' </summary>
        Public Shared Function _vector_from_trunking_orientation(_trunking_orientation As TrunkOrientation) As gPoint
            Select Case _trunking_orientation
                Case TrunkOrientation.BottomToTop
                    Return New gPoint(0, 1, 0)
                Case TrunkOrientation.TopToBottom
                    Return New gPoint(0, -1, 0)
                Case TrunkOrientation.LeftToRight
                    Return New gPoint(1, 0, 0)
                Case TrunkOrientation.RightToLeft
                    Return New gPoint(-1, 0, 0)
            End Select
        End Function

        Public Shared Function _trunking_orientation_from_vector(_gp As gPoint)
            ' The transformed direction counts as horizontal when |x| is closer to 1 than |y| is.
            ' For example, (0.98, 0.2) gives 0.02 against 0.8 and becomes LeftToRight. A tie such
            ' as (0.707, 0.707) falls through to the vertical branch, and a zero vector ends as
            ' TopToBottom.
            If Math.Abs(Math.Abs(_gp.x) - 1) < Math.Abs(Math.Abs(_gp.y) - 1) Then 'VECTOR ALONG THE X-AXIS
                If _gp.x > 0 Then
                    Return TrunkOrientation.LeftToRight
                Else
                    Return TrunkOrientation.RightToLeft
                End If
            End If
            If _gp.y > 0 Then
                Return TrunkOrientation.BottomToTop
            End If
            Return TrunkOrientation.TopToBottom
        End Function

        Protected Sub _adapt_trunking_orientation(M As Matrix)
            Dim _original_vector = _vector_from_trunking_orientation(TrunkOrientation)
            Dim transf_v As New gPoint

            ' The matrix is cloned so the caller's transform is left untouched. The offset is then
            ' cleared so that translation cannot move the direction vector and only the linear
            ' part of the transform turns it.
            M = M.Clone
            M.ScaleMatrix(1, 1, 1)
            M.Offset = New gPoint()
            M.TransformPt(_original_vector, transf_v)

            TrunkOrientation = _trunking_orientation_from_vector(transf_v)

        End Sub

        Public Overrides Sub _post_reorientation(M As Matrix)
            MyBase._post_reorientation(M)

            ' The trunk orientation is recomputed from the same matrix after the base
            ' reorientation, so the section keeps pointing the same way relative to the
            ' transformed drawing.
            Me._adapt_trunking_orientation(M)

        End Sub

        Protected Overrides Sub _default_padding()

            MyBase._default_padding()
            ' Padding and position are both fixed at 0.3 after the base defaults are applied,
            ' overriding whatever the base set for these four values.
            Me.fpX = 0.3
            Me.fpY = 0.3
            Me.PositionX = 0.3
            Me.PositionY = 0.3

        End Sub
        ''' <summary>
        ''' canto mid top
        ''' </summary>
        Public Function _cursor_placement_bt() As Point
            ' The insert box is converted from world to pixel coordinates, and the resulting
            ' Double values are rounded to whole pixels for Point.
            Dim _M_W_P = Me.Document.World2PixelMatrix
            Dim _cursor_loc As New gPoint
            Dim _sec_info = Internal._insert_box()

            _M_W_P.TransformPt(New gPoint(_sec_info.MidPoint.x, _sec_info.Max.y, 0), _cursor_loc)

            Return New Point(_cursor_loc.x, _cursor_loc.y)

        End Function
        ''' <summary>
        ''' canto mid bottom
        ''' </summary>
        Public Function _cursor_placement_tb() As Point
            Dim _M_W_P = Me.Document.World2PixelMatrix
            Dim _cursor_loc As New gPoint
            Dim _sec_info = Internal._insert_box()

            _M_W_P.TransformPt(New gPoint(_sec_info.MidPoint.x, _sec_info.Min.y, 0), _cursor_loc)

            Return New Point(_cursor_loc.x, _cursor_loc.y)

        End Function
        ''' <summary>
        ''' canto mid right
        ''' </summary>
        Public Function _cursor_placement_lr() As Point
            Dim _M_W_P = Me.Document.World2PixelMatrix
            Dim _cursor_loc As New gPoint
            Dim _sec_info = Internal._insert_box()

            _M_W_P.TransformPt(New gPoint(_sec_info.Max.x, _sec_info.Midpoint.y, 0), _cursor_loc)

            Return New Point(_cursor_loc.x, _cursor_loc.y)

        End Function
        ''' <summary>
        ''' canto mid left
        ''' </summary>
        Public Function _cursor_placement_rl() As Point
            Dim _M_W_P = Me.Document.World2PixelMatrix
            Dim _cursor_loc As New gPoint
            Dim _sec_info = Internal._insert_box()

            _M_W_P.TransformPt(New gPoint(_sec_info.Min.x, _sec_info.Midpoint.y, 0), _cursor_loc)

            Return New Point(_cursor_loc.x, _cursor_loc.y)

        End Function

        Public Overrides ReadOnly Property TotalNumberOfModules(Optional side As FeederSide = FeederSide.One) As UInteger
            Get
                ' The side is ignored, so both sides report the same module count.
                Return _number()
            End Get
        End Property
        Public Overrides Sub _clear_empty_modules()

            If _single_ph() Then
                ' Side two starts at HalfLength in _circuit, but removal takes indices relative to
                ' each side, so both sides clear from 0.
                If _circuit(0) Is Nothing Then Internal._remove_all_devices(0, FeederSide.One)
                If _circuit(HalfLength) Is Nothing Then Internal._remove_all_devices(0, FeederSide.Two)
            Else
                ' For three-phase, an empty first slot clears all three slots of that side's
                ' module.
                If _circuit(0) Is Nothing Then
                    Internal._remove_all_devices(0, FeederSide.One)
                    Internal._remove_all_devices(1, FeederSide.One)
                    Internal._remove_all_devices(2, FeederSide.One)
                End If
                If _circuit(HalfLength) Is Nothing Then
                    Internal._remove_all_devices(0, FeederSide.Two)
                    Internal._remove_all_devices(1, FeederSide.Two)
                    Internal._remove_all_devices(2, FeederSide.Two)
                End If
            End If

        End Sub
        Public Function _can_accept_insertion() As Boolean
            ' A supply held by a switchboard blocks insertion on both sides.
            If Me.HasOccupiedSupplyBySwitchboard Then Return False

            If _can_accept_insertion_side_one() OrElse
                _can_accept_insertion_side_two() Then Return True

            Return False
        End Function
        Protected Function _has_section_orientation(_section_orientation As TrunkOrientation) As Boolean

        End Function
        Public Function _side_one_insertion_allowed() As Boolean
            Select Case TrunkOrientation
                Case TrunkOrientation.LeftToRight
                Case TrunkOrientation.RightToLeft
                Case TrunkOrientation.BottomToTop
                Case TrunkOrientation.TopToBottom
            End Select
        End Function
        Public Function _side_two_insertion_allowed() As Boolean

        End Function
        Public Function _trunk_occupies_side_one() As Boolean
            Dim _trunks_needed = Me._trunks_preventing_insertion_from_orientation_to_side_one
            Dim _trunks_provided = Me._trunks_available_without_considering_circuits
            ' Returns True as soon as a needed orientation is not provided. An empty list of
            ' needed trunks gives False.
            For Each trunking As TrunkOrientation In _trunks_needed
                If Not _trunks_provided.Contains(trunking) Then
                    Return True
                End If
            Next

            Return False

        End Function

    End Class
End Namespace
