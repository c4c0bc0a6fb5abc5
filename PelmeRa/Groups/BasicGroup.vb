' Holds part of a generic base for group circuits whose feeder source type must be a class
' implementing FeederOM with a parameterless constructor. Most setters compare the new value with
' the stored one and call _check_undo before writing, so an undo step is recorded only on a real
' change. Device refresh suspends layout on the root container, and regrow when the object is a
' switchboard, while the source handlers run, then restores both with the tokens it saved.
' Colouring and handler wiring walk from this object down through switchboards or downstream
' groups, finding devices through the parent group's way index, internal index and feeder side.
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports ElectricalOMCommon.Utils
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Utils
Imports PelmeRa.VDFTypes
Imports Microsoft.VisualBasic.ApplicationServices
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Namespace Groups
    <Serializable()>
    Public MustInherit Partial Class BasicGroup(Of SourceType As {Class, FeederOM, New})
        Implements GroupOM, CircuitOM, IEnumerable(Of gPoint), ISerializable, IUndoRedo, IUndoHistoryOwner
        ' State used across this class's files and declared in none of them.
        Private _b As Box


#Region "Fields"

        Protected _parent As LayoutOM
        ''' <summary>
        ''' WithEvents means any handlers declared with Handles on this field are detached from the
        ''' old source and attached to the new one whenever the field is assigned.
        ''' </summary>
        Protected Friend WithEvents _source As SourceType
        Public _source_kind As String
        Protected _copying As Boolean
        Protected _rearrangement As Boolean
        Protected _force_layout_lock As Object
        Protected _no_raise_draw_conductor_lock As Object
        Protected _no_raise_draw_conductor_above_lock As Object
        Protected _no_initialization As Boolean
        Protected _no_install_devices As Boolean
        Public _floating As Boolean
        Public _coupled_no_source As Boolean
        ''' <summary>
        ''' Fields marked NonSerialized are skipped by field-based serialization; because the class
        ''' implements ISerializable, what is actually written and restored depends on its
        ''' GetObjectData and serialization constructor.
        ''' </summary>
        <NonSerialized()>
        Protected _copying_for_undo As Boolean
        <NonSerialized()>
        Protected _copying_for_undo_lock As Object
        Protected _no_need_layout As Boolean
        <NonSerialized()>
        Private _no_need_layout_lock As Object
        <NonSerialized()>
        Private _needs_raise_need_layout As Boolean
        <NonSerialized()>
        Private _needs_layout As Boolean
        <NonSerialized()>
        Private _needs_layout_side_one As Boolean
        <NonSerialized()>
        Private _needs_layout_side_two As Boolean
        Private _needs_new_vdgroup As Boolean
        Private _needs_redocument_figures As Boolean
        Private _lock_install_devices As Object
        Private _lock_initialization As Object
        Private _layer_reset As Boolean
        <NonSerialized()>
        Private _needs_refresh As Boolean
        <NonSerialized()>
        Protected _disable_update_lock As Object
        <NonSerialized()>
        Public _begun_dispose As Boolean
        ''' <summary>
        ''' Public arrays and flags like this one can be changed from outside without going through
        ''' _check_undo, unlike the property-backed fields below.
        ''' </summary>
        Public __panels As Object()
        Public __panels_information As PanelsInformation
        <NonSerialized()>
        Public __hidden_for_presentation_mode As Boolean
        Protected _doing_preparations As Boolean
        Private _setting_coord As Boolean
        Private _setting_coord_no_order As Boolean
        Protected _undergoing_replacement As Boolean
        Protected _preparing_for_presentation_mode As Boolean
        Protected _performing_after_change_of_layer As Boolean
        Private __is_recent As Boolean
        Protected _collecting_entities As Boolean
        Private _going_downstream As Boolean
        Private _going_downstream_for_layer_transfer As Boolean
        Protected Friend _getting_upstream_groups As Boolean
        Protected PendingSearch As Boolean
        Protected _searching_for_downstream_layer As Boolean

#End Region

#Region "Clone"

        Public MustOverride Function clone() As ExposedOM Implements Primitives.ExposedOM.clone

#End Region

#Region "Show Copy Report"

        ''' <summary>
        ''' The null guard lets this be called on an object whose undo history was never created; it
        ''' then does nothing.
        ''' </summary>
        Public Sub _clear_undo_history() Implements ElectricalOMCommon.Undo.IUndoHistoryOwner._clear_undo_history

            If _undo_history IsNot Nothing Then

                _undo_history.ClearAll()

            End If

        End Sub


#End Region

#Region "Given Node"

        ''' <summary>
        ''' Backing field for the property below; it is marked NonSerialized and public, so callers
        ''' may also set it directly.
        ''' </summary>
        <NonSerialized()>
        Public _given_node_for_create_switchboard_for_supply As ElectricalOMCommon.Tree.TreeNode

        Public Property given_node_for_create_switchboard_for_supply As ElectricalOMCommon.Tree.TreeNode Implements Primitives.CircuitOM.given_node_for_create_switchboard_for_supply

            Get
                Return _given_node_for_create_switchboard_for_supply
            End Get
            Set(ByVal value As ElectricalOMCommon.Tree.TreeNode)
                _given_node_for_create_switchboard_for_supply = value
            End Set
        End Property

#End Region

#Region "Auto Mode"

        ''' <summary>
        ''' Forwards only when the source also implements CircuitOM; for any other source this call
        ''' does nothing.
        ''' </summary>
        Public Sub MakeAutoModeSilent() Implements PelmeRa.Primitives.CircuitOM.MakeAutoModeSilent

            If TypeOf Source Is CircuitOM Then

                DirectCast(Source, CircuitOM).MakeAutoModeSilent()

            End If


        End Sub

#End Region

#Region "_3ph small"

        Private _small3ph As Boolean

        ''' <summary>
        ''' The stored flag only takes effect on three-phase ways: with _small3ph True and Phase L1
        ''' the getter returns False. The setter stores the value whatever the phase, so the flag
        ''' reappears if the phase later becomes L1L2L3.
        ''' </summary>
        Public Property Small3ph() As Boolean Implements GroupOM.Small3ph

            Get
                Return Me._small3ph AndAlso Phase = Phase.L1L2L3
            End Get
            Set(ByVal value As Boolean)
                Me._small3ph = value
            End Set
        End Property

#End Region

#Region "Refresh Devices"

        ''' <summary>
        ''' Each flag selects one step, and the steps always run in the same order: cable, CPD, RCD,
        ''' incomer short circuit, incomer earth, incomer isolator. If no root container is found,
        ''' nothing runs, not even the cable step.
        ''' </summary>
        Public Sub RaiseRefreshAllDevicesCable(ByVal doCable As Boolean, ByVal doCPD As Boolean, ByVal doRCD As Boolean, ByVal doIncomerSC As Boolean, ByVal doIncomerEarth As Boolean, ByVal doIncomerIsolator As Boolean) Implements Primitives.CircuitOM.RaiseRefreshAllDevicesCable

            Dim _root_container = _obtain_root_container()

            If _root_container IsNot Nothing Then

                ' DisableLayout returns a token that must be handed back to EnableLayout below, so
                ' that layout is restored to the state saved at this point.
                Dim _saved_guid = _root_container.DisableLayout

                Dim _sb = TryCast(Me, SwitchBoardOM)

                ' Declared without a type, so it is an Object; it stays Nothing unless this object
                ' is a switchboard, and it is passed back to EnableRegrow only in that case.
                Dim _regrow = Nothing

                If _sb IsNot Nothing Then

                    _regrow = _sb.DisableRegrow

                End If

                If doCable Then

                    ' The flags passed here are the reverse of those used for the subordinate
                    ' switchboards further down, (False, True).
                    Me.CableSymbolization(True, False)

                End If

                If Source IsNot Nothing Then

                    If doCPD Then

                        Source.CPDHandler()

                    End If

                    If doRCD Then

                        Source.RCDHandler()

                    End If

                    If doIncomerSC Then

                        Source.IncomerSCHandler()

                    End If

                    If doIncomerEarth Then

                        Source.IncomerEarthHandler()

                    End If

                    If doIncomerIsolator Then

                        Source.IncomerIsolatorHandler()

                    End If

                End If

                ' Only during auto import are the other switchboards in Switchboards refreshed as
                ' well. An entry that is its own ActiveSwitchboard is skipped, because the steps
                ' above have already handled the active board.
                If GlobalData._flag_under_auto_import Then

                    If _sb IsNot Nothing Then

                        For Each _subordinary_sb As SwitchBoardOM In _sb.Switchboards

                            If _subordinary_sb IsNot _subordinary_sb.ActiveSwitchboard Then

                                If doCable Then

                                    DirectCast(_subordinary_sb, CircuitOM).CableSymbolization(False, True)

                                End If

                                If _subordinary_sb.Source IsNot Nothing Then

                                    If doCPD Then

                                        _subordinary_sb.Source.CPDHandler()

                                    End If

                                    If doRCD Then

                                        _subordinary_sb.Source.RCDHandler()

                                    End If

                                    If doIncomerSC Then

                                        _subordinary_sb.Source.IncomerSCHandler()

                                    End If

                                    If doIncomerEarth Then

                                        _subordinary_sb.Source.IncomerEarthHandler()

                                    End If

                                    If doIncomerIsolator Then

                                        _subordinary_sb.Source.IncomerIsolatorHandler()

                                    End If

                                End If

                            End If

                        Next

                    End If

                End If

                ' Layout is re-enabled before regrow, the reverse of the order in which they were
                ' disabled.
                _root_container.EnableLayout(_saved_guid)

                If _sb IsNot Nothing Then

                    _sb.EnableRegrow(_regrow)

                End If

            End If

        End Sub

#End Region

#Region "Undocumentation"

        ''' <summary>
        ''' The internal part is undocumented first. The layer is then replaced by a fresh layer
        ''' named "0" that belongs to no document, and each atom is undocumented recursively.
        ''' </summary>
        Public Sub Undocument() Implements CircuitOM.Undocument

            Internal.Undocument()

            Layer(False) = New vdLayer(Nothing, "0")

            For Each _circuitom In Atoms

                _circuitom.Undocument()

            Next

        End Sub

#End Region

#Region "Circuits"

        Public ReadOnly Property Circuits As BasicContainer(Of CircuitOM) Implements GroupOM.Circuits

            Get
                Return Atoms
            End Get

        End Property

#End Region

#Region "Set_Color_No_Feeders"

        ''' <summary>
        ''' only_symbol colours just this object's own symbol. Otherwise conductor 0 is also
        ''' coloured unless skip_feeder is set, and the devices on this way are found in the parent
        ''' group. The way's own colour and its external devices are skipped when skip_feeder is
        ''' True.
        ''' </summary>
        Public Sub SetColor(ByVal Color As Drawing.Color, Optional ByVal skip_feeder As Boolean = False, Optional ByVal only_symbol As Boolean = False) Implements CircuitOM.SetColor

            Internal._set_color(Color, only_symbol)

            If only_symbol = False Then

                If skip_feeder = False Then

                    Conductor(0).Internal._set_color(Color)

                End If

                If Group IsNot Nothing Then

                    ' _index_of returns -1 when this circuit is not listed in the parent group; in
                    ' that case only the symbol and conductor keep the new colour.
                    Dim way_index = Group._index_of(Me)

                    If way_index <> -1 Then

                        Dim vd_index As Integer = Group._internal_index(way_index)

                        Dim side As FeederSide

                        ' A way whose position equals its internal index lies on side One,
                        ' otherwise side Two. For example, way 4 with internal index 4 is on side
                        ' One, while way 4 with internal index 2 is on side Two.
                        If way_index = vd_index Then

                            side = FeederSide.One

                        Else

                            side = FeederSide.Two

                        End If

                        Dim way As UInteger

                        ' A single-phase way (L1, L2 or L3) takes one slot and any other phase
                        ' takes three; a supply distribution board marked as transformer/inverter
                        ' forces one slot whatever the phase.
                        If Phase = Phase.L1 OrElse Phase = Phase.L2 OrElse Phase = Phase.L3 Then

                            way = 1

                        Else

                            way = 3

                        End If

                        If DirectCast(Group, CircuitOM).TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.supply AndAlso DirectCast(DirectCast(Group, CircuitOM).TreeNode, DistributionBoard)._TransformerInverter Then

                            way = 1

                        End If

                        ' These assignments store the results in this object's Devices and
                        ' ExternalDevices members; they are not local variables.
                        Devices = Group.Internal._retrieve_devices(vd_index, way, side)

                        ExternalDevices = Group.Internal._retrieve_external_devices(vd_index, side)

                        If Devices IsNot Nothing Then

                            ' Devices is an array of device lists, so every device in every
                            ' non-null list is coloured.
                            For i = 0 To Devices.Length - 1

                                If Devices(i) IsNot Nothing Then

                                    For j = 0 To Devices(i).Count - 1

                                        Devices(i)(j)._set_color(Color)

                                    Next

                                End If

                            Next

                        End If

                        If skip_feeder = False Then

                            If ExternalDevices IsNot Nothing Then

                                For i = 0 To ExternalDevices.Count - 1

                                    If ExternalDevices(i) IsNot Nothing Then

                                        ExternalDevices(i)._set_color(Color)

                                    End If

                                Next

                            End If

                            ' For a supply tree node the way colour always uses one slot, even
                            ' when the device lookup above used three.
                            If TypeOf DirectCast(Group, CircuitOM).TreeNode Is supply Then

                                way = 1

                            End If

                            Group.Internal._set_way_color(Color, vd_index, way, side)

                        End If


                        ' For a switchboard, the same location steps are repeated for every other
                        ' board in Switchboards, using that board's feeder group from Supplies(i).
                        ' Any exception in this pass is caught and ignored, so colouring already
                        ' applied remains and the method returns normally.
                        Try


                            If TypeOf Me Is SwitchBoardOM Then

                                With DirectCast(Me, SwitchBoardOM)

                                    For i As Integer = 0 To .Switchboards.Length - 1

                                        If .Switchboards(i) IsNot Nothing Then

                                            Dim switchboard = DirectCast(.Switchboards(i), SwitchBoardOM)

                                            If switchboard IsNot Me Then

                                                If skip_feeder = False Then

                                                    ' Colours the element that the board's indexer
                                                    ' returns for position i, the same index used into
                                                    ' Switchboards and Supplies.
                                                    switchboard(CUInt(i)).Internal._set_color(Color)

                                                End If

                                                Dim downstream_switchboard_feeder_grouop = DirectCast(switchboard.Supplies(i), GroupOM)

                                                way_index = DirectCast(downstream_switchboard_feeder_grouop, GroupOM)._index_of(switchboard)

                                                If way_index <> -1 Then

                                                    vd_index = DirectCast(downstream_switchboard_feeder_grouop, GroupOM)._internal_index(way_index)

                                                    If way_index = vd_index Then

                                                        side = FeederSide.One

                                                    Else

                                                        side = FeederSide.Two

                                                    End If
                                                    If switchboard.Phase = Phase.L1 Or switchboard.Phase = Phase.L2 Or switchboard.Phase = Phase.L3 Then

                                                        way = 1

                                                    Else

                                                        way = 3

                                                    End If
                                                    If CType(downstream_switchboard_feeder_grouop, CircuitOM).TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.supply AndAlso CType(DirectCast(downstream_switchboard_feeder_grouop, CircuitOM).TreeNode, DistributionBoard)._TransformerInverter Then

                                                        way = 1

                                                    End If


                                                    ' Each pass overwrites Devices and ExternalDevices
                                                    ' again, so after the loop they hold the devices of
                                                    ' the last downstream feeder processed, not those of
                                                    ' this group.
                                                    Devices = DirectCast(downstream_switchboard_feeder_grouop, GroupOM).Internal._retrieve_devices(vd_index, way, side)

                                                    ExternalDevices = DirectCast(downstream_switchboard_feeder_grouop, GroupOM).Internal._retrieve_external_devices(vd_index, side)

                                                    If Devices IsNot Nothing Then

                                                        For ii = 0 To Devices.Length - 1

                                                            For jj = 0 To Devices(ii).Count - 1

                                                                Devices(ii)(jj)._set_color(Color)

                                                            Next

                                                        Next

                                                    End If

                                                    If skip_feeder = False Then

                                                        If ExternalDevices IsNot Nothing Then

                                                            For jj = 0 To ExternalDevices.Count - 1

                                                                ExternalDevices(jj)._set_color(Color)

                                                            Next

                                                        End If


                                                        If TypeOf CType(downstream_switchboard_feeder_grouop, CircuitOM).TreeNode Is supply Then

                                                            way = 1

                                                        End If

                                                        DirectCast(downstream_switchboard_feeder_grouop, GroupOM).Internal._set_way_color(Color, vd_index, way, side)

                                                    End If

                                                End If


                                            End If

                                        End If

                                    Next

                                End With

                            End If

                        Catch ex As Exception

                        End Try

                    End If

                End If

            End If

        End Sub

#End Region

#Region "Forced Display"

        ''' <summary>
        ''' The getter also returns True for a floating element tree node. The setter only changes
        ''' the explicit flag, so setting False on a floating element still reads back True.
        ''' </summary>
        Public Property _forced_display As Boolean Implements CircuitOM._forced_display

            Get
                Return __forced_display OrElse TypeOf TreeNode Is element AndAlso DirectCast(TreeNode, element).Floating
            End Get
            Set(ByVal value As Boolean)
                If value <> Me.__forced_display Then

                    Me._check_undo()

                    Me.__forced_display = value

                End If
            End Set
        End Property

        Public __forced_display As Boolean

#End Region

#Region "Normal Mode"

        ''' <summary>
        ''' Like the other flag properties here, an undo step is recorded only when the value
        ''' actually changes.
        ''' </summary>
        Public Property _hidden_for_normal_mode As Boolean Implements CircuitOM._hidden_for_normal_mode

            Get
                Return Me.__hidden_for_normal_mode
            End Get
            Set(ByVal value As Boolean)
                If value <> Me.__hidden_for_normal_mode Then

                    Me._check_undo()

                    Me.__hidden_for_normal_mode = value

                End If
            End Set
        End Property

        Public __hidden_for_normal_mode As Boolean

#End Region

#Region "Forced Incomer Orientation"

        Protected _forced_incomer_orientation As Boolean

        Public Property ForcedIncomerOrientation As Boolean Implements CircuitOM.ForcedIncomerOrientation

            Get
                Return Me._forced_incomer_orientation
            End Get
            Set(ByVal value As Boolean)
                If value <> Me._forced_incomer_orientation Then

                    Me._check_undo()

                    Me._forced_incomer_orientation = value

                End If
            End Set
        End Property

#End Region

#Region "Panels"

        ''' <summary>
        ''' Both parameters are outputs: a single-phase circuit gives _num = 1, and anything else
        ''' gives _num = 3.
        ''' </summary>
        Public Sub _number_and_phase(ByRef _num As Integer, ByRef _single_ph As Boolean) Implements PelmeRa.Primitives.CircuitOM._number_and_phase, Primitives.GroupOM._number_and_phase

            _single_ph = Me._single_ph()

            If _single_ph = False Then

                _num = 3

            Else

                _num = 1

            End If

        End Sub

#End Region

#Region "Preconnection"

        ''' <summary>
        ''' An empty hook, so calling it on a type that does not override it does nothing.
        ''' </summary>
        Overridable Sub _preconnection() Implements CircuitOM._preconnection, Primitives.GroupOM._preconnection

        End Sub

#End Region

#Region "Orphan"

        Protected _orphaned As Boolean

        ''' <summary>
        ''' Overridable, so derived types may add work to the change; the base version records undo
        ''' only on a real change.
        ''' </summary>
        Overridable Property Orphaned As Boolean Implements GroupOM.Orphaned

            Get
                Return _orphaned
            End Get
            Set(value As Boolean)

                If _orphaned <> value Then

                    _check_undo()

                    _orphaned = value

                End If

            End Set

        End Property

#End Region

#Region "Undo"

        ''' <summary>
        ''' Handlers are connected depth first. The visited list stops a downstream group from being
        ''' recursed into twice when it is reachable along more than one path. A group already in
        ''' the list only has its own handlers connected again, without recursion.
        ''' </summary>
        Public Sub _connect_downstream_treenode_handlers(ByRef visited As List(Of GroupOM)) Implements GroupOM._connect_downstream_treenode_handlers

            Me._connect_treenode_handlers()

            ' This object is not added to visited here, so a caller that needs this group treated
            ' as already visited must put it in the list beforehand.
            For Each _pos In _position_information(False)

                Dim _circuit = _pos._circuit

                If _circuit IsNot Nothing Then

                    Dim _group As GroupOM = TryCast(_circuit, GroupOM)

                    If _group IsNot Nothing AndAlso visited.Contains(_group) = False Then

                        visited.Add(_group)

                        _group._connect_downstream_treenode_handlers(visited)

                    Else

                        _circuit._connect_treenode_handlers()

                    End If

                End If

            Next

        End Sub

#End Region

#Region "Tethered"

        ''' <summary>
        ''' Untethering switches to manual mode and deletes the conductors before rebuilding the
        ''' labels; re-tethering only rebuilds the labels.
        ''' </summary>
        Protected Sub _post_untether(ByVal value As Boolean)

            If value = True Then

                IsManualMode = True

                DeleteConductors()

                Me._recreate_db_labels()

            Else

                Me._recreate_db_labels()

            End If

        End Sub

        ''' <summary>
        ''' Changes the same flag as Untethered and records undo, but skips _post_untether, so there
        ''' is no mode switch, no conductor deletion and no label rebuild.
        ''' </summary>
        Public Property UntetheredInternal As Boolean Implements Primitives.GroupOM.UntetheredInternal

            Get
                Return _untethered
            End Get
            Set(value As Boolean)
                If value <> _untethered Then
                    _check_undo()
                    _untethered = value
                End If
            End Set

        End Property

        Public Overridable Property Untethered As Boolean Implements GroupOM.Untethered

            Get
                Return Me._untethered
            End Get
            Set(value As Boolean)
                ' The order matters: the undo snapshot is taken before the flag changes, and
                ' _post_untether runs after, so it sees the new value.
                If value <> _untethered Then
                    _check_undo()
                    _untethered = value
                    Me._post_untether(value)
                End If
            End Set

        End Property

#End Region

#Region "TransformerINV Orientation"

        ''' <summary>
        ''' No return type is declared, so the result is returned as an Object; the check itself is
        ''' delegated to the internal part.
        ''' </summary>
        Function _has_any_device_out_of_orientation() Implements Primitives.CircuitOM._has_any_device_out_of_orientation
            Return Me.Internal._has_any_device_out_of_orientation
        End Function


#End Region

    End Class

End Namespace
