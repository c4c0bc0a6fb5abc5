''' <summary>
''' Tree view with multiple selection. While EnableMultiSelections is on, Ctrl+click adds or
''' removes a node and Shift+click adds the visible nodes between the last clicked node and this
''' one; a plain click selects one node. SelectedNodes holds the selection (the focused node
''' included) and the other selected nodes are shown highlighted.
''' </summary>
Public Class TreeViewMS
    Inherits System.Windows.Forms.TreeView

    Private _selectedNodes As New ArrayList()
    Private _lastNode As System.Windows.Forms.TreeNode

    ''' <summary>
    ''' Set by the host once its first selection has been handled; until then every click
    ''' selects a single node.
    ''' </summary>
    Public _procceedToMultiselect As Boolean

    Private _enableMultiSelections As Boolean
    Public Property EnableMultiSelections As Boolean
        Get
            Return _enableMultiSelections
        End Get
        Set(value As Boolean)
            _enableMultiSelections = value
            If Not value Then KeepOnly(SelectedNode)
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property SelectedNodes As ArrayList
        Get
            Return _selectedNodes
        End Get
        Set(value As ArrayList)
            Unmark()
            _selectedNodes = If(value, New ArrayList())
            Mark()
        End Set
    End Property

    Public Function HasMultiSelections() As Boolean
        Return _enableMultiSelections AndAlso _selectedNodes.Count > 1
    End Function

    Public Function SelectedNodeList() As List(Of Tree.TreeNode)
        Return _selectedNodes.OfType(Of Tree.TreeNode)().ToList()
    End Function

    Protected Overrides Sub OnBeforeSelect(e As TreeViewCancelEventArgs)
        MyBase.OnBeforeSelect(e)
        If e.Cancel OrElse Not MultiClick() Then Return
        ' Ctrl+click on a selected node takes it out of the selection and keeps the focus where it is.
        If (ModifierKeys And Keys.Control) = Keys.Control AndAlso _selectedNodes.Contains(e.Node) AndAlso e.Node IsNot SelectedNode Then
            _selectedNodes.Remove(e.Node)
            Unmark(e.Node)
            e.Cancel = True
        End If
    End Sub

    Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
        If MultiClick() AndAlso (ModifierKeys And Keys.Control) = Keys.Control Then
            If Not _selectedNodes.Contains(e.Node) Then _selectedNodes.Add(e.Node)
        ElseIf MultiClick() AndAlso (ModifierKeys And Keys.Shift) = Keys.Shift AndAlso _lastNode IsNot Nothing AndAlso _lastNode.TreeView Is Me Then
            Dim from_top As Boolean = _lastNode.Bounds.Top <= e.Node.Bounds.Top
            Dim n As System.Windows.Forms.TreeNode = _lastNode
            Do While n IsNot Nothing
                If Not _selectedNodes.Contains(n) Then _selectedNodes.Add(n)
                If n Is e.Node Then Exit Do
                n = If(from_top, n.NextVisibleNode, n.PrevVisibleNode)
            Loop
        Else
            KeepOnly(e.Node)
        End If
        _lastNode = e.Node
        Mark()
        MyBase.OnAfterSelect(e)
    End Sub

    Private Function MultiClick() As Boolean
        Return _enableMultiSelections AndAlso _procceedToMultiselect
    End Function

    Private Sub KeepOnly(node As System.Windows.Forms.TreeNode)
        Unmark()
        _selectedNodes = New ArrayList()
        If node IsNot Nothing Then _selectedNodes.Add(node)
    End Sub

    Private Sub Mark()
        For Each n As System.Windows.Forms.TreeNode In _selectedNodes
            If n IsNot SelectedNode Then n.BackColor = SystemColors.InactiveCaption
        Next
        If SelectedNode IsNot Nothing Then SelectedNode.BackColor = Color.Empty
    End Sub

    Private Sub Unmark()
        For Each n As System.Windows.Forms.TreeNode In _selectedNodes
            Unmark(n)
        Next
    End Sub

    Private Shared Sub Unmark(n As System.Windows.Forms.TreeNode)
        n.BackColor = Color.Empty
    End Sub
End Class
