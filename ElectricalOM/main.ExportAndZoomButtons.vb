' Handles the main form's toolbar and menu events for exporting the schematic, opening the board
' print-pages dialog, zooming, panning, toggling the grid, detaching tab pages into their own
' windows and scaling the circuit tree. Most handlers go through _schematics_control and its
' _ptr_root. Outside drawing mode, zoom, pan and grid changes disconnect the root's handlers from
' the drawing control before the command and reconnect them after it. getDBWindowPDF adds a frame
' and a label to the model, prints that window to a PDF with a fresh GUID name, then removes both.
' The context menu's Opening and Closing handlers set and clear TreeMenuOpened and
' UnderMenuActions as a pair.
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Imports PelmeRa
Imports PelmeRa.VDFTypes
Imports System.ComponentModel
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries

Imports MiviTro.Professional.ActionUtilities
Imports ElectricalOM.ThreePhasePanel_Conventictor
Imports Microsoft.Win32
Imports System.Security

Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exporting is refused when the running licence method is Demo or NotSet. Any other licence
    ''' method goes on to a full export.
    ''' </summary>
    Private Sub ToolStripButtonExport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExport.Click
        If InitVariables.LicenseMethodRunning = LicenseMethod.Demo Or InitVariables.LicenseMethodRunning = LicenseMethod.NotSet Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End If
        _schematics_control.Export(False, False, 0, "", "", 1.0)
    End Sub

    ''' <summary>
    ''' Uses the same licence gate as the full export, but exports only the current selection of the
    ''' schematic control.
    ''' </summary>
    Private Sub ToolStripButtonExportSelected_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExportSelected.Click
        If InitVariables.LicenseMethodRunning = LicenseMethod.Demo Or InitVariables.LicenseMethodRunning = LicenseMethod.NotSet Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End If

        _schematics_control.ExportSelection()

    End Sub
    Private Sub ToolStripButtonNetworkOverview_Click(sender As Object, e As EventArgs) Handles ToolStripButtonNetworkOverview.Click
    End Sub
    ''' <summary>
    ''' Opens the print-pages dialog for one distribution board, which it works out from the
    ''' selected tree node. The first nested check shows the error only when the node is none of
    ''' these: a supply with children, a db, a cable or a breaker. For example, a selected
    ''' final-circuit cable passes, and a childless supply is rejected.
    ''' </summary>
    Private Sub ToolStripButtonDBpages_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDBpages.Click

        If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.TreeNodeType <> TreeNode.EnumTreeNodeType.supply OrElse TreeView1.SelectedNode.Nodes.Count <= 0 Then
            If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.TreeNodeType <> TreeNode.EnumTreeNodeType.db Then
                If TreeView1.SelectedNode Is Nothing OrElse (TreeView1.SelectedNode.TreeNodeType <> TreeNode.EnumTreeNodeType.cable AndAlso TreeView1.SelectedNode.TreeNodeType <> TreeNode.EnumTreeNodeType.breaker) Then
                    If lang = "_en" Then
                        MessageBox.Show("Please select a distribution circuit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        MessageBox.Show("Παρακαλώ επιλέξτε κύκλωμα διανομής", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                    Exit Sub
                End If
            End If
        End If

        ' A supply gives its first child node as the board, but only when its MainDb is set. If
        ' MainDb is Nothing, db stays Nothing and the Else branch below shows the error.
        Dim db As ElectricalOMCommon.db = Nothing
        If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
            If DirectCast(TreeView1.SelectedNode, supply).MainDb IsNot Nothing Then
                db = TreeView1.SelectedNode.Nodes(0)
            End If
        End If
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
            db = TreeView1.SelectedNode
        ElseIf TreeView1.SelectedNode IsNot Nothing AndAlso (TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.cable OrElse TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.breaker) Then
            ' A cable or breaker belongs to the board that is its parent node in the tree.
            db = TreeView1.SelectedNode.Parent
        ElseIf db IsNot Nothing AndAlso TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
            ' The board taken from the supply above is kept.
        Else
            If lang = "_en" Then
                MessageBox.Show("Please select a distribution circuit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Παρακαλώ επιλέξτε κύκλωμα διανομής", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
            Exit Sub
        End If

        ' Busbar trunking sections and systems are not boards this dialog can print, so they get
        ' the same "select a distribution circuit" error.
        If db IsNot Nothing AndAlso (db.BusBarTrunkingSection OrElse db.BusBarTrunkingSystem) Then
            If lang = "_en" Then
                MessageBox.Show("Please select a distribution circuit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Παρακαλώ επιλέξτε κύκλωμα διανομής", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
            Exit Sub
        End If

        ' The dialog opens only when this warning check returns True.
        If ShowAnyWarningMessageForReportsContinue(Nothing) Then

            ' A split board or an extension connection is replaced by its nearest ancestor board
            ' that is neither. The climb stops at the first parent that is not a db. Example: a
            ' normal board A holds split board B, which holds extension C; selecting C gives B, B
            ' is split, so the result is A.
            If db._isSplitDB OrElse db.IsExtensionConnection Then
                If TypeOf db.Parent Is db Then
                    Dim db_parent As db = db.Parent
                    db = db_parent
                    While db_parent._isSplitDB OrElse db_parent.IsExtensionConnection
                        If TypeOf db.Parent Is db Then
                            db_parent = db_parent.Parent
                            db = db_parent
                        Else
                            Exit While
                        End If
                    End While
                End If
            End If

            ' The dialog gets the resolved board and this form. Both references and the watermark
            ' are cleared before Dispose, so the disposed dialog keeps no link to them.
            Dim f As New DBPrintPages
            f.db = db
            f.main = Me
            f.ShowDialog(Me)
            f.main = Nothing
            f.db = Nothing
            f.WaterMark = Nothing
            f.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Prints one rectangular window of the schematic to a new PDF and returns its path. The path
    ''' is the reporting directory plus a GUID plus ".pdf", so every call writes a new file. A
    ''' temporary frame and a "description / Page: n" label are added so that they appear in the
    ''' output. They are removed again before the function returns.
    ''' </summary>
    Public Function getDBWindowPDF(db As ElectricalOMCommon.db, ByVal box As MiviTro.Geometry.Box, ByVal page As Integer, labelOpposite As Boolean) As String
        Dim fn As String = Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf"
        ' The print-inactive-as-active option is copied from the options form, and
        ' UnderSchematicPrint is raised until printing ends. The model entities can read both
        ' globals while they draw.
        GlobalData.PrintInactiveSourcesAsActive = Options.CheckBoxPrintInactiveSourceWithNotFade.Checked
        GlobalData.UnderSchematicPrint = True
        Dim prnt As New vdPrint
        prnt.SetUnRegisterDocument(_schematics_control.ActiveDoc)
        prnt.SetLayout(_schematics_control.ActiveDoc.Model)
        ' The target PDF path is given as the printer name.
        prnt.PrinterName = fn

        ' Converts millimetres to hundredths of an inch: 210 mm becomes about 826.8 and 297 mm
        ' about 1169.3, the A4 sides.
        Dim unit As Double = 3.93701
        Dim width As Single = 210 '210 mm = 21cm
        Dim height As Single = 297 '297 mm = 29,7cm
        Dim rect As vdRect = Nothing

        With box
            ' The frame is built from the box's minimum corner, width and height. It is added to
            ' the model so it prints as a border, and it is removed after PrintOut.
            rect = New vdRect(_schematics_control.ActiveDoc, .Min, .Width, .Height, 0)
        End With
        _schematics_control.ActiveDoc.Model.Entities.AddItem(rect)

        Dim ptext As vdMText
        ' A taller-than-wide box puts the label at the upper-left by default, 2 units right and 3
        ' down. With labelOpposite it goes to the upper-right, right-justified. A wider box puts
        ' it at the lower-left, 3 units up, or at the upper-left with labelOpposite.
        If rect.Height > rect.Width Then
            If Not labelOpposite Then
                ptext = New vdMText(_schematics_control.ActiveDoc, db.Description & vbCrLf & "Page: " & page, rect.BoundingBox.UpperLeft + New MiviTro.Geometry.gPoint(2, -3), 1)
            Else
                ptext = New vdMText(_schematics_control.ActiveDoc, db.Description & vbCrLf & "Page: " & page, rect.BoundingBox.Max - New MiviTro.Geometry.gPoint(2, 3), 1)
                ptext.HorJustify = VdConstHorJust.VdTextHorRight
            End If
        Else
            If labelOpposite Then
                ptext = New vdMText(_schematics_control.ActiveDoc, db.Description & vbCrLf & "Page: " & page, rect.BoundingBox.UpperLeft + New MiviTro.Geometry.gPoint(2, -3), 1)
            Else
                ptext = New vdMText(_schematics_control.ActiveDoc, db.Description & vbCrLf & "Page: " & page, rect.BoundingBox.Min + New MiviTro.Geometry.gPoint(2, 3), 1)
            End If
        End If

        _schematics_control.ActiveDoc.Model.Entities.AddItem(ptext)
        ' The page takes the box's orientation. For a landscape box nothing is swapped, and the
        ' paper rectangle below becomes 1169 wide by 827 high. For a portrait box width and height
        ' are swapped first, giving 827 by 1169. The Rectangle is built with height first and
        ' width second for this reason.
        If rect.Height > rect.Width Then
            Dim s As Single = width
            width = height
            height = s
        End If
        width = width * unit
        height = height * unit
        prnt.paperSize = New System.Drawing.Rectangle(0, 0, CType(height, Integer), CType(width, Integer))
        ' Each margin is one fortieth of its side. In landscape, CInt(1169.3/40) gives 29 for left
        ' and right, and CInt(826.8/40) gives 21 for top and bottom.
        prnt.margins.Left = CInt(height / 40)
        prnt.margins.Top = CInt(width / 40)
        prnt.margins.Right = CInt(height / 40)


        prnt.margins.Bottom = CInt(width / 40)
        ' The print window is the frame's own bounding box, so frame and label are inside it. The
        ' drawing is then scaled to fit the paper and centred.
        Dim box1 As New MiviTro.Geometry.Box(rect.BoundingBox.Min, rect.BoundingBox.Max)
        prnt.PrintWindow = box1
        prnt.PrintScaleToFit()
        prnt.CenterDrawingToPaper()

        ' The print is updated before it is printed out. Only after PrintOut are the temporary
        ' entities removed and the print flag lowered, so the output includes them.
        prnt.Update()
        prnt.PrintOut()
        prnt.Dispose()
        _schematics_control.ActiveDoc.Model.Entities.RemoveItem(rect)
        _schematics_control.ActiveDoc.Model.Entities.RemoveItem(ptext)
        GlobalData.UnderSchematicPrint = False

        ' When inactive sources were printed as active, each MultiPowerSource is given back its
        ' inactive colouring, and the document is redrawn so the screen shows it again.
        If GlobalData.PrintInactiveSourcesAsActive Then
            For Each figure As vdFigure In _schematics_control.ActiveDoc.Model.Entities
                If TypeOf figure Is MultiPowerSource Then
                    DirectCast(figure, MultiPowerSource).FixInactiveColours(False, False, True)
                End If
            Next figure
            _schematics_control.ActiveDoc.Redraw(True)
        End If

        Return fn

    End Function

    ''' <summary>
    ''' Clears the flags set when the menu opened. It does nothing when the control or its root is
    ''' missing.
    ''' </summary>
    Private Sub ContextMenuStrip1_Closing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles ContextMenuStrip1.Closing
        If _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing Then
            _schematics_control._ptr_root.UnderMenuActions = False
            TreeMenuOpened = False
        End If
    End Sub
    ''' <summary>
    ''' Decides whether the shared context menu may open and sets up its items for the tree or the
    ''' drawing. The control's DrawingMode, a pending label menu on the drawing, an unsaved circuit
    ''' edit the user cancels, the root's DrawingMode, or a one-shot CancelOpenMenuStrip request
    ''' each cancel the opening.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        If _schematics_control IsNot Nothing AndAlso _schematics_control.DrawingMode Then
            e.Cancel = True
            Exit Sub
        End If
        ' When the menu is not opened from the tree and the root shows a pending label menu
        ' instead, that menu replaces this one.
        If _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing AndAlso ContextMenuStrip1.SourceControl IsNot TreeView1 AndAlso _schematics_control._ptr_root.ShowLabelMenuIfPending Then
            e.Cancel = True
            Exit Sub
        End If


        ' The schematic submenu and its separator are hidden for the tree. On the drawing they are
        ' shown only when the submenu has items.
        If ContextMenuStrip1.SourceControl Is TreeView1 Then
            ΣχηματικόToolStripMenuItem.Visible = False
            ToolStripSeparatorSchematicsMenu.Visible = False
        Else
            If ΣχηματικόToolStripMenuItem.DropDownItems.Count > 0 Then
                ΣχηματικόToolStripMenuItem.Visible = True
                ToolStripSeparatorSchematicsMenu.Visible = True
            Else
                ΣχηματικόToolStripMenuItem.Visible = False
                ToolStripSeparatorSchematicsMenu.Visible = False
            End If
        End If

        ' A "*" in the circuit-edit tab title marks unsaved edits. When the open editor shows the
        ' selected node, its closing prompt runs. The board editor is used for db nodes and the
        ' final-circuit editor for any other node. A Cancel answer stops the menu from opening.
        If TabControl2.SelectedTab Is TabPageCircuitEdit AndAlso TabPageCircuitEdit.Text.Contains("*") Then
            Dim n As TreeNode
            If TreeView1.SelectedNode IsNot Nothing Then
                If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                    n = DBCircuitEditor1.this
                Else
                    n = FinalCircuitEditor1.this
                End If
            End If
            If n IsNot Nothing AndAlso n Is TreeView1.SelectedNode Then
                Dim dr As DialogResult
                If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                    dr = DBCircuitEditor1.Dialog1_FormClosing()
                Else
                    dr = FinalCircuitEditor1.Dialog1_FormClosing()
                End If
                If dr = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                End If
            End If
        End If

        If _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing AndAlso _schematics_control._ptr_root.DrawingMode Then
            e.Cancel = True
        End If
        ' CancelOpenMenuStrip is a one-shot request. It is reset here, so it blocks only the next
        ' opening.
        If _schematics_control.CancelOpenMenuStrip Then
            _schematics_control.CancelOpenMenuStrip = False
            e.Cancel = True
        End If

        ' On the drawing, as opposed to the tree or the main menu strip, UnderMenuActions is
        ' raised. The menu is then built for the selected tree node only when the drawing has a
        ' selection, and for no node otherwise.
        If Not e.Cancel Then
            TreeMenuOpened = True
            If ContextMenuStrip1.SourceControl IsNot TreeView1 AndAlso ContextMenuStrip1.SourceControl IsNot MenuStrip1 Then
                _schematics_control._ptr_root.UnderMenuActions = True
                If _schematics_control._ptr_root._selection Is Nothing Then
                    prepare_menu(Nothing, False, True)
                Else

                    prepare_menu(TreeView1.SelectedNode, False, True)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Ends any running drawing actions first, so zoom extents is not mixed into an unfinished
    ''' command.
    ''' </summary>
    Private Sub zoomAllBtn_Click(sender As Object, e As EventArgs) Handles zoomAllBtn.Click
        _schematics_control.ActiveDoc.ActionRemoveAll(True)
        _schematics_control.vdfBaseControl.ActiveDocument.ZoomExtents()
        _schematics_control.vdfBaseControl.ActiveDocument.Redraw(True)
    End Sub

    ''' <summary>
    ''' Outside drawing mode the root's handlers are disconnected while the interactive window zoom
    ''' runs. underZoomAction is True only for the length of the command. The handlers are
    ''' reconnected only if the root still exists and is still outside drawing mode.
    ''' </summary>
    Private Sub zoomWindowBtn_Click(sender As Object, e As EventArgs) Handles zoomWindowBtn.Click
        If _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing Then
            If _schematics_control._ptr_root.DrawingMode = False Then
                _schematics_control._ptr_root._disconnect_handlers_from_control()
            End If

            _schematics_control.vdfBaseControl.ActiveDocument.ActionRemoveAll(True)
            _schematics_control.underZoomAction = True
            _schematics_control.vdfBaseControl.ActiveDocument.CommandAction.Zoom("w", "USER", "USER")
            _schematics_control.underZoomAction = False
            If _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing AndAlso _schematics_control._ptr_root.DrawingMode = False Then
                _schematics_control._ptr_root._connect_handlers_control()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same sequence as the window zoom: disconnect handlers, end actions, run the pan
    ''' command with underZoomAction raised, then reconnect.
    ''' </summary>
    Private Sub panBtn_Click(sender As Object, e As EventArgs) Handles panBtn.Click
        If _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing Then
            If _schematics_control._ptr_root.DrawingMode = False Then
                _schematics_control._ptr_root._disconnect_handlers_from_control()
            End If
            _schematics_control.vdfBaseControl.ActiveDocument.ActionRemoveAll(True)
            _schematics_control.underZoomAction = True
            _schematics_control.vdfBaseControl.ActiveDocument.CommandAction.Pan()
            _schematics_control.underZoomAction = False
            If _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing AndAlso _schematics_control._ptr_root.DrawingMode = False Then
                _schematics_control._ptr_root._connect_handlers_control()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every check change, not only on clicks. A change that comes from an undo restore in
    ''' drawing mode is ignored, so restoring does not record a new undo group.
    ''' </summary>
    Private Sub panGrid_Click(sender As Object, e As EventArgs) Handles panGrid.CheckedChanged
        If DrawingModeEnabled AndAlso _schematics_control.UnderUndoStrore Then
            Exit Sub
        End If
        If Not _schematics_control._ptr_root.DrawingMode Then
            _schematics_control._ptr_root._disconnect_handlers_from_control()
        End If

        ' In drawing mode, grid visibility and snap are changed inside one "Grid enabled" undo
        ' group, so a single undo reverses both. Undo recording is forced on and then restored
        ' with PopEnable. Outside drawing mode the same two settings change with no undo record.
        If DrawingModeEnabled Then
            _schematics_control.ActiveDoc.UndoHistory.PushEnable(True)
            _schematics_control.ActiveDoc.UndoHistory.StoreUndoGroup(True, "Grid enabled")
            _schematics_control.ActiveDoc.GridMeasure.Visible = panGrid.Checked
            _schematics_control.ActiveDoc.SnapMode = panGrid.Checked
            _schematics_control.ActiveDoc.UndoHistory.StoreUndoGroup(False, "Grid enabled")
            _schematics_control.ActiveDoc.UndoHistory.PopEnable()
        Else
            _schematics_control.ActiveDoc.GridMeasure.Visible = panGrid.Checked
            _schematics_control.ActiveDoc.SnapMode = panGrid.Checked

        End If

        _schematics_control.ActiveDoc.Redraw(False)

        ' The checkbox state is saved to the registry as "schematic_grid". Any error while saving
        ' is ignored, and the grid change stays in effect.
        Try
            Dim regKey As RegistryKey
            regKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            regKey.SetValue("schematic_grid", panGrid.Checked)
            regKey.Close()
        Catch ex As Exception

        End Try

        If Not _schematics_control._ptr_root.DrawingMode Then
            _schematics_control._ptr_root._connect_handlers_control()
        End If
    End Sub

    ''' <summary>
    ''' Turns the double-clicked tab into a floating window. The tab's controls are first copied to
    ''' a list and then moved, because moving them while looping over the tab's own Controls
    ''' collection would change that collection as it is read.
    ''' </summary>
    Private Sub TabControl2_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TabControl2.MouseDoubleClick

        If FormTabPages Is Nothing Then
            FormTabPages = New System.Collections.Generic.List(Of FormTabPage)
        End If
        Dim FormTabPage As New FormTabPage
        FormTabPage.main = Me

        For Each ctrl As Control In TabControl2.SelectedTab.Controls
            FormTabPage.TabControls.Add(ctrl)
        Next
        For Each ctrl As Control In FormTabPage.TabControls
            TabControl2.SelectedTab.Controls.Remove(ctrl)
            FormTabPage.Controls.Add(ctrl)
        Next
        ' The form keeps the removed tab page and the tab control it came from. The right split
        ' panel collapses once the last tab is gone.
        FormTabPage.TabPage = TabControl2.SelectedTab
        FormTabPage.MainTabControl = TabControl2
        TabControl2.TabPages.Remove(TabControl2.SelectedTab)
        If TabControl2.TabPages.Count = 0 Then
            SplitContainer2.Panel2Collapsed = True
        End If
        FormTabPage.Text = FormTabPage.TabPage.Text
        ' The floating windows for the circuit editor and the schematic are also kept in their own
        ' fields. All floating windows are kept in FormTabPages.
        If FormTabPage.TabPage Is TabPageCircuitEdit Then
            winformCircuitEditor = FormTabPage
        ElseIf FormTabPage.TabPage Is TabPageSchematic Then
            winformSchematic = FormTabPage
        End If

        FormTabPages.Add(FormTabPage)

        FormTabPage.Show(Me)
        FormTabPage.AutoScroll = True

    End Sub

    ''' <summary>
    ''' Acts only when the grid shows a PropertyElement and the changed property belongs to
    ''' ElectricalOMCommon.element. A Description change rewrites the tree node text. A cable ID
    ''' change has duplicates checked again with the old and new values.
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles PropertyGrid.PropertyValueChanged
        If e.ChangedItem IsNot Nothing Then
            PropertyGrid.Refresh()
            If TypeOf PropertyGrid.SelectedObject Is PropertyElement AndAlso e.ChangedItem.PropertyDescriptor.ComponentType.FullName = "ElectricalOMCommon.element" Then
                If e.ChangedItem.PropertyDescriptor.Name = "Description" Then
                    element.SetNodeText(PropertyGrid.SelectedObject.OriginalObject, True, getTreeShowOptions(False), False)
                ElseIf e.ChangedItem.PropertyDescriptor.Name = "CableIDForPropertyGrid" Then
                    RecheckDuplicateCableIDs(e.OldValue, e.ChangedItem.Value)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The scenarios dialog needs an active supply with at least one circuit. Otherwise an error is
    ''' shown in the current language.
    ''' </summary>
    Private Sub ΣενάριαΛειτουργίαςToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΣενάριαΛειτουργίαςToolStripMenuItem.Click

        If ActiveSupply Is Nothing OrElse ActiveSupply.Nodes.Count = 0 Then
            If lang = "_en" Then
                MessageBox.Show("No circuits found!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Δεν υπάρχουν κυκλώματα!", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
            Exit Sub
        End If

        Dim f As New ActiveScenarios
        f.Supply = ActiveSupply
        f.main = Me
        f.ShowDialog(Me)
        f.Dispose()

    End Sub

    ''' <summary>
    ''' Collapse(False) also collapses all descendants, and Expand then opens one level, so only
    ''' direct children stay visible. The selected node is used, or the supply's first child when
    ''' nothing or the supply itself is selected. CollapseTreeFromUserButtonClick is True only
    ''' during this step.
    ''' </summary>
    Private Sub ToolStripButtonCollapseTree_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCollapseTree.Click

        If ActiveSupply IsNot Nothing AndAlso ActiveSupply.Nodes.Count > 0 Then
            CollapseTreeFromUserButtonClick = True
            If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode IsNot ActiveSupply Then
                TreeView1.SelectedNode.Collapse(False)
                TreeView1.SelectedNode.Expand()
            Else
                ActiveSupply.Nodes(0).Collapse(False)
                ActiveSupply.Nodes(0).Expand()
            End If
            CollapseTreeFromUserButtonClick = False
        End If

    End Sub

    ''' <summary>
    ''' Each click moves the tree one size up in a cycle: ImageList2 at 22 px rows, ImageList1 at 26
    ''' px, and ImageList6 at 34 px, where zoom-in is disabled. Any other image list resets to
    ''' ImageList2. The zoom scale is counted only when flag_load is True.
    ''' </summary>
    Private Sub ToolStripButtonZoomInTree_Click(sender As Object, e As EventArgs) Handles ToolStripButtonZoomInTree.Click

        If flag_load Then ProjectData.Tree_ZoomScale += 1
        TreeView1.BeginUpdate()
        Dim treedw As TreeViewDrawMode = TreeView1.DrawMode
        ' The draw mode is set to Normal while the image list, font and tree refresh change. The
        ' earlier mode is put back before EndUpdate repaints the tree.
        TreeView1.DrawMode = TreeViewDrawMode.Normal
        If TreeView1.ImageList Is ImageList2 Then
            TreeView1.ImageList = ImageList1
            TreeView1.Indent = 36
            TreeView1.ItemHeight = 26
            TreeView1.Font = New Drawing.Font("Arial", 10, FontStyle.Regular)
            activeImageList = ImageList1
            ToolStripButtonZoomInTree.Enabled = True
            ToolStripButtonZoomOutTree.Enabled = True
        ElseIf TreeView1.ImageList Is ImageList1 Then
            TreeView1.ImageList = ImageList6
            TreeView1.Indent = 48
            TreeView1.ItemHeight = 34
            TreeView1.Font = New Drawing.Font("Arial", 13.3!, FontStyle.Regular)
            activeImageList = ImageList6
            ToolStripButtonZoomInTree.Enabled = False
            ToolStripButtonZoomOutTree.Enabled = True
        Else
            TreeView1.ImageList = ImageList2
            TreeView1.Indent = 28
            TreeView1.ItemHeight = 22
            TreeView1.Font = New Drawing.Font("Arial", 9, FontStyle.Regular)
            activeImageList = ImageList2
            ToolStripButtonZoomInTree.Enabled = True
            ToolStripButtonZoomOutTree.Enabled = True
        End If
        refresh_tree()
        TreeView1.DrawMode = treedw

        TreeView1.EndUpdate()
    End Sub

End Class
