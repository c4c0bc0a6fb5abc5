Option Strict Off
Option Explicit On
Option Infer On

Imports ElectricalOMCommon.Elements
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts.UndoImpl
Imports PelmeRa.VDFTypes

Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

Imports Wintellect.PowerCollections

Namespace Layouts

    <Serializable>
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)


        Protected Sub _playout_final_circuits(_atoms As BasicContainer(Of CircuitOM), _source As Object, pX As Double, pY As Double)
            ' Left and Right use the vertical engine, Top and Bottom the horizontal one; any other
            ' orientation type lays out nothing. Always side One.
            Select Case Orientation2.GetType()
                Case GetType(Algo.Left)
                    Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
                Case GetType(Algo.Right)
                    Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
                Case GetType(Algo.Bottom)
                    Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
                Case GetType(Algo.Top)
                    Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, Nothing, FeederSide.One)
            End Select
        End Sub

        Protected Sub _playout_final_circuit(_atoms As BasicContainer(Of CircuitOM), _atom As CircuitOM, index As UInteger, _source As Object, pX As Double, pY As Double)
            Select Case Orientation2.GetType()
                Case GetType(Algo.Left)
                    Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
                Case GetType(Algo.Right)
                    Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
                Case GetType(Algo.Bottom)
                    Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
                Case GetType(Algo.Top)
                    Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, Nothing, FeederSide.One)
            End Select
        End Sub

        Public Overrides ReadOnly Property _func_draw_conductor_groups(Optional _side As FeederSide = FeederSide.One) _
            As Action(Of IEnumerable(Of CircuitOM), LayoutOM, LayoutOM, Double, Double, CircuitOM)
            Get
                ' The same delegate is returned for every _side.
                Return AddressOf _pdraw_conductor_groups
            End Get
        End Property

#Region "connect/disconnect events"
        Public Overrides Sub _connect_handlers()
            MyBase._connect_handlers()
            ' _source must be a FeederOM; this cast throws otherwise. Keep in step with the
            ' RemoveHandler below.
            AddHandler DirectCast(_source, FeederOM).Repositioned, AddressOf _ways_repositioned_handler
        End Sub

        Public Overrides Sub _disconnect_handlers()
            MyBase._disconnect_handlers()
            RemoveHandler DirectCast(_source, FeederOM).Repositioned, AddressOf _ways_repositioned_handler
        End Sub


        Public Overrides Sub Dispose()
            MyBase.Dispose()
        End Sub
#End Region

#Region "Change of Phase Parts"

        Protected Overridable Sub _handle_change_of_two_phase_kind(_old_phase As Phase,
                                                     _new_phase As Phase, _index As UInteger,
                                                     Optional side As FeederSide = FeederSide.One)

            ' The collapse at the end runs only when this call reports True, so any later return
            ' path must keep that pairing.
            Dim hasitems As Boolean = Me.Internal._expand_if_necessary(_index, side)
            Select Case _old_phase
                Case Phase.L
                    Select Case _new_phase
                        Case Phase.YN
                            ' Moves shift the slot furthest from _index first, so the second move
                            ' does not carry along devices the first one just placed.
                            Me.Internal._move_devices(_index + 1, _index + 2, side)
                        Case Phase.YNYN
                            Me.Internal._move_devices(_index + 1, _index + 2, side)
                            Me.Internal._move_devices(_index, _index + 1, side)
                    End Select
                Case Phase.YN
                    Select Case _new_phase
                        Case Phase.L
                            Me.Internal._move_devices(_index + 2, _index + 1, side)
                        Case Phase.YNYN
                            Me.Internal._move_devices(_index, _index + 1, side)
                    End Select
                Case Phase.YNYN
                    Select Case _new_phase
                        Case Phase.L
                            ' Moves toward _index go nearest slot first, the reverse of the
                            ' growing case, for the same reason.
                            Me.Internal._move_devices(_index + 1, _index, side)
                            Me.Internal._move_devices(_index + 2, _index + 1, side)
                        Case Phase.YN
                            Me.Internal._move_devices(_index + 1, _index, side)
                    End Select
            End Select
            If hasitems Then Me.Internal._collapse_if_necessary(_index, side)
        End Sub


        Protected Function _change_of_single_phase(_old_phase As Phase, _new_phase As Phase)
            Return _single_phase(_old_phase) And _single_phase(_new_phase)
        End Function

        Public Overridable Sub ChangeOfPhase(_old_phase As Phase, _new_phase As Phase,
                                             _index As UInteger,
                                             Optional side As FeederSide = FeederSide.One)
            ' A no-op change or a change between two single-phase kinds skips both the slot
            ' reshuffle and Regrow.
            If _old_phase <> _new_phase AndAlso Not _change_of_single_phase(_old_phase, _new_phase) Then
                If _old_phase = Phase.None Then

                    ' Offset shrinks as the new phase kind takes more slots. Example: a new L
                    ' circuit at index 5 calls the removal with 7. Any other phase leaves offset
                    ' at 0.
                    Dim offset As UInteger
                    Select Case _new_phase
                        Case Phase.L
                            offset = 2
                        Case Phase.YN
                            offset = 1
                        Case Phase.YNYN : offset = 0
                    End Select

                    Me.Internal._remove_all_devices_keep_collapsed(_index + offset, side)
                Else
                    ' Dropping to Phase.None leaves the slots untouched, but Regrow still runs.
                    If _new_phase = Phase.None Then
                    Else
                        _handle_change_of_two_phase_kind(_old_phase, _new_phase, _index, side)
                    End If
                End If
                Regrow()
            End If
        End Sub

        Public Overrides Sub ChangeOfKindHandler(circuit As CircuitOM, _old_phase As Phase)
            ' The circuit must be in Atoms; a -1 from IndexOf fails the unsigned conversion.
            Dim _index As UInteger = CUInt(Atoms.IndexOf(circuit))
            ChangeOfPhase(_old_phase, circuit.Phase, _index)
            ' Spare handling comes after the phase change so it sees the slots already reshuffled.
            _handle_spare(circuit, _index)
        End Sub

        Public Overrides Sub ChangeOfPhaseHandler(circuit As CircuitOM, _old_phase As Phase)
            Dim _index As UInteger = CUInt(Atoms.IndexOf(circuit))
            ' The reset check runs before the slots are moved.
            _check_reset(_index)
            ChangeOfPhase(_old_phase, circuit.Phase, _index)
        End Sub

        Protected Overrides Sub _handle_spare(circuit As CircuitOM, _index As UInteger)
            ' When the internal handler takes the circuit, none of the visibility, label or layout
            ' steps below run.
            If _handle_spare_internal(circuit, _index, circuit.TreeNode) Then Return
            ' In a compacted group only circuits with forced display are shown; outside one every
            ' circuit is shown.
            If circuit.Group IsNot Nothing AndAlso circuit.Group.CompactedMode Then
                If circuit._forced_display Then circuit._make_visible()
            Else
                circuit._make_visible()
            End If
            circuit.SymbolUpdate()
            circuit.GeneralDescription(False)
            _remove_spare(_index, circuit.Phase)
            ' Collapsed slots are not sent for layout.
            If Not Collapsed(CInt(_index)) Then
                _SendForLayout(circuit)
            End If

        End Sub

        Protected Overrides Sub _install_spare(_index As UInteger, _phase As Phase, _label As String)
            ' Install and connection reset both use the converted index and side, never the
            ' caller's raw index.
            Dim internalIndex As UInteger = _internal_index(_index)
            Dim internalSide As FeederSide = _side(_index)
            Internal._install_spare(internalIndex, _label, internalSide)
            _reset_all_connections_from_phase(internalIndex, _phase, internalSide)
        End Sub

        Protected Overrides Sub _install_spd(_index As UInteger, _phase As Phase, _label As String)
            Dim internalIndex As UInteger = _internal_index(_index), internalSide As FeederSide = _side(_index)
            Internal._install_spd(internalIndex, _label, _phase, internalSide)
            _reset_all_connections_from_phase(internalIndex, _phase, internalSide)
        End Sub

        Public Overridable Sub _remove_spare(_index As UInteger, _phase As Phase)
            Dim internalIndex As UInteger = _internal_index(_index), internalSide As FeederSide = _side(_index)
            Internal._remove_spare(internalIndex, internalSide)
            _reset_all_connections_from_phase(internalIndex, _phase, internalSide)
        End Sub
#End Region

#Region "Creation of frame of circuits"

        Protected Overrides Sub CaptureDimensions(_from_container As BasicContainer(Of CircuitOM))
            Me.Resize(_from_container.Length)
        End Sub

#End Region

#Region "Reorientation"

        Public Overrides Sub _transform_boxes(M As Matrix)
            MyBase._transform_boxes(M)
            ' Stored points are changed in place, so the dictionary itself is not written while
            ' its keys are enumerated.
            For Each padKey As PaddingKey In DirectCast(_conductor_padding, DictionaryBase(Of PaddingKey, gPoint)).Keys
                _check_undo_conductor_padding(padKey._supply, padKey._index)
                ' The undo check still runs for every key during reorientation; only the transform
                ' is skipped.
                If _undergoing_reorientation Then
                    Continue For
                End If
                Dim ppt As gPoint = New gPoint
                Dim _pt As gPoint = _conductor_padding(padKey)
                If _pt IsNot Nothing Then
                    ' TransformPt writes into a scratch point, which is then copied back into the
                    ' stored one.
                    M.TransformPt(_pt, ppt)
                    _pt.x = ppt.x
                    _pt.y = ppt.y
                    _pt.z = ppt.z
                End If
            Next
            _recreate_conductor_padding()
        End Sub

        Public Overrides Sub ReorientateFigures(M As Matrix, reappply_receiver As Boolean)
            Dim _entities As New List(Of vdFigure)
            Dim _untethered As New List(Of vdFigure)

            _untethered_entities(_untethered)

            _reorientation(M, _entities)
            Dim Entities As New List(Of vdFigure)
            ' Entities guards against transforming a figure twice when _reorientation lists it
            ' more than once; only figures on this layout's layer that are not untethered move.
            For Each Ent As vdFigure In _entities
                If Ent.Layer Is Me.Layer(False) _
                    AndAlso Not _untethered.Contains(Ent) AndAlso Not Entities.Contains(Ent) Then
                    Entities.Add(Ent)
                    Ent.Transformby(M)
                    If reappply_receiver AndAlso TypeOf Ent Is CustomFeeder Then
                        With DirectCast(Ent, CustomFeeder)
                            ' Labels are rebuilt after the feeder has moved so they take its new
                            ' placement.
                            If .ref IsNot Nothing Then CType(.ref._group, CircuitOM)._recreate_db_labels()
                        End With
                    End If
                    If TypeOf Ent Is LeveledFeeder Then
                        ' Lower levels are not figures on their own here, so they are moved along
                        ' with their leveled parent.
                        Dim lst As List(Of LowerLeveledFeeder) = CType(DirectCast(Ent, LeveledFeeder).ref.Group, LeveledOM).LowerLevels
                        If lst IsNot Nothing Then
                            For Each subject In lst
                                subject.Transformby(M)
                            Next
                        End If
                    End If
                End If
            Next
            Dim _local As New List(Of BaseShape)

            ' Internal and its lower levels are added only when the first pass did not already
            ' move Internal.
            If Not Entities.Contains(Internal) Then
                _local.Add(Internal)
                If TypeOf Internal Is LeveledFeeder Then
                    For Each leveled_item As LowerLeveledFeeder In Internal.ref.Group.LowerLevels
                        _local.Add(leveled_item)
                    Next
                End If
            End If
            Dim swb As SwitchBoardOM = TryCast(Me, SwitchBoardOM)
            If swb IsNot Nothing Then
                For Each supply_ As CircuitOM In swb.Supplies
                    ' Only single-source supplies get their internal figure moved here.
                    If TypeOf supply_ Is SingleSourceOM AndAlso Not Entities.Contains(supply_.Internal) Then
                        _local.Add(supply_.Internal)
                    End If
                Next
            End If
            For Each local_item In _local
                ' Anything gathered by _reorientation is skipped here, whether or not the first
                ' pass transformed it.
                If local_item.Layer Is Me.Layer(False) _
                    AndAlso Not _untethered.Contains(local_item) _
                    AndAlso Not _entities.Contains(local_item) Then
                    local_item.Transformby(M)
                End If
            Next
            ' Runs once, after every figure has been moved.
            _post_reorientation(M)
        End Sub
#End Region

        Protected Sub _DependentReceiverAlternative(_r As Algo.Relative)
            ' Top and Bottom fall back to right; Left and Right fall back to top.
            Select Case _r.GetType()
                Case GetType(Algo.Top)
                    MyBase.LayoutDependentReceiver(Algo._right)
                Case GetType(Algo.Right)
                    MyBase.LayoutDependentReceiver(Algo._top)
                Case GetType(Algo.Bottom)
                    MyBase.LayoutDependentReceiver(Algo._right)
                Case GetType(Algo.Left)
                    MyBase.LayoutDependentReceiver(Algo._top)
            End Select
        End Sub
    End Class

End Namespace
