' Draws a revisions table from the project's revision list, either into the active layout or into
' schematic or plan content. It also handles the main form's tab switching, auto/manual board
' layout, the distribution layout command, calculation options and the warnings grid. Calculation
' options work in two steps: each Click handler records a MainVariableUndoAction inside an undo
' group, and the matching CheckedChanged handler does the recalculation and stores the option in
' ProjectData. The warnings grid is rebuilt from every supply node in TreeView1. Its rows are read
' back by index through the form-level warning_elements and Warning_commendation lists.
Option Strict Off

Imports Microsoft.VisualBasic.ApplicationServices
Imports ElectricalOM.ElectricalOMDataSetTableAdapters
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports System.Runtime.InteropServices
Imports MiviTro.Professional.Constants.WindowCodes
Imports MiviTro.Professional.Utilities
Imports System.Runtime.InteropServices.ComTypes
Imports DevExpress.XtraPrinting
Imports ElectricalOM.JalnoRix
Imports ElectricalOM.CyriRo
Imports System.IO.Compression
Imports ElectricalOM.VDFObjects
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraEditors
Imports System.Drawing.Printing
Imports System.Net.Sockets
Imports VDF_SchematicDocuments
Imports VDF_SchematicPolycontourTypes
Imports VDF_gExtendedPrimitives
Imports MiviTro.Professional.vdPrimaries.SubEntityEditorEventArgs
Imports MiviTro.Professional.vdPrimaries.SubEntityEditingAction
Imports MiviTro.Professional.vdSelection
Imports PelmeRa

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner

    ''' <summary>
    ''' Builds three text columns (Revision, RevisionBy, RevisionDate) with one row per project
    ''' revision, then frames them with a rectangle and a "Revisions" title bar. In a schematic or
    ''' plan document the figures go to PlaceSchematicContent or PlacePlanContent and replace target
    ''' if one is found. Otherwise they are added to the active layout and the user places them
    ''' interactively.
    ''' </summary>
    Public Sub AddRevisionsToPage(ByVal doc As vdDocument, Optional ByVal target As CustomVDFObjects.Schematic.SchematicContentFigure = Nothing)


        ' X origin of the column being drawn; it is advanced after each column from the total
        ' width of the selection so far.
        Dim current_x As Double = 0
        Dim sel As New vdSelection

        ' Text height and the unit for every spacing. With 0.5, row n sits at y = -n, so rows fall
        ' at 0, -1, -2, and the frame margin is 0.5.
        Dim ct As Double = 0.5
        Dim target_layers As List(Of vdLayer) = Nothing
        ' Only the schematics control's active document gets page layers; any other document
        ' leaves target_layers Nothing.
        If doc Is _schematics_control.ActiveDoc Then
            target_layers = GetSchematicPageLayers()
        End If

        Dim is_plan As Boolean = Not PlanIfBuilt Is Nothing AndAlso doc Is Plan.ActiveDoc

        ' "Schematic" covers both cases where figures are handed to a content placer rather than
        ' drawn straight into the layout.
        Dim is_schematic As Boolean = target_layers IsNot Nothing OrElse is_plan

        ' Each figure always joins sel, which later gives the table's bounding box and the moved
        ' or placed set. It is added to the layout only in the non-schematic case, because the
        ' placers take the bare figures.
        Dim add_figure As New _add_figure(Of vdFigure)(
            Sub(fig As vdFigure)
                If Not is_schematic Then doc.ActiveLayOut.Entities.AddItem(fig)
                sel.AddItem(fig, True, vdSelection.AddItemCheck.Nochecking)
            End Sub)

        ' When the caller gives no target, an existing revisions block is looked up so that
        ' PlacePlanContent or PlaceSchematicContent can work on it instead of creating a second
        ' one.
        If is_plan AndAlso target Is Nothing Then
            target = Plan.FindPlanContent("PlanRevisions", doc.ActiveLayer)
        ElseIf is_schematic AndAlso target Is Nothing Then
            target = FindSchematicContent("Revisions", target_layers, Nothing)
        End If

        Dim orth As Boolean = doc.OrthoMode
        ' Ortho mode is switched off with undo recording suspended, so the toggle stays out of the
        ' undo history; the saved value is restored the same way at the end.
        doc.UndoHistory.PushEnable(False)
        doc.OrthoMode = False
        doc.UndoHistory.PopEnable()
        doc.ActionRemoveAll(True)

        ' Opens the undo group that wraps every figure created below; it is closed after placement
        ' or moving.
        doc.UndoHistory.StoreUndoGroup(True, "All Symbols Legend")
        Dim nrev As Integer = 0
        For Each rev As ElectricalOMCommon.ProjectInfo.ProjectRevision In ProjectData.ProjectInfo.ProjectRevisions
            Dim txt As New vdMText(doc, rev.Revision, New gPoint(current_x, (-1 * nrev) * ((2 * ct))), ct)
            add_figure.Invoke(txt)
            nrev += 1
        Next

        ' Vertical divider ct to the right of everything drawn so far, running from the
        ' selection's upper-right corner down to its lower-right corner. With no revisions, sel is
        ' empty and no divider is drawn.
        If sel.Count > 0 Then
            Dim lin As New vdLine(doc,
                                  New gPoint(sel.GetBoundingBox.Max + New gPoint(ct, 0)),
                                  New gPoint(sel.GetBoundingBox.LowerRight + New gPoint(ct, 0)))
            add_figure.Invoke(lin)
        End If
        ' The divider is already in sel, so the width includes it. When the table starts at x=0
        ' with a column of width W, the divider is at W+0.5 and the next column starts at W+1.
        current_x = sel.GetBoundingBox.Width + ct

        nrev = 0
        For Each rev As ElectricalOMCommon.ProjectInfo.ProjectRevision In ProjectData.ProjectInfo.ProjectRevisions
            Dim txt As New vdMText(doc, rev.RevisionBy, New gPoint(current_x, (-1 * nrev) * ((2 * ct))), ct)
            add_figure.Invoke(txt)
            nrev += 1
        Next
        If sel.Count > 0 Then
            Dim lin As New vdLine(doc,
                                  New gPoint(sel.GetBoundingBox.Max + New gPoint(ct, 0)),
                                  New gPoint(sel.GetBoundingBox.LowerRight + New gPoint(ct, 0)))
            add_figure.Invoke(lin)
        End If
        current_x = sel.GetBoundingBox.Width + ct

        nrev = 0
        For Each rev As ElectricalOMCommon.ProjectInfo.ProjectRevision In ProjectData.ProjectInfo.ProjectRevisions
            Dim txt As New vdMText(doc, rev.RevisionDate,
                               New gPoint(current_x, (-1 * nrev) * ((2 * ct))), ct)
            add_figure.Invoke(txt)
            nrev += 1
        Next

        ' Grows the bounding box by ct on every side, so the frame clears the text by 0.5 units.
        If sel.Count > 0 Then
            Dim bx As New Box(sel.GetBoundingBox)
            bx.AddPoint(bx.Min - New gPoint(ct, ct))
            bx.AddPoint(bx.Max + New gPoint(ct, ct))
            Dim r As New vdRect(doc, bx.Min, bx.Width, bx.Height, 0)
            add_figure.Invoke(r)

            ' Title bar of height 2ct whose origin is the frame's upper-left corner, so it sits on
            ' top of the frame rather than inside it.
            Dim title As New vdRect(doc, bx.UpperLeft, bx.Width, 2 * ct, 0)
            add_figure.Invoke(title)
            ' Title text is centred horizontally at the bar's midpoint and raised by ct/2.
            Dim text As New vdMText(doc, "Revisions", title.BoundingBox.MidPoint + New gPoint(0, ct / 2), ct)
            text.HorJustify = VdConstHorJust.VdTextHorCenter
            add_figure.Invoke(text)

            If Not is_schematic Then
                ' Moves the table to the centre of the view before the interactive move, so the
                ' user starts placing it from the visible area.
                doc.CommandAction.CmdMove(sel, sel.GetBoundingBox.MidPoint, doc.ViewCenter)
            End If
        End If

        ' Copies the selection into a plain list, the form the placers take.
        If is_schematic Then
            Dim figures As New List(Of vdFigure)
            For Each ent As vdFigure In sel
                figures.Add(ent)
            Next
            If is_plan Then
                Plan.PlacePlanContent(figures, "PlanRevisions", "",
                                      target, If(Not target Is Nothing, target.Layer, doc.ActiveLayer), Plan.UnitFactor, Nothing, True)
            Else
                ' Schematic content goes on the last layer returned by GetSchematicPageLayers, at
                ' scale 1.
                PlaceSchematicContent(figures, "Revisions", "",
                              target, target_layers(target_layers.Count - 1), 1, Nothing)
            End If
        Else
            ' Interactive move anchored at the table's lower-right corner. If CmdMove returns
            ' False, the figures already added to the layout are marked deleted rather than left
            ' in place.
            If Not doc.CommandAction.CmdMove(sel, sel.GetBoundingBox.LowerRight, "USER") Then
                For Each ent As vdFigure In sel
                    ent.Deleted = True
                Next
            End If
        End If
        ' Closes the undo group opened above, before redraw and before ortho mode is restored.
        doc.UndoHistory.StoreUndoGroup(False, "All Symbols Legend")
        doc.Redraw(True)

        doc.UndoHistory.PushEnable(False)
        doc.OrthoMode = orth
        doc.UndoHistory.PopEnable()
    End Sub

    ''' <summary>
    ''' The property grid pg is a single control that is moved between containers. On the properties
    ''' tab it is re-parented and docked to fill; on every other tab it is parked by removePg. The
    ''' templates tab is initialised lazily, only while TemplatesControl.firstInit is False.
    ''' </summary>
    Private Sub TabControl1_Selected(sender As System.Object, e As System.Windows.Forms.TabControlEventArgs) Handles TabControl1.Selected
        If TabControl1.SelectedTab Is TabPageProperties Then
            _schematics_control.pg.Parent.Controls.Remove(_schematics_control.pg)
            SplitContainerPropertiesTab.Panel2.Controls.Add(_schematics_control.pg)
            _schematics_control.pg.Dock = DockStyle.Fill
        Else
            removePg()
        End If

        ' Tag is compared to a string under Option Strict Off; a tab with no Tag simply fails the
        ' test.
        If Not TabControl1.SelectedTab Is Nothing AndAlso TabControl1.SelectedTab.Tag = "Templates" AndAlso TemplatesControl.firstInit = False Then
            TemplatesControl.init()
        End If
    End Sub
    ''' <summary>
    ''' Detaches pg from wherever it sits and shrinks it to 1x1 at (-10,-10) in
    ''' SplitContainer1.Panel1. This keeps it parented on the form but outside the visible area.
    ''' </summary>
    Public Sub removePg()
        If Not _schematics_control.pg.Parent Is Nothing Then _schematics_control.pg.Parent.Controls.Remove(_schematics_control.pg)
        _schematics_control.pg.Dock = DockStyle.None
        _schematics_control.pg.Width = 1 : _schematics_control.pg.Height = 1
        SplitContainer1.Panel1.Controls.Add(_schematics_control.pg)
        _schematics_control.pg.Location = New Point(-10, -10)
    End Sub

    ''' <summary>
    ''' Applies the toolbar's auto/manual layout state to every selected board. While
    ''' UnderTreeSelect or AutoLayoutModeBypass is set, changing Checked only changes the button.
    ''' </summary>
    Private Sub ToolStripButtonAutoMode_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonAutoLayoutMode.CheckedChanged
        If UnderTreeSelect Then Return
        If AutoLayoutModeBypass Then Return

        Dim new_auto As Boolean = ToolStripButtonAutoLayoutMode.Checked
        Dim boards = _selected_boards(False, False)
        If boards.Count = 0 Then Return

        ' Redraw is suspended and an undo block opened before any board changes. They are closed
        ' in reverse order after the loop so all boards undo as one step and repaint once.
        Dim su = _schematics_control._ptr_root.DisableRedraw
        Dim undo_key As Integer
        TreeView1._RaiseNeedsBeginUndo(If(new_auto, "Auto mode layout", "Manual mode layout"), False, undo_key)

        For Each t As ElectricalOMCommon.Tree.TreeNode In boards
            ' A failure on one board is swallowed so the remaining boards are still switched and
            ' the undo and redraw calls after the loop still run.
            Try
                ' The type test reads Tag, while _set_board_layout_mode casts ExtendedTag to
                ' CircuitOM.
                If Not t.Tag Is Nothing AndAlso TypeOf (t.Tag) Is Primitives.CircuitOM Then
                    _set_board_layout_mode(t, new_auto)
                End If
            Catch ex As Exception

            End Try
        Next
        TreeView1._RaiseNeedsEndUndo(undo_key)
        _schematics_control._ptr_root.EnableRedraw(su, True)
    End Sub
    ''' <summary>
    ''' Switches one circuit between manual and automatic layout. A custom feeder whose conductor is
    ''' straightened is a special case: going manual un-straightens it first, and going auto leaves
    ''' the circuit untouched.
    ''' </summary>
    Private Sub _set_board_layout_mode(node As ElectricalOMCommon.Tree.TreeNode, auto As Boolean)
        Dim c = CType(node.ExtendedTag, Primitives.CircuitOM)

        Dim old_is_manual As Boolean = c.IsManualMode

        Dim customf = TryCast(c.Internal, VDFTypes.CustomFeeder)
        ' True only for a CustomFeeder whose ConductorStraightened is set; every other circuit
        ' type gives False.
        Dim feeder_straightened As Boolean = (Not customf Is Nothing AndAlso customf.ConductorStraightened)

        If Not auto Then
            If feeder_straightened Then
                ' _check_undo is called before the polyline of the first conductor is changed, so
                ' that change is recorded in the open undo block.
                c._check_undo()
                CType(c.Conductor(0).Internal, VDFTypes.PolyLine).Straightened = False


            End If

            c.IsManualMode = True
            Return
        End If

        ' For a straightened feeder, IsManualMode is not changed at all. Other circuits are set to
        ' auto even if they already were.
        If Not feeder_straightened Then
            c.IsManualMode = False
        Else
            Return
        End If


        'old manual to maked to auto
        'a specific feeder ex geothermia  is straightened on conductors, thats why it is not changed
        'needs to raize the layout and unstraignten
        If old_is_manual Then
            Dim sb = TryCast(c, Primitives.SwitchBoardOM)
            If Not sb Is Nothing Then
                sb.RaiseNeedLayout()
            Else
                If Not c.Group Is Nothing Then
                    c.Group._SendForLayout(node.ExtendedTag)
                Else
                    _schematics_control._ptr_root.Layout()
                End If
            End If

            _straighten_laid_out_from(node, 0)
        End If
    End Sub

    ''' <summary>
    ''' Runs the distribution-board presentation only when an active supply with at least one child
    ''' node exists. Otherwise it shows an error box. It also stops if
    ''' ShowAnyWarningMessageForReportsContinue returns False.
    ''' </summary>
    Private Sub ToolStripButtonDbLyout_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonDbLyout.Click
        Dim can As Boolean = True
        If ActiveSupply Is Nothing Then
            can = False
        ElseIf ActiveSupply.Nodes.Count = 0 Then
            can = False
        End If
        If Not can Then
            MessageBox.Show("No distibution circuits found!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
            Return
        End If
        If Not ShowAnyWarningMessageForReportsContinue(Nothing) Then Return

        _schematics_control._ptr_root._presentation()
    End Sub

    ''' <summary>
    ''' Option for calculating final circuits. Checking it forces an immediate recalculation through
    ''' ForceCalcElements, which is reset afterwards. Unchecking only sets NeedsRecalc. The handler
    ''' does nothing while a project is opening or before flag_load is set, so loading a project
    ''' does not trigger recalculation.
    ''' </summary>
    Private Sub ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.CheckedChanged
        If FromOpen Or flag_load = False Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        If ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.Checked Then
            ForceCalcElements = True
            updatecalcs(False)
        Else
            NeedsRecalc = True
        End If
        ForceCalcElements = False
        ProjectData.Main_UseCalcsForFinalCircuits = ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.Checked

        ' "*" marks the project as having unsaved changes.
        isSave = "*"
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Records the change as a MainVariableUndoAction built from the opposite of the item's current
    ''' Checked state, inside its own "Use calculations" undo group. The recalculation itself is
    ''' done by the CheckedChanged handler.
    ''' </summary>
    Private Sub ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.Click
        Dim calcOptionUndoGroup As Integer = BeginUndo("Use calculations", False, False)
        AddUndoItem(New MainVariableUndoAction(Me, ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem, Not ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.Checked, Nothing, False))
        EndUndo(calcOptionUndoGroup)
    End Sub

    ''' <summary>
    ''' Same pattern as the final-circuits option, for discrimination. Checking it recalculates with
    ''' ForceCalcDiscrimination raised; unchecking only sets NeedsRecalcDiscrimination.
    ''' </summary>
    Private Sub ΔιάκρυσηΛειτουργίαςToolStripMenuItem_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ΔιάκρυσηΛειτουργίαςToolStripMenuItem.CheckedChanged
        If FromOpen Or flag_load = False Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        If ΔιάκρυσηΛειτουργίαςToolStripMenuItem.Checked Then
            ForceCalcDiscrimination = True
            updatecalcs(False)
        Else
            NeedsRecalcDiscrimination = True
        End If
        ForceCalcDiscrimination = False
        ProjectData.Main_UseDiscrimination = ΔιάκρυσηΛειτουργίαςToolStripMenuItem.Checked
        isSave = "*"
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub ΔιάκρυσηΛειτουργίαςToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ΔιάκρυσηΛειτουργίαςToolStripMenuItem.Click
        Dim calcOptionUndoGroup As Integer = BeginUndo("Use Discrimination checks", False, False)
        AddUndoItem(New MainVariableUndoAction(Me, ΔιάκρυσηΛειτουργίαςToolStripMenuItem, Not ΔιάκρυσηΛειτουργίαςToolStripMenuItem.Checked, Nothing, False))
        EndUndo(calcOptionUndoGroup)
    End Sub

    ''' <summary>
    ''' Unlike the two options above, this one recalculates whether it is checked or unchecked. The
    ''' project setting is also written before updatecalcs runs, not after.
    ''' </summary>
    Private Sub ToolStripMenuItemCalcsUseCurrentLimiting_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItemCalcsUseCurrentLimiting.CheckedChanged
        If FromOpen Or flag_load = False Then Exit Sub
        ProjectData.Main_UseCurrentLimiting = ToolStripMenuItemCalcsUseCurrentLimiting.Checked
        Me.Cursor = Cursors.WaitCursor
        updatecalcs(False)
        Me.Cursor = Cursors.Default
        isSave = "*"
    End Sub
    Private Sub ToolStripMenuItemCalcsUseCurrentLimiting_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItemCalcsUseCurrentLimiting.Click
        Dim calcOptionUndoGroup As Integer = BeginUndo("Use current limiting", False, False)
        AddUndoItem(New MainVariableUndoAction(Me, ToolStripMenuItemCalcsUseCurrentLimiting, Not ToolStripMenuItemCalcsUseCurrentLimiting.Checked, Nothing, False))
        EndUndo(calcOptionUndoGroup)
    End Sub

    ''' <summary>
    ''' Rebuilds the warnings grid from all supplies for the warning categories checked in
    ''' CheckedWarnigns. It updates the "shown/total" label and restores the previous row selection
    ''' when the tree's selected node is still a warning element.
    ''' </summary>
    Private Sub ToolStripComboBoxWarningsType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripComboBoxWarningsType.SelectedIndexChanged
        If flag_load = False OrElse ActiveSupply Is Nothing Then Return

        ' Combo index 1 also checks the "show critical" button; any other index unchecks it.
        If (ToolStripComboBoxWarningsType.SelectedIndex = 1) Then
            ToolStripButtonShowCritical.Checked = True
        Else
            ToolStripButtonShowCritical.Checked = False
        End If

        ' Saves the selected row and its node before the grid is cleared, so the same row can be
        ' reselected when the grid comes back with the same row count.
        Dim selected_row_index As Integer = -1
        Dim selected_Node As ElectricalOMCommon.Tree.TreeNode = Nothing
        Dim warning_elements_count As Integer = DataGridViewErrors.Rows.Count
        If DataGridViewErrors.SelectedRows.Count > 0 Then
            selected_row_index = DataGridViewErrors.SelectedRows(0).Index
            If warning_elements.Count > selected_row_index Then
                selected_Node = warning_elements.Item(selected_row_index)
            End If
        End If
        DataGridViewErrors.SuspendLayout()
        DataGridViewErrors.Rows.Clear()
        Warning_commendation.Clear()
        warning_elements.Clear()
        ' The last combo entry shows no warnings: the grid stays empty and only the label changes,
        ' and the tree's per-supply warning lists are not rebuilt.
        If ToolStripComboBoxWarningsType.SelectedIndex = ToolStripComboBoxWarningsType.Items.Count - 1 Then
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                ToolStripButtonShowWarnings.Text = "Warnings: " & ToolStripComboBoxWarningsType.SelectedItem
            Else
                ToolStripButtonShowWarnings.Text = "Προειδοποιήσεις: " & ToolStripComboBoxWarningsType.SelectedItem
            End If
            DataGridViewErrors.ResumeLayout()
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim oldst As String = ""
        ' The status text is replaced only outside report generation and undo/redo; oldst keeps
        ' the previous text for restoring later.
        If Not ActiveSupply Is Nothing AndAlso Not (under_report Or UNDOING Or REDOING) Then
            oldst = ToolStripStatusLabel1.Text
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                ToolStripStatusLabel1.Text = ActiveSupply.Text + " : " + "Updating warning list..."
            Else
                ToolStripStatusLabel1.Text = ActiveSupply.Text + " : " + "Εμφάνιση λίστας προειδοποιήσεων..."
            End If
        End If

        StatusStrip1.Refresh()

        TreeView1.BeginUpdate()
        Dim mcount As Integer = 0

        For Each csupply As ElectricalOMCommon.supply In Me.TreeView1.Nodes
            csupply.warnings_count = 0
            csupply.Warning_commendation.Clear()
            csupply.warning_elements.Clear()
        Next

        ' Positions 0 to 5 of CheckedWarnigns map to the calculation, load, voltage-drop,
        ' discrimination, inactive and test-result warnings of each supply.
        Dim warning_indexes As New List(Of Integer)

        For j As Integer = 0 To CheckedWarnigns.Count - 1
            If CheckedWarnigns.Item(j) Then warning_indexes.Add(j)
        Next

        ' The product is nonzero only when there is at least one supply and at least one checked
        ' category.
        If Me.TreeView1.Nodes.Count * warning_indexes.Count > 0 Then
            Dim created_warnings As New List(Of DataGridViewRow)
            ' The outer loop is over categories, so grid rows are grouped by category first and by
            ' supply second. Each supply's own element and commendation lists are filled in the
            ' same pass.
            For Each wrng_index In warning_indexes
                For Each csupply As ElectricalOMCommon.supply In Me.TreeView1.Nodes
                    Dim ht As New Hashtable
                    ht.Add("supply", csupply)
                    ht.Add("index", ToolStripComboBoxWarningsType.SelectedIndex)
                    ht.Add("item", ToolStripComboBoxWarningsType.SelectedItem)
                    If wrng_index = 0 Then
                        ht.Add("warnings", csupply.CalculationWarnings)
                    ElseIf wrng_index = 1 Then
                        ht.Add("warnings", csupply.LoadWarnings)
                    ElseIf wrng_index = 2 Then
                        ht.Add("warnings", csupply.VoltageDropWarnings)
                    ElseIf wrng_index = 3 Then
                        ht.Add("warnings", csupply.DiscriminationWarnings)
                    ElseIf wrng_index = 4 Then
                        ht.Add("warnings", csupply.InActiveWarnings)
                    ElseIf wrng_index = 5 Then
                        ht.Add("warnings", csupply.TestResultsWarnings)
                    End If
                    Dim ww = CreateWarnings(ht)
                    If Not ww Is Nothing Then
                        For Each row As Object() In ww.Item("datagrid")
                            created_warnings.Add(_warning_row(row))
                        Next
                        csupply.warning_elements.AddRange(ww.Item("elements").ToArray)
                        csupply.Warning_commendation.AddRange(ww.Item("commendations").ToArray)
                    End If
                Next
            Next
            If created_warnings.Count > 0 Then
                Me.DataGridViewErrors.Rows.AddRange(created_warnings.ToArray)
            End If
        End If

        mcount = 0
        For Each csupply As ElectricalOMCommon.supply In Me.TreeView1.Nodes
            ' The total counts the "element" entries of all six categories, whether or not they
            ' are checked, so the label reads rows shown / total. For example, 3 shown out of 10
            ' gives "Warnings: 3/10". A category with no "element" entry adds 0.
            csupply.warnings_count = (If(csupply.DiscriminationWarnings.Item("element") IsNot Nothing, csupply.DiscriminationWarnings.Item("element").count, 0) + If(csupply.VoltageDropWarnings.Item("element") IsNot Nothing, csupply.VoltageDropWarnings.Item("element").count, 0) + If(csupply.LoadWarnings.Item("element") IsNot Nothing, csupply.LoadWarnings.Item("element").count, 0) + If(csupply.CalculationWarnings.Item("element") IsNot Nothing, csupply.CalculationWarnings.Item("element").count, 0) + If(csupply.InActiveWarnings.Item("element") IsNot Nothing, csupply.InActiveWarnings.Item("element").count, 0) + If(csupply.TestResultsWarnings.Item("element") IsNot Nothing, csupply.TestResultsWarnings.Item("element").count, 0))
            mcount += csupply.warnings_count
            Me.warning_elements.AddRange(csupply.warning_elements)
            Me.Warning_commendation.AddRange(csupply.Warning_commendation)
        Next

        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            ToolStripButtonShowWarnings.Text = "Warnings: " & Me.DataGridViewErrors.Rows.Count & "/" & mcount
        Else
            ToolStripButtonShowWarnings.Text = "Προειδοποιήσεις: " & Me.DataGridViewErrors.Rows.Count & "/" & mcount
        End If
        TreeView1.EndUpdate()
        DataGridViewErrors.ResumeLayout()
        If Not Me.TreeView1.SelectedNode Is Nothing AndAlso Me.warning_elements.Contains(TreeView1.SelectedNode) Then
            ' The exact previous row is restored only when the node is unchanged, the row count
            ' matches the old count and the saved index is still in range. Otherwise the row is
            ' found by the node's position in warning_elements.
            If Not selected_Node Is Nothing AndAlso selected_Node Is TreeView1.SelectedNode AndAlso DataGridViewErrors.Rows.Count = warning_elements_count AndAlso selected_row_index >= 0 AndAlso selected_row_index < DataGridViewErrors.Rows.Count Then
                DataGridViewErrors.Rows.Item(selected_row_index).Selected = True
                ' The grid is scrolled only when it is taller than 20 pixels; any exception from
                ' setting FirstDisplayedScrollingRowIndex is ignored.
                If DataGridViewErrors.Height > 20 Then
                    Try
                        DataGridViewErrors.FirstDisplayedScrollingRowIndex = selected_row_index
                    Catch ex As Exception

                    End Try
                End If
            Else
                Dim ind As Integer = Me.warning_elements.IndexOf(TreeView1.SelectedNode)
                DataGridViewErrors.Rows.Item(ind).Selected = True
                If DataGridViewErrors.Height > 20 Then
                    Try
                        DataGridViewErrors.FirstDisplayedScrollingRowIndex = ind
                    Catch ex As Exception

                    End Try
                End If
            End If
        End If

        ' When FromCalcsWarning is set, the status text is left as it is. Otherwise the saved text
        ' is restored, or, if none was saved, the active supply's label is shown.
        If FromCalcsWarning = False Then
            If oldst.Length > 0 Then
                ToolStripStatusLabel1.Text = oldst
            ElseIf Not ActiveSupply Is Nothing Then
                ToolStripStatusLabel1.Text = ActiveSupplyTxt + ActiveSupply.Text
            End If
        End If
        SelectWarningNode()

        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Returns one pair [element, commendation] for each selected grid row, in grid order. Both
    ''' items are read from warning_elements and Warning_commendation at the row's index.
    ''' </summary>
    Public Function GetSelectedWarningElement() As List(Of ArrayList)
        Dim fel As New List(Of ArrayList)
        For Each row As DataGridViewRow In DataGridViewErrors.Rows
            If row.Selected Then
                Dim ar As New ArrayList
                ar.Add(Me.warning_elements.Item(row.Index))
                ar.Add(Me.Warning_commendation.Item(row.Index))
                fel.Add(ar)
            End If
        Next
        Return fel
    End Function

End Class
