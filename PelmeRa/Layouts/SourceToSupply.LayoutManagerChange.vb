' Manages which layout (its layout manager) positions this switchboard, and how the board is
' registered with and shown under its supply groups. _lay_out_by_feeding_supply checks whether the
' active supply slot should take over layout. If so, _change_layout_manager clears paddings,
' detaches from the old manager, attaches to the new one and repairs pages. The fields
' _layout_manager, _layout_manager_index and _layout_manager_supply_index are set together in
' _make_layout_manager_internal and reset together (Nothing, -1, -1) in
' _remove_as_layout_manager_internal. _activate_supply adds the board to a supply layout and
' inserts its tree node; the DEBUG-only trace helpers only build text.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.MiviTro._Friend
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.SwitchboardCore
Imports PelmeRa.VDFTypes

Namespace Layouts
Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
 Inherits BaseExtensionBoard(Of SourceType, ContainerType)
 Implements SwitchBoardOM

#Region "RedefinedPrivateInstanceMethods"
 ''' <summary>
 ''' Finds this board's position in the manager's list through the board in the manager's supply
 ''' slot. On side Two the position is made relative to that side by subtracting the parent's
 ''' HalfLength, e.g. position 7 with HalfLength 5 becomes 2. The Atoms access goes through CObj, so
 ''' it is resolved late at run time.
 ''' </summary>
 Protected Overrides Sub _remove_extension_cable_parent()
  Dim manager As LayoutOM = _layout_manager._val
  Dim position As Integer = manager._index_of(_switchboards.Item(CUInt(_layout_manager_supply_index._val)))
  Dim side As FeederSide = manager._side(CUInt(position))
  If side = FeederSide.Two Then
   position = CInt(position - CObj(_parent).Atoms.HalfLength)
  End If
  manager.Internal._remove_extension_cable(position, side)
 End Sub

 ''' <summary>
 ''' _supply must be a LayoutOM, or CType throws InvalidCastException. All three manager fields are
 ''' assigned before _AddSwitchboard runs. Paddings are adjusted and coordinates reset only after
 ''' the board has been added.
 ''' </summary>
 Protected Sub _make_layout_manager_internal(_supply As GroupOM, _from_index As UInteger, _supply_index As UInteger)
  _check_undo()
  Dim layout As LayoutOM = CType(_supply, LayoutOM)
  _layout_manager._val = CType(_supply, LayoutOM)
  _layout_manager_index._val = CInt(_from_index)
  _layout_manager_supply_index._val = CInt(_supply_index)
  _supply._AddSwitchboard(Me, _from_index, True)
  layout._padding_adjustment_handler()
  _reset_coords()
 End Sub

 ''' <summary>
 ''' Because of the Conditional attribute, calls to this method are dropped from builds without the
 ''' DEBUG symbol.
 ''' </summary>
 <Conditional("DEBUG")> _
 Private Sub _trace_layout_manager_given(_supply As GroupOM)
  Try
  Catch ex As Exception
  End Try
 End Sub

 ''' <summary>
 ''' Calls are dropped from builds without DEBUG, like the other trace helpers.
 ''' </summary>
 <Conditional("DEBUG")> _
 Private Sub _trace_layout_manager_event(what As String, _supply As Object)
 End Sub

 ''' <summary>
 ''' The order matters. Paddings must be cleared first, while _layout_manager_supply_index still
 ''' names the old slot. _remove_as_layout_manager resets that index to -1 and does nothing when
 ''' there is no current manager. Only then is the new manager attached and the pages repaired.
 ''' </summary>
 Protected Sub _change_layout_manager(_supply As GroupOM, _from_index As UInteger, _supply_index As UInteger) Implements SwitchBoardOM._change_layout_manager
  _check_undo()
  _clear_conductor_paddings(CType(_switchboards.Item(CUInt(_layout_manager_supply_index._val)), SourceToSupply(Of SourceType, ContainerType)))
  _remove_as_layout_manager(_layout_manager._val, True)
  _make_layout_manager(_supply, _from_index, _supply_index)
  _repair_pages(Nothing)
 End Sub

 ''' <summary>
 ''' Returns True only when it has actually moved the layout manager to the active supply's group.
 ''' Every failed precondition yields False with no change: a coupled board, no manager, a negative
 ''' or equal pair of slots, an active slot out of range or empty, a tied active board, the wrong
 ''' switch states, a non-group supply, or an ineligible downstream group.
 ''' </summary>
 Public Function _lay_out_by_feeding_supply() As Boolean Implements Primitives.SwitchBoardOM._lay_out_by_feeding_supply
  Dim result As Boolean
  If IsCoupled OrElse _layout_manager Is Nothing OrElse _layout_manager._val Is Nothing Then
   result = False
  Else
   Dim managerSlot As Integer = _layout_manager_supply_index._val
   Dim activeSlot As Integer = _active_supply_index._val
   If managerSlot < 0 OrElse activeSlot < 0 OrElse managerSlot = activeSlot Then
    result = False
   ElseIf activeSlot >= _supplies.Length OrElse _supplies.Item(CUInt(activeSlot)) Is Nothing Then
    result = False
   Else
    Dim root As RootContainer = _obtain_root_container()
    ' A board in the active slot that the root container reports as tied keeps its current layout.
    If root IsNot Nothing AndAlso root.TieOfSlot(TryCast(_switchboards.Item(CUInt(activeSlot)), SwitchBoardOM)) IsNot Nothing Then
     result = False
    Else
     Dim supplyGroup As GroupOM
     Dim downstream As CircuitOM
     Dim downstreamBoard As SwitchBoardOM
     ' The manager's slot must have an opened switch and the active slot must not. For example,
     ' manager slot 0 open and active slot 1 closed passes, but both open fails.
     If Not Internal._find_switch_opened(managerSlot) OrElse Internal._find_switch_opened(activeSlot) Then
      result = False
     Else
      supplyGroup = TryCast(_supplies.Item(CUInt(activeSlot)), GroupOM)
      If supplyGroup Is Nothing Then
       result = False
      Else
       downstream = _supplies.Item(CUInt(activeSlot))
       downstreamBoard = TryCast(downstream, SwitchBoardOM)
       ' When the downstream supply is itself a switchboard, its active switchboard is the one
       ' checked for eligibility.
       If downstreamBoard IsNot Nothing AndAlso downstreamBoard.ActiveSwitchboard IsNot Nothing Then
        downstream = downstreamBoard.ActiveSwitchboard
       End If
       ' A SingleSourceOM downstream skips the eligibility test entirely.
       If Not TypeOf downstream Is SingleSourceOM AndAlso _downstream_group_not_eligible_for_layout_management(downstream) Then
        result = False
       Else
        ' The new from-index is the real index stored in _supplies_indices for the active slot;
        ' the slot number itself becomes the supply index.
        _change_layout_manager(supplyGroup, CUInt(_supplies_indices(activeSlot)), CUInt(activeSlot))
        result = True
       End If
      End If
     End If
    End If
   End If
  End If
  Return result
 End Function

 ''' <summary>
 ''' Builds one line describing the board, its manager and every non-empty supply slot. Any
 ''' exception raised while building it is caught and discarded.
 ''' </summary>
 <Conditional("DEBUG")> _
 Private Sub _trace_feeding_supply_check()
  Try
   Dim text As String
   Dim describe As CandidateEvaluator(Of Object, String)
   text = "Lay out by feeding supply: " & If(CType(TreeNode, System.Windows.Forms.TreeNode)?.Text, "?") & " [" & CStr(GetHashCode()) & If(_active_switchboard, " active", " not active") & "] coupled " & CStr(IsCoupled) & ", laid out by " & _trace_circuit_name(_layout_manager?._val) & " (slot " & If(_layout_manager_supply_index Is Nothing, "?", _layout_manager_supply_index._val.ToString()) & "), active supply " & _trace_circuit_name(_active_supply?._val) & " (slot " & If(_active_supply_index Is Nothing, "?", _active_supply_index._val.ToString()) & "), active switchboard [" & If(ActiveSwitchboard IsNot Nothing, ActiveSwitchboard.GetHashCode().ToString(), "none") & "]:"
   describe = AddressOf New RootContainer.DelegateCache().DescribeCircuit
   text = text & " this board at " & Origin(False).x.ToString("0.#") & "," & Origin(False).y.ToString("0.#") & ", laid out by " & describe(_layout_manager?._val) & ";"
   For slot As Integer = 0 To CInt(_supplies.Length - 1)
    If _supplies.Item(CUInt(slot)) IsNot Nothing Then
     Dim board As SourceToSupply(Of SourceType, ContainerType) = TryCast(_switchboards.Item(CUInt(slot)), SourceToSupply(Of SourceType, ContainerType))
     ' A slot's switch reads "open" if an opened switch is found, "closed" if only some switch is
     ' found, otherwise "none".
     text = text & " slot " & CStr(slot) & " " & _trace_circuit_name(_supplies.Item(CUInt(slot))) & " " & describe(_supplies.Item(CUInt(slot))) & " switch " & If(Internal._find_switch_opened(slot), "open", If(Internal._find_switch_any(slot), "closed", "none")) & " board [" & If(board Is Nothing, "none", CStr(board.GetHashCode()) & If(board._active_switchboard, " active", "") & ", its layout manager " & describe(board._layout_manager?._val) & " slot " & If(board._layout_manager_supply_index Is Nothing, "?", board._layout_manager_supply_index._val.ToString())) & "];"
    End If
   Next
  Catch ex As Exception
  End Try
 End Sub

 ''' <summary>
 ''' Removes the board at the stored _layout_manager_index, then resets the fields. The -1 values
 ''' are what the negative-slot tests in _lay_out_by_feeding_supply treat as "no manager".
 ''' </summary>
 Protected Sub _remove_as_layout_manager_internal(_supply As GroupOM, Optional _treat_orderings As Boolean = True)
  _check_undo()
  _supply._RemoveSwitchboard(CUInt(_layout_manager_index._val), _treat_orderings)
  _layout_manager._val = Nothing
  _layout_manager_index._val = -1
  _layout_manager_supply_index._val = -1
 End Sub

 ''' <summary>
 ''' Does nothing for a Nothing supply. Otherwise the supply must be a LayoutOM; after detaching,
 ''' its paddings are readjusted and it is updated.
 ''' </summary>
 Protected Sub _remove_as_layout_manager(_supply As GroupOM, Optional _treat_orderings As Boolean = True)
  _check_undo()
  If _supply IsNot Nothing Then
   Dim layout As LayoutOM = CType(_supply, LayoutOM)
   _remove_as_layout_manager_internal(_supply, _treat_orderings)
   layout._padding_adjustment_handler()
   layout.Update()
  End If
 End Sub

 ''' <summary>
 ''' After the base reset, the active next and previous boards (when linked and present) each get
 ''' their conductor padding replaced and their supply information reset for the old supply, with -1
 ''' for both indices.
 ''' </summary>
 Public Overrides Sub _reset_downstream_group(_old_supply As LayoutOM) Implements SwitchBoardOM._reset_downstream_group
  MyBase._reset_downstream_group(_old_supply)
  If _next_switchboard._val IsNot Nothing Then
   Dim nextBoard As SwitchBoardOM = _get_active_next()
   If nextBoard IsNot Nothing Then
    CType(nextBoard, LayoutOM)._replace_conductor_padding(CType(_old_supply, CircuitOM), Me, -1, -1)
    nextBoard._reset_supply_information(CType(_old_supply, CircuitOM), Me, -1, -1)
   End If
  End If
  If _previous_switchboard._val IsNot Nothing Then
   Dim previousBoard As SwitchBoardOM = _get_active_previous()
   If previousBoard IsNot Nothing Then
    CType(previousBoard, LayoutOM)._replace_conductor_padding(CType(_old_supply, CircuitOM), Me, -1, -1)
    previousBoard._reset_supply_information(CType(_old_supply, CircuitOM), Me, -1, -1)
   End If
  End If
 End Sub

 ''' <summary>
 ''' The padding key comes from the layout manager and this board's from-index; it is Nothing when
 ''' there is no manager.
 ''' </summary>
 Protected Overrides Function _retrieve_key_from_parent() As PaddingKey
  Dim key As PaddingKey
  If LayoutManager IsNot Nothing Then
   key = _retrieve_key(CType(LayoutManager, CircuitOM), CUInt(LayoutManagerFromIndex))
  Else
   key = Nothing
  End If
  Return key
 End Function

 Public ReadOnly Property _removing_coupled_switchboard As SwitchBoardOM Implements Primitives.SwitchBoardOM._removing_coupled_switchboard
  Get
   Return __removing_coupled_switchboard
  End Get
 End Property

 ''' <summary>
 ''' Applies only to group supplies; single sources, switchboards and trunking are skipped. The
 ''' slot's real index is translated to a tree node index within the supply group before the view is
 ''' asked to mark it occupied.
 ''' </summary>
 Protected Sub _make_supply_nodes_occupied(u As UInteger)
  Dim supply As CircuitOM = _supplies.Item(u)
  If Not TypeOf supply Is SingleSourceOM AndAlso Not TypeOf supply Is SwitchBoardOM AndAlso Not TypeOf supply Is TrunkingOM Then
   Dim view As ElectricalOMCommon.Tree.TreeView = _obtain_tree_view()
   Dim boardNode As ElectricalOMCommon.Tree.TreeNode = _switchboards.Item(u).TreeNode
   Dim realIndex As Object = _supplies_indices(CInt(u))
   Dim nodeIndex As UInteger = CType(supply, GroupOM)._find_node_index_from_real_index(CUInt(realIndex), Nothing)
   view.RaiseNeedsMakeOccupied(CInt(nodeIndex), Phase, supply.TreeNode, boardNode)
  End If
 End Sub

 ''' <summary>
 ''' Same translation as the occupied variant, but empty slots are also skipped.
 ''' </summary>
 Protected Sub _make_supply_nodes_unoccupied(u As UInteger)
  Dim supply As CircuitOM = _supplies.Item(u)
  If supply IsNot Nothing AndAlso Not TypeOf supply Is SingleSourceOM AndAlso Not TypeOf supply Is SwitchBoardOM AndAlso Not TypeOf supply Is TrunkingOM Then
   Dim view As ElectricalOMCommon.Tree.TreeView = _obtain_tree_view()
   Dim boardNode As ElectricalOMCommon.Tree.TreeNode = _switchboards.Item(u).TreeNode
   Dim realIndex As Object = _supplies_indices(CInt(u))
   Dim nodeIndex As UInteger = CType(supply, GroupOM)._find_node_index_from_real_index(CUInt(realIndex), Nothing)
   view.RaiseNeedsMakeUnoccupied(CInt(nodeIndex), Phase, supply.TreeNode, boardNode)
  End If
 End Sub

 ''' <summary>
 ''' Every slot except the active one is marked unoccupied; empty slots are left alone by the
 ''' helper.
 ''' </summary>
 Protected Sub _make_all_supply_nodes_unoccupied()
  For slot As Integer = 0 To CInt(_supplies.Length - 1)
   If slot <> _active_supply_index._val Then
    _make_supply_nodes_unoccupied(CUInt(slot))
   End If
  Next
 End Sub

 ''' <summary>
 ''' Adds this board to _supply, at _from_index when given, otherwise at a newly created position
 ''' that is passed back through the ByRef _from_index. It then inserts the board's tree node under
 ''' the supply's node if it is not already there. Install devices are disabled around the add and
 ''' restored from the returned state. While _supply is not copying, the root's
 ''' _changing_active_supply flag stays set until the end.
 ''' </summary>
 Protected Sub _activate_supply(_supply As LayoutOM, Optional ByRef _from_index As Object = Nothing, Optional _supply_index As Object = Nothing, Optional root_container As RootContainer = Nothing)
  _check_undo()
  If root_container Is Nothing Then
   root_container = _obtain_root_container()
  End If
  Dim copying As Boolean = _supply.Copying
  Dim supplyCircuit As CircuitOM = CType(_supply, CircuitOM)
  If Not copying AndAlso root_container IsNot Nothing Then
   root_container._changing_active_supply = True
  End If
  ' NoLayoutDependents is only set here, never cleared.
  If _changing_supply Then
   NoLayoutDependents = True
  End If
  Dim parentNode As ElectricalOMCommon.Tree.TreeNode
  Dim feeder As CircuitOM = _supply.Supply
  Dim installState As Guid
  ' Makes sure the feeder is in the root list and has a root tree node. Unless multiple tree
  ' sources are allowed, existing roots are cleared first.
  If Not copying AndAlso feeder IsNot Nothing Then
   parentNode = feeder.TreeNode
   If root_container.List.IndexOf(feeder) = -1 Then
    root_container._AddSingleSourceNoLayout(feeder)
   End If
   If root_container.TreeView.Nodes.IndexOf(parentNode) = -1 Then
    If Not root_container.AllowMultiTreeSources Then
     root_container.TreeView.Nodes.Clear()
    End If
    root_container.TreeView.Nodes.AddWithCircuit(parentNode)
   End If
   root_container.TreeView._RaiseMakeActiveSupply(parentNode)
  End If
  installState = _supply.DisableInstallDevices()
  Dim position As Integer
  If _from_index IsNot Nothing Then
   _supply._AddNoLayout(Me, CUInt(_from_index))
  Else
   _supply._create_position_for_switchboard(position, Me)
   _supply._AddNoLayout(Me, CUInt(position))
   _from_index = position
  End If
  _supply.EnableInstallDevices(installState)
  If supplyCircuit.TreeNode.Nodes.IndexOf(TreeNode) = -1 Then
   parentNode = supplyCircuit.TreeNode
   Dim nodeIndex As UInteger
   If _from_index IsNot Nothing Then
    nodeIndex = CType(_supply, GroupOM)._find_node_index_from_real_index(CUInt(_from_index), Me)
   Else
    nodeIndex = CType(_supply, GroupOM)._find_node_index_from_real_index(CUInt(_supply.List.IndexOf(Me)), Me)
   End If
   Dim skipSelect As Boolean
   ' When the parent node is a coupled switchboard whose next or previous board is this one, the
   ' node goes at the end of the parent's children.
   If TypeOf Me Is SwitchBoardOM AndAlso CType(Me, GroupOM).IsCoupled AndAlso parentNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DistributionBoard AndAlso CType(parentNode, DistributionBoard).isSwitchboard AndAlso TypeOf parentNode.Tag Is SwitchBoardOM AndAlso CType(parentNode.Tag, SwitchBoardOM).IsCoupled Then
    Dim coupledBoard As SwitchBoardOM = CType(parentNode.Tag, SwitchBoardOM)
    If coupledBoard._get_next_switchboard() Is Me OrElse coupledBoard._get_previous_switchboard() Is Me Then
     nodeIndex = CUInt(parentNode.Nodes.Count)
    End If
   End If
   ' A tied board is inserted before the first child fed through a coupler, or at the end if there
   ' is none. For children [a, b(coupler-fed), c] the index is 1.
   If root_container IsNot Nothing AndAlso root_container.TieOfSlot(Me) IsNot Nothing Then
    nodeIndex = CUInt(parentNode.Nodes.Count)
    For childIndex As Integer = 0 To parentNode.Nodes.Count - 1
     Dim child As element = TryCast(parentNode.Nodes(childIndex), element)
     If child IsNot Nothing AndAlso child.isFedThroughCoupler Then
      nodeIndex = CUInt(childIndex)
      Exit For
     End If
    Next
   End If
   ' Select events are suppressed while the parent collapses, the insert happens and the parent
   ' expands; the previous setting is restored afterwards.
   skipSelect = root_container.TreeView.SkipTreeSelectEvent
   root_container.TreeView.SkipTreeSelectEvent = True
   CType(parentNode, System.Windows.Forms.TreeNode).Collapse(False)
   root_container.TreeView.RaiseNeedsInsertion(CInt(nodeIndex), Phase, parentNode, TreeNode)
   CType(parentNode, System.Windows.Forms.TreeNode).Expand()
   CType(TreeNode, System.Windows.Forms.TreeNode).EnsureVisible()
   root_container.TreeView.SkipTreeSelectEvent = skipSelect
  End If
  If Not copying AndAlso _supply.Supply IsNot Nothing Then
   root_container._active_supply = CType(_supply.Supply.TreeNode, ElectricalOMCommon.supply)
  End If
  If root_container IsNot Nothing Then
   root_container._changing_active_supply = False
  End If
 End Sub

 Protected Overrides Sub _recreate_tree_node_collection()
 End Sub

 Public Overrides Function Reterminal(Optional _source As LayoutOM = Nothing, Optional ByRef index As UInteger = 0UI) As Global.MiviTro.Geometry.gPoint Implements Primitives.CircuitOM.Reterminal
  Return Terminal(_source, index)
 End Function

 ''' <summary>
 ''' With a source, index is set through ByRef to _index_from_switchboard(), or 0 when that is
 ''' negative, and the point is the active switchboard's way on side Two. Without a source, index is
 ''' left unchanged and a default gPoint is returned.
 ''' </summary>
 Public Overrides Function Terminal(Optional _source As LayoutOM = Nothing, Optional ByRef index As UInteger = 0UI) As Global.MiviTro.Geometry.gPoint
  Dim point As Global.MiviTro.Geometry.gPoint
  If _source IsNot Nothing Then
   index = CUInt(If(_index_from_switchboard() >= 0, _index_from_switchboard(), 0))
   point = CType(ActiveSwitchboard.Internal.Way(index, FeederSide.Two), Global.MiviTro.Geometry.gPoint)
  Else
   point = New Global.MiviTro.Geometry.gPoint()
  End If
  Return point
 End Function

 ''' <summary>
 ''' Compares by reference, so every slot holding this exact supply instance has its conductor
 ''' deleted, which may be more than one.
 ''' </summary>
 Public Sub RemoveConductorsForSupply(_supply As CircuitOM) Implements Primitives.SwitchBoardOM.RemoveConductorsForSupply
  For slot As Integer = 0 To CInt(_supplies.Length - 1)
   _check_undo()
   If _supplies.Item(CUInt(slot)) Is _supply Then
    Source.DeleteConductor(slot)
   End If
  Next
 End Sub

 ''' <summary>
 ''' Returns -1 when this board is not in _switchboards, its position is beyond _supplies_indices,
 ''' or the stored index is Nothing.
 ''' </summary>
 Public Function FromIndex() As Integer Implements Primitives.SwitchBoardOM.FromIndex
  Dim result As Integer
  Dim position As Integer = _switchboards.IndexOf(Me)
  If position >= 0 AndAlso position < _supplies_indices.Length AndAlso _supplies_indices(position) IsNot Nothing Then
   result = CInt(_supplies_indices(position))
  Else
   result = -1
  End If
  Return result
 End Function

 Public ReadOnly Property SuppliesIndexes(_u As UInteger) As Integer Implements SwitchBoardOM.SuppliesIndexes
  Get
   Return CInt(_supplies_indices(CInt(_u)))
  End Get
 End Property
#End Region

#Region "RedefinedPrivateSharedMethods"
 ''' <summary>
 ''' Gives "nothing" for a non-circuit, and "?" when the node text is missing or reading it throws.
 ''' </summary>
 Private Shared Function _trace_circuit_name(_object As Object) As String
  Dim name As String
  Dim circuit As CircuitOM = TryCast(_object, CircuitOM)
  If circuit Is Nothing Then
   name = "nothing"
  Else
   Try
    name = If(CType(circuit.TreeNode, System.Windows.Forms.TreeNode)?.Text, "?")
   Catch ex As Exception
    name = "?"
   End Try
  End If
  Return name
 End Function
#End Region
End Class
End Namespace
