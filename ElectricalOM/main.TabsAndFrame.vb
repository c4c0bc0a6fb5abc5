' Coordinates the main form's tree view, tab control and schematic page frame so that unsaved work
' in the circuit editors and the discrimination study is offered for saving before the user moves
' away from it. Tree selection changes pass through TreeView1_BeforeSelect, and tab changes pass
' through TabControl2_Selecting. Both lead to the save prompts in CheckEditorsUnderSaveContinue,
' the editors' Dialog1_FormClosing and CheckDiscriminationStudySave, and a Cancel answer cancels
' the pending event. Shared flags such as SkipTreeSelect, SkipBeforeSelect_ForEditors, underLoad
' and mainUnderUndoRedo tell these handlers when to stand aside. The paper-size combo, the
' show-frame button and the track bar all funnel into UpdateFrame, wrapped in undo steps, and
' getSchematicPdf prints the active layer to a PDF using the same paper settings.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree

Partial Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns OK when nothing needed saving. Otherwise it returns the answer from the last save
    ''' prompt shown, so a discrimination-study answer replaces a circuit-editor answer. When e is
    ''' given, a Cancel answer cancels that tree selection. When sel_node is given, any other answer
    ''' selects that node from code.
    ''' </summary>
    Public Function CheckEditorsUnderSaveContinue(Optional e As TreeViewCancelEventArgs = Nothing, Optional sel_node As TreeNode = Nothing) As DialogResult
        Dim DialogResult As DialogResult = Windows.Forms.DialogResult.OK

        If TreeView1.SelectedNode Is Nothing Then
        Else
            ' Clears any highlight on the node that is about to lose the selection, before any
            ' prompt appears.
            DirectCast(TreeView1.SelectedNode, TreeNode).BackColor = Color.Transparent

            ' Circuit prompts apply only to the three circuit node types. Database circuits use
            ' DBCircuitEditor1, and both edit-circuit kinds use FinalCircuitEditor1.
            If ((TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.DatabaseCircuit) Or (TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.MultipleEditCircuit) Or (TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.SimpleEditCircuit)) Then
                ' A "*" in the tab caption is the dirty marker that the editors and
                ' CheckDiscriminationStudySave test throughout this file.
                If TabPageCircuitEdit.Text.Contains("*") Then ' tab has been modified, save first
                    Dim _underSave As Boolean
                    If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.DatabaseCircuit Then
                        _underSave = DBCircuitEditor1.UnderSave
                    Else
                        _underSave = FinalCircuitEditor1.UnderSave
                    End If


                    ' Skips the prompt while the editor is already saving, so a save in progress
                    ' is not asked about again.
                    If _underSave = False Then

                        Dim point1 As New Point(MousePosition)

                        Dim selectedNodeInvDefault As TreeNode = DirectCast(TreeView1.GetNodeAt(TreeView1.PointToClient(point1)), TreeNode)

                        Dim temp_SelectedNode As TreeNode
                        If Not e Is Nothing Then
                            temp_SelectedNode = DirectCast(e.Node, TreeNode)
                        End If


                        ' SkipTreeSelect makes TreeView1_BeforeSelect cancel every selection
                        ' attempt while the modal prompt is open. It is cleared straight
                        ' afterwards, whatever the answer.
                        SkipTreeSelect = True
                        If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.DatabaseCircuit Then
                            ' UnderCheckSave stays true only for the duration of the prompt.
                            ' TreeView1_BeforeSelect also cancels selections while either editor
                            ' has it set.
                            DBCircuitEditor1.UnderCheckSave = True
                            DialogResult = DBCircuitEditor1.Dialog1_FormClosing() 'Save settings and Close
                            DBCircuitEditor1.UnderCheckSave = False
                        Else
                            FinalCircuitEditor1.UnderCheckSave = True
                            DialogResult = FinalCircuitEditor1.Dialog1_FormClosing() 'Save settings and Close
                            FinalCircuitEditor1.UnderCheckSave = False
                        End If


                        SkipTreeSelect = False
                        If DialogResult = Windows.Forms.DialogResult.Cancel Then
                            ' This is a one-shot flag: the next TreeView1_BeforeSelect cancels
                            ' itself and resets it, which swallows the selection event that would
                            ' otherwise follow the cancelled one.
                            SkipBeforeSelect_ForEditors = True
                            If e Is Nothing Then
                            Else
                                e.Cancel = True
                            End If
                        Else
                            If sel_node Is Nothing Then
                            Else
                                ' Clears the one-shot flag before selecting from code, so this
                                ' programmatic selection is not swallowed by it.
                                SkipBeforeSelect_ForEditors = False
                                TreeView1.SelectedNode = sel_node
                            End If

                        End If
                    End If
                End If
            End If

                ' Runs for every non-null selected node, not only circuits, because the
                ' discrimination study can also be fed from a supply node.
                If TabPageDiscriminationStudy.Text.Contains("*") Then
                    DialogResult = CheckDiscriminationStudySave()
                    If DialogResult = Windows.Forms.DialogResult.Cancel Then
                        SkipBeforeSelect_ForEditors = True
                        If e Is Nothing Then
                        Else
                            e.Cancel = True
                        End If
                    Else

                        Dim point1 As Point = MousePosition
                        Dim selectedNodeInvDefault As TreeNode = DirectCast(TreeView1.GetNodeAt(TreeView1.PointToClient(point1)), TreeNode)

                        Dim temp_SelectedNode As TreeNode
                        If Not e Is Nothing Then
                            temp_SelectedNode = DirectCast(e.Node, TreeNode)
                        End If

                        If sel_node Is Nothing Then
                        Else
                            SkipBeforeSelect_ForEditors = False
                            TreeView1.SelectedNode = sel_node
                        End If

                    End If
                End If
        End If

        Return DialogResult
    End Function

    ''' <summary>
    ''' Flags are checked in a fixed order. SkipTreeSelectEvent and an active sync or import let the
    ''' selection through untouched. SkipTreeSelect cancels it. SkipBeforeSelect_ForEditors cancels
    ''' it once and then clears itself.
    ''' </summary>
    Private Sub TreeView1_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) Handles _TreeView1.BeforeSelect
        If TreeView1.SkipTreeSelectEvent Then
            Exit Sub
        End If

        If UnderRevitSyncOrExternalImport Then
            Exit Sub
        End If

        ' Any real selection attempt ends drawing mode and the pending edit-tab click state, even
        ' if the selection is later cancelled.
        CancelClickFromEditTab = False
        DrawingModeEnabled = False

        If SkipTreeSelect Then
            e.Cancel = True
            Exit Sub
        End If

        If SkipBeforeSelect_ForEditors Then
            e.Cancel = True
            SkipBeforeSelect_ForEditors = False
            Exit Sub
        End If


        ' The current node is stored for undo before any save prompt can change the selection.
        TreeView1._store_selected_node_for_undo()

        Dim _continue As Boolean = False


        ' Re-selecting the same node raises no save prompt.
        If (Not e.Node Is TreeView1.SelectedNode) Then
            CheckEditorsUnderSaveContinue(e)
        End If


        ' The property grid is cleared only when it shows a tree node and the new target is empty,
        ' so other objects shown in it are left alone.
        If Not TypeOf PropertyGrid.SelectedObject Is Tree.TreeNode Then
        Else
            If e.Node Is Nothing Then
                PropertyGrid.SelectedObject = Nothing
            End If
        End If

        ' When Options has not been created yet, this block behaves as if auto-save were on.
        If (_continue = True) OrElse (If(Options Is Nothing, True, Options.CheckBoxAutoSaveCircuitEditor.Checked)) Then
            ' TreeViewAction.Unknown is what WinForms reports for selections that come from
            ' neither mouse nor keyboard. These are cancelled here, as are selections arriving
            ' while either editor is still inside its save prompt.
            If e.Action = TreeViewAction.Unknown Then
                'undeselect
                e.Cancel = True
            ElseIf Not _FinalCircuitEditor1 Is Nothing AndAlso _FinalCircuitEditor1.UnderCheckSave Then
                e.Cancel = True
            ElseIf Not _DBCircuitEditor1 Is Nothing AndAlso _DBCircuitEditor1.UnderCheckSave Then
                e.Cancel = True
            End If
        End If

        ' Multiselect handling in the tree follows only when this event was not cancelled.
        TreeView1._procceedToMultiselect = Not e.Cancel

    End Sub


    Private Sub TabControl2_Selected(sender As Object, e As TabControlEventArgs) Handles TabControl2.Selected

        ' Any symbol property display is reset on every tab switch, as long as the schematic tab
        ' is present.
        If TabControl2.TabPages.Contains(TabPageSchematic) Then
            _schematics_control.ClearSymbolProperty(False)
        End If


        If UKForms Is Nothing Then
        Else
            If e.TabPage Is TabUKForms Then
                ' The UK forms get their first-time check only after their tab has been shown.
                ' TabControl2_Selecting has already refused entry when the database connection
                ' failed.
                UKForms.CheckFirstTime(Me)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Carries a per-element flag, set elsewhere when a cable fix is applied, over to the editor's
    ''' "*" dirty marker. The flag is then cleared, so the marker is raised once per fix. This runs
    ''' only while the circuit-edit tab is showing, and only for DatabaseCircuit and
    ''' MultipleEditCircuit nodes.
    ''' </summary>
    Public Sub __NYY_cables_auto_fix()
        If TabControl2.SelectedTab Is TabPageCircuitEdit Then
            If Not TreeView1.SelectedNode Is Nothing Then
                If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.DatabaseCircuit Then
                    Dim DBCircuit As element = DirectCast(TreeView1.SelectedNode, element)
                    If (DBCircuit.___tmp_mark_needs_save_due_to_fix_NYY) Then
                        DBCircuitEditor1.isSave = "*"
                        DBCircuit.___tmp_mark_needs_save_due_to_fix_NYY = False
                    End If
                ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.MultipleEditCircuit Then
                    Dim FinalCircuit As element = DirectCast(TreeView1.SelectedNode, element)
                    If (FinalCircuit.___tmp_mark_needs_save_due_to_fix_NYY) Then
                        FinalCircuitEditor1.isSave = "*"
                        FinalCircuit.___tmp_mark_needs_save_due_to_fix_NYY = False
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Selecting fires before the switch, so TabControl2.SelectedTab is still the tab being left
    ''' and e.TabPage is the tab being entered. Setting e.Cancel keeps the old tab.
    ''' </summary>
    Private Sub TabControl2_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles TabControl2.Selecting
        Try
            If TabControl2.SelectedIndex >= 0 Then
                ' Remembers the tab being left. An index of -1, meaning no tab is selected, is not
                ' stored.
                _previous_tab_control_selected_index = TabControl2.SelectedIndex
            End If
        Catch ex As Exception
        End Try

        ' In stand-alone UK forms mode only the previous index is recorded, and no checks run.
        If ElectricalOMCommon.GlobalData.UKFormsStandAlone Then
            Exit Sub
        End If


        Try
            If UKForms Is Nothing Then
            Else
                If e.TabPage Is TabUKForms Then
                    UKForms._main = Me
                    UKForms.TestDBConnection()

                    ' Entry to the UK forms tab is refused unless the connection test just run
                    ' succeeded.
                    e.Cancel = Not WelneZo.UKForms.DBConnctionSuccessfull

                End If
            End If

            If TabControl2.SelectedTab Is TabPageSchematic Then
                If DrawingModeEnabled Then
                    DrawingModeEnabled = False
                End If
            End If


            If Not TabControl2.SelectedTab Is TabPageCircuitEdit Then ' circuit editor
                ' The prompt needs the circuit tab to be present, its caption to carry "*" and a
                ' node to be selected. The node's type then decides which editor is asked. For any
                ' other node type, _underSave stays False and dr stays at its default value.
                If TabControl2.TabPages.Contains(TabPageCircuitEdit) AndAlso TabPageCircuitEdit.Text.Contains("*") AndAlso Not TreeView1.SelectedNode Is Nothing Then ' tab has been modified, save first
                    Dim _underSave As Boolean
                    If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.DatabaseCircuit Then
                        _underSave = DBCircuitEditor1.UnderSave
                    ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.MultipleEditCircuit Then
                        _underSave = FinalCircuitEditor1.UnderSave
                    ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.SimpleEditCircuit Then
                        _underSave = FinalCircuitEditor1.UnderSave
                    End If

                    If _underSave = False Then

                        Dim dr As DialogResult

                        Dim underFinalCircuitEdit As Boolean
                        If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.DatabaseCircuit Then
                            dr = DBCircuitEditor1.Dialog1_FormClosing()
                        ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.MultipleEditCircuit Then
                            dr = FinalCircuitEditor1.Dialog1_FormClosing()
                        ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.SimpleEditCircuit Then
                            underFinalCircuitEdit = True
                            dr = FinalCircuitEditor1.Dialog1_FormClosing()
                        End If

                        If dr = Windows.Forms.DialogResult.Cancel Then
                            e.Cancel = True
                        Else
                            ' A Cancel answer keeps the old tab. A Yes answer leaves the panel as
                            ' it is. Any other answer rebuilds it with refresh_panel. For a simple
                            ' edit circuit, that answer also collapses the editor panel and shows
                            ' the empty panel instead.
                            If dr <> Windows.Forms.DialogResult.Yes Then
                                refresh_panel()

                                If underFinalCircuitEdit Then
                                    SplitEditorWithEmpty.Panel2Collapsed = False
                                    SplitEditorWithEmpty.Panel1Collapsed = True
                                End If

                            End If
                        End If


                    End If
                End If
            End If

            If Not TabControl2.SelectedTab Is TabPageDiscriminationStudy Then
                If TabControl2.TabPages.Contains(TabPageDiscriminationStudy) Then
                    ' CheckDiscriminationStudySave prompts only when the study tab caption carries
                    ' "*". Otherwise it returns None, which lets the switch go ahead.
                    If CheckDiscriminationStudySave() = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                    End If
                End If
            End If

            If e.TabPage Is TabPageDiscriminationStudy Then

                ' Clears the previous circuit first, so a supply or an unsupported node does not
                ' leave an old circuit attached.
                DiscriminationStudyControl1.SelectedNode = Nothing

                ' Database and multiple-edit circuits are loaded into the study at once and the
                ' control is shown.
                If Not TreeView1.SelectedNode Is Nothing AndAlso (TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.DatabaseCircuit OrElse TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.MultipleEditCircuit) Then
                    _visitedDiscriminationForReportZoomIssue = True
                    DiscriminationStudyControl1.Visible = True
                    DiscriminationStudyControl1.SelectedNode = DirectCast(TreeView1.SelectedNode, element)
                    DiscriminationStudyControl1.Init()
                ElseIf TypeOf TreeView1.SelectedNode Is supply AndAlso (DirectCast(TreeView1.SelectedNode, supply).UseHVProtection OrElse DirectCast(TreeView1.SelectedNode, supply).UseEACProtection) Then
                    DiscriminationStudyControl1.SelectedSource = DirectCast(_TreeView1.SelectedNode, supply)

                    If DiscriminationStudyControl1.Parent Is TabPageDiscriminationStudy Then
                        If TabControl2.SelectedTab Is TabPageDiscriminationStudy Then
                            DiscriminationStudyControl1.Init()
                        End If
                    Else
                        DiscriminationStudyControl1.Init()
                    End If

                    DiscriminationStudyControl1.Visible = True
                    DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.Redraw(True)
                Else
                    ' Any other node, or no node at all, hides the study control.
                    DiscriminationStudyControl1.Visible = False
                End If
            End If

            ' The circuit-details and arc-flash tabs are given the selected node as they are
            ' entered. The arc-flash tab is handled only when the add-on is present.
            If e.TabPage Is TabPageCircuitsDetails AndAlso Not TreeView1.SelectedNode Is Nothing Then
                Me.CircuitsDetailsEditor.SetCircuits(TreeView1.SelectedNode)
            ElseIf HasArcAddOn AndAlso e.TabPage Is TabArc AndAlso Not TreeView1.SelectedNode Is Nothing Then
                ArcFlash.SetCircuits(TreeView1.SelectedNode)
            End If

            ' The undo and redo buttons are refreshed for every target tab except the plan tab.
            If Not TabPlan Is Nothing AndAlso Not e.TabPage Is TabPlan Then
                RefreshUndoRedoStatus()
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns None when the study has no "*" marker. Otherwise it shows a Yes/No/Cancel prompt and
    ''' returns the answer. Yes clicks the viewer's save button, No clears the viewer's isSave
    ''' marker so the changes are dropped, and Cancel changes nothing.
    ''' </summary>
    Private Function CheckDiscriminationStudySave() As DialogResult

        If TabPageDiscriminationStudy.Text.Contains("*") Then 'Save first
            Dim dr As DialogResult = DialogResult.Cancel
            ' Any language other than "_en" gets the same prompt in Greek.
            If lang = "_en" Then
                dr = MessageBox.Show("Save changes?", "Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                dr = MessageBox.Show("Αποθήκευση αλλαγών;", "Μήνυμα", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
            If dr = DialogResult.Yes Then 'Save
                DiscriminationStudyControl1.PdViewer1.ToolStripButtonSave.PerformClick()
            ElseIf dr = DialogResult.Cancel Then

            Else
                DiscriminationStudyControl1.PdViewer1.isSave = ""
            End If

            Return dr

        End If

        Return DialogResult.None
    End Function


    ''' <summary>
    ''' Each call writes a new PDF to the reporting directory under a GUID file name and returns its
    ''' path. The export precision, the grid visibility and the UnderSchematicPrint flag are changed
    ''' only for the print and are put back afterwards.
    ''' </summary>
    Public Function getSchematicPdf() As String

        Dim _output_pdf_path As String = Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf"

        ' PDF text is drawn as selected unless SpacialTextPdf is set, in which case every export
        ' flag is cleared.
        _schematics_control.ActiveDoc.FileProperties.PDFExportProperties = Global.MiviTro.Professional.vdObjects.vdFileProperties.PDFExportPropertiesFlags.DrawTextAsSelected

        If GlobalData.SpacialTextPdf Then
            _schematics_control.ActiveDoc.FileProperties.PDFExportProperties = 0
        End If


        ' These globals are read by drawing code during the print. UnderSchematicPrint is reset
        ' after PrintOut, but PrintInactiveSourcesAsActive keeps the option's value.
        GlobalData.PrintInactiveSourcesAsActive = Options.CheckBoxPrintInactiveSourceWithNotFade.Checked
        GlobalData.UnderSchematicPrint = True

        Dim __double_precision_old As Integer = _schematics_control.ActiveDoc.FileProperties.DoublePrecision
        _schematics_control.ActiveDoc.FileProperties.DoublePrecision = 3


        Dim _printer As New MiviTro.Professional.vdObjects.vdPrint
        Call _printer.SetUnRegisterDocument(_schematics_control.ActiveDoc)
        _printer.SetLayout(_schematics_control.ActiveDoc.Model)
        ' The printer name is set to the output PDF path, so the PrintOut call below writes to
        ' that file.
        _printer.PrinterName = _output_pdf_path

        ' Paper sizes below are given in millimetres and multiplied by this factor. For example,
        ' A4 portrait, 210 by 297, becomes about 826.77 by 1169.29, and a Rectangle holds these as
        ' 827 by 1169.
        Dim _paper_orientation_factor As Double = 3.93701

        Dim paperheight As Single = 297, paperwidth As Single = 210 'A4
        Dim keepmargin As Boolean = True


        Dim frm As PelmeRa.Frame = Nothing

        Try
            frm = _schematics_control._ptr_root._layers_frames_dictionary.Item(_schematics_control.ActiveDoc.ActiveLayer)

            If Not frm Is Nothing Then
                ' Margins are kept unless the active layer's frame block carries a true "HideBox"
                ' property. When there is no frame, or the lookup throws, the default of True
                ' stays.
                keepmargin = Not CBool(frm._frame_figure.Block.XProperties.Item("HideBox") IsNot Nothing AndAlso CBool(frm._frame_figure.Block.XProperties.Item("HideBox")))
            End If

        Catch ex As Exception
        End Try

        Dim box2print As MiviTro.Geometry.Box
        ' "Custom" takes its size from the frame, or stays A4 when there is no frame. Other
        ' entries are matched by the first digit found, tested in the order 3, 2, 1, 0. An entry
        ' with none of these digits, such as A4, keeps the defaults.
        If ToolStripComboBoxPaperSize.SelectedItem.ToString = "Custom" Then
            If Not frm Is Nothing Then
                paperheight = frm._custom_size_height
                paperwidth = frm._custom_size_width
            End If

        ElseIf ToolStripComboBoxPaperSize.SelectedItem.ToString.Contains("3") Then
            paperheight = 420
            paperwidth = 297
        ElseIf ToolStripComboBoxPaperSize.SelectedItem.ToString.Contains("2") Then
            paperheight = 594
            paperwidth = 420
        ElseIf ToolStripComboBoxPaperSize.SelectedItem.ToString.Contains("1") Then
            paperheight = 841
            paperwidth = 594
        ElseIf ToolStripComboBoxPaperSize.SelectedItem.ToString.Contains("0") Then
            paperheight = 1189
            paperwidth = 841
        End If

        box2print = Nothing

        ' With the frame shown, exactly the page box is printed. Otherwise the drawing's bounding
        ' box is used.
        If ToolStripButtonShowFrame.Checked Then
            box2print = New MiviTro.Geometry.Box(_schematics_control.getPageBox)
        End If

        ' Landscape only swaps the two sides, and this happens before the conversion below.
        If ToolStripComboBoxPaperSize.SelectedItem.ToString.Contains("Landscape") Then
            Dim temp As Single = paperheight
            paperheight = paperwidth
            paperwidth = temp
        End If

        paperheight *= _paper_orientation_factor
        paperwidth *= _paper_orientation_factor

        _printer.paperSize = New Rectangle(0, 0, paperwidth, paperheight)


        If keepmargin Then
            Dim min As Double = Math.Min(paperwidth, paperheight)
            ' Each margin is 1/50 of the shorter paper side. For A4 portrait that is 826.77 / 50,
            ' about 16.54.
            _printer.margins.Left = min / 50
            _printer.margins.Top = min / 50
            _printer.margins.Right = min / 50
            _printer.margins.Bottom = min / 50
        End If


        Dim _windowbox As MiviTro.Geometry.Box = _schematics_control.ActiveDoc.Model.Entities.GetBoundingBox(True, True)

        _windowbox = New MiviTro.Geometry.Box(_windowbox)

        If Not box2print Is Nothing Then
            _windowbox = box2print
        Else
            ' Each side of the bounding box grows by 1/12.5 (8%) of its size. For example, a box
            ' 1000 wide becomes 1160 wide.
            _windowbox.AddPoint(_windowbox.Min + New MiviTro.Geometry.gPoint(-_windowbox.Width / 12.5, -_windowbox.Height / 12.5))
            _windowbox.AddPoint(_windowbox.Max + New MiviTro.Geometry.gPoint(_windowbox.Width / 12.5, _windowbox.Height / 12.5))
        End If


        If keepmargin Then
            Dim _myMarginPoints As New MiviTro.Geometry.gPoints
            ' The extra growth is 1/1000 of the shorter side. A box 1160 by 800 grows by 0.8 on
            ' every side.
            Dim _ExtendBy As Double = Math.Min(_windowbox.Width, _windowbox.Height)
            _myMarginPoints.Add(_windowbox.Min - New MiviTro.Geometry.gPoint(_ExtendBy / 1000, _ExtendBy / 1000))
            _myMarginPoints.Add(_windowbox.Max + New MiviTro.Geometry.gPoint(_ExtendBy / 1000, _ExtendBy / 1000))
            _windowbox.AddPoints(_myMarginPoints)
        End If

        Dim __grid_visible As Boolean = False

        If _schematics_control.ActiveDoc.GridMeasure.Visible Then
            __grid_visible = True
            ' Undo recording is switched off while the grid is hidden, so hiding it for the print
            ' does not become an undo step. The PopEnable call below restores recording.
            _schematics_control.ActiveDoc.UndoHistory.PushEnable(False)
            _schematics_control.ActiveDoc.GridMeasure.Visible = False
            _schematics_control.ActiveDoc.Redraw(False)
        End If

        _printer.PrintWindow = _windowbox

        ' The window is scaled to fit the paper and then centred, and both steps must come before
        ' Update and PrintOut.
        _printer.PrintScaleToFit()

        _printer.CenterDrawingToPaper()

        _printer.Update()
        _printer.PrintOut()
        _printer.Dispose()

        Dim __underDocRedraw As Boolean = False

        If __grid_visible Then
            _schematics_control.ActiveDoc.GridMeasure.Visible = True
            _schematics_control.ActiveDoc.UndoHistory.PopEnable()
            __underDocRedraw = True
        End If

        _schematics_control.ActiveDoc.FileProperties.DoublePrecision = __double_precision_old

        GlobalData.UnderSchematicPrint = False


        If GlobalData.PrintInactiveSourcesAsActive Then
            ' After printing, FixInactiveColours is run on every MultiPowerSource entity whenever
            ' the option was on.
            For Each ent As MiviTro.Professional.vdPrimaries.vdFigure In _schematics_control.ActiveDoc.Model.Entities
                If TypeOf ent Is PelmeRa.VDFTypes.MultiPowerSource Then
                    DirectCast(ent, PelmeRa.VDFTypes.MultiPowerSource).FixInactiveColours(False, False, True)
                End If
            Next
            __underDocRedraw = True
        End If

        ' The document is redrawn only once, and only when the grid or the source colours were
        ' changed.
        If __underDocRedraw Then
            _schematics_control.ActiveDoc.Redraw(False)
        End If


        Return _output_pdf_path


    End Function

    Public Sub ToolStripButtonPrintPage_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPrintPage.Click

        Me.Cursor = Cursors.WaitCursor

        ' Regenerates all entities before the PDF is produced, so the print matches the current
        ' model.
        _schematics_control.ActiveDoc.CommandAction.RegenAll()

        Dim _pdf_viewer As New ReportViewerPdf
        _pdf_viewer._allowprint = Me.Reportview1.allowprint
        _pdf_viewer.reportFile = getSchematicPdf()

        ' The normal cursor is restored before the viewer opens, because ShowDialog blocks until
        ' the viewer is closed.
        Me.Cursor = Cursors.Default

        _pdf_viewer.ShowDialog(Me)
        _pdf_viewer.Dispose()

    End Sub

    ''' <summary>
    ''' Every index uses the same frame file. Indices above 1 set the scale to Ceiling((index + 1) /
    ''' 2): 2 and 3 give 2, and 4 and 5 give 3. Indices 0 and 1 leave the caller's value unchanged.
    ''' </summary>
    Public Sub _frame_file_and_scale_from_index(_index As UInt32, ByRef _file As String, ByRef _paper_scale As Double)

        _file = Library._frame_box
        If _index > 1 Then
            _paper_scale = Math.Ceiling((_index + 1) / 2)
        End If

    End Sub
    Public Function _frame_scale_factor_from_paper_scale(_paper_scale As Double) As Double
        Dim _scale_factor As Double
        ' Above 1, the track bar adds a tenth of its value to the 0.14 term. For example, value 5
        ' with scale 2 gives (0.1 + 0.14 * 1.5) * 2 = 0.62. For values 0 and 1 the term is linear,
        ' so value 1 with scale 1 gives 0.24.
        If TrackBar.Value > 1 Then
            _scale_factor = (0.1 + 0.14 * (1 + TrackBar.Value / 10)) * _paper_scale
        Else
            _scale_factor = (0.1 + 0.14 * (TrackBar.Value)) * _paper_scale
        End If
        Return _scale_factor
    End Function

    ''' <summary>
    ''' This handles both the paper-size combo and the show-frame toggle, and TrackBar_ChangeValue
    ''' also calls it with the track bar as sender. No undo step is opened for the track bar,
    ''' because it records its own.
    ''' </summary>
    Public Sub ToolStripComboBoxPaperSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBoxPaperSize.SelectedIndexChanged, ToolStripButtonShowFrame.CheckedChanged

        If underComboBoxPaperSize Then
            Exit Sub
        End If

        _schematics_control.Focus()

        ' The track bar is enabled only while the frame is shown. This stays in sync even during
        ' load, since the update happens before the underLoad exit.
        TrackBar.Enabled = ToolStripButtonShowFrame.Checked

        If underLoad Then
            Exit Sub
        End If

        If FromLayersCombo Then
            Exit Sub
        Else
            ' Layer "0" and a missing active layer never get a frame.
            If _schematics_control._ptr_root._active_layer Is Nothing OrElse _schematics_control._ptr_root._active_layer.Name = "0" Then
                Exit Sub
            End If
        End If


        Dim _active_layer_text As String = _schematics_control.vdfBaseControl.ActiveDocument.ActiveLayer.Name

        If _active_layer_text = "0" Then
            Exit Sub
        End If


        If _prev_frame_indexes.ContainsKey(_active_layer_text) Then

            ' Choosing the same paper size again for the same layer does nothing, unless
            ' __NeedsUpdateFrameIndex asks for an update. The first change on a layer records its
            ' index and goes ahead.
            If _prev_frame_indexes.Item(_active_layer_text) = ToolStripComboBoxPaperSize.SelectedIndex AndAlso Not __NeedsUpdateFrameIndex AndAlso sender Is ToolStripComboBoxPaperSize Then
                Exit Sub
            End If
        Else
            _prev_frame_indexes.Add(_active_layer_text, ToolStripComboBoxPaperSize.SelectedIndex)
        End If


        Dim __old_XUndo As Integer

        If mainUnderUndoRedo = False Then
            ' Each undo item stores the value from before the change. For the toggle that is the
            ' negation of its new Checked state. For the combo it is the frame size stored for the
            ' active layer.
            If sender Is ToolStripButtonShowFrame Then
                __old_XUndo = BeginUndo("Frame Show", False, False)

                AddUndoItem(New MainVariableUndoAction(Me, ToolStripButtonShowFrame, Not ToolStripButtonShowFrame.Checked, LayersComboBox.SelectedItem, True))

            ElseIf sender Is ToolStripComboBoxPaperSize Then
                __old_XUndo = BeginUndo("Page Size", False, False)
                AddUndoItem(New MainVariableUndoAction(Me, ToolStripComboBoxPaperSize, _schematics_control._ptr_root._layers_frames_dictionary.Item(_schematics_control._ptr_root._active_layer)._frame_size, LayersComboBox.SelectedItem, True))
            End If
        End If


        ' UpdateFrame also stores the new paper index for the layer, and the early-exit test above
        ' compares against that stored value.
        UpdateFrame()

        If sender Is ToolStripButtonShowFrame AndAlso ToolStripButtonShowFrame.Checked AndAlso Not mainUnderUndoRedo Then
            ' A frame that was just switched on by the user is selected, but not when it was
            ' turned on by undo or redo.
            _schematics_control.SelectFrameOfPage()
        End If

        Dim objAct As MiviTro.Professional.vdObjects.vdDocument = _schematics_control.vdfBaseControl.ActiveDocument
        Dim theLayer As MiviTro.Professional.vdPrimaries.vdLayer
        If ToolStripButtonShowFrame.Checked Then
            theLayer = _schematics_control._ptr_root._active_layer
        End If
        objAct.Redraw(True)


        If mainUnderUndoRedo = False Then
            If sender Is ToolStripButtonShowFrame OrElse sender Is ToolStripComboBoxPaperSize Then
                ' Closes the undo step opened above, using the same sender test, so that BeginUndo
                ' and EndUndo always come in pairs.
                EndUndo(__old_XUndo)
            End If
        End If

        ' The project is marked dirty only once loading has finished.
        If flag_load Then
            isSave = "*"
        End If


    End Sub

    ''' <summary>
    ''' The frame is rebuilt from the paper-size index, the track bar and the show-frame state.
    ''' Nothing is done when the layers combo is empty or has nothing selected.
    ''' </summary>
    Public Sub UpdateFrame()
        If LayersComboBox.Items.Count = 0 OrElse LayersComboBox.SelectedIndex < 0 Then
            Exit Sub
        End If

        Dim _file As String = ""
        Dim _paper_scale As Double = 1
        Dim _scale_factor As Double


        Dim theLayerText As String = _schematics_control.vdfBaseControl.ActiveDocument.ActiveLayer.Name

        _frame_file_and_scale_from_index(ToolStripComboBoxPaperSize.SelectedIndex, _file, _paper_scale)


        ' Records the index for the active layer, so that later identical choices can be skipped.
        _prev_frame_indexes.Item(theLayerText) = ToolStripComboBoxPaperSize.SelectedIndex
        _scale_factor = _frame_scale_factor_from_paper_scale(_paper_scale)
        _scale_factor = 0.25

        Dim _font_scale As Single = 1
        ' The final scale is the value at this point times 1 + value / 10 whenever the track bar
        ' is above 1. For example, track bar 5 gives 0.25 * 1.5 = 0.375.
        If TrackBar.Value > 1 Then
            _font_scale = (1 + TrackBar.Value / 10)
        End If

        _scale_factor *= _font_scale

        __schematics_control._ptr_root._update_frame_figure(_file, ToolStripComboBoxPaperSize.SelectedItem.ToString, _scale_factor, ToolStripButtonShowFrame.Checked, True)

        ' Project information is written into the frame after the frame figure has been rebuilt.
        SetProjectInfoToFrame()

    End Sub

    ''' <summary>
    ''' Each main form's project data is looked up using the form itself as the key.
    ''' </summary>
    Public ReadOnly Property ProjectData As ProjectData
        Get
            Return ElectricalOMCommon.Functions._GlobalData.ProjectsData.Item(Me)
        End Get
    End Property


    Public Sub _update_trackbar(_value As Integer) Handles _TreeView1.NeedsTrackBarUpdate
        ' Setting Value raises ValueChanged when the value actually changes, so
        ' TrackBar_ChangeValue runs afterwards.
        TrackBar.Value = _value
        TrackBar.Update()
    End Sub

    Private Sub TrackBar_ChangeValue(sender As Object, e As EventArgs) Handles TrackBar.ValueChanged

        ' As with paper sizes, layer "0" and a missing active layer are ignored.
        If _schematics_control._ptr_root._active_layer Is Nothing OrElse _schematics_control._ptr_root._active_layer.Name = "0" Then
            Exit Sub
        End If

        Dim theLayerText As String = _schematics_control.vdfBaseControl.ActiveDocument.ActiveLayer.Name

        If theLayerText = "0" Then
            Exit Sub
        End If

        _schematics_control.Focus()


        If underLoad Then
            Exit Sub
        End If


        Dim __old_XUndo As Integer

        If mainUnderUndoRedo = False Then

            ' An undo step is opened only for real track bar changes that are not suppressed. It
            ' stores the value previously kept for the active layer.
            If sender Is TrackBar And Not _schematics_control._ptr_root._suppress_change_of_frame Then
                __old_XUndo = BeginUndo("Frame Scale", False, False)

                AddUndoItem(New MainVariableUndoAction(Me, TrackBar, _schematics_control._ptr_root._layers_trackbar_values_dictionary.Item(_schematics_control._ptr_root._active_layer), LayersComboBox.SelectedItem, True))
            End If
        End If

        ' Stores the new value for the active layer, between BeginUndo and EndUndo, so that it
        ' belongs to the same undo step.
        __schematics_control._ptr_root._set_trackbar_value(TrackBar.Value)

        If mainUnderUndoRedo = False Then
            If sender Is TrackBar And Not _schematics_control._ptr_root._suppress_change_of_frame Then
                EndUndo(__old_XUndo)
            End If
        End If


        ' The frame is rebuilt only when a paper size is selected and frame changes are not
        ' suppressed. _underTrackBar marks the duration of that nested call.
        If ToolStripComboBoxPaperSize.SelectedIndex < 0 OrElse _schematics_control._ptr_root._suppress_change_of_frame Then
        Else

            _underTrackBar = True
            ToolStripComboBoxPaperSize_SelectedIndexChanged(sender, e)
            _underTrackBar = False

        End If

        ' Marks the project dirty once loading has finished, in the same way as the paper-size
        ' handler.
        If flag_load Then
            isSave = "*"
        End If


    End Sub


End Class
