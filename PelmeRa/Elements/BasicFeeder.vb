' Implements a feeder on top of BasicCircuit that keeps the incomer symbols of a distribution
' board in step with the board's settings: SPD device, GEMC reader and incomer conductor, drawn
' through Internal. Most incomer handlers follow one sequence. They return early while Group is
' copying, register undo with _check_undo, and remove the existing symbol, which hands back its
' position and label properties. Then they rebuild the symbol from the board's current settings,
' put it back at the captured position when one exists, and finish with repositioning, Update and
' label adjustment. MultiSource internals are handed to the SwitchBoardOM group instead. Layer
' registration, cable symbolization and conductor undo actions are delegated to Group. Tree node
' events are re-raised through the feeder's own events.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports MiviTro.Geometry

Namespace Elements

    <Serializable()> Partial Public Class BasicFeeder(Of TypeGraphic As {New, BaseShape, Manager},
                                                 TypeGraphicConductor As {New, BaseShape, PolyOM})
        Inherits BasicCircuit(Of TypeGraphic, TypeGraphicConductor)
        Implements FeederOM


#Region "Feeder properties"



#End Region

#Region "Initialization"


        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Copy constructor: the base copies the circuit state, then the two feeder flags are
        ''' copied here, since only this class holds them; clone relies on this.
        ''' </summary>
        Public Sub New(ByVal cp As BasicFeeder(Of TypeGraphic, TypeGraphicConductor))
            MyBase.New(cp)
            Me._no_initial_layout = cp._no_initial_layout
            Me._conductor_hidden = cp._conductor_hidden
        End Sub

        ''' <summary>
        ''' Same copy as above, but passes the initialization method through to the base
        ''' constructor.
        ''' </summary>
        Public Sub New(ByVal cp As BasicFeeder(Of TypeGraphic, TypeGraphicConductor), ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
            Me._no_initial_layout = cp._no_initial_layout
            Me._conductor_hidden = cp._conductor_hidden
        End Sub

#End Region

#Region "Layer"

        ''' <summary>
        ''' Forwards both get and set unchanged to the base property; this member carries the
        ''' Implements clause for BaseOM.Layer.
        ''' </summary>
        Public Overrides Property Layer(Optional ByVal _post_op As Boolean = False) As MiviTro.Professional.vdPrimaries.vdLayer Implements Primitives.BaseOM.Layer
            Get
                Return MyBase.Layer(_post_op)
            End Get
            Set(ByVal value As MiviTro.Professional.vdPrimaries.vdLayer)
                MyBase.Layer(_post_op) = value
            End Set
        End Property

#End Region

#Region "Common Properties"


        Public Property NoInitialLayout As Boolean Implements Primitives.FeederOM.NoInitialLayout
            Get
                Return _no_initial_layout
            End Get
            Set(ByVal value As Boolean)
                ' Returning early on an unchanged value keeps _check_undo from recording an undo
                ' step for a no-op assignment.
                If value = _no_initial_layout Then Exit Property
                _check_undo()
                _no_initial_layout = value
            End Set
        End Property

        ''' <summary>
        ''' Goes through the copy constructor, so the copy keeps _no_initial_layout and
        ''' _conductor_hidden.
        ''' </summary>
        Public Overrides Function clone() As ExposedOM
            Return New BasicFeeder(Of TypeGraphic, TypeGraphicConductor)(Me)
        End Function

        Public Overrides Sub _add_to_layers_dictionary(ByVal _root_container As RootContainer, ByVal _layer As MiviTro.Professional.vdPrimaries.vdLayer) Implements Primitives.CircuitOM._add_to_layers_dictionary
            ' Group must be non-null and implement CircuitOM; the layer is registered on the group
            ' rather than on this feeder.
            CType(Group, CircuitOM)._add_to_layers_dictionary(_root_container, _layer)
        End Sub

        Protected Overrides Sub _connect_treenode_handlers_internal()
            ' The base wiring runs first, then this feeder subscribes to the five tree node events
            ' so it can re-raise them as its own.
            MyBase._connect_treenode_handlers_internal()
            If _treenode IsNot Nothing Then
                AddHandler _treenode.NodeAdded, AddressOf RaiseNodeAdded
                AddHandler _treenode.NodeRemoved, AddressOf RaiseNodeRemoved
                AddHandler _treenode.NodeRemovedNoDisposal, AddressOf RaiseNodeRemovedNoDisposal
                AddHandler _treenode.NodeInserted, AddressOf RaiseNodeInserted
                AddHandler _treenode.NodeRemovedAt, AddressOf RaiseNodeRemovedAt
            End If
        End Sub

        Protected Overrides Sub _disconnect_treenode_handlers_internal()
            ' Each AddHandler in the connect method has a matching RemoveHandler here; connecting
            ' twice without disconnecting would raise each event twice.
            MyBase._disconnect_treenode_handlers_internal()
            If _treenode IsNot Nothing Then
                RemoveHandler _treenode.NodeAdded, AddressOf RaiseNodeAdded
                RemoveHandler _treenode.NodeRemovedNoDisposal, AddressOf RaiseNodeRemovedNoDisposal
                RemoveHandler _treenode.NodeRemoved, AddressOf RaiseNodeRemoved
                RemoveHandler _treenode.NodeInserted, AddressOf RaiseNodeInserted
                RemoveHandler _treenode.NodeRemovedAt, AddressOf RaiseNodeRemovedAt
            End If
        End Sub

        Public Sub _connect_handlers() Implements Primitives.FeederOM._connect_handlers
            ' Graphics handlers are wired before tree node handlers.
            _connect_graphics_handlers()
            _connect_treenode_handlers()
        End Sub

        Public Sub InstallGEMCReader(ByVal device As Device, ByVal index As Integer, Optional ByVal side As FeederSide = FeederSide.One) Implements Primitives.FeederOM.InstallGEMCReader
            ' Undo is registered before Internal changes, so the undo snapshot holds the
            ' pre-install state; Update then redraws.
            _check_undo()
            Internal.install_gemcreader(device, index, side)
            Update()
        End Sub

        Public Sub RemoveGEMCReader(ByVal index As Integer, ByRef lindex As Object, Optional ByVal side As FeederSide = FeederSide.One, Optional ByRef _label_properties As LabelProperties = Nothing) Implements Primitives.FeederOM.RemoveGEMCReader
            _check_undo()
            ' lindex and _label_properties are passed ByRef straight through, so whatever
            ' _remove_gemcreader writes into them reaches the caller.
            Internal._remove_gemcreader(index, lindex, side, _label_properties)
            Update()
        End Sub

        Public Overrides Sub CableSymbolization(Optional ByVal redraw As Boolean = True, Optional ByVal for_refresh As Boolean = False) Implements Primitives.CircuitOM.CableSymbolization
            ' The redraw and for_refresh arguments are not used; the group is always called with
            ' redraw True and for_refresh False.
            _check_undo()
            If Group IsNot Nothing Then
                CType(Group, CircuitOM).CableSymbolization(True, False)
            End If
        End Sub

        Public Sub IncomerSPDHandler()
            ' No symbols are rebuilt while the group is being copied.
            If Group.Copying Then Exit Sub
            ' A MultiSource internal has several supplies, so the switchboard group rebuilds the
            ' incomer SPDs itself.
            If TypeOf Internal Is Primitives.MultiSource Then
                CType(Group, SwitchBoardOM).IncomerSPDHandler()
                Exit Sub
            End If
            ' Implicit conversion: TreeNode must be a DistributionBoard here or the assignment
            ' fails.
            Dim w As DistributionBoard = TreeNode
            Dim index = Nothing
            Dim _label_properties As LabelProperties = Nothing
            _check_undo()
            ' Removing first captures the old device's label properties, which are reapplied to
            ' the replacement below so user label settings survive the rebuild.
            Internal._remove_incomer_spd(index, _label_properties)
            IncomerIsolatorHandler()
            If w.useIncomerSPD Then
                ' Settings are created lazily from the board's type and DC flag and stored on the
                ' board, so later calls reuse them.
                If w.SPDSettings Is Nothing Then
                    w._SPDSettings = New SPDSettings
                    w._SPDSettings.Init(w.type, w.DC)
                End If
                Dim _dev As SPDDevice = New IncomerSPDDevice(w.SPDSettings.getSymboleName, w.SPDSettings.DescriptionForDBIncomer)
                _dev.LabelOneOrientationReversed = True
                _dev._apply_properties_label_one(_label_properties)
                Internal.install_incomer_spd(_dev, w.SPDSettings.Position)
            End If
            ' Repositioning runs whether or not a new SPD was installed, so removal alone also
            ' leaves the remaining contact devices laid out.
            Internal._reposition_contact_devices()
            Update()
            _handle_db_label_adjustments()
            ' Group post-processing runs last, after this feeder has been updated and relabelled.
            If Group IsNot Nothing Then Group._incomer_devices_post_op()
        End Sub

        Public Sub IncomerGEMCReaderHandler()
            If Group.Copying Then Exit Sub
            If TypeOf Internal Is Primitives.MultiSource Then
                CType(Group, SwitchBoardOM).IncomerGEMCReaderHandler()
                Exit Sub
            End If
            Dim w As DistributionBoard = TreeNode
            Dim index = Nothing
            Dim _label_properties As LabelProperties = Nothing
            _check_undo()
            ' index receives the removed reader's position, or stays Nothing if there was none.
            Internal._remove_incomer_gemcreader(index, _label_properties)
            If w.GEMCReader IsNot Nothing AndAlso w.GEMCReader.ShowOnSchematics Then
                Dim _dev As GEMCReader = New IncomerGEMCreader("_modbus_reader", w.GEMCReader.LabelOnSchematics)
                ' The new symbol is also stored on the board through
                ' _tmp_device_symbol_for_propery.
                w._tmp_device_symbol_for_propery = _dev
                If _dev._label_one IsNot Nothing Then
                    _dev.LabelOneOrientationReversed = True
                    _dev._apply_properties_label_one(_label_properties)
                    With _dev._label_one
                        .BackgroundMaskBorder = True
                        .BackGroundMaskOffset = 0.3
                        ' When the amp threshold is reached, the label gets a red border and a red
                        ' mask at alpha 100 with the mask switched on. Otherwise only the border
                        ' colour is set to yellow and the mask flag is left untouched.
                        If w.GEMCReader.ThresholdAmpsReached Then
                            .BackGroundMaskBorderColor.SystemColor = Drawing.Color.Red
                            .BackGroundMaskColor.SystemColor = Drawing.Color.Red
                            .BackGroundMaskColor.AlphaBlending = 100
                            .BackGroundMask = True
                        Else
                            .BackGroundMaskBorderColor.SystemColor = Drawing.Color.Yellow
                        End If
                    End With
                End If
                ' With no previous position the reader goes to the default incomer slot. Otherwise
                ' it is reinserted at the captured index: a reader removed from slot 2 returns to
                ' slot 2.
                If index Is Nothing Then
                    Internal.install_incomer_gemcreader(_dev)
                Else
                    Dim idx As Integer = index
                    Internal.install_contact_device_at(_dev, idx)
                End If
            End If
            Internal._reposition_contact_devices()
            Update()
            _handle_db_label_adjustments()
            If Group IsNot Nothing Then Group._incomer_devices_post_op()
        End Sub

        Public Overrides Sub CPDHandler() Implements FeederOM.CPDHandler
            ' Runs only when both a group and coordinates exist; the group resolves the CPD from
            ' this source node.
            If _group IsNot Nothing And Me.coord IsNot Nothing Then
                _group._handle_cpd_from_source(TreeNode)
                ' For DB nodes, the load-end side is also refreshed.
                If TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then CPDLoadEndHandler()
            End If
        End Sub

        Public Overrides Sub RCDHandler()
            ' Same guard and DB load-end follow-up as CPDHandler, applied to the RCD.
            If _group IsNot Nothing And Me.coord IsNot Nothing Then
                _group._handle_rcd_from_source(TreeNode)
                If TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then RCDLoadEndHandler()
            End If
        End Sub

        Public Overrides Sub PVOptimiserHandler()
            _PVOptimiserHandler()
        End Sub

        Public Overrides Sub GEMCReaderHandler()
            ' Same guard and DB load-end follow-up as CPDHandler, applied to the GEMC reader.
            If _group IsNot Nothing And Me.coord IsNot Nothing Then
                _group._handle_gemcreader_from_source(TreeNode)
                If TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then GEMCreaderLoadEndHandler()
            End If
        End Sub

        Public Sub IncomerConductorHandler(ByVal Treenode As TreeNode,
                                           ByVal index As UInt32,
                                           Optional ByRef _label_properties As LabelProperties = Nothing) Implements FeederOM.IncomerConductorHandler
            If Group.Copying Then Exit Sub
            _check_undo()
            Dim _lindex As UInteger
            ' The conductor is installed first with the node's schematic cable label; Treenode
            ' must be an element for the cast.
            Internal.install_conductor(index, CType(Treenode, element).CableLabelForSchematic, _label_properties, Treenode)
            _handle_db_label_adjustments()
            Dim _element = TryCast(Treenode, DistributionBoard)
            If _element IsNot Nothing Then
                Try
                    Dim _sw = TryCast(_group, SwitchBoardOM)
                    ' -1 means there is no switchboard group, or no active supply.
                    Dim _act As Integer = If(_sw IsNot Nothing, _sw.ActiveSupplyIndex, -1)
                    ' When another supply is active, a hidden conductor is removed only for this
                    ' index. Example: ActiveSupplyIndex 1 and index 0 with HideConductor removes
                    ' only conductor 0. With index 1, or with no switchboard, the group-wide
                    ' HideConductor or ShowConductor is used instead.
                    If _act >= 0 AndAlso _act <> CInt(index) Then
                        If _element.HideConductor Then Internal._remove_conductor(index, _lindex)
                    Else
                        If _element.HideConductor Then
                            _group.HideConductor()
                        Else
                            _group.ShowConductor(Treenode)
                        End If
                    End If
                    _recreate_db_labels()
                Catch ex As Exception
                End Try
            End If
        End Sub

        Public Sub InstallIncomerConductor() Implements FeederOM.InstallIncomerConductor
            _check_undo()
            ' The conductor label comes from CableSymbolizationString.
            Internal.install_conductor(CableSymbolizationString())
        End Sub

        Public Sub RemoveIncomerConductor() Implements FeederOM.RemoveIncomerConductor
            _check_undo()
            Dim _lindex As UInteger
            Internal._remove_conductor(_lindex)
        End Sub

        Public Sub ShowIncomerConductor()
            _check_undo()
            InstallIncomerConductor()
            ' The flag records the visibility state and is carried over by the copy constructors.
            _conductor_hidden = False
        End Sub

        Public Sub HideIncomerConductor()
            _check_undo()
            RemoveIncomerConductor()
            ' The flag records the visibility state and is carried over by the copy constructors.
            _conductor_hidden = True
        End Sub

        ''' <summary>
        ''' Per-supply variant: index selects which incomer of a multi-supply internal is rebuilt.
        ''' </summary>
        Public Sub IncomerSPDHandler(ByVal node As element, ByVal index As UInt32)
            If Group.Copying Then Exit Sub
            Dim _lindex = Nothing
            Dim _label_properties As LabelProperties = Nothing
            _check_undo()
            ' _lindex receives the removed SPD's position, if any.
            Internal._remove_incomer_spd(index, _lindex, _label_properties)
            Dim _possible_index As Object = Nothing
            ' A closed or opened switch at this supply takes precedence over that position: the
            ' SPD is placed right after it. Example: a switch at position 2 gives _lindex 3.
            If (Internal._find_switch_closed(index, _possible_index) OrElse Internal._find_switch_opened(index, _possible_index)) AndAlso _possible_index IsNot Nothing Then
                _lindex = _possible_index + 1
            End If
            IncomerIsolatorHandler(node, index)
            ' Only DistributionBoard nodes with useIncomerSPD get a new SPD; for other nodes
            ' removal is final.
            If TypeOf node Is DistributionBoard AndAlso CType(node, DistributionBoard).useIncomerSPD Then
                If node.SPDSettings Is Nothing Then
                    node._SPDSettings = New SPDSettings
                    node._SPDSettings.Init(node.type, node.DC)
                End If
                Dim _dev As SPDDevice = New IncomerSPDDevice(CType(node, DistributionBoard).SPDSettings.getSymboleName, CType(node, DistributionBoard).SPDSettings.DescriptionForDBIncomer)
                _dev.LabelOneOrientationReversed = True
                _dev._apply_properties_label_one(_label_properties)
                ' With no captured position the SPD is placed by its settings Position; otherwise
                ' it is installed at _lindex on FeederSide.Two.
                If _lindex Is Nothing Then
                    Internal.install_incomer_spd(_dev, index, node.SPDSettings.Position)
                ElseIf _lindex IsNot Nothing AndAlso CInt(_lindex) >= 0 Then
                    Dim idx As UInteger = _lindex
                    Internal.install_external_device_at(_dev, index, idx, FeederSide.Two)
                End If
            End If
            _handle_db_label_adjustments()
        End Sub

        Public Sub IncomerGEMCReaderHandler(ByVal node As element, ByVal index As Integer)
            If Group.Copying Then Exit Sub
            Dim _lindex = Nothing
            Dim _label_properties As LabelProperties = Nothing
            _check_undo()
            ' Captures the old reader's position and label properties, as in the SPD variant.
            Internal._remove_incomer_gemcreader(index, _lindex, _label_properties)
            Dim _possible_index As Object = Nothing
            ' A switch at this supply overrides the captured position, placing the reader just
            ' after it.
            If (Internal._find_switch_closed(index, _possible_index) OrElse Internal._find_switch_opened(index, _possible_index)) AndAlso _possible_index IsNot Nothing Then
                _lindex = _possible_index + 1
            End If
            ' CUInt raises OverflowException for a negative index, so index must be zero or more.
            IncomerIsolatorHandler(node, CUInt(index))
            If TypeOf node Is DistributionBoard AndAlso CType(node, DistributionBoard).GEMCReader IsNot Nothing AndAlso CType(node, DistributionBoard).GEMCReader.ShowOnSchematics Then
                Dim _dev As GEMCReader = New IncomerGEMCreader("_modbus_reader", CType(node, DistributionBoard).GEMCReader.LabelOnSchematics)
                If _dev._label_one IsNot Nothing Then
                    _dev.LabelOneOrientationReversed = True
                    _dev._apply_properties_label_one(_label_properties)
                    With _dev._label_one
                        .BackgroundMaskBorder = True
                        .BackGroundMaskOffset = 0.3
                        If CType(node, DistributionBoard).GEMCReader.ThresholdAmpsReached Then
                            .BackGroundMaskBorderColor.SystemColor = Drawing.Color.Red
                            .BackGroundMaskColor.SystemColor = Drawing.Color.Red
                            .BackGroundMaskColor.AlphaBlending = 100
                            .BackGroundMask = True
                        Else
                            .BackGroundMaskBorderColor.SystemColor = Drawing.Color.Yellow
                        End If
                    End With
                End If
                ' Without a usable position the reader is placed using the SPD settings Position.
                ' If the node has no settings, temporary ones are built and not stored on the
                ' node, unlike the SPD handler.
                If _lindex Is Nothing OrElse CInt(_lindex) < 0 Then
                    Dim _spd_settings = node.SPDSettings
                    If _spd_settings Is Nothing Then
                        _spd_settings = New SPDSettings
                        _spd_settings.Init(node.type, node.DC)
                    End If
                    Internal.install_incomer_gemcreader(_dev, index, _spd_settings.Position)
                Else
                    Dim idx As UInteger = _lindex
                    Internal.install_external_device_at(_dev, index, idx, FeederSide.Two)
                End If
            End If
            _handle_db_label_adjustments()
        End Sub

        ''' <summary>
        ''' Each event is re-raised from the matching _treenode event wired in
        ''' _connect_treenode_handlers_internal.
        ''' </summary>
        Public Event NodeAdded(ByVal node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeAdded

        Public Event NodeRemoved(ByVal node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeRemoved

        Public Event NodeRemovedNoDisposal(ByVal node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeRemovedNoDisposal

        Public Event NodeInserted(ByVal idx As Integer, ByVal node As ElectricalOMCommon.Tree.TreeNode) Implements FeederOM.NodeInserted

        Public Event NodeRemovedAt(ByVal idx As Integer) Implements FeederOM.NodeRemovedAt

        ''' <summary>
        ''' Public handler target for _treenode.NodeRemovedAt; it re-raises the index unchanged.
        ''' </summary>
        Public Sub RaiseNodeRemovedAt(ByVal idx As Integer)
            RaiseEvent NodeRemovedAt(idx)
        End Sub

#End Region

#Region "Graphics"


        Public Overrides Sub _disconnect_graphics_handlers()
            ' Both graphics methods pass this feeder's own _graphic to the shared internal wiring.
            _disconnect_graphics_handlers_internal(_graphic)
        End Sub

        Public Overrides Sub _connect_graphics_handlers()
            _connect_graphics_handlers_internal(_graphic)
        End Sub

#End Region

#Region "UndoRedoFundations"

        Public Overrides Sub _prepare_for_undo_redo()
            MyBase._prepare_for_undo_redo()
        End Sub

        Public Overrides Sub _finish_undo_redo()
            MyBase._finish_undo_redo()
        End Sub

        Public Overridable Sub _add_conductor_replace_undo_action(ByVal _conductor As ConductorOM) Implements Primitives.CircuitOM._add_conductor_replace_undo_action
            ' Conductor undo actions are recorded on the group; with no Group they are dropped.
            If Group IsNot Nothing Then CType(Group, CircuitOM)._add_conductor_replace_undo_action(_conductor)
        End Sub

        Public Overridable Sub _add_conductor_ecs_undo_action(ByVal _conductor As ConductorOM) Implements Primitives.CircuitOM._add_conductor_ecs_undo_action
            ' Same delegation as the replace action: recorded on the group, dropped when Group is
            ' Nothing.
            If Group IsNot Nothing Then CType(Group, CircuitOM)._add_conductor_ecs_undo_action(_conductor)
        End Sub

        Public Overridable Sub _add_conductor_layer_undo_action(ByVal _conductor As ConductorOM) Implements Primitives.CircuitOM._add_conductor_layer_undo_action
            ' Same delegation as the replace action: recorded on the group, dropped when Group is
            ' Nothing.
            If Group IsNot Nothing Then CType(Group, CircuitOM)._add_conductor_layer_undo_action(_conductor)
        End Sub

#End Region

    End Class

End Namespace
