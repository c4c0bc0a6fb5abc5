' Refreshes the calculation labels and arc-flash labels that boards and circuits show in the
' schematic, and handles the menu commands that switch them on or off, set equipment tags,
' estimate lengths from test results and carry Re_circuit and Xe_circuit values down the board
' tree. The menu handlers share one pattern: they return early while a project is opening or
' loading, then disable the schematic layout and open an undo step, do the work, and in that same
' order close the undo step, re-enable the layout, redraw the document and mark the project
' unsaved. RefreshBoardLabels calls RefreshBoardLabel for each board in MultiThreadDbs, and
' _apply_arc_labels_shown walks boards, their final circuits and supplies. CalcZe recurses from a
' source down through nested groups, using a shared visited list.
Imports MiviTro.Form
Imports MiviTro.Render
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports Newtonsoft.Json
Imports System.Runtime.InteropServices
Imports System.Xml.XPath
Imports System.Security.Cryptography
Imports MiviTro.Actions
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon
Imports SchematicsVDF.Properties
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTab
Imports DevExpress.XtraGrid.Views.Base
Imports System.Net.Mail
Imports Microsoft.Build.Tasks
Imports PelmeRa.VDFTypes
Imports PelmeRa
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Management
Imports System.Reflection.Emit
Imports PelmeRa.Primitives
Imports DevExpress.Charts.Model
Imports DevExpress.Spreadsheet
Imports DevExpress.Charts.Native
Imports System.Data.SqlClient
Imports PelmeRa.Placing
Imports ElectricalOMCommon.Calculations
Imports PelmeRa.RootContainer
Imports VDF = PelmeRa.VDFTypes
Imports MiviTro.Professional.vdCollections.vdPropertyArray
Imports DevExpress.XtraSpreadsheet.Table
Imports PelmeRa.Enumerations
Imports PelmeRa.Enumerations.Schematics

#Const panels_to_users_selection = 1
Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner


#Region "Installation"


    ''' <summary>
    ''' Only boards with a TreeView set are refreshed, and forceLabelReposition is passed to each
    ''' one unchanged.
    ''' </summary>
    Public Sub RefreshBoardLabels(Optional ByVal forceLabelReposition As Boolean = False)
        For Each d As ElectricalOMCommon.db In MultiThreadDbs
            If d.TreeView IsNot Nothing Then
                RefreshBoardLabel(d, forceLabelReposition)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Does nothing for split boards, busbar trunking sections, kinds of 100 or more, or when no
    ''' label settings exist. Otherwise it builds the label text once and uses it both on the board
    ''' itself and on a matching placeholder in the parent feeder.
    ''' </summary>
    Public Sub RefreshBoardLabel(ByVal d As db, ByVal forceLabelReposition As Boolean)
        ' kind is compared as a Double, so a kind of 99 gets a label and a kind of 100 does not.
        If Not d.isSplitDB AndAlso CDbl(d.kind) < 100 AndAlso Not d.BusBarTrunkingSection AndAlso Not ProjectData.BoardLabelSettings Is Nothing Then

            Dim p As String = ProjectData.BoardLabelSettings.getLabelString(d)
            Dim vis As vdFigure.VisibilityEnum = vdFigure.VisibilityEnum.Visible
            ' Each of the three checks below can only switch the label to Invisible, so their
            ' order does not change the result.
            If Not Me.DBCalcLabelsToolStripMenuItem.Checked Then vis = vdFigure.VisibilityEnum.Invisible

            If d.IsSplitBoardBoardSectionForEXCEL_Reports() Then vis = vdFigure.VisibilityEnum.Invisible
            ' The old insertion point of the second label is replaced before SetCalcLabel runs, so
            ' its previous position is not kept.
            If forceLabelReposition AndAlso d.Tag.Internal._label_two IsNot Nothing Then
                d.Tag.Internal._label_two.InsertionPoint = New gPoint
            End If
            If d.HideDBLabel Then vis = vdFigure.VisibilityEnum.Invisible
            d.Tag.Internal.SetCalcLabel(p, vis, Color.Transparent)

            ' The arc label is applied again only when it is not shown yet or its applied
            ' schematic label text is still empty.
            If _board_shows_arc_label(d) Then
                If Not _board_arc_label_shown(d.Tag.Internal) OrElse d.ArcCalcIsolator.SchematicLabelApplied = "" Then
                    SetArcLabelDB(d.Tag.Internal, d.ArcCalcIsolator)
                End If
            End If

            ' Visibility is worked out afresh for the placeholder copy. It is visible only when
            ' board labels are checked and the settings allow use in placeholders.
            vis = vdFigure.VisibilityEnum.Invisible
            If Me.DBCalcLabelsToolStripMenuItem.Checked AndAlso Me.ProjectData.BoardLabelSettings.UseInPlaceholders Then
                vis = vdFigure.VisibilityEnum.Visible
            Else
                vis = vdFigure.VisibilityEnum.Invisible
            End If
            ' Applies only to a type 3 board nested in another board that sits on a different
            ' layer from its parent, or whose group is untethered.
            If TypeOf d.Parent Is ElectricalOMCommon.db AndAlso DirectCast(d, element).type = 3 Then
                If d.Tag.Layer IsNot d.Parent.Tag.Layer OrElse DirectCast(d.Tag, PelmeRa.Primitives.GroupOM).Untethered Then
                    ' HideDBLabel also hides the placeholder copy, but the Excel split-board check
                    ' above does not apply here.
                    If d.HideDBLabel Then vis = vdFigure.VisibilityEnum.Invisible
                    Dim ph As VDFTypes.Placeholder = DirectCast(d.Parent.Tag.Internal, VDFTypes.CustomFeeder).getPlaceHolderOfWay(DBPrintPages.getSchematicWayIndex(d), False)
                    ' When the parent feeder has no placeholder for this way, nothing is labelled.
                    If Not ph Is Nothing Then DirectCast(ph, VDFTypes.Device).SetCalcLabel(p, vis, Color.Transparent)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Re-applies arc labels unless the project hides them. This covers each board in the tree that
    ''' has a tag and an active isolator calculation marked for the schematic, and a failure on one
    ''' board is swallowed so the rest are still processed.
    ''' </summary>
    Private Sub _show_arc_labels_of_boards()
        If Not ProjectData.ArcFlashLabelsHidden Then
            For Each db As ElectricalOMCommon.db In MultiThreadDbs
                If Not db.TreeView Is Nothing Then
                    If Not db.Tag Is Nothing Then
                        Dim arc = db.ArcCalcIsolator
                        If Not arc Is Nothing AndAlso arc.Active AndAlso arc.ShowInSchematic Then
                            Try
                                SetArcLabelDB(db.Tag.Internal, arc)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
            Next
        End If
    End Sub


    Private Sub ArcFlashLabelsToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles ArcFlashLabelsToolStripMenuItem.CheckedChanged
        If FromOpen OrElse UnderProjectLoadForFrame Then Return
        ' The project flag stores the inverse of the menu check and is saved even when no
        ' schematic is loaded.
        ProjectData.ArcFlashLabelsHidden = Not ArcFlashLabelsToolStripMenuItem.Checked
        If _schematics_control Is Nothing OrElse _schematics_control._ptr_root Is Nothing Then Return

        Me.Cursor = Cursors.WaitCursor
        Dim guid As System.Guid = _schematics_control._ptr_root.DisableLayout
        Dim idx As Integer = BeginUndo("Show arc flash labels in schematic", False, False)
        ' The undo item records the check state from before the change, so undo can restore it.
        AddUndoItem(New MainVariableUndoAction(Me, ArcFlashLabelsToolStripMenuItem, Not ArcFlashLabelsToolStripMenuItem.Checked, Nothing, False))
        Try
            _apply_arc_labels_shown()
        Finally
            EndUndo(idx)
            _schematics_control._ptr_root.EnableLayout(guid)
            If Not mainUnderUndoRedo Then _schematics_control.ActiveDoc.Redraw(True)
            Me.isSave = "*"
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates and redraws arc-flash labels for every node that has any arc calculation marked
    ''' ShowInSchematic. Errors are swallowed per node.
    ''' </summary>
    Private Sub _apply_arc_labels_shown()
        Dim _set_arc_flash = Sub(node As element)
                                 Dim db As ElectricalOMCommon.db = TryCast(node, ElectricalOMCommon.db)
                                 If node.ArcCalc Is Nothing OrElse Not node.ArcCalc.ShowInSchematic Then
                                     If node.ArcCalcLoadEnd Is Nothing OrElse Not node.ArcCalcLoadEnd.ShowInSchematic Then
                                         ' AndAlso binds tighter than OrElse, so the lambda
                                         ' returns for any node that is not a board, and for a
                                         ' board whose incomer and isolator calculations are both
                                         ' absent or hidden.
                                         If db Is Nothing OrElse (db.ArcCalcIncomer Is Nothing OrElse Not db.ArcCalcIncomer.ShowInSchematic) AndAlso (db.ArcCalcIsolator Is Nothing OrElse Not db.ArcCalcIsolator.ShowInSchematic) Then Return
                                     End If
                                 End If
                                 Try
                                     _recalculate_arc_labels_shown(node)
                                     ArcFlashSchematic(New List(Of ElectricalOMCommon.Tree.TreeNode) From {node})
                                 Catch ex As Exception

                                 End Try
                             End Sub

        For Each db As ElectricalOMCommon.db In MultiThreadDbs
            If Not db.TreeView Is Nothing Then
                _set_arc_flash(db)
                ' Only the board's direct child nodes that are final circuits are checked, besides
                ' the board itself.
                For Each n As ElectricalOMCommon.Tree.TreeNode In db.Nodes
                    If n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FinalCircuit Then
                        _set_arc_flash(DirectCast(n, element))
                    End If
                Next
            End If
        Next
        ' Top-level tree nodes are checked for supplies whose MV arc calculation is shown, and
        ' those supplies are drawn separately.
        For Each n As ElectricalOMCommon.Tree.TreeNode In TreeView1.Nodes
            Dim _supply As supply = TryCast(n, supply)
            If Not _supply Is Nothing AndAlso Not _supply.ArcCalcMV Is Nothing AndAlso _supply.ArcCalcMV.ShowInSchematic Then
                Try
                    ArcFlashSchematic(New List(Of ElectricalOMCommon.Tree.TreeNode) From {n})
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub

#End Region


    ''' <summary>
    ''' Keeps BoardLabelSettings.Show in line with the menu check, creating default settings first
    ''' if none exist, and then refreshes every board label.
    ''' </summary>
    Public Sub SetCalcLabels(ByVal sender As Object, ByVal e As System.EventArgs) Handles DBCalcLabelsToolStripMenuItem.CheckedChanged
        Dim guid As System.Guid
        Dim idx As Integer
        If FromOpen OrElse UnderProjectLoadForFrame Then Return
        If ProjectData.BoardLabelSettings Is Nothing Then
            ProjectData.BoardLabelSettings = ElectricalOMCommon.BoardLabelInfo.Init()
        End If
        ProjectData.BoardLabelSettings.Show = DBCalcLabelsToolStripMenuItem.Checked
        ' UnderApplyingCalcsToSchematic stays True only while the labels are refreshed.
        ElectricalOMCommon.Functions.UnderApplyingCalcsToSchematic = True
        ' Undo and layout locking are skipped when the refresh is triggered from updatecalcs. The
        ' same condition guards the closing block, so BeginUndo/EndUndo and
        ' DisableLayout/EnableLayout always pair up.
        If Not UnderProjectLoadForFrame AndAlso Not FromOpen AndAlso Not SkipLabelRefreshCalcsFromUpdateCalcs Then
            Me.Cursor = Cursors.WaitCursor
            guid = _schematics_control._ptr_root.DisableLayout
            idx = BeginUndo("Show DB Labels in schematic", False, False)
            AddUndoItem(New MainVariableUndoAction(Me, DBCalcLabelsToolStripMenuItem, Not DBCalcLabelsToolStripMenuItem.Checked, Nothing, False))
        End If
        RefreshBoardLabels(False)
        ' When board labels are switched off, the arc labels of boards are applied again through
        ' _show_arc_labels_of_boards.
        If Not DBCalcLabelsToolStripMenuItem.Checked Then
            _show_arc_labels_of_boards()
        End If
        ElectricalOMCommon.Functions.UnderApplyingCalcsToSchematic = False
        If Not UnderProjectLoadForFrame AndAlso Not FromOpen AndAlso Not SkipLabelRefreshCalcsFromUpdateCalcs Then
            EndUndo(idx)
            _schematics_control._ptr_root.EnableLayout(guid)
            If Not mainUnderUndoRedo Then _schematics_control.ActiveDoc.Redraw(True)
            Me.isSave = "*"
            Me.Cursor = Cursors.Default
        End If
    End Sub


    ''' <summary>
    ''' Opens the board label settings dialog modally and gives it a reference to this form.
    ''' </summary>
    Private Sub BoardRatingLabelsSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BoardRatingLabelsSettingsToolStripMenuItem.Click
        Dim _form As New BoardsLabelSettings

        _form._main = Me

        _form.ShowDialog(Me)
    End Sub


    ''' <summary>
    ''' Sets the equipment tag name and colour on the element selected in the tree and on every
    ''' allowed element in the schematic multi-selection. All of them change in a single undo step.
    ''' </summary>
    Private Sub ΕίδοςΕξοπλυσμούToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ΕίδοςΕξοπλυσμούToolStripMenuItem.Click
        Dim name_ As String
        Dim vColor As String
        If (TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode Is element) OrElse _schematics_control._multi_selections IsNot Nothing Then
            Dim f As New EquipmentTagTemplates
            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                name_ = ""
                ' The default colour is black's ARGB value stored as text, -16777216, and it is
                ' kept when the dialog returns an empty selection.
                vColor = Color.Black.ToArgb
                ' With no template picked, the tag name is empty, which clears the equipment tag
                ' on every target.
                ' The dialog keeps the picked type as "name|colour" at OK, for reading once it closed.
                Dim taken As String = f.SelectedEquipmentTag()
                If taken.Length = 0 Then
                    name_ = ""
                Else
                    name_ = taken.Split("|"c)(0)
                    vColor = taken.Split("|"c)(1)
                End If

                ' The selected tree node is added unless it is a spare, and schematic selections
                ' are added only if they are not already in the list, so no element is processed
                ' twice.
                Dim rulet As New List(Of TreeNode)
                If TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode Is element AndAlso Not TypeOf TreeView1.SelectedNode Is ElectricalOMCommon.spare Then
                    rulet.Add(Me.TreeView1.SelectedNode)
                End If
                If _schematics_control._multi_selections IsNot Nothing Then
                    For Each go As MiviTro.Professional.vdPrimaries.vdFigure In _schematics_control._multi_selections
                        If _schematics_control.AllowInSelection(go) Then
                            Dim n As TreeNode = DirectCast(go, VDFTypes.BaseShape).ref.TreeNode

                            If TypeOf n Is element Then

                                Dim _element As element = DirectCast(n, element)
                                If Not rulet.Contains(n) Then
                                    rulet.Add(DirectCast(go, VDFTypes.BaseShape).ref.TreeNode)
                                End If
                            End If
                        End If
                    Next
                End If
                ' Nothing happens, not even an undo step, when no targets were collected.
                If rulet.Count > 0 Then
                    Dim idx As Integer = Me.BeginUndo("Equipment type selection", False, False)
                    For Each nod As TreeNode In rulet
                        If TypeOf nod Is element Then
                            Dim el As element = DirectCast(nod, element)
                            el.EqTag = name_
                            el.EqTagColor = vColor
                        End If
                    Next
                    Me.EndUndo(idx)
                    ' The open circuit or final-circuit editor is reloaded so it shows the new
                    ' tag.
                    If TreeView1.SelectedNode IsNot Nothing Then
                        If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DBcircuit Then
                            DBCircuitEditor1.Dialog1_Load()
                        ElseIf TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuit Then
                            FinalCircuitEditor1.Dialog1_Load()
                        End If
                    End If
                    _schematics_control.ActiveDoc.Redraw(True)
                End If
            End If
        End If
    End Sub



    Public Sub GlobalEstimateLengthFromTestResults()
        If System.Windows.Forms.MessageBox.Show("Please confirm action: Global Estimate Length From Test Results", "Warning", Windows.Forms.MessageBoxButtons.OKCancel, Windows.Forms.MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' The action needs an active supply with at least one child node.
        If ActiveSupply Is Nothing OrElse ActiveSupply.Nodes.Count <= 0 Then
            System.Windows.Forms.MessageBox.Show("No active circuits exists in the design model", "Message", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim id_ As Integer = Me.BeginUndo("Estimate Length From Test Results", False, False)
        Dim selected_node_pointer_on_db_list As New List(Of element)
        ' Any wait form that is already showing is closed first, so only one is visible.
        If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
            Functions._MainForm.SplashScreenManager1.CloseWaitForm()
        End If
        Functions._MainForm.SplashScreenManager1.ShowWaitForm()
        ' The calculations are applied from the supply's first node, and only when the supply has
        ' a main board. The undo step opened above is closed either way.
        If Not ActiveSupply.MainDb Is Nothing Then
            PDimportFunctions.ApplyCalcs(ActiveSupply.Nodes(0), Me, True, True, False)
        End If
        If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
            Functions._MainForm.SplashScreenManager1.CloseWaitForm()
        End If
        Me.EndUndo(id_)
        ' updatecalcs runs after the undo step is closed, and then the schematic is redrawn.
        updatecalcs(False)
        _schematics_control.ActiveDoc.Redraw(True)
        Me.isSave = "*"
        Me.Cursor = Cursors.Default

        System.Windows.Forms.MessageBox.Show("Action completed", "Message", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
    End Sub
    ''' <summary>
    ''' Uses only the active supply as the source and gets its boards.
    ''' </summary>
    Public Sub AssignParalleSources()

        Dim s As New List(Of PelmeRa.Primitives.SingleSourceOM)
        s.Add(DirectCast(ActiveSupply.Tag, PelmeRa.Primitives.SingleSourceOM))

        Dim boards As List(Of BoardInfo) = _schematics_control._ptr_root.getAllBoards(MultiThreadDbs, BoardInfo.EnumSortingTypeForBoards.None, s, False)
        Dim visited As New List(Of PelmeRa.Primitives.CircuitOM)
        For Each source As PelmeRa.Primitives.SingleSourceOM In s
            ' First pass: CalcZe is run from each group circuit directly under the source, with
            ' the source as parent, and all of them share one visited list.
            For Each circuit As PelmeRa.Primitives.CircuitOM In DirectCast(source, PelmeRa.Primitives.GroupOM).Circuits
                If TypeOf circuit Is PelmeRa.Primitives.GroupOM Then
                    CalcZe(circuit, source, visited)
                End If
            Next
        Next
        ' A fresh visited list is needed, because the first pass has already filled the old one
        ' with every board it reached and would block CalcZeParallel.
        visited = New List(Of PelmeRa.Primitives.CircuitOM)
        For Each board_ As BoardInfo In boards
            ' Only boards with a DB and a switchboard group go through CalcZeParallel.
            If Not board_.DB Is Nothing AndAlso TypeOf board_.Group Is PelmeRa.Primitives.SwitchBoardOM Then
                CalcZeParallel(board_.Group, visited)
            End If
        Next
        For Each n As PelmeRa.Primitives.CircuitOM In visited
            Dim nn = DirectCast(n.TreeNode, ElectricalOMCommon.db)
        Next

    End Sub
    ''' <summary>
    ''' Depth-first walk of nested groups. Each board gets its parent's values: a supply parent
    ''' passes its Re_circuit/Xe_circuit, and a board parent passes Re_circuit + R1 and Xe_circuit +
    ''' X1. For example, supply Re 0.05 gives board A 0.05, and if A has R1 0.02, board B under A
    ''' gets 0.07.
    ''' </summary>
    Public Sub CalcZe(ByVal dbCircuit As PelmeRa.Primitives.CircuitOM, ByVal p As PelmeRa.Primitives.CircuitOM, ByRef visited As List(Of PelmeRa.Primitives.CircuitOM))
        ' The visited list stops a circuit reached twice from being calculated again.
        If Not visited.Contains(dbCircuit) Then
            visited.Add(dbCircuit)
            With DirectCast(dbCircuit.TreeNode, ElectricalOMCommon.db)
                ' Values are reset first, so if the parent is neither a supply nor a board they
                ' stay at zero.
                .Re_circuit = 0 : .Xe_circuit = 0

                If TypeOf p.TreeNode Is supply Then
                    .Re_circuit += (DirectCast(p.TreeNode, supply).Re_circuit)
                    .Xe_circuit += (DirectCast(p.TreeNode, supply).Xe_circuit)
                ElseIf TypeOf p.TreeNode Is db Then
                    .Re_circuit += (DirectCast(p.TreeNode, db).Re_circuit + DirectCast(p.TreeNode, db).R1)
                    .Xe_circuit += (DirectCast(p.TreeNode, db).Xe_circuit + DirectCast(p.TreeNode, db).X1)
                End If
            End With
            ' The parent's values are set before recursing, so each child reads the updated
            ' totals. Only children that are groups are visited further.
            Dim dbGroups As PelmeRa.Primitives.GroupOM = dbCircuit

            For Each sCircuit As PelmeRa.Primitives.CircuitOM In dbGroups.Circuits
                If TypeOf sCircuit Is PelmeRa.Primitives.GroupOM Then
                    CalcZe(sCircuit, dbCircuit, visited)
                End If
            Next
        End If

    End Sub

End Class
