''' <summary>
''' Lets the user pick a location from a tree. LoadNodes copies the given node into trvCustom, and
''' it first sets that caller-owned node's image index to 128. OK stores the selected node's
''' root-to-node path, joined with backslashes (root "A", child "B" gives "A\B"), in
''' CustomLocationStr and closes. Cancel leaves that field unchanged.
''' </summary>
Public Class TreeviewDialog

    Public CustomLocationStr As String

    Public _imageList As ImageList = Nothing

    Public Sub LoadNodes(node As TreeNode)
        trvCustom.ImageList = _imageList
         
        trvCustom.Nodes.Clear()
        node.ImageIndex = 128
        node.SelectedImageIndex = 128

        trvCustom.Nodes.Add(CopyNode(node))
    End Sub

    Private Function CopyNode(ByVal sourceNode As TreeNode) As TreeNode
        Dim newNode As New TreeNode(sourceNode.Text)

        newNode.ImageIndex = 128
        newNode.SelectedImageIndex = 128

        For Each childNode As TreeNode In sourceNode.Nodes
            ' A child with any other image index is dropped with its entire subtree, even if
            ' deeper nodes carry 128.
            If childNode.ImageIndex = 128 Then
                newNode.Nodes.Add(CopyNode(childNode))
            End If
        Next
       
        Return newNode
    End Function
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        CustomLocationStr = GetNodePath(trvCustom.SelectedNode)
        DialogResult = DialogResult.OK
        Close()
    End Sub


    Private Function GetNodePath(node As TreeNode) As String
        If node.Parent Is Nothing Then
            Return node.Text
        Else
            Return GetNodePath(node.Parent) + "\" + node.Text
        End If
    End Function

End Class
