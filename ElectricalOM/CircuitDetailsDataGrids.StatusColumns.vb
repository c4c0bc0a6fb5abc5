Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports MiviTro.Actions

Imports MiviTro.Serialize
Imports MiviTro.Render
Imports MiviTro.Geometry

Imports System.Security.Cryptography
Imports GemBox.Spreadsheet

Imports System.Runtime.CompilerServices
Imports System.Threading
Imports MathNet.Numerics.Integration
Imports MathNet.Numerics.Statistics
Imports System.ComponentModel
Imports DevExpress.XtraRichEdit.API.Native
Imports MathNet.Numerics
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTab.ViewInfo
Imports MiviTro.Geometry.FitNurbs
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevExpress.XtraBars


Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl


#Region "Defs"


#End Region


    ''' <summary>
    ''' Appends the ElStatus and ElStatusComment columns to the load grid.
    ''' </summary>
    Private Sub AddStatusColumns()
        Dim dg = Me.DataGridViewLoad
        If dg Is Nothing Then Return

        Dim Cols() As (name As String, txt As String, w As Integer) = {
            (CircuitDetailsDataGrids.ColStatus, "Status", 110),
            (CircuitDetailsDataGrids.ColStatusComment, "Status comment", 180)}

        For Each c In Cols
            'Both columns are read-only: the header button of each column
            'applies a status or a comment to the selection (StatusHeader_Click).
            Dim StatusHead As New DatagridViewButtonHeaderCell
            With StatusHead
                .Text = c.txt
            End With
            Dim text As New System.Windows.Forms.DataGridViewTextBoxColumn() With {
                .Name = c.name,
                .Width = c.w,
                .ReadOnly = True,
                .SortMode = DataGridViewColumnSortMode.NotSortable,
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None,
                .Resizable = DataGridViewTriState.[False]
            }
            ' The caption lives in the header cell's Text. SetStatusHeaderText updates that and
            ' leaves HeaderText alone for this cell type.
            text.HeaderCell = StatusHead
            text.HeaderText = ""
            text.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
            dg.Columns.Add(text)
            ' Both columns share one handler, which tells them apart by column name.
            AddHandler StatusHead.ButtonCheckedChanged, AddressOf StatusHeader_Click
        Next
    End Sub
    ''' <summary>
    ''' Fills the Status and Status comment columns of the load grid
    ''' rows from the live circuit elements (spares are skipped),
    ''' resolving the status label and cell color through the element's
    ''' status. Keyed on the live <see cref="element"/> - never on the
    ''' grid cell text.
    ''' </summary>
    Friend Sub FillStatusColumns()
        'The arc flash calculation browser, an almost identical form, does not support the status register and columns.
        If _IsArcFlash Then Return
        ' Nothing has been loaded into the grids yet.
        If Me.DataGridViewLoad Is Nothing OrElse Me.ElemetsRows Is Nothing Then Return
        If Not Me.ElemetsRows.ContainsKey(Me.DataGridViewLoad) Then Return

        Dim dg = Me.DataGridViewLoad
        If Not dg.Columns.Contains(CircuitDetailsDataGrids.ColStatus) Then Return   'attach hasn't added the columns yet

        ' Any language other than "_en" gets the Greek headers. Headers are set on every fill so a
        ' language change shows.
        Dim isEn = (Electrical2OMeditionFunctions.lang = "_en")
        SetStatusHeaderText(dg.Columns(CircuitDetailsDataGrids.ColStatus), If(isEn, "Status", "Κατάσταση"))
        SetStatusHeaderText(dg.Columns(CircuitDetailsDataGrids.ColStatusComment), If(isEn, "Status comment", "Σχόλιο κατάστασης"))

        For Each kvp As KeyValuePair(Of ElectricalOMCommon.Tree.TreeNode, Integer) In Me.ElemetsRows(Me.DataGridViewLoad)
            Dim ri = kvp.Value
            ' Skips mapped indexes that no longer exist in the grid.
            If ri < 0 OrElse ri >= dg.Rows.Count Then Continue For
            Dim row = dg.Rows(ri)
            Dim el = kvp.Key
            ' Spare rows get no status value and keep whatever their cells hold.
            If TypeOf el Is ElectricalOMCommon.spare Then Continue For

            'Value and color come from the element's current live state.
            Dim st = el.StatusInfo()
            Dim statusCell = row.Cells(CircuitDetailsDataGrids.ColStatus)
            ' A missing status, or one with an empty name, shows the undefined label.
            statusCell.Value = If(st IsNot Nothing AndAlso Not String.IsNullOrEmpty(st.Name),
                st.Name, ElementStatus.UndefinedName())
            ColourStatusCell(statusCell, StatusCellColor(el))
            ' A null comment shows as an empty cell.
            row.Cells(CircuitDetailsDataGrids.ColStatusComment).Value = If(el._StatusComment, "")
        Next

        ' Column 1 of every grid is coloured after the status values are written.
        ColourCircuitCellsByStatus()
    End Sub

    ''' <summary>
    ''' Sets the text of a datagridview column's header regardless of
    ''' whether its header cell is the themed button variant
    ''' (DatagridViewButtonHeaderCell) or plain, writing only on an
    ''' actual change.
    ''' </summary>
    Private Shared Sub SetStatusHeaderText(c As System.Windows.Forms.DataGridViewColumn, text As String)
        Dim bh = TryCast(c.HeaderCell, DatagridViewButtonHeaderCell)
        If bh IsNot Nothing Then
            ' Writes only when the text differs.
            If bh.Text <> text Then bh.Text = text : Return
        ElseIf c.HeaderText <> text Then
            c.HeaderText = text
        End If
    End Sub
    ''' <summary>
    ''' The live circuit elements under the main grid's row selection.
    ''' Stable across reload/reindex, unlike cell coordinates; spare
    ''' rows (non elements) are skipped.
    ''' </summary>
    Friend Function StatusSelectedNodes() As List(Of ElectricalOMCommon.Tree.TreeNode)
        Dim lst As New List(Of ElectricalOMCommon.Tree.TreeNode)
        ' Only whole selected rows count. Cells selected without their row give no targets.
        For Each dgr As System.Windows.Forms.DataGridViewRow In Me.DataGridViewLoad.SelectedRows
            Dim el As Object = getElementFromRow(dgr.Index, Me.DataGridViewLoad)
            If el Is Nothing OrElse TypeOf el Is ElectricalOMCommon.spare Then Continue For
            If Not TypeOf el Is ElectricalOMCommon.element Then Continue For
            ' Several selected rows can map to the same element, so each element is collected only
            ' once.
            If Not lst.Contains(el) Then lst.Add(el)
        Next
        Return lst
    End Function

    Private Sub StatusHeader_Click(sender As Object,
                                   e As DataGridViewButtonHeaderCellEventArgs)
        Dim bh = TryCast(sender, DatagridViewButtonHeaderCell)
        If bh Is Nothing OrElse bh.DataGridView Is Nothing Then Return
        ' A header cell that is not attached to a column reports a negative index.
        If bh.ColumnIndex < 0 Then Return

        Dim dg = bh.DataGridView
        Dim colName = dg.Columns(bh.ColumnIndex).Name
        Dim targets = StatusSelectedNodes()
        ' With nothing applicable selected, a header click does nothing and no popup opens.
        If targets.Count = 0 Then Return

        If colName = CircuitDetailsDataGrids.ColStatusComment Then
            Me._main.SetElementStatusComment(targets)
        Else
            'The status column shows a popup of the statuses
            'right under its header.
            Dim r = dg.GetCellDisplayRectangle(bh.ColumnIndex, -1, False)
            ShowStatusMenu(dg, targets, New Point(r.Left, r.Bottom))
        End If
    End Sub

    ''' <summary>
    ''' Popup of available statuses applied to the given elements.
    ''' First item "Undefined" clears the status.
    ''' </summary>
    Friend Sub ShowStatusMenu(dg As DataGridView,
                              targets As List(Of ElectricalOMCommon.Tree.TreeNode),
                              at As Point)
        ' With no targets, no menu is shown.
        If targets Is Nothing OrElse targets.Count = 0 Then Return

        Dim cms As New ContextMenuStrip

        Dim apply = Sub(statusId As Integer)
                        ' A status id of zero or below means no status. Clearing the status also
                        ' wipes the comment, while setting a status leaves the comment as it is.
                        Dim wasCleared = (statusId <= 0)
                        ' main sets the status on every target in one undo step and refreshes
                        ' the tree, the editors and this grid.
                        Me._main.SetElementStatus(statusId, targets)
                        If wasCleared Then Me._main.SetElementStatusCommentText("", targets)
                    End Sub

        'The "undefined" entry (statusId <= 0) clears the status.
        AddHandler cms.Items.Add(ElementStatus.UndefinedName()).Click, Sub() apply(0)
        For Each es As ElementStatus In Me._main.ProjectData.GetElementStatuses()
            ' Copy the id into a local so each menu item's handler applies its own status.
            Dim sid = es.Id
            AddHandler cms.Items.Add(es.Name, main.StatusSwatch(es)).Click, Sub() apply(sid)
        Next

        AddHandler cms.Closed, Sub(s, t)
                                   dg.BeginInvoke(New MethodInvoker(Sub() cms.Dispose()))
                               End Sub
        cms.Show(dg, at)
    End Sub

    Private Sub ColourStatusCell(cell As System.Windows.Forms.DataGridViewCell, back As Color)
        ColourCell(cell, back)
    End Sub

    ''' <summary>
    ''' Status color of a node, or Color.Empty when it has none.
    ''' </summary>
    Private Shared Function StatusCellColor(n As ElectricalOMCommon.Tree.TreeNode) As Color
        If n Is Nothing Then Return Color.Empty
        ' No status info gives Color.Empty, which clears the cell's colouring.
        Dim st = n.StatusInfo()
        Return If(st Is Nothing, Color.Empty, st.StatusColor)
    End Function

    ''' <summary>
    ''' Colors column 1 of every circuit grid row by its element's
    ''' status; the load densities grid uses the DB of each row's
    ''' space row. Clears the colors when the coloring is turned off.
    ''' </summary>
    Friend Sub ColourCircuitCellsByStatus()
        If Me._IsArcFlash Then Return
        If Me._main Is Nothing OrElse Me.ElemetsRows Is Nothing Then Return

        ' When colouring is off, every tracked cell gets Color.Empty, which resets it.
        Dim enabled = Me._main.StatusColoringOn
        For Each dg As DataGridView In Me.Dgs
            ' A grid with a single column has no column 1 to colour.
            If dg.Columns.Count <= 1 Then Continue For
            ' Rows of this grid map to space rows rather than elements, so each row is coloured by
            ' its space row's DB.
            If dg Is Me.DataGridViewLoadDensities Then
                For Each kvp As KeyValuePair(Of Integer, SpaceRow) In Me.DicRowIndexSpaceRow
                    ' Space-row indexes can run past the rows the grid currently has.
                    If kvp.Key < dg.Rows.Count Then
                        ColourCell(dg.Rows(kvp.Key).Cells(1),
                            If(enabled, StatusCellColor(kvp.Value.DB), Color.Empty))
                    End If
                Next
            ElseIf Me.ElemetsRows.ContainsKey(dg) Then
                For Each kvp As KeyValuePair(Of ElectricalOMCommon.Tree.TreeNode, Integer) In Me.ElemetsRows(dg)
                    If kvp.Value >= 0 AndAlso kvp.Value < dg.Rows.Count Then
                        ColourCell(dg.Rows(kvp.Value).Cells(1),
                            If(enabled, StatusCellColor(kvp.Key), Color.Empty))
                    End If
                Next
            End If
        Next
        'Evict dead or detached cells - after a grid rebuild the cells
        'of dropped or re-added columns became unreachable unbeknownst
        'to this collection, so any clearing by it is incomplete
        Me._statusColoured.RemoveWhere(
            Function(c) c.DataGridView Is Nothing OrElse c.RowIndex < 0)
    End Sub

    ''' <summary>
    ''' Colors a cell's back and fore colors, also for the selection
    ''' highlight. Colors are written only on change so a repaint does
    ''' not invalidate the cell again. The cell is tracked so the
    ''' coloring can be cleared later; an empty color clears only cells
    ''' tracked here.
    ''' </summary>
    Private Sub ColourCell(cell As System.Windows.Forms.DataGridViewCell,
                           back As Color)
        If back.IsEmpty Then
            'Reset only when we had coloured the cell, otherwise a
            'style that was never ours is left untouched.
            If Me._statusColoured.Remove(cell) Then
                Dim s = cell.Style
                s.BackColor = Color.Empty
                s.ForeColor = Color.Empty
                s.SelectionBackColor = Color.Empty
                s.SelectionForeColor = Color.Empty
            End If
            Return
        End If

        'HashSet<T>.Add returns false for known cells, so membership
        'and insert come in a single pass instead of contains then add.
        Me._statusColoured.Add(cell)
        Dim st = cell.Style
        Dim fore = ContrastingText(back)
        If st.BackColor <> back Then st.BackColor = back
        If st.ForeColor <> fore Then st.ForeColor = fore
        ' A slightly darker shade keeps coloured cells recognisable when selected. The text colour
        ' is worked out again because the darker back can change which text colour reads better.
        Dim selBack = System.Windows.Forms.ControlPaint.Dark(back, 0.1F)
        If st.SelectionBackColor <> selBack Then st.SelectionBackColor = selBack
        Dim selFore = ContrastingText(selBack)
        If st.SelectionForeColor <> selFore Then st.SelectionForeColor = selFore
    End Sub

    ''' <summary>
    ''' Black or white , whichever readability demands.
    ''' </summary>
    Private Shared Function ContrastingText(back As Color) As Color
        Dim lin = Function(c As Integer) As Double
                      Dim x = c / 255.0
                      ' Converts an sRGB channel to linear light before weighting. For example,
                      ' 128 gives x ≈ 0.502, which becomes about 0.216.
                      Return If(x <= 0.03928, x / 12.92, ((x + 0.055) / 1.055) ^ 2.4)
                  End Function
        ' These are the relative-luminance weights, so green counts far more than blue.
        Dim l = 0.2126 * lin(back.R) + 0.7152 * lin(back.G) + 0.0722 * lin(back.B)
        Dim White As Color = Color.White
        Dim Black As Color = Color.Black   'https://web.dev/articles/color-contrast-accessibility
        ' 0.179 is where contrast against black equals contrast against white: (L+0.05)/0.05 =
        ' 1.05/(L+0.05) gives L ≈ 0.179. Mid grey (128,128,128) has L ≈ 0.216, so it gets black
        ' text.
        Return If(l > 0.179, Black, White)
    End Function


End Class
