' A dialog that lets the user choose which layers belong to a master layer's "SubLayers" group.
' Fill copies a source layer tree into TreeView1 and checks the nodes whose tag name is already in
' the group. OK rebuilds the group from the checked nodes, and Button1 marks the group deleted.
' Both edits are wrapped in begin and end UnderSaveUndoAction calls that share one label.
' Masterlayer and Plan must be set before Fill or either button is used.
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections


Public Class LayersSelection
    Friend ActiveDoc As vdDocument
    Friend Masterlayer As vdLayer
    Friend Plan As PlanDesign

    ''' <summary>
    ''' Recursive. An unchecked node adds nothing, but its children are still visited, so a checked
    ''' child under an unchecked parent is still added.
    ''' </summary>
    Public Sub setLayers(n As TreeNode)
        If n.Checked Then
            Masterlayer.XProperties("SubLayers")(n.Tag.name) = True
        End If
        For Each nn As TreeNode In n.Nodes
            setLayers(nn)
        Next
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        UnderSaveUndoAction(Plan, True, "Layer tree Group layers")
        ' A fresh empty collection drops layers that are now unchecked. Deleted is then cleared
        ' because Button1 may have set it earlier.
        Masterlayer.XProperties("SubLayers") = New vdXProperties
        Masterlayer.XProperties.FindName("SubLayers").Deleted = False
        For Each n As TreeNode In TreeView1.Nodes
            setLayers(n)
        Next
        UnderSaveUndoAction(Plan, False, "Layer tree Group layers")
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub Fill(N As TreeNode, P As TreeNode)
        ' Builds a copy of the node so the source tree is never reparented.
        Dim NN As New TreeNode(N.Text)
        NN.Tag = N.Tag
        NN.ImageKey = N.ImageKey
        NN.SelectedImageKey = N.SelectedImageKey
        Try
            ' A deleted group counts as empty, so no node starts checked.
            If Masterlayer.XProperties("SubLayers") IsNot Nothing AndAlso Not Masterlayer.XProperties.FindName("SubLayers").Deleted Then
                Dim l = Masterlayer.XProperties("SubLayers").FindName(N.Tag.Name)
                If l IsNot Nothing Then NN.Checked = True
            End If
        Catch ex As Exception

        End Try
        If P Is Nothing Then
            TreeView1.Nodes.Add(NN)
        Else
            P.Nodes.Add(NN)
        End If

        For Each nnn As TreeNode In N.Nodes
            Fill(nnn, NN)
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If MessageBox.Show("Continue clear all?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
            UnderSaveUndoAction(Plan, True, "Layer tree Group layers")
            If Masterlayer.XProperties.FindName("SubLayers") IsNot Nothing Then
                ' Flags the group instead of removing it. Fill and OK both honour the flag.
                Masterlayer.XProperties.FindName("SubLayers").Deleted = True
            End If
            UnderSaveUndoAction(Plan, False, "Layer tree Group layers")
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
