' Edits a library of consumption profile templates kept as an XML tree of categories and profile
' types. A TreeView mirrors that tree node for node: each node's Tag holds its XElement, and its
' Name marks the kind, "C" for a category and "T" for a profile. Edits in the name, hours, week
' and month controls are written straight into the selected node's XElement, and unsaved state is
' shown by a trailing asterisk in the window title. Save rebuilds the data file from the top-level
' nodes. OK turns the selected profile into a ConsumptionProfile, stores it in the owner's project
' data and hands it back through result and ResultHours. Nodes whose root is systemCat are left
' out of saving and are refused by the editing commands.
Imports System.ComponentModel
Imports ElectricalOMCommon

Public Class ConsumptionProfileTemplates

    ''' <summary>
    ''' Owner form; OK writes the chosen profile into its ProjectData.ConsumptionProfiles, so it
    ''' must be set before OK is pressed.
    ''' </summary>
    Public _main As main
    ''' <summary>
    ''' Output: set only when OK is pressed with a profile ("T") node selected; otherwise it keeps
    ''' whatever value it had before.
    ''' </summary>
    Public result As ConsumptionProfile
    ''' <summary>
    ''' Input: when set before the form loads, the profile node whose ID attribute equals this value
    ''' is preselected.
    ''' </summary>
    Public SelectID As String
    ''' <summary>
    ''' Output: the chosen profile's Hours attribute, converted implicitly from its string form.
    ''' </summary>
    Public ResultHours As Double

    ''' <summary>
    ''' Data file that LoadTypes reads, Save overwrites and the export and replace buttons copy to
    ''' or from.
    ''' </summary>
    Private file As String = Directories.Dir.ConsumpltionProfile.ToString + "cd.dat"

    ''' <summary>
    ''' Root node treated as read-only; IsSystem compares a node's root against it, and Save skips
    ''' it.
    ''' </summary>
    Private systemCat As TreeNode

    ''' <summary>
    ''' True while AfterSelect fills the editors from the selected node, so the change handlers do
    ''' not write those same values back or mark the form as unsaved.
    ''' </summary>
    Private UnderTreeSelect As Boolean

    ''' <summary>
    ''' Node remembered by clip-copy. It holds a reference, not a snapshot, so edits made before
    ''' pasting are carried into the paste.
    ''' </summary>
    Private copy_x As TreeNode

    ''' <summary>
    ''' Depth-first search for the profile node with the given ID. It does not stop at the first
    ''' match, so a later duplicate ID wins. Finding a match also enables OK.
    ''' </summary>
    Sub SelectNodeID(n As TreeNode, ID As String)
        If n.Name = "T" AndAlso TypeOf n.Tag Is XElement AndAlso CType(n.Tag, XElement).Attribute("ID") IsNot Nothing AndAlso CType(n.Tag, XElement).Attribute("ID").Value = ID Then
            TreeView1.SelectedNode = n
            OK_Button.Enabled = True
        Else
            For Each nn As TreeNode In n.Nodes
                SelectNodeID(nn, ID)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves the whole library first, so edits made in the form persist even when the dialog only
    ''' returns a profile.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Save()
        ' Categories or no selection produce no result, but the dialog still closes with OK.
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "T" Then
            result = New ConsumptionProfile
            Dim atr As XElement = TreeView1.SelectedNode.Tag

            result.Description = atr.Attribute("Name").Value
            result.ID = atr.Attribute("ID").Value
            ' Month must hold twelve and Week seven comma-separated values, matching the editors.
            ' For example, the default "100,...,100" fills MonthUsage(0) to MonthUsage(11) with
            ' 100.
            ResultHours = atr.Attribute("Hours").Value

            Dim i As Integer = 0
            For Each month_x In atr.Attribute("Month").Value.Split(",")
                result.MonthUsage(i) = month_x
                i += 1
            Next

            i = 0
            For Each sw In atr.Attribute("Week").Value.Split(",")
                result.WeekUsage(i) = sw
                i += 1
            Next
            ' Run after both arrays are filled, since the factor is derived from them.
            result.CalcYearDayFactor()

            ' The ID is the key, so picking the same template again replaces the project's stored
            ' copy instead of adding a duplicate.
            If _main.ProjectData.ConsumptionProfiles.ContainsKey(result.ID) Then
                _main.ProjectData.ConsumptionProfiles(result.ID) = result
            Else
                _main.ProjectData.ConsumptionProfiles.Add(result.ID, result)
            End If

        End If

        ' Set explicitly because double-clicking a node also calls this handler, not only the OK
        ' button.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The context-menu item nests the new category under the selected node, or adds it at the top
    ''' level when nothing is selected. The toolbar button always adds at the top level.
    ''' </summary>
    Private Sub AddCategoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddCategoryToolStripMenuItem.Click, ToolStripButtonAddCatogory.Click
        Dim newNode As New TreeNode("Category", 0, 0)
        Dim newX As New XElement("Category", New XAttribute("Name", "Category"))
        newNode.Tag = newX
        newNode.Name = "C"
        ' Both the XML and the tree are changed, which keeps Tag parentage in step with node
        ' parentage.
        If sender Is AddCategoryToolStripMenuItem Then
            If TreeView1.SelectedNode IsNot Nothing Then
                If IsSystem(TreeView1.SelectedNode) = True Then Exit Sub
                TreeView1.SelectedNode.Tag.Add(newX)
                TreeView1.SelectedNode.Nodes.Add(newNode)
            Else
                TreeView1.Nodes.Add(newNode)
            End If
        Else
            TreeView1.Nodes.Add(newNode)
        End If
        TreeView1.SelectedNode = newNode

        SetSave()
    End Sub

    ''' <summary>
    ''' The asterisk is the only unsaved-changes flag; FormClosing checks it and Save strips it.
    ''' </summary>
    Sub SetSave()
        If Not Text.EndsWith("*") Then Text += "*"
    End Sub

    ''' <summary>
    ''' Adds a profile with a fresh ID and default values: 5 hours and 100 for every month and
    ''' weekday.
    ''' </summary>
    Private Sub AddLoadDensityTypeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddLoadDensityTypeToolStripMenuItem.Click, ToolStripButtonAddDensity.Click
        If TreeView1.SelectedNode IsNot Nothing Then
            If IsSystem(TreeView1.SelectedNode) = True Then Exit Sub

            Dim parentNode As TreeNode

            ' With a profile selected, the new one becomes its sibling inside the same category.
            If TreeView1.SelectedNode.Name = "T" Then
                parentNode = TreeView1.SelectedNode.Parent
            Else
                parentNode = TreeView1.SelectedNode
            End If

            Dim newNode As New TreeNode("Profile", 1, 1)
            Dim newX As New XElement("Type",
                                     New XAttribute("ID", getGUID(False)),
                                     New XAttribute("Name", "Profile"),
                                     New XAttribute("Hours", "5"),
                                     New XAttribute("Month", "100,100,100,100,100,100,100,100,100,100,100,100"),
                                     New XAttribute("Week", "100,100,100,100,100,100,100")
                                    )
            newNode.Tag = newX
            newNode.Name = "T"
            parentNode.Tag.Add(newX)
            parentNode.Nodes.Add(newNode)
            TreeView1.SelectedNode = newNode

            SetSave()
        End If
    End Sub

    ''' <summary>
    ''' The file is rewritten from the top-level nodes' XElements, which already include every edit
    ''' made in the form. Deleted nodes are simply absent.
    ''' </summary>
    Sub Save()
        Dim doc As New XDocument
        doc.Add(New XElement("Categories"))
        For Each node As TreeNode In TreeView1.Nodes
            ' Entries under the system root are never written to the file.
            If node IsNot systemCat Then
                doc.Root.Add(node.Tag)
            End If
        Next
        doc.Save(file)
        ' Clears the unsaved flag by removing every asterisk from the title.
        Text = Text.Replace("*", "")
    End Sub

    ''' <summary>
    ''' Builds child nodes recursively from the category's XElement. Elements named "Type" become
    ''' leaf profile nodes with image 1; any other element becomes a category with image 0 and is
    ''' descended into. When gen_guid is set, existing ID attributes are replaced so that imported
    ''' entries cannot clash with existing ones.
    ''' </summary>
    Sub LoadCategory(t As TreeNode, gen_guid As Boolean)
        Dim x As XElement = t.Tag
        For Each d As XElement In x.Elements
            Dim newNode As New TreeNode(d.Attribute("Name").Value, 1, 1)
            newNode.Tag = d

            If gen_guid = True Then
                If d.Attribute("ID") IsNot Nothing Then
                    d.Attribute("ID").Value = getGUID(False)
                End If
            End If

            t.Nodes.Add(newNode)
            ' The node is attached before recursing, so deeper levels hang off a node that is
            ' already in the tree.
            If d.Name.ToString = "Type" Then
                newNode.Name = "T"
            Else
                newNode.Name = "C"
                newNode.ImageIndex = 0
                newNode.SelectedImageIndex = 0
                LoadCategory(newNode, gen_guid)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Three modes. With import_file, that file is appended to the current tree with regenerated
    ''' IDs. With replace, the tree is cleared and reloaded from the data file. With neither, the
    ''' data file is appended without clearing, so the caller must first remove nodes it does not
    ''' want duplicated.
    ''' </summary>
    Sub LoadTypes(Optional import_file As String = Nothing, Optional replace As Boolean = False)
        TreeView1.BeginUpdate()

        Dim gen_guid As Boolean = False

        Dim path As String = file
        If import_file IsNot Nothing Then
            path = import_file
            gen_guid = True
        ElseIf replace = True Then
            systemCat = Nothing
            TreeView1.Nodes.Clear()
        End If

        If System.IO.File.Exists(path) Then
            Dim doc As XDocument = XDocument.Load(path)
            For Each d As XElement In doc.Root.Elements
                Dim newNode As New TreeNode(d.Attribute("Name").Value, 0, 0)
                If gen_guid = True Then
                    If d.Attribute("ID") IsNot Nothing Then
                        d.Attribute("ID").Value = getGUID(False)
                    End If
                End If
                newNode.Tag = d
                newNode.Name = "C"
                LoadCategory(newNode, gen_guid)
                TreeView1.Nodes.Add(newNode)
            Next
        End If

        ' Selecting the first node raises AfterSelect, which fills the editors. An empty tree
        ' hides the editor panel instead.
        If TreeView1.Nodes.Count > 0 Then
            TreeView1.SelectedNode = TreeView1.Nodes(0)
        Else
            Panel1.Visible = False
        End If

        TreeView1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Walks up to the node's root and reports whether that root is systemCat. Editing, adding,
    ''' deleting and pasting all refuse nodes for which this returns True.
    ''' </summary>
    Function IsSystem(node As TreeNode) As Boolean
        Dim root As TreeNode = node
        Do While root.Parent IsNot Nothing
            root = root.Parent
        Loop
        If root Is systemCat Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Only an asterisk in the title triggers the prompt. Yes saves, No discards the edits, and
    ''' Cancel keeps the form open.
    ''' </summary>
    Private Sub LoadDensityTemplates_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Text.EndsWith("*") Then
            Select Case MessageBox.Show("Save changes?", "Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Yes
                    Save()
                Case DialogResult.Cancel
                    e.Cancel = True
            End Select
        End If
    End Sub

    ''' <summary>
    ''' OK is disabled after LoadTypes, because that call's first-node selection may have enabled
    ''' it. Only a successful SelectID match turns it back on.
    ''' </summary>
    Private Sub LoadDensityTemplates_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call SetCulture(True)
        LoadTypes()

        OK_Button.Enabled = False

        If SelectID IsNot Nothing Then
            For Each node As TreeNode In TreeView1.Nodes
                SelectNodeID(node, SelectID)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Syncs the editors, panels and command buttons with the new selection.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        Panel1.Visible = TreeView1.SelectedNode IsNot Nothing
        Panel2.Visible = TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "T"

        If TreeView1.Nodes.Count > 0 Then
            ' Copy and paste are never offered on the first root node. Paste also needs a category
            ' outside the system root.
            ToolStripButtonCCOPY.Enabled = TreeView1.SelectedNode IsNot TreeView1.Nodes(0) AndAlso TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode.Tag Is XElement AndAlso (TreeView1.SelectedNode.Name = "C" OrElse TreeView1.SelectedNode.Name = "T")
            ClipCopyToolStripMenuItem.Enabled = TreeView1.SelectedNode IsNot TreeView1.Nodes(0) AndAlso TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode.Tag Is XElement AndAlso (TreeView1.SelectedNode.Name = "C" OrElse TreeView1.SelectedNode.Name = "T")
            ClipPasteToolStripMenuItem.Enabled = TreeView1.SelectedNode IsNot TreeView1.Nodes(0) AndAlso TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode.Tag Is XElement AndAlso TreeView1.SelectedNode.Name = "C" AndAlso IsSystem(TreeView1.SelectedNode) = False
            ToolStripButtonClipPaste.Enabled = TreeView1.SelectedNode IsNot TreeView1.Nodes(0) AndAlso TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode.Tag Is XElement AndAlso TreeView1.SelectedNode.Name = "C" AndAlso IsSystem(TreeView1.SelectedNode) = False
        End If

        OK_Button.Enabled = TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "T"

        If TreeView1.SelectedNode IsNot Nothing Then
            ' The guard stops the ValueChanged and TextChanged handlers below from echoing these
            ' loads back into the XML.
            UnderTreeSelect = True
            If TreeView1.SelectedNode.Name = "C" Then
                TextBoxName.Text = TreeView1.SelectedNode.Tag.Attribute("Name").Value
            ElseIf TreeView1.SelectedNode.Name = "T" Then
                TextBoxName.Text = TreeView1.SelectedNode.Tag.Attribute("Name").Value
                NumericUpDownHours.Value = TreeView1.SelectedNode.Tag.Attribute("Hours").Value
                Dim monthValues As String() = TreeView1.SelectedNode.Tag.Attribute("Month").Value.ToString.Split(",")
                Dim weekValues As String() = TreeView1.SelectedNode.Tag.Attribute("Week").Value.ToString.Split(",")
                ' The week and month controls are found by name plus index, so the number of
                ' stored values decides how many controls are filled. Seven week values fill
                ' NumericUpDownWeek1 to NumericUpDownWeek7.
                For i As Integer = 1 To weekValues.Length
                    CType(GroupBoxWeeks.Controls.Find("NumericUpDownWeek" & i, False)(0), NumericUpDownNoScroll).Value = weekValues(i - 1)
                Next

                For i As Integer = 1 To monthValues.Length
                    CType(GroupBoxMonths.Controls.Find("NumericUpDownMonth" & i, False)(0), NumericUpDownNoScroll).Value = monthValues(i - 1)
                Next

            End If
            UnderTreeSelect = False

            ' Everything stays viewable under the system root, but the edit panel and the add,
            ' copy and delete buttons are disabled there.
            Dim selected As Boolean = IsSystem(TreeView1.SelectedNode) = False

            Panel1.Enabled = selected
            ToolStripButtonAddDensity.Enabled = selected
            ToolStripButtonCopy.Enabled = selected
            ToolStripButtonDelete.Enabled = selected
        End If
    End Sub

    ''' <summary>
    ''' Renaming updates both the tree label and the Name attribute that Save writes, for categories
    ''' and profiles alike.
    ''' </summary>
    Private Sub TextBoxName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxName.TextChanged
        If UnderTreeSelect = False Then
            If TreeView1.SelectedNode IsNot Nothing Then
                If sender Is TextBoxName Then
                    TreeView1.SelectedNode.Text = sender.Text
                    TreeView1.SelectedNode.Tag.Attribute("Name").Value = sender.Text
                End If
                SetSave()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the hours value as text in the Hours attribute of profile nodes only.
    ''' </summary>
    Private Sub NumericUpDownHours_TextChanged(sender As Object, e As EventArgs) Handles NumericUpDownHours.ValueChanged
        If UnderTreeSelect = False Then
            If TreeView1.SelectedNode IsNot Nothing Then
                If TreeView1.SelectedNode.Name = "T" Then
                    TreeView1.SelectedNode.Tag.Attribute("Hours").Value = NumericUpDownHours.Value
                    SetSave()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any weekday change rewrites the whole Week attribute from all seven controls in order, for
    ''' example "100,100,100,100,100,50,50".
    ''' </summary>
    Private Sub weeks_numeric_change(sender As Object, e As EventArgs) Handles NumericUpDownWeek7.ValueChanged,
        NumericUpDownWeek6.ValueChanged, NumericUpDownWeek5.ValueChanged,
        NumericUpDownWeek4.ValueChanged, NumericUpDownWeek3.ValueChanged,
        NumericUpDownWeek2.ValueChanged, NumericUpDownWeek1.ValueChanged

        If UnderTreeSelect = False Then
            If TreeView1.SelectedNode IsNot Nothing Then
                If TreeView1.SelectedNode.Name = "T" Then
                    Dim weekValues As String
                    weekValues = NumericUpDownWeek1.Value & "," & NumericUpDownWeek2.Value & "," & NumericUpDownWeek3.Value & "," & NumericUpDownWeek4.Value & "," & NumericUpDownWeek5.Value & "," & NumericUpDownWeek6.Value & "," & NumericUpDownWeek7.Value

                    TreeView1.SelectedNode.Tag.Attribute("Week").Value = weekValues
                    SetSave()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Month edits work like week edits: all twelve controls are joined, in order, into the Month
    ''' attribute.
    ''' </summary>
    Private Sub months_numeric_change(sender As Object, e As EventArgs) Handles NumericUpDownMonth12.ValueChanged,
        NumericUpDownMonth11.ValueChanged, NumericUpDownMonth10.ValueChanged,
        NumericUpDownMonth9.ValueChanged, NumericUpDownMonth8.ValueChanged,
        NumericUpDownMonth7.ValueChanged, NumericUpDownMonth6.ValueChanged,
        NumericUpDownMonth5.ValueChanged, NumericUpDownMonth4.ValueChanged,
        NumericUpDownMonth3.ValueChanged, NumericUpDownMonth2.ValueChanged,
        NumericUpDownMonth1.ValueChanged

        If UnderTreeSelect = False Then
            If TreeView1.SelectedNode IsNot Nothing Then
                If TreeView1.SelectedNode.Name = "T" Then
                    Dim monthValues As String
                    monthValues = NumericUpDownMonth1.Value & "," & NumericUpDownMonth2.Value & "," & NumericUpDownMonth3.Value & "," & NumericUpDownMonth4.Value & "," & NumericUpDownMonth5.Value & "," & NumericUpDownMonth6.Value & "," & NumericUpDownMonth7.Value & "," & NumericUpDownMonth8.Value & "," & NumericUpDownMonth9.Value & "," & NumericUpDownMonth10.Value & "," & NumericUpDownMonth11.Value & "," & NumericUpDownMonth12.Value

                    TreeView1.SelectedNode.Tag.Attribute("Month").Value = monthValues
                    SetSave()
                End If
            End If
        End If
    End Sub

    Private Sub ToolStripButtonSave_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSave.Click
        Save()
    End Sub

    ''' <summary>
    ''' Decides which context-menu items apply to the node that the right-click handlers below have
    ''' just selected.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' The menu is not shown at all on system nodes.
        e.Cancel = TreeView1.SelectedNode IsNot Nothing AndAlso IsSystem(TreeView1.SelectedNode)
        AddLoadDensityTypeToolStripMenuItem.Enabled = TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "C"
        AddCategoryToolStripMenuItem.Enabled = TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.Name = "C"
        CopyToolStripMenuItem.Enabled = TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "T"
        DeleteToolStripMenuItem.Enabled = TreeView1.SelectedNode IsNot Nothing

    End Sub

    ''' <summary>
    ''' Duplicates a profile as a sibling in the same category, with " clone" appended to its name
    ''' and a new ID. The copy is a separate element, so later edits to either one do not affect the
    ''' other.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click, ToolStripButtonCopy.Click
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "T" Then
            If IsSystem(TreeView1.SelectedNode) = True Then Exit Sub
            Dim atr As XElement = New XElement(CType(TreeView1.SelectedNode.Tag, XElement))
            atr.Attribute("Name").Value = TreeView1.SelectedNode.Text & " clone"
            If atr.Attribute("ID") IsNot Nothing Then
                atr.Attribute("ID").Value = getGUID(False)
            Else
                atr.Add(New XAttribute("ID", getGUID(False)))
            End If

            Dim newNode As New TreeNode(atr.Attribute("Name").Value, 1, 1)
            newNode.Tag = atr
            newNode.Name = "T"
            TreeView1.SelectedNode.Parent.Nodes.Add(newNode)
            TreeView1.SelectedNode.Parent.Tag.Add(atr)

            SetSave()
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then detaches the XElement from its parent and removes the node.
    ''' Removing a category removes its whole subtree in both the XML and the tree.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click, ToolStripButtonDelete.Click
        If TreeView1.SelectedNode IsNot Nothing Then
            Dim node As TreeNode = TreeView1.SelectedNode
            If IsSystem(node) = True Then Exit Sub
            If MessageBox.Show("Please confirm!", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.OK Then Exit Sub
            If TypeOf node.Tag Is XElement AndAlso CType(node.Tag, XElement).Parent IsNot Nothing Then
                CType(node.Tag, XElement).Remove()
            End If
            node.Remove()
            SetSave()
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a profile confirms it through the OK path, but only if it was already the
    ''' selected node.
    ''' </summary>
    Private Sub TreeView1_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
        If e.Node IsNot Nothing AndAlso e.Node.Name = "T" Then
            If TreeView1.SelectedNode Is e.Node Then
                TreeView1.SelectedNode = e.Node
                OK_Button_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A right-click selects the node under the cursor, so the context menu acts on that node.
    ''' </summary>
    Private Sub TreeView1_MouseClick(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseClick
        If e.Button = MouseButtons.Right Then
            Dim n As TreeNode = TreeView1.GetNodeAt(e.Location)
            If n IsNot Nothing Then TreeView1.SelectedNode = n
        End If
    End Sub

    ''' <summary>
    ''' Exports by copying the data file, which must therefore be saved first for pending edits to
    ''' be included.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ToolStripButtonSave.Enabled Then ToolStripButtonSave.PerformClick()
        Dim d As New SaveFileDialog
        d.Filter = "ElectricalOM data file|*.eomdat"
        d.FileName = "ConsumptionProfileTemplates_Export.eomdat"
        If d.ShowDialog(Me) = DialogResult.OK Then
            System.IO.File.Copy(file, d.FileName, True)
            MessageBox.Show("Export successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Appends the chosen file's categories with regenerated IDs. Nothing is written until Save.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim d As New OpenFileDialog
        d.Filter = "ElectricalOM data file|*.eomdat"
        If d.ShowDialog(Me) = DialogResult.OK Then
            LoadTypes(d.FileName)
            SetSave()
            MessageBox.Show("Import successfully! Please click Save, to maintain the changes", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the data file on disk right away with the chosen file, keeping its IDs, then
    ''' rebuilds the tree from it.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim d As New OpenFileDialog
        d.Filter = "ElectricalOM data file|*.eomdat"
        If d.ShowDialog(Me) = DialogResult.OK Then
            If MessageBox.Show("This will replace the existing list. Please confirm", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.OK Then Exit Sub
            System.IO.File.Copy(d.FileName, file, True)
            LoadTypes(, True)
            SetSave()
            MessageBox.Show("Import replace successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Stores the selected category or profile for a later paste.
    ''' </summary>
    Private Sub ClipCopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClipCopyToolStripMenuItem.Click, ToolStripButtonCCOPY.Click
        If TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode.Tag Is XElement Then
            copy_x = TreeView1.SelectedNode
        End If
    End Sub

    ''' <summary>
    ''' A category can be pasted at the top level when nothing is selected. Anything can be pasted
    ''' into a non-system category.
    ''' </summary>
    Private Sub ClipPasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClipPasteToolStripMenuItem.Click, ToolStripButtonClipPaste.Click
        Dim allow As Boolean = False
        If TreeView1.SelectedNode Is Nothing Then
            allow = copy_x IsNot Nothing AndAlso copy_x.Name = "C"
        ElseIf IsSystem(TreeView1.SelectedNode) = False AndAlso TreeView1.SelectedNode.Name.StartsWith("C") Then
            allow = True
        End If

        If allow = False OrElse copy_x Is Nothing Then Exit Sub

        Dim x As XElement = New XElement(CType(copy_x.Tag, XElement))
        ' A unique suffix makes the pasted name distinct, so SelectNode can find the new node by
        ' its text after the reload.
        x.Attribute("Name").Value = x.Attribute("Name").Value & " copy" & getGUID(True)
        Dim copyval As String = x.Attribute("Name").Value
        ' Every ID in the copied subtree is replaced, so no pasted profile shares an ID with its
        ' source.
        FixXelementGuid(x)
        ' Only the XML is extended here; the save and reload below rebuild the tree nodes,
        ' including the children of a pasted category.
        If TreeView1.SelectedNode Is Nothing Then
            Dim newD As New TreeNode() With {
                .Text = copyval,
                .Name = "C",
                .Tag = x
            }
            TreeView1.Nodes.Add(newD)
        ElseIf TreeView1.SelectedNode.Name = "C" Then
            TreeView1.SelectedNode.Tag.Add(x)
        Else
            Exit Sub
        End If

        ' The paste is saved to the file, then every non-system root is removed and the tree is
        ' reloaded from that file.
        Save()

        Dim l As New List(Of TreeNode)
        For Each n As TreeNode In TreeView1.Nodes
            If IsSystem(n) = False Then l.Add(n)
        Next

        For Each n As TreeNode In l
            n.Remove()
        Next
        LoadTypes()

        ' The search skips the first root, so a paste that lands there is not selected.
        For Each n As TreeNode In TreeView1.Nodes
            If n IsNot TreeView1.Nodes(0) Then
                SelectNode(n, copyval)
                If TreeView1.SelectedNode IsNot Nothing Then TreeView1.SelectedNode.EnsureVisible()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Selects nodes by display text, depth-first. It does not stop at a match, so the last
    ''' matching node ends up selected.
    ''' </summary>
    Sub SelectNode(n As TreeNode, txt As String)
        If n.Text = txt Then
            TreeView1.SelectedNode = n
        Else
            For Each nn As TreeNode In n.Nodes
                SelectNode(nn, txt)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Recursively replaces the ID attribute on the element and on every descendant that has one.
    ''' </summary>
    Sub FixXelementGuid(x As XElement)
        If x.Attribute("ID") IsNot Nothing Then x.Attribute("ID").Value = getGUID(False)
        For Each xx As XElement In x.Elements
            FixXelementGuid(xx)
        Next
    End Sub

    ''' <summary>
    ''' A right-click on empty space clears the selection, so the context menu's Add Category adds a
    ''' top-level category.
    ''' </summary>
    Private Sub TreeView1_MouseDown(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseDown
        If e.Button = MouseButtons.Right Then
            Dim n As TreeNode = TreeView1.GetNodeAt(e.Location)
            If n Is Nothing Then TreeView1.SelectedNode = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Drops the reference to the owner form when the form closes.
    ''' </summary>
    Private Sub ConsumptionProfileTemplates_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        _main = Nothing
    End Sub

End Class
