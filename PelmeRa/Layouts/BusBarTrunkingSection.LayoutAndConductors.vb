' Lays out and draws the conductors of a bus-bar trunking section, and routes its public layout,
' drawing and removal entry points onto a few shared routines. Each layout entry point calls
' _check_undo and then _do_layout_for_this_section. That routine places the trunks, ensures the
' extra tap pairs, lays out the circuits, draws the conductors and finishes with
' _after_modification. Conductor drawing walks every tap pair and handles feeder side One and side
' Two in turn. Side One takes its drawing direction from Orientation2 and side Two from
' MirroredOrientation.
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
    
    Partial Public Class BusBarTrunkingSection(Of SourceType As {New, Class, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM), _ContainerPair})
        Inherits ExtendedSourceToGroupPair(Of SourceType, ContainerType)
        Implements BusBarTrunkingSectionOM, ISerializable, TrunkingLayout

        'personalized drawing functions delegates
        Protected Sub _pdraw_conductor_section(_atoms As BasicContainer(Of CircuitOM),
                                               _source As Object,
                                               _atom As CircuitOM)

            ' The runtime type of the orientation object selects the generic LayoutEngine to use:
            ' Left and Right pair with Vertical, Bottom and Top with Horizontal. A type matching
            ' none of the four draws nothing.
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

            ' Same dispatch as the side-One delegate, but driven by MirroredOrientation and
            ' passing FeederSide.Two, so the second side is drawn in the mirrored direction.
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
        'métodos
        Protected Sub _draw_conductors()
            _check_undo()
            ' Each tap pair p owns one circuit slot per feeder side, and _tap_slot maps the pair
            ' and side to that circuit index.
            For p As Integer = 0 To _tap_pairs - 1

                Dim _idx As UInteger = _tap_slot(p, FeederSide.One)
                Dim _c = _circuit(_idx)
                ' A non-group circuit is wrapped alone in a fresh container at its own index, so
                ' _draw_conductors_final_circuits draws only that circuit through the side-One
                ' delegate. Groups go to _draw_conductor only when _condition_for_management
                ' accepts them, and empty slots are skipped.
                If Not _c Is Nothing AndAlso Not TypeOf _c Is GroupOM Then
                    Dim _cont As New Container(Of CircuitOM)
                    _cont.AddAt(_idx, _c)
                    _draw_conductors_final_circuits(_cont, _cont, AddressOf _pdraw_conductor_section, True)
                Else
                    If Not _c Is Nothing AndAlso _condition_for_management(_c) Then _draw_conductor(_c, _idx)
                End If
                ' Side Two repeats the same test on the pair's second slot, reusing _idx and _c,
                ' with the mirrored delegate.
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
            ' A nonzero remainder converts to True, so only indices that are multiples of
            ' _number() proceed. For example, with _number() = 3, index 6 continues and index 7
            ' returns at once.
            If index Mod _number() Then Return
            ' For multi-phase trunking, the three consecutive slots index, index + 1 and index + 2
            ' are cleared on the given side and ph is not used. Single-phase trunking defers to
            ' the base class.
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
                ' The two upper slots are reset with events suppressed, and the base index is
                ' reset last through the normal path.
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
        ''' <summary>
        ''' Trunks are placed and extra tap pairs ensured before the circuits are laid out, and
        ''' _draw_conductors runs after that, so it reads circuits through _tap_slot as just laid
        ''' out.
        ''' </summary>
        Protected Sub _do_layout_for_this_section() Implements BusBarTrunkingSectionOM._layout_for_this_section

            _check_undo()
            _place_trunks()
            Internal._ensure_extra_tap_pairs()
            _layout_circuits()
            _draw_conductors()
            _after_modification(True)

        End Sub
        ''' <summary>
        ''' Both _SendForLayout overloads ignore where and index and re-lay out the whole section.
        ''' </summary>
        Public Overrides Sub _SendForLayout(where As CircuitOM)
            _check_undo()
            _do_layout_for_this_section()
        End Sub
        Public Overrides Sub _SendForLayout(where As CircuitOM, index As UInteger)
            _check_undo()
            _do_layout_for_this_section()
        End Sub
        ''' <summary>
        ''' Both Layout overloads ignore _side and _final_circuits and re-lay out the whole section.
        ''' </summary>
        Public Overrides Sub Layout(_side As FeederSide, Optional _final_circuits As Boolean = True)
            _check_undo()
            _do_layout_for_this_section()
        End Sub
        Public Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            _check_undo()
            _do_layout_for_this_section()
        End Sub
        ''' <summary>
        ''' who is ignored, and every conductor of the section is redrawn.
        ''' </summary>
        Public Overrides Sub DrawConductor(who As CircuitOM)
            _check_undo()
            _draw_conductors()
        End Sub
        Public Overrides Sub DrawConductorGroups(who As CircuitOM)
            _check_undo()
            MyBase.DrawConductorGroups(who)
        End Sub
        ''' <summary>
        ''' Auto mode also ignores who and redraws all the section's conductors.
        ''' </summary>
        Public Overrides Sub DrawConductorGroupsAutoMode(who As CircuitOM)
            _check_undo()
            _draw_conductors()
        End Sub
        Public Overrides Sub RaiseDrawConductor()
            'return nothing, module does not act like a supply here
        End Sub
        ''' <summary>
        ''' Intentionally does nothing, like RaiseDrawConductor.
        ''' </summary>
        Public Overrides Sub RaiseDrawConductorAbove(Optional force As Boolean = False)

        End Sub
        ''' <summary>
        ''' Maps each direction to a unit vector in the XY plane with Z = 0; for example,
        ''' TopToBottom gives (0, -1, 0).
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

        ''' <summary>
        ''' The base reorientation runs first, then the trunking orientation is adapted with the
        ''' same matrix M.
        ''' </summary>
        Public Overrides Sub _post_reorientation(M As Matrix)
            MyBase._post_reorientation(M)

            Me._adapt_trunking_orientation(M)

        End Sub

        ''' <summary>
        ''' The base defaults are applied first and then overwritten, so fpX, fpY, PositionX and
        ''' PositionY all end at 0.3.
        ''' </summary>
        Protected Overrides Sub _default_padding()

            MyBase._default_padding()
            Me.fpX = 0.3
            Me.fpY = 0.3
            Me.PositionX = 0.3
            Me.PositionY = 0.3

        End Sub

        ''' <summary>
        ''' Both sides report the same count, because side is ignored and _number() is returned.
        ''' </summary>
        Public Overrides ReadOnly Property TotalNumberOfModules(Optional side As FeederSide = FeederSide.One) As UInteger
            Get
                Return _number()
            End Get
        End Property
        Protected Function _has_section_orientation(_section_orientation As TrunkOrientation) As Boolean

        End Function
        Public Function _side_two_insertion_allowed() As Boolean

        End Function

    End Class
End Namespace
