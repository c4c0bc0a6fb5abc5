' Shows an XML export as a tree, checks each entry against the open model, and lets the user
' insert, sync, apply test results from, or prune model circuits with it. BuildTree must run
' first, with _main already set. It keeps the document and calls AddTreeNode recursively, which
' tags every TreeNode with its XElement, looks it up in the model by the key getName builds, and
' colours and lists missing and differing entries for the next-item buttons. The menu handlers
' read the selected node's XElement back, resolve it with getName and getNodeFromKey, and hand the
' model changes to MobileEOMFunctions, MobileEOMFunctionsCommon and PDimportFunctions, framed by
' undo groups, suspended redraw and a wait form. UpdateTestResults walks the display tree
' according to its flags, and GetAllMobileEOMKeys supplies the key list the pruning handler
' compares against.
Imports System.ComponentModel
Imports ElectricalOMCommon
Imports PelmeRa.Primitives

Public Class MobileEOMImport
    ''' <summary>
    ''' Model form queried through getNodeFromKey by AddTreeNode and by the locate, test-result,
    ''' sync and pruning handlers. It must be assigned before BuildTree runs, because AddTreeNode
    ''' dereferences it for every DB, FC and Spare element. The insert handler uses _ActiveMain()
    ''' instead.
    ''' </summary>
    Friend _main As ElectricalOM.main
    ''' <summary>
    ''' Set by BuildTree and passed whole to MobileEOMSyncAll by the sync-all handler; no other
    ''' member reads it.
    ''' </summary>
    Friend xmlDoc As XDocument
    ''' <summary>
    ''' Closes with DialogResult.OK and writes nothing to the model itself.
    ''' </summary>
    Private Sub OK_Button_Click(
  ByVal sender As System.Object,
  ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(
      ByVal sender As System.Object,
      ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Only root children named Origin or Unconnected become top-level nodes, in document order;
    ''' any other root child is skipped along with its subtree. BeginUpdate and EndUpdate hold off
    ''' repainting while AddTreeNode recurses. Doc.Root must not be Nothing.
    ''' </summary>
    Public Sub BuildTree(ByVal Doc As XDocument)
        xmlDoc = Doc
        Me.TreeView1.BeginUpdate()
        For Each xn1 As XElement In Doc.Root.Elements
            If xn1.Name.LocalName = "Origin" Then
                Me.AddTreeNode(xn1, Nothing)
            End If
            If xn1.Name.LocalName = "Unconnected" Then
                Me.AddTreeNode(xn1, Nothing)
            End If
        Next
        Me.TreeView1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Creates one TreeNode per element and attaches it first, so the recursion at the end can hang
    ''' children under it. It then classifies the node against the model and recurses into DB, FC
    ''' and Spare children only, so other child elements are not shown. For example, a DB element
    ''' with ID "7" is looked up under "DB_7"; if the model has no such node, it turns red and joins
    ''' missingDBs for the next-missing button.
    ''' </summary>
    Public Sub AddTreeNode(ByVal x As XElement, ByVal parent As TreeNode)
        ''fill tree node with data
        Dim n As New TreeNode
        ' Every handler recovers the source element by casting Tag back to XElement, so this link
        ' must be kept.
        n.Tag = x

        ' Stays empty unless an existing DB or FC node is compared below; a non-empty value later
        ' turns the node blue.
        Dim diffstring As String = ""
        If parent Is Nothing Then
            Me.TreeView1.Nodes.Add(n)
        Else
            parent.Nodes.Add(n)
        End If

        If x.Name.LocalName = "DB" Then
            ' CheckDifferences runs only when the model has a node under the same key. So a node
            ' coloured red here never also gets the blue difference colouring below.
            If _main.getNodeFromKey(getName(x)) Is Nothing Then
                missingDBs.Add(n)
                n.ForeColor = Color.Red
            Else
                'check differences here
                diffstring = MobileEOMFunctions.CheckDifferences(x, _main.getNodeFromKey(getName(x)))
            End If
        End If

        If x.Name.LocalName = "FC" Then
            If _main.getNodeFromKey(getName(x)) Is Nothing Then
                missingFCs.Add(n)
                n.ForeColor = Color.Red
            Else
                'check differences here
                diffstring = MobileEOMFunctions.CheckDifferences(x, _main.getNodeFromKey(getName(x)))
            End If
        End If
        If x.Name.LocalName = "Spare" Then
            ' A Spare is looked up under "ELEMENT_"+ID when its parent element's Kind is anything
            ' other than "0" or "1", and under "Spare_"+ID otherwise. For example, Kind "2" with
            ' ID "9" gives "ELEMENT_9". The parent element must carry a Kind attribute. A missing
            ' spare is coloured red but joins no navigation list.
            If _main.getNodeFromKey(getName(x, If(CType(parent.Tag, XElement).Attribute("Kind").Value <> "0" AndAlso CType(parent.Tag, XElement).Attribute("Kind").Value <> "1", True, False))) Is Nothing Then
                n.ForeColor = Color.Red
            End If
        End If
        ' Runs before the difference suffix is added, because SetNodeTextAndImage assigns n.Text
        ' and would overwrite the suffix.
        Me.SetNodeTextAndImage(n)
        ' A difference text s is shown as the label followed by " [ s]". The node turns blue and
        ' is added to DiffElements for the next-difference button.
        If diffstring IsNot Nothing AndAlso diffstring.Length > 0 Then
            n.ForeColor = Color.Blue
            n.Text += " [ " + diffstring + "]"
            DiffElements.Add(n)
        End If


        For Each xn1 As XElement In x.Elements
            If xn1.Name.LocalName = "DB" OrElse xn1.Name.LocalName = "FC" OrElse xn1.Name.LocalName = "Spare" Then
                Me.AddTreeNode(xn1, n)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Derives the label and icon only from the element's name and attributes. Spare and
    ''' Unconnected get fixed text. Any other element shows its Prefix, with "-Description" appended
    ''' only when both are non-empty, and Description alone when Prefix is absent or empty. It shows
    ''' "Supply" whenever the Description attribute is absent, even if a Prefix exists. Example:
    ''' Prefix "L2" with Description "Lighting" gives "L2-Lighting", and with Description "" gives
    ''' "L2".
    ''' </summary>
    Public Sub SetNodeTextAndImage(ByVal n As TreeNode)
        Dim x As XElement = CType(n.Tag, XElement)

        If x.Name.LocalName = "Spare" Then
            n.Text = "Spare"
        ElseIf x.Name.LocalName = "Unconnected" Then
            n.Text = "Unconnected"
        Else
            If x.Attribute("Prefix") IsNot Nothing Then
                n.Text = x.Attribute("Prefix").Value
            End If
            If x.Attribute("Description") IsNot Nothing Then
                If n.Text.Length > 0 Then
                    If x.Attribute("Description").Value.Length > 0 Then
                        n.Text += "-" + x.Attribute("Description").Value
                    End If
                Else
                    n.Text = x.Attribute("Description").Value
                End If

            Else
                n.Text = "Supply"
            End If
        End If
        ' A DB whose Kind is "1" gets mA.png whatever its Phase. Otherwise DB, FC and Spare choose
        ' by the integer Phase, where 0, 1 and 2 give the L1, L2 and L3 images. For DB and FC, any
        ' other Phase gives the combined L1L2L3 image, while a Spare with another Phase gets no
        ' image key. DB elements need a Kind attribute, and Phase must parse as an integer or CInt
        ' throws.
        If x.Name.LocalName = "Origin" Then
            n.ImageKey = "Origin.png"
        ElseIf x.Name.LocalName = "Unconnected" Then
            n.ImageKey = "Unconnected.png"
        ElseIf x.Name.LocalName = "DB" Then
            If x.Attribute("Kind").Value = "1" Then
                n.ImageKey = "mA.png"
            Else
                Select Case CInt(x.Attribute("Phase").Value)
                    Case 0
                        n.ImageKey = "DB_L1.png"
                    Case 1
                        n.ImageKey = "DB_L2.png"
                    Case 2
                        n.ImageKey = "DB_L3.png"
                    Case Else
                        n.ImageKey = "DB_L1L2L3.png"
                End Select
            End If
        ElseIf x.Name.LocalName = "FC" Then
            Select Case CInt(x.Attribute("Phase").Value)
                Case 0
                    n.ImageKey = "FC_L1.png"
                Case 1
                    n.ImageKey = "FC_L2.png"
                Case 2
                    n.ImageKey = "FC_L3.png"
                Case Else
                    n.ImageKey = "FC_L1L2L3.png"
            End Select
        ElseIf x.Name.LocalName = "Spare" Then
            Select Case CInt(x.Attribute("Phase").Value)
                Case 0
                    n.ImageKey = "SPARE_L1.png"
                Case 1
                    n.ImageKey = "SPARE_L2.png"
                Case 2
                    n.ImageKey = "SPARE_L3.png"
            End Select
        End If
        ' The same key is used for the selected state, so the icon does not change when the node
        ' is selected.
        n.SelectedImageKey = n.ImageKey
    End Sub

    ''' <summary>
    ''' The global import flag is raised only for the duration of MobileEOMSyncAll. Finally lowers
    ''' it even if that call throws; in that case the exception propagates and the dialog stays
    ''' open, because Close is not reached.
    ''' </summary>
    Private Sub SyncAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SyncAllToolStripMenuItem.Click, ToolStripButtonSyncAll.Click
        GlobalData._flag_under_auto_import = True
        Try
            MobileEOMFunctions.MobileEOMSyncAll(Me._main, xmlDoc, "MobileEOM")
        Finally
            GlobalData._flag_under_auto_import = False
        End Try
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub TreeView1_MouseDown(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseDown
        ' Right-clicking selects the node under the pointer, so the context-menu handlers, which
        ' all read SelectedNode, act on the clicked node. A click on empty space keeps the
        ' previous selection.
        If e.Button = MouseButtons.Right Then
            Dim selnode As TreeNode = Me.TreeView1.GetNodeAt(e.Location)
            If selnode IsNot Nothing Then
                Me.TreeView1.SelectedNode = selnode
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the key that getNodeFromKey is searched with: "DB_"+ID for DB, "ELEMENT_"+ID for FC,
    ''' and for Spare either "Spare_"+ID or, with SpareAsElement, "ELEMENT_"+ID. Example: an FC with
    ''' ID "15" gives "ELEMENT_15". Any other element name, such as Origin, gives "". The element
    ''' must have an ID attribute.
    ''' </summary>
    Public Function getName(ByVal x As XElement, Optional ByVal SpareAsElement As Boolean = False) As String
        If x.Name.LocalName = "DB" Then
            Return "DB_" + x.Attribute("ID").Value
        ElseIf x.Name.LocalName = "FC" Then
            Return "ELEMENT_" + x.Attribute("ID").Value
        ElseIf x.Name.LocalName = "Spare" Then
            If SpareAsElement Then
                Return "ELEMENT_" + x.Attribute("ID").Value
            Else
                Return "Spare_" + x.Attribute("ID").Value
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Inserts a DB or FC from the export that the active model lacks, attaching it at the node
    ''' selected in that model's tree. Validation by target type sets addNode and errormsg. The
    ''' model changes only when addNode stays True; otherwise "Action denied. " plus errormsg is
    ''' shown.
    ''' </summary>
    Private Sub InsertToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertToolStripMenuItem.Click
        If Me.TreeView1.SelectedNode IsNot Nothing Then
            If TypeOf Me.TreeView1.SelectedNode.Tag Is XElement Then
                Dim x As XElement = CType(Me.TreeView1.SelectedNode.Tag, XElement)
                If x.Name.LocalName = "DB" OrElse x.Name.LocalName = "FC" Then
                    Dim m As main = CType(_ActiveMain(), main)
                    If m.getNodeFromKey(getName(x)) Is Nothing Then
                        'check - selection
                        If m.TreeView1.SelectedNode Is Nothing Then
                            MessageBox.Show("Action denied. Please select a circuit first in the design model!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            'add only if structure will be ok
                            'For the supply, only one circuit can be added
                            Dim _index As Integer = 0
                            Dim addNode As Boolean = True
                            ' The node the new element will hang under, passed to
                            ' AddMobileEOMNode. It stays Nothing if the selected model node
                            ' matches none of the typed branches below, and addNode then keeps its
                            ' initial True.
                            Dim parent = Nothing
                            Dim errormsg As String = ""
                            ' On a supply, an FC is always refused. A DB is refused when its Phase
                            ' exceeds 2 on a single-phase supply, or when the supply already has a
                            ' child. Example: Phase "3" on a SinglePhase supply gives "Phase
                            ' mismatch!".
                            If TypeOf m.TreeView1.SelectedNode Is supply Then
                                Dim sup As supply = CType(m.TreeView1.SelectedNode, supply)
                                parent = sup
                                addNode = True
                                If x.Name.LocalName = "FC" Then
                                    addNode = False
                                    errormsg = "Final loads cannot be connected to the main supply!"
                                Else
                                    If sup.type = Tree.TreeNode.EnumType.SinglePhase AndAlso CType(x.Attribute("Phase").Value, Integer) > 2 Then
                                        addNode = False
                                        errormsg = "Phase mismatch!"
                                    ElseIf sup.Nodes.Count > 0 Then
                                        addNode = False
                                        errormsg = "Only one circuit can be connected to the main source!"
                                    End If
                                End If

                            ElseIf TypeOf m.TreeView1.SelectedNode Is spare Then
                                ' On a spare, Phase 0 to 2 is accepted. A higher Phase needs the
                                ' spare's __color to be Sienna, the parent db to be ThreePhase and
                                ' two more nodes after the spare, so the two extra RemoveAt calls
                                ' below have nodes to remove. Example: a spare at index 4 needs
                                ' the parent to hold more than 6 nodes. A refusal here leaves
                                ' errormsg empty.
                                addNode = False
                                Dim sp As spare = CType(m.TreeView1.SelectedNode, spare)
                                _index = CType(m.TreeView1.SelectedNode, spare).Index
                                parent = sp.Parent
                                'check phase
                                If CType(x.Attribute("Phase").Value, Integer) > 2 Then
                                    If sp.__color = Color.Sienna AndAlso CType(sp.Parent, db).type = Tree.TreeNode.EnumType.ThreePhase AndAlso sp.Parent.Nodes.Count > _index + 2 Then
                                        addNode = True
                                    End If
                                Else
                                    addNode = True
                                End If
                            ElseIf TypeOf m.TreeView1.SelectedNode Is db Then
                                ' On a db, the insert is refused unless isSwitchboard is True,
                                ' refused for a BusBarTrunkingSystem, and refused for a
                                ' BusBarTrunkingSection that already has more than two children.
                                ' When accepted, the element is appended after the db's existing
                                ' children.
                                Dim b As db = CType(m.TreeView1.SelectedNode, db)
                                parent = b
                                If b.isSwitchboard = False Then
                                    addNode = False
                                    errormsg = "Please select an empty way!"
                                ElseIf b.BusBarTrunkingSystem Then
                                    addNode = False
                                    errormsg = "Please select a busbar section!"
                                ElseIf b.BusBarTrunkingSection AndAlso b.Nodes.Count > 2 Then
                                    addNode = False
                                    errormsg = "No available ways found!"
                                End If

                            ElseIf m.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.consumer Then
                                ' A consumer target is always refused.
                                addNode = False
                                errormsg = "Please select an empty way or a distribution circuit"
                            End If
                            If addNode Then
                                'add node
                                Me.Cursor = Cursors.WaitCursor
                                m.TreeView1.BeginUpdate()
                                Dim _root_disable As Guid = m.__schematics_control._ptr_root.DisableRedraw()

                                ' A fresh list for each insert; the ApplyCalcs loop below runs
                                ' over whatever AddMobileEOMNode and MobileEOM_AddChildNodes put
                                ' in it.
                                MobileEOMElements = New List(Of element)
                                Dim el As element = AddMobileEOMNode(x, parent, m, True)
                                Dim undo As Integer
                                m.TreeView1._RaiseNeedsBeginUndo("MobileEOM insert", True, undo)

                                ' Any wait form already showing is closed first, so this insert
                                ' opens its own, which is closed again once redraw is restored.
                                If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                                    _MainForm.SplashScreenManager1.CloseWaitForm()
                                End If
                                _MainForm.SplashScreenManager1.ShowWaitForm()
                                SetWaitFormText("Insert MobileEOM")

                                ' Attachment follows the model node's type. Under a supply, only a
                                ' db-type element is added; under a db, it is appended; on a
                                ' spare, it takes the spare's position.
                                If m.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
                                    If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then m.TreeView1.SelectedNode.Nodes.Add(el)
                                ElseIf m.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                                    CType(m.TreeView1.SelectedNode, db).Nodes.Add(el)
                                ElseIf m.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare Then
                                    Dim p As db = CType(m.TreeView1.SelectedNode.Parent, db)
                                    Dim _in As Integer = CType(m.TreeView1.SelectedNode, spare).Index
                                    ' Inserting at _in pushes the spare to _in + 1, which the next
                                    ' line removes. For a spare at index 3, el lands at 3 and the
                                    ' spare leaves from 4.
                                    p.Nodes.Insert(_in, el)
                                    p.Nodes.RemoveAt(_in + 1)
                                    ' A three-phase circuit takes three ways, so the two ways after it are
                                    ' removed as well. Each removal shifts the next way down to
                                    ' _in + 1.
                                    If el.type = Tree.TreeNode.EnumType.ThreePhase Then
                                        p.Nodes.RemoveAt(_in + 1)
                                        p.Nodes.RemoveAt(_in + 1)
                                    End If
                                End If
                                ' The CircuitOM in el.Tag has _undo_active off only while
                                ' MobileEOM_AddChildNodes runs, and it is back on before
                                ' _RaiseNeedsEndUndo closes the group. el.Tag must be a CircuitOM.
                                CType(el.Tag, CircuitOM)._undo_active = False
                                MobileEOMFunctions.MobileEOM_AddChildNodes(x, el, m)
                                CType(el.Tag, CircuitOM)._undo_active = True
                                m.TreeView1._RaiseNeedsEndUndo(undo)
                                'force a calculation just in case
                                m.updatecalcs(False)

                                ' UnderMobileEOMImporting is True only while ApplyCalcs runs for
                                ' each collected element, and is lowered straight after.
                                GlobalData.UnderMobileEOMImporting = True
                                For Each elx As element In MobileEOMElements
                                    PDimportFunctions.ApplyCalcs(elx, m, True, False, False)
                                Next
                                GlobalData.UnderMobileEOMImporting = False

                                m.TreeView1.EndUpdate()
                                m.__schematics_control._ptr_root.EnableRedraw(_root_disable, True)
                                If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                                    _MainForm.SplashScreenManager1.CloseWaitForm()
                                End If
                                Me.Cursor = Cursors.Default

                                ' Moves the model's selection from the target node to the inserted
                                ' element.
                                m.TreeView1.SelectedNode = el
                            Else
                                MessageBox.Show("Action denied. " + errormsg, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If

                        End If
                    Else
                        ' An element already keyed in the model is not inserted again; instead,
                        ' its existing node is selected in the model.
                        MessageBox.Show("Action denied. The selected element already exists in the ElectricalOM model", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        m.TreeView1.SelectedNode = m.getNodeFromKey(getName(x))

                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects in _main's tree the model node with the same key as the selected DB or FC entry.
    ''' Other entry types do nothing.
    ''' </summary>
    Private Sub LocateInSchematicToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LocateInSchematicToolStripMenuItem.Click
        If Me.TreeView1.SelectedNode IsNot Nothing Then
            If TypeOf Me.TreeView1.SelectedNode.Tag Is XElement Then
                Dim x As XElement = CType(Me.TreeView1.SelectedNode.Tag, XElement)
                If x.Name.LocalName = "DB" OrElse x.Name.LocalName = "FC" Then
                    If Me._main.getNodeFromKey(getName(x)) Is Nothing Then
                        MessageBox.Show("Action denied. The selected element does not exist in the ElectricalOM model", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        Me._main.TreeView1.SelectedNode = Me._main.getNodeFromKey(getName(x))
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies test results starting at the first child of the first top-level node and walking
    ''' that child's whole subtree; its siblings and other top-level nodes are not visited. Nothing
    ''' happens, not even a message, when that child does not exist.
    ''' </summary>
    Private Sub AllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllToolStripMenuItem.Click
        If Me.TreeView1.Nodes.Count > 0 AndAlso Me.TreeView1.Nodes(0).Nodes.Count > 0 Then
            UpdateTestResults(Me.TreeView1.Nodes(0).Nodes(0), True, False, False)
            MessageBox.Show("Completed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' With flags (False, True, False), the selected DB entry and its direct children get results;
    ''' deeper descendants do not.
    ''' </summary>
    Private Sub SelectedDBAndConnectedCircuitsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectedDBAndConnectedCircuitsToolStripMenuItem.Click
        Dim showmsg As Boolean = True
        If Me.TreeView1.SelectedNode IsNot Nothing Then
            If TypeOf Me.TreeView1.SelectedNode.Tag Is XElement AndAlso CType(Me.TreeView1.SelectedNode.Tag, XElement).Name.LocalName = "DB" Then
                showmsg = False
                UpdateTestResults(Me.TreeView1.SelectedNode, False, True, False)
                MessageBox.Show("Completed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        If showmsg Then
            MessageBox.Show("Action denied. Please select a board", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' With flags (False, True, True), only the direct children of the selected DB entry are
    ''' updated, not the entry itself.
    ''' </summary>
    Private Sub ConnectedCircuitsOfTheSelectedBoardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConnectedCircuitsOfTheSelectedBoardToolStripMenuItem.Click
        Dim showmsg As Boolean = True
        If Me.TreeView1.SelectedNode IsNot Nothing Then
            If TypeOf Me.TreeView1.SelectedNode.Tag Is XElement AndAlso CType(Me.TreeView1.SelectedNode.Tag, XElement).Name.LocalName = "DB" Then
                showmsg = False
                UpdateTestResults(Me.TreeView1.SelectedNode, False, True, True)
                MessageBox.Show("Completed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        If showmsg Then
            MessageBox.Show("Action denied. Please select a board", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' With flags (False, False, False), only the selected DB or FC entry is updated.
    ''' </summary>
    Private Sub SelectedCircuitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectedCircuitToolStripMenuItem.Click
        Dim showmsg As Boolean = True
        If Me.TreeView1.SelectedNode IsNot Nothing Then
            If TypeOf Me.TreeView1.SelectedNode.Tag Is XElement Then
                Dim x As XElement = CType(Me.TreeView1.SelectedNode.Tag, XElement)
                If x.Name.LocalName = "DB" OrElse x.Name.LocalName = "FC" Then
                    showmsg = False
                    UpdateTestResults(Me.TreeView1.SelectedNode, False, False, False)
                    MessageBox.Show("Completed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
        If showmsg Then
            MessageBox.Show("Action denied. Please select a board or a final circuit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
    ''' <summary>
    ''' Copies test data from one entry's element onto its model node. Spares are left alone. A db
    ''' gets both SetDBTestFromMobileEOMTest and SetDBRowFromMobileEOMTest; any other node gets only
    ''' the latter and must be an ElectricalOMCommon.element for the cast to succeed. Entries with
    ''' no model node are skipped silently.
    ''' </summary>
    Public Sub UpdateTestResult(ByVal n As TreeNode)
        Dim x As XElement = CType(n.Tag, XElement)
        If Me._main.getNodeFromKey(getName(x)) IsNot Nothing Then
            Dim elx As Tree.TreeNode = Me._main.getNodeFromKey(getName(x))

            If TypeOf elx Is spare Then
                'don't add any test result
            Else
                If TypeOf elx Is db Then
                    MobileEOMFunctionsCommon.SetDBTestFromMobileEOMTest(CType(elx, db), x, Nothing)
                End If
                MobileEOMFunctionsCommon.SetDBRowFromMobileEOMTest(CType(elx, ElectricalOMCommon.element), x, Nothing, Nothing)
            End If
        End If
    End Sub
    ''' <summary>
    ''' SkipDB skips n itself. allGlobal recurses with the same flags, so every node of the subtree
    ''' is visited; with SkipDB also True, none of them would be updated. allDB without allGlobal
    ''' updates only n's direct children. With all three False, only n is updated.
    ''' </summary>
    Public Sub UpdateTestResults(ByVal n As TreeNode, ByVal allGlobal As Boolean, ByVal allDB As Boolean, ByVal SkipDB As Boolean)
        If SkipDB = False Then
            UpdateTestResult(n)
        End If
        If allGlobal OrElse allDB Then
            For Each nx As TreeNode In n.Nodes
                If allGlobal Then
                    UpdateTestResults(nx, allGlobal, allDB, SkipDB)
                Else
                    UpdateTestResult(nx)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Steps through missingDBs in build order, wrapping to the first after the last. With three
    ''' entries, successive clicks select 0, 1, 2, 0. An empty list does nothing.
    ''' </summary>
    Private Sub ToolStripButtonNextMissingDB_Click(sender As Object, e As EventArgs) Handles ToolStripButtonNextMissingDB.Click
        If missingDBs.Count > missingDBsindex Then
            Me.TreeView1.SelectedNode = missingDBs(missingDBsindex)
            missingDBsindex += 1
            If missingDBs.Count <= missingDBsindex Then missingDBsindex = 0
        End If
    End Sub

    ''' <summary>
    ''' Runs the same wrapping cycle over missingFCs, using its own index.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If missingFCs.Count > missingFCsindex Then
            Me.TreeView1.SelectedNode = missingFCs(missingFCsindex)
            missingFCsindex += 1
            If missingFCs.Count <= missingFCsindex Then missingFCsindex = 0
        End If
    End Sub


    ''' <summary>
    ''' Runs the same wrapping cycle over DiffElements.
    ''' </summary>
    Private Sub ToolStripButtonNextDiff_Click(sender As Object, e As EventArgs) Handles ToolStripButtonNextDiff.Click
        If DiffElements.Count > Diffsindex Then
            Me.TreeView1.SelectedNode = DiffElements(Diffsindex)
            Diffsindex += 1
            If DiffElements.Count <= Diffsindex Then Diffsindex = 0
        End If
    End Sub
    ''' <summary>
    ''' Filled by AddTreeNode during BuildTree. Each index field holds the position its next button
    ''' selects on the following click.
    ''' </summary>
    Private missingDBs As New List(Of TreeNode)
    Private DiffElements As New List(Of TreeNode)
    Private Diffsindex As Integer = 0
    Private missingDBsindex As Integer = 0
    Private missingFCs As New List(Of TreeNode)
    Private missingFCsindex As Integer = 0

    ''' <summary>
    ''' Re-applies the selected entry's element to its existing node in _main. A db node is updated
    ''' from the XML, loses children absent from it, and, if the user agrees, gets
    ''' MobileEOM_AddChildNodes run for it. Any other non-spare element is updated on its own. Each
    ''' path runs inside an undo group, runs ApplyCalcs and updatecalcs before redraw is restored,
    ''' and prefixes the entry with "Synced =&gt; ".
    ''' </summary>
    Private Sub ToolStripMenuItemSyncSelected_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemSyncSelected.Click
        If TreeView1.SelectedNode IsNot Nothing Then
            Dim x As XElement = CType(TreeView1.SelectedNode.Tag, XElement)
            If x IsNot Nothing Then
                If _main.getNodeFromKey(getName(x)) IsNot Nothing Then
                    Dim ExistingNode As Tree.TreeNode = _main.getNodeFromKey(getName(x))
                    ' Redraw is suspended before the type check, so every branch below, including
                    ' the final Else, must re-enable it with this token.
                    Dim _root_disable As Guid = _main._schematics_control._ptr_root.DisableRedraw()

                    _MainForm.SplashScreenManager1.ShowWaitForm()
                    SetWaitFormText("Sync element MobileEOM")

                    MobileEOMElements = New List(Of element)
                    If TypeOf ExistingNode Is db Then

                        Dim undo As Integer
                        _main.TreeView1._RaiseNeedsBeginUndo("MobileEOM sync " + ExistingNode.Text, True, undo)

                        Dim _db As db = CType(ExistingNode, db)
                        MobileEOMFunctions.MobileEOM_SetDBFromXMLNode(_db, x)
                        ExistingNode = _db

                        ' The db itself is collected, so ApplyCalcs runs on it along with whatever
                        ' MobileEOM_AddChildNodes adds.
                        MobileEOMElements.Add(ExistingNode)

                        If _main.getNodeFromKey(getName(x)) IsNot Nothing Then
                            MobileEOMFunctions.RemoveNonExistingInXML(_db, x)
                        End If
                        If MessageBox.Show("Sync connected circuits too?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            MobileEOMFunctions.MobileEOM_AddChildNodes(x, _db, _main)
                            ' Only children whose model node exists and is a consumer are marked
                            ' green. Each label gets the "Synced => " prefix at most once, so
                            ' repeated syncs do not stack it.
                            For Each n As TreeNode In TreeView1.SelectedNode.Nodes
                                Dim xn As XElement = CType(n.Tag, XElement)
                                If xn IsNot Nothing AndAlso _main.getNodeFromKey(getName(xn)) IsNot Nothing AndAlso _main.getNodeFromKey(getName(xn)).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.consumer Then
                                    If n.Text.StartsWith("Synced => ") = False Then
                                        n.Text = "Synced => " + n.Text
                                    End If
                                    n.ForeColor = Color.Green
                                End If
                            Next
                        End If

                        GlobalData.UnderMobileEOMImporting = True
                        For Each elx As element In MobileEOMElements
                            PDimportFunctions.ApplyCalcs(elx, _main, True, False, False)
                        Next
                        GlobalData.UnderMobileEOMImporting = False

                        _main.updatecalcs(False)

                        _main._schematics_control._ptr_root.EnableRedraw(_root_disable, True)

                        ' isSave is set to "*" after a sync, as the pruning handler does after
                        ' removals.
                        _main.isSave = "*"
                        _main.TreeView1._RaiseNeedsEndUndo(undo)
                        GlobalData.UnderMobileEOMImporting = False

                        If TreeView1.SelectedNode.Text.StartsWith("Synced => ") = False Then
                            TreeView1.SelectedNode.Text = "Synced => " + TreeView1.SelectedNode.Text
                        End If

                    ElseIf TypeOf ExistingNode Is element AndAlso TypeOf ExistingNode IsNot spare Then
                        ' A non-spare element is synced alone, and ActiveDoc is then redrawn
                        ' explicitly.
                        Dim undo As Integer
                        _main.TreeView1._RaiseNeedsBeginUndo("MobileEOM sync " + ExistingNode.Text, True, undo)
                        MobileEOMFunctions.MobileEOM_SetElementFromXMLNode(ExistingNode, x)
                        GlobalData.UnderMobileEOMImporting = True
                        PDimportFunctions.ApplyCalcs(ExistingNode, _main, True, False, False)
                        GlobalData.UnderMobileEOMImporting = False
                        _main.updatecalcs(False)
                        _main._schematics_control._ptr_root.EnableRedraw(_root_disable, True)
                        _main._schematics_control.ActiveDoc.Redraw(True)

                        _main.isSave = "*"
                        _main.TreeView1._RaiseNeedsEndUndo(undo)
                        GlobalData.UnderMobileEOMImporting = False

                        If TreeView1.SelectedNode.Text.StartsWith("Synced => ") = False Then
                            TreeView1.SelectedNode.Text = "Synced => " + TreeView1.SelectedNode.Text
                        End If

                    Else
                        ' Spares and nodes that are not elements are left unchanged; only the
                        ' redraw suspended above is restored.
                        _main._schematics_control._ptr_root.EnableRedraw(_root_disable, True)
                    End If
                    ' The wait form opened above is closed whichever branch ran.
                    If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                        _MainForm.SplashScreenManager1.CloseWaitForm()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Collects keys depth-first into list. The node passed in is always keyed "DB_"+ID, whatever
    ''' its element name. Example: DB 1 holding FC 2 and DB 3, where DB 3 holds FC 4, yields DB_1,
    ''' ELEMENT_2, DB_3, ELEMENT_4.
    ''' </summary>
    Public Sub GetAllMobileEOMKeys(ByVal db As TreeNode, ByRef list As List(Of String))
        Dim x As XElement = CType(db.Tag, XElement)
        list.Add("DB_" + x.Attribute("ID").Value)
        For Each n As TreeNode In db.Nodes
            ' Any export node that has children, and any board, is keyed as a board with DB_.
            ' Every other leaf, including spares, is keyed with ELEMENT_.
            If n.Nodes.Count > 0 OrElse CType(n.Tag, XElement).Name.LocalName = "DB" Then
                GetAllMobileEOMKeys(n, list)
            Else
                Dim xe As XElement = CType(n.Tag, XElement)
                list.Add("ELEMENT_" + xe.Attribute("ID").Value)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Removes model elements whose keys do not appear in the export. Keys come only from the
    ''' subtrees under the first top-level entry. For each supply (every top-level model node must
    ''' be one), any NodeKeys key not found that resolves to a non-spare element under a db is
    ''' removed, listed in the report and queued. The queued keys are deleted from NodeKeys only
    ''' after the loop over NodeKeys.Keys ends.
    ''' </summary>
    Private Sub DBsWithStructureChangesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DBsWithStructureChangesToolStripMenuItem.Click
        If TreeView1.Nodes.Count > 0 Then
            Dim mobileEOMKeys As New List(Of String)
            For Each nn As TreeNode In TreeView1.Nodes(0).Nodes
                GetAllMobileEOMKeys(nn, mobileEOMKeys)
            Next
            Dim changesMade As String = ""

            Dim removeKeys As New List(Of String)
            For Each s As supply In _main.TreeView1.Nodes
                For Each k As String In s.NodeKeys.Keys
                    If mobileEOMKeys.Contains(k) = False Then 'not in mobilem eom
                        Dim n As Tree.TreeNode = _main.getNodeFromKey(k)
                        If n IsNot Nothing Then
                            If TypeOf n IsNot spare Then
                                If TypeOf n Is element Then
                                    Dim el As element = CType(n, element)
                                    If TypeOf el.Parent Is db Then
                                        Dim b As db = CType(el.Parent, db)
                                        Dim _index As Integer = el.Index
                                        el.Remove()
                                        changesMade += el.GetDescriptionWithParent(False) + vbNewLine
                                        removeKeys.Add(k)
                                        ' When the db is not a switchboard, the vacated position
                                        ' is refilled with spares, reversing the insert handler,
                                        ' which removes three spares for a three-phase circuit.
                                        ' One spare goes at the old index, Sienna by default or
                                        ' the db's own Color on a single-phase db. For a
                                        ' three-phase element, Black and Gray spares follow at the
                                        ' next two indices.
                                        If b.isSwitchboard = False Then
                                            Dim sp As New spare
                                            sp.Color = Color.Sienna 'default
                                            If b.type = Tree.TreeNode.EnumType.SinglePhase Then
                                                'default
                                                sp.Color = b.Color
                                            End If
                                            b.Nodes.Insert(_index, sp)
                                            sp.RefreshNote(False)
                                            If el.type = Tree.TreeNode.EnumType.ThreePhase Then
                                                Dim sp2 As New spare
                                                sp2.Color = Color.Black
                                                b.Nodes.Insert(_index + 1, sp2)
                                                sp2.RefreshNote(False)
                                                Dim sp3 As New spare
                                                sp3.Color = Color.Gray
                                                b.Nodes.Insert(_index + 2, sp3)
                                                sp3.RefreshNote(False)

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                For Each k As String In removeKeys
                    s.NodeKeys.Remove(k)
                Next
            Next
            ' Recalculation and the modified mark happen only when at least one circuit was
            ' removed.
            If changesMade.Length > 0 Then
                MessageBox.Show("Circuits removed:" + vbNewLine + changesMade, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                _main.updatecalcs(False)
                _main.isSave = "*"
            Else
                MessageBox.Show("No circuits have been removed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Releases the _main reference when the form closes.
    ''' </summary>
    Private Sub MobileEOMImport_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        _main = Nothing
    End Sub
End Class
