' Edits a tree of load-density templates in which each TreeNode carries an XElement in its Tag,
' with categories named "C" and types named "T". Every tree edit is mirrored on the XElement tree
' so that Save can write the Tags of the root nodes under a "Categories" root in the user file.
' LoadTypes builds the tree from that file or from an imported one, and puts a read-only "System
' types" root from a second file at the top, held in systemCat, which IsSystem uses to block edits
' under it. Selecting a node fills the editor controls; edits write attributes back and add an
' asterisk to the title, which drives the save prompt on closing. Merge, clone and clip copy/paste
' change nodes and elements together.
Imports System.ComponentModel
Imports ElectricalOMCommon

Public Class LoadDensityTemplates
    ''' <summary>
    ''' User data file: Save writes it, LoadTypes reads it by default, export copies it and
    ''' replace-import overwrites it.
    ''' </summary>
    Dim file As String = Directories.Dir.LoadDensityTypes.ToString & "ld.dat"
    ''' <summary>
    ''' Read-only source for the system root; this class only loads it and never writes it.
    ''' </summary>
    Dim system_file As String = WORKING_PATH & "system_ld.dat"
    ''' <summary>
    ''' Synthetic root for system types; Save skips it and IsSystem compares roots against it. It
    ''' stays Nothing when the system file is absent, and IsSystem is then false for every node.
    ''' </summary>
    Dim systemCat As TreeNode
    ''' <summary>
    ''' Raised while code fills the editor controls, so the change handlers do not treat that as a
    ''' user edit.
    ''' </summary>
    Dim UnderTreeSelect As Boolean
    ''' <summary>
    ''' Node captured by clip copy; paste clones its Tag at paste time, then re-resolves it after
    ''' the reload, because the reload replaces user nodes.
    ''' </summary>
    Dim copy_x As TreeNode
    ''' <summary>
    ''' The merge runs in two steps: the merge button stores the source category in merge1, and the
    ''' next selection in AfterSelect becomes the target.
    ''' </summary>
    Dim underMerge As Boolean
    Dim merge1 As TreeNode


    ''' <summary>
    ''' Saves before closing, so the title has no asterisk and FormClosing does not prompt;
    ''' AfterSelect enables this button only for a selected type.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The toolbar button always adds a root category. The context-menu item nests the category
    ''' under the selected category, or under the parent of a selected type, and adds nothing under
    ''' the system root.
    ''' </summary>
    Private Sub AddCategoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddCategoryToolStripMenuItem.Click, ToolStripButtonAddCatogory.Click
        Dim new_t As New System.Windows.Forms.TreeNode("Category", 0, 0)
        Dim new_x As New XElement("Category", New XAttribute("Name", "Category"))
        new_t.Tag = new_x
        new_t.Name = "C"

        If sender Is AddCategoryToolStripMenuItem Then
            If TreeView1.SelectedNode IsNot Nothing Then
                If IsSystem(TreeView1.SelectedNode) Then
                    Exit Sub
                Else
                    Dim target_t As TreeNode = TreeView1.SelectedNode
                    If target_t.Name = "T" Then target_t = target_t.Parent
                    ' Tag is late-bound here; appending the element to the parent's XElement is
                    ' what makes Save include the new category.
                    target_t.Tag.Add(new_x)
                    target_t.Nodes.Add(new_t)
                End If
            Else
                ' With nothing selected the category becomes a root, and Save picks it up through
                ' TreeView1.Nodes.
                TreeView1.Nodes.Add(new_t)
            End If
        Else
            TreeView1.Nodes.Add(new_t)
        End If

        TreeView1.SelectedNode = new_t
        SetSave()
    End Sub

    ''' <summary>
    ''' The trailing asterisk in the title is the only dirty flag: FormClosing tests it and Save
    ''' strips it.
    ''' </summary>
    Public Sub SetSave()
        If Not Me.Text.EndsWith("*") Then Me.Text = Me.Text & "*"
    End Sub


    ''' <summary>
    ''' Adds a type with defaults density 12, the first method in the combo, diversity 1, harmonics
    ''' 0 and pf 1. It needs a non-system selection; with a type selected, the new type becomes its
    ''' sibling. ComboBoxMethod must hold at least one item.
    ''' </summary>
    Private Sub AddLoadDensityTypeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddLoadDensityTypeToolStripMenuItem.Click, ToolStripButtonAddDensity.Click
        If TreeView1.SelectedNode IsNot Nothing Then
            If Not IsSystem(TreeView1.SelectedNode) Then
                Dim traget_t As TreeNode
                If TreeView1.SelectedNode.Name = "T" Then
                    traget_t = TreeView1.SelectedNode.Parent
                Else
                    traget_t = TreeView1.SelectedNode
                End If

                Dim new_t As New System.Windows.Forms.TreeNode("Type", 1, 1)

                Dim new_x As New XElement("Type",
                                       New XAttribute("ID", getGUID(False)),
                                       New XAttribute("Name", "Type"),
                                       New XAttribute("Density", 12),
                                       New XAttribute("Method", ComboBoxMethod.Items(0)),
                                       New XAttribute("Diversity", 1),
                                       New XAttribute("Harmonics", 0),
                                       New XAttribute("pf", 1))

                new_t.Tag = new_x
                new_t.Name = "T"

                traget_t.Tag.Add(new_x)
                traget_t.Nodes.Add(new_t)

                TreeView1.SelectedNode = new_t

                SetSave()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh document on each call. XContainer.Add copies an element that already has a
    ''' parent, so the Tags stay attached to the documents they were loaded from.
    ''' </summary>
    Sub Save()
        Dim C As New XDocument
        C.Add(New XElement("Categories"))

        For Each t As TreeNode In TreeView1.Nodes
            ' The system root is skipped, so system types are never written into the user file.
            If Not t Is systemCat Then
                C.Root.Add(t.Tag)
            End If
        Next
        C.Save(file)
        ' Replace strips every asterisk in the title, not only the trailing one.
        Me.Text = Me.Text.Replace("*", "")
    End Sub

    ''' <summary>
    ''' Turns each child element into a node. Elements named "Type" become "T" leaves with image 1;
    ''' any other element is treated as a category with image 0 and is walked recursively. When
    ''' gen_guid is set, each existing ID attribute gets a new getGUID(False) value. Each child must
    ''' have a Name attribute, or the .Value access throws.
    ''' </summary>
    Sub LoadCategory(t As TreeNode, gen_guid As Boolean)

        Dim c As XElement = t.Tag


        For Each n As XElement In c.Elements
            Dim new_t As New System.Windows.Forms.TreeNode(n.Attribute("Name").Value, 1, 1)
            new_t.Tag = n
            If gen_guid Then
                If n.Attribute("ID") IsNot Nothing Then n.Attribute("ID").Value = getGUID(False)
            End If

            t.Nodes.Add(new_t)

            If n.Name.ToString = "Type" Then
                new_t.Name = "T"
            Else
                new_t.Name = "C"
                new_t.ImageIndex = 0
                new_t.SelectedImageIndex = 0
                LoadCategory(new_t, gen_guid)
            End If
        Next
    End Sub


    ''' <summary>
    ''' With no arguments it appends root categories from the user file. With import_file it appends
    ''' that file's categories and renews their IDs. With replace it first clears the tree and
    ''' systemCat, so the system root is rebuilt. Existing user roots are not removed otherwise,
    ''' which is why paste removes them before calling this.
    ''' </summary>
    Sub LoadTypes(Optional import_file As String = Nothing, Optional replace As Boolean = False)

        TreeView1.BeginUpdate()
        Dim gen_Guid As Boolean = False

        Dim target_file As String = file
        If import_file IsNot Nothing Then
            target_file = import_file
            gen_Guid = True
        End If

        If replace Then
            ' Nodes.Clear has detached the system root, so systemCat is cleared to force the block
            ' below to rebuild it.
            systemCat = Nothing
            TreeView1.Nodes.Clear()
        End If


        ' A missing file just yields no user categories; malformed XML makes XDocument.Load throw.
        If IO.File.Exists(target_file) Then
            Dim C As XDocument = XDocument.Load(target_file)

            For Each n As XElement In C.Root.Elements
                Dim new_t As New System.Windows.Forms.TreeNode(n.Attribute("Name").Value, 0, 0)
                If gen_Guid Then
                    If n.Attribute("ID") IsNot Nothing Then n.Attribute("ID").Value = getGUID(False)
                End If
                new_t.Tag = n
                new_t.Name = "C"

                LoadCategory(new_t, gen_Guid)

                TreeView1.Nodes.Add(new_t)

            Next
        End If



        ' The system root is built once per form unless replace cleared it, so repeated calls from
        ' import or paste do not duplicate it.
        If systemCat Is Nothing Then

            If IO.File.Exists(system_file) Then

                Dim C As XDocument = XDocument.Load(system_file)
                Dim new_t As New System.Windows.Forms.TreeNode("System types", 0, 0)
                ' The root's element is new and empty; the system category elements are not added
                ' to it and stay in their loaded document.
                Dim new_x As New XElement("Category", New XAttribute("Name", "System types"))
                new_t.Tag = new_x
                new_t.Name = "C"

                systemCat = new_t

                For Each n As XElement In C.Root.Elements
                    Dim sub_new_t As New System.Windows.Forms.TreeNode(n.Attribute("Name").Value, 0, 0)

                    sub_new_t.Tag = n
                    sub_new_t.Name = "C"

                    LoadCategory(sub_new_t, False)

                    new_t.Nodes.Add(sub_new_t)

                Next

                ' Inserting at index 0 keeps the system root first, and the clipboard checks in
                ' AfterSelect and the paste reselection treat Nodes(0) as that root. Without a
                ' system file, Nodes(0) is the first user category.
                TreeView1.Nodes.Insert(0, new_t)
            End If
        End If


        ' Selecting the first node runs AfterSelect, which sets up the panels; an empty tree hides
        ' Panel1 instead.
        If TreeView1.Nodes.Count > 0 Then
            TreeView1.SelectedNode = TreeView1.Nodes(0)
        Else
            Panel1.Visible = False
        End If
        TreeView1.EndUpdate()

    End Sub

    ''' <summary>
    ''' Walks Parent links up to the root and compares it by reference with systemCat, so it returns
    ''' true for systemCat itself.
    ''' </summary>
    Function IsSystem(node As TreeNode) As Boolean

        Dim root As TreeNode = node
        While root.Parent IsNot Nothing
            root = root.Parent
        End While

        If root Is systemCat Then
            Return True
        Else : Return False
        End If
    End Function

    ''' <summary>
    ''' Yes saves and closes, No closes and discards the changes, and Cancel keeps the form open.
    ''' </summary>
    Private Sub LoadDensityTemplates_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.Text.EndsWith("*") Then
            Select Case MessageBox.Show("Save changes?", "Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    Save()
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub LoadDensityTemplates_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadTypes()
        ' OK stays disabled until AfterSelect sees a type selected.
        OK_Button.Enabled = False
    End Sub

    ''' <summary>
    ''' Merges root category c2 into c1 and then removes c2. The first pass pairs leaves whose
    ''' parent paths match relative to their roots: an equal name drops c2's leaf; a different name
    ''' moves it beside c1's leaf unless that name is already taken, in which case it is dropped.
    ''' The second pass grafts each remaining c2 leaf, or its highest unmatched ancestor, into c1 at
    ''' the deepest matching category.
    ''' </summary>
    Sub merge(c1 As TreeNode, c2 As TreeNode)

        Me.Cursor = Cursors.WaitCursor
        TreeView1.BeginUpdate()

        Dim l As New List(Of TreeNode)
        Dim l2 As New List(Of TreeNode)

        getAllDensities(l, c1)
        getAllDensities(l2, c2)

        For Each t As TreeNode In l
            Dim t_path As String = t.FullPath
            ' Strips the node's own text and the root's text from FullPath. For c1 "A", "A\X\t1"
            ' becomes "A\X\" and then "\X\"; for c2 "B", "B\X\t2" also gives "\X\", so the two
            ' match.
            t_path = t_path.Remove(t_path.Length - t.Text.Length, t.Text.Length).Remove(0, c1.Text.Length)

            Dim l_rem As New List(Of TreeNode)

            For Each t2 As TreeNode In l2

                ' Skips entries that are no longer in any tree.
                If t2.TreeView IsNot Nothing Then

                    Dim t2_path As String = t2.FullPath
                    t2_path = t2_path.Remove(t2_path.Length - t2.Text.Length, t2.Text.Length).Remove(0, c2.Text.Length)

                    If t_path = t2_path Then

                        ' Same name under the same relative path: c2's copy is discarded and c1
                        ' keeps its own.
                        If t.Text = t2.Text Then
                            t2.Remove()
                            l_rem.Add(t2)
                        Else

                            Dim exists_already As Boolean = False
                            ' Checks the siblings of t for a node with t2's name, so a move never
                            ' creates two siblings with the same name.
                            For Each sub_node As TreeNode In t.Parent.Nodes
                                If sub_node.Text = t2.Text Then
                                    exists_already = True
                                    Exit For
                                End If
                            Next

                            If Not exists_already Then
                                t2.Remove()
                                t.Parent.Nodes.Add(t2)
                                ' Detaching the element first makes the following Add move it
                                ' rather than copy it, so the element tree matches the moved node.
                                CType(t2.Tag, XElement).Remove()
                                t.Parent.Tag.Add(t2.Tag)
                                l_rem.Add(t2)
                            Else : t2.Remove()

                                l_rem.Add(t2)
                            End If
                        End If

                    End If
                End If

            Next
            ' Removal happens after the inner loop because l2 cannot change while it is being
            ' enumerated.
            For Each t2 As TreeNode In l_rem
                l2.Remove(t2)
            Next

        Next

        For Each t2 As TreeNode In l2
            ' Builds the parent path segments. For "B\Y\Z\t3" the result is {"B","Y","Z",""}; the
            ' split relies on the TreeView's default "\" path separator.
            Dim s() = t2.FullPath.Remove(t2.FullPath.Length - t2.Text.Length, t2.Text.Length).Split({"\"}, StringSplitOptions.None)

            If s.Length > 0 Then
                ' Index 1 skips c2's own name; the walk descends c1 while child texts match the
                ' segments.
                Dim i As Integer = 1
                Dim root As TreeNode = c1

                While i < s.Length
                    Dim found As Boolean = False
                    For Each t_ch As TreeNode In root.Nodes
                        If t_ch.Text = s(i) Then
                            i += 1
                            root = t_ch
                            found = True
                            Exit For
                        End If
                    Next
                    ' At the first unmatched segment, t2 climbs until its parent has the text of
                    ' the deepest matched node or is c2. If c1 "A" has no "Y", t3 climbs from Z to
                    ' Y, whose parent is c2, so the whole Y subtree is moved under A.
                    If Not found Then

                        Dim root2 As TreeNode = t2
                        Do
                            If root2.Parent.Text = root.Text OrElse root2.Parent Is c2 Then
                                Exit Do
                            Else
                                root2 = root2.Parent
                            End If
                        Loop While root2 IsNot Nothing

                        Dim new_add As Boolean = True
                        For Each t_ch As TreeNode In root.Nodes
                            If t_ch.Text = root2.Text Then
                                new_add = False
                                Exit For
                            End If
                        Next

                        ' The subtree is detached even when its name already exists under root,
                        ' and in that case it is dropped.
                        root2.Remove()
                        If new_add Then
                            root.Nodes.Add(root2)
                            ' Detach, then Add, so the element is moved into root's element rather
                            ' than copied.
                            CType(root2.Tag, XElement).Remove()
                            root.Tag.Add(root2.Tag)
                        End If

                        ' Only one subtree is grafted per remaining leaf.
                        Exit While

                    End If
                End While


            End If

        Next

        ' Removing c2 discards whatever content was matched and dropped. Moved elements were
        ' detached first, so Save, which walks only the tree, writes the merged result.
        c2.Remove()
        TreeView1.EndUpdate()
        Me.Cursor = Cursors.Default
        SetSave()
    End Sub

    ''' <summary>
    ''' Collects nodes with no children, so an empty category counts as a leaf alongside types.
    ''' </summary>
    Sub getAllDensities(ByRef d As List(Of TreeNode), c As TreeNode)


        For Each t As TreeNode In c.Nodes
            If t.Nodes.Count > 0 Then
                getAllDensities(d, t)
            Else
                d.Add(t)
            End If
        Next

    End Sub


    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect

        ' A pending merge uses this selection: only a non-system root category becomes the target,
        ' and any other selection clears the merge without merging.
        If underMerge AndAlso merge1 IsNot Nothing Then

            underMerge = False

            If TreeView1.SelectedNode IsNot Nothing Then
                If TreeView1.SelectedNode.Name = "C" AndAlso TreeView1.SelectedNode.Parent Is Nothing Then
                    If Not IsSystem(TreeView1.SelectedNode) Then
                        merge(TreeView1.SelectedNode, merge1)

                    End If
                End If
            End If
            merge1 = Nothing
        End If

        Panel1.Visible = TreeView1.SelectedNode IsNot Nothing

        ' The property panel is shown only for types; Panel1, holding the name, is shown for any
        ' selection.
        Panel2.Visible = TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "T"
        ToolStripButtonMergeWith.Enabled = TreeView1.SelectedNode IsNot Nothing AndAlso
                                            TreeView1.SelectedNode.Name = "C" AndAlso
                                            TreeView1.SelectedNode.Parent Is Nothing AndAlso
                                            Not IsSystem(TreeView1.SelectedNode)


        ' The clipboard actions exclude Nodes(0), normally the system root; paste also requires a
        ' non-system category.
        If TreeView1.Nodes.Count > 0 Then
            ToolStripButtonCCOPY.Enabled = TreeView1.SelectedNode IsNot TreeView1.Nodes(0) AndAlso
                TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode.Tag Is XElement AndAlso
                (TreeView1.SelectedNode.Name = "C" OrElse TreeView1.SelectedNode.Name = "T")

            ClipCopyToolStripMenuItem.Enabled = TreeView1.SelectedNode IsNot TreeView1.Nodes(0) AndAlso
                    TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode.Tag Is XElement AndAlso
                    (TreeView1.SelectedNode.Name = "C" OrElse TreeView1.SelectedNode.Name = "T")

            ClipPasteToolStripMenuItem.Enabled = TreeView1.SelectedNode IsNot TreeView1.Nodes(0) AndAlso
                TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode.Tag Is XElement AndAlso
                    TreeView1.SelectedNode.Name = "C" AndAlso Not IsSystem(TreeView1.SelectedNode)

            ToolStripButtonClipPaste.Enabled = TreeView1.SelectedNode IsNot TreeView1.Nodes(0) AndAlso
                TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode.Tag Is XElement AndAlso
                    TreeView1.SelectedNode.Name = "C" AndAlso Not IsSystem(TreeView1.SelectedNode)

        End If

        ' OK means a type has been chosen, so it is enabled only for "T" nodes.
        OK_Button.Enabled = TreeView1.SelectedNode IsNot Nothing AndAlso
                            TreeView1.SelectedNode.Name = "T"

        If TreeView1.SelectedNode IsNot Nothing Then
            ' The flag stays up while the controls are filled, so TextBoxName_TextChanged and
            ' ComboBoxMethod_SelectedIndexChanged do not write the values straight back or mark
            ' the form dirty.
            UnderTreeSelect = True
            If TreeView1.SelectedNode.Name = "C" Then
                TextBoxName.Text = TreeView1.SelectedNode.Tag.Attribute("Name").Value
            ElseIf TreeView1.SelectedNode.Name = "T" Then
                TextBoxName.Text = TreeView1.SelectedNode.Tag.Attribute("Name").Value
                TextBoxDensity.Text = TreeView1.SelectedNode.Tag.Attribute("Density").Value
                ComboBoxMethod.SelectedItem = TreeView1.SelectedNode.Tag.Attribute("Method").Value
                TextBoxDiversity.Text = TreeView1.SelectedNode.Tag.Attribute("Diversity").Value
                TextBoxHarmonics.Text = TreeView1.SelectedNode.Tag.Attribute("Harmonics").Value
                TextBoxPf.Text = TreeView1.SelectedNode.Tag.Attribute("pf").Value
            End If
            UnderTreeSelect = False

            ' System nodes can be viewed but not edited, cloned or deleted.
            Dim b As Boolean = Not IsSystem(TreeView1.SelectedNode)

            Panel1.Enabled = b
            ToolStripButtonAddDensity.Enabled = b
            ToolStripButtonCopy.Enabled = b
            ToolStripButtonDelete.Enabled = b

        End If
    End Sub

    ''' <summary>
    ''' Non-empty numeric text is made positive, rounded to two places and range-checked. In range,
    ''' the normalized value is written back and returned; out of range, the text is reset to
    ''' current and current is returned. For example, "-0.456" with limits 0.01 to 1 gives 0.46,
    ''' while "1.5" shows a warning and resets to current. Math.Round rounds midpoints to even, so
    ''' 0.125 becomes 0.12. Non-numeric text returns current and leaves the text unchanged.
    ''' </summary>
    Function ValidateNumber(textbox As System.Windows.Forms.TextBox, limitMin As Double, limitMax As Double, current As Double, msg_limit As Boolean) As Double
        If textbox.Text.Length > 0 AndAlso IsNumeric(textbox.Text) Then

            Dim v As Double = Math.Round(Math.Abs(CDbl(textbox.Text)), 2)

            If v > limitMax OrElse v < limitMin Then
                If msg_limit Then
                    MessageBox.Show("Limit: " & limitMin & " - " & limitMax, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                ' Marks the reset as a programmatic change for handlers that check the flag.
                UnderTreeSelect = True
                textbox.Text = current.ToString
                UnderTreeSelect = False
                Return current
            Else : UnderTreeSelect = True
                textbox.Text = v.ToString
                UnderTreeSelect = False
                Return v
            End If
        Else : Return current
        End If
    End Function

    ''' <summary>
    ''' The name is committed on every keystroke, to both the node text and the Name attribute.
    ''' </summary>
    Private Sub TextBoxName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxName.TextChanged
        If Not UnderTreeSelect AndAlso TreeView1.SelectedNode IsNot Nothing Then
            If sender Is TextBoxName Then
                TreeView1.SelectedNode.Text = sender.Text
                TreeView1.SelectedNode.Tag.Attribute("Name").Value = sender.Text
            End If
            SetSave()
        End If
    End Sub

    ''' <summary>
    ''' Numeric fields are committed when focus leaves and only apply to "T" nodes. The current
    ''' values passed are fixed per field (10, 1, 0, 1), not the previous attribute values. Leaving
    ''' any of these boxes marks the form dirty.
    ''' </summary>
    Private Sub TextBoxName_leave(sender As Object, e As EventArgs) Handles TextBoxDensity.Leave, TextBoxDiversity.Leave, TextBoxHarmonics.Leave, TextBoxPf.Leave
        If Not UnderTreeSelect AndAlso TreeView1.SelectedNode IsNot Nothing Then
            If sender Is TextBoxName Then
                TreeView1.SelectedNode.Text = sender.Text
                TreeView1.SelectedNode.Tag.Attribute("Name").Value = sender.Text
            ElseIf TreeView1.SelectedNode.Name = "T" Then
                If sender Is TextBoxDensity Then
                    TreeView1.SelectedNode.Tag.Attribute("Density").Value = ValidateNumber(sender, 0.01, 1000000, 10, True)
                ElseIf sender Is TextBoxDiversity Then
                    TreeView1.SelectedNode.Tag.Attribute("Diversity").Value = ValidateNumber(sender, 0.01, 1, 1, True)
                ElseIf sender Is TextBoxHarmonics Then
                    TreeView1.SelectedNode.Tag.Attribute("Harmonics").Value = ValidateNumber(sender, 0, 100, 0, True)
                ElseIf sender Is TextBoxPf Then
                    TreeView1.SelectedNode.Tag.Attribute("pf").Value = ValidateNumber(sender, 0.01, 1, 1, True)
                End If
            End If
            SetSave()
        End If
    End Sub

    Private Sub ComboBoxMethod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxMethod.SelectedIndexChanged
        If Not UnderTreeSelect AndAlso TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "T" AndAlso ComboBoxMethod.SelectedItem IsNot Nothing Then
            TreeView1.SelectedNode.Tag.Attribute("Method").Value = ComboBoxMethod.SelectedItem
            SetSave()
        End If
    End Sub

    Private Sub ToolStripButtonSave_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSave.Click
        Save()
    End Sub

    ''' <summary>
    ''' The menu does not open on system nodes; with no selection it opens with only delete
    ''' disabled-free items relevant to a root.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        e.Cancel = TreeView1.SelectedNode IsNot Nothing AndAlso IsSystem(TreeView1.SelectedNode)

        AddLoadDensityTypeToolStripMenuItem.Enabled = TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "C"
        CopyToolStripMenuItem.Enabled = TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "T"
        DeleteToolStripMenuItem.Enabled = TreeView1.SelectedNode IsNot Nothing
    End Sub

    ''' <summary>
    ''' Clones the selected type with the XElement copy constructor, adds the " clone" suffix to its
    ''' name, gives it a new ID (adding one if absent) and appends it as a sibling. Root nodes are
    ''' always categories, so a type always has a Parent here.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click, ToolStripButtonCopy.Click
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "T" AndAlso Not IsSystem(TreeView1.SelectedNode) Then
            Dim n As New XElement(CType(TreeView1.SelectedNode.Tag, XElement))
            n.Attribute("Name").Value = TreeView1.SelectedNode.Text & " clone"
            If n.Attribute("ID") IsNot Nothing Then
                n.Attribute("ID").Value = getGUID(False)
            Else : n.Add(New XAttribute("ID", getGUID(False)))
            End If

            Dim t As New System.Windows.Forms.TreeNode(n.Attribute("Name").Value, 1, 1)
            t.Tag = n
            t.Name = "T"
            TreeView1.SelectedNode.Parent.Nodes.Add(t)

            TreeView1.SelectedNode.Parent.Tag.Add(n)

            SetSave()
        End If
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click, ToolStripButtonDelete.Click
        If TreeView1.SelectedNode IsNot Nothing Then
            Dim oG As TreeNode = TreeView1.SelectedNode
            If IsSystem(oG) Then Exit Sub
            If MessageBox.Show("Please confirm!", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then

                ' Detaching the element keeps it out of its parent category's element, so Save no
                ' longer writes it.
                If TypeOf oG.Tag Is XElement AndAlso CType(oG.Tag, XElement).Parent IsNot Nothing Then CType(oG.Tag, XElement).Remove()

                oG.Remove()

                SetSave()
            End If
        End If
    End Sub


    Private Sub TreeView1_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
        ' Requiring the node to be already selected means the first click selects the type and a
        ' double-click on the selected type acts as OK.
        If e.Node IsNot Nothing AndAlso e.Node.Name = "T" AndAlso TreeView1.SelectedNode Is e.Node Then
            TreeView1.SelectedNode = e.Node
            OK_Button_Click(Nothing, Nothing)
        End If
    End Sub


    ''' <summary>
    ''' A right-click selects the node under the cursor, so the context menu acts on it.
    ''' </summary>
    Private Sub TreeView1_MouseClick(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim t As TreeNode = TreeView1.GetNodeAt(e.Location)
            If t IsNot Nothing Then TreeView1.SelectedNode = t
        End If
    End Sub


    ''' <summary>
    ''' Saves pending edits first, then copies the user file on disk as the export.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If ToolStripButtonSave.Enabled Then
            ToolStripButtonSave.PerformClick()
        End If

        Dim d As New SaveFileDialog
        d.Filter = "ElectricalOM data file|*.eomdat"
        d.FileName = "LoadDensityTemplates_Export.eomdat"
        If d.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            IO.File.Copy(file, d.FileName, True)
            MessageBox.Show("Export successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Appends the imported categories with renewed IDs; they reach the user file only after a
    ''' save.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim d As New OpenFileDialog
        d.Filter = "ElectricalOM data file|*.eomdat"
        If d.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            LoadTypes(d.FileName, False)
            SetSave()
            MessageBox.Show("Import successfully! Please click Save, to maintain the changes", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim d As New OpenFileDialog
        d.Filter = "ElectricalOM data file|*.eomdat"
        If d.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            If MessageBox.Show("This will replace the existing list. Please confirm", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                ' XDocument.Load throws on a file that is not well-formed XML, and it runs before
                ' the user file is overwritten.
                Dim check As XDocument = XDocument.Load(d.FileName)
                IO.File.Copy(d.FileName, file, True)
                ' The user file now holds the imported content, so the tree is rebuilt from it
                ' with replace, which also rebuilds the system root.
                LoadTypes(Nothing, True)
                SetSave()
                MessageBox.Show("Import replace successfully!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Stores a reference to the node, not a snapshot, so paste uses the Tag as it is at paste
    ''' time.
    ''' </summary>
    Private Sub ClipCopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCCOPY.Click, ClipCopyToolStripMenuItem.Click
        If TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode.Tag Is XElement Then
            copy_x = TreeView1.SelectedNode
        End If
    End Sub


    ''' <summary>
    ''' Paste is allowed with no selection, where only a copied category can be pasted as a new
    ''' root, or onto a non-system category. The copy gets a " copy" plus getGUID(True) suffix and
    ''' renewed IDs throughout. It is then saved immediately, the user roots are rebuilt from the
    ''' file, and the pasted node is selected by name.
    ''' </summary>
    Private Sub ClipPasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClipPasteToolStripMenuItem.Click, ToolStripButtonClipPaste.Click

        Dim accept_paste As Boolean = False
        If TreeView1.SelectedNode Is Nothing Then

            accept_paste = True
        ElseIf Not IsSystem(TreeView1.SelectedNode) AndAlso TreeView1.SelectedNode.Name.StartsWith("C") Then
            accept_paste = True
        End If

        If accept_paste AndAlso copy_x IsNot Nothing Then


            Dim n As New XElement(CType(copy_x.Tag, XElement))
            n.Attribute("Name").Value = n.Attribute("Name").Value & " copy" & getGUID(True)

            Dim tx As String = n.Attribute("Name").Value
            FixXelementGuid(n)

            If TreeView1.SelectedNode Is Nothing Then
                If copy_x.Name <> "C" Then Exit Sub

                Dim t As New TreeNode
                t.Text = tx
                t.Name = "C"
                t.Tag = n
                TreeView1.Nodes.Add(t)

            Else
                If TreeView1.SelectedNode.Name = "C" Then
                    ' Only the element is added here; the matching tree node appears when the tree
                    ' is rebuilt below.
                    TreeView1.SelectedNode.Tag.Add(n)
                Else : Exit Sub
                End If
            End If

            ' The rebuild reads this saved file, so the paste is persisted at once and any other
            ' pending edits are saved with it.
            Save()

            Dim copy_path As List(Of Integer) = Nothing
            ' The index path is taken before the old nodes are removed. The reload rebuilds user
            ' roots in the same order after the kept system root, so the same indices locate the
            ' new equivalent node; copy_x from the system tree keeps its reference.
            If copy_x.TreeView IsNot Nothing AndAlso Not IsSystem(copy_x) Then copy_path = GetIndexPath(copy_x)

            Dim l As New List(Of TreeNode)

            For Each t As TreeNode In TreeView1.Nodes
                If Not IsSystem(t) Then
                    l.Add(t)
                End If
            Next

            For Each t As TreeNode In l
                t.Remove()
            Next


            LoadTypes()

            If copy_path IsNot Nothing Then
                Dim reloaded As TreeNode = GetNodeAtPath(copy_path)
                If reloaded IsNot Nothing Then copy_x = reloaded
            End If

            ' Every root except Nodes(0) is searched; each match sets the selection, so the last
            ' match found wins.
            For Each t As TreeNode In TreeView1.Nodes
                If t IsNot TreeView1.Nodes(0) Then
                    SelectNode(t, tx)
                End If
            Next



        End If


    End Sub

    ''' <summary>
    ''' Depth-first search by text; it does not search below a node that already matches.
    ''' </summary>
    Sub SelectNode(n As TreeNode, txt As String)

        If n.Text = txt Then
            TreeView1.SelectedNode = n

        Else
            For Each sub_n As TreeNode In n.Nodes
                SelectNode(sub_n, txt)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns indices from root to node; for example, the third child of the second root gives [1,
    ''' 2].
    ''' </summary>
    Private Function GetIndexPath(n As TreeNode) As List(Of Integer)
        Dim p As New List(Of Integer)
        While n IsNot Nothing
            p.Insert(0, n.Index)
            n = n.Parent
        End While
        Return p
    End Function

    ''' <summary>
    ''' Returns Nothing for an out-of-range index or an empty path.
    ''' </summary>
    Private Function GetNodeAtPath(p As List(Of Integer)) As TreeNode
        Dim nodes As TreeNodeCollection = TreeView1.Nodes
        Dim n As TreeNode = Nothing
        For Each i As Integer In p
            If i < 0 OrElse i >= nodes.Count Then Return Nothing
            n = nodes(i)
            nodes = n.Nodes
        Next
        Return n
    End Function

    ''' <summary>
    ''' Renews existing ID attributes on the element and all its descendants; it does not add an ID
    ''' where there is none.
    ''' </summary>
    Sub FixXelementGuid(x As XElement)
        If x.Attribute("ID") IsNot Nothing Then x.Attribute("ID").Value = getGUID(False)
        For Each x_sub As XElement In x.Elements
            FixXelementGuid(x_sub)
        Next
    End Sub

    Private Sub TreeView1_MouseDown(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim t As TreeNode = TreeView1.GetNodeAt(e.Location)
            ' Clicking empty space clears the selection, so the context menu's add category and
            ' paste act at root level.
            If t Is Nothing Then
                TreeView1.SelectedNode = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the selected root category as the merge source; after confirmation, the next
    ''' selection chooses the target. The source is merged into the target and then removed.
    ''' </summary>
    Private Sub ToolStripButtonMergeWith_Click(sender As Object, e As EventArgs) Handles ToolStripButtonMergeWith.Click
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Name = "C" AndAlso
            TreeView1.SelectedNode.Parent Is Nothing AndAlso
             Not IsSystem(TreeView1.SelectedNode) Then

            If MessageBox.Show("Select a category to merge with..", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
                underMerge = True
                merge1 = TreeView1.SelectedNode
            End If

        End If
    End Sub
End Class
