' Handles a group of main-form actions on the electrical model. It sums parallel loop impedances
' across switchboards that share supplies, and gathers distribution boards into one list with
' unique names. It also handles menu and toolbar actions for voltage-drop and AFDD settings, spare
' ways, the warnings panel, multi-selection and multi-source trees. The two checkbox menus follow
' one pattern: Click opens an undo group holding a MainVariableUndoAction with the negated Checked
' value. CheckedChanged then copies the value into ProjectData, reruns updatecalcs(False) and sets
' isSave to "*".
Imports System.Runtime.InteropServices.ComTypes
Imports DevExpress.Compression
Imports DevExpress.Printing.Core.PdfExport.Metafile
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraEditors.Filtering.Templates
Imports DevExpress.XtraHtmlEditor
Imports DevExpress.XtraPdfViewer
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit.Header
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports JalnoRix
Imports PelmeRa
Imports PelmeRa.Primitives
Imports MiviTro.Serialize
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml
Imports MiviTro.Geometry

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements Undo.IUndoRedo
    Implements Undo.IUndoHistoryOwner


    ''' <summary>
    ''' Uses Switchboards and Supplies as parallel lists: the supply at index i belongs to the
    ''' switchboard at index i. visited holds boards already processed, so a board reached twice, or
    ''' through a loop, is skipped by the Contains test. Supplies that are themselves SwitchBoardOM
    ''' are handled recursively before this board's sum is built.
    ''' </summary>
    Public Sub CalcZeParallel(swb As SwitchBoardOM, ByRef visited As List(Of CircuitOM))

        ' ZeZs sums 1/(Ze + father R1) over every other switchboard, so its reciprocal is the
        ' parallel combination. For example, two paths with Ze 0.2 and father R1 0.1 give 1/0.3 +
        ' 1/0.3 ≈ 6.67, whose reciprocal is 0.15. If a supply node is neither supply nor db, Ze
        ' keeps its previous value, which is 0 on the first pass.
        Dim ZeZs, Ze As Double
        If Not visited.Contains(swb) Then
            visited.Add(swb)
            Dim fatherdb As db = swb.TreeNode
            Dim childrendb As db

            Dim dic As Dictionary(Of CircuitOM, CircuitOM) = New Dictionary(Of CircuitOM, CircuitOM)
            Dim l As New List(Of CircuitOM)

            For Each switchboard As SwitchBoardOM In swb.Switchboards
                If switchboard IsNot swb Then
                    Dim sww As CircuitOM
                    ' IndexOf returns the first match, so a board listed twice always maps to the
                    ' first supply. It is then added to dic a second time, and Dictionary.Add
                    ' throws ArgumentException.
                    sww = swb.Supplies(swb.Switchboards.IndexOf(switchboard))
                    dic.Add(switchboard, sww)
                    If (TypeOf sww Is SwitchBoardOM) Then
                        CalcZeParallel(swb.Supplies(swb.Switchboards.IndexOf(switchboard)), visited)
                    End If
                Else
                    ' The entry equal to swb itself is not paired. Its supply's tree node is kept
                    ' as childrendb, and TryCast yields Nothing when that node is not a db.
                    childrendb = TryCast(swb.Supplies(swb.Switchboards.IndexOf(switchboard)).TreeNode, db)

                End If
            Next

            For Each sw In dic.Keys
                Dim tnode As Tree.TreeNode = dic(sw).TreeNode
                Dim swtreenode As db = sw.TreeNode
                If TypeOf tnode Is supply Then
                    Ze = CType(tnode, supply).Re_circuit + swtreenode.R1
                ElseIf TypeOf tnode Is db Then
                    Ze = CType(tnode, db).Re_circuit + swtreenode.R1
                End If
                ZeZs += 1 / (Ze + fatherdb.R1)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Keeps names unique within dic. On a clash the element gets a new GUID key and SetName is
    ''' called before it is added. If the name produced still clashes, Add throws. The element is
    ''' renamed in place, so callers see the new name afterwards.
    ''' </summary>
    Sub CheckKey(ByRef dic As Dictionary(Of String, element), element As element)

        If Not dic.ContainsKey(element.Name) Then
            dic.Add(element.Name, element)
        Else

            element.Key = Functions.getGUID(False)
            element.SetName()

            dic.Add(element.Name, element)

        End If
    End Sub
    ''' <summary>
    ''' Gathers boards from the schematic root in tree-level order. For each board it collects the
    ''' board, the tree nodes of its multi-source switchboards with their next and previous
    ''' neighbours, its incomers, and any ways that are themselves dbs. tar removes duplicates by
    ''' reference and d renames clashing names through CheckKey. When _map_elements is given,
    ''' entries are added by name and an existing name is never overwritten, so the first element
    ''' seen wins.
    ''' </summary>
    Function getAllDBsForUKForms(ByRef _map_elements As Dictionary(Of String, element)) As List(Of db)

        Dim ok As RootContainer = _schematics_control._ptr_root
        Dim _dbs As List(Of db) = MultiThreadDbs
        Dim closure As RootContainer.BoardInfo.EnumSortingTypeForBoards = RootContainer.BoardInfo.EnumSortingTypeForBoards.TreeLevel
        Dim list As List(Of RootContainer.BoardInfo) = ok.getAllBoards(_dbs, closure, CType(Nothing, List(Of SingleSourceOM)), False)
        Dim d = New Dictionary(Of String, ElectricalOMCommon.element)
        Dim tar As List(Of db) = New List(Of db)
        For Each t In list
            If t.DB IsNot Nothing Then
                ' Runs for every BoardInfo whose DB is set, even when that db is already in tar.
                t.DB.FixDBWaysForUKForms()
                If Not tar.Contains(t.DB) Then
                    tar.Add(t.DB)
                    ' CheckKey runs before the _map_elements insert, so the map stores the board
                    ' under its possibly new name.
                    CheckKey(d, t.DB)
                    If _map_elements IsNot Nothing Then
                        If Not _map_elements.ContainsKey(t.DB.Name) Then
                            _map_elements.Add(t.DB.Name, t.DB)
                        End If
                    End If
                End If

                ' Only boards whose ExtendedTag is a SwitchBoardOM have linked switchboards to
                ' collect. Each linked switchboard adds its own tree node and the tree nodes of
                ' its SwitchboardNext and SwitchboardPrevious, each checked against tar.
                Dim b = TryCast(t.DB.ExtendedTag, SwitchBoardOM)
                If b IsNot Nothing Then
                    For Each sb As SwitchBoardOM In b.Switchboards
                        If Not tar.Contains(sb.TreeNode) Then
                            tar.Add(sb.TreeNode)
                            'add other supplies' keys
                            If TypeOf (sb.TreeNode) Is element Then
                                CheckKey(d, sb.TreeNode)
                            End If

                            If _map_elements IsNot Nothing Then
                                If Not _map_elements.ContainsKey(sb.TreeNode.Name) Then
                                    _map_elements.Add(sb.TreeNode.Name, sb.TreeNode)
                                End If
                            End If
                        End If

                        If sb.SwitchboardNext IsNot Nothing Then
                            If Not tar.Contains(sb.SwitchboardNext.TreeNode) Then
                                tar.Add(sb.SwitchboardNext.TreeNode)
                                If TypeOf (sb.SwitchboardNext.TreeNode) Is element Then
                                    CheckKey(d, sb.SwitchboardNext.TreeNode)
                                End If


                                If _map_elements IsNot Nothing Then
                                    If Not _map_elements.ContainsKey(sb.SwitchboardNext.TreeNode.Name) Then
                                        _map_elements.Add(sb.SwitchboardNext.TreeNode.Name, sb.SwitchboardNext.TreeNode)
                                    End If
                                End If

                            End If
                        End If

                        If sb.SwitchboardPrevious IsNot Nothing Then
                            If Not tar.Contains(sb.SwitchboardPrevious.TreeNode) Then
                                tar.Add(sb.SwitchboardPrevious.TreeNode)
                                If TypeOf (sb.SwitchboardPrevious.TreeNode) Is element Then
                                    CheckKey(d, sb.SwitchboardPrevious.TreeNode)
                                End If


                                If _map_elements IsNot Nothing Then
                                    If Not _map_elements.ContainsKey(sb.SwitchboardPrevious.TreeNode.Name) Then
                                        _map_elements.Add(sb.SwitchboardPrevious.TreeNode.Name, sb.SwitchboardPrevious.TreeNode)
                                    End If
                                End If

                            End If
                        End If


                    Next

                End If

                ' Here the _map_elements insert comes before CheckKey, so an incomer renamed by
                ' CheckKey stays in the map under its earlier name.
                For Each incom As db In t.getIncomersForSchedule()
                    If _map_elements IsNot Nothing Then
                        If Not _map_elements.ContainsKey(incom.Name) Then
                            _map_elements.Add(incom.Name, incom)
                        End If
                    End If

                    If Not tar.Contains(incom) Then
                        tar.Add(incom)
                        CheckKey(d, incom)
                    End If

                Next

                ' Every way goes into _map_elements, but only ways that are dbs join the returned
                ' list and the name check.
                For Each re As element In t.getWaysForSchedule
                    If _map_elements IsNot Nothing Then
                        If Not _map_elements.ContainsKey(re.Name) Then
                            _map_elements.Add(re.Name, re)
                        End If
                    End If


                    If TypeOf re Is db Then
                        Dim redb = CType(re, db)
                        If Not tar.Contains(redb) Then
                            tar.Add(redb)
                            CheckKey(d, redb)
                        End If
                    End If
                Next
            End If

        Next

        Return tar
    End Function
    ''' <summary>
    ''' The handler does not change the setting itself. It records a MainVariableUndoAction with the
    ''' negated Checked value inside its own undo group, so the toggle can be undone. ProjectData is
    ''' updated in the CheckedChanged handler below.
    ''' </summary>
    Private Sub ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem.Click
        Dim undo_id As Integer
        undo_id = BeginUndo("VD calcs based on the device rating", False, False)
        AddUndoItem(New MainVariableUndoAction(Me, ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem, Not ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem.Checked, Nothing, False))
        EndUndo(undo_id)
    End Sub

    Private Sub ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem.CheckedChanged
        ' When FromOpen is set or flag_load is false, a change of Checked writes nothing to
        ' ProjectData, runs no recalculation and leaves isSave alone.
        If FromOpen Or Not flag_load Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ProjectData.Main_UseInForDBVDCalcs = ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem.Checked
        updatecalcs(False)
        isSave = "*"
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Resizing is ignored while either drawing mode button is checked.
    ''' </summary>
    Private Sub ToolStripButtonResizeFigure_Click(sender As Object, e As EventArgs) Handles ToolStripButtonResizeFigure.Click
        If ToolStripButtonDrawingMode.Checked Then Exit Sub
        If ToolStripButtonDrawingModeOnEntity.Checked Then Exit Sub

        ShowResize()
    End Sub
    ''' <summary>
    ''' Same undo pattern as the voltage-drop menu, for the AFDD setting.
    ''' </summary>
    Private Sub AFDDsNotRequiredToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AFDDsNotRequiredToolStripMenuItem.Click
        Dim undo_id As Integer
        undo_id = BeginUndo("AFDDsNotRequiredToolStripMenuItem", False, False)
        AddUndoItem(New MainVariableUndoAction(Me, Me.AFDDsNotRequiredToolStripMenuItem, Not Me.AFDDsNotRequiredToolStripMenuItem.Checked, Nothing, False))
        EndUndo(undo_id)

    End Sub

    ''' <summary>
    ''' Same guard and recalculation as the voltage-drop handler, storing the value in
    ''' Main_AFDDsNotRequired.
    ''' </summary>
    Private Sub AFDDsNotRequiredToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles AFDDsNotRequiredToolStripMenuItem.CheckedChanged
        If Me.FromOpen Or Not Me.flag_load Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        Me.ProjectData.Main_AFDDsNotRequired = Me.AFDDsNotRequiredToolStripMenuItem.Checked

        updatecalcs(False)
        isSave = "*"
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The sync window is shown modeless with this form as owner and gets a reference back to it
    ''' through _main.
    ''' </summary>
    Private Sub SyncActiveProfileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SyncActiveProfileToolStripMenuItem.Click
        Dim p = New RevitSyncActiveProfile
        p._main = Me
        p.Show(Me)
    End Sub

    ''' <summary>
    ''' Moves the warning controls out of SplitContainer5.Panel2 into a separate FormTabPage. The
    ''' controls are first copied into a list, because removing them while looping over the Controls
    ''' collection itself would change that collection mid-loop. The extract button is then hidden
    ''' and the emptied panel collapsed. FormTabPages is created on first use.
    ''' </summary>
    Private Sub ToolStripButtonExtractWarnings_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExtractWarnings.Click
        Dim form_tab As FormTabPage = New FormTabPage
        form_tab.main = Me
        form_tab.isWarning = True
        form_tab.Text = "Warnings"
        Dim l As List(Of Control) = New List(Of Control)
        For Each oControl As Control In SplitContainer5.Panel2.Controls
            l.Add(oControl)
        Next

        For Each oControl As Control In l
            oControl.Parent.Controls.Remove(oControl)
            form_tab.Controls.Add(oControl)
        Next

        Me.ToolStripButtonExtractWarnings.Visible = False
        Me.SplitContainer5.Panel2Collapsed = True
        If Me.FormTabPages Is Nothing Then
            Me.FormTabPages = New List(Of FormTabPage)
        End If
        Me.FormTabPages.Add(form_tab)

        form_tab.Show(Me)
    End Sub

    ''' <summary>
    ''' Unlike the other checkbox menus here, this one has no undo entry and no FromOpen guard.
    ''' Every change also clears the current multi-selection.
    ''' </summary>
    Private Sub MultiSelectionsToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles MultiSelectionsToolStripMenuItem.CheckedChanged
        Me.TreeView1.EnableMultiSelections = Me.MultiSelectionsToolStripMenuItem.Checked

        Me.ProjectData.TreeMultiSelections = Me.MultiSelectionsToolStripMenuItem.Checked
        Me.TreeView1.ClearMultiSelectrs()


    End Sub

    ''' <summary>
    ''' Counts the selected board's ways by their type value (the comment calls these phase ways),
    ''' skipping ties. Spare ways with SPD set are skipped entirely and count on neither side.
    ''' Everything else counts as non-spare. For example, 3 spare and 9 non-spare give 25% in the
    ''' dialog.
    ''' </summary>
    Private Sub AddSpareWaysToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddSpareWaysToolStripMenuItem.Click
        If TypeOf (Me.TreeView1.SelectedNode) Is db Then
            Dim SwitchBoardSpares1 = New SwitchBoardSpares()
            Dim swdb As db = TreeView1.SelectedNode
            Dim sum_spare As Integer = 0 'positive phase ways
            Dim sum_not_spare As Integer = 0 'positive phase ways

            Dim spare_nodes = New List(Of element)

            ' A node fed through a tie or acting as an open tie is left out of counting and of
            ' picking the last way.
            Dim isTie = Function(_n As element) _n.isFedThroughTie OrElse _n.isOpenTie

            For Each cb As element In swdb.Nodes
                If isTie(cb) Then Continue For
                If cb.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Way AndAlso cb.TypeElement.IsSpare Then
                    If cb.SPD Then Continue For
                    sum_spare += cb.type
                    spare_nodes.Add(cb)
                Else

                    sum_not_spare += cb.type
                End If

            Next

            ' Handles an empty non-spare count separately. With both counts 0, the percentage
            ' formula would divide 0 by 0.
            If sum_not_spare = 0 Then
                If sum_spare > 0 Then
                    SwitchBoardSpares1.TextBoxExNo.Text = sum_spare
                    SwitchBoardSpares1.TextBoxExPer.Text = "100%"
                Else
                    SwitchBoardSpares1.TextBoxExNo.Text = 0
                    SwitchBoardSpares1.TextBoxExPer.Text = "0%"
                End If

            Else

                SwitchBoardSpares1.TextBoxExNo.Text = sum_spare
                SwitchBoardSpares1.TextBoxExPer.Text = Math.Round(100 * sum_spare / (sum_spare + sum_not_spare)) & "%"
            End If

            If SwitchBoardSpares1.ShowDialog(Me) = DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor
                ' In count mode this dialog value is the number of spares to add. Percentage mode
                ' overwrites it below.
                Dim num As Decimal = SwitchBoardSpares1.NumericUpDownNoScroll1.Value

                'add new spares
                'remove layout
                Dim selected_layout As Primitives.LayoutOM = swdb.ExtendedTag

                ' DisableRegrow and DisableLayout return Guid tokens. The tokens are handed back
                ' to EnableRegrow and EnableLayout after the ways are added, on every OK path.
                Dim enabled_grow As Guid = selected_layout.DisableRegrow

                Dim disable_layout As Guid = Me._schematics_control._ptr_root.DisableLayout


                ' Colours cycle Sienna, Black, Gray, then back to Sienna. After a single-phase
                ' last way, the first spare takes the next colour in that cycle. Numbering
                ' continues from that way's next_way, or from 1 if there is none.
                Dim lastColor As Drawing.Color = Drawing.Color.Sienna
                Dim dbnext_way As Double = 1

                Dim lastSpare = swdb.Nodes.OfType(Of element).LastOrDefault(Function(_node) Not isTie(_node))
                If lastSpare IsNot Nothing Then
                    dbnext_way = lastSpare.next_way
                    If lastSpare.type = 1 Then

                        lastColor = lastSpare.Color
                        If (lastColor = Drawing.Color.Sienna) Then
                            lastColor = Drawing.Color.Black
                        ElseIf (lastColor = Drawing.Color.Black) Then
                            lastColor = Drawing.Color.Gray
                        Else
                            lastColor = Drawing.Color.Sienna
                        End If
                    End If
                End If

                Me.TreeView1.BeginUpdate()
                Dim undo_id As Integer = Me.BeginUndo("Switchboard spares", True, False)

                ' Removing existing spares resets sum_spare, so the percentage target below is met
                ' by new spares alone.
                If SwitchBoardSpares1.CheckBoxRemoveExisting.Checked Then


                    'remove all spares
                    For Each sp In spare_nodes
                        sp.Remove()
                    Next

                    sum_spare = 0
                End If

                If SwitchBoardSpares1.RadioButton2.Checked Then
                    ' The target is ceil(non-spare × percent / 100) minus spares already present.
                    ' For example, 9 non-spare at 20% gives ceil(1.8) = 2, and with 1 existing
                    ' spare, 1 is added. A result of 0 or less adds nothing, and a warning is
                    ' chosen by whether spares or non-spare ways exist.
                    num = Math.Ceiling(sum_not_spare * SwitchBoardSpares1.NumericUpDownNoScroll2.Value / 100) - sum_spare
                    If num <= 0 Then
                        num = 0

                        If sum_spare > 0 Then
                            If sum_not_spare = 0 Then
                                MessageBox.Show("Please add non-spare ways first!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Spares already exist! Please remove any existing spares to consider the excact percentage", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If


                        Else
                            MessageBox.Show("No spares added!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))

                        End If

                    End If
                End If

                If num > 0 Then


                    ' On a single-phase board, the spares start from the board's own colour
                    ' instead of the cycled one.
                    If swdb.type = 1 Then
                        lastColor = swdb.Color
                    End If


                    For i As Integer = 1 To num

                        Dim newelement = New element()
                        newelement._PlanPrefix = "Spare"
                        newelement.__color = lastColor
                        newelement._watt = 0
                        newelement.DC = swdb.DC
                        newelement.CTE = swdb.CTE
                        ' With the first phase option, only three-phase boards advance the colour
                        ' for each spare. Any other option makes the spare type 3.
                        If SwitchBoardSpares1.ComboBoxPhase.SelectedIndex = 0 Then
                            If swdb.type = 3 Then
                                If (lastColor = Drawing.Color.Sienna) Then
                                    lastColor = Drawing.Color.Black
                                ElseIf (lastColor = Drawing.Color.Black) Then
                                    lastColor = Drawing.Color.Gray
                                Else
                                    lastColor = Drawing.Color.Sienna
                                End If
                            End If
                        Else
                            newelement.type = 3
                        End If


                        ' Each spare advances by 1/type of the board, and CInt rounds half to
                        ' even. Starting at 1 on a three-phase board gives 1.33→1, 1.67→2, 2.0→2,
                        ' 2.33→2. On a single-phase board it gives 2, 3, 4.
                        dbnext_way += 1 / swdb.type
                        newelement._useCPD = False
                        newelement.next_way = CInt(dbnext_way)
                        swdb.Nodes.Add(newelement)

                        ' kind is assigned while _undo_active is false on both the board's circuit
                        ' and the new way's circuit. Both are set back to true straight
                        ' afterwards.
                        Dim swdb_circuit As CircuitOM = CType(swdb.Tag, CircuitOM)
                        swdb_circuit._undo_active = False
                        Dim new_circuit As CircuitOM = CType(newelement.Tag, CircuitOM)
                        new_circuit._undo_active = False
                        newelement.kind = "1000"

                        swdb_circuit._undo_active = True
                        new_circuit._undo_active = True

                        newelement.RefreshNote(False)

                        element.SetNodeText(newelement, False, Nothing, False)
                    Next
                End If

                'set layout and draw schematic

                Me._schematics_control._ptr_root.EnableLayout(disable_layout)


                ' Layout and regrow are re-enabled even when no spare was added. The rebuild below
                ' runs only when spares were added.
                Dim side_selected_layout As Primitives.LayoutOM = CType(swdb.ExtendedTag, LayoutOM)
                side_selected_layout.EnableRegrow(enabled_grow)
                If num > 0 Then
                    side_selected_layout.Regrow()
                    ' Connections are reset from each way's index in the board layout. Ways whose
                    ' circuit is not in the layout (index -1) are skipped.
                    For Each cb As element In swdb.Nodes
                        Dim cb1 As CircuitOM = CType(cb.ExtendedTag, CircuitOM)
                        Dim index As Integer = CType(swdb.ExtendedTag, LayoutOM)._index_of(cb1)
                        If index >= 0 Then
                            side_selected_layout._reset_connections_from_index(index)
                        End If
                    Next
                    swdb.ExtendedTag._RunLayout(True)

                    swdb.Expand()

                    _schematics_control.ActiveDoc.Redraw(True)
                    Me.updatecalcs(False)
                End If
                ' The undo group and tree update opened above are closed only on the OK path.
                ' Cancel never opens them.
                Me.Cursor = Cursors.Default
                Me.EndUndo(undo_id)
                Me.TreeView1.EndUpdate()

            End If
        End If

    End Sub
    ''' <summary>
    ''' Does nothing until flag_load is set. It copies the multi-source menu state to the tree and
    ''' the schematic root, then rebuilds the tree to match.
    ''' </summary>
    Public Sub RefreshMultiSources()
        If Me.flag_load = False Then Exit Sub
        Me._TreeView1.AllowMultiTreeSources = Me.AllowMultisourcesToolStripMenuItem.Checked
        Me._schematics_control._ptr_root.AllowMultiTreeSources = Me.AllowMultisourcesToolStripMenuItem.Checked

        Me.TreeView1.BeginUpdate()
        ' When multiple sources are turned off, switchboard children are removed from each
        ' top-level node, iterating over a ToList copy while removing. Supply nodes still in the
        ' tree are then removed with their circuits, except ActiveSupply.
        If Me._TreeView1.AllowMultiTreeSources = False Then
            For Each node As Tree.TreeNode In Me.TreeView1.Nodes
                For Each sb As Tree.TreeNode In node.Nodes.OfType(Of Tree.TreeNode)().ToList()
                    If sb.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Switchboard Then
                        sb.Remove()
                    End If
                Next

            Next
            For Each atm As Primitives.CircuitOM In Me._schematics_control._ptr_root.Atoms
                If atm.TreeNode IsNot Nothing Then
                    If atm.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply AndAlso atm.TreeNode.TreeView IsNot Nothing Then
                        If Me.ActiveSupply IsNot atm.TreeNode Then
                            atm.TreeNode.RemoveWithCircuit()
                        End If
                    End If
                End If
            Next
        Else

            ' When turned on, each supply that is not deleted and not in any tree is added back
            ' with its circuit.
            For Each atm As Primitives.CircuitOM In Me._schematics_control._ptr_root.Atoms
                If atm.Deleted = False AndAlso atm.TreeNode IsNot Nothing Then
                    If atm.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply AndAlso atm.TreeNode.TreeView Is Nothing Then
                        Me.TreeView1.Nodes.AddWithCircuit(atm.TreeNode)
                    End If
                End If
            Next

        End If

        Dim newList As List(Of Tree.TreeNode) = New List(Of Tree.TreeNode)
        For Each no As Tree.TreeNode In Me.TreeView1.Nodes
            Dim index = Me._schematics_control._ptr_root.Atoms.IndexOf(no.Tag)
        Next

        ' The cached active supply and the recalculation list are reset, so the updatecalcs call
        ' that follows starts from the rebuilt tree.
        Me._LocalActiveSupplyForCalcs = Nothing
        Me.SuppliesToRecalculate = New List(Of supply)()
        Me.updatecalcs(False)

        If Me.TreeView1.SelectedNode IsNot Nothing Then
            Me.TreeView1.SelectedNode.EnsureVisible()
        End If


        Me._schematics_control.ActiveDoc.Redraw(True)

        Me.TreeView1.EndUpdate()
        Me.isSave = "*"

    End Sub


End Class
