' Lays out and maintains a single power source in the diagram and mirrors its switchboards into
' the tree view. Its side-B devices get a short conductor extension with a bridge on top. Removing
' or cutting circuits re-checks switchboard membership. Presentation mode is entered and left
' through guarded methods that snapshot position information first. Auto spare nodes are cleared
' and then rebuilt as placeholders for switchboards that have no node in a tree view.
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Layouts.Algo
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon
Namespace Layouts
    <Serializable>
    Partial Public Class SingleSource : Inherits PowerSource(Of VDFTypes.PowerSource, Container(Of CircuitOM))
        Implements SingleSourceOM
        ' State used across this class's files and declared in none of them.
        Private _running_layout As Boolean


        ''' <summary>
        ''' Length of the side-B conductor extension, and also the vertical offset at which the
        ''' side-B external device is attached.
        ''' </summary>
        Protected _minimum_extension_supply_side_b As Double = 0.0001
        ''' <summary>
        ''' Extent given to the bridge installed on side B.
        ''' </summary>
        Protected _bridge_extent_side_b As Double = 0.0001
        ''' <summary>
        ''' Copied from the source only by the undo constructor.
        ''' </summary>
        Protected _receiving_layout As Boolean

#Region "context"
        ''' <summary>
        ''' True when the linked switchboard's side B is invisible, or when the internal power
        ''' source is flagged `_orphand_source`; the switchboard's Internal is assumed to be a
        ''' MultiPowerSource.
        ''' </summary>
        Public Function IsHiddenSupply() As Boolean Implements Primitives.SingleSourceOM.IsHiddenSupply
            Return (_switch_board IsNot Nothing AndAlso CType(_switch_board.Internal, MultiPowerSource)._side_b_visible = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.invisible) OrElse (Internal IsNot Nothing AndAlso CType(Internal, VDFTypes.PowerSource)._orphand_source)
        End Function
#End Region
#Region "serialization"
        Public Property _switch_board As SwitchBoardOM Implements SingleSourceOM._switch_board
#End Region
#Region "constructors"
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' A ForUndo copy also carries the switchboard link and `_receiving_layout`. Any other
        ''' method, including the Normal one used by clone_no_children, leaves them unset.
        ''' </summary>
        Public Sub New(cp As SingleSource, _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
            If _initialization_method = PelmeRa.Elements.InitializationMethod.ForUndo Then
                Me._switch_board = cp._switch_board
                Me._receiving_layout = cp._receiving_layout
            End If
        End Sub
#End Region
#Region "layout"
#End Region

        ''' <summary>
        ''' Rebuilds slot 0 on side Two. Connections are reset, and the connection point is read
        ''' before the extensions are removed. A fresh extension is installed, and the external
        ''' device is attached `_minimum_extension_supply_side_b` above that point. The bridge is
        ''' then placed there. For example, a connection at (10, 5) puts the device at (10, 5.0001).
        ''' </summary>
        Protected Sub _prepare_devices_side_b()
            Dim _color As MiviTro.Professional.vdObjects.vdColor = Nothing
            ' Only a CustomFeeder supplies a pen colour; otherwise the new extension and bridge
            ' keep their own defaults.
            If TypeOf (Me.Internal) Is CustomFeeder Then
                _color = CType(Me.Internal, CustomFeeder)._pen_vdcolor
            End If

            Me.Internal._reset_connections_suppress_event(0, VDFTypes.FeederSide.Two)
            Dim connection_point As New MiviTro.Geometry.gPoint(CType(Me.Internal._devices_b._connections(0), MiviTro.Geometry.gPoint))
            Me.Internal._remove_conductor_extensions(0, VDFTypes.FeederSide.Two)
            Dim cnd As New VDFTypes.ConductorExtension(Me._minimum_extension_supply_side_b)
            If _color IsNot Nothing Then
                ' Each new figure gets its own clone of the colour instead of sharing the feeder's
                ' object.
                cnd._pen_vdcolor = _color.Clone()
            End If
            Me.Internal.install_conductor_extension(cnd, 0, VDFTypes.FeederSide.Two)
            Me.Internal._remove_bridge(0, VDFTypes.FeederSide.Two)
            Me.Internal._external_device_connection(0, New MiviTro.Geometry.gPoint(connection_point.x, connection_point.y + Me._minimum_extension_supply_side_b), VDFTypes.FeederSide.Two)
            Dim bridge As New VDFTypes.Bridge(Me._bridge_extent_side_b)
            If _color IsNot Nothing Then
                bridge._pen_vdcolor = _color.Clone()
            End If
            ' The bridge lays out its dependents toward the top before it is installed.
            bridge._layout_dependents_figure(Algo._top)
            Me.Internal._install_external_device_at(bridge, 0, 0, VDFTypes.FeederSide.Two)
        End Sub
        Public Overrides Sub _recreate_db_labels()

        End Sub

        ''' <summary>
        ''' Resolves the active switchboard, replaces its supplies, then either redraws conductors
        ''' in manual mode or requests a layout. A layout is requested only when this source is not
        ''' already its layout manager. Returns Nothing on every path, so it is used only for its
        ''' side effects.
        ''' </summary>
        Protected Function _handle_switchboard(_switchboard As SwitchBoardOM)
            If _switchboard Is Nothing Then
                Return Nothing
            End If
            _switchboard = _switchboard.ActiveSwitchboard
            If _switchboard Is Nothing Then
                Return Nothing
            End If
            _switchboard._replace_supplies(True, False)
            If _switchboard.IsManualMode Then
                _switchboard.RaiseDrawConductor()
            ElseIf _switchboard.LayoutManager IsNot Me Then
                _switchboard.RaiseNeedLayout()
            End If
            Return Nothing
        End Function
        Protected Overrides Function _initialize_bridge() As Boolean
            Return False
        End Function
        Protected Overrides Sub _recreate_tree_node_collection()
        End Sub
        ''' <summary>
        ''' Builds a Normal copy, so the switchboard link and receiving flag are not carried over.
        ''' </summary>
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New SingleSource(Me, PelmeRa.Elements.InitializationMethod.Normal)
        End Function
        Public Sub _force_remove_as_switchboard() Implements Primitives.SingleSourceOM._force_remove_as_switchboard
            Me.switch_board = Nothing
        End Sub
        Public Overrides Sub Remove(ByVal where As CircuitOM, Optional ByVal remove_devices As Boolean = True, Optional ByVal dispose As Boolean = True)
            MyBase.Remove(where, remove_devices, dispose)
            Me._check_to_remove_as_switch_board(where)
        End Sub
        ''' <summary>
        ''' The circuit is fetched before the base removal, because afterwards the index no longer
        ''' refers to it.
        ''' </summary>
        Public Overrides Sub Remove(ByVal index As UInteger, Optional ByVal remove_devices As Boolean = True, Optional ByVal dispose As Boolean = True)
            Dim pOM As CircuitOM = Me.Atoms(index)
            MyBase.Remove(index, remove_devices, dispose)
            Me._check_to_remove_as_switch_board(pOM)
        End Sub
        Public Overrides Sub Cut(ByVal where As CircuitOM, Optional ByVal remove_devices As Boolean = True)
            MyBase.Cut(where, remove_devices)
            Me._check_to_remove_as_switch_board(where)
        End Sub
        ''' <summary>
        ''' IsSwitchBoard and BusBarTrunkingSystem are read late-bound through Object. Only a
        ''' switchboard that is not busbar trunking takes the switchboard path. Receiver blocks are
        ''' updated only for element nodes that are already in a tree view.
        ''' </summary>
        Public Overrides Sub _AddNode(ByVal node As Tree.TreeNode)
            Dim pNode As Object = node
            If CBool(pNode.IsSwitchBoard And (Not pNode.BusBarTrunkingSystem)) Then
                Me._NodeAddedSwitchBoard(node)
            Else
                Me._NodeAddedDistributionBoard(node)
            End If
            If node.TreeView IsNot Nothing AndAlso TypeOf (node) Is element Then
                Dim pEl As element = node
                element.UpdateDownReceiverBlockByNode(pEl, False)
            End If
        End Sub
        ''' <summary>
        ''' The flag blocks re-entry from downstream calls. Positions are captured while still in
        ''' presentation mode, before the mode is cleared.
        ''' </summary>
        Public Overrides Sub _return_to_normal_mode()
            If Me._returning_to_normal_mode Then
                Exit Sub
            End If
            Me._returning_to_normal_mode = True
            If Me._presentation_mode Then
                Dim l As List(Of PositionInformation) = Me._position_information(False)
                Me._presentation_mode = False
                Me._return_to_normal_mode_downstream(l)
            End If
            Me._returning_to_normal_mode = False
        End Sub
        ''' <summary>
        ''' Does nothing when there are no atoms or the mode is already on. The guard flag is reset
        ''' on every exit path so later calls are not blocked.
        ''' </summary>
        Public Overrides Sub _put_into_presentation_mode()
            If Me._putting_into_presentation_mode Then
                Exit Sub
            End If
            Me._putting_into_presentation_mode = True
            If Me.Atoms.Count() = 0 OrElse Me._presentation_mode Then
                Me._putting_into_presentation_mode = False
                Exit Sub
            End If
            Dim l As List(Of PositionInformation) = Me._position_information(False)
            Me._presentation_mode = True
            Me._handle_orientation_for_presentation_mode()
            Me._prepare_presentation_downstream(l)
            Me._putting_into_presentation_mode = False
        End Sub
        ''' <summary>
        ''' Matching spares are collected first and removed afterwards, so that TreeNode.Nodes is
        ''' not changed while it is being enumerated. Each cleared switchboard loses its
        ''' AutoSpareNode, and its element's auto_node_way goes back to 0.
        ''' </summary>
        Public Sub ClearAutoSpareNodes() Implements Primitives.SingleSourceOM.ClearAutoSpareNodes
            Dim to_remove As New List(Of Tree.TreeNode)
            For Each n As Tree.TreeNode In TreeNode.Nodes
                If TypeOf (n) Is ElectricalOMCommon.spare AndAlso CType(n, ElectricalOMCommon.spare)._auto_node Then
                    CType(CType(n, ElectricalOMCommon.spare).Switchboard, SwitchBoardOM).AutoSpareNode = Nothing
                    CType(CType(n, ElectricalOMCommon.spare).Switchboard.TreeNode, element).auto_node_way = 0
                    to_remove.Add(n)
                End If
            Next

            Dim _old As Boolean
            Dim _ptv As TreeViewEx = Nothing
            For Each n As Tree.TreeNode In to_remove
                ' Selection events are suppressed on the first tree view found and restored to
                ' their earlier value once all removals are done.
                If n.TreeView IsNot Nothing AndAlso _ptv Is Nothing Then
                    _ptv = n.TreeView
                    _old = _ptv.SkipTreeSelectEvent
                    _ptv.SkipTreeSelectEvent = True
                End If
                n.Remove()
            Next

            If _ptv IsNot Nothing Then
                _ptv.SkipTreeSelectEvent = _old
            End If

        End Sub

        ''' <summary>
        ''' Clears existing auto spares first, so repeated calls do not stack duplicates.
        ''' </summary>
        Public Sub SetSpareAutonodes() Implements Primitives.SingleSourceOM.SetSpareAutonodes
            Me.ClearAutoSpareNodes()

            Dim ptr As Double = 0
            Dim pRoot As RootContainer = Me._obtain_root_container()
            For Each p As PositionInformation In Me._position_information(True)
                Dim cp As CircuitOM = p._circuit
                ' Without a root container there is no tie lookup, so no circuit is skipped for
                ' ties.
                Dim pTIE As TieConnection = If(pRoot Is Nothing, Nothing, pRoot.TieOfSlot(TryCast(cp, SwitchBoardOM)))
                ' A tied slot with a fed end is skipped unless this circuit is the tie's dead end.
                If pTIE IsNot Nothing AndAlso pTIE.FedEnd IsNot Nothing AndAlso pTIE.DeadEnd IsNot cp Then
                    Continue For
                End If

                ' Only switchboards whose node is not shown in any tree view get a spare
                ' placeholder.
                If TypeOf (cp) Is SwitchBoardOM AndAlso cp IsNot Nothing AndAlso cp.TreeNode IsNot Nothing AndAlso cp.TreeNode.TreeView Is Nothing Then
                    Dim pSpare As ElectricalOMCommon.spare = CType(cp.TreeNode, DistributionBoard)._auto_spare_node_to_show

                    Dim swb As SwitchBoardOM = CType(cp, SwitchBoardOM).ActiveSwitchboard
                    pSpare._watt = 0
                    pSpare.type = CType(cp.TreeNode, element).type

                    pSpare.__color = CType(cp.TreeNode, element).Color
                    pSpare._DC = CType(cp.TreeNode, element).DC
                    ' The colour picks the spare's image pair and phase labelling. A colour
                    ' outside the four listed keeps whatever image indices the spare already had.
                    If pSpare.Color = Drawing.Color.Sienna Then
                        pSpare.ImageIndex = 27
                        pSpare.SelectedImageIndex = 27

                        element.PhaseLabelL1(pSpare, False)

                    ElseIf pSpare.Color = Drawing.Color.Black Then
                        pSpare.ImageIndex = 28
                        pSpare.SelectedImageIndex = 28

                        element.PhaseLabelL2(pSpare, False)

                    ElseIf pSpare.Color = Drawing.Color.Gray Then
                        pSpare.ImageIndex = 29
                        pSpare.SelectedImageIndex = 29

                        element.PhaseLabelL3(pSpare, False)
                    ElseIf pSpare.Color = Drawing.Color.White Then
                        pSpare.ImageIndex = 30
                        pSpare.SelectedImageIndex = 30
                        Dim phase_labels As String = element.PhaseLabelL1(pSpare, False) & "," & element.PhaseLabelL2(pSpare, False) & "," & element.PhaseLabelL3(pSpare, False)
                    End If

                    ' A non-negative image index on the circuit's node overrides the colour
                    ' choice. Otherwise the active switchboard's images are used, if one exists.
                    If cp.TreeNode.ImageIndex < 0 Then
                        If swb IsNot Nothing Then
                            pSpare.ImageIndex = swb.TreeNode.ImageIndex
                            pSpare.SelectedImageIndex = swb.TreeNode.SelectedImageIndex
                        End If
                    Else
                        pSpare.ImageIndex = cp.TreeNode.ImageIndex
                        pSpare.SelectedImageIndex = cp.TreeNode.SelectedImageIndex
                    End If


                    pSpare.OccupiedBySwitchboard = True
                    pSpare.Switchboard = cp
                    CType(cp.TreeNode, DistributionBoard)._ParentForSchedules = Me.TreeNode
                    ' A key is registered on the supply only once, so an existing entry keeps its
                    ' first node.
                    If CType(cp.TreeNode, DistributionBoard).Rvt_Key IsNot Nothing Then
                        With CType(Me.TreeNode, supply)
                            If Not .RVT_Keys.ContainsKey(CType(cp.TreeNode, DistributionBoard).Rvt_Key) Then
                                .RVT_Keys.Add(CType(cp.TreeNode, DistributionBoard).Rvt_Key, cp.TreeNode)
                            End If
                        End With
                    End If
                    pSpare.ForeColor = Drawing.Color.Gray
                    pSpare._auto_node = True

                    pSpare._PlanPrefix = CType(cp.TreeNode, element)._PlanPrefix
                    pSpare._Description = CType(cp.TreeNode, element)._Description
                    pSpare.Text = CType(cp.TreeNode, element).Description
                    ' A value of 1 marks the element as represented by an auto spare;
                    ' ClearAutoSpareNodes resets it to 0.
                    CType(cp.TreeNode, element).auto_node_way = 1
                    CType(cp, SwitchBoardOM).AutoSpareNode = pSpare
                    ' `ptr` never changes, so each spare is inserted at index 0. Later circuits
                    ' therefore end up above earlier ones.
                    Me.TreeNode.Nodes.Insert(ptr, pSpare)

                End If
            Next

        End Sub
    End Class
End Namespace
