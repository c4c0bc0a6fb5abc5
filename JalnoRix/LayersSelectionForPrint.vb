' Shows a layer tree as a checkable copy, lets the user choose layers, and on OK collects the
' chosen source nodes into LayersSelected. Fill must be called before the dialog is shown, once
' per root node with P as Nothing. Each copy keeps its source node in Tag.
Imports MiviTro.Professional.vdObjects

Public Class LayersSelectionForPrint
    Friend ActiveDoc As vdDocument
    Friend LayersSelected As New List(Of System.Windows.Forms.TreeNode)

    Private Sub SetLayers(ByVal n As System.Windows.Forms.TreeNode)
        If n.Checked Then
            ' Tag holds the source node set by Fill, so the original node is added, not the
            ' displayed copy.
            LayersSelected.Add(n.Tag)
        End If

        ' Recursion runs whether or not this node is checked, so a checked child is collected even
        ' under an unchecked parent.
        For Each M As TreeNode In n.Nodes
            SetLayers(M)
        Next
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        For Each N As TreeNode In TreeView1.Nodes
            SetLayers(N)
        Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub Fill(ByVal N As System.Windows.Forms.TreeNode, ByVal P As System.Windows.Forms.TreeNode)
        Dim N1 As New System.Windows.Forms.TreeNode(N.Text)
        N1.Tag = N
        N1.ImageKey = N.ImageKey
        N1.SelectedImageKey = N.SelectedImageKey
        ' Every copy starts checked, so all layers are selected unless the user clears some.
        N1.Checked = True

        If P Is Nothing Then
            TreeView1.Nodes.Add(N1)
        Else
            P.Nodes.Add(N1)
        End If

        For Each M As TreeNode In N.Nodes
            Fill(M, N1)
        Next
        N1.ExpandAll()
    End Sub
    ''' <summary>
    ''' Sets the whole subtree to one state.
    ''' </summary>
    Public Sub checkUncheckNode(ByVal n As TreeNode, ByVal check As Boolean)
        n.Checked = check
        For Each x As TreeNode In n.Nodes
            checkUncheckNode(x, check)
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        For Each N As TreeNode In Me.TreeView1.Nodes
            checkUncheckNode(N, True)
        Next
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        For Each N As TreeNode In Me.TreeView1.Nodes
            checkUncheckNode(N, False)
        Next
    End Sub

    Private Sub CheckBoxScale_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxScale.CheckedChanged
        ' The scale value can be edited only while its checkbox is ticked.
        NumericUpDownScale.Enabled = CheckBoxScale.Checked
    End Sub
End Class
