' Extends the WinForms tree node with its own child collection, an undo history, a status code and
' transient network-calculation fields. Callers change children through the Nodes collection, and
' the handlers below turn each of its events into a real change of the base collection, an insert
' or remove undo action in this node's UndoHistory, and, except for Spare nodes, a NodeAdded,
' NodeInserted or NodeRemoved event. Undo items are recorded only when a tree view is reached
' through this node's or its parent's Tag and that view agrees to begin undo, and never while the
' shared _deserializing flag is set. Custom serialization writes the base node data, name, text,
' image indices and status, and the deserialization constructor reads the same keys back and
' rebinds the child collection.
Imports System
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing
Imports System.Linq

Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Undo

Namespace Tree
<Serializable> _
Public Class TreeNode
    Inherits System.Windows.Forms.TreeNode
    Implements ISerializable
    Implements IUndoRedo
    Implements IUndoHistoryOwner
    ''' <summary>
    ''' The first block numbers Supply 0, FC 1, DB 2, Spare 3, then TRAFO 4 with LP, TB and SU
    ''' counting on to 7; None is -1.
    ''' </summary>
    Public Enum EnumTreeNodeType
        'same order as in design_tree view images
        [Supply] = 0
        [FC]
        [DB]
        [Spare]
        None = -1
        TRAFO = 4
        LP
        TB
        SU
        ''' <summary>
        ''' Every name set equal to an earlier member shares its number, so comparisons such as
        ''' TreeNodeType = FC are also true for any alias of FC, and converting such a value back to
        ''' text may yield any one of the names that share it.
        ''' </summary>
        DBS = DB
        ' Other names the callers use for the same node kinds (same numbers).
        [element] = FC
        [FinalCircuit] = FC
        [Group] = DB
        [station] = DB
        [Element_Final] = FC
        [device] = FC
        [final_circuit] = FC
        [entity] = FC
        [ChildLoad] = FC
        [eLoad] = FC
        [PowerCircuit] = FC
        [_GROUP_LOAD] = FC
        [DatabaseCircuit] = FC
        [ElementNode] = FC
        [branch] = FC
        [conductor] = FC
        [MultipleEditCircuit] = FC
        [CircuitElement] = FC
        [Motor] = FC
        [TypeFC] = FC
        [Device_In_SC] = FC
        [End_Load] = FC
        [final] = FC
        [FinalCircuits] = FC
        [NodeTypeCircuit] = FC
        [SimpleEditCircuit] = FC
        [type] = FC
        [breaker] = FC
        [element_data] = FC
        [End_device] = FC
        [Feeder] = FC
        [FinalConnection] = FC
        [GroupCircuit] = FC
        [MCB] = FC
        [NonDBisload] = FC
        [OCPD] = FC
        [siemensapproval] = FC
        [SocketOutlet] = FC
        [vElement] = FC
        [Way] = FC
        [checkable] = FC
        [CircuitType] = FC
        [DBType] = FC
        [DeviceA] = FC
        [DeviceB] = FC
        [element_initial_warning] = FC
        [fc_node] = FC
        [FinalLoad] = FC
        [Layout] = FC
        [StandardFinalCircuit] = FC
        [SupportedElement] = FC
        [TypeElement] = FC
        [circuit] = DB
        [SwitchBoard] = DB
        [distribution_board] = DB
        [DistributionBoard] = DB
        [eDb] = DB
        [cable] = DB
        [DB_PHASE] = DB
        [name] = DB
        [load] = DB
        [vSwitchboard] = DB
        [Board] = DB
        [_GROUP_DB] = DB
        [DeviceIncomer] = DB
        [NodeTypeDistributionBoard] = DB
        [SubElectricalTable] = DB
        [db_node] = DB
        [analyzer] = DB
        [DB_] = DB
        [DBLine] = FC
        [DBTreeNode] = DB
        [section_of_switchboard] = DB
        [TypeDB] = DB
        [db_circuit] = FC
        [CircuitLine] = DB
        [Circuits] = DB
        [cpd] = DB
        [eSwitchboard] = DB
        [incomerIn] = DB
        [MOTOR_STARTER] = DB
        [PANEL] = DB
        [SUB_DISTRIBUTION_BOARD] = DB
        [switchDevice] = DB
        [db_bus] = DB
        [db_element] = FC
        [db_group] = DB
        [db_type] = DB
        [DBcircuit] = DB
        [DBdist] = DB
        [dboard] = DB
        [DBR_Level1] = DB
        [DBR_Level2] = DB
        [Downstream_board] = DB
        [EnumDB] = DB
        [Panel_Section] = DB
        [PV_Panel] = DB
        [SwitchboardControl] = DB
        [SwitchboardLayer] = DB
        [TieInGroupPanel] = DB
        [typeSwitchboardChildFootprint] = FC
        [_GROUP_SUPPLY] = Supply
        [Source] = Supply
        [MainNode] = Supply
        [power_supply] = Supply
        [treeSource] = Supply
        [AirSupply] = Supply
        [NodeTypeMainSupply] = Supply
        [Supplies] = Supply
        [Supply_Node] = Supply
        [SupplyType] = Supply
        [Tx] = Supply
        [_GROUP_SPARE] = Spare
        [spare_node] = Spare
        [vSpare] = Spare
        [ElConnector] = Spare
        [SpareCircuit] = Spare
        [NodeTypeSpare] = Spare
        [SPARE_LINE] = Spare
        [EmptyNode] = Spare
        [SparePHBlocks] = Spare
        [typeSpare] = Spare
        [electricaldatabase] = DB
        [SubCategory] = DB
        [placeholder] = DB
        [consumer] = FC
        [root] = Supply
        ' Named by callers with nothing that ties them to a kind above; no node reports them.
        [inactive] = 8
        [StoredLayouts]
        [busbar]
        [Main_Form]
        [fav]
        [folder]
        [box]
        [placements]
        [ConnectionPoint]
        [PArameters]
        [_Null]
        [info]
        [INTERFACE_NODE]
        [LabelType]
        [main]
        [Page]
        [NotDefined]
        [SubMain]
        [smalltext]
        [busbar_trunking_section]
        [LvLine]
        [House]
        [TabPage]
        [Drawing]
        [Floor]
        [netTerminalsObject]
        [netTerminalsFolder]
        [TableArrangment]
        [Conditional_Node]
        [Visual]
        [GeneralNoType]
        [Run]
        [IsolatingKnife]
        [Base]
        [Schematic]
        [Category]
        [Distribution]
        [Undefined]
        [Report]
        [normal]
        [Document]
        [TreeNode]
        [Transformatoare_Invertoare]
        [session]
        [Pl]
        [ReferenceNode]
        [Earth_Fault_Loop_Loads]
        [HiddenFromRaceways]
        [NeutralCPC]
        [Circuit_bus]
    End Enum

    ''' <summary>
    ''' None of these fields is written by GetObjectData, so a deserialized node starts with zero
    ''' impedances, no mesh flag, zero ids and no warnings.
    ''' </summary>
    <NonSerialized()>
    Public z_parallel As MathNet.Numerics.Complex32
    <NonSerialized()>
    Public z_parallel_min As MathNet.Numerics.Complex32

    <NonSerialized()>
    Public z_parallel_e As MathNet.Numerics.Complex32
    <NonSerialized()>
    Public Mesh As Boolean


    <NonSerialized()>
    Public BusId As Int32

    <NonSerialized()>
    Public ParentBusId As Int32


    <NonSerialized()>
    Public BranchId As Int32

    <NonSerialized()>
    Public IsVirtual As Boolean

    <NonSerialized()>
    Public XTag As Object

    <NonSerialized()>
    Public HasCriticalWarning As Boolean

    <NonSerialized()>
    Public HasImportantWarning As Boolean

    <NonSerialized()>
    Public HasSimpleWarning As Boolean

    ''' <summary>
    ''' The initializer runs in every constructor, the deserializing one included, so this is black
    ''' again after loading.
    ''' </summary>
    <NonSerialized()>
    Public tmp_color_fore As Color = Color.Black
    ''' <summary>
    ''' Nothing in this class assigns this field, so unless TreeNodeType is overridden it reads as
    ''' Supply, the enum's 0.
    ''' </summary>
    Private _TreeNodeType As EnumTreeNodeType
    ''' <summary>
    ''' Shared by all nodes: while True, _no_events reports True and _add_undo_item records nothing,
    ''' so loading a tree fills no undo history.
    ''' </summary>
    Public Shared _deserializing As Boolean

    ''' <summary>
    ''' Empties both stacks of this node's history; _clear_undo_history below uses ClearAll instead.
    ''' </summary>
    Public Sub ClearUndo()
        _undo_history.ClearRedo()
        _undo_history.ClearUndo()
    End Sub

    Public Sub _clear_undo_history() Implements IUndoHistoryOwner._clear_undo_history
        _undo_history.ClearAll()
    End Sub

    ''' <summary>
    ''' Nothing while the node is outside a view; the view must be a Tree.TreeView or the DirectCast
    ''' throws.
    ''' </summary>
    Public ReadOnly Property _net As ElectricalNetwork
        Get
            If TreeView Is Nothing Then Return Nothing
            Return DirectCast(TreeView, Tree.TreeView)._net
        End Get
    End Property

    ''' <summary>
    ''' Zeroes the three parallel impedances and drops the mesh flag so the next mesh analysis
    ''' starts from a clean node.
    ''' </summary>
    Public Sub ClearMeshData()
        z_parallel = New MathNet.Numerics.Complex32(0F, 0F)
        z_parallel_min = New MathNet.Numerics.Complex32(0F, 0F)
        z_parallel_e = New MathNet.Numerics.Complex32(0F, 0F)
        Mesh = False
    End Sub
    'used during mesh entry point check
    Public Function MeshOrRadialEntryPointCheck() As Boolean
        ' Looks only one level up: a node counts when it or its direct parent is flagged, and a
        ' root counts only through its own flag.
        Return If(Me.Mesh, True, (If(Me.Parent Is Nothing, False, Me.Parent.Mesh)))
    End Function
    ''' <summary>
    ''' Walks down a chain of only children and returns the spare at its end only when that spare is
    ''' marked as an auto node.
    ''' </summary>
    Public Function getMainAutoSpareNode() As spare
        ' Any level with zero or several children ends the walk with Nothing; for example DB with
        ' one child FC whose one child is an auto spare returns that spare, but a second child on
        ' FC gives Nothing.
        If Nodes.Count = 1 Then
            Dim nd = Nodes(0)
            If nd.TreeNodeType = EnumTreeNodeType.Spare Then
                Dim sp = DirectCast(nd, spare)
                Return If(sp._auto_node, sp, Nothing)
            Else
                Return nd.getMainAutoSpareNode()
            End If
        Else
            Return Nothing
        End If
    End Function

    Public ReadOnly Property ___main
        Get
            If TreeView Is Nothing Then Return Nothing
            Return DirectCast(TreeView, TreeViewEx)._main
        End Get
    End Property
    ''' <summary>
    ''' Overridable so derived node kinds can report their own type; the event handlers below test
    ''' it to keep Spare nodes silent.
    ''' </summary>
    Public Overridable ReadOnly Property TreeNodeType As EnumTreeNodeType
        Get
            Return _TreeNodeType
        End Get
    End Property

    ''' <summary>
    ''' The handlers marked Handles _nodes.* mirror every change of this collection into
    ''' MyBase.Nodes, so callers must go through Nodes for undo and events to happen.
    ''' </summary>
    Protected WithEvents _nodes As New ExtendedTreeNodeCollection

    ''' <summary>
    ''' Both always report False, so no node offers a replacement for its undo or redo.
    ''' </summary>
    Public Shared Function _has_replacement_undo() As Boolean
        Return False
    End Function

    Public Shared Function _has_replacement_redo() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Base version copies only the status pair from _cp; overrides can copy more.
    ''' </summary>
    Public Overridable Sub _mirror(ByVal _cp As TreeNode)
        _status_mirror(_cp)
    End Sub

    ''' <summary>
    ''' The keys written here must match those read by the deserialization constructor and by
    ''' _status_load.
    ''' </summary>
    Public Overridable Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
        MyBase.Serialize(info, context)
        info.AddValue("name", Name)
        info.AddValue("text", Text)
        info.AddValue("image_index", ImageIndex)
        info.AddValue("selected_image_index", SelectedImageIndex)
        _status_save(info)
    End Sub

    ''' <summary>
    ''' Field initializers run after MyBase.New, so _nodes and _undo_history exist before the
    ''' collection is bound at the end.
    ''' </summary>
    Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)
        Me.Name = CStr(info.GetValue("name", GetType(String)))
        Me.Text = CStr(info.GetValue("text", GetType(String)))
        Me.ImageIndex = CInt(info.GetValue("image_index", GetType(Integer)))
        Me.SelectedImageIndex = CInt(info.GetValue("selected_image_index", GetType(Integer)))
        _status_load(info)
        ' Mono's base constructor reads back none of the children its Serialize wrote; its Deserialize does.
        If MyBase.Nodes.Count = 0 Then MyBase.Deserialize(info, context)
        ' Must come after the children are loaded so the extended collection wraps the filled base
        ' collection.
        _nodes.Nodes = MyBase.Nodes
    End Sub
    Public Function Undo() As Boolean Implements IUndoRedo.Undo
        Return _undo_history.Undo
    End Function
    Public Function Redo() As Boolean Implements IUndoRedo.Redo
        Return _undo_history.Redo
    End Function

    ''' <summary>
    ''' Hides the base Nodes for callers typed as this class; code that needs the raw WinForms
    ''' collection uses MyBase.Nodes.
    ''' </summary>
    Public ReadOnly Property Nodes() As ExtendedTreeNodeCollection
        Get
            Return _nodes
        End Get
    End Property
    ''' <summary>
    ''' Every constructor must run this, or _nodes is left without its backing collection and its
    ''' changes never reach the base node.
    ''' </summary>
    Protected Sub _defaults()
        _nodes.Nodes = MyBase.Nodes
    End Sub
    Public Sub New()
        MyBase.New()
        _defaults()
    End Sub
    Public Sub New(ByVal name As String)
        MyBase.New(name)
        _defaults()
    End Sub
    ''' <summary>
    ''' These wrappers cast the base result to this class; a neighbour that is a plain WinForms node
    ''' makes CType throw, and a missing one gives Nothing.
    ''' </summary>
    Shadows ReadOnly Property FirstNode() As TreeNode
        Get
            Return CType(MyBase.FirstNode, TreeNode)
        End Get
    End Property
    Shadows ReadOnly Property LastNode() As TreeNode
        Get
            Return CType(MyBase.LastNode, TreeNode)
        End Get
    End Property
    Shadows ReadOnly Property NextNode() As TreeNode
        Get
            Return CType(MyBase.NextNode, TreeNode)
        End Get
    End Property
    Shadows ReadOnly Property Parent() As TreeNode
        Get
            Return CType(MyBase.Parent, TreeNode)
        End Get
    End Property
    ''' <summary>
    ''' A child leaves through its parent's extended collection, so the parent's NodeRemovedHandler
    ''' records undo and raises NodeRemoved.
    ''' </summary>
    Public Sub Remove()
        Dim _parent = Parent
        If _parent Is Nothing Then
            If Not (TreeView Is Nothing) Then
                DirectCast(TreeView, Tree.TreeView).Nodes.Remove(Me)
            Else
                ' A root outside any view is removed from the view reached through its Tag, and
                ' only if that view actually holds it; otherwise nothing happens.
                If Not (Tag Is Nothing) AndAlso (CType(Tag._obtain_tree_view, TreeView).Nodes.Contains(Me)) Then
                    CType(Tag._obtain_tree_view, TreeView).Nodes.Remove(Me)
                End If
            End If
        Else
            _parent.Nodes.Remove(Me)
        End If
    End Sub
    ''' <summary>
    ''' Same routing as Remove, but ends in the WithCircuit removal, whose handler records undo
    ''' without raising NodeRemoved.
    ''' </summary>
    Public Sub RemoveWithCircuit()
        Dim _parent = Parent
        If _parent Is Nothing Then
            If Not (TreeView Is Nothing) Then
                DirectCast(TreeView, Tree.TreeView).Nodes.RemoveWithCircuit(Me)
            Else
                If Not (Tag Is Nothing) AndAlso (Tag._obtain_tree_view.Nodes.Contains(Me)) Then
                    Tag._obtain_tree_view.Nodes.RemoveWithCircuit(Me)
                End If
            End If
        Else
            _parent.Nodes.RemoveWithCircuit(Me)
        End If
    End Sub
    ''' <summary>
    ''' Unlike Remove, a root is handled only when its own view holds it; there is no fallback
    ''' through Tag.
    ''' </summary>
    Public Sub RemoveNoDisposal()
        Dim _parent = Parent
        If _parent Is Nothing Then
            If Not (TreeView Is Nothing) AndAlso DirectCast(TreeView, Tree.TreeView).Nodes.Contains(Me) Then
                DirectCast(TreeView, Tree.TreeView).Nodes.RemoveWithoutDisposing(Me)
            End If
        Else
            _parent.Nodes.RemoveWithoutDisposing(Me)
        End If
    End Sub

    ''' <summary>
    ''' True means listeners should not react; with no reachable view the answer is True, otherwise
    ''' the view decides through the ByRef flag.
    ''' </summary>
    Public Overridable Function _no_events() As Boolean
        If _deserializing Then Return True
        Dim _tree_view = _obtain_treeview()
        ' _obtain_treeview already checks the parent's Tag, so this second call also reaches the
        ' grandparent's Tag, e.g. when only the grandparent carries one.
        If _tree_view Is Nothing AndAlso Not Parent Is Nothing Then
            _tree_view = Parent._obtain_treeview()
        End If
        Dim _no_events_p As Boolean
        If Not _tree_view Is Nothing Then
            ' The flag starts False, so a view whose handlers leave it alone lets events through.
            _tree_view._RaiseNeedsDoInformation(_no_events_p)
            Return _no_events_p
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Plain pass-through with no undo; ExtendedTag is the undoable way to change it.
    ''' </summary>
    Public Property Tag() As Object
        Get
            Return MyBase.Tag
        End Get
        Set(ByVal value As Object)
            MyBase.Tag = value
        End Set
    End Property
    ''' <summary>
    ''' The old Tag is captured before the assignment so undo can put it back.
    ''' </summary>
    Public Property ExtendedTag() As Object
        Get
            Return Tag
        End Get
        Set(ByVal value As Object)
            _add_undo_item(New TagUndoAction(Me, "Tag", Me.Tag))
            Tag = value
        End Set
    End Property
    ''' <summary>
    ''' After restoring a Tag it asks the node to drop its subscriptions and, when a Tag is present
    ''' again, reconnects that Tag's handlers to the node.
    ''' </summary>
    Public Class TagUndoAction
        Inherits ProperyUndoAction

        Protected Sub _subscriptions_cleanup()
            _object.RaiseNeedsClearSubscriptions()
            If _object.Tag IsNot Nothing Then
                _object.Tag._connect_treenode_handlers()
            End If
        End Sub
        Public Overrides Function Undo() As Boolean
            Dim f = MyBase.Undo()
            _subscriptions_cleanup()
            Return f
        End Function

        Public Overrides Function Redo() As Boolean
            Dim f = MyBase.Redo()
            _subscriptions_cleanup()
            Return f
        End Function

        Public Sub New(ByVal obj As Object, ByVal PropertName As String, ByVal PropertValue As Object)
            MyBase.New(obj, PropertName, PropertValue)

        End Sub

    End Class

    ''' <summary>
    ''' Undo and redo both run _undo_internal, each with the value the other replaced, so the two
    ''' alternate.
    ''' </summary>
    Public Class DescriptionUndoAction
        Inherits BaseTreeUndoAction
        Protected _node As TreeNode
        
        ''' <summary>
        ''' Description is the value undo puts back; the node is stored after the closure is built
        ''' but before undo can run.
        ''' </summary>
        Public Sub New(ByVal node As TreeNode, ByVal Description As String)
            _undo = Function()
                        Return _undo_internal(Description)
                    End Function
            _node = node
        End Sub
        'returns True if prosures with dependencies shall be executed
        Private Function _undo_internal(ByVal _description As String) As Boolean
            ' For a node whose Name starts with Supply the text itself is swapped; for FC and DB
            ' nodes the plan prefix is swapped and the text rebuilt from it; other kinds change
            ' nothing.
            Dim prev_description = _node.Text
            If _node.Name.StartsWith("Supply") Then
                _node.Text = _description
            Else
                If (_node.TreeNodeType = EnumTreeNodeType.FC OrElse _node.TreeNodeType = EnumTreeNodeType.DB) Then
                    Dim rec = DirectCast(_node, element)
                    prev_description = rec.PlanPrefix
                    rec.PlanPrefix = _description
                    element._set_node_text(rec, True)
                End If
            End If
            ' Built only on the first undo, so redo keeps the value replaced then: with prefix X
            ' and Description A, undo sets A and redo restores X, and the redo call leaves _redo
            ' untouched.
            If _redo Is Nothing Then
                _redo = Function()
                            Return _undo_internal(prev_description)
                        End Function
            End If
            Return False
        End Function

    End Class

    ''' <summary>
    ''' These fire only through the matching Raise methods below, for listeners elsewhere.
    ''' </summary>
    Public Event CPD()
    Public Event RCD()
    Public Event HideConductorEvent()

    Public Shared Sub RefreshColor(ByVal node As TreeNode)

    End Sub

    ''' <summary>
    ''' A node taking a new parent loses any cached schedules parent; nodes that are not elements
    ''' are left as they are.
    ''' </summary>
    Private Shared Sub _forget_schedules_parent(ByVal node As TreeNode)
        Dim node_e = TryCast(node, element)
        If Not node_e Is Nothing Then node_e._ParentForSchedules = Nothing
    End Sub
    ''' <summary>
    ''' The index is read after Add, so the undo action points at the last slot the node now fills.
    ''' </summary>
    Public Sub NodeAddedHandler(ByVal node As TreeNode) Handles _nodes.NodeAdded
        MyBase.Nodes.Add(node)
        _forget_schedules_parent(node)
        _insert_undo_preparations(CType(MyBase.Nodes.IndexOf(node), UInt32), node)
        ' Spare nodes are still recorded for undo but raise no event.
        If node.TreeNodeType <> EnumTreeNodeType.Spare Then
            RaiseEvent NodeAdded(node)
            RefreshColor(node)
        End If
    End Sub

    ''' <summary>
    ''' WithCircuit variants update the collection and undo history but raise no event.
    ''' </summary>
    Public Sub NodeAddedWithCircuitHandler(ByVal node As TreeNode) Handles _nodes.NodeAddedWithCircuit
        MyBase.Nodes.Add(node)
        _forget_schedules_parent(node)
        _insert_undo_preparations(CType(MyBase.Nodes.IndexOf(node), UInt32), node)
    End Sub


    ''' <summary>
    ''' Raises the event without touching the collection, for callers that remove a child some other
    ''' way.
    ''' </summary>
    Public Sub RaiseNodeRemoved(ByVal node As TreeNode)
        Dim idx As UInt32 = CType(MyBase.Nodes.IndexOf(node), UInt32)
        If node.TreeNodeType <> EnumTreeNodeType.Spare Then
            RaiseEvent NodeRemoved(node)
        End If
    End Sub
    Public Sub RaiseNodeRemovedNoDisposal(ByVal node As TreeNode)
        Dim idx As UInt32 = CType(MyBase.Nodes.IndexOf(node), UInt32)
        If node.TreeNodeType <> EnumTreeNodeType.Spare Then
            RaiseEvent NodeRemovedNoDisposal(node)
        End If
    End Sub
    Public Sub NodeInsertedHandler(ByVal idx As Integer, ByVal node As TreeNode) Handles _nodes.NodeInserted
        MyBase.Nodes.Insert(idx, node)
        _forget_schedules_parent(node)
        _insert_undo_preparations(idx, node)
        If node.TreeNodeType <> EnumTreeNodeType.Spare Then
            RaiseEvent NodeInserted(idx, node)
            RefreshColor(node)
        End If
    End Sub

    ''' <summary>
    ''' The Contains guard keeps a node that is already a child from being inserted twice.
    ''' </summary>
    Public Sub NodeInsertedWithCircuitHandler(ByVal idx As Integer, ByVal node As TreeNode) Handles _nodes.NodeInsertedWithCircuit
        If Not (MyBase.Nodes.Contains(node)) Then
            MyBase.Nodes.Insert(idx, node)
            _forget_schedules_parent(node)
            _insert_undo_preparations(idx, node)
        End If
    End Sub

    ''' <summary>
    ''' The index is taken before removal so undo can reinsert at the same spot; the node must be a
    ''' child, since -1 cannot become a UInt32.
    ''' </summary>
    Public Sub NodeRemovedHandler(ByVal node As TreeNode) Handles _nodes.NodeRemoved
        Dim idx As UInt32 = CType(MyBase.Nodes.IndexOf(node), UInt32)
        MyBase.Nodes.Remove(node)
        _remove_undo_preparations(node, idx)
        If node.TreeNodeType <> EnumTreeNodeType.Spare Then
            RaiseEvent NodeRemoved(node)
        End If
    End Sub
    ''' <summary>
    ''' Tolerates a node that is not a child: IndexOf gives -1 and nothing happens.
    ''' </summary>
    Public Sub NodeRemovedNoDisposalHandler(ByVal node As TreeNode) Handles _nodes.NodeRemovedNoDisposal
        Dim idx = MyBase.Nodes.IndexOf(node)
        If idx >= 0 Then
            MyBase.Nodes.Remove(node)
            _remove_undo_preparations(node, idx)
            If node.TreeNodeType <> EnumTreeNodeType.Spare Then
                RaiseEvent NodeRemovedNoDisposal(node)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes and records undo only when the node is present; raises no event.
    ''' </summary>
    Private Sub _node_removed_with_circuit_handler_internal(ByVal node As TreeNode)
        Dim idx = MyBase.Nodes.IndexOf(node)
        If idx >= 0 Then
            MyBase.Nodes.Remove(node)
            _remove_undo_preparations(node, idx)
        End If
    End Sub
    Public Sub NodeRemovedWithCircuitHandler(ByVal node As TreeNode) Handles _nodes.NodeRemovedWithCircuit
        _node_removed_with_circuit_handler_internal(node)
    End Sub
    ''' <summary>
    ''' The node is fetched before RemoveAt so it can be kept in the undo action and passed to
    ''' NodeRemoved.
    ''' </summary>
    Public Sub NodeRemovedAtHandler(ByVal idx As Integer) Handles _nodes.NodeRemovedAt
        Dim node = Me.Nodes(idx)
        MyBase.Nodes.RemoveAt(idx)
        _remove_undo_preparations(node, idx)
        If node.TreeNodeType <> EnumTreeNodeType.Spare Then
            RaiseEvent NodeRemoved(node)
        End If
    End Sub
    ''' <summary>
    ''' Like NodeRemovedAtHandler but silent.
    ''' </summary>
    Public Sub NodeRemovedNoEventAt(ByVal _index As Integer) Handles _nodes.NodeRemovedNoEventAt
        Dim node = Me.Nodes(_index)
        MyBase.Nodes.RemoveAt(_index)
        _remove_undo_preparations(node, _index)
    End Sub
    ''' <summary>
    ''' Each child is recorded with its own index; no removal events are raised.
    ''' </summary>
    Public Sub NodesClearedHandler() Handles _nodes.Cleared
        Dim _items As New System.Collections.Generic.List(Of Array)
        Dim node As TreeNode
        For idx As Integer = 0 To MyBase.Nodes.Count - 1
            node = DirectCast(MyBase.Nodes(idx), TreeNode)
            _items.Add(New Object() {node, idx})
        Next
        ' Removing from the highest index down keeps the stored lower indices valid; with A0 B1 C2
        ' the order is C2, B1, A0, and undoing in reverse puts A, B, C back in order.
        _items.Reverse()
        For Each a In _items
            MyBase.Nodes.RemoveAt(a(1))
            _remove_undo_preparations(a(0), a(1))
        Next
    End Sub

    Public Event NeedsClearSubscriptions()
    Public Event SupplySymbol()

    Public Sub RaiseCPD()
        RaiseEvent CPD()
    End Sub
    Public Sub RaiseRCD()
        RaiseEvent RCD()
    End Sub
    Public Sub RaiseHideConductor()
        RaiseEvent HideConductorEvent()
    End Sub

    Public Sub RaiseNeedsClearSubscriptions()
        RaiseEvent NeedsClearSubscriptions()
    End Sub

    Public Sub RaiseSupplySymbol()
        RaiseEvent SupplySymbol()
    End Sub

    Public Event NodeAdded(ByVal node As TreeNode)
    Public Event NodeRemoved(ByVal node As TreeNode)
    Public Event NodeRemovedNoDisposal(ByVal node As TreeNode)
    Public Event NodeRemovedAt(ByVal idx As Integer)

    Public Event NodeInserted(ByVal idx As Integer, ByVal node As TreeNode)

    ''' <summary>
    ''' Per-node history; the actions it holds are coordinated through the tree view by _begin_undo
    ''' and the action ids set below.
    ''' </summary>
    Protected _undo_history As New UndoHistory

    Public Sub _update_actions_id_for_redo(ByVal actions_id As ULong) Implements IUndoRedo._update_actions_id_for_redo
        _undo_history._update_actions_id_for_redo(actions_id)
    End Sub

    Public Sub _update_actions_id_for_undo(ByVal actions_id As ULong) Implements IUndoRedo._update_actions_id_for_undo
        _undo_history._update_actions_id_for_undo(actions_id)
    End Sub


    ''' <summary>
    ''' Asks the tree view whether this node's history may take a new item now.
    ''' </summary>
    Protected Function _begin_undo(ByVal _tree_view As TreeView) As Boolean
        Return Tree.TreeView._begin_undo(_tree_view, _undo_history, Me)
    End Function

    ''' <summary>
    ''' Found only through this node's Tag or its parent's Tag, not through the TreeView property.
    ''' </summary>
    Private Function _obtain_treeview() As TreeView
        If Not Tag Is Nothing Then
            Return Tag._obtain_tree_view
        ElseIf Not Parent Is Nothing AndAlso Not Parent.Tag Is Nothing Then
            Return Parent.Tag._obtain_tree_view
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Records against the given view without checking _deserializing or the auto-import flags.
    ''' </summary>
    Public Sub _force_undo_item(ByVal _tree_view As TreeView, ByVal _item As ITreeUndoRedo)
        _item.TreeView = _tree_view
        If _begin_undo(_tree_view) Then
            _tree_view._RaiseNeedsUndoObject(Me)
            _undo_history.AddUndoItem(_item)
        End If
    End Sub

    ''' <summary>
    ''' The view is notified with this node before the item is stored, and the item is bound to that
    ''' view.
    ''' </summary>
    Protected Function _add_undo_item(ByVal _item As ITreeUndoRedo) As Boolean
        If _deserializing Then Return False
        Dim _tree_view = _obtain_treeview()
        If _tree_view IsNot Nothing Then
            _item.TreeView = _tree_view
            If _begin_undo(_tree_view) Then
                _tree_view._RaiseNeedsUndoObject(Me)
                _undo_history.AddUndoItem(_item)
            End If
            ' True means a view was found, even when _begin_undo declined and nothing was stored;
            ' False means deserializing or no view.
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' During auto-import nothing is recorded unless undo under auto-import is switched on.
    ''' </summary>
    Private Function _insert_undo_preparations(ByVal _index As UInt32, ByVal _node As TreeNode)
        If GlobalData._flag_under_auto_import AndAlso Not GlobalData._flag_undo_under_auto_import Then
            Return False
        End If
        Return _add_undo_item(New InsertUndoAction(_node, _index, Me))
    End Function

    Private Function _remove_undo_preparations(ByVal _node As TreeNode, ByVal _index As UInt32)
        If GlobalData._flag_under_auto_import AndAlso Not GlobalData._flag_undo_under_auto_import Then
            Return False
        End If
        Return _add_undo_item(New RemoveUndoAction(_node, _index, Me))
    End Function


    ''' <summary>
    ''' Shared lookup that turns a node and its status code into display data; until it is set,
    ''' StatusInfo returns Nothing.
    ''' </summary>
    Public Shared StatusLookup As Func(Of TreeNode, Int32, ElementStatus)
    Public _Status As Int32
    Public _StatusComment As String

    ''' <summary>
    ''' Only a real change records an undo item holding the old code.
    ''' </summary>
    Public Property Status() As Int32
        Get
            Return _Status
        End Get
        Set(ByVal value As Int32)
            If Not _Status = value Then
                _add_undo_item(New ProperyUndoAction(Me, "Status", _Status))
                _Status = value
            End If
        End Set
    End Property
    Public Property StatusComment() As String
        Get
            Return _StatusComment
        End Get
        Set(ByVal value As String)
            ' An empty comment is stored as Nothing; VB treats Nothing and "" as equal here, so
            ' clearing an already empty comment records no undo.
            If value = "" Then value = Nothing
            If value <> _StatusComment Then
                _add_undo_item(New ProperyUndoAction(Me, "StatusComment", _StatusComment))
                _StatusComment = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Code 0 means no status, so no lookup is made.
    ''' </summary>
    Public Function StatusInfo() As ElementStatus
        If _Status = 0 OrElse StatusLookup Is Nothing Then Return Nothing
        Return StatusLookup(Me, _Status)
    End Function
    ''' <summary>
    ''' Color.Empty both for code 0 and when the lookup finds no entry.
    ''' </summary>
    Public Function StatusDrawColor() As Color
        If _Status = 0 Then Return Color.Empty
        Dim si = StatusInfo()

        Return If(si Is Nothing, Color.Empty, si.DrawColor())
    End Function

    Public Function StatusName() As String
        Dim si = StatusInfo()
        Return If(si Is Nothing, "", si.Name)
    End Function

    ''' <summary>
    ''' Keys DSt and DStC are the only status data written.
    ''' </summary>
    Private Sub _status_save(ByVal info As System.Runtime.Serialization.SerializationInfo)
        info.AddValue("DSt", _Status)
        info.AddValue("DStC", _StatusComment)
    End Sub
    ''' <summary>
    ''' Scans the entries instead of asking by name, so a stream without these keys leaves the
    ''' defaults instead of throwing.
    ''' </summary>
    Private Sub _status_load(ByVal info As System.Runtime.Serialization.SerializationInfo)
        Dim _enumr = info.GetEnumerator
        Do While _enumr.MoveNext
            Dim _c = _enumr.Current
            If _c.Name = "DSt" Then
                _Status = _c.Value
            ElseIf _c.Name = "DStC" Then
                _StatusComment = _c.Value
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Writes the fields directly, so copying status from cp records no undo.
    ''' </summary>
    Private Sub _status_mirror(ByVal cp As TreeNode)
        _Status = cp._Status
        _StatusComment = cp._StatusComment
    End Sub
End Class
End Namespace
