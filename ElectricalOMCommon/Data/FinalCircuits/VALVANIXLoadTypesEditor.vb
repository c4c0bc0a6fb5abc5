' Edits the load types stored in one XML file, shown in a tree whose first root node holds phase-1
' (single-phase) types and whose second holds phase-3 (three-phase) types. Load builds a child
' node for each type, with the type object in the node's Tag. Selecting a node copies that object
' into the panel controls while Selecting is True. Each control's change handler then writes back
' into the same object and marks the title with " *" through IsSave. Save writes every child
' node's object, in tree order, over the file, and closing with a pending asterisk asks whether to
' save first.
Imports ElectricalOMCommon.Data
Imports DevExpress.Utils
Imports ElectricalOMCommon.Data.FinalCircuits

Namespace Data.FinalCircuits
Public Class VALVANIXLoadTypesEditor
    ''' <summary>
    ''' Used here only to call HideMenus when the form loads.
    ''' </summary>
    Private opens As New SymbolsLibrary
    Dim SystemEdit As Boolean
    ''' <summary>
    ''' The load type held in the selected node's Tag; the edit handlers change this object in
    ''' place, so Save picks up the changes from the tree. It is Nothing while a root node is
    ''' selected.
    ''' </summary>
    Private FC As VALVANIXLoadType
    ''' <summary>
    ''' Starts True so that change events raised while the form loads, or while AfterSelect fills
    ''' the controls, neither write back into FC nor mark the form unsaved.
    ''' </summary>
    Dim Selecting As Boolean = True
    ''' <summary>
    ''' Maps each non-spare final circuit type ID of FC's phase to its object; it is rebuilt by
    ''' FillEOMKinds and used to pick the combo item matching FC.EOM.
    ''' </summary>
    Dim DIC_EOM_ID As New Dictionary(Of String, FinalCircuitType)
    ''' <summary>
    ''' Title without the unsaved marker; IsSave appends " *" to it, and a successful save restores
    ''' it.
    ''' </summary>
    Dim init_txt As String = ""

    ''' <summary>
    ''' The new type's phase comes from the root it goes under: the first root or any of its
    ''' children gives phase 1, the second root or its children gives phase 3. With no node
    ''' selected, nothing is added.
    ''' </summary>
    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToolStripMenuItem.Click
        Dim newDEWALT As VALVANIXLoadType = Nothing
        Dim selectednode As TreeNode = Nothing
        If TreeView1.SelectedNode Is TreeView1.Nodes(0) Then
            selectednode = TreeView1.SelectedNode
            newDEWALT = New VALVANIXLoadType(1)
        ElseIf TreeView1.SelectedNode Is TreeView1.Nodes(1) Then
            selectednode = TreeView1.SelectedNode
            newDEWALT = New VALVANIXLoadType(3)
        ElseIf TreeView1.SelectedNode IsNot Nothing Then
            If TreeView1.SelectedNode.Parent IsNot Nothing Then
                If TreeView1.SelectedNode.Parent Is TreeView1.Nodes.Item(0) Then
                    selectednode = TreeView1.SelectedNode.Parent
                    newDEWALT = New VALVANIXLoadType(1)
                ElseIf TreeView1.SelectedNode.Parent Is TreeView1.Nodes.Item(1) Then
                    selectednode = TreeView1.SelectedNode.Parent
                    newDEWALT = New VALVANIXLoadType(3)
                End If
            End If
        End If
        If newDEWALT IsNot Nothing AndAlso selectednode IsNot Nothing Then
            Dim nod As TreeNode = selectednode.Nodes.Add(newDEWALT.TreeText)
            nod.Tag = newDEWALT
            nod.ImageIndex = 1
            nod.SelectedImageIndex = 1
            ' Selecting the new node raises AfterSelect, which loads the new type into the panel
            ' for editing.
            TreeView1.SelectedNode = nod
            IsSave()
        End If
    End Sub

    ''' <summary>
    ''' Spare types get no final circuit type choice, so the combo is hidden and left as it was.
    ''' </summary>
    Public Sub FillEOMKinds()
        ComboBoxEOMKinds.Visible = Not FC.IsSpare
        If Not FC.IsSpare Then
            ComboBoxEOMKinds.Items.Clear()
            Me.DIC_EOM_ID.Clear()
            ' Phase 1 lists single-phase circuit types; any other phase value lists the
            ' three-phase ones.
            If FC.Phase = 1 Then
                For Each it In Functions._ProjectData(False).SinglePhaseFinalCircuitTypes
                    If Not it.IsSpare Then
                        ComboBoxEOMKinds.Items.Add(it)
                        ' Dictionary.Add throws if two non-spare circuit types share an ID.
                        Me.DIC_EOM_ID.Add(it.ID, it)
                    End If
                Next
            Else
                For Each it In Functions._ProjectData(False).ThreePhaseFinalCircuitTypes
                    If Not it.IsSpare Then
                        ComboBoxEOMKinds.Items.Add(it)
                        Me.DIC_EOM_ID.Add(it.ID, it)
                    End If
                Next
            End If
            ' The indexer throws KeyNotFoundException when FC.EOM is not the ID of a non-spare
            ' type of the matching phase.
            ComboBoxEOMKinds.SelectedItem = DIC_EOM_ID(FC.EOM)
        End If
    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        If e.Node IsNot Nothing AndAlso TypeOf e.Node.Tag Is VALVANIXLoadType Then
            ' Set before the controls are filled so their change handlers ignore these
            ' programmatic updates.
            Selecting = True
            FC = e.Node.Tag
            CheckBoxVisible.Checked = FC.Visible
            TextBoxID.Text = FC.ID
            TextBoxDescription.Text = FC.Description
            TextBoxAbbreviation.Text = FC.Abbreviation
            ' Setting the index also runs ComboBoxType's handler, which shows or hides GroupBox1
            ' even while Selecting is True.
            ComboBoxType.SelectedIndex = FC.Type
            TextBoxWatts.Text = FC.Watts
            TextBoxPF.Text = FC.PF
            FillEOMKinds()
            Panel1.Visible = True
            Selecting = False
        Else
            ' Root nodes carry no load type, so selecting one clears FC and hides the editing
            ' panel.
            FC = Nothing
            Panel1.Visible = False
        End If
    End Sub

    Private Sub VALVANIXLoadTypesEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The trailing asterisk set by IsSave is the only unsaved-changes test; answering No
        ' closes without saving.
        If Me.Text.EndsWith("*") Then
            Dim result As DialogResult = MessageBox.Show("Save changes?", "Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
            If result = DialogResult.Yes Then
                ' The save runs synchronously. If it fails, its error is shown and the form stays
                ' open.
                Me.ToolStripButtonSave.PerformClick()
                If Me.Text.EndsWith("*") Then
                    e.Cancel = True
                End If
            ElseIf result = DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Image index 1 marks a visible type and 2 a hidden one, matching CheckBoxVisible's handler.
    ''' The tree must already contain its two root nodes, because this loop, Add and Save all index
    ''' them as 0 and 1.
    ''' </summary>
    Private Sub EditVALVANIXLoadTypes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Functions.SetCulture(True)
        opens.HideMenus()
        init_txt = Me.Text
        Dim dewats As New VALVANIXLoadTypes(GlobalData.FileVALVANIXLoadTypes)
        For Each it In dewats.SinglePhaseVALVANIXLoadTypes
            Dim nod As New TreeNode(it.TreeText)
            nod.Tag = it
            If it.Visible Then
                nod.ImageIndex = 1
                nod.SelectedImageIndex = 1
            Else
                nod.ImageIndex = 2
                nod.SelectedImageIndex = 2
            End If
            Me.TreeView1.Nodes.Item(0).Nodes.Add(nod)
        Next
        For Each it In dewats.ThreePhaseVALVANIXLoadTypes
            Dim nod As New TreeNode(it.TreeText)
            nod.Tag = it
            If it.Visible Then
                nod.ImageIndex = 1
                nod.SelectedImageIndex = 1
            Else
                nod.ImageIndex = 2
                nod.SelectedImageIndex = 2
            End If
            Me.TreeView1.Nodes.Item(1).Nodes.Add(nod)
        Next
        TreeView1.ExpandAll()

    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

        ' With nothing or a root node selected, only Add is offered; Add still does nothing when
        ' no node is selected.
        If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode Is TreeView1.Nodes.Item(0) Or TreeView1.SelectedNode Is TreeView1.Nodes.Item(1) Then
            Me.AddToolStripMenuItem.Enabled = True
            Me.DeleteToolStripMenuItem.Enabled = False
            Me.MoveDownToolStripMenuItem.Enabled = False
            Me.MoveUpToolStripMenuItem.Enabled = False
        Else
            Me.AddToolStripMenuItem.Enabled = True
            ' Tag.System is late-bound; system types cannot be deleted.
            Me.DeleteToolStripMenuItem.Enabled = Not TreeView1.SelectedNode.Tag.System
            Me.MoveDownToolStripMenuItem.Enabled = True
            Me.MoveUpToolStripMenuItem.Enabled = True
        End If

    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        If TreeView1.SelectedNode IsNot Nothing Then
            ' FC is the selected node's type, so this repeats the menu's System check before
            ' deleting.
            If FC.System Then
                MessageBox.Show("System types cannot be deleted!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If MessageBox.Show("Delete selected?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                    ' Only the tree changes here; the file loses the entry once the form is saved.
                    TreeView1.SelectedNode.Remove()
                    IsSave()
                End If
            End If
        End If
    End Sub

    Private Sub ToolStripButtonSave_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSave.Click
        Try
            Dim xroot As New XElement("VALVANIXLoadTypes")
            ' Root order then child order decides the file order: all single-phase entries, then
            ' all three-phase ones, each in the order set by Move Up and Move Down.
            For Each nod As TreeNode In TreeView1.Nodes
                For Each chinod As TreeNode In nod.Nodes
                    xroot.Add(chinod.Tag.XElement)
                Next
            Next
            xroot.Save(GlobalData.FileVALVANIXLoadTypes)
            ' Clearing the asterisk tells FormClosing there is nothing left to save; when an
            ' exception occurs, the title keeps its asterisk.
            Me.Text = init_txt
            MessageBox.Show("Save successful!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub TreeView1_KeyDown(sender As Object, e As KeyEventArgs) Handles TreeView1.KeyDown
        ' Only Ctrl+Alt+Shift+F12 pressed in the tree makes the ID box editable.
        If e.Alt And e.Control And e.Shift And e.KeyCode = Keys.F12 Then
            Me.TextBoxID.ReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' A right click first selects the node under the cursor, so the context menu and its actions
    ''' work on that node.
    ''' </summary>
    Private Sub TreeView1_MouseDown(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseDown
        If e.Button = MouseButtons.Right Then
            Dim cnode As TreeNode = TreeView1.GetNodeAt(e.Location)
            If cnode IsNot Nothing Then
                TreeView1.SelectedNode = cnode
            End If
        End If
    End Sub

    Private Sub TextBoxID_TextChanged(sender As Object, e As EventArgs) Handles TextBoxID.TextChanged
        If Not Selecting Then
            IsSave()
            ' Any ID edit also marks the type as System, which then blocks its deletion.
            FC.ID = TextBoxID.Text
            FC.System = True
        End If
    End Sub


    ''' <summary>
    ''' Expects a child node to be selected, because the menu enables Move Up only for non-root
    ''' nodes. For example, the node at index 2 is removed and reinserted at 1, and nothing happens
    ''' at index 0.
    ''' </summary>
    Private Sub MoveUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveUpToolStripMenuItem.Click
        Dim PNode As TreeNode = TreeView1.SelectedNode.Parent
        Dim SelNode As TreeNode = TreeView1.SelectedNode
        Dim i As Integer = SelNode.Index
        If i > 0 Then
            TreeView1.SelectedNode.Remove()
            PNode.Nodes.Insert(i - 1, SelNode)
            TreeView1.SelectedNode = PNode.Nodes(i - 1)
            IsSave()
        End If
    End Sub

    Private Sub MoveDownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveDownToolStripMenuItem.Click
        Dim PNode As TreeNode = TreeView1.SelectedNode.Parent
        Dim SelNode As TreeNode = TreeView1.SelectedNode
        Dim i As Integer = SelNode.Index
        ' With three children, index 2 is last and does not move. From index 0, removal leaves two
        ' nodes, and inserting at 1 places it after the former second node.
        If i < PNode.Nodes.Count - 1 Then
            TreeView1.SelectedNode.Remove()
            PNode.Nodes.Insert(i + 1, SelNode)
            TreeView1.SelectedNode = PNode.Nodes(i + 1)
            IsSave()
        End If
    End Sub

    ''' <summary>
    ''' Always builds the title from init_txt, so repeated calls leave one " *" rather than adding
    ''' more.
    ''' </summary>
    Sub IsSave()
        If init_txt = "" Then
            init_txt = Me.Text
        End If
        Me.Text = init_txt & " *"
    End Sub

    Private Sub TextBoxDescription_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDescription.TextChanged
        If Not Selecting Then
            IsSave()
            FC.Description = sender.Text
            ' Refreshes the node label, because TreeText is built from the type's fields.
            TreeView1.SelectedNode.Text = FC.TreeText
        End If
    End Sub

    Private Sub TextBoxAbbreviation_TextChanged(sender As Object, e As EventArgs) Handles TextBoxAbbreviation.TextChanged
        If Not Selecting Then
            IsSave()
            FC.Abbreviation = sender.Text
            TreeView1.SelectedNode.Text = FC.TreeText
        End If
    End Sub

    Private Sub ComboBoxEOMKinds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEOMKinds.SelectedIndexChanged
        If Not Selecting Then
            ' Only the chosen circuit type's ID is stored on the load type.
            FC.EOM = CType(ComboBoxEOMKinds.SelectedItem, FinalCircuitType).ID
            IsSave()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Copies the linked circuit type's description into the box; its TextChanged handler then
        ' stores it in FC and marks the form unsaved.
        TextBoxDescription.Text = DIC_EOM_ID(FC.EOM).Description
    End Sub

    Private Sub CheckBoxVisible_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxVisible.CheckedChanged
        If Not Selecting Then
            FC.Visible = CheckBoxVisible.Checked
            If FC.Visible Then
                ' Keeps the node icon in step with visibility, using the same indices as Load.
                TreeView1.SelectedNode.ImageIndex = 1
                TreeView1.SelectedNode.SelectedImageIndex = 1
            Else
                TreeView1.SelectedNode.ImageIndex = 2
                TreeView1.SelectedNode.SelectedImageIndex = 2
            End If
            IsSave()
        End If
    End Sub

    Private Sub ComboBoxType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxType.SelectedIndexChanged
        ' Runs even while Selecting is True, so GroupBox1 follows the type being loaded as well as
        ' user changes.
        Me.GroupBox1.Visible = Not ComboBoxType.SelectedIndex = 2
        If Not Selecting Then
            FC.Type = ComboBoxType.SelectedIndex
            IsSave()
        End If
    End Sub


    Private Sub TextBoxWatts_TextChanged(sender As Object, e As EventArgs) Handles TextBoxWatts.TextChanged
        If Not Selecting Then
            ' The form is marked unsaved for every keystroke, but only non-empty numeric text
            ' reaches FC.Watts, so cleared or invalid input keeps the previous value.
            IsSave()
            If sender.Text IsNot Nothing Then
                If sender.Text.length > 0 Then
                    If IsNumeric(sender.Text) Then
                        FC.Watts = sender.Text
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TextBoxPF_TextChanged(sender As Object, e As EventArgs) Handles TextBoxPF.TextChanged
        If Not Selecting Then
            ' Same rule as watts: the power factor changes only when the text is non-empty and
            ' numeric.
            IsSave()
            If sender.Text IsNot Nothing Then
                If sender.Text.length > 0 Then
                    If IsNumeric(sender.Text) Then
                        FC.PF = sender.Text
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim sv As New SaveFileDialog
        sv.Filter = "EOM ME data file|*.medat"
        If sv.ShowDialog() = DialogResult.OK Then
            ' Copies the file on disk rather than the tree, so unsaved edits are not included in
            ' the export.
            IO.File.Copy(GlobalData.FileVALVANIXLoadTypes, sv.FileName, True)
            MessageBox.Show("Export successful!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If MessageBox.Show("Please confirm the import. You data will be replaced!", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Dim sv As New OpenFileDialog
            sv.Filter = "EOM ME data file|*.medat"
            If sv.ShowDialog() = DialogResult.OK Then
                Try
                    ' Loading is only a check that the file is well-formed XML; its content is not
                    ' checked before it overwrites the current file.
                    Xml.Linq.XDocument.Load(sv.FileName)
                Catch ex As Exception
                    MessageBox.Show("Error:" & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
                IO.File.Copy(sv.FileName, GlobalData.FileVALVANIXLoadTypes, True)
                MessageBox.Show("Import successful! Please restart the software", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Clearing the title removes the asterisk, so FormClosing does not offer a save
                ' that would overwrite the imported file with the tree's old data.
                Me.Text = ""
                Me.Close()
            End If
        End If
    End Sub
End Class
End Namespace
