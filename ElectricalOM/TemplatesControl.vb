' Keeps a library of templates: each is a binary-serialized copy of a node from the main model
' tree, saved as its own file in the templates directory and listed by an entry in index.xml.
' TreeView1 shows them under phase roots and category folders, plus a Custom folder branch. init
' rebuilds the tree from index.xml after saves, imports, refreshes and search edits, so the index
' is the record and the tree is only a view. Template nodes hold their file name in Tag and Name;
' folders have no Tag. Custom folder edits rewrite index entries from the tree through
' SaveCustomStructureInXml.
Imports System.IO
Imports System.Threading
Imports System.Xml
Imports System.Xml.Linq
Imports DevExpress.XtraReports.Wizards3.Templates
Imports ElectricalOMCommon
Imports MiviTro.Serialize


Public Class TemplatesControl

    ''' <summary>
    ''' Points at the Custom root of TreeView1 once init has run. Until then it is Nothing, and
    ''' SaveTemplate builds a detached copy of the custom folders with CreateCutomNode instead.
    ''' </summary>
    Dim CustomNode As TreeNode
    ''' <summary>
    ''' Set by the first init call. The search box handler rebuilds the tree only after this is
    ''' True, so typing before the control is initialised does nothing.
    ''' </summary>
    Public firstInit As Boolean = False
    ''' <summary>
    ''' Host form. It supplies the model tree whose selection is saved as a template and the
    ''' serialization hooks that bracket save and load. It also supplies the image list, which is
    ''' shared so that image indices stored in index.xml draw the same icons in both trees.
    ''' </summary>
    Public _main As main
    ''' <summary>
    ''' Trimmed search text; an empty string means no filtering. Any non-empty value makes init
    ''' prune the tree, and it disables folder editing and dragging.
    ''' </summary>
    Dim _filter As String = ""
    Dim dropEvent As New ManualResetEvent(False)
    Dim IsDropToFolder As Boolean = False
    ''' <summary>
    ''' The numeric values are what index.xml stores in each entry's category attribute, and init
    ''' loads categories in value order. Renumbering members would therefore misfile existing
    ''' templates and reorder the category folders.
    ''' </summary>
    Public Enum EnumTemplateCategory
        Final = 0
        SwB = 1
        DB = 2
        ExtenionBoards = 3
        BTS = 4
        Connections = 5
        Supply = 6
        PFC = 7
        SPD = 8
    End Enum


    ''' <summary>
    ''' Picks the image index for a category folder under a given phase root. Example: (3Ph, DB)
    ''' gives 2 and (1Ph, DB) gives 6. Under DC, PFC gives -1, which LoadTemplates uses to leave the
    ''' PFC folder out of the DC branch. Custom gives 128 for any category, the index also used for
    ''' roots and custom folders, and an unknown phase gives -1.
    ''' </summary>
    Public Function getTreeNodeIconIndex(ByVal ph As String, cat As EnumTemplateCategory) As Integer
        If ph = "1Ph" Then
            If cat = EnumTemplateCategory.Supply Then Return 95
            If cat = EnumTemplateCategory.DB Then Return 6
            If cat = EnumTemplateCategory.SwB Then Return 32
            If cat = EnumTemplateCategory.ExtenionBoards Then Return 53
            If cat = EnumTemplateCategory.PFC Then Return 45
            If cat = EnumTemplateCategory.SPD Then Return 109
            If cat = EnumTemplateCategory.Final Then Return 9
            If cat = EnumTemplateCategory.BTS Then Return 105
            If cat = EnumTemplateCategory.Connections Then Return 32

        ElseIf ph = "3Ph" Then
            If cat = EnumTemplateCategory.Supply Then Return 94
            If cat = EnumTemplateCategory.DB Then Return 2
            If cat = EnumTemplateCategory.SwB Then Return 31
            If cat = EnumTemplateCategory.ExtenionBoards Then Return 52
            If cat = EnumTemplateCategory.PFC Then Return 44
            If cat = EnumTemplateCategory.SPD Then Return 108
            If cat = EnumTemplateCategory.Final Then Return 12
            If cat = EnumTemplateCategory.BTS Then Return 104
            If cat = EnumTemplateCategory.Connections Then Return 31
        ElseIf ph = "DC" Then
            If cat = EnumTemplateCategory.Supply Then Return 95
            If cat = EnumTemplateCategory.DB Then Return 6
            If cat = EnumTemplateCategory.SwB Then Return 32
            If cat = EnumTemplateCategory.ExtenionBoards Then Return 53
            If cat = EnumTemplateCategory.PFC Then Return -1
            If cat = EnumTemplateCategory.SPD Then Return 109
            If cat = EnumTemplateCategory.Final Then Return 9
            If cat = EnumTemplateCategory.BTS Then Return 105
            If cat = EnumTemplateCategory.Connections Then Return 32
        ElseIf ph = "Custom" Then
            Return 128
        End If
        Return -1
    End Function
    ''' <summary>
    ''' Display text for a category folder, also used as that folder's node Name, so the same Name
    ''' appears once under each phase root. Unknown categories give an empty string. No return type
    ''' is declared, so callers receive an Object holding the string.
    ''' </summary>
    Public Function getTemplateCategoryDescription(cat As EnumTemplateCategory)
        If cat = EnumTemplateCategory.Supply Then Return "Supplies"
        If cat = EnumTemplateCategory.DB Then Return "Distribution boards"
        If cat = EnumTemplateCategory.SwB Then Return "Switchboards"
        If cat = EnumTemplateCategory.Final Then Return "Final circuits"
        If cat = EnumTemplateCategory.PFC Then Return "Power factor corrections"
        If cat = EnumTemplateCategory.SPD Then Return "Surge protective devices"
        If cat = EnumTemplateCategory.ExtenionBoards Then Return "Extension boards"
        If cat = EnumTemplateCategory.Connections Then Return "Connections"
        If cat = EnumTemplateCategory.BTS Then Return "Busbar Trunking Systems"
        Return ""
    End Function

    ''' <summary>
    ''' Classifies a model-tree node by walking its flags, testing supplies first. A board that is
    ''' not a switchboard is an extension board when split and a distribution board otherwise. A
    ''' switchboard is a trunking system, or a connection (junction box, transfer switch,
    ''' transformer, UPS, rectifier, motor starter or street light), or else a plain switchboard.
    ''' Other non-spare elements become PFC, SPD or final circuits in that priority. Spares and any
    ''' other node type return -1, which matches no member of the enum.
    ''' </summary>
    Public Function getTemplateCategoryFromNode(node As TreeNode) As EnumTemplateCategory
        If TypeOf node Is ElectricalOMCommon.supply Then
            Return EnumTemplateCategory.Supply
        ElseIf TypeOf node Is element Then

            Dim elm As element = node
            If TypeOf elm Is db Then
                Dim db As db = DirectCast(elm, db)
                If Not db.isSwitchboard Then
                    If db.isSplitDB Then
                        Return EnumTemplateCategory.ExtenionBoards

                    Else
                        Return EnumTemplateCategory.DB
                    End If
                Else
                    ' The trunking test comes before the connection flags, so a switchboard marked
                    ' both as trunking and as a UPS is filed as BTS.
                    If db.BusBarTrunkingSystem Then
                        Return EnumTemplateCategory.BTS
                    Else
                        If db.IsJunctionBox OrElse db.IsTransferSwitch OrElse db.IsTransformer OrElse db.IsUPS OrElse db.IsRectifier OrElse db.IsMotorStarter OrElse db.StreetLight Then
                            Return EnumTemplateCategory.Connections
                        End If
                        Return EnumTemplateCategory.SwB
                    End If
                End If
            ElseIf Not TypeOf elm Is spare Then
                ' PFC is tested before SPD, so an element carrying both flags is filed as PFC.
                If elm.TypeElement.IsPFC Then Return EnumTemplateCategory.PFC
                If elm.SPD Then Return EnumTemplateCategory.SPD
                Return EnumTemplateCategory.Final
            End If
        End If
        Return -1
    End Function
    ''' <summary>
    ''' Default name offered in the save dialog: a supply's tree text or an element's description.
    ''' Other nodes give Nothing.
    ''' </summary>
    Public Function getTemplateNameFromNode(node As TreeNode) As String
        If TypeOf node Is ElectricalOMCommon.supply Then
            Return node.Text
        ElseIf TypeOf node Is element Then
            Return DirectCast(node, element).Description
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the phase key that matches both the roots built by init and the Ph attribute in
    ''' index.xml. A node under this control's Custom branch is Custom whatever its type. The DC
    ''' flag is tested before the single-phase type, so a DC single-phase element gives DC.
    ''' Everything not single-phase falls to 3Ph, and other node types give Nothing.
    ''' </summary>
    Public Function getPhFromNode(node As TreeNode) As String
        If IsCustomNode(node) Then
            Return "Custom"
        ElseIf TypeOf node Is ElectricalOMCommon.supply Then
            Dim s = DirectCast(node, supply)
            If s._TransformerDC Then
                Return "DC"
            ElseIf s.type = element.EnumType.SinglePhase Then
                Return "1Ph"
            Else
                Return "3Ph"
            End If
        ElseIf TypeOf node Is ElectricalOMCommon.element Then
            Dim elm = DirectCast(node, ElectricalOMCommon.element)
            If elm.DC Then
                Return "DC"
            ElseIf elm.type = element.EnumType.SinglePhase Then
                Return "1Ph"
            Else
                Return "3Ph"
            End If
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' The templates directory text is joined straight to the file name, so it is expected to end
    ''' with a path separator. Every read and write of the index goes through this path.
    ''' </summary>
    Public Function index_file() As String
        Return ElectricalOMCommon.Directories.Dir.Templates.ToString & "index.xml"
    End Function
    ''' <summary>
    ''' Rebuilds the whole tree from index.xml: the four roots, a category folder under each phase
    ''' root, the custom branch, then the search filter and the previous selection. Only the
    ''' selection survives the rebuild, so a change made to tree nodes but not to the index is lost
    ''' on the next call.
    ''' </summary>
    Public Sub init()
        If Not firstInit Then
            ' Layout and the shared image list are set only once; later calls reuse them.
            TreeView1.Indent = 20
            TreeView1.ItemHeight = 26
            TreeView1.ImageList = _main.TreeView1.ImageList
        End If
        firstInit = True

        'save the selected
        Dim selectednodename As String = Nothing
        Dim wasexpanded As Boolean = False
        If Me.TreeView1.SelectedNode IsNot Nothing Then
            ' Selection is remembered by node Name rather than by object, because Nodes.Clear
            ' below discards every node. The Name is the file name for templates and the display
            ' text for folders.
            selectednodename = Me.TreeView1.SelectedNode.Name
            wasexpanded = Me.TreeView1.SelectedNode.IsExpanded
        End If
        ' BeginUpdate suppresses redrawing while every node is cleared and re-added; EndUpdate at
        ' the end repaints once.
        TreeView1.BeginUpdate()
        TreeView1.Nodes.Clear()

        'add the 3Ph/1Ph/DC roots
        TreeView1.Nodes.Add("3Ph")
        ' The roots must stay in this order. LoadTemplates addresses them as Nodes(0) to Nodes(2)
        ' and the custom code uses Nodes(3). Each root's Name equals its text so that Nodes.Find
        ' can restore a selected root.
        TreeView1.Nodes(0).Name = TreeView1.Nodes(0).Text
        TreeView1.Nodes(0).ImageIndex = 128
        TreeView1.Nodes(0).SelectedImageIndex = 128
        TreeView1.Nodes.Add("1Ph")
        TreeView1.Nodes(1).Name = TreeView1.Nodes(1).Text
        TreeView1.Nodes(1).ImageIndex = 128
        TreeView1.Nodes(1).SelectedImageIndex = 128
        TreeView1.Nodes.Add("DC")
        TreeView1.Nodes(2).Name = TreeView1.Nodes(2).Text
        TreeView1.Nodes(2).ImageIndex = 128
        TreeView1.Nodes(2).SelectedImageIndex = 128
        ' The text Custom is what IsCustomNode and the drag checks look for at the top of a node's
        ' ancestry. It is also the first segment of every custom Path stored in the index.
        TreeView1.Nodes.Add("Custom")
        TreeView1.Nodes(3).Name = TreeView1.Nodes(3).Text
        TreeView1.Nodes(3).ImageIndex = 128
        TreeView1.Nodes(3).SelectedImageIndex = 128

        CustomNode = TreeView1.Nodes(3)
        ' Label editing stays off; renames go through the dialog so that the index is updated
        ' together with the node.
        TreeView1.LabelEdit = False

        Dim index As XDocument
        ' A missing index is replaced by an empty Templates root and saved. A failed save is
        ' ignored and the empty in-memory document is still used, so the tree then shows only the
        ' roots and empty category folders.
        If File.Exists(index_file()) Then
            index = XDocument.Load(index_file())
        Else
            index = New XDocument
            index.Add(New XElement("Templates"))
            Try
                index.Save(index_file)
            Catch ex As Exception

            End Try
        End If

        ' Enum.GetValues returns the members sorted by value, so category folders appear under
        ' each phase root in the order Final, SwB, DB, extension boards, BTS, connections, supply,
        ' PFC, SPD.
        Dim values As Array = System.Enum.GetValues(GetType(EnumTemplateCategory))
        For Each cat In values
            LoadTemplates(cat, index)
        Next
        ' Custom entries are loaded after the standard categories. LoadTemplates skips them
        ' because their Ph value matches none of the three phase roots.
        LoadCustomTemplates(index)

        'filter
        If Filtering Then
            For Each n As TreeNode In Me.TreeView1.Nodes
                PruneToFilter(n)
            Next
            Me.TreeView1.ExpandAll()
        End If

        'restore the selected
        If Not selectednodename Is Nothing Then
            ' Find searches all levels and the first match wins. Category folders share their
            ' description as Name across phase roots, so a folder selected under 1Ph is restored
            ' as the same-named folder under 3Ph.
            Dim nodes() = TreeView1.Nodes.Find(selectednodename, True)
            If nodes.Length > 0 Then
                TreeView1.SelectedNode = nodes(0)
                If wasexpanded Then
                    TreeView1.SelectedNode.Expand()
                End If
            End If
        End If


        TreeView1.EndUpdate()

    End Sub
    Private ReadOnly Property Filtering() As Boolean
        Get
            ' True whenever the trimmed search text is non-empty.
            Return _filter.Length > 0
        End Get
    End Property
    ''' <summary>
    ''' Removes every descendant that neither matches the filter nor contains a match. The loop runs
    ''' from the last child down because Remove shifts the indices of later siblings. Example: with
    ''' filter mot, a template named Motor feeder is kept together with its ancestors. A category
    ''' folder whose templates all fail the test ends up empty and is removed.
    ''' </summary>
    Private Sub PruneToFilter(ByVal node As TreeNode)
        For i As Integer = node.Nodes.Count - 1 To 0 Step -1
            Dim n As TreeNode = node.Nodes(i)
            ' Template nodes are recognised by a non-null Tag holding their file name; folders
            ' have none.
            If Not n.Tag Is Nothing Then
                ' this is a data node, so check the text
                If n.Text.IndexOf(_filter, StringComparison.OrdinalIgnoreCase) < 0 Then
                    n.Remove()
                End If
            Else
                ' it's not a data node, so check it's children
                PruneToFilter(n)

                ' A folder is removed only after its own children were pruned. A folder that was
                ' already empty before filtering also disappears while a filter is active.
                If n.Nodes.Count = 0 Then
                    n.Remove()
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Every change of the search text rebuilds the tree through init, which re-reads index.xml
    ''' instead of filtering the current nodes. Clearing the box therefore brings back everything
    ''' pruned earlier.
    ''' </summary>
    Private Sub TextBoxSearch_TextChanged(sender As Object, e As EventArgs) Handles TextBoxSearch.TextChanged
        _filter = TextBoxSearch.Text.Trim()
        If firstInit Then
            init()
        End If
    End Sub

    ''' <summary>
    ''' Builds one folder for a category under each phase root, then files every index entry of that
    ''' category under the folder matching its Ph attribute. The category attribute text is compared
    ''' with the enum through Visual Basic conversion, so an entry stored as 2 lands under
    ''' Distribution boards. Every entry must carry category, Ph, Name and File, because these are
    ''' read without checks; Image is optional.
    ''' </summary>
    Public Sub LoadTemplates(cat As EnumTemplateCategory, index As XDocument)
        Dim node_cat_3Ph = New TreeNode(getTemplateCategoryDescription(cat))
        node_cat_3Ph.Name = node_cat_3Ph.Text
        node_cat_3Ph.ImageIndex = getTreeNodeIconIndex("3Ph", cat)
        node_cat_3Ph.SelectedImageIndex = node_cat_3Ph.ImageIndex

        Dim node_cat_1Ph = New TreeNode(getTemplateCategoryDescription(cat))
        node_cat_1Ph.Name = node_cat_1Ph.Text
        node_cat_1Ph.ImageIndex = getTreeNodeIconIndex("1Ph", cat)
        node_cat_1Ph.SelectedImageIndex = node_cat_1Ph.ImageIndex
        Dim node_cat_DC = New TreeNode(getTemplateCategoryDescription(cat))
        node_cat_DC.Name = node_cat_DC.Text
        node_cat_DC.ImageIndex = getTreeNodeIconIndex("DC", cat)
        node_cat_DC.SelectedImageIndex = node_cat_DC.ImageIndex

        TreeView1.Nodes(0).Nodes.Add(node_cat_3Ph)
        TreeView1.Nodes(1).Nodes.Add(node_cat_1Ph)
        ' A negative icon index marks a category that has no folder under DC; getTreeNodeIconIndex
        ' returns one only for PFC.
        If node_cat_DC.ImageIndex >= 0 Then TreeView1.Nodes(2).Nodes.Add(node_cat_DC)

        For Each t As XElement In index.Root.Elements
            If t.Attribute("category").Value = cat Then
                Dim st As String = t.Attribute("Ph").Value
                Dim node As TreeNode = Nothing
                ' Custom entries and entries with any other phase leave node as Nothing and are
                ' skipped here.
                If st = "3Ph" Then node = node_cat_3Ph
                If st = "1Ph" Then node = node_cat_1Ph
                If st = "DC" Then node = node_cat_DC
                If Not node Is Nothing Then
                    Dim node_template As TreeNode = New TreeNode(t.Attribute("Name").Value)
                    ' The file name is stored in two places. As Tag it marks the node as a
                    ' template and locates the file; as Name it lets Nodes.Find reselect the node
                    ' after SaveTemplate rebuilds the tree.
                    node_template.Tag = t.Attribute("File").Value
                    node_template.Name = node_template.Tag
                    If Not t.Attribute("Image") Is Nothing Then
                        node_template.ImageIndex = t.Attribute("Image").Value
                        node_template.SelectedImageIndex = node_template.ImageIndex
                    End If
                    node.Nodes.Add(node_template)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the Custom branch, in index order, from entries whose Ph is Custom. An entry with a
    ''' Name is a template placed in the folder named by its Path. An entry with a blank Name is a
    ''' folder record that only makes sure the folder exists, which is how empty folders survive a
    ''' reload. Paths start with Custom, so CreateNodesFromPath finds the existing root by its text
    ''' and walks or creates the folders below it.
    ''' </summary>
    Public Sub LoadCustomTemplates(index As XDocument)
        If Not TreeView1.Nodes(3) Is Nothing Then

            For Each t As XElement In index.Root.Elements
                If t.Attribute("Ph").Value = "Custom" Then
                    If Not t.Attribute("Path").Value Is Nothing AndAlso Not String.IsNullOrWhiteSpace(t.Attribute("Name").Value) Then
                        Dim lastNode = CreateNodesFromPath(TreeView1, DirectCast(t.Attribute("Path").Value, String))
                        If Not lastNode Is Nothing Then
                            Dim node_template As TreeNode = New TreeNode(t.Attribute("Name").Value)
                            node_template.Tag = t.Attribute("File").Value
                            node_template.Name = node_template.Tag
                            If Not t.Attribute("Image") Is Nothing Then
                                node_template.ImageIndex = t.Attribute("Image").Value
                                node_template.SelectedImageIndex = node_template.ImageIndex
                            End If
                            lastNode.Nodes.Add(node_template)
                        End If

                    ElseIf Not t.Attribute("Path").Value Is Nothing AndAlso String.IsNullOrWhiteSpace(t.Attribute("Name").Value) Then
                        CreateNodesFromPath(TreeView1, t.Attribute("Path").Value)
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Does the same custom-branch loading as LoadCustomTemplates, but into a throwaway TreeView
    ''' that is never shown, and returns its Custom root. SaveTemplate uses it so the save dialog
    ''' can offer custom folders even before init has built TreeView1.
    ''' </summary>
    Private Function CreateCutomNode() As TreeNode
        Dim index As XDocument
        If File.Exists(index_file()) Then
            index = XDocument.Load(index_file())
        Else
            index = New XDocument
            index.Add(New XElement("Templates"))
            Try
                index.Save(index_file)
            Catch ex As Exception

            End Try
        End If

        Dim customNod As New TreeView
        Dim node_cat_custom = New TreeNode("Custom")
        customNod.Nodes.Add(node_cat_custom)

        For Each t As XElement In index.Root.Elements
            'load custom
            If t.Attribute("Ph").Value = "Custom" Then
                If Not t.Attribute("Path").Value Is Nothing AndAlso Not String.IsNullOrWhiteSpace(t.Attribute("Name").Value) Then
                    Dim lastNode = CreateNodesFromPath(customNod, DirectCast(t.Attribute("Path").Value, String))
                    If Not lastNode Is Nothing Then
                        Dim node_template As TreeNode = New TreeNode(t.Attribute("Name").Value)
                        node_template.Tag = t.Attribute("File").Value
                        node_template.Name = node_template.Tag
                        If Not t.Attribute("Image") Is Nothing Then
                            node_template.ImageIndex = t.Attribute("Image").Value
                            node_template.SelectedImageIndex = node_template.ImageIndex
                        End If
                        lastNode.Nodes.Add(node_template)
                    End If

                ElseIf Not t.Attribute("Path").Value Is Nothing AndAlso String.IsNullOrWhiteSpace(t.Attribute("Name").Value) Then
                    CreateNodesFromPath(customNod, DirectCast(t.Attribute("Path").Value, String))
                End If
            End If
        Next

        Return node_cat_custom
    End Function
    ''' <summary>
    ''' Makes index.xml match the Custom branch currently in TreeView1. Every Custom entry is
    ''' deleted, then new entries are written from the tree: first one folder record per folder,
    ''' then one entry per template. Because the tree is the source, this must run after nodes are
    ''' moved, added or renamed. It must never run while a filter has pruned the tree, or the pruned
    ''' folders and templates would vanish from the index.
    ''' </summary>
    Private Sub SaveCustomStructureInXml()
        If Not TreeView1.Nodes(3) Is Nothing Then

            Dim index As XDocument
            If File.Exists(index_file()) Then
                index = XDocument.Load(index_file())
            Else
                index = New XDocument
                index.Add(New XElement("Templates"))
                Try
                    index.Save(index_file)
                Catch ex As Exception

                End Try
            End If

            Dim elements = index.Elements(XName.Get("Templates")).Elements(XName.Get("Template"))
            Dim filteredElements = elements.Where(Function(x) String.Equals(CStr(x.Attribute("Ph")), "Custom"))

            ' ToList copies the matches first, because removing elements while the lazy query is
            ' still enumerating the same document would disturb the enumeration.
            For Each el In filteredElements.ToList()
                el.Remove()
            Next

            Dim xtemplate As XElement = Nothing
            If Not TreeView1.Nodes(3) Is Nothing Then
                ' Folder records carry an empty File and Name, which is how LoadCustomTemplates
                ' and the delete handler tell them apart from templates. The Custom root itself is
                ' written as one of them.
                For Each p As String In GetLeafNodePaths(TreeView1.Nodes(3), Nothing)
                    xtemplate = New XElement("Template", New XAttribute("File", ""),
                                             New XAttribute("Name", ""),
                                             New XAttribute("category", -1), 'don t care about category, not real templates
                                             New XAttribute("Ph", "Custom"), 'don t care about phase, not real templates
                                             New XAttribute("Image", 128),
                                             New XAttribute("Path", p)
                                                        )
                    index.Root.Add(xtemplate)
                Next

                ' Template entries take their file and name from the node, their image from the
                ' node icon, and their Path from the parent folder's path. The node is a plain
                ' node of this tree, not a model element, so the category lookup falls through to
                ' -1; custom loading never reads category. Folder records are written first, so on
                ' reload each folder's subfolders are created before its templates are added and
                ' end up above them.
                For Each n As TreeNode In GetCustomNodes(TreeView1.Nodes(3))
                    xtemplate = New XElement("Template", New XAttribute("File", n.Tag),
                                             New XAttribute("Name", n.Text),
                                             New XAttribute("category", CInt(getTemplateCategoryFromNode(n))),
                                             New XAttribute("Ph", "Custom"),
                                             New XAttribute("Image", n.ImageIndex),
                                             New XAttribute("Path", GetNodePath(n.Parent))
                                                    )
                    index.Root.Add(xtemplate)
                Next
            End If

            index.Save(index_file)
        End If
    End Sub
    ''' <summary>
    ''' Replaces only the first case-insensitive occurrence of search; if search is absent the input
    ''' comes back unchanged. Example: (Custom\A\A2, custom\a, Custom\B) gives Custom\B\A2.
    ''' </summary>
    Public Function ReplaceFirstOccurrence(input As String, search As String, replace As String) As String
        Dim idx As Integer = input.IndexOf(search, StringComparison.OrdinalIgnoreCase)

        If idx = -1 Then
            Return input ' Search string not found, return the original string
        End If

        Return input.Substring(0, idx) & replace & input.Substring(idx + search.Length)
    End Function
    ''' <summary>
    ''' Rewrites the Path of every index entry inside a renamed folder. A match needs the exact old
    ''' path, or the old path followed by a backslash, so renaming Custom\A touches Custom\A and
    ''' Custom\A\X but not Custom\AB. Each matched path begins with the old path, so the first
    ''' occurrence replaced is that prefix. Errors are shown in a message box rather than thrown.
    ''' </summary>
    Private Sub RenamePathInXml(newpath As String, oldpath As String)
        If Not TreeView1.Nodes(3) Is Nothing Then

            Dim index As XDocument
            If File.Exists(index_file()) Then
                index = XDocument.Load(index_file())
            Else
                index = New XDocument
                index.Add(New XElement("Templates"))
                Try
                    index.Save(index_file)
                Catch ex As Exception

                End Try
            End If

            Dim elements = index.Elements(XName.Get("Templates")).Elements(XName.Get("Template"))
            Dim filteredElements = elements.Where(Function(x) Not String.IsNullOrWhiteSpace(CStr(x.Attribute("Path"))) AndAlso (CStr(x.Attribute("Path")).StartsWith(oldpath & "\") OrElse CStr(x.Attribute("Path")).Equals(oldpath)))

            Try
                For Each el In filteredElements.ToList()
                    Dim newpath2 = ReplaceFirstOccurrence(el.Attribute("Path").Value, oldpath, newpath)
                    el.SetAttributeValue("Path", newpath2)
                Next

                index.Save(index_file)
            Catch ex As Exception
                MessageBox.Show("Error: " & ex.Message,
                                "Error",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Joins node texts from the root down with backslashes, for example Custom\Panels\Small; this
    ''' is the Path format stored in index.xml. The node passed in must not be Nothing.
    ''' </summary>
    Private Function GetNodePath(node As TreeNode) As String
        If node.Parent Is Nothing Then
            Return node.Text
        Else
            Return GetNodePath(node.Parent) & "\" & node.Text
        End If
    End Function
    ''' <summary>
    ''' Walks a backslash path from the tree's top level, matching each segment against the
    ''' children's text exactly: case-sensitive, first match wins. Wherever a segment is missing it
    ''' creates a folder node with image index 128 and Name equal to the text. It returns the node
    ''' for the last segment. Example: with Custom\A present, Custom\A\B reuses Custom and A and
    ''' adds B.
    ''' </summary>
    Private Function CreateNodesFromPath(treeView As TreeView, path As String) As TreeNode
        Dim parts() As String = path.Split("\")
        Dim nodes = treeView.Nodes
        Dim lastNode As TreeNode = Nothing

        For Each part As String In parts
            Dim foundNode As TreeNode = Nothing

            For Each existingNode As TreeNode In nodes
                If existingNode.Text = part Then
                    foundNode = existingNode
                    Exit For
                End If
            Next

            If foundNode Is Nothing Then
                lastNode = New TreeNode(part)
                lastNode.Name = part
                lastNode.ImageIndex = 128
                lastNode.SelectedImageIndex = 128
                nodes.Add(lastNode)
            Else
                lastNode = foundNode
            End If

            nodes = lastNode.Nodes
        Next

        Return lastNode
    End Function
    ''' <summary>
    ''' Collects the path of this node and of every folder beneath it, depth first. A node counts as
    ''' a folder when it has image index 128 and no Tag; recursion stops at anything else, so
    ''' template leaves are never listed. Example: Custom holding folder A, which holds folder B and
    ''' a template, gives Custom, Custom\A and Custom\A\B.
    ''' </summary>
    Private Function GetLeafNodePaths(node As TreeNode, currentPath As String) As List(Of String)
        Dim paths As List(Of String) = New List(Of String)()

        Dim path As String = If(String.IsNullOrEmpty(currentPath), node.Text, currentPath & "\" & node.Text)

        If node.ImageIndex = 128 AndAlso node.Tag Is Nothing Then
            paths.RemoveAll(Function(p) path.StartsWith(p & "\") OrElse path = p)
            paths.Add(path)

            For Each childNode As TreeNode In node.Nodes
                paths.AddRange(GetLeafNodePaths(childNode, path))
            Next
        End If

        Return paths
    End Function
    ''' <summary>
    ''' Returns every template leaf (no children, non-null Tag) under the node, in tree order. Empty
    ''' folders contribute nothing here, since folder records are written separately from
    ''' GetLeafNodePaths.
    ''' </summary>
    Private Function GetCustomNodes(node As TreeNode) As List(Of TreeNode)
        Dim nodes As List(Of TreeNode) = New List(Of TreeNode)()

        If (node.Nodes.Count = 0) Then
            If Not node.Tag Is Nothing Then
                nodes.Add(node)
            End If
        Else
            For Each childNode As TreeNode In node.Nodes
                nodes.AddRange(GetCustomNodes(childNode))
            Next
        End If

        Return nodes
    End Function
    ''' <summary>
    ''' Saves the node selected in the main model tree as a template. It first asks for a name and
    ''' an optional custom folder. It then looks for an existing entry with the same identity and
    ''' lets the user replace it, add a duplicate or cancel. Finally it serializes a copy of the
    ''' node to its own file, adds or updates the index entry, saves the index and rebuilds this
    ''' tree with the template selected.
    ''' </summary>
    Public Sub SaveTemplate()
        If Not _main.TreeView1.SelectedNode Is Nothing Then
            _main.select_main_coupled_section()

            ' The selection is expected to be the model's own node type, because the category,
            ' phase and name helpers below read its supply and element flags.
            Dim selectedNode As ElectricalOMCommon.Tree.TreeNode = _main.TreeView1.SelectedNode
            Dim TemplateName As String = getTemplateNameFromNode(selectedNode)
            Dim renDialog As New RenameTemplateDialog
            renDialog.TextBoxEx1.Text = TemplateName
            renDialog._imageList = _main.TreeView1.ImageList
            ' Before the first init there is no Custom root in TreeView1, so the dialog gets a
            ' detached copy built from index.xml.
            If CustomNode Is Nothing Then
                renDialog.CustomNode = CreateCutomNode()
            Else
                renDialog.CustomNode = CustomNode
            End If

            If renDialog.ShowDialog(_main) = System.Windows.Forms.DialogResult.OK Then
                TemplateName = renDialog.TextBoxEx1.Text
                ' A missing index is created in memory only; it is written to disk after the
                ' template file has been serialized.
                Dim index As XDocument
                If File.Exists(index_file()) Then
                    index = XDocument.Load(index_file())
                Else
                    index = New XDocument
                    index.Add(New XElement("Templates"))
                End If


                Dim save As Boolean = True
                Dim templateToUpdate As XElement = Nothing

                ' Only the first matching entry triggers the prompt, since every answer leaves the
                ' loop. With a custom folder chosen, identity is folder path plus name, both
                ' compared ignoring case. Otherwise identity is name plus the category and phase
                ' computed for the selected node.
                For Each t As XElement In index.Root.Elements

                    If Not String.IsNullOrWhiteSpace(renDialog.CustomPath) Then
                        ' AndAlso keeps Path from being read on non-custom entries, which are
                        ' written without a Path attribute.
                        If t.Attribute("Ph").Value = "Custom" AndAlso t.Attribute("Path").Value.ToLower() = renDialog.CustomPath.ToLower() AndAlso t.Attribute("Name").Value.ToLower() = TemplateName.ToLower() Then
                            Dim r = MessageBox.Show("A template with the same name already exists!" + vbNewLine + vbNewLine +
                                                    "Please select:" + vbNewLine + vbNewLine +
                                                    "Yes: To replace the existing template. This action cannot be undone!" + vbNewLine + vbNewLine +
                                                    "No: To continue adding a new template entry with the same name" + vbNewLine + vbNewLine +
                                                    "Cancel: To cancel the action",
                              "Warning",
                              MessageBoxButtons.YesNoCancel,
                              MessageBoxIcon.Warning
                        )
                            ' Yes keeps the existing entry, so its file is overwritten. No leaves
                            ' templateToUpdate empty, so a second entry with the same name is
                            ' added. Cancel clears save.
                            If r = Windows.Forms.DialogResult.Yes Then
                                templateToUpdate = t
                                Exit For
                            ElseIf r = Windows.Forms.DialogResult.Cancel Then
                                save = False
                                Exit For
                            Else
                                Exit For
                            End If
                        End If
                    Else
                        ' The category attribute string is compared with the computed enum through
                        ' Visual Basic conversion, so a stored 2 equals DB.
                        If t.Attribute("Name").Value.ToLower() = TemplateName.ToLower() AndAlso t.Attribute("category").Value = getTemplateCategoryFromNode(selectedNode) AndAlso t.Attribute("Ph").Value = getPhFromNode(selectedNode) Then
                            Dim r = MessageBox.Show("A template with the same name already exists!" + vbNewLine + vbNewLine +
                                                    "Please select:" + vbNewLine + vbNewLine +
                                                    "Yes: To replace the existing template. This action cannot be undone!" + vbNewLine + vbNewLine +
                                                    "No: To continue adding a new template entry with the same name" + vbNewLine + vbNewLine +
                                                    "Cancel: To cancel the action",
                                  "Warning",
                                  MessageBoxButtons.YesNoCancel,
                                  MessageBoxIcon.Warning
                            )
                            If r = Windows.Forms.DialogResult.Yes Then
                                templateToUpdate = t
                                Exit For
                            ElseIf r = Windows.Forms.DialogResult.Cancel Then
                                save = False
                                Exit For
                            Else
                                Exit For
                            End If
                        End If
                    End If
                Next

                If save Then
                    Me._main.Cursor = Cursors.WaitCursor

                    ' A new file name is always generated first; it is replaced by the existing
                    ' entry's file when the user chose to overwrite.
                    Dim filename As String = Functions.getGUID(False) & ".eom_template"
                    Dim xtemplate As XElement = Nothing
                    If Not templateToUpdate Is Nothing Then
                        filename = templateToUpdate.Attribute("File").Value
                        ' When replacing, only the image is refreshed; the existing entry keeps
                        ' its name, category, phase and path.
                        templateToUpdate.Attribute("Image").Value = _main.TreeView1.SelectedNode.ImageIndex
                    Else
                        ' Custom templates record the chosen folder and the phase Custom, so the
                        ' standard category folders skip them; their real category is still
                        ' stored.
                        If Not String.IsNullOrWhiteSpace(renDialog.CustomPath) Then
                            xtemplate = New XElement("Template", New XAttribute("File", filename),
                                                             New XAttribute("Name", TemplateName),
                                                             New XAttribute("category", CInt(getTemplateCategoryFromNode(selectedNode))),
                                                             New XAttribute("Ph", "Custom"),
                                                             New XAttribute("Image", _main.TreeView1.SelectedNode.ImageIndex),
                                                             New XAttribute("Path", renDialog.CustomPath)
                                                        )
                        Else
                            xtemplate = New XElement("Template", New XAttribute("File", filename),
                                                             New XAttribute("Name", TemplateName),
                                                             New XAttribute("category", CInt(getTemplateCategoryFromNode(selectedNode))),
                                                             New XAttribute("Ph", getPhFromNode(selectedNode)),
                                                             New XAttribute("Image", _main.TreeView1.SelectedNode.ImageIndex)
                                                        )
                        End If
                    End If
                    'save document
                    _main._schematics_control._ptr_root._begin_serialization()
                    ' The copy made for the template is what gets written, not the live node. Both
                    ' the copy and the serialization happen between the schematics root's begin
                    ' and finish serialization calls.
                    Dim tmp As TreeNode = _main.copy_for_template(_main.TreeView1.SelectedNode)
                    _main._trace_pages_of_what_is_saved(tmp, 0)

                    ' The template flag and the device lists taken from the Tag are set only for
                    ' elements that are neither switchboards nor floating. For those elements the
                    ' Tag must be a CircuitOM, or the cast throws.
                    If TypeOf (tmp) Is element Then
                        Dim sw As Boolean = False
                        If TypeOf (tmp) Is db AndAlso DirectCast(tmp, db).isSwitchboard Then sw = True
                        If DirectCast(tmp, element).Floating Then sw = True
                        If Not sw Then
                            DirectCast(tmp, element).SaveTemplate = True
                            DirectCast(tmp, element)._devices = DirectCast(tmp.Tag, PelmeRa.Primitives.CircuitOM).Devices
                            DirectCast(tmp, element)._external_devices = DirectCast(tmp.Tag, PelmeRa.Primitives.CircuitOM).ExternalDevices
                        End If
                    End If

                    Dim objectgraph As Object = tmp
                    Dim stream As FileStream = File.Create(ElectricalOMCommon.Directories.Dir.Templates.ToString & filename)
                    Dim serializer As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                    ' This shared flag on db is set only while Serialize runs; Finally clears it
                    ' and closes the file even when serialization fails.
                    db._serialize_copied_couplings = True
                    Try
                        serializer.Serialize(stream, objectgraph)
                    Catch
                        Me._main.Cursor = Cursors.Default
                        Throw
                    Finally
                        db._serialize_copied_couplings = False
                        stream.Close()
                    End Try

                    _main._schematics_control._ptr_root._finish_serialization()

                    ' xtemplate is Nothing only in the replace case, where the existing entry was
                    ' already edited in place.
                    Dim result As String = "Template added"
                    If Not xtemplate Is Nothing Then
                        index.Root.Add(xtemplate)
                    Else
                        result = "Template replaced"
                    End If

                    index.Save(index_file)
                    ' init rebuilds the tree from the saved index, and the new template node is
                    ' then found by its Name, which is the file name.
                    Me.init()
                    Dim nodes() = TreeView1.Nodes.Find(filename, True)
                    If nodes.Length > 0 Then
                        TreeView1.SelectedNode = nodes(0)
                        TreeView1.SelectedNode.EnsureVisible()
                    End If
                    Me._main.Cursor = Cursors.Default
                    MessageBox.Show(result, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Else
            MessageBox.Show("Please select an element first!",
                  "Message",
                  MessageBoxButtons.OK,
                  MessageBoxIcon.Warning
            )
        End If
    End Sub
    ''' <summary>
    ''' Adds the drawing figures of a node, and of every child that has a Tag, to the document,
    ''' recursing through the tree. Tag is used late-bound, so each visited Tag must expose Internal
    ''' and Conductor. The root call passes first = True, which skips the conductor figures of the
    ''' starting node only. Every descendant also contributes the figures of its first conductor.
    ''' </summary>
    Public Sub AddNodeToDoc(doc As MiviTro.Professional.vdObjects.vdDocument, n As TreeNode, Optional first As Boolean = False)
        For Each fig As MiviTro.Professional.vdPrimaries.vdFigure In n.Tag.Internal.Explode()
            doc.Document.Model.Entities.Add(fig)
        Next
        If Not first Then
            For Each fig As MiviTro.Professional.vdPrimaries.vdFigure In n.Tag.Conductor(0).Internal.Explode()
                doc.Document.Model.Entities.Add(fig)
            Next
        End If

        For Each child As TreeNode In n.Nodes
            If Not child.Tag Is Nothing Then
                AddNodeToDoc(doc, child)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Draws the node subtree into a new document with a white background and zooms to fit. It then
    ''' enlarges the view by 1.2 so the drawing gets a margin: a view size of 100 becomes 120. The
    ''' result is rendered to a bitmap the size of the model display, and both the bitmap and the
    ''' document are written to fixed file paths.
    ''' </summary>
    Public Sub NodeToVdml(n As TreeNode)
        Dim doc As New MiviTro.Professional.Components.vdDocumentComponent
        doc.Document.Palette.Background = Color.White
        AddNodeToDoc(doc.Document, n, True)
        doc.Document.ZoomExtents()
        doc.Document.ViewSize = doc.Document.ViewSize * 1.2
        Dim myBitmap As New Bitmap(doc.Document.Model.DisplayWidth, doc.Document.Model.DisplayHeight)
        doc.Document.Model.RenderToBitmap(myBitmap)
        myBitmap.Save("c:\tmp\node.bmp")
        doc.Document.SaveAs("c:\tmp\node.vdml")

    End Sub

    ''' <summary>
    ''' Load menu: deserializes the selected template file and places the object graph in the main
    ''' form's first paste slot, so the user pastes it into the model like a copied element. Only
    ''' nodes whose Tag names an existing file are handled.
    ''' </summary>
    Private Sub InsertToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadToolStripMenuItem.Click
        If Not TreeView1.SelectedNode Is Nothing AndAlso Not TreeView1.SelectedNode.Tag Is Nothing AndAlso IO.File.Exists(ElectricalOMCommon.Directories.Dir.Templates.ToString & TreeView1.SelectedNode.Tag) Then
            'deserialize the template
            Me.Cursor = Cursors.WaitCursor
            _main._schematics_control._ptr_root._begin_deserialization()
            Dim filepath = ElectricalOMCommon.Directories.Dir.Templates.ToString & TreeView1.SelectedNode.Tag
            Dim stream As FileStream = File.OpenRead(filepath)
            Dim serializer As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            Dim objectgraph As Object
            ' One failure is retried. When the message names Visual Basic's StaticLocalInitFlag
            ' type, the stream is closed and DeserializeTemplate4 is run on the file. If it
            ' reports success and the file still exists, the file is reopened and read again. Any
            ' other failure, or a failure on the second read, propagates.
            Try
                objectgraph = serializer.Deserialize(stream)
            Catch ex As Exception
                If ex.Message.Contains("Microsoft.VisualBasic.CompilerServices.StaticLocalInitFlag") Then
                    stream.Close()
                    If ElectricalOMCommon.Functions.DeserializeTemplate4(filepath) = "success" AndAlso File.Exists(filepath) Then
                        stream = File.OpenRead(filepath)
                        objectgraph = serializer.Deserialize(stream)
                    Else
                        Throw
                    End If
                Else
                    Throw
                End If
            Finally
                ' stream is reassigned on the retry path, so this closes whichever stream was
                ' opened last.
                stream.Close()
            End Try

            ' Loading is bracketed by the schematics root's deserialization calls, just as saving
            ' is bracketed by the serialization pair.
            _main._schematics_control._ptr_root._finish_deserialization_internal()
            ' Loaded elements are flagged as templates with devices available, and a floating
            ' element whose Tag is a CircuitOM is also forced to display. Boards are marked as
            ' coming from a template.
            If TypeOf (objectgraph) Is element Then
                DirectCast(objectgraph, element).SaveTemplate = True
                DirectCast(objectgraph, element).DevicesAvailable = True
                If DirectCast(objectgraph, element).Floating AndAlso TypeOf DirectCast(objectgraph, element).Tag Is PelmeRa.Primitives.CircuitOM Then
                    DirectCast(DirectCast(objectgraph, element).Tag, PelmeRa.Primitives.CircuitOM)._forced_display = True
                End If
            End If

            Dim db_db As db = TryCast(objectgraph, db)
            If Not db_db Is Nothing Then
                db_db._from_a_template = True
            End If
            Functions._MainForm.paste(0) = objectgraph
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' A right click selects the node under the pointer first, so the context menu and its handlers
    ''' act on that node. Opening cancels the menu when nothing is selected.
    ''' </summary>
    Private Sub TreeView1_MouseClick(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then ' if it's a right click
            Dim objNode As TreeNode = TreeView1.GetNodeAt(e.Location)
            If objNode IsNot Nothing Then TreeView1.SelectedNode = objNode
        End If
    End Sub
    ''' <summary>
    ''' Handles two cases. A template node whose file exists is renamed in the tree and in its index
    ''' entry, found by file name. A folder below the Custom root, never the root itself since
    ''' IsCustomNode excludes it, is renamed after a sibling duplicate check, and its Path prefix is
    ''' then rewritten in the index.
    ''' </summary>
    Private Sub RenameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenameToolStripMenuItem.Click
        If Not TreeView1.SelectedNode Is Nothing AndAlso Not TreeView1.SelectedNode.Tag Is Nothing AndAlso IO.File.Exists(ElectricalOMCommon.Directories.Dir.Templates.ToString & TreeView1.SelectedNode.Tag) Then
            Dim renDialog As New RenameTemplateDialog
            renDialog.TextBoxEx1.Text = TreeView1.SelectedNode.Text
            renDialog.HideCustomPath()
            If renDialog.ShowDialog(_main) = System.Windows.Forms.DialogResult.OK Then
                TreeView1.SelectedNode.Text = renDialog.TextBoxEx1.Text
                If File.Exists(index_file()) Then
                    Dim index As XDocument
                    index = XDocument.Load(index_file())
                    For Each t As XElement In index.Root.Elements
                        ' SelectedNode.Name holds the file name, so it matches the File attribute;
                        ' only the first matching entry is renamed.
                        If t.Attribute("File").Value = TreeView1.SelectedNode.Name Then
                            t.Attribute("Name").Value = renDialog.TextBoxEx1.Text
                            Exit For
                        End If
                    Next
                    index.Save(index_file())
                End If
            End If
            'template custom rename folder
        ElseIf Not TreeView1.SelectedNode Is Nothing AndAlso IsCustomNode(TreeView1.SelectedNode) Then
            Dim renDialog As New RenameTemplateDialog
            renDialog.TextBoxEx1.Text = TreeView1.SelectedNode.Text
            renDialog.HideCustomPath()

            Dim duplicate_folder_name As Boolean = False
            ' Up to three attempts are allowed, and Cancel ends the handler. If the third name
            ' still duplicates a sibling, duplicate_folder_name stays True and nothing is renamed.
            ' The comparison ignores case, so Panels clashes with panels.
            For i As Integer = 1 To 3
                If renDialog.ShowDialog(_main) = System.Windows.Forms.DialogResult.OK Then
                    duplicate_folder_name = False
                    ' a folder under target node with the same name, i don't want to rename the folder with the same name as the folder under this folder
                    If Not TreeView1.SelectedNode.Parent Is Nothing Then '(not the root)
                        For Each childNode As TreeNode In TreeView1.SelectedNode.Parent.Nodes
                            If Not childNode Is TreeView1.SelectedNode AndAlso childNode.Text.ToLower().Equals(renDialog.TextBoxEx1.Text.ToLower()) Then
                                MessageBox.Show("A folder with the same name already exists under this folder. Please enter a different folder name.",
                                    "Folder name already exists", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                duplicate_folder_name = True
                                Exit For
                            End If
                        Next
                    End If
                    If duplicate_folder_name = False Then
                        Exit For
                    End If
                Else
                    Exit Sub
                End If
            Next

            If Not duplicate_folder_name Then
                ' The old path must be read before the text changes and the new one after, for
                ' example Custom\A and then Custom\B. RenamePathInXml updates the stored paths,
                ' then SaveCustomStructureInXml rewrites all custom entries from the renamed tree.
                Dim oldpath = GetNodePath(TreeView1.SelectedNode)
                TreeView1.SelectedNode.Text = renDialog.TextBoxEx1.Text
                Dim newpath = GetNodePath(TreeView1.SelectedNode)
                'update path
                RenamePathInXml(newpath, oldpath)
                SaveCustomStructureInXml()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Deletes a template file together with its index entry, or a Custom folder together with
    ''' everything stored under its path.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        If Not TreeView1.SelectedNode Is Nothing AndAlso Not TreeView1.SelectedNode.Tag Is Nothing AndAlso IO.File.Exists(ElectricalOMCommon.Directories.Dir.Templates.ToString & TreeView1.SelectedNode.Tag) Then
            If MessageBox.Show("Please confirm the template deletion. This action cannot be undone!",
                       "Warning",
                       MessageBoxButtons.OKCancel,
                       MessageBoxIcon.Warning
                  ) = DialogResult.OK Then
                If File.Exists(index_file()) Then
                    Dim index As XDocument
                    index = XDocument.Load(index_file())
                    Dim template As XElement = Nothing
                    For Each t As XElement In index.Root.Elements
                        ' The entry is found by file name. When no entry has this file name, the
                        ' block below is skipped and only the node is removed from the tree.
                        If t.Attribute("File").Value = TreeView1.SelectedNode.Name Then
                            template = t
                            Exit For
                        End If
                    Next
                    If Not template Is Nothing Then
                        ' The file is deleted before the entry is removed. If either step or the
                        ' save fails, the error is shown and the node stays in the tree.
                        Try
                            File.Delete(ElectricalOMCommon.Directories.Dir.Templates.ToString & TreeView1.SelectedNode.Tag)
                            template.Remove()
                            index.Save(index_file())

                        Catch ex As Exception
                            MessageBox.Show("Error: " & ex.Message,
                                "Error",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                            Exit Sub
                        End Try
                    End If
                    TreeView1.SelectedNode.Remove()
                End If
            End If
        Else 'template custom delete folder
            If Not TreeView1.SelectedNode Is Nothing AndAlso IsCustomNode(TreeView1.SelectedNode) Then
                If MessageBox.Show("This folder and all templates under this folder will be deleted! This action cannot be undone!" + vbNewLine + vbNewLine +
                                "Please confirm folder and contained templates deletion.",
                       "Warning",
                       MessageBoxButtons.OKCancel,
                       MessageBoxIcon.Warning
                  ) = DialogResult.OK Then
                    If File.Exists(index_file()) Then
                        Dim index As XDocument
                        index = XDocument.Load(index_file())
                        Dim oldpath = GetNodePath(TreeView1.SelectedNode)
                        Dim elements = index.Elements(XName.Get("Templates")).Elements(XName.Get("Template"))
                        ' Matches the folder's own record and every entry beneath it, using the
                        ' same exact-or-backslash rule as RenamePathInXml. Template entries have
                        ' their files deleted; folder records have an empty File, so only their
                        ' entry is removed.
                        Dim filteredElements = elements.Where(Function(x) Not String.IsNullOrWhiteSpace(CStr(x.Attribute("Path"))) AndAlso (CStr(x.Attribute("Path")).StartsWith(oldpath & "\") OrElse CStr(x.Attribute("Path")).Equals(oldpath)))

                        Try
                            For Each el In filteredElements.ToList()
                                If Not String.IsNullOrWhiteSpace(CStr(el.Attribute("File"))) Then
                                    File.Delete(ElectricalOMCommon.Directories.Dir.Templates.ToString & CStr(el.Attribute("File")))
                                End If
                                el.Remove()
                            Next
                            index.Save(index_file())

                        Catch ex As Exception
                            MessageBox.Show("Error: " & ex.Message,
                                    "Error",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Error)
                            Exit Sub
                        End Try
                        TreeView1.SelectedNode.Remove()
                    End If

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds a subfolder under the selected Custom folder or the Custom root; IsCustomNodeAllowAdd
    ''' refuses template nodes. No existing child, folder or template, may share the name ignoring
    ''' case, and up to three attempts are allowed.
    ''' </summary>
    Private Sub AddFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddFolderToolStripMenuItem.Click
        If Not TreeView1.SelectedNode Is Nothing AndAlso IsCustomNodeAllowAdd(TreeView1.SelectedNode) Then
            Dim renDialog As New RenameTemplateDialog
            renDialog.HideCustomPath()

            Dim duplicate_folder_name As Boolean = False
            For i As Integer = 1 To 3
                If renDialog.ShowDialog(_main) = System.Windows.Forms.DialogResult.OK Then
                    duplicate_folder_name = False
                    For Each childNode As TreeNode In TreeView1.SelectedNode.Nodes
                        If childNode.Text.ToLower().Equals(renDialog.TextBoxEx1.Text.ToLower()) Then
                            MessageBox.Show("A folder with the same name already exists under this folder. Please enter a different folder name.",
                                "Folder name already exists", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            duplicate_folder_name = True
                            Exit For
                        End If
                    Next
                    If duplicate_folder_name = False Then
                        Exit For
                    End If
                Else
                    Exit Sub
                End If
            Next

            If Not duplicate_folder_name Then
                ' The new folder gets image index 128 and no Tag, which is what GetLeafNodePaths
                ' needs to write it as a folder record. SaveCustomStructureInXml then persists it
                ' even while it is empty.
                Dim node_folder = New TreeNode(renDialog.TextBoxEx1.Text)
                node_folder.Name = node_folder.Text
                node_folder.ImageIndex = 128
                node_folder.SelectedImageIndex = node_folder.ImageIndex
                TreeView1.SelectedNode.Nodes.Add(node_folder)

                SaveCustomStructureInXml()
            End If

        End If
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshToolStripMenuItem.Click
        Me.init()
    End Sub


    ''' <summary>
    ''' Climbs to the root and returns its text, which for nodes of this tree is one of 3Ph, 1Ph, DC
    ''' or Custom.
    ''' </summary>
    Private Function GetTopLevelParentName(node As TreeNode) As String
        While Not node.Parent Is Nothing
            node = node.Parent
        End While
        Return node.Text
    End Function

    ''' <summary>
    ''' True for any node below the Custom root but not for the root itself, so the root can be
    ''' neither renamed nor deleted.
    ''' </summary>
    Private Function IsCustomNode(node As TreeNode) As Boolean
        If Not node Is Nothing Then
            Return GetTopLevelParentName(node) = "Custom" AndAlso node.Level > 0
        End If
        Return False
    End Function
    ''' <summary>
    ''' Like IsCustomNode but also true for the Custom root, so the root can act as a drop target.
    ''' </summary>
    Private Function IsCustomNodeDrag(node As TreeNode) As Boolean
        If Not node Is Nothing Then
            Return GetTopLevelParentName(node) = "Custom"
        End If
        Return False
    End Function
    ''' <summary>
    ''' True for the Custom root and the folders under it (nodes without a Tag), the only places a
    ''' new folder may be added.
    ''' </summary>
    Private Function IsCustomNodeAllowAdd(node As TreeNode) As Boolean
        If Not node Is Nothing AndAlso node.Tag Is Nothing Then
            Return GetTopLevelParentName(node) = "Custom"
        End If
        Return False
    End Function

    ''' <summary>
    ''' Enables each item for the kind of node selected. Folder rename, delete and add are disabled
    ''' while filtering, because the pruned tree no longer holds every folder and template and
    ''' SaveCustomStructureInXml rebuilds the index from the tree. Template actions work on single
    ''' entries and stay enabled.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        e.Cancel = TreeView1.SelectedNode Is Nothing
        If Not e.Cancel Then
            LoadToolStripMenuItem.Enabled = TreeView1.SelectedNode.Tag IsNot Nothing
            RenameToolStripMenuItem.Enabled = (TreeView1.SelectedNode.Tag IsNot Nothing) OrElse
                                            (IsCustomNode(TreeView1.SelectedNode) AndAlso Not Filtering)
            AddFolderToolStripMenuItem.Enabled = IsCustomNodeAllowAdd(TreeView1.SelectedNode) AndAlso Not Filtering
            DeleteToolStripMenuItem.Enabled = (TreeView1.SelectedNode.Tag IsNot Nothing) OrElse
                                            (IsCustomNode(TreeView1.SelectedNode) AndAlso Not Filtering)
            MakeDefaultToolStripMenuItem.Enabled = TreeView1.SelectedNode.Tag IsNot Nothing
        End If
    End Sub

    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6.Click
        MessageBox.Show("Using templates will speed up the input process." & vbNewLine & vbNewLine &
                        "To use templates: Right mouse click to copy a template element, and then paste it to your design model.", "Templates", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Exports every file directly in the templates directory, index.xml included, into a flat zip
    ''' archive with the eom_templates extension. Subdirectories are not included.
    ''' </summary>
    Private Sub ExportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor
        ' Registers the code-page encoding provider so that legacy code-page encodings are
        ' available while the archive is written.
        System.Text.Encoding.RegisterProvider(System.Text.CodePagesEncodingProvider.Instance)
        Try
            Dim saveFileDialog As New SaveFileDialog()
            saveFileDialog.Filter = "eom templates|*.eom_templates"
            saveFileDialog.OverwritePrompt = True

            If saveFileDialog.ShowDialog(Me) = DialogResult.OK Then
                ' ZipArchiveMode.Create cannot open an existing file, so an archive the user
                ' agreed to overwrite is deleted first.
                If File.Exists(saveFileDialog.FileName) Then File.Delete(saveFileDialog.FileName)
                Using archive As IO.Compression.ZipArchive = IO.Compression.ZipFile.Open(saveFileDialog.FileName, IO.Compression.ZipArchiveMode.Create)
                    For Each filePath As String In IO.Directory.GetFiles(ElectricalOMCommon.Directories.Dir.Templates.ToString)
                        Dim fileName As String = IO.Path.GetFileName(filePath)
                        Using entryStream As IO.Stream = archive.CreateEntry(fileName).Open()
                            Using fileStream As IO.FileStream = IO.File.OpenRead(filePath)
                                fileStream.CopyTo(entryStream)
                            End Using
                        End Using
                    Next
                End Using
                MessageBox.Show("Export successful!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Error:" & ex.Message,
                 "Error",
                 MessageBoxButtons.OK,
                 MessageBoxIcon.Error
           )
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Imports an archive produced by Export. Without a local index, every entry is copied into the
    ''' templates directory as is. Otherwise template files and index entries are merged, and a
    ''' single question decides what happens to every file name that already exists locally.
    ''' </summary>
    Private Sub ImportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportToolStripMenuItem.Click
        Dim openFileDialog As New OpenFileDialog()
        openFileDialog.Filter = "eom templates|*.eom_templates"
        Me.Cursor = Cursors.WaitCursor
        If openFileDialog.ShowDialog(Me) = DialogResult.OK Then
            Try
                Using archive As IO.Compression.ZipArchive = IO.Compression.ZipFile.OpenRead(openFileDialog.FileName)
                    If Not File.Exists(index_file()) Then
                        For Each entry As IO.Compression.ZipArchiveEntry In archive.Entries
                            Using entryStream As IO.Stream = entry.Open()
                                Using fileStream As IO.FileStream = IO.File.Create(Path.Combine(ElectricalOMCommon.Directories.Dir.Templates.ToString(), entry.Name))
                                    entryStream.CopyTo(fileStream)
                                End Using
                            End Using
                        Next
                        Me.init()
                        MessageBox.Show("Import successful!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else 'index exists

                        'retrieve the  templates guids, index files and templates electrical files from the archive 
                        'to decide decide what to do
                        Dim index As XDocument = XDocument.Load(index_file())
                        ' Maps each clashing archive file name to the local name it is stored
                        ' under: the same name when replacing, or a freshly generated name when
                        ' keeping both.
                        Dim replaceFileGuid As Dictionary(Of String, String) = New Dictionary(Of String, String)
                        Dim indexOriginalFiles As List(Of String) = New List(Of String)
                        For Each t As XElement In index.Root.Elements
                            indexOriginalFiles.Add(t.Attribute("File").Value)
                        Next
                        Dim result As DialogResult = DialogResult.Yes
                        Dim promptifreplaceall As Boolean = False
                        For Each entry As IO.Compression.ZipArchiveEntry In archive.Entries
                            If entry.Name.EndsWith(".eom_template") Then
                                'decide what to do
                                Dim templateFile As String = Path.GetFileName(entry.Name)
                                If indexOriginalFiles.Contains(templateFile) Then
                                    ' The question is asked only at the first clash, and its
                                    ' answer is reused for all later clashes.
                                    If Not promptifreplaceall AndAlso indexOriginalFiles.Count > 0 Then
                                        promptifreplaceall = True
                                        result = MessageBox.Show("Templates with the same identifier exist! Please select:" + vbNewLine + vbNewLine +
                                                           "1. 'Yes' to Replace the identical existing" + vbNewLine + vbNewLine +
                                                           "or" + vbNewLine + vbNewLine +
                                                           "2. 'No' to Keep the identical existing",
                                                          "Message",
                                                          MessageBoxButtons.YesNo,
                                                          MessageBoxIcon.Warning)
                                    End If
                                    If Not replaceFileGuid.ContainsKey(templateFile) Then
                                        ' Example: local and archive both hold T.eom_template.
                                        ' With Yes, the archive copy overwrites T, and the local
                                        ' entry only takes the imported name and image. With No,
                                        ' the archive copy is stored under a new generated name
                                        ' and its entry is added with File rewritten to that name,
                                        ' so both templates remain.
                                        If promptifreplaceall AndAlso result = DialogResult.Yes Then
                                            replaceFileGuid.Add(templateFile, templateFile) 'replace the existing files
                                        Else
                                            replaceFileGuid.Add(templateFile, Functions.getGUID(False) & ".eom_template") 'keep original name
                                        End If
                                        'copy the file, always import the template file to templates directory
                                        Using entryStream As IO.Stream = entry.Open()
                                            ' Clashing files go through the temp directory and are
                                            ' then copied to the mapped name, with overwriting
                                            ' allowed.
                                            Using fileStream As IO.FileStream = IO.File.Create(ElectricalOMCommon.Functions.TempDirectory & templateFile)
                                                entryStream.CopyTo(fileStream)
                                            End Using
                                        End Using
                                        File.Copy(ElectricalOMCommon.Functions.TempDirectory & templateFile, ElectricalOMCommon.Directories.Dir.Templates.ToString & replaceFileGuid(templateFile), True)
                                    End If
                                Else
                                    'copy the file, always import the template file, if file exists, overwrite it, it means another user with the same guid file name
                                    Using entryStream As IO.Stream = entry.Open()
                                        ' Files without a clash are written straight under their
                                        ' archive name.
                                        Using fileStream As IO.FileStream = IO.File.Create(ElectricalOMCommon.Directories.Dir.Templates.ToString & entry.Name)
                                            entryStream.CopyTo(fileStream)
                                        End Using
                                    End Using
                                End If
                            ElseIf entry.Name.EndsWith("index.xml") Then
                                ' The archive's index is extracted to the temp directory for the
                                ' merge below; the archive is expected to contain one.
                                Using entryStream As IO.Stream = entry.Open()
                                    Using fileStream As IO.FileStream = IO.File.Create(ElectricalOMCommon.Functions.TempDirectory & "index.xml")
                                        entryStream.CopyTo(fileStream)
                                    End Using
                                End Using
                            End If
                        Next

                        'merge the index files together
                        Dim index2 As XDocument = XDocument.Load(ElectricalOMCommon.Functions.TempDirectory & "index.xml")
                        ' With Yes, an imported entry whose file clashed only updates the Name and
                        ' Image of the local entries with that file, and is not added. Every other
                        ' imported entry, folder records included, is added as a copy, with File
                        ' renamed through the map when it clashed.
                        For Each t As XElement In index2.Root.Elements
                            If result = DialogResult.Yes AndAlso replaceFileGuid.ContainsKey(t.Attribute("File").Value) Then
                                For Each existingElement As XElement In index.Root.Elements
                                    If existingElement.Attribute("File").Value = t.Attribute("File").Value Then
                                        existingElement.Attribute("Name").Value = t.Attribute("Name").Value
                                        existingElement.Attribute("Image").Value = t.Attribute("Image").Value
                                    End If
                                Next
                                Continue For
                            End If
                            If replaceFileGuid.ContainsKey(t.Attribute("File").Value) Then t.Attribute("File").Value = replaceFileGuid(t.Attribute("File").Value)
                            index.Root.Add(New XElement(t))
                        Next
                        index.Save(index_file)
                        Me.init()
                        MessageBox.Show("Import successful!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message,
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error
                      )
            End Try
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' After two confirmations, deletes every file in the templates directory, index.xml included.
    ''' init then recreates an empty index and shows an empty tree.
    ''' </summary>
    Private Sub ToolStripMenuItemRemoveAll_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemRemoveAll.Click
        If MessageBox.Show("Make sure to Export the templates before this action for backup. Please confirm!",
                        "Warning",
                        MessageBoxButtons.OKCancel,
                        MessageBoxIcon.Warning
                  ) = DialogResult.OK Then
            If MessageBox.Show("Please confirm all template deletion. This action cannot be undone!",
                     "Warning",
                     MessageBoxButtons.OKCancel,
                     MessageBoxIcon.Warning
                      ) = DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor
                Try
                    For Each filePath As String In IO.Directory.GetFiles(ElectricalOMCommon.Directories.Dir.Templates.ToString)
                        File.Delete(filePath)
                    Next
                    Me.init()
                    MessageBox.Show("Done",
                        "Message",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Information
                    )
                Catch ex As Exception
                    MessageBox.Show("Error:" & ex.Message,
                             "Error",
                             MessageBoxButtons.OK,
                             MessageBoxIcon.Error
                       )
                End Try
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub


    ''' <summary>
    ''' Dragging is off while filtering, for the same reason folder editing is. Only leaves, such as
    ''' templates or empty folders, and nodes below the Custom root can be dragged.
    ''' </summary>
    Private Sub TreeView1_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles TreeView1.ItemDrag
        Dim _nodeDrag As System.Windows.Forms.TreeNode = e.Item
        If Filtering Then Return
        If _nodeDrag.Nodes.Count = 0 OrElse IsCustomNode(_nodeDrag) Then
            DoDragDrop(_nodeDrag, DragDropEffects.Move)
        End If
    End Sub

    Private Sub TreeView1_DragEnter(sender As Object, e As DragEventArgs) Handles TreeView1.DragEnter
        ' to allow data carried from one control to another
        If e.Data.GetDataPresent(GetType(TreeNode)) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Rules while hovering. A folder cannot be dropped on a template leaf. Outside Custom, a node
    ''' may only move among its own siblings. Any other drop onto a Custom branch node other than
    ''' the dragged node itself is allowed. Selecting the hovered node shows where the drop would
    ''' land.
    ''' </summary>
    Private Sub TreeView1_DragOver(sender As Object, e As DragEventArgs) Handles TreeView1.DragOver
        Dim treeView As TreeView = CType(sender, TreeView)
        Dim targetPoint As Point = treeView.PointToClient(New Point(e.X, e.Y))
        Dim targetNode As TreeNode = treeView.GetNodeAt(targetPoint)
        ' to allow data carried from one control to another and the item is on the item
        If Not targetNode Is Nothing AndAlso e.Data.GetDataPresent(GetType(TreeNode)) Then
            Dim _nodeDrag As TreeNode = CType(e.Data.GetData(GetType(TreeNode)), TreeNode)
            ' A folder here means a node with children, or an empty node without a Tag.
            If targetNode.Nodes.Count = 0 AndAlso Not targetNode.Tag Is Nothing AndAlso Not targetNode.Parent Is Nothing Then
                If _nodeDrag.Nodes.Count > 0 OrElse (_nodeDrag.Nodes.Count = 0 AndAlso _nodeDrag.Tag Is Nothing) Then
                    e.Effect = DragDropEffects.None
                    Exit Sub
                End If
            End If
            ' Requiring the same parent outside Custom keeps a template inside its own phase and
            ' category folder.
            If Not IsCustomNodeDrag(targetNode) AndAlso Not IsCustomNodeDrag(_nodeDrag) AndAlso targetNode.Parent Is _nodeDrag.Parent Then
                If Not _nodeDrag Is targetNode Then
                    e.Effect = DragDropEffects.Move
                    treeView.SelectedNode = targetNode
                    Exit Sub
                End If
            ElseIf IsCustomNodeDrag(targetNode) AndAlso Not _nodeDrag Is targetNode Then
                e.Effect = DragDropEffects.Move
                treeView.SelectedNode = targetNode
                Exit Sub
            End If
        End If
        e.Effect = DragDropEffects.None
    End Sub

    Private Sub TreeView1_DragDrop(sender As Object, e As DragEventArgs) Handles TreeView1.DragDrop
        Dim treeView As TreeView = sender
        Dim _nodeDragged As TreeNode = CType(e.Data.GetData(GetType(TreeNode)), TreeNode)
        Dim point As Point = treeView.PointToClient(New Point(e.X, e.Y))
        Dim target As TreeNode = treeView.GetNodeAt(point)
        ' For example, Custom\A cannot be dropped onto Custom\A\B, since the target path starts
        ' with the dragged path plus a backslash.
        If GetNodePath(target).StartsWith(GetNodePath(_nodeDragged) & "\") Then Exit Sub 'avoid copy parent in child infinite loop
        If target Is Nothing Then Exit Sub
        If _nodeDragged Is target Then Exit Sub
        ' Repeats the DragOver rule: the target is in Custom, or both nodes are outside Custom and
        ' share a parent.
        If Not (IsCustomNodeDrag(target) OrElse (Not IsCustomNodeDrag(target) AndAlso Not IsCustomNodeDrag(_nodeDragged) AndAlso target.Parent Is _nodeDragged.Parent)) Then Exit Sub
        ' The target is a folder. A dragged folder gets a menu offering Move Above and Move Below
        ' (only when the target has a parent) or Add to Folder. A dragged template goes straight
        ' into the folder.
        If target.Nodes.Count > 0 OrElse (target.Nodes.Count = 0 AndAlso target.Tag Is Nothing) Then
            If _nodeDragged.Nodes.Count > 0 OrElse (_nodeDragged.Nodes.Count = 0 AndAlso _nodeDragged.Tag Is Nothing) Then
                Dim contextMenu As New ContextMenuStrip()
                Dim menuAddTo As New ToolStripMenuItem("Add to Folder")
                Dim menuMoveAbove As New ToolStripMenuItem("Move Above")
                Dim menuMoveBelow As New ToolStripMenuItem("Move Below")

                ' The handlers run later, when the user picks an item, and use the captured nodes.
                ' For folders RearrangeNodeInXml changes nothing, since every case needs a dragged
                ' Tag; the move is persisted by SaveCustomStructureInXml. That call must come
                ' after the node is reinserted, because it reads positions and paths from the
                ' tree.
                AddHandler menuAddTo.Click, Sub(s, ev)
                                                RearrangeNodeInXml(target, _nodeDragged)
                                                _nodeDragged.Remove()
                                                target.Nodes.Add(_nodeDragged)
                                                SaveCustomStructureInXml()
                                                TreeView1.SelectedNode = _nodeDragged
                                            End Sub

                AddHandler menuMoveAbove.Click, Sub(s, ev)
                                                    RearrangeNodeInXml(target, _nodeDragged)
                                                    _nodeDragged.Remove()
                                                    ' target.Index is read after the dragged node was
                                                    ' removed, so the node lands directly above the
                                                    ' target even when the two were siblings.
                                                    target.Parent.Nodes.Insert(target.Index, _nodeDragged)
                                                    SaveCustomStructureInXml()
                                                    TreeView1.SelectedNode = _nodeDragged
                                                End Sub

                AddHandler menuMoveBelow.Click, Sub(s, ev)
                                                    RearrangeNodeInXml(target, _nodeDragged)
                                                    _nodeDragged.Remove()
                                                    target.Parent.Nodes.Insert(target.Index + 1, _nodeDragged)
                                                    SaveCustomStructureInXml()
                                                    TreeView1.SelectedNode = _nodeDragged
                                                End Sub
                menuMoveAbove.Enabled = False
                menuMoveBelow.Enabled = False
                If Not target.Parent Is Nothing Then 'root
                    menuMoveAbove.Enabled = True
                    menuMoveBelow.Enabled = True
                End If


                contextMenu.Items.AddRange(New ToolStripItem() {menuMoveAbove, menuMoveBelow, New ToolStripSeparator(), menuAddTo})
                contextMenu.Show(treeView, point)
            Else
                RearrangeNodeInXml(target, _nodeDragged)
                _nodeDragged.Remove()
                target.Nodes.Add(_nodeDragged)
                SaveCustomStructureInXml()
                TreeView1.SelectedNode = _nodeDragged
            End If
            target.Expand()
        Else 'item move
            ' The target is a template leaf. Only a template may be dropped on it, and it is
            ' placed next to the target after its index entry has been moved.
            If target.Nodes.Count = 0 AndAlso Not target.Tag Is Nothing AndAlso Not target.Parent Is Nothing AndAlso _nodeDragged.Nodes.Count <= 0 Then
                If _nodeDragged.Nodes.Count = 0 AndAlso _nodeDragged.Tag Is Nothing Then Exit Sub
                RearrangeNodeInXml(target, _nodeDragged)
                If _nodeDragged.Parent Is target.Parent Then
                    ' Example with siblings A, B, C. Dragging C onto A inserts C at A's index,
                    ' giving C, A, B. Dragging A onto C removes A first, so C moves to index 1 and
                    ' inserting at 2 gives B, C, A. A node coming from another parent always goes
                    ' below the target.
                    If _nodeDragged.Index > target.Index Then

                        _nodeDragged.Remove()
                        target.Parent.Nodes.Insert(target.Index, _nodeDragged)
                    Else
                        _nodeDragged.Remove()
                        target.Parent.Nodes.Insert(target.Index + 1, _nodeDragged)
                    End If
                Else
                    _nodeDragged.Remove()
                    target.Parent.Nodes.Insert(target.Index + 1, _nodeDragged)
                End If
                SaveCustomStructureInXml()
                TreeView1.SelectedNode = _nodeDragged
            End If
        End If
    End Sub
    '********** this function is susceptible to malfunction
    Private Sub RearrangeNodeInXml(target As TreeNode, dragged As TreeNode)
        If Not target Is Nothing AndAlso Not dragged Is Nothing AndAlso Not target Is dragged Then
            Dim index As XDocument
            If File.Exists(index_file()) Then
                index = XDocument.Load(index_file())
            Else
                index = New XDocument
                index.Add(New XElement("Templates"))
                Try
                    index.Save(index_file)
                Catch ex As Exception

                End Try
            End If

            Try
                If target.Parent Is dragged.Parent AndAlso Not target.Tag Is Nothing AndAlso Not dragged.Tag Is Nothing Then
                    'same folder rearrange
                    Dim targetElement As XElement = index.Descendants("Template").FirstOrDefault(Function(e) e.Attribute("File")?.Value = target.Tag)
                    Dim DraggedElement As XElement = index.Descendants("Template").FirstOrDefault(Function(e) e.Attribute("File")?.Value = dragged.Tag)

                    ' Move the dragged element after the target element
                    If targetElement IsNot Nothing AndAlso DraggedElement IsNot Nothing Then
                        DraggedElement.Remove()
                        targetElement.AddAfterSelf(DraggedElement)
                        index.Save(index_file())
                    End If
                ElseIf IsCustomNodeDrag(target) AndAlso Not target.Tag Is Nothing AndAlso Not dragged.Tag Is Nothing Then
                    'different folder move (move to folder shouldn t get here)
                    Dim targetElement As XElement = index.Descendants("Template").FirstOrDefault(Function(e) e.Attribute("File")?.Value = target.Tag)
                    Dim DraggedElement As XElement = index.Descendants("Template").FirstOrDefault(Function(e) e.Attribute("File")?.Value = dragged.Tag)

                    ' Move the dragged element after the target element
                    If targetElement IsNot Nothing AndAlso DraggedElement IsNot Nothing Then
                        DraggedElement.Remove()
                        DraggedElement.SetAttributeValue("Path", targetElement.Attribute("Path")?.Value)
                        DraggedElement.SetAttributeValue("Ph", "Custom")
                        targetElement.AddAfterSelf(DraggedElement)
                        index.Save(index_file())
                    End If

                ElseIf IsCustomNodeDrag(target) AndAlso target.Tag Is Nothing AndAlso Not dragged.Tag Is Nothing Then
                    'drop into folder
                    Dim DraggedElement As XElement = index.Descendants("Template").FirstOrDefault(Function(e) e.Attribute("File")?.Value = dragged.Tag)
                    If Not DraggedElement Is Nothing Then
                        DraggedElement.SetAttributeValue("Path", GetNodePath(target))
                        DraggedElement.SetAttributeValue("Ph", "Custom")
                        index.Save(index_file())
                    End If

                End If

            Catch ex As Exception
                ' Any failure while editing or saving the index is shown in a message box rather
                ' than thrown, so the caller goes on to move the tree node regardless.
                MessageBox.Show("Error: " & ex.Message,
                                "Error",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
            End Try

        End If
    End Sub


End Class
