' Handles tree zoom steps, report printing, page switching and the drawing-mode toggle for the
' main form, and keeps context-menu items enabled in step with their main-menu counterparts.
' Choosing a page in the layers combo pushes it onto a back-navigation stack, then copies that
' page frame's show-frame flag and paper size into the toolbar. Entering drawing mode first checks
' that a page, and for on-entity mode a circuit, is chosen. It then disables the page, layout and
' insert controls and hands the chosen figure, or none, to the schematics control. Leaving drawing
' mode restores those controls and refreshes undo/redo and settings.
Imports ElectricalOM.ElectricalOMCommon
Imports ElectricalOM.ElectricalOMCommon.Undo
Imports ElectricalOM.ElectricalOMCommon.Tree
Imports ElectricalOM.PelmeRa.VDFTypes
Imports ElectricalOM.InitVariables
Imports System.Runtime.InteropServices
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Generics
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Extensions.IO
Imports MiviTro.FileIO
Imports SchematicsVDF
Imports DevExpress.Utils
Imports DevExpress.LookAndFeel
Imports DevExpress.Data.Filtering
Imports System.ComponentModel

Partial Public Class main
    Inherits System.Windows.Forms.Form

#Region "context menu"

    Private Sub ToolStripButtonZoomOutTree_Click(sender As Object, e As EventArgs) Handles ToolStripButtonZoomOutTree.Click
        ' The stored zoom level is lowered only when flag_load is set; the visual change below
        ' happens either way.
        If flag_load Then ProjectData.Tree_ZoomScale -= 1
        TreeView1.BeginUpdate()
        ' The draw mode is saved and forced to Normal while image list, indent and font are
        ' swapped, then restored after the tree is refreshed.
        Dim drawmode = TreeView1.DrawMode
        TreeView1.DrawMode = TreeViewDrawMode.Normal
        ' Zoom-out steps are ImageList6 to ImageList1 (10pt), ImageList1 to ImageList2 (9pt), and
        ' any other list, ImageList2 and ImageList5 included, to ImageList5 (7pt). For example,
        ' starting at ImageList6, three clicks reach ImageList5, which disables further zoom-out.
        If Object.Equals(TreeView1.ImageList, ImageList1) Then
            TreeView1.ImageList = ImageList2
            TreeView1.Indent = 28
            TreeView1.ItemHeight = 22
            TreeView1.Font = New Font("Arial", 9, FontStyle.Regular)
            ' activeImageList mirrors the list now shown by the tree, so it must be set in every
            ' branch.
            activeImageList = ImageList2
            Me.ToolStripButtonZoomInTree.Enabled = True
            Me.ToolStripButtonZoomOutTree.Enabled = True
        ElseIf Object.Equals(TreeView1.ImageList, ImageList6) Then
            TreeView1.ImageList = ImageList1
            TreeView1.Indent = 36
            TreeView1.ItemHeight = 26
            TreeView1.Font = New Font("Arial", 10, FontStyle.Regular)
            activeImageList = ImageList1
            Me.ToolStripButtonZoomInTree.Enabled = True
            Me.ToolStripButtonZoomOutTree.Enabled = True
        Else
            TreeView1.ImageList = ImageList5
            TreeView1.Indent = 22
            TreeView1.ItemHeight = 16
            TreeView1.Font = New Font("Arial", 7, FontStyle.Regular)
            activeImageList = ImageList5
            Me.ToolStripButtonZoomInTree.Enabled = True
            Me.ToolStripButtonZoomOutTree.Enabled = False
        End If
        ' Nodes are rebuilt with the new metrics inside BeginUpdate/EndUpdate, so the tree
        ' repaints once at EndUpdate.
        refresh_tree()
        TreeView1.DrawMode = drawmode
        TreeView1.EndUpdate()
    End Sub
#End Region

#Region "printing"

    Private Sub ToolStripButtonPrintTree_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPrintTree.Click
        ' Both demo and unset licenses block printing; every other license method goes on to
        ' print().
        If LicenseMethodRunning = LicenseMethod.Demo Or LicenseMethodRunning = LicenseMethod.NotSet Then
            MessageBox.Show("Demo license. Print is disabled.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        Else
            print()
        End If
    End Sub

    ''' <summary>
    ''' Returns the logo in the project-info picture box, seeding it with the bundled resource image
    ''' when empty. If reaching the options control throws, the resource image is returned directly.
    ''' </summary>
    Public Function GetLogo() As Image
        Try
            If Me.Options.ProjectInfoControl1.PictureBoxLogo.Image Is Nothing Then
                Me.Options.ProjectInfoControl1.PictureBoxLogo.Image = My.Resources.garvavik_electricalom
            End If
            Return Me.Options.ProjectInfoControl1.PictureBoxLogo.Image
        Catch ex As Exception
        End Try
        Return My.Resources.garvavik_electricalom
    End Function
    Public Sub SetProjectInfoToFrame()
        ' Frame updates are skipped while a project is loading for the frame or the form is
        ' closing.
        If UnderProjectLoadForFrame = True Then Exit Sub
        If UnderCloasing Then Exit Sub

        Try
            If Me.Options.ProjectInfoControl1.PictureBoxLogo.Image Is Nothing Then
                Me.Options.ProjectInfoControl1.PictureBoxLogo.Image = My.Resources.garvavik_electricalom
            End If
        Catch ex As Exception
        End Try
        Try
            ' A logo path whose file check fails is blanked, so the frame is drawn without that
            ' logo.
            If ProjectData.ProjectInfo.LogoDir IsNot Nothing AndAlso ProjectData.ProjectInfo.LogoDir.Length > 0 Then
                If FileExistsHelper.FileExists(ProjectData.ProjectInfo.LogoDir, 2000) = False Then
                    ProjectData.ProjectInfo.LogoDir = ""
                End If
            End If
            ' The title block is updated only when a page is selected, using the page name, its
            ' drawing and sheet numbers, and the show-frame toggle; any exception here is
            ' swallowed.
            If Me.LayersComboBox.SelectedItem IsNot Nothing AndAlso Me.LayersComboBox.SelectedIndex >= 0 Then

                _schematics_control._ptr_root._update_frame_figure_ProjectInfo(Me.LayersComboBox.SelectedItem.ToString, Me.LayersComboBox.SelectedItem._drawingNo, Me.LayersComboBox.SelectedItem._sheetNo, Me.ToolStripButtonShowFrame.Checked)

            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub ZoomToNode(ByVal element As ElectricalOMCommon.Tree.TreeNode, Optional ByVal checkLayer As Boolean = False)
        ' With checkLayer set and the node on another layer, the matching combo item is selected
        ' first. This raises LayersComboBox_SelectedIndexChanged and switches the page before
        ' zooming.
        If checkLayer AndAlso element.ExtendedTag.Layer IsNot _schematics_control._ptr_root._active_layer Then
            For Each llItem As PelmeRa.LayersItem In Me.LayersComboBox.Items
                If llItem.Tag Is element.ExtendedTag.Layer Then
                    Me.LayersComboBox.SelectedItem = llItem
                    Exit For
                End If
            Next
        End If
        ' ZoomToNodeAllow is forced on only for this call and then put back, so the zoom runs
        ' whatever the tree's current setting is.
        Dim oldZoomNodeAllow = Me.TreeView1.ZoomToNodeAllow
        Me.TreeView1.ZoomToNodeAllow = True
        Me.TreeView1.ZoomToNode(element, False)
        Me.TreeView1.ZoomToNodeAllow = oldZoomNodeAllow
        _schematics_control.ActiveDoc.Redraw(True)
    End Sub
    ''' <summary>
    ''' Zooms to the selected tree node without switching pages.
    ''' </summary>
    Private Sub ΕστίασηΣτοΚύκλωμαToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΕστίασηΣτοΚύκλωμαToolStripMenuItem.Click
        If Me.TreeView1.SelectedNode IsNot Nothing Then
            Me.ZoomToNode(Me.TreeView1.SelectedNode)
        End If
    End Sub

    ''' <summary>
    ''' Refresh Pages Stack Buttons (View History).
    ''' </summary>
    Public Sub RefreshPagesStack()
        ' The top of PagesStack is the current page, so Back needs at least two entries. For
        ' example, with a single visited page the count is 1 and Back stays disabled, while
        ' Forward needs just one entry.
        Me.ToolStripButtonPageBack.Enabled = Me.PagesStack.Count > 1
        Me.ToolStripButtonForward.Enabled = Me.PagesStackForward.Count > 0
    End Sub
    Public Sub LayersComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LayersComboBox.SelectedIndexChanged
        If _schematics_control Is Nothing Then Exit Sub
        If _schematics_control._ptr_root Is Nothing Then Exit Sub


        ' History is recorded unless the push-suppression flag is set. Comparing by reference with
        ' the top entry stops the same page being pushed twice in a row.
        If _schematics_control._ptr_root._dont_allow_push_To_Stack_for_gage_history = False AndAlso LayersComboBox.SelectedItem IsNot Nothing Then
            Dim lasPageItem As Object = Nothing
            If Me.PagesStack.Count > 0 Then
                lasPageItem = Me.PagesStack.Peek
            End If
            If Not lasPageItem Is LayersComboBox.SelectedItem Then Me.PagesStack.Push(LayersComboBox.SelectedItem)
            Me.RefreshPagesStack()
        End If

        ' Self-selection or frame-change suppression stops here, after the history update but
        ' before any frame or cursor work.
        If _schematics_control._ptr_root._self_selection = True OrElse _schematics_control._ptr_root._suppress_change_of_frame Then Exit Sub

        ' Each combo index is recorded once in VisitedLabelIndexes, however often the page is
        ' revisited.
        If Me.VisitedLabelIndexes.Contains(Me.LayersComboBox.SelectedIndex) = False Then
            VisitedLabelIndexes.Add(Me.LayersComboBox.SelectedIndex)
        End If

        Me.Cursor = Cursors.WaitCursor

        ' Multi-selection is cleared before the frame settings of the new page are applied.
        _schematics_control.ClearMultiSelections(False)

        ' Frames are keyed by the combo item's tag; a page with no entry leaves the toolbar as it
        ' was.
        If _schematics_control._ptr_root._layers_frames_dictionary.Count > 0 AndAlso Not Me.LayersComboBox.SelectedItem Is Nothing AndAlso _schematics_control._ptr_root._layers_frames_dictionary.ContainsKey(Me.LayersComboBox.SelectedItem.tag) Then
            Dim theFrame As PelmeRa.Frame = _schematics_control._ptr_root._layers_frames_dictionary.Item(Me.LayersComboBox.SelectedItem.tag)
            If Not theFrame Is Nothing Then
                ' FromLayersCombo is raised only while the two toolbar controls are set from the
                ' frame, and is lowered right after.
                FromLayersCombo = True

                Me.ToolStripButtonShowFrame.Checked = theFrame._show_frame
                Me.ToolStripComboBoxPaperSize.SelectedItem = theFrame._frame_size
                FromLayersCombo = False
            End If
        End If
        Me.Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' True when either drawing button is checked. Any assignment unchecks both buttons, which
    ''' raises their shared CheckedChanged handler.
    ''' </summary>
    Public Property DrawingModeEnabled As Boolean
        Get
            DrawingModeEnabled = Me.ToolStripButtonDrawingMode.Checked OrElse Me.ToolStripButtonDrawingModeOnEntity.Checked
        End Get
        Set(value As Boolean)
            Me.ToolStripButtonDrawingMode.Checked = False
            Me.ToolStripButtonDrawingModeOnEntity.Checked = False
        End Set
    End Property
    ''' <summary>
    ''' One handler serves both drawing buttons. Its first branch guards and enters drawing mode;
    ''' the else branch leaves it and restores the UI.
    ''' </summary>
    Private Sub ToolStripButtonDrawingMode_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonDrawingMode.CheckedChanged, ToolStripButtonDrawingModeOnEntity.CheckedChanged
        If Me.DrawingModeEnabled Then
            Me.CloseResize()
            Me.CloseColorGroups()
            Me.CloseSupplySelection()
            ' Drawing needs an active page. Unchecking the buttons re-enters this handler through
            ' the leave branch, which restores the controls.
            If Me.LayersComboBox.Items.Count = 0 OrElse Me.LayersComboBox.SelectedIndex < 0 Then
                If (lang = "_en") Then
                    MessageBox.Show("Please create/select the active page first by adding a source", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Else
                    MessageBox.Show("Παρακαλώ δημιουργήστε/επιλέξτε την ενεργή σελίδα πρώτα εισάγωντας μια πηγή", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                End If
                Me.DrawingModeEnabled = False
                Exit Sub
            ElseIf Not _schematics_control._ptr_root Is Nothing AndAlso _schematics_control._ptr_root._under_multi_select Then
                Me.DrawingModeEnabled = False
                Exit Sub
            ElseIf sender Is Me.ToolStripButtonDrawingModeOnEntity AndAlso Me.ToolStripButtonDrawingModeOnEntity.Checked AndAlso Me.TreeView1.SelectedNode Is Nothing Then
                If Not (TypeOf Me.PropertyGrid.SelectedObject Is PropertyElement) OrElse Not (TypeOf Me.PropertyGrid.SelectedObject.OriginalObject Is PropertySchematicItems) Then
                    If (lang = "_en") Then
                        MessageBox.Show("Please choose a circuit", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        MessageBox.Show("Παρακαλώ επιλέξτε κύκλωμα", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                    Me.ToolStripButtonDrawingModeOnEntity.Checked = False
                    Exit Sub
                End If
            End If
            ' The Delete shortcut is removed while drawing and restored when drawing mode is left.
            DeleteToolStripMenuItem.ShortcutKeys = Keys.None
            Me.SplitContainerPropertiesTab.Panel1Collapsed = True
            Me.LayersComboBox.Enabled = False
            Me.ToolStripComboBoxPaperSize.Enabled = False
            ToolStripButtonRenamePage.Enabled = False
            Me.ToolStripButtonShowFrame.Enabled = False
            Me.TrackBar.Enabled = False
            Me.ToolStripButtonRefreshDBLayout.Enabled = False
            Me.ToolStripSplitButtonCalcLabels.Enabled = False

            Me.ToolStripButtonAutoLayoutMode.Enabled = False
            Me.ToolStripButtonDefaultSymbols.Enabled = False

            ' The tab selection handler is called with Nothing arguments to re-apply tab state for
            ' the new mode.
            Me.TabControl1_Selected(Nothing, Nothing)


            ' On-entity mode takes its figure from the property grid first, then from the selected
            ' tree node. A label node uses its parent's figure.
            If sender Is Me.ToolStripButtonDrawingModeOnEntity Then
                Me.ToolStripButtonDrawingMode.Enabled = False
                If TypeOf Me.PropertyGrid.SelectedObject Is PropertyElement AndAlso TypeOf Me.PropertyGrid.SelectedObject.OriginalObject Is PropertySchematicItems Then
                    _schematics_control.EnterDrawingMode(CType(Me.PropertyGrid.SelectedObject.OriginalObject._Shape, PelmeRa.VDFTypes.CustomFigure))
                ElseIf Not Me.TreeView1.SelectedNode Is Nothing Then
                    If Me.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.LabelType Then
                        _schematics_control.EnterDrawingMode(CType(Me.TreeView1.SelectedNode.Parent.ExtendedTag.Internal, PelmeRa.VDFTypes.CustomFigure))
                    Else
                        _schematics_control.EnterDrawingMode(CType(Me.TreeView1.SelectedNode.ExtendedTag.Internal, PelmeRa.VDFTypes.CustomFigure))
                    End If
                Else
                    ' With no target figure, plain mode is re-enabled and the on-entity button
                    ' unchecked, which runs this handler again along the leave path.
                    Me.ToolStripButtonDrawingMode.Enabled = True
                    Me.ToolStripButtonDrawingModeOnEntity.Checked = False
                End If
            Else
                ' Plain drawing mode disables the on-entity button and passes Nothing as the
                ' figure.
                Me.ToolStripButtonDrawingModeOnEntity.Enabled = False
                _schematics_control.EnterDrawingMode(Nothing)
            End If
            ' DropDownItems is cast to ArrangedElementCollection so each insert item can be
            ' disabled while drawing.
            For Each ltItem As ToolStripItem In CType(Me.InsertToolStripMenuItem.DropDownItems, Windows.Forms.Layout.ArrangedElementCollection)
                ltItem.Enabled = False
            Next
            Me.ΛειτουργείεςToolStripMenuItem.Enabled = False
            ' The add-in menu is only touched when that add-in is enabled.
            If Me.RevitAddInEnabled Then
                Me.RevitToolStripMenuItem.Enabled = False
            End If
        Else
            ' Both buttons are re-enabled before LeaveDrawingMode, whichever one was used to
            ' enter.
            Me.ToolStripButtonDrawingMode.Enabled = True
            Me.ToolStripButtonDrawingModeOnEntity.Enabled = True
            _schematics_control.LeaveDrawingMode()
            DeleteToolStripMenuItem.ShortcutKeys = CType(Keys.Delete, Keys)
            For Each ltItem As ToolStripItem In CType(Me.InsertToolStripMenuItem.DropDownItems, Windows.Forms.Layout.ArrangedElementCollection)
                ltItem.Enabled = True
            Next

            Me.ΛειτουργείεςToolStripMenuItem.Enabled = True
            If Me.RevitAddInEnabled Then
                Me.RevitToolStripMenuItem.Enabled = True
            End If


            Me.LayersComboBox.Enabled = True
            Me.ToolStripComboBoxPaperSize.Enabled = True
            ToolStripButtonRenamePage.Enabled = True
            Me.ToolStripButtonShowFrame.Enabled = True
            Me.TrackBar.Enabled = True
            Me.ToolStripButtonRefreshDBLayout.Enabled = True
            Me.ToolStripSplitButtonCalcLabels.Enabled = True
            Me.ToolStripButtonAutoLayoutMode.Enabled = True
            Me.ToolStripButtonDefaultSymbols.Enabled = True

            ' Undo/redo state and database settings are refreshed after drawing, since drawing may
            ' have changed them.
            Me.RefreshUndoRedoStatus()
            Me.ShowDbSettings()
        End If
    End Sub


    Public Sub PrintSupply()

        ' Runs only for an active supply that has a main database. Calculations are brought up to
        ' date before the report data set is built.
        If Me.ActiveSupply Is Nothing OrElse Me.ActiveSupply.MainDb Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Me.CheckUpdateCalcs()
        Dim Rep As New ActiveSupplyReport
        Rep.DataSource = ReportDataSetFunctions.GetActiveSupplyReportDataSet(Me, Me.ActiveSupply, Me.ActiveSupply.MainDb, False, False, Nothing)
            Rep.CreateDocument()
            ' The rendered pages get the viewer's watermark before export, and the print
            ' permission is copied to the PDF viewer.
            Reportview1.AddWatermarkToReport(Rep.Pages, Reportview1.watermark)
            Dim Rep2 As New ReportViewerPdf
        Rep2._allowprint = Reportview1.allowprint
        ' The PDF goes to the temp directory under a GUID name, so repeated prints never reuse a
        ' file.
        Dim ReportPathFile = ElectricalOMCommon.Functions.TempDirectory() & "" & Functions.getGUID(False) & ".pdf"
        Rep.ExportToPdf(ReportPathFile)
        Rep2.reportFile = ReportPathFile
        ' The viewer is shown modally, so both reports are disposed only after it closes.
        Rep2.ShowDialog(Me)
        Me.Cursor = Cursors.Default
        Rep2.Dispose()
            Rep.Dispose()

    End Sub

    Private Sub ΓρήγορηΕκτύπωσηΑναφοράςToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΓρήγορηΕκτύπωσηΑναφοράςToolStripMenuItem.Click
        ' Orthogonal-move mode is switched off first, and nothing prints unless the active supply
        ' has nodes.
        If Me.TreeView1.SelectedNode Is Nothing Then Exit Sub
        If Not _schematics_control Is Nothing AndAlso Not _schematics_control._ptr_root Is Nothing Then
            _schematics_control._ptr_root._UnderOrthogonalMove = False
        End If
        If Not Me.ActiveSupply Is Nothing AndAlso Me.ActiveSupply.Nodes.Count > 0 Then
            ' A supply node prints the supply report; distribution board and circuit nodes print
            ' through PrintElement.
            If Me.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SupplyType Then
                PrintSupply()
            ElseIf Me.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DBType Then
                PrintElement(CType(Me.TreeView1.SelectedNode, element))
            ElseIf Me.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.CircuitType Then
                Dim circ As element = CType(Me.TreeView1.SelectedNode, element)
                ' A PFC circuit always prints; any other circuit prints only when it is not a
                ' spare.
                If circ.TypeElement.IsPFC Then
                    PrintElement(CType(Me.TreeView1.SelectedNode, element))
                ElseIf Not circ.TypeElement.IsSpare Then
                    PrintElement(CType(Me.TreeView1.SelectedNode, element))
                End If
            End If
        End If
    End Sub

#End Region

#Region "editmenu"
    ''' <summary>
    ''' Each handler in this region copies the main Edit item's Enabled state onto its context-menu
    ''' twin. sender is used late-bound.
    ''' </summary>
    Private Sub CutToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles CutToolStripMenuItem.EnabledChanged
        Me.ToolStripMenuItemCutMenu.Enabled = sender.Enabled
    End Sub

    Private Sub CopyToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.EnabledChanged
        Me.ToolStripMenuItemCopyMenu.Enabled = sender.Enabled
    End Sub

    Private Sub PasteToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.EnabledChanged
        Me.ToolStripMenuItemPateMenu.Enabled = sender.Enabled
        ' Paste also drives the paste-with-replace item.
        Me.ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem.Enabled = sender.Enabled
    End Sub

    Private Sub DeleteToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.EnabledChanged
        Me.ToolStripMenuItemDeleteMenu.Enabled = sender.Enabled
    End Sub
#End Region


    ''' <summary>
    ''' Attached to the Edit menu despite its name. prepare_menu recomputes item states for the
    ''' selected node before the drop-down shows, and the EnabledChanged handlers here copy those
    ''' states to the context menu.
    ''' </summary>
    Private Sub ΛειτουργείεςToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles EditMenu.DropDownOpening
        prepare_menu(Me.TreeView1.SelectedNode, True, False)
    End Sub

    ''' <summary>
    ''' The Insert menu recomputes its items the same way before it opens.
    ''' </summary>
    Private Sub InsertToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles InsertToolStripMenuItem.DropDownOpening
        prepare_menu(Me.TreeView1.SelectedNode, True, False)
    End Sub

#Region "insertmenu"
    ''' <summary>
    ''' Insert-menu items copy their Enabled state to matching context-menu items.
    ''' </summary>
    Private Sub SupplyToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles SupplyToolStripMenuItem.EnabledChanged
        Me.ToolStripMenuItemSupplyMenu.Enabled = sender.Enabled
    End Sub
    Private Sub TPNToolStripMenuItem1_EnabledChanged(sender As Object, e As EventArgs) Handles TPNToolStripMenuItem1.EnabledChanged
        Me.ToolStripMenuItemSupplyMenu3PH.Enabled = sender.Enabled
    End Sub
    Private Sub SPNToolStripMenuItem1_EnabledChanged(sender As Object, e As EventArgs) Handles SPNToolStripMenuItem1.EnabledChanged
        Me.ToolStripMenuItemSupplyMenu1ph.Enabled = sender.Enabled
    End Sub
    Private Sub SwitchBoardToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles SwitchBoardToolStripMenuItem.EnabledChanged
        Me.ToolStripMenuItemSBMenu.Enabled = sender.Enabled
    End Sub

    Private Sub SB3PhNToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles SB3PhNToolStripMenuItem.EnabledChanged
        Me.ToolStripMenuItemSBMenu3H.Enabled = sender.Enabled
    End Sub
    Private Sub SB1PhNToolStripMenuItem1_EnabledChanged(sender As Object, e As EventArgs) Handles SB1PhNToolStripMenuItem1.EnabledChanged
        Me.ToolStripMenuItemSBMenu1PH.Enabled = sender.Enabled
    End Sub
    Private Sub DBToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles DBToolStripMenuItem.EnabledChanged
        Me.ToolStripMenuItemDBMenu.Enabled = sender.Enabled
    End Sub
    Private Sub BTSToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles BusbarTrunkingSystemToolStripMenuItem.EnabledChanged
        Me.ToolStripMenuItemBTSMain.Enabled = sender.Enabled
    End Sub

    ''' <summary>
    ''' These TPN/SPN items belong to the distribution-board submenu and map to the DB three-phase
    ''' and single-phase context items, not the supply ones.
    ''' </summary>
    Private Sub TPNToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles TPNToolStripMenuItem.EnabledChanged
        Me.ToolStripMenuItemDBMenu3PH.Enabled = sender.Enabled
    End Sub
    Private Sub SPNToolStripMenuItem_EnabledChanged(sender As Object, e As EventArgs) Handles SPNToolStripMenuItem.EnabledChanged
        Me.ToolStripMenuItemDBMenu1PH.Enabled = sender.Enabled
    End Sub
#End Region

End Class
