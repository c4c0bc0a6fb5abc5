' Adds extension-board support to a source-to-group layout. It builds transformer, junction box,
' motor starter and extension board circuits from tree nodes, choosing three-phase or single-phase
' classes by the node's phase, and adds them either as switchboards (with power supply installed)
' or as plain atoms without layout. Layout runs in a fixed order: replace the extensions on
' Internal for the side, place final circuits through a caller-supplied delegate, let each acting
' extension board place and draw its own final circuits, then place distribution circuits and draw
' group conductors. The placement helpers pick one of four Algo._mgl side/orientation pairs from
' the runtime type of T1, always with FeederSide.One.
Imports MiviTro

Namespace Layouts
    
    Partial Public Class ExtendedSourceToGroup(Of SourceType As {PelmeRa.Primitives.FeederOM, Class, New}, ContainerType As {PelmeRa.Groups.BasicContainer(Of PelmeRa.Primitives.CircuitOM), New})
        Inherits SourceToGroup(Of SourceType, ContainerType)
        Implements PelmeRa.Primitives.ExtendableOM

        ''' <summary>
        ''' Before the box is recomputed, only children that are extension boards currently acting
        ''' as extensions are updated; every other positioned circuit is left untouched.
        ''' </summary>
        Public Overrides Sub _pre_update_box()
            For Each _info As Groups.PositionInformation In _position_information(False)
                ' CType to LayoutOM throws InvalidCastException if an ExtensionBoardOM here is not
                ' also a LayoutOM, so that relationship is a precondition of this loop.
                If TypeOf _info._circuit Is Primitives.ExtensionBoardOM AndAlso CType(_info._circuit, Primitives.LayoutOM)._acting_extension Then
                    _info._circuit.Update()
                End If
            Next
        End Sub

        ''' <summary>
        ''' Here it returns Nothing and never assigns the ByRef level or local index, so callers
        ''' keep whatever values they passed in unless an override sets them.
        ''' </summary>
        Public Overridable Function _determine_level_and_local_index(ByVal _global_index As UInteger, ByRef _level_index As Integer, ByRef _local_index As Integer) As VDFTypes.LowerLeveledFeeder
            Return Nothing
        End Function

        ''' <summary>
        ''' Places one final circuit. The runtime type of T1 selects the algorithm: Left and Right
        ''' use the Vertical variant, Bottom and Top the Horizontal one, e.g. a T1 of type
        ''' Algo.Bottom goes to _mgl(Of Algo.Bottom, Algo.Horizontal). If T1 is none of the four,
        ''' nothing is placed. _source must be a DeviceManager, or the CType fails.
        ''' </summary>
        Protected Overridable Sub _playout_final_circuit_extension_board(ByVal _atoms As IEnumerable(Of Primitives.CircuitOM), ByVal _atom As Primitives.CircuitOM, ByVal index As UInteger, ByVal _source As Object, ByVal pX As Double, ByVal pY As Double, ByVal _box As Geometry.Box)
            ' The checks compare exact types with Is, so a type derived from Algo.Left (or any of
            ' the others) matches no branch.
            Dim _t As Type = T1.GetType()
            If _t Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, CType(_source, Primitives.DeviceManager), pX, pY, _box, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, CType(_source, Primitives.DeviceManager), pX, pY, _box, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, CType(_source, Primitives.DeviceManager), pX, pY, _box, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, CType(_source, Primitives.DeviceManager), pX, pY, _box, VDFTypes.FeederSide.One)
            End If
        End Sub

        ''' <summary>
        ''' Same T1 dispatch as the single-circuit version, but for a whole set of final circuits;
        ''' _source is passed on as Object without a cast.
        ''' </summary>
        Protected Overridable Sub _playout_final_circuits_extension_board(ByVal _atoms As IEnumerable(Of Primitives.CircuitOM), ByVal _source As Object, ByVal pX As Double, ByVal pY As Double, ByVal _box As Geometry.Box)
            Dim _t As Type = T1.GetType()
            If _t Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.One)
            End If
        End Sub

        ''' <summary>
        ''' Same T1 dispatch for distribution circuits; note that groupbox comes before pX and pY
        ''' here, unlike the final-circuit helpers.
        ''' </summary>
        Protected Overridable Sub _playout_distribution_circuits_auto_mode_extension_board(ByVal _all_dbs As IEnumerable(Of Primitives.CircuitOM), ByVal _source As Object, ByVal groupbox As Geometry.Box, ByVal pX As Double, ByVal pY As Double)
            Dim _t As Type = T1.GetType()
            If _t Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.One)
            End If
        End Sub

        ''' <summary>
        ''' Writes nothing beyond the base, so any state kept by this class itself is not serialized
        ''' unless added here.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        ''' <summary>
        ''' Deserialization constructor matching GetObjectData; all state is restored by the base.
        ''' </summary>
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        ''' <summary>
        ''' The _T1 relative direction goes to the base; the placement helpers above branch on the
        ''' runtime type of T1.
        ''' </summary>
        Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub

        ''' <summary>
        ''' Copies nothing; the copy relies entirely on what the base copy logic does.
        ''' </summary>
        Protected Sub _default_copy_constructor(ByVal cp As ExtendedSourceToGroup(Of SourceType, ContainerType))

        End Sub

        ''' <summary>
        ''' Full copy built from Me; clone_no_children instead passes InitializationMethod.Normal to
        ''' the constructor.
        ''' </summary>
        Public Overrides Function clone() As PelmeRa.Primitives.ExposedOM
            Return New ExtendedSourceToGroup(Of SourceType, ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            Return New ExtendedSourceToGroup(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.Normal)
        End Function

        ''' <summary>
        ''' Ignores _index and always returns the Internal feeder of _source.
        ''' </summary>
        Protected Overridable Function _obtain_graphic_from_index(ByVal _index As Integer) As PelmeRa.VDFTypes.MixedFeeder
            Return _source.Internal
        End Function

        ''' <summary>
        ''' Keeps the extension slots of _source.Internal aligned with Atoms position by position:
        ''' slot i gets the circuit's Internal only when that circuit is a LayoutOM acting as
        ''' extension and not hidden for presentation mode, otherwise slot i is removed. Example:
        ''' with three atoms where only index 1 is a visible acting board, Extension(1) is set and
        ''' slots 0 and 2 are removed. With no atoms the loop runs zero times.
        ''' </summary>
        Protected Overridable Sub _fill_extensions_internal()
            Dim _ext As PelmeRa.Primitives.LayoutOM
            For i As Integer = 0 To CInt(Atoms.Length - 1)
                ' TryCast yields Nothing for circuits that are not LayoutOM, which sends them to
                ' the removal branch.
                _ext = TryCast(_circuit_extended(i, False), Primitives.LayoutOM)
                If _ext IsNot Nothing AndAlso _ext._acting_extension AndAlso Not CType(_ext, Primitives.CircuitOM)._hidden_for_presentation_mode Then
                    _source.Internal.Extension(i) = _ext.Internal
                Else
                    _source.Internal._remove_extension_at(i)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Both interface overloads rebuild the whole extension list the same way.
        ''' </summary>
        Public Overridable Sub _fill_extensions_container() Implements Primitives.ExtendableOM._fill_extensions_container
            _fill_extensions_internal()
        End Sub

        ''' <summary>
        ''' _side is ignored; every slot is refreshed regardless of side.
        ''' </summary>
        Public Overridable Sub _fill_extensions_container(ByVal _side As VDFTypes.FeederSide) Implements Primitives.ExtendableOM._fill_extensions_container
            _fill_extensions_internal()
        End Sub

        ''' <summary>
        ''' Picks the three-phase class when the node's phase is Three and the single-phase class
        ''' otherwise, links the node to the new circuit, then runs the layout-bypass hook. index is
        ''' not used in building the circuit.
        ''' </summary>
        Protected Overridable Function _prepare_transformer(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As PelmeRa.Primitives.CircuitOM
            Dim _ext As PelmeRa.Primitives.CircuitOM
            Dim p As ElectricalOMCommon.Elements.Phase = ElectricalOMCommon.element._find_phase(_node)
            If p = ElectricalOMCommon.Elements.Phase.Three Then
                _ext = New _3PhTransformerB(extension_kind)
            Else
                _ext = New _1PhTransformerB(extension_kind)
            End If
            _join_node_with_circuit(_ext, _node)
            _treat_layout_bypass(_ext)
            Return _ext
        End Function

        ''' <summary>
        ''' Follows the same construction sequence as _prepare_transformer, creating the same
        ''' three-phase or single-phase classes, then joining the node and calling the bypass hook.
        ''' </summary>
        Protected Overridable Function _prepare_junction_box(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As PelmeRa.Primitives.CircuitOM
            Dim _ext As PelmeRa.Primitives.CircuitOM
            Dim p As ElectricalOMCommon.Elements.Phase = ElectricalOMCommon.element._find_phase(_node)
            If p = ElectricalOMCommon.Elements.Phase.Three Then
                _ext = New _3PhTransformerB(extension_kind)
            Else
                _ext = New _1PhTransformerB(extension_kind)
            End If
            _join_node_with_circuit(_ext, _node)
            _treat_layout_bypass(_ext)
            Return _ext
        End Function

        ''' <summary>
        ''' Phase decides between the three-phase and single-phase motor starter; the node is joined
        ''' and the bypass hook runs before returning.
        ''' </summary>
        Protected Overridable Function _prepare_motor_starter(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As PelmeRa.Primitives.CircuitOM
            Dim _ext As PelmeRa.Primitives.CircuitOM
            Dim p As ElectricalOMCommon.Elements.Phase = ElectricalOMCommon.element._find_phase(_node)
            If p = ElectricalOMCommon.Elements.Phase.Three Then
                _ext = New _3PhMotorStarter(extension_kind)
            Else
                _ext = New _1PhMotorStarter(extension_kind)
            End If
            _join_node_with_circuit(_ext, _node)
            _treat_layout_bypass(_ext)
            Return _ext
        End Function

        ''' <summary>
        ''' Phase decides between the three-phase and single-phase extension board; the node is
        ''' joined and the bypass hook runs before returning.
        ''' </summary>
        Protected Overridable Function _prepare_extension(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As PelmeRa.Primitives.CircuitOM
            Dim _ext As PelmeRa.Primitives.CircuitOM
            Dim p As ElectricalOMCommon.Elements.Phase = ElectricalOMCommon.element._find_phase(_node)
            If p = ElectricalOMCommon.Elements.Phase.Three Then
                _ext = New _3PhExtensionBoard(extension_kind)
            Else
                _ext = New _1PhExtensionBoard(extension_kind)
            End If
            _join_node_with_circuit(_ext, _node)
            _treat_layout_bypass(_ext)
            Return _ext
        End Function

        ''' <summary>
        ''' Hook for the Install methods: returning False (the value here) sends them through
        ''' ExtendBySwitchboard, True makes them only install the power supply at the index.
        ''' </summary>
        Protected Overridable Function _treat_connection_before_installation(ByVal _connection As Primitives.ExtensionBoardOM) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Empty hook called on every newly prepared extension; it does nothing here.
        ''' </summary>
        Protected Overridable Sub _treat_layout_bypass(ByVal _extension As Primitives.ExtensionBoardOM)

        End Sub

        ''' <summary>
        ''' The prepared circuit is held as a SwitchBoardOM. In the default path ExtendBySwitchboard
        ''' installs the power supply at index and runs _extend_internal with layout and regrow
        ''' disabled; when the hook returns True only InstallPowerSupplyAt runs, with no
        ''' _extend_internal step.
        ''' </summary>
        Public Overridable Function InstallTransformer(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As Object Implements Primitives.ExtendableOM.InstallTransformer
            Dim _ext As Primitives.SwitchBoardOM = _prepare_transformer(extension_kind, index, _node)
            If Not _treat_connection_before_installation(_ext) Then
                ExtendBySwitchboard(_ext, index)
            Else
                _ext.InstallPowerSupplyAt(Me, 0UI, _obtain_root_container, index)
            End If
            Return _ext
        End Function

        ''' <summary>
        ''' Same two paths as InstallTransformer, using the junction box prepared by
        ''' _prepare_junction_box.
        ''' </summary>
        Public Overridable Function InstallJunctionBox(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As Object Implements Primitives.ExtendableOM.InstallJunctionBox
            Dim _ext As Primitives.SwitchBoardOM = _prepare_junction_box(extension_kind, index, _node)
            If Not _treat_connection_before_installation(_ext) Then
                ExtendBySwitchboard(_ext, index)
            Else
                _ext.InstallPowerSupplyAt(Me, 0UI, _obtain_root_container, index)
            End If
            Return _ext
        End Function

        ''' <summary>
        ''' Motor starters are added as plain atoms at index without triggering layout; the bypass
        ''' hook runs here a second time, since _prepare_motor_starter already called it.
        ''' </summary>
        Public Overridable Function InstallMotorStarter(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As Object Implements Primitives.ExtendableOM.InstallMotorStarter
            Dim _ext As Primitives.CircuitOM = _prepare_motor_starter(extension_kind, index, _node)
            _treat_layout_bypass(_ext)
            _AddNoLayout(_ext, index)
            Return _ext
        End Function

        ''' <summary>
        ''' Extension boards built from a node are added at index with _AddNoLayout, so no layout
        ''' runs until something else requests it.
        ''' </summary>
        Public Overridable Function Extend(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As Object Implements Primitives.ExtendableOM.Extend
            Dim _ext As Primitives.CircuitOM = _prepare_extension(extension_kind, index, _node)
            _AddNoLayout(_ext, index)
            Return _ext
        End Function

        ''' <summary>
        ''' Adds an existing extension at the given position without layout.
        ''' </summary>
        Public Overridable Sub Extend(ByVal _extension As Primitives.LayoutOM, ByVal index As Integer) Implements Primitives.ExtendableOM.Extend
            _AddNoLayout(_extension, index)
        End Sub

        ''' <summary>
        ''' Layout and regrow are disabled before the add, and their guids go to _extend_internal;
        ''' the position is looked up in Atoms after the add, so it is wherever _AddNoLayout placed
        ''' the extension.
        ''' </summary>
        Public Overridable Sub Extend(ByVal _extension As Primitives.LayoutOM) Implements Primitives.ExtendableOM.Extend
            Dim _need_layout_guid As Guid = DisableLayout()
            Dim _regrow_guid As Guid = DisableRegrow()
            _AddNoLayout(_extension)
            _extend_internal(_extension, Atoms.IndexOf(_extension), _need_layout_guid, _regrow_guid)
        End Sub

        ''' <summary>
        ''' Power supply is installed with no explicit position, and the resulting position is found
        ''' afterwards with Atoms.IndexOf; both disable guids are handed to _extend_internal.
        ''' </summary>
        Public Overridable Sub ExtendBySwitchboard(ByVal _extension As Primitives.SwitchBoardOM) Implements Primitives.ExtendableOM.ExtendBySwitchboard
            Dim _need_layout_guid As Guid = DisableLayout()
            Dim _regrow_guid As Guid = DisableRegrow()
            _extension.InstallPowerSupply(Me, _obtain_root_container, Nothing, Nothing)
            _extend_internal(_extension, Atoms.IndexOf(_extension), _need_layout_guid, _regrow_guid)
        End Sub

        ''' <summary>
        ''' Same as the overload above, but the power supply is installed at the given index, which
        ''' is then passed directly to _extend_internal.
        ''' </summary>
        Public Overridable Sub ExtendBySwitchboard(ByVal _extension As PelmeRa.Primitives.SwitchBoardOM, ByVal index As Integer) Implements Primitives.ExtendableOM.ExtendBySwitchboard
            Dim _need_layout_guid As Guid = DisableLayout()
            Dim _regrow_guid As Guid = DisableRegrow()
            _extension.InstallPowerSupplyAt(Me, 0UI, _obtain_root_container, index)
            _extend_internal(_extension, index, _need_layout_guid, _regrow_guid)
        End Sub

        ''' <summary>
        ''' Has no declared return type, so it returns Object holding a Boolean. Non-extensions give
        ''' False; extensions that are not switchboards give True; extension switchboards give True
        ''' only while ChangingSupply is False.
        ''' </summary>
        Function _condition_for_extension(ByVal who As Primitives.CircuitOM)
            If (Helper._is_extension(who)) Then
                Dim asSwitchboard As PelmeRa.Primitives.SwitchBoardOM = TryCast(who, PelmeRa.Primitives.SwitchBoardOM)
                If (asSwitchboard IsNot Nothing) Then
                    Return Not asSwitchboard.ChangingSupply()
                End If
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Flattens the tree into final circuits. At each position the atom is used, or the
        ''' switchboard at the same position when the atom is Nothing. Extensions contribute their
        ''' own _obtain_atoms_extended results recursively; other circuits are added unless Nothing
        ''' or a GroupOM. Example: atoms [A, Nothing, E] with switchboard S at position 1 gives A,
        ''' S, then E's own list, provided A and S are neither extensions nor groups.
        ''' </summary>
        Protected Function _obtain_atoms_extended_internal(ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _switchboards As Groups.BasicContainer(Of Primitives.CircuitOM)) As IEnumerable(Of Primitives.CircuitOM)
            Dim _to_ret As New List(Of Primitives.CircuitOM), _circ As Primitives.CircuitOM
            For i As Integer = 0 To CInt(_atoms.Length - 1)
                _circ = _atoms(i)
                If _circ Is Nothing Then
                    _circ = _switchboards(i)
                End If
                If (Helper._is_extension(_circ)) Then
                    ' Every circuit that Helper._is_extension accepts must implement ExtendableOM,
                    ' or the CType fails.
                    _to_ret.AddRange(CType(_circ, Primitives.ExtendableOM)._obtain_atoms_extended())
                Else
                    If (_circ IsNot Nothing) AndAlso Not TypeOf _circ Is Primitives.GroupOM Then
                        _to_ret.Add(_circ)
                    End If
                End If
            Next
            Return _to_ret
        End Function

        ''' <summary>
        ''' Private alias that just forwards to _obtain_atoms_extended.
        ''' </summary>
        Private Function _obtain_atoms_extended1() As IEnumerable(Of Primitives.CircuitOM)
            Return _obtain_atoms_extended()
        End Function

        ''' <summary>
        ''' Builds a new Box and adds the side's big box from Internal to it, so the caller gets a
        ''' separate box object.
        ''' </summary>
        Protected Overridable Function _big_box(ByVal _side As VDFTypes.FeederSide) As Geometry.Box
            Dim _to_ret As New Geometry.Box()
            _to_ret.AddBox(Internal._BigBox(_side))
            Return _to_ret
        End Function

        ''' <summary>
        ''' Places one circuit against the full flattened list of final circuits, using the
        ''' extension board's Internal as source and the unsided big box; _extension_index is not
        ''' used.
        ''' </summary>
        Protected Overridable Sub _do_the_layout_final_circuit_from_extension_board(ByVal _circuit As Primitives.CircuitOM, ByVal _index As Integer, ByVal _extension_board As Primitives.LayoutOM, ByVal _extension_index As UInteger)
            Dim _atoms As IEnumerable(Of Primitives.CircuitOM) = _obtain_atoms_extended()
            _playout_final_circuit_extension_board(_atoms, _circuit, _index, _extension_board.Internal, fpX, fpY, Internal._BigBox)
        End Sub

        ''' <summary>
        ''' Both overloads ignore the circuit and index and lay out all distribution circuits again,
        ''' passing False.
        ''' </summary>
        Public Overloads Overrides Sub LayoutDistributionCircuit(ByVal circuit As Primitives.CircuitOM)
            _layout_distribution_circuits(False)
        End Sub

        Public Overloads Overrides Sub LayoutDistributionCircuit(ByVal circuit As Primitives.CircuitOM, ByVal index As UInteger)
            _layout_distribution_circuits(False)
        End Sub

        ''' <summary>
        ''' Lays out all distribution circuits with the default argument; circuit, index and
        ''' extension board are not used.
        ''' </summary>
        Public Overridable Sub LayoutDistributionCircuitFromExtensionBoard(ByVal circuit As Primitives.CircuitOM, ByVal index As UInteger, ByVal _extension_board As Primitives.LayoutOM, ByVal _extension_index As UInteger) Implements Primitives.ExtendableOM.LayoutDistributionCircuitFromExtensionBoard
            _layout_distribution_circuits()
        End Sub

        ''' <summary>
        ''' At each position takes the atom or, if that is not a LayoutOM, the switchboard at the
        ''' same position. Each acting extension lays out its own final circuits within _source_box
        ''' and receives the shared _final_circuits list.
        ''' </summary>
        Protected Sub _layout_extension_board_final_circuits(ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _switchboards As Groups.BasicContainer(Of Primitives.CircuitOM),
                                                             ByVal _final_circuits As List(Of Primitives.CircuitOM), ByVal _source_box As Geometry.Box)
            Dim _layout As Primitives.LayoutOM
            For i As Integer = 0 To CInt(_atoms.Length - 1)
                _layout = TryCast(_atoms(i), Primitives.LayoutOM)
                If _layout Is Nothing Then _layout = TryCast(_switchboards(i), Primitives.LayoutOM)
                ' DirectCast requires every LayoutOM acting as extension to be an
                ' ExtensionBoardOM.
                If (_layout IsNot Nothing) AndAlso _layout._acting_extension Then DirectCast(_layout, Primitives.ExtensionBoardOM)._layout_final_circuits(_source_box, _final_circuits)
            Next
        End Sub

        ''' <summary>
        ''' Same pass as the overload above, but over this layout's own Atoms and
        ''' ManagedSwitchboards.
        ''' </summary>
        Protected Sub _layout_extension_board_final_circuits(ByVal _final_circuits As List(Of Primitives.CircuitOM), ByVal _source_box As Geometry.Box)
            Dim _layout As Primitives.LayoutOM
            For i As Integer = 0 To CInt(Atoms.Length - 1)
                _layout = TryCast(Atoms(i), Primitives.LayoutOM)
                If _layout Is Nothing Then _layout = TryCast(ManagedSwitchboards(i), Primitives.LayoutOM)
                If (_layout IsNot Nothing) AndAlso _layout._acting_extension Then DirectCast(_layout, Primitives.ExtensionBoardOM)._layout_final_circuits(_source_box, _final_circuits)
            Next
        End Sub

        ''' <summary>
        ''' Order matters: the side's box is taken before placing, the delegate places this layout's
        ''' atoms at fpX, fpY inside that box, extension boards then place theirs in the same box,
        ''' the combined list is aligned against Internal, and only then are conductors drawn from
        ''' final positions.
        ''' </summary>
        Protected Overloads Sub _layout_final_circuits(ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _switchboards As Groups.BasicContainer(Of Primitives.CircuitOM),
                                             ByVal _side As VDFTypes.FeederSide,
                                             ByVal _playout_final_circuits As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Double, Double, Geometry.Box),
                                             ByVal _palign_final_circuits As _align_final_circuits_delegate,
                                             ByVal _pdraw_conductor_final_circuit As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Primitives.CircuitOM))
            Dim _ba As Geometry.Box
            ' TypeOf on Nothing is False, so Nothing entries also pass this filter and stay in the
            ' list.
            Dim _final_circuits As List(Of Primitives.CircuitOM) = _atoms.Where(Function(_circuit) TypeOf (_circuit) IsNot Primitives.GroupOM).ToList
            Dim bq = Internal._BigBoxQ(_side) 'getting the _BigBox() seems to be adding the board conductor in course
            _ba = _box_with_final_circuits()
            _playout_final_circuits.Invoke(_atoms, Internal, fpX, fpY, bq)
            _layout_extension_board_final_circuits(_atoms, _switchboards, _final_circuits, bq)
            _palign_final_circuits(_final_circuits, Internal)
            _draw_conductors_final_circuits(_atoms, _switchboards, _pdraw_conductor_final_circuit)
        End Sub

        ''' <summary>
        ''' First half of _do_layout_internal: replaces the extensions for the side and places final
        ''' circuits. It shares its parameter list with _do_layout_step_two and _do_layout_internal,
        ''' and of those it uses only the atoms, switchboards, side and the three final-circuit
        ''' delegates.
        ''' </summary>
        Protected Sub _do_layout_step_one(ByVal _managed_dbs As IEnumerable(Of Primitives.CircuitOM), ByVal _pairs As List(Of Algo.Triplet),
                                          ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _switchboards As Groups.BasicContainer(Of Primitives.CircuitOM),
                                          ByVal _playout_final_circuits As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Double, Double, Geometry.Box),
                                          ByVal _palign_final_circuits As _align_final_circuits_delegate,
                                          ByVal _pdraw_conductor_final_circuit As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Primitives.CircuitOM),
                                          ByVal _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate,
                                          ByVal _pdraw_conductors_groups As _draw_conductor_groups_auto_mode_new_delegate, Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Internal._replace_extensions(_side)

            _layout_final_circuits(_atoms, _switchboards, _side, _playout_final_circuits, _palign_final_circuits, _pdraw_conductor_final_circuit)
        End Sub

        ''' <summary>
        ''' Second half of _do_layout_internal and meant to follow step one: it measures the box
        ''' around the already placed final circuits, places distribution circuits relative to it at
        ''' pX, pY, filters the managed boards and pairs, then draws group conductors using both the
        ''' main and the switchboard coordinates.
        ''' </summary>
        Protected Sub _do_layout_step_two(ByVal _managed_dbs As IEnumerable(Of Primitives.CircuitOM), ByVal _pairs As List(Of Algo.Triplet),
                                          ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _switchboards As Groups.BasicContainer(Of Primitives.CircuitOM),
                                          ByVal _playout_final_circuits As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Double, Double, Geometry.Box),
                                          ByVal _palign_final_circuits As _align_final_circuits_delegate,
                                          ByVal _pdraw_conductor_final_circuit As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Primitives.CircuitOM),
                                          ByVal _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate,
                                          ByVal _pdraw_conductors_groups As _draw_conductor_groups_auto_mode_new_delegate, Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            '_side was handled in the prior stage


            Dim _ba As Geometry.Box = _box_with_final_circuits()

            _playout_distribution_circuits(_managed_dbs, Internal, _ba, pX, pY)
            _filter_managed_dbs(_managed_dbs, _pairs)
            _pdraw_conductors_groups(Me, _managed_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)
        End Sub

        ''' <summary>
        ''' Runs both steps in one pass; the distribution box is measured only after the final
        ''' circuits are placed, so distribution circuits are positioned around them.
        ''' </summary>
        Protected Sub _do_layout_internal(ByVal _managed_dbs As IEnumerable(Of Primitives.CircuitOM),
                                          ByVal _pairs As List(Of Algo.Triplet),
                                          ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _switchboards As Groups.BasicContainer(Of Primitives.CircuitOM),
                                          ByVal _playout_final_circuits As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Double, Double, Geometry.Box),
                                          ByVal _palign_final_circuits As _align_final_circuits_delegate,
                                          ByVal _pdraw_conductor_final_circuit As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Primitives.CircuitOM),
                                          ByVal _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate,
                                          ByVal _pdraw_conductors_groups As _draw_conductor_groups_auto_mode_new_delegate, Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Dim _ba As Geometry.Box
            Internal._replace_extensions(_side)
            _layout_final_circuits(_atoms, _switchboards, _side, _playout_final_circuits, _palign_final_circuits, _pdraw_conductor_final_circuit)

            _ba = _box_with_final_circuits()
            _playout_distribution_circuits(_managed_dbs, Internal, _ba, pX, pY)
            _filter_managed_dbs(_managed_dbs, _pairs)
            _pdraw_conductors_groups(Me, _managed_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)
        End Sub

        ''' <summary>
        ''' Per position, the atom is used, or the switchboard at the same position if the atom is
        ''' Nothing; positions where both are Nothing are skipped. Acting extension boards draw
        ''' their own conductors; any other circuit goes to _pdraw_conductor unless it is a GroupOM,
        ''' and _force_drawing includes groups too.
        ''' </summary>
        Protected Overridable Sub _draw_conductors_final_circuits(ByVal _list As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _second_list As Groups.BasicContainer(Of Primitives.CircuitOM),
                                                                  ByVal _pdraw_conductor As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Primitives.CircuitOM), Optional ByVal _force_drawing As Boolean = False)
            Dim _layout As Primitives.LayoutOM
            Dim _circuit As Primitives.CircuitOM
            For i As Integer = 0 To CInt(_list.Length - 1)
                _circuit = _list(i)
                If _circuit Is Nothing Then _circuit = _second_list(i)
                If _circuit Is Nothing Then Continue For
                _layout = TryCast(_circuit, PelmeRa.Primitives.LayoutOM)
                If (_layout IsNot Nothing) AndAlso _layout._acting_extension Then DirectCast(_layout, PelmeRa.Primitives.ExtensionBoardOM)._draw_conductors_extension_board() _
                Else If (TypeOf (_circuit) IsNot Primitives.GroupOM) Or _force_drawing Then _pdraw_conductor(_list, Internal, _circuit)
            Next
        End Sub

        ''' <summary>
        ''' Extensions get no group conductors from this layout; every other circuit uses the base
        ''' drawing.
        ''' </summary>
        Public Overrides Sub DrawConductorGroups(ByVal who As Primitives.CircuitOM)
            If Not Helper._is_extension(who) Then MyBase.DrawConductorGroups(who)
        End Sub

        ''' <summary>
        ''' Each of these four predicates checks isSwitchboard and one kind code compared as a
        ''' string; And evaluates both sides, and with no declared return type the result comes back
        ''' as Object.
        ''' </summary>
        Public Shared Function _is_junction_box(ByVal _ptr As ElectricalOMCommon.db)
            Return _ptr.isSwitchboard And _ptr.kind = "100"
        End Function

        Public Shared Function _is_transformer(ByVal _ptr As ElectricalOMCommon.db)
            Return _ptr.isSwitchboard And _ptr.kind = "102"
        End Function

        Public Shared Function _is_motor_starter(ByVal _ptr As ElectricalOMCommon.db)
            Return _ptr.isSwitchboard And _ptr.kind = "103"
        End Function

        Public Shared Function _is_ups(ByVal _ptr As ElectricalOMCommon.db)
            Return _ptr.isSwitchboard And _ptr.kind = "104"
        End Function


        ''' <summary>
        ''' After the base handles the repositioned ways, the extension at idx is placed again so it
        ''' follows its way.
        ''' </summary>
        Public Overrides Sub _ways_repositioned_handler(ByVal who As VDFTypes.LinearArrangement, ByVal feeder As Primitives.DeviceManager, ByVal idx As Integer, ByVal side As VDFTypes.FeederSide)
            MyBase._ways_repositioned_handler(who, feeder, idx, side)
            Internal._place_extension(idx)
        End Sub

        ''' <summary>
        ''' This overload and the three below forward to the sided overloads with FeederSide.One and
        ''' 0UI, so protective devices are always added or removed on side One.
        ''' </summary>
        Public Overrides Sub _install_protective_device_cpd(ByVal node As ElectricalOMCommon.element, ByVal index As UInteger, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            _install_protective_device_cpd(node, index, VDFTypes.FeederSide.One, 0UI, lindex, _label_properties)
        End Sub

        Public Overrides Sub _install_protective_device_rcd(ByVal node As ElectricalOMCommon.element, ByVal index As UInteger, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            _install_protective_device_rcd(node, index, VDFTypes.FeederSide.One, 0UI, lindex, _label_properties)
        End Sub

        Protected Overrides Sub _remove_protective_device_cpd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            _remove_protective_device_cpd(index, VDFTypes.FeederSide.One, 0UI, lindex, _label_properties)
        End Sub

        Protected Overrides Sub _remove_protective_device_rcd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            _remove_protective_device_rcd(index, VDFTypes.FeederSide.One, 0UI, lindex, _label_properties)
        End Sub

    End Class
End Namespace
