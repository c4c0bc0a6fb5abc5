' Implements several main-form actions: choosing and checking the Revit link folder, inserting a
' surge protective device (SPD) into a board in the circuit tree, opening the busbar and Revit
' option dialogs, toggling Revit highlighting, and paste-replacing a tied board. The Revit sync
' and export handlers call checkRevitSyncPath first and go on only when it returns True. The SPD
' handler checks the selection, looks for free spare ways, builds a new element, and swaps it in
' for those spares. It does this inside one undo group while schematic redraw is off, then
' recalculates and marks the project modified. The handlers share ProjectData, the TreeView1
' selection and skip flags, and the isSave marker.
Imports ElectricalOMCommon
Imports MiviTro.Serialize
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports PelmeRa
Imports PelmeRa.Primitives
Imports System.IO
Imports System.Xml
Imports System.Data.Linq.SqlClient
Imports SmartThreadPool
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevExpress.XtraEditors.Filtering
Imports DeviceIn
Imports DevExpress.Office.Model
Imports DevExpress.Office.History
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraReports.Templates
Imports ElectricalOMCommon.DeviceIn
Imports System.Data.Common
Imports ElectricalOMCommon.Tree
Imports DevExpress.Utils
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports Newtonsoft.Json
Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Check if Revit Export sync path is selected.
    ''' </summary>
    ''' <returns> True: allow, False: do not allow </returns>
    Friend Function checkRevitSyncPath(Optional ByVal _is_export As Boolean = False) As Boolean
        ' ask ends True unless the stored folder exists and passes the check for the mode. For
        ' import, the folder must hold a file ending in "rvt_eom.xml". For export, the folder only
        ' has to exist.
        Dim ask As Boolean = False

        If ProjectData.Revit_LinkPath Is Nothing OrElse ProjectData.Revit_LinkPath.Length = 0 Then
            ask = True
        Else
            ' Asking is the default. Only an existing folder that passes the check below clears
            ' it, so a stored path to a deleted folder leads to the prompt again.
            ask = True ' not found .. ask again
            If System.IO.Directory.Exists(ProjectData.Revit_LinkPath) Then
                If Not _is_export Then
                    ' Matching is by suffix, so a file such as "project_rvt_eom.xml" also
                    ' qualifies. The first match ends the search.
                    For Each file As String In System.IO.Directory.GetFiles(ProjectData.Revit_LinkPath)
                        If file.EndsWith("rvt_eom.xml") Then
                            ask = False
                            Exit For
                        End If
                    Next
                Else
                    ' Export mode skips the file check, so any existing folder is accepted.
                    ask = False
                End If
            End If
        End If
        ' result stays True when the stored folder already passes and no prompt is shown.
        Dim result As Boolean = True

        If ask Then
            MessageBox.Show("Please select the Revit link directory...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))

            ' From here, cancelling the dialog, or picking an import folder without the marker
            ' file, returns False and leaves ProjectData.Revit_LinkPath unchanged.
            result = False
            Dim dlg As New FolderBrowserDialog
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Not _is_export Then
                    For Each file As String In System.IO.Directory.GetFiles(dlg.SelectedPath)
                        If file.EndsWith("rvt_eom.xml") Then
                            ProjectData.Revit_LinkPath = dlg.SelectedPath
                            ' Setting isSave to "*" flags the project as modified, because the
                            ' link path is project data.
                            isSave = "*"
                            result = True
                            Exit For
                        End If
                    Next
                Else
                    ProjectData.Revit_LinkPath = dlg.SelectedPath
                    isSave = "*"
                    result = True
                End If

            End If
        End If
        ' Callers abort their Revit action when this is False.
        Return result
    End Function
    Private Sub ToolStripMenuItemSPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemSPD.Click
        ' Acts only when the selected node is a board (db) or a spare way. Any other selection
        ' does nothing.
        If TreeView1.SelectedNode IsNot Nothing AndAlso (TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Or TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare) Then
            Dim _db_parent As db
            If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                _db_parent = TreeView1.SelectedNode
            ElseIf TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare Then
                ' In a three-phase board (type 3), only the Sienna spare is accepted, which the
                ' message calls the L1 phase. In other boards, any spare is accepted and its
                ' parent board becomes the target.
                If DirectCast(DirectCast(TreeView1.SelectedNode.Parent, db), element).type = 3 Then
                    If DirectCast(TreeView1.SelectedNode, spare).Color <> Color.Sienna Then
                        If lang = "_en" Then
                            MessageBox.Show("Please choose L1 phase", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Else
                            MessageBox.Show("Παρακαλώ επιλέξτε L1 φάση", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End If
                        Exit Sub
                    ElseIf DirectCast(TreeView1.SelectedNode, spare).Color = Color.Sienna Then
                        _db_parent = TreeView1.SelectedNode.Parent
                    End If
                Else
                    _db_parent = TreeView1.SelectedNode.Parent
                End If
            Else
                Exit Sub
            End If
            ' Looks for an element already flagged SPD. At most one warning is shown, because the
            ' loop exits after the first match whether the user confirms or not. Cancel aborts the
            ' insert.
            For Each _db As TreeNode In _db_parent.Nodes
                If _db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso CType(_db, element).SPD Then
                    Dim rs As DialogResult = Windows.Forms.DialogResult.Cancel
                    If lang = "_en" Then
                        rs = MessageBox.Show("There is already an overvoltage protective device in this board. Continue?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        rs = MessageBox.Show("Υπάρχει ήδη συσκευή προστασίας από υπέρταση στον πίνακα. Συνέχεια;", "Μήνυμα", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                    If rs = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    Exit For
                End If
            Next

            ' The three-pole branch runs only for a three-phase board without _TransformerDC.
            ' Every other board gets the single-way SPD built in the Else branch.
            If CType(_db_parent, element).type = 3 AndAlso Not _db_parent._TransformerDC Then

                'Insert 3fase SPD
                Dim idx0 = 0
                ' With the board itself selected, the position must be searched for. A switchboard
                ' just appends at its end.
                If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                    If Not _db_parent.isSwitchboard Then
                        Dim j As Integer = 0
                        Dim h As TreeNode
                        ' Looks for three consecutive free spares that start at a Sienna spare.
                        ' RCD-named nodes are passed over without breaking the run, any other node
                        ' resets j to 0, and a later Sienna spare restarts the run. Example:
                        ' [Sienna spare, spare, RCD, spare] gives j = 1, 2, skip, 3, so the loop
                        ' stops with idx0 at the Sienna spare.
                        For Each h In TreeView1.SelectedNode.Nodes
                            If Not h.Name.StartsWith("RCD") Then
                                If h.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare AndAlso TypeOf h Is spare AndAlso Not CType(h, spare).OccupiedBySwitchboard Then
                                    If CType(h, element).Color = Color.Sienna Then
                                        j = 1
                                        idx0 = h.Index
                                    ElseIf j > 0 Then
                                        j += 1
                                    End If
                                Else
                                    j = 0
                                End If
                                If j = 3 Then
                                    Exit For
                                End If
                            End If
                        Next
                        ' If fewer than three qualifying ways are found, it closes the context
                        ' menu, restores ZoomToNodeAllow and leaves the tree unchanged.
                        If j <> 3 Then
                            If lang = "_en" Then
                                MessageBox.Show("No available way found" & VbCrLf & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))

                            Else
                                MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση." & VbCrLf & "Αυξήστε τις θέσεις του Πίνακα.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            TreeView1.ContextMenuStrip.Hide()
                            InsertToolStripMenuItem.HideDropDown()
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            Exit Sub
                        End If
                    Else
                        ' Nothing is removed in a switchboard. Using idx0 = Count makes the later
                        ' Insert append the SPD.
                        idx0 = _db_parent.Nodes.Count
                    End If
                End If
                ' With a spare selected, that spare and the next two nodes must all be free
                ' spares, with no RCD skipping. Example: in a seven-node board, a selected index
                ' of 4 checks nodes 5 and 6. A selected index of 5 fails, because 5 + 2 >= 7.
                If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare Then
                    Dim sIdx As Integer = TreeView1.SelectedNode.Index
                    If sIdx + 2 >= _db_parent.Nodes.Count OrElse Not IsFreeSpareForSPD(_db_parent.Nodes(sIdx + 1)) OrElse Not IsFreeSpareForSPD(_db_parent.Nodes(sIdx + 2)) Then
                        If lang = "_en" Then
                            MessageBox.Show("No available way found" & VbCrLf & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Else
                            MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση." & VbCrLf & "Αυξήστε τις θέσεις του Πίνακα.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End If
                        TreeView1.ContextMenuStrip.Hide()
                        InsertToolStripMenuItem.HideDropDown()
                        TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                        Exit Sub
                    End If
                End If
                ' Schematic redraw stays off until EnableRedraw receives this same token after the
                ' tree edit. There is no early exit between the two calls.
                Dim redrawToken As Guid = _schematics_control._ptr_root.DisableRedraw()
                Me.Cursor = Cursors.WaitCursor
                TreeView1.ZoomToNodeAllow = False
                ' Keeps the tree's selection handling from reacting to the node removals and
                ' insert below.
                TreeView1.SkipTreeSelectEvent = True

                ' Builds the three-pole SPD element with fixed impedance, kind and device values
                ' before it is placed in the tree.
                Dim el As New element()
                el.type = 3 ' in case there is switch in circuit
                el.CPDPoles = 3
                el._PlanPrefix = "SPD"

                If lang = "_en" Then
                    If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.N_IEC60364 Then
                        el.InstallationSetting = "Plastic Conduit Φ16 Light 1 Bends"
                    End If
                    el.CPC_Installation = "Separate conductor"
                End If
                el.R1 = 0.32909
                el.X1 = 0
                el.R1_1ph = 0.33
                el.X1_1ph = 0
                el.R2 = 0.33
                el.X2 = 0

                el.it = 12
                el._kind = "1000"
                el.SPD = True
                el._PDSCId = "BC40D7A6C18FFDDFAF07902E"
                el._watt = 0
                el.SPDSettings = New ElectricalOMCommon.SPDSettings
                ' The SPD settings are initialised for the element type, and for DC when the
                ' parent board is DC or a rectifier.
                el.SPDSettings.Init(el.type, CType(_db_parent, element).DC OrElse CType(_db_parent, db).IsRectifier)
                el.install_method = ElectricalOMCommon.element.EnumInstallationMethod.SwitchBoard
                ' In the ElectricalCalc edition, the installation method becomes Other with method
                ' code G7_2. Otherwise it stays SwitchBoard.
                If ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc Then
                    el.install_method = ElectricalOMCommon.element.EnumInstallationMethod.Other
                    el.MethodCode = "G7_2"
                    el.install_method_code = "7/3/2"
                End If
                el.install_method_code = "7/3/2" ' after installation method.
                If lang = "_en" Then
                    el.kind_description = "SPD"
                Else
                    el.kind_description = "SPD"
                End If
                ' Of the installation method codes assigned above, this last one is the value the
                ' element keeps.
                el.install_method_code = "3/2/3"
                Dim prevNode = TreeView1.SelectedNode
                ' The time-current curve is built from the element's own device, settings and DC
                ' short-circuit data. So it has to come after the SPD fields above are set.
                el.TimeAmperesCurve = New TimeAmparesCurve(el.DeviceInSC, el.DeviceSettings, el.DC_Ikm, el.getParallelProtectionWithDerating, False, 1, el, False, False, False)

                ' Applies cable symbolization to the new element before defaults are filled in.
                Electrical2OMeditionFunctions.setCableSymbolization(el, False, 0, 0, -1)


                ' Defaults are applied first. Type and colour are then set again, so the
                ' three-phase type and the white colour override whatever the defaults assigned.
                el.setDefault()
                SetDefaultOptions(el)
                If CType(_db_parent, element).type = 3 Then
                    el.type = 3
                    el.Color = Color.White
                End If
                ' Makes the tree edit a single "Insert SPD" undo step. spdUndoGroup must reach EndUndo
                ' after the last node change.
                Dim spdUndoGroup As Integer = BeginUndo("Insert SPD", True, False)
                ' dbedit is the board whose child list is edited: the parent of the selected
                ' spare, or the selected board.
                Dim dbedit As db = Nothing

                If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare Then
                    dbedit = TreeView1.SelectedNode.Parent
                ElseIf TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                    dbedit = TreeView1.SelectedNode
                End If
                If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare Then
                    ' The three RemoveAt calls at the same index drop the selected spare and the
                    ' two checked after it, and the SPD takes the first slot. Example: spares at
                    ' 4, 5 and 6 are removed, the SPD goes to 4, and the old node 7 moves to 5.
                    ' The board ends with two fewer ways.
                    Dim idx As Integer = TreeView1.SelectedNode.Index
                    dbedit.Nodes.RemoveAt(idx)
                    dbedit.Nodes.RemoveAt(idx)
                    dbedit.Nodes.RemoveAt(idx)
                    dbedit.Nodes.Insert(idx, el)
                Else
                    If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                        If Not _db_parent.isSwitchboard Then
                            ' idx0 is the run start found by the scan, so three removals from it,
                            ' passing over RCD nodes, drop that spare and the two ways after it.
                            Dim k As Integer = idx0
                            For r As Integer = 1 To 3
                                ' k is not advanced after a removal, because the next node shifts
                                ' into position k.
                                While TreeView1.SelectedNode.Nodes(k).Name.StartsWith("RCD")
                                    k += 1
                                End While
                                TreeView1.SelectedNode.Nodes.RemoveAt(k)
                            Next
                        End If

                        TreeView1.SelectedNode.Nodes.Insert(idx0, el)
                    End If
                End If
                ' Closes the undo group, so the removals and the insert undo as one step.
                EndUndo(spdUndoGroup)

                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked

                ' The new SPD is selected with select events suppressed, and the flag is then
                ' cleared for normal use.
                TreeView1.SkipTreeSelectEvent = True
                TreeView1.SelectedNode = el
                TreeView1.SkipTreeSelectEvent = False
                TreeView1.ContextMenuStrip.Hide()
                InsertToolStripMenuItem.HideDropDown()
                If TreeView1.SelectedNode IsNot Nothing AndAlso Not TreeView1.SelectedNode.IsVisible Then
                    TreeView1.SelectedNode.EnsureVisible()
                End If
                If ToolStripButtonFollowSelection.Checked Then
                    TreeView1.ZoomToNode(TreeView1.SelectedNode, False)
                End If

                ' Redraw comes back only after the selection and zoom are settled, so the
                ' schematic repaints once.
                _schematics_control._ptr_root.EnableRedraw(redrawToken, True)

                ' Recalculates the network with the new device, then marks the project modified.
                updatecalcs(False)
                is_save()
                Me.Cursor = Cursors.Default

            Else
                ' Single-way SPD. idx_mono is the one spare that the new element replaces.
                Dim idx_mono As Integer = 0

                If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                    If Not _db_parent.isSwitchboard Then
                        Dim j As Integer = 0
                        Dim h As TreeNode
                        ' Takes the first spare-type node that is not an RCD and not occupied by a
                        ' switchboard. A spare-type node that is not a spare object also counts,
                        ' since the occupancy test needs the spare cast.
                        For Each h In _db_parent.Nodes
                            If Not h.Name.StartsWith("RCD") Then

                                If h.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare Then
                                    If Not TypeOf h Is spare OrElse Not CType(h, spare).OccupiedBySwitchboard Then
                                        j = 1
                                        idx_mono = h.Index
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                        ' j = 0 means no spare was found, so the board must get more ways first.
                        If j = 0 Then
                            If lang = "_en" Then
                                MessageBox.Show("No available way found" & VbCrLf & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση." & VbCrLf & "Αυξήστε τις θέσεις του Πίνακα.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If

                            TreeView1.ContextMenuStrip.Hide()
                            InsertToolStripMenuItem.HideDropDown()
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            Exit Sub
                        End If
                    Else
                        ' A switchboard appends the SPD at the end, as in the three-phase branch.
                        idx_mono = _db_parent.Nodes.Count
                    End If
                End If

                Dim redrawToken As Guid = _schematics_control._ptr_root.DisableRedraw()
                Me.Cursor = Cursors.WaitCursor
                ' Builds the single-phase SPD element. The DC choice for SPDSettings depends on
                ' the parent board, as in the three-phase case.
                Dim el As New element()
                el.type = 1 ' in case there is switch in circuit

                el._PlanPrefix = "SPD"
                If lang = "_en" Then
                    el.kind_description = "SPD"
                Else
                    el.kind_description = "SPD"
                End If
                el.kind = "1000"
                el.SPD = True
                el._PDSCId = "BC40D7A6C18FFDDFAF07902E"
                el.SPDSettings = New ElectricalOMCommon.SPDSettings
                el.SPDSettings.Init(el.type, CType(_db_parent, element).DC OrElse CType(_db_parent, db).IsRectifier)
                el._watt = 0
                el.R1 = 0.33
                el.R2 = 0.33
                el.it = 13.5
                If ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc Then
                    el.install_method = ElectricalOMCommon.element.EnumInstallationMethod.Other
                    el.MethodCode = "G7_1"
                End If
                ' This code is set whether or not the ElectricalCalc edition changed the method
                ' above.
                el.install_method_code = "7/1/1" ' after installation method.
                Dim prevNode = TreeView1.SelectedNode
                el.TimeAmperesCurve = New TimeAmparesCurve(el.DeviceInSC, el.DeviceSettings, el.DC_Ikm, el.getParallelProtectionWithDerating, False, 1, el, False, False, False)

                Dim spdUndoGroup As Integer = BeginUndo("Insert SPD", True, False)
                Dim dbedit As db = Nothing

                If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare Then
                    dbedit = TreeView1.SelectedNode.Parent
                ElseIf TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                    dbedit = TreeView1.SelectedNode
                End If
                ' A selected spare is swapped one for one, so the board keeps its way count.
                If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare Then
                    Dim idx As Integer = TreeView1.SelectedNode.Index
                    dbedit.Nodes.RemoveAt(idx)
                    dbedit.Nodes.Insert(idx, el)
                Else
                    If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                        If Not _db_parent.isSwitchboard Then
                            ' In a non-switchboard board, the found spare is removed and the SPD
                            ' is inserted at its index. In a switchboard, idx_mono equals Count,
                            ' so the SPD is appended.
                            TreeView1.SelectedNode.Nodes.RemoveAt(idx_mono)
                        End If

                        TreeView1.SelectedNode.Nodes.Insert(idx_mono, el)
                    End If
                End If
                ' The schematic is redrawn before the undo group closes.
                _schematics_control.ActiveDoc.Redraw(True)
                EndUndo(spdUndoGroup)

                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                ' Refreshes the new node's tree label before it is selected.
                element.SetNodeText(el, True, Nothing, True)
                TreeView1.SelectedNode = el



                TreeView1.SkipTreeSelectEvent = False
                TreeView1.ContextMenuStrip.Hide()
                InsertToolStripMenuItem.HideDropDown()
                If ToolStripButtonFollowSelection.Checked Then
                    TreeView1.ZoomToNode(TreeView1.SelectedNode, False)
                    _schematics_control.ActiveDoc.Redraw(True)
                End If
                If TreeView1.SelectedNode IsNot Nothing AndAlso Not TreeView1.SelectedNode.IsVisible Then
                    TreeView1.SelectedNode.EnsureVisible()
                End If
                ' Re-enables redraw with the token taken when this branch started.
                _schematics_control._ptr_root.EnableRedraw(redrawToken, True)

                ' As in the three-phase branch, calculations run before the project is flagged
                ' modified.
                updatecalcs(False)
                is_save()
                Me.Cursor = Cursors.Default
                Me.Cursor = Cursors.Default
            End If

        End If
    End Sub
    ''' <summary>
    ''' Opens the busbar editor modally and disposes it once the dialog closes.
    ''' </summary>
    Private Sub BTSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTSToolStripMenuItem.Click
        Dim form2 As New BusbarsEditor
        form2.ShowDialog(Me)
        form2.Dispose()
    End Sub
    ''' <summary>
    ''' The user confirms first. Import then needs a link folder that holds the rvt_eom.xml marker,
    ''' and stops if none is chosen.
    ''' </summary>
    Private Sub SyncToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SyncToolStripMenuItem.Click
        If MessageBox.Show("Start Sync from Revit process? Please confirm.", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = Windows.Forms.DialogResult.OK Then
            If checkRevitSyncPath() = False Then
                Exit Sub
            End If
            Revit.Rvt_ImportRevit(Me, Nothing)
        End If
    End Sub
    Private Sub SyncOptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SyncOptionsToolStripMenuItem.Click
        ' The options dialog receives this form through _main before being shown modally.
        Dim form2 As New RevitOptions()
        form2._main = Me
        form2.ShowDialog(Me)
        form2.Dispose()
    End Sub
    ''' <summary>
    ''' Export only needs an existing link folder. The marker file is not required.
    ''' </summary>
    Private Sub ExportResultsToRevitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportResultsToRevitToolStripMenuItem.Click
        If checkRevitSyncPath(True) = False Then
            Exit Sub
        End If
        Revit.Rvt_ExportRevit(Me)
    End Sub
    ''' <summary>
    ''' Both menu items share this handler. Each click stores both checked states in ProjectData, so
    ''' the two flags stay in sync with the menu.
    ''' </summary>
    Private Sub HighlightRevitElementsToolStripMenuItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HighlightRevitElementsToolStripMenuItem.Click, DisplayRevitIDToolStripMenuItem.Click
        ' Skipped while a project is loading, so restoring menu states does not overwrite loaded
        ' project values or refresh the tree.
        If FromOpen Then Exit Sub
        ProjectData.Revit_HighLightNodes = HighlightRevitElementsToolStripMenuItem.Checked
        ProjectData.Revit_DisplayID = DisplayRevitIDToolStripMenuItem.Checked
        ' Refreshes the main board of every supply, not only the active one. BeginUpdate and
        ' EndUpdate batch the tree repaint.
        If ActiveSupply IsNot Nothing AndAlso ActiveSupply.Nodes.Count > 0 Then
            If ActiveSupply.MainDb() IsNot Nothing Then
                TreeView1.BeginUpdate()
                For Each SS As TreeNode In TreeView1.Nodes
                    If SS.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                        Dim Scc As supply = SS
                        If Scc.MainDb() IsNot Nothing Then
                            Refresh_Node(Scc.MainDb, True, ProjectData.Revit_HighLightNodes, Me, FromOpen)
                        End If
                    End If
                Next
                TreeView1.EndUpdate()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Replaces sel, a board in targ, with the clipboard's first pasted element, tying the new
    ''' copy's switchboard through _tied.
    ''' </summary>
    Private Sub _paste_replace_tied_board(targ As db, sel As element, _tied As SwitchBoardOM)
        _schematics_control.ClearSymbolProperty(False)
        Me.Cursor = Cursors.WaitCursor
        TreeView1.ForceSkipTreeSelectEvent = True
        Dim stdmsg As String = Nothing
        ' The Finally block resets the forced skip flag and the cursor even if the paste throws.
        ' The recalculation and message below run only on a normal return.
        Try
            ' _paste_replace_tied runs this callback. The callback inserts a copy of the pasted
            ' element at sel's slot in targ and returns the copy's switchboard.
            stdmsg = _schematics_control._ptr_root._paste_replace_tied(_tied, Function() As SwitchBoardOM
                                                                                   ' The pasted copy goes in at the replaced board's slot; _paste_replace_tied removes the
                                                                                   ' replaced board itself afterwards.
                                                                                   Dim p_element As element = copy_any(Functions._MainForm.paste(0), True, False)
                                                                                   ' Inserting at sel.Index places the copy directly
                                                                                   ' before sel and moves sel down one.
                                                                                   targ.Nodes.Insert(sel.Index, p_element)
                                                                                   Return TryCast(p_element.ExtendedTag, SwitchBoardOM)
                                                                               End Function)
        Finally

            TreeView1.ForceSkipTreeSelectEvent = False
            Me.Cursor = Cursors.Default
        End Try
        ' After the paste, calculations are refreshed, the project is marked modified and the
        ' panel is flagged for refresh, whether or not the paste succeeded.
        updatecalcs(False)
        is_save()
        flag_do_refresh_panel = True
        ' A message returned by _paste_replace_tied is shown as information. Nothing returned
        ' means the replacement was refused.
        If stdmsg IsNot Nothing Then
            MessageBox.Show(stdmsg, "Paste replace", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        Else
            MessageBox.Show("This action cannot be allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End If
    End Sub
    ''' <summary>
    ''' True only for a spare-type node that is a spare object and not occupied by a switchboard.
    ''' The three-phase SPD path uses it to check the two ways after a selected spare.
    ''' </summary>
    Private Function IsFreeSpareForSPD(ByVal n As TreeNode) As Boolean
        Return n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare AndAlso TypeOf n Is spare AndAlso Not CType(n, spare).OccupiedBySwitchboard
    End Function

End Class
