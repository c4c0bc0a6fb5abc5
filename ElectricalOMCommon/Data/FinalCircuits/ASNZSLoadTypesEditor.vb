' A Windows Forms editor for the load types stored in the file named by
' GlobalData.FileASNZSLoadTypes. It loads them into a tree with two root nodes, single-phase under
' the first and three-phase under the second, and lets the user add, delete, reorder and edit
' them. Each child node's Tag holds the load type object itself, so the detail panel edits that
' object directly, and saving rebuilds the collection from the tree. The Selecting flag keeps
' change handlers quiet while the panel is filled from a newly selected node. IsSave adds an
' asterisk to the title to mark unsaved work, which the close handler checks.
Namespace Data.FinalCircuits
Public Class ASNZSLoadTypesEditor
    ''' <summary>
    ''' The load type of the selected child node, or Nothing when a root node is selected; every
    ''' change handler writes into it.
    ''' </summary>
    Private LT As ASNZSLoadType
    ''' <summary>
    ''' Starts True so control events raised while the form is set up, before anything is selected,
    ''' do not write into a Nothing LT.
    ''' </summary>
    Private Selecting As Boolean = True
    ''' <summary>
    ''' Base window title captured at load; the unsaved marker is appended to it and cleared by
    ''' restoring it.
    ''' </summary>
    Private init_txt As String = ""


    Private Sub ASNZSLoadTypesEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        init_txt = Me.Text
        ' Entry 0 means "none", so each enum value sits one index later; the Kind+1 and
        ' SelectedIndex-1 mappings below rely on this offset.
        ComboBoxKind.Items.Add("None (not in the maximum demand)")
        For Each kind As ASNZS_MaxDemand.EnumASNZSLoadKind In [Enum].GetValues(GetType(ASNZS_MaxDemand.EnumASNZSLoadKind))
            ComboBoxKind.Items.Add(ASNZS_MaxDemand.getASNZSLoadKindName(kind))
        Next
        ' The designer-made root nodes must already exist: index 0 takes single-phase types and
        ' index 1 takes three-phase types.
        Dim ASNZSLoadTypes As New ASNZSLoadTypes(GlobalData.FileASNZSLoadTypes)

        For Each t As ASNZSLoadType In ASNZSLoadTypes.SinglePhaseTypes
            Me.TreeView1.Nodes(0).Nodes.Add(NodeOf(t))
        Next
        For Each t As ASNZSLoadType In ASNZSLoadTypes.ThreePhaseTypes
            Me.TreeView1.Nodes(1).Nodes.Add(NodeOf(t))
        Next
        TreeView1.ExpandAll()
    End Sub

    Private Shared Function NodeOf(t As ASNZSLoadType) As TreeNode
        Dim anode As New TreeNode(t.Description) With {
                .Tag = t
            }
        ' Hidden types are shown greyed; CheckBoxVisible_CheckedChanged keeps this colour in step
        ' when the flag is edited.
        If Not t.Visible Then anode.ForeColor = SystemColors.GrayText
        Return anode
    End Function


    Sub IsSave()
        ' Always rebuilt from init_txt, so repeated edits leave a single asterisk.
        Me.Text = init_txt & " *"
    End Sub

    Sub FillEOMKinds()
        ComboBoxEOMKinds.Items.Clear()
        ' Phase 1 picks the single-phase circuit list; any other phase value picks the three-phase
        ' list.
        Dim kinds As List(Of FinalCircuitType) = If(LT.Phase = 1, GlobalData.FinalCircuitTypes.SinglePhaseFinalCircuitTypes, GlobalData.FinalCircuitTypes.ThreePhaseFinalCircuitTypes)
        For Each CT As FinalCircuitType In kinds
            If Not CT.IsPFC AndAlso CT.DiversityCategory <> FinalCircuitType.EnumDiversityCategories.RenewableSource Then
                ComboBoxEOMKinds.Items.Add(CT)
                ' If LT.EOM matches none of the listed types, nothing is selected and the combo
                ' stays blank until the user picks one.
                If CT.ID = LT.EOM Then
                    ComboBoxEOMKinds.SelectedItem = CT
                End If
            End If
        Next
    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        If e.Node IsNot Nothing AndAlso TypeOf e.Node.Tag Is ASNZSLoadType Then
            Selecting = True
            LT = CType(e.Node.Tag, ASNZSLoadType)
            TextBoxID.Text = LT.ID
            TextBoxDescription.Text = LT.Description
            ' Clamped mapping: Kind -1 gives index 0 ("None"), Kind 2 gives index 3, and a value
            ' past the list lands on the last entry.
            ComboBoxKind.SelectedIndex = Math.Max(0, Math.Min(LT.Kind + 1, ComboBoxKind.Items.Count - 1))
            ' Clamped because setting Value outside Minimum..Maximum throws.
            NumericUpDownSocketRating.Value = Math.Min(Math.Max(CDec(LT.SocketRating), NumericUpDownSocketRating.Minimum), NumericUpDownSocketRating.Maximum)
            TextBoxWatts.Text = LT.Watts.ToString()
            TextBoxPF.Text = LT.PF.ToString()
            CheckBoxVisible.Checked = LT.Visible
            Call FillEOMKinds()
            Call SetSocketEnables()
            Panel1.Visible = True
            ' Cleared only after every control is filled, so none of the handlers above wrote back
            ' into LT.
            Selecting = False
        Else
            LT = Nothing
            Panel1.Visible = False
        End If
    End Sub

    Sub SetSocketEnables()
        ' Also called after a kind change, so the socket rating control follows the current type.
        Dim a As Boolean = LT IsNot Nothing AndAlso LT.IsSocketOutlet
        LabelSocketRating.Enabled = a
        NumericUpDownSocketRating.Enabled = a
    End Sub

    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToolStripMenuItem.Click
        Dim N As TreeNode = Me.TreeView1.SelectedNode
        If N IsNot Nothing Then
            ' With a child node selected, the new type goes under its root, so it joins the same
            ' phase group.
            If N.Parent IsNot Nothing Then N = N.Parent
            Dim n2 As TreeNode = NodeOf(New ASNZSLoadType(If(N Is TreeView1.Nodes(0), 1, 3)))
            N.Nodes.Add(n2)
            ' Selecting the new node raises AfterSelect, which loads it into the detail panel.
            Me.TreeView1.SelectedNode = n2
            Me.IsSave()
        End If
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        If LT IsNot Nothing Then
            ' Checked here too, not only through the disabled menu item.
            If LT.System Then
                MessageBox.Show("System types cannot be deleted!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If MessageBox.Show("Delete selected?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                ' Dropping the node is enough, because saving rebuilds the list from the tree.
                TreeView1.SelectedNode.Remove()
                Me.IsSave()
            End If
        End If
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' True only for child nodes; root nodes cannot be deleted or moved.
        Dim N_ok As Boolean = TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Parent IsNot Nothing
        AddToolStripMenuItem.Enabled = TreeView1.SelectedNode IsNot Nothing
        DeleteToolStripMenuItem.Enabled = N_ok AndAlso Not CType(TreeView1.SelectedNode.Tag, ASNZSLoadType).System
        MoveUpToolStripMenuItem.Enabled = N_ok
        MoveDownToolStripMenuItem.Enabled = N_ok
    End Sub

    Private Sub TreeView1_MouseDown(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseDown
        If e.Button = MouseButtons.Right Then
            ' Right-clicking selects the node under the cursor, so the context menu acts on that
            ' node.
            Dim clickedNode As TreeNode = Me.TreeView1.GetNodeAt(e.Location)
            If clickedNode IsNot Nothing Then
                Me.TreeView1.SelectedNode = clickedNode
            End If
        End If
    End Sub

    Private Sub Move(delta As Integer)
        Dim node As TreeNode = TreeView1.SelectedNode
        If node Is Nothing OrElse node.Parent Is Nothing Then Return
        Dim par As TreeNode = node.Parent
        Dim ind As Integer = node.Index + delta
        ' Out-of-range moves are ignored; for example, index 0 with delta -1 gives -1 and nothing
        ' happens.
        If ind < 0 OrElse ind >= par.Nodes.Count Then Return
        node.Remove()
        par.Nodes.Insert(ind, node)
        ' Reselected because Remove drops the selection.
        TreeView1.SelectedNode = node
        IsSave()
    End Sub

    Private Sub MoveUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveUpToolStripMenuItem.Click
        Move(-1)
    End Sub

    Private Sub MoveDownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveDownToolStripMenuItem.Click
        Move(1)
    End Sub

    Private Sub TextBoxDescription_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDescription.TextChanged
        If Selecting Then Exit Sub
        LT.Description = TextBoxDescription.Text
        TreeView1.SelectedNode.Text = LT.Description
        IsSave()
    End Sub

    Private Sub ComboBoxKind_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxKind.SelectedIndexChanged
        If Selecting Then Exit Sub
        ' Inverse of the Kind+1 mapping: combo index 0 ("None") stores -1.
        LT.Kind = ComboBoxKind.SelectedIndex - 1
        Call SetSocketEnables()
        IsSave()
    End Sub

    Private Sub NumericUpDownSocketRating_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownSocketRating.ValueChanged
        If Selecting Then Exit Sub
        LT.SocketRating = NumericUpDownSocketRating.Value
        IsSave()
    End Sub

    Private Sub ComboBoxEOMKinds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEOMKinds.SelectedIndexChanged
        If Selecting OrElse ComboBoxEOMKinds.SelectedItem Is Nothing Then Exit Sub
        LT.EOM = CType(ComboBoxEOMKinds.SelectedItem, FinalCircuitType).ID
        IsSave()
    End Sub

    Private Sub TextBoxWatts_TextChanged(sender As Object, e As EventArgs) Handles TextBoxWatts.TextChanged
        If Selecting Then Exit Sub
        Dim a As Double
        ' Unparsable or negative text leaves the old value and does not mark the form dirty.
        If Double.TryParse(TextBoxWatts.Text, a) AndAlso a >= 0 Then
            LT.Watts = a
            IsSave()
        End If
    End Sub

    Private Sub TextBoxPF_TextChanged(sender As Object, e As EventArgs) Handles TextBoxPF.TextChanged
        If Selecting Then Exit Sub
        Dim a As Double
        ' Only power factors in the range 0 (exclusive) to 1 (inclusive) are kept; anything else
        ' is ignored.
        If Double.TryParse(TextBoxPF.Text, a) AndAlso a > 0 AndAlso a <= 1 Then
            LT.PF = a
            IsSave()
        End If
    End Sub

    Private Sub CheckBoxVisible_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxVisible.CheckedChanged
        If Selecting Then Exit Sub
        LT.Visible = CheckBoxVisible.Checked
        TreeView1.SelectedNode.ForeColor = If(LT.Visible, TreeView1.ForeColor, SystemColors.GrayText)
        IsSave()
    End Sub

    Private Sub ToolStripButtonSave_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSave.Click
        Try
            ' Rebuilt in tree order, single-phase root first, so the Move reordering is saved.
            Dim X As New ASNZSLoadTypes()
            For Each N As TreeNode In TreeView1.Nodes
                For Each n2 As TreeNode In N.Nodes
                    X.Add(CType(n2.Tag, ASNZSLoadType))
                Next
            Next
            X.XElement().Save(GlobalData.FileASNZSLoadTypes)
            ' Resets the shared copy so later readers reload from the saved file.
            GlobalData.ResetASNZSLoadTypes()
            ' The marker is cleared only after a save that succeeds; on an exception the asterisk
            ' stays.
            Me.Text = init_txt
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ASNZSLoadTypesEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.Text.EndsWith("*") Then
            Dim a As DialogResult = MessageBox.Show("Save changes?", "Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
            If a = Windows.Forms.DialogResult.Yes Then
                ' PerformClick runs the save at once; if the title still ends with an asterisk,
                ' the save failed and closing is cancelled.
                ToolStripButtonSave.PerformClick()
                If Me.Text.EndsWith("*") Then e.Cancel = True
            ElseIf a = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

End Class
End Namespace
