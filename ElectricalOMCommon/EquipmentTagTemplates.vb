' Edits a two-level list of equipment tag types: categories that hold types, each type with a name
' and an ARGB color, kept as XML in a file. Each tree node holds its XElement in Tag, so edits
' change the node text and the XML element together, and Save rebuilds the file from the top-level
' nodes' elements. A trailing asterisk on the window title marks unsaved changes: SetSave adds it,
' Save strips it, and closing the form prompts while it is there. Choosing a type and confirming
' leaves "Name|Color" for the caller through SelectedEquipmentTag. Export, import and replace act
' on the whole file.
Imports System.ComponentModel
Imports System.IO

Public Class EquipmentTagTemplates
    ''' <summary>
    ''' The path is plain string concatenation, so the directory text must already end with a
    ''' separator.
    ''' </summary>
    Private typesFile As String = Directories.Dir.EquipmentTagTypes.ToString & "eqt.dat"
    ' Mono drops a tree's selection when the dialog's window goes, so the type taken is kept here for the caller.
    Private takenTag As String
    ''' <summary>
    ''' Save runs on every OK, even with no edits. The tag is captured before Close so the caller
    ''' can still read it afterwards.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Save()
        takenTag = SelectedEquipmentTag()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' The color part is the ARGB integer as text. For example, a new type gives "Equipment|" plus
    ''' Color.Black.ToArgb, which is "Equipment|-16777216". The taken value is used only when
    ''' nothing is selected, and "" comes back when neither is available.
    ''' </summary>
    Public Function SelectedEquipmentTag() As String
        If TreeView1.SelectedNode Is Nothing AndAlso takenTag IsNot Nothing Then Return takenTag
        If TreeView1.SelectedNode IsNot Nothing Then
            Return TreeView1.SelectedNode.Tag.Attribute("Name").Value & "|" & TreeView1.SelectedNode.Tag.Attribute("Color").Value
        End If

        Return ""
    End Function
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub AddCategoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddCategoryToolStripMenuItem.Click, ToolStripButtonAddCatogory.Click
        ' Node Name "C" marks a category and "T" marks a type, and every other handler branches on
        ' it. Image index 0 is used for categories and 1 for types.
        Dim node As TreeNode = New TreeNode("Category", 0, 0)
        Dim xelm As XElement = New XElement("Category", New XAttribute("Name", "Category"))
        node.Tag = xelm
        node.Name = "C"
        TreeView1.Nodes.Add(node)
        TreeView1.SelectedNode = node
        SetSave()
    End Sub
    Public Sub SetSave()
        If Not Me.Text.EndsWith("*") Then
            Me.Text = Me.Text & "*"
        End If
    End Sub
    ''' <summary>
    ''' With a type selected, the new type goes into that type's parent category. The element is
    ''' added to the category's XElement as well as to the tree, otherwise Save would not write it.
    ''' </summary>
    Private Sub AddLoadDensityTypeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddLoadDensityTypeToolStripMenuItem.Click, ToolStripButtonAddDensity.Click
        If TreeView1.SelectedNode IsNot Nothing Then
            Dim category As TreeNode
            If TreeView1.SelectedNode.Name = "T" Then
                category = TreeView1.SelectedNode.Parent
            Else
                category = TreeView1.SelectedNode
            End If
            Dim node As TreeNode = New TreeNode("Equipment", 1, 1)
            Dim xelm As XElement = New XElement("Type", New XAttribute("Name", "Equipment"), New XAttribute("Color", Color.Black.ToArgb))
            node.Tag = xelm
            node.Name = "T"

            category.Tag.Add(xelm)

            category.Nodes.Add(node)
            TreeView1.SelectedNode = node
            SetSave()
        End If
    End Sub
    ''' <summary>
    ''' Elements that already have a parent are copied by LINQ to XML when added. The node tags
    ''' therefore keep pointing at the same elements, and later edits still reach the next Save.
    ''' </summary>
    Public Sub Save()
        Dim xdoc As New XDocument
        xdoc.Add(New XElement("Categories"))
        For Each node As TreeNode In TreeView1.Nodes
            xdoc.Root.Add(node.Tag)
        Next

        xdoc.Save(typesFile)
        ' Replace removes every asterisk in the title, not only the trailing one.
        Me.Text = Me.Text.Replace("*", "")
    End Sub
    ''' <summary>
    ''' With an import file and no replace, the file's categories are appended after the existing
    ''' nodes. This merges the lists and can create duplicate names. Selecting the first node raises
    ''' AfterSelect, which shows Panel1; an empty tree hides it.
    ''' </summary>
    Public Sub LoadTypes(Optional ByVal import_file As String = Nothing, Optional ByVal replace As Boolean = False)
        Dim load_file As String = typesFile
        If import_file IsNot Nothing Then load_file = import_file
        If replace Then TreeView1.Nodes.Clear()
        TreeView1.BeginUpdate()

        If File.Exists(load_file) Then
            Dim xdoc As XDocument = XDocument.Load(load_file)
            For Each xelm As XElement In xdoc.Root.Elements
                Dim node As TreeNode = New TreeNode(xelm.Attribute("Name").Value, 0, 0)
                node.Tag = xelm
                node.Name = "C"
                For Each typeElm As XElement In xelm.Elements
                    ' Color is not read here. AfterSelect falls back to black when a type has no
                    ' Color attribute.
                    Dim subnode As TreeNode = New TreeNode(typeElm.Attribute("Name").Value, 1, 1)
                    subnode.Tag = typeElm
                    subnode.Name = "T"
                    node.Nodes.Add(subnode)
                Next
                TreeView1.Nodes.Add(node)
            Next
        End If
        If TreeView1.Nodes.Count > 0 Then
            TreeView1.SelectedNode = TreeView1.Nodes(0)
        Else
            Panel1.Visible = False
        End If
        TreeView1.EndUpdate()
    End Sub
    ''' <summary>
    ''' Yes saves and closes, No closes and discards the edits, and Cancel keeps the form open. The
    ''' MsgBoxResult values compared here share their numbers with DialogResult.
    ''' </summary>
    Private Sub LoadDensityTemplates_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Text.EndsWith("*") Then
            Dim result As DialogResult = MessageBox.Show("Save changes?", "Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If result = MsgBoxResult.Yes Then
                Save()

            ElseIf result = MsgBoxResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub LoadDensityTemplates_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadTypes()
        ' OK stays disabled until AfterSelect sees a type node selected.
        Me.OK_Button.Enabled = False
    End Sub

    ''' <summary>
    ''' Set while AfterSelect fills the text box, so the resulting TextChanged does not write the
    ''' name back or mark the form unsaved.
    ''' </summary>
    Private UnderTreeSelect As Boolean
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        Panel1.Visible = TreeView1.SelectedNode IsNot Nothing
        Me.OK_Button.Enabled = TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "T"


        If TreeView1.SelectedNode IsNot Nothing Then
            UnderTreeSelect = True
            If TreeView1.SelectedNode.Name = "C" Then
                Label1.Text = "Category"
                Me.TextBoxName.Text = TreeView1.SelectedNode.Tag.Attribute("Name").Value
                Me.Button2.Visible = False
                Me.Label2.Visible = False
            ElseIf TreeView1.SelectedNode.Name = "T" Then
                Label1.Text = "Equipment type"
                Me.TextBoxName.Text = TreeView1.SelectedNode.Tag.Attribute("Name").Value
                ' The stored value is parsed back with CInt. It must be the integer that ToArgb
                ' produced.
                If TreeView1.SelectedNode.Tag.Attribute("Color") IsNot Nothing Then
                    Me.Button2.BackColor = Color.FromArgb(CInt(TreeView1.SelectedNode.Tag.Attribute("Color").Value))
                Else
                    Me.Button2.BackColor = Color.Black
                End If
                Me.Button2.Visible = True
                Me.Label2.Visible = True
            End If
            UnderTreeSelect = False
        End If

    End Sub

    ''' <summary>
    ''' A rename updates both the node text and the element's Name attribute, so the tree and the
    ''' saved XML stay in step.
    ''' </summary>
    Private Sub TextBoxName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxName.TextChanged
        If UnderTreeSelect = False AndAlso TreeView1.SelectedNode IsNot Nothing Then
            If sender Is TextBoxName Then
                TreeView1.SelectedNode.Text = sender.Text
                TreeView1.SelectedNode.Tag.Attribute("Name").Value = sender.Text
            End If
            SetSave()
        End If
    End Sub

    Private Sub ToolStripButtonSave_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSave.Click
        Save()

    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' The context menu allows adding a type only on a category. The toolbar button can also
        ' add one while a type is selected, through that type's parent.
        AddLoadDensityTypeToolStripMenuItem.Enabled = TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "C"
        CopyToolStripMenuItem.Enabled = TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "T"
        DeleteToolStripMenuItem.Enabled = TreeView1.SelectedNode IsNot Nothing

    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click, ToolStripButtonCopy.Click
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "T" Then
            ' The XElement copy constructor makes a deep, independent copy, so the Color attribute
            ' is kept. For example, "Motor" becomes "Motor copy" in the same category, and the
            ' selection stays on the original.
            Dim xelm As XElement = New XElement(DirectCast(TreeView1.SelectedNode.Tag, XElement))
            xelm.Attribute("Name").Value = TreeView1.SelectedNode.Text & " copy"
            Dim node As TreeNode = New TreeNode(xelm.Attribute("Name").Value, 1, 1)

            node.Tag = xelm
            node.Name = "T"


            TreeView1.SelectedNode.Parent.Nodes.Add(node)
            TreeView1.SelectedNode.Parent.Tag.Add(xelm)
            SetSave()

        End If
    End Sub

    ''' <summary>
    ''' A category's element is removed together with its child types, just as removing the node
    ''' drops its child nodes. The Parent check skips new categories, whose elements were never
    ''' attached to a document.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click, ToolStripButtonDelete.Click
        If TreeView1.SelectedNode IsNot Nothing Then
            Dim tmpNode As TreeNode = TreeView1.SelectedNode
            If MessageBox.Show("Please confirm!", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                If TypeOf tmpNode.Tag Is XElement Then
                    If tmpNode.Tag.Parent IsNot Nothing Then
                        DirectCast(tmpNode.Tag, XElement).Remove()
                    End If
                End If
                tmpNode.Remove()
                SetSave()
            End If

        End If
    End Sub

    Private Sub TreeView1_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
        ' The node must already be selected, so the first click of the double-click has run
        ' AfterSelect. Confirming then goes through the same path as OK, including Save.
        If e.Node IsNot Nothing AndAlso e.Node.Name = "T" AndAlso TreeView1.SelectedNode Is e.Node Then
            TreeView1.SelectedNode = e.Node
            OK_Button_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Right-clicking selects the node under the cursor before the context menu opens, so Opening
    ''' and the menu actions work on that node.
    ''' </summary>
    Private Sub TreeView1_MouseClick(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim tmpnode As TreeNode = TreeView1.GetNodeAt(e.Location)

            If tmpnode IsNot Nothing Then
                TreeView1.SelectedNode = tmpnode
            End If

        End If
    End Sub

    ''' <summary>
    ''' Closes with OK but no selection. The caller then gets "" from SelectedEquipmentTag unless a
    ''' type was taken earlier by this instance. FormClosing still asks about unsaved changes.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TreeView1.SelectedNode = Nothing

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "T" Then
            Dim colordialogue As ColorDialog = New ColorDialog
            If colordialogue.ShowDialog() = DialogResult.OK Then
                Button2.BackColor = colordialogue.Color
                ' The color is stored as its ARGB integer in string form, which matches what
                ' AfterSelect and SelectedEquipmentTag read back.
                Dim xelm As XElement = TreeView1.SelectedNode.Tag
                If xelm.Attribute("Color") Is Nothing Then
                    xelm.Add(New XAttribute("Color", colordialogue.Color.ToArgb))
                Else
                    xelm.Attribute("Color").Value = colordialogue.Color.ToArgb()
                End If
                SetSave()
            End If

        End If
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If ToolStripButtonSave.Enabled Then ToolStripButtonSave.PerformClick()

        Dim SaveFileDialog1 As SaveFileDialog = New SaveFileDialog
        SaveFileDialog1.Filter = "ElectricalOM data file|*.eomdat"
        SaveFileDialog1.FileName = "EquipmentTypeTemplates_Export.eomdat"
        If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The export copies the file on disk, so it contains only what has been saved, not
            ' pending edits.
            File.Copy(typesFile, SaveFileDialog1.FileName, True)
            MessageBox.Show("Export successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim OpenFileDialog1 As OpenFileDialog = New OpenFileDialog
        OpenFileDialog1.Filter = "ElectricalOM data file|*.eomdat"

        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Imported categories are only merged into the tree. They reach disk only after a
            ' later Save, hence the asterisk and the message.
            LoadTypes(OpenFileDialog1.FileName)
            SetSave()
            MessageBox.Show("Import successfully! Please click Save, to maintain the changes", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        'Replace
        Dim OpenFileDialog1 As OpenFileDialog = New OpenFileDialog
        OpenFileDialog1.Filter = "ElectricalOM data file|*.eomdat"

        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If MessageBox.Show("This will replace the existing list. Please confirm", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                ' The types file is overwritten before the dialog reloads from it, so the previous
                ' list is gone from disk even if the user later declines to save.
                File.Copy(OpenFileDialog1.FileName, typesFile, True)
                LoadTypes(, True)

                SetSave()
                MessageBox.Show("Import replace successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub


End Class
