' Turns add, insert, remove and clear requests on a tree node collection into events that outside
' handlers carry out, and defines undo actions that replay those edits. ExtendedTreeNodeCollection
' reads the wrapped WinForms collection directly. Apart from its indexer setter, it changes
' nothing itself: every add, insert, remove or clear method only raises an event. Its removal
' methods first let the owning tree store the selected node for undo. AddRemoveUndoAction records
' a node, its index and parent and maps undo and redo to RemoveWithCircuit and InsertWithCircuit;
' RemoveUndoAction swaps that mapping. ProperyUndoAction restores a property by reflection.
Namespace Tree

    Public Class ExtendedTreeNodeCollection
        Implements IEnumerable

        Public copy As Boolean = False

        ''' <summary>
        ''' Count, both indexers, enumeration, IndexOf, Find and Contains read this collection
        ''' directly, while structural changes are left to event handlers.
        ''' </summary>
        Public Nodes As TreeNodeCollection


        ''' <summary>
        ''' Each delegate matches one event declared below; the WithCircuit variants carry the same
        ''' arguments as the plain ones and differ only in which event is raised.
        ''' </summary>
        Public Delegate Sub ClearedEventHandler()
        Public Delegate Sub NodeAddedEventHandler(ByVal node As TreeNode)
        Public Delegate Sub NodeAddedWithCircuitEventHandler(ByVal node As TreeNode)
        Public Delegate Sub NodeInsertedEventHandler(ByVal idx As Integer, ByVal node As TreeNode)
        Public Delegate Sub NodeInsertedWithCircuitEventHandler(ByVal idx As Integer, ByVal node As TreeNode)
        Public Delegate Sub NodeRemovedNoDisposalEventHandler(ByVal node As TreeNode)
        Public Delegate Sub NodeRemovedEventHandler(ByVal node As TreeNode)
        Public Delegate Sub NodeRemovedWithCircuitEventHandler(ByVal node As TreeNode)
        Public Delegate Sub NodeRemovedAtEventHandler(ByVal idx As Integer)
        Public Delegate Sub NodeRemovedNoEventAtEventHandler(ByVal idx As UInteger)
        Public ReadOnly Property Count() As Integer
            Get
                Return Nodes.Count
            End Get
        End Property
        ''' <summary>
        ''' Results are cast to this namespace's TreeNode, so an element of another node type throws
        ''' InvalidCastException. The setter writes into Nodes without raising any event.
        ''' </summary>
        Default Public Property Item(ByVal idx As Integer) As TreeNode
            Get
                Return DirectCast(Nodes.Item(idx), TreeNode)
            End Get
            Set(ByVal value As TreeNode)
                Nodes.Item(idx) = value
            End Set
        End Property
        Default Public ReadOnly Property Item(ByVal str As String) As TreeNode
            Get
                Return DirectCast(Nodes.Item(str), TreeNode)
            End Get
        End Property
        ''' <summary>
        ''' Only raises NodeAdded; with no handler attached the node is not added anywhere.
        ''' </summary>
        Public Sub Add(ByVal node As TreeNode)
            RaiseEvent NodeAdded(node)
        End Sub
        Public Sub AddWithCircuit(ByVal node As TreeNode)
            RaiseEvent NodeAddedWithCircuit(node)
        End Sub
        ''' <summary>
        ''' The new node is returned whether or not a handler inserted it.
        ''' </summary>
        Public Function Add(ByVal name As String) As TreeNode
            Dim _node As TreeNode = New TreeNode(name)
            RaiseEvent NodeAdded(_node)
            Return _node
        End Function
        Public Sub Insert(ByVal idx As Integer, ByVal node As TreeNode)
            RaiseEvent NodeInserted(idx, node)
        End Sub
        Public Sub InsertWithCircuit(ByVal idx As Integer, ByVal node As TreeNode)
            RaiseEvent NodeInsertedWithCircuit(idx, node)
        End Sub
        ''' <summary>
        ''' Exits early for a null node, during auto-import, or for a node not in a tree. Only when
        ''' the node about to be removed is the tree's current selection does it ask the tree to
        ''' store that selection for undo. The tree must be this namespace's TreeView for the cast
        ''' to succeed.
        ''' </summary>
        Public Sub _check_selected_node_state(ByVal node As TreeNode)
            If node Is Nothing Then
                Exit Sub
            End If

            If GlobalData._flag_under_auto_import = True Then
                Exit Sub
            End If

            Dim _tree_view As System.Windows.Forms.TreeView = node.TreeView
            If _tree_view Is Nothing Then
                Exit Sub
            End If

            If _tree_view.SelectedNode Is node Then
                DirectCast(_tree_view, TreeView)._store_selected_node_for_undo()
            End If
        End Sub
        ''' <summary>
        ''' The selection check runs before the event because a node detached from its tree no
        ''' longer reports that tree.
        ''' </summary>
        Public Sub Remove(ByVal node As TreeNode)
            _check_selected_node_state(node)
            RaiseEvent NodeRemoved(node)
        End Sub
        Public Sub RemoveWithCircuit(ByVal node As TreeNode)
            _check_selected_node_state(node)
            RaiseEvent NodeRemovedWithCircuit(node)
        End Sub
        ''' <summary>
        ''' The node is read first so the selection check can run; an out-of-range idx throws here
        ''' before any event is raised.
        ''' </summary>
        Public Sub RemoveAt(ByVal idx As Integer)
            Dim _node As TreeNode = Nodes(idx)
            _check_selected_node_state(_node)
            RaiseEvent NodeRemovedAt(idx)
        End Sub
        Public Sub RemoveWithoutDisposing(ByVal node As TreeNode)
            _check_selected_node_state(node)
            RaiseEvent NodeRemovedNoDisposal(node)
        End Sub
        Public Event Cleared As ClearedEventHandler
        Public Event NodeAdded As NodeAddedEventHandler
        Public Event NodeAddedWithCircuit As NodeAddedWithCircuitEventHandler
        Public Event NodeInserted As NodeInsertedEventHandler
        Public Event NodeInsertedWithCircuit As NodeInsertedWithCircuitEventHandler
        Public Event NodeRemovedNoDisposal As NodeRemovedNoDisposalEventHandler
        Public Event NodeRemoved As NodeRemovedEventHandler
        Public Event NodeRemovedWithCircuit As NodeRemovedWithCircuitEventHandler
        Public Event NodeRemovedAt As NodeRemovedAtEventHandler
        Public Event NodeRemovedNoEventAt As NodeRemovedNoEventAtEventHandler
        Public Function GetEnumerator() As System.Collections.IEnumerator _
        Implements System.Collections.IEnumerable.GetEnumerator
            Return Nodes.GetEnumerator()
        End Function
        Public Sub Clear()
            RaiseEvent Cleared()
        End Sub
        ''' <summary>
        ''' Nodes are copied to a buffer first, so handlers can change Nodes without breaking the
        ''' loop. In reverse order, three nodes raise indices 2, 1, 0, and each index is looked up
        ''' again just before its event.
        ''' </summary>
        Public Sub ClearWithoutEvents()
            Dim buffer As List(Of TreeNode) = New List(Of TreeNode)
            Dim idx As UInteger
            For Each node As Object In Nodes
                buffer.Add(node)
            Next
            buffer.Reverse()
            For Each node As TreeNode In buffer
                idx = Nodes.IndexOf(node)
                RaiseEvent NodeRemovedNoEventAt(idx)
            Next
        End Sub
        Public Function IndexOf(ByVal node As TreeNode) As Integer
            Return Nodes.IndexOf(node)
        End Function
        ''' <summary>
        ''' The WinForms result is copied into an array whose element type is this namespace's
        ''' TreeNode. A System.Windows.Forms.TreeNode() array cannot be cast to TreeNode() directly.
        ''' </summary>
        Public Function Find(ByVal key As String, ByVal searchAllChildren As Boolean) As TreeNode()
            Dim _result_array As System.Windows.Forms.TreeNode() = Nodes.Find(key, searchAllChildren)
            Dim return_array As Array = Array.CreateInstance(GetType(TreeNode), _result_array.Length) 'array type
            For i As Integer = 0 To _result_array.Length - 1
                return_array(i) = _result_array(i)
            Next
            Return DirectCast(return_array, TreeNode())
        End Function
        Public Function Contains(ByVal node As TreeNode) As Boolean
            Return Nodes.Contains(node)
        End Function
    End Class

    ''' <summary>
    ''' Holds the tree whose root collection undo actions use when they have no parent node.
    ''' </summary>
    Public Class BaseTreeUndoAction
        Inherits Undo.BaseUndoAction
        Implements ITreeUndoRedo

        Protected _tree_view As TreeView

        Public Property TreeView() As TreeView Implements ITreeUndoRedo.TreeView
            Get
                Return _tree_view
            End Get
            Set(ByVal value As TreeView)
                _tree_view = value
            End Set
        End Property
    End Class

    Public Class AddRemoveUndoAction
        Inherits BaseTreeUndoAction

        Public _ParentNode As TreeNode = Nothing
        Public _Node As TreeNode
        Public _NodeKey As String
        Public _Index As Integer

        ''' <summary>
        ''' tree_node must not be Nothing, since its Name is read immediately.
        ''' </summary>
        Public Sub New(ByVal tree_node As TreeNode, ByVal index As Integer, ByVal parent_node As TreeNode)
            _Node = tree_node
            _NodeKey = _Node.Name
            _ParentNode = parent_node
            _Index = index

            _set_undo_and_redo()
        End Sub

        ''' <summary>
        ''' Called from the constructor, so a subclass override decides the undo/redo mapping before
        ''' the action is first used.
        ''' </summary>
        Protected Overridable Sub _set_undo_and_redo()
            _undo = New Func(Of Boolean)(AddressOf _UndoInternal)
            _redo = New Func(Of Boolean)(AddressOf _RedoInternal)
        End Sub
        Public Overrides Function Redo() As Boolean
            _redo.Invoke()
        End Function
        Public Overrides Function Undo() As Boolean
            _undo.Invoke()
        End Function
        ''' <summary>
        ''' Searches all levels and takes the first match; a key with no match throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Protected Function _find_parent_node(ByVal _key As String) As TreeNode
            Return _tree_view.Nodes.Find(_key, True)(0)
        End Function
        ''' <summary>
        ''' Reinserts the node at its recorded index under the parent, or at the tree root when
        ''' there is no parent. The root case needs TreeView set beforehand.
        ''' </summary>
        Protected Function _RedoInternal() As Boolean
            If (_ParentNode IsNot Nothing) Then
                _ParentNode.Nodes.InsertWithCircuit(_Index, _Node)
            Else
                _tree_view.Nodes.InsertWithCircuit(_Index, _Node)
            End If
        End Function
        ''' <summary>
        ''' Removes the node from the same collection that _RedoInternal inserts into.
        ''' </summary>
        Protected Function _UndoInternal() As Boolean
            If (_ParentNode IsNot Nothing) Then
                _ParentNode.Nodes.RemoveWithCircuit(_Node)
            Else
                _tree_view.Nodes.RemoveWithCircuit(_Node)
            End If
        End Function
    End Class

    Public Class InsertUndoAction
        Inherits AddRemoveUndoAction
        ''' <summary>
        ''' The UInteger index is widened to Integer for the base constructor; a value above
        ''' Integer.MaxValue overflows.
        ''' </summary>
        Public Sub New(ByVal _node As TreeNode, ByVal _index As UInteger, ByVal _parent_node As TreeNode)
            MyBase.New(_node, _index, _parent_node)
        End Sub
    End Class

    Public Class RemoveUndoAction
        Inherits AddRemoveUndoAction
        Public Sub New(ByVal _node As TreeNode, ByVal _index As UInteger, ByVal _parent_node As TreeNode)
            MyBase.New(_node, _index, _parent_node)
        End Sub
        ''' <summary>
        ''' For a removal, undo reinserts the node at its old index and redo removes it again.
        ''' </summary>
        Protected Overrides Sub _set_undo_and_redo()
            _undo = New Func(Of Boolean)(AddressOf _RedoInternal)
            _redo = New Func(Of Boolean)(AddressOf _UndoInternal)
        End Sub
    End Class

    Public Class SelectedNodeUndoAction
        Inherits ProperyUndoAction
        Public Sub New(ByVal obj As Object, ByVal PropertName As String, ByVal PropertValue As Object)
            MyBase.New(obj, PropertName, PropertValue)
        End Sub
    End Class
    Public Class ProperyUndoAction
        Inherits BaseTreeUndoAction
        Protected _object As Object 'the property owner
        Protected _property_name As String 'the property name which is to be changed
        ''' <summary>
        ''' Only _undo is built here; _redo stays Nothing until the first undo captures the value it
        ''' replaces.
        ''' </summary>
        Public Sub New(ByVal obj As Object, ByVal PropertName As String, ByVal PropertValue As Object)
            _object = obj
            _property_name = PropertName
            _undo = New Func(Of Boolean)(Function() _undo_internal(PropertValue))
        End Sub
        ''' <summary>
        ''' Reads the current value before overwriting it. If SelectedNode was A when the action was
        ''' built and is now B, undo sets redo to restore B and then assigns A. Redo then reads A
        ''' and assigns B, while later undos still restore A.
        ''' </summary>
        Private Function _undo_internal(ByVal _property_value As Object) As Boolean
            Dim _target_type As Type = _object.GetType
            Dim ts As System.Reflection.PropertyInfo
            ' For SelectedNode on TreeViewEx, the lookup also matches on return type TreeNode, so
            ' only the property of that type is chosen.
            If (_target_type Is GetType(TreeViewEx)) AndAlso (_property_name = "SelectedNode") Then
                ts = _target_type.GetProperty(_property_name, GetType(TreeNode))
            Else
                ts = _target_type.GetProperty(_property_name)
            End If
            ' Reads the current value with no index arguments; ts is Nothing if the property name
            ' was not found.
            Dim property_value As Object = ts.GetValue(_object, Reflection.BindingFlags.GetProperty, Nothing, Nothing, Nothing)
            If _redo Is Nothing Then
                _redo = New Func(Of Boolean)(Function() _undo_internal(property_value))
            End If
            ts.SetValue(_object, _property_value, Nothing)
        End Function
    End Class

End Namespace
