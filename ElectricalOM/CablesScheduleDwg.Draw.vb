' Builds a cable schedule either as rows of an Excel export sheet or as a drawing of text columns
' in the CAD document, over the same set of boards in `elements`. `Draw` chooses the target: with
' a sheet it writes a column layout, header rows, optional panel details and one row per element.
' Without one it calls `DrawColumn` (or `DrawColorGroup`) once per checked field, then lines the
' columns up, frames them and draws row separators. Both paths filter elements through
' `CheckElement` and use the shared `visited` set so that each element appears once. Text
' placement relies on the shared `_x`/`_y` cursor that `AddText` and `AddDoc` move down.
Imports DevExpress.Export.Xl
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports ElectricalOMCommon
Imports UKForms
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize
Imports MiviTro.Render

Partial Public Class CablesScheduleDwg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passing a sheet selects Excel output; leaving it Nothing redraws the drawing. The wait
    ''' cursor is skipped when `FromSchematicUpdate` is set, and the same flag also skips zoom and
    ''' redraw at the end.
    ''' </summary>
    Public Sub Draw(Optional excel_doc As IXlSheet = Nothing)
        If FromSchematicUpdate = False Then Me.Cursor = Cursors.WaitCursor
        Dim totals As New Dictionary(Of element, List(Of String()))
        Dim cust_list = getActiveCheckList()
        ' The order of columns created here must match the order of cells written in every later
        ' row. So the extra first column and its cells depend on the same mode/panel condition
        ' each time.
        If excel_doc IsNot Nothing Then
            IsExcel = True
            ' BoQ mode (mode index 1) on one of the first two panel entries adds a leading
            ' "Distribution Circuit" column before the checked fields.
            If ToolStripComboBoxMode.SelectedIndex = 1 AndAlso ComboBoxPanels.SelectedIndex <= 1 Then
                Using col = excel_doc.CreateColumn
                    col.WidthInPixels = 350
                    Dim format = New XlCellFormatting
                    format.Alignment = New XlCellAlignment
                    format.Alignment.HorizontalAlignment = XlHorizontalAlignment.Center
                    format.Alignment.VerticalAlignment = XlVerticalAlignment.Center
                    col.ApplyFormatting(format)
                End Using
            End If

            ' Widths are picked by comparing each checked caption with `getStringFromAny` at fixed
            ' indexes. A caption that matches none of them gets 200 pixels.
            For Each item As String In cust_list.CheckedItems
                Using col = excel_doc.CreateColumn
                    If item = getStringFromAny(6) Then
                        col.WidthInPixels = 80
                    ElseIf item = getStringFromAny(1) Then
                        col.WidthInPixels = 130
                    ElseIf item = getStringFromAny(2) Then
                        col.WidthInPixels = 100
                    ElseIf item = getStringFromAny(3) Then
                        col.WidthInPixels = 100
                    ElseIf item = getStringFromAny(12) Then
                        col.WidthInPixels = 100
                    ElseIf item = getStringFromAny(10) Then
                        col.WidthInPixels = 250
                    ElseIf item = getStringFromAny(4) Then
                        col.WidthInPixels = 250
                    ElseIf item = getStringFromAny(19) Then
                        col.WidthInPixels = 100
                    ElseIf item = getStringFromAny(20) Then
                        col.WidthInPixels = 100
                    ElseIf item = getStringFromAny(21) Then
                        col.WidthInPixels = 100
                    ElseIf item = getStringFromAny(22) Then
                        col.WidthInPixels = 100
                    ElseIf item = getStringFromAny(25) Then
                        col.WidthInPixels = 100
                    ElseIf item = getStringFromAny(26) Then
                        col.WidthInPixels = 100
                    ElseIf item = getStringFromAny(0) Then
                        col.WidthInPixels = 1000
                    Else
                        col.WidthInPixels = 200
                    End If

                    Dim format = New XlCellFormatting
                    format.Alignment = New XlCellAlignment
                    format.Alignment.HorizontalAlignment = XlHorizontalAlignment.Center
                    format.Alignment.VerticalAlignment = XlVerticalAlignment.Center
                    col.ApplyFormatting(format)

                End Using
            Next

            ' The first sheet row pairs the label "Reference" with the selected panel entry's
            ' text.
            Using rowr = excel_doc.CreateRow
                Dim format = New XlCellFormatting
                format.Alignment = New XlCellAlignment
                format.Alignment.HorizontalAlignment = XlHorizontalAlignment.Left
                rowr.ApplyFormatting(format)
                AddTextExcel("Reference", True, rowr.CreateCell)
                AddTextExcel(ComboBoxPanels.SelectedItem.ToString, False, rowr.CreateCell)
            End Using

            ' Each checked panel-detail caption is looked up among indexes 0 to 12 to find which
            ' `TxtPanel` value to write.
            If GroupBoxPanelDetails.Enabled AndAlso CheckBoxPanelDetails.Checked Then
                Dim db = CType(ComboBoxPanels.SelectedItem, PelmeRa.RootContainer.BoardInfo)
                For Each item As String In CheckedListBox2.CheckedItems
                    For index = 0 To 12
                        ' "Reference" is skipped because the first row already wrote it.
                        If item = getStringFromPanelDetail(index) AndAlso item <> "Reference" Then
                            Using rowr = excel_doc.CreateRow
                                Dim format = New XlCellFormatting
                                format.Alignment = New XlCellAlignment
                                format.Alignment.HorizontalAlignment = XlHorizontalAlignment.Left
                                rowr.ApplyFormatting(format)
                                AddTextExcel(item, True, rowr.CreateCell)
                                AddTextExcel(TxtPanel(db.DB, index), False, rowr.CreateCell)
                            End Using
                            ' Stops the index search at the first matching index, so a caption
                            ' yields at most one row.
                            Exit For
                        End If
                    Next
                Next
            End If

            ' A blank row separates the panel block from the table header.
            Using rowr = excel_doc.CreateRow
                AddTextExcel("", False, rowr.CreateCell)
            End Using

            Using rowr = excel_doc.CreateRow
                If ToolStripComboBoxMode.SelectedIndex = 1 AndAlso ComboBoxPanels.SelectedIndex <= 1 Then
                    AddTextExcel("Distribution Circuit", True, rowr.CreateCell)
                End If

                For Each head As String In cust_list.CheckedItems
                    AddTextExcel(head, True, rowr.CreateCell)
                Next
            End Using

            ' `visited` is cleared so that elements already met by a previous draw or export are
            ' not suppressed here.
            visited.Clear()
            For Each el In elements
                If el.DB Is Nothing Then Continue For
                ' BoQ mode writes one `TxtBoQ` row per board. The other mode writes the board,
                ' then its incomers, then (unless the first panel entry is selected) its ways,
                ' each through `Txt`.
                If ToolStripComboBoxMode.SelectedIndex = 1 Then

                    If CheckElement(el.DB, True) AndAlso visited.Contains(el.DB) = False Then

                        visited.Add(el.DB)
                        Using rowr = excel_doc.CreateRow

                            If ToolStripComboBoxMode.SelectedIndex = 1 AndAlso ComboBoxPanels.SelectedIndex <= 1 Then
                                AddTextExcel(el.DB.Description, False, rowr.CreateCell)
                            End If
                            For Each item As String In cust_list.CheckedItems
                                AddTextExcel(TxtBoQ(item, el.DB), False, rowr.CreateCell)
                            Next
                        End Using
                    End If

                Else

                    If CheckElement(el.DB, True) AndAlso visited.Contains(el.DB) = False Then
                        visited.Add(el.DB)
                        Using rowr = excel_doc.CreateRow
                            For Each item As String In cust_list.CheckedItems
                                AddTextExcel(Txt(el.DB, item), False, rowr.CreateCell)
                            Next
                        End Using
                    End If


                    ' Here an incomer is marked visited before it is filtered, so a rejected
                    ' incomer is never reconsidered later in this loop.
                    For Each db As ElectricalOMCommon.db In el.getIncomersForSchedule()
                        If visited.Contains(db) = False Then
                            visited.Add(db)
                            If CheckElement(db, True) Then
                                Using rowr = excel_doc.CreateRow
                                    For Each item As String In cust_list.CheckedItems
                                        AddTextExcel(Txt(db, item), False, rowr.CreateCell)
                                    Next
                                End Using
                            End If
                        End If
                    Next

                    ' Ways are passed `el.DB` as context so that `Txt` can describe a circuit
                    ' relative to its parent board.
                    If ComboBoxPanels.SelectedIndex > 0 Then
                        For Each s As element In el.getWaysForSchedule()
                            If CheckElement(s, True) AndAlso visited.Contains(s) = False Then
                                visited.Add(s)
                                Using rowr = excel_doc.CreateRow
                                    For Each item As String In cust_list.CheckedItems
                                        AddTextExcel(Txt(s, item, el.DB), False, rowr.CreateCell)
                                    Next
                                End Using
                            End If
                        Next
                    End If
                End If
            Next

        Else
            ' The drawing is rebuilt from nothing. The first two panel entries draw every board in
            ' `AllDBs`; any later entry draws only the selected board.
            ActiveDoc.Model.Entities.RemoveAll()
            If ComboBoxPanels.SelectedIndex <= 1 Then
                elements = AllDBs
            Else
                elements = New List(Of PelmeRa.RootContainer.BoardInfo)
                elements.Add(CType(ComboBoxPanels.SelectedItem, PelmeRa.RootContainer.BoardInfo))
            End If
            Dim lastsel As vdCollections.vdSelection = Nothing
            Dim firstsel As vdCollections.vdSelection = Nothing
            ' Builds the leading "Distribution Circuit" column, mirroring the extra sheet column,
            ' with one description per board that passes `CheckElement`.
            If ToolStripComboBoxMode.SelectedIndex = 1 AndAlso ComboBoxPanels.SelectedIndex <= 1 Then
                visited.Clear()
                Dim sel As New vdCollections.vdSelection
                AddText("Distribution Circuit", CONST_HEADER_HEIGHT, sel)
                For Each el In elements
                    If el.DB Is Nothing Then Continue For
                    If CheckElement(el.DB, True) AndAlso visited.Contains(el.DB) = False Then
                        visited.Add(el.DB)
                        AddText(el.DB.Description, CONST_RECORD_HEIGHT, sel)
                    End If
                Next
                If firstsel Is Nothing Then firstsel = sel
                ' `CmdMove` takes the column's upper-left corner to the previous column's maximum
                ' corner plus `pad_x`. Top edges therefore stay aligned; for example, a previous
                ' column ending at x = 50 with `pad_x` = 10 puts this column's left edge at x =
                ' 60.
                If lastsel IsNot Nothing Then ActiveDoc.CommandAction.CmdMove(sel, sel.GetBoundingBox.UpperLeft,
                                                                             lastsel.GetBoundingBox.Max + New gPoint(pad_x, 0))
                Dim columnBox = sel.GetBoundingBox
                Dim firstColumnBox = firstsel.GetBoundingBox
                ' The frame has a margin of `pad_x/2` on each side and `pad_x/4` above and below.
                ' Its height comes from the first column, so every frame is as tall as that
                ' column; with `pad_x` = 8 that is 4 units sideways and 2 vertically.
                Dim framerect = New vdRect(ActiveDoc, New gPoint(columnBox.Min.x, firstColumnBox.Min.y) - New gPoint(pad_x / 2, pad_x / 4), columnBox.Width + pad_x, firstColumnBox.Height + pad_x / 2, 0)
                AddEntity(framerect)
                lastsel = sel
            End If
            ' Each checked field becomes one column. `DrawColumn` restarts `visited` and the
            ' cursor for every column, so row k of each column refers to the same element.
            For Each item As String In cust_list.CheckedItems
                Dim sel As New vdCollections.vdSelection
                ' The field at `getStringFromAny(14)` is drawn by `DrawColorGroup` instead of as
                ' plain text.
                If item = getStringFromAny(14) Then
                    DrawColorGroup(item, sel)
                Else
                    DrawColumn(item, sel)
                End If
                If firstsel Is Nothing Then firstsel = sel
                If lastsel IsNot Nothing Then ActiveDoc.CommandAction.CmdMove(sel, sel.GetBoundingBox.UpperLeft,
                                                                              lastsel.GetBoundingBox.Max + New gPoint(pad_x, 0))
                Dim columnBox = sel.GetBoundingBox
                Dim firstColumnBox = firstsel.GetBoundingBox
                Dim framerect = New vdRect(ActiveDoc, New gPoint(columnBox.Min.x, firstColumnBox.Min.y) - New gPoint(pad_x / 2, pad_x / 4), columnBox.Width + pad_x, firstColumnBox.Height + pad_x / 2, 0)
                AddEntity(framerect)
                lastsel = sel
            Next

            ' Separator lines are placed from the first column's entries, which works because
            ' every column shares the same row spacing and top edge.
            If firstsel IsNot Nothing Then lastsel = firstsel

            If lastsel IsNot Nothing AndAlso lastsel.Count > 0 Then
                Dim drawingBox = ActiveDoc.Model.Entities.GetBoundingBox(True, True)
                ' The first entry is the header, so no line is drawn above it.
                Dim firstItem = lastsel(0)
                For Each item As vdFigure In lastsel
                    If item Is firstItem Then Continue For
                    Dim y As Double
                    If TypeOf item Is vdMText Then
                        ' A temporary "A" text at the same point and height gives a top edge that
                        ' does not depend on the actual glyphs or line count. Adding half the
                        ' height puts the line midway in the gap of one height between rows spaced
                        ' 2 × height apart.
                        y = (New vdMText(item.Document, "A", CType(item, vdMText).InsertionPoint, CType(item, vdMText).Height)).BoundingBox.Max.y +
                        CType(item, vdMText).Height / 2
                    Else
                        y = item.BoundingBox.Max.y + item.BoundingBox.Height / 2
                    End If

                    ' `drawingBox` was measured before any lines were added, so each line spans
                    ' from the leftmost to the rightmost frame.
                    AddEntity(New vdLine(ActiveDoc, New gPoint(drawingBox.Min.x, y), New gPoint(drawingBox.Max.x, y)))
                Next
            End If

            ' Invisible placeholders from `AddText` are removed only now, after they have served
            ' for column sizes and separator positions. Empty cells therefore still get their own
            ' row line.
            Dim rem_list As New List(Of vdFigure)
            For Each f1 As vdFigure In ActiveDoc.Model.Entities
                If f1.Visibility = vdFigure.VisibilityEnum.Invisible Then
                    rem_list.Add(f1)
                End If
            Next
            For Each f1 In rem_list
                ActiveDoc.Model.Entities.RemoveItem(f1)
            Next

            ' Only a specific board (index above 1) gets panel details; otherwise
            ' `DrawPanelDetails` receives Nothing.
            If ComboBoxPanels.SelectedIndex > 1 Then
                DrawPanelDetails(CType(ComboBoxPanels.SelectedItem, PelmeRa.RootContainer.BoardInfo))
            Else
                DrawPanelDetails(Nothing)
            End If
            If FromSchematicUpdate = False Then
                ActiveDoc.ZoomExtents()
                ActiveDoc.Redraw(True)
            End If
        End If
        If FromSchematicUpdate = False Then Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Starts true and clears the result for each excluding rule, so any one rule is enough to drop
    ''' an element. An element flagged `ReportUnCheckedCircuit` is always excluded.
    ''' </summary>
    Function CheckElement(ByVal el As element, ByVal allow_db As Boolean) As Boolean
        Dim RetVal = True
        ' Spares not occupied by a switchboard are hidden only in the first two panel entries; for
        ' a single selected board they stay listed.
        If TypeOf el Is spare Then
            If CType(el, spare).OccupiedBySwitchboard = False Then
                If ComboBoxPanels.SelectedIndex <= 1 Then
                    RetVal = False
                End If
            End If
        End If
        ' Split boards are dropped only when the first panel entry is selected.
        If RetVal AndAlso ComboBoxPanels.SelectedIndex = 0 AndAlso TypeOf el Is db AndAlso CType(el, ElectricalOMCommon.db).isSplitDB Then
            RetVal = False
        End If

        ' This cast assumes every busbar-trunking-section node is a `db`.
        If _main.ProjectData.ExcludeBTSectionsFromCableSchedules AndAlso el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.busbar_trunking_section AndAlso CType(el, ElectricalOMCommon.db).BusBarTrunkingSection Then
            RetVal = False
        End If

        ' With `allow_db` false, boards themselves are left out when the second panel entry is
        ' selected; every call in this class passes true.
        If allow_db = False Then
            If RetVal AndAlso ComboBoxPanels.SelectedIndex = 1 AndAlso TypeOf el Is db Then
                RetVal = False
            End If
        End If
        If el.ReportUnCheckedCircuit Then RetVal = False
        Return RetVal
    End Function

    ''' <summary>
    ''' Places text at the shared cursor `(_x, _y)`, left justified, adds it to `sel` and moves the
    ''' cursor down.
    ''' </summary>
    Function AddText(ByVal txt As String,
                     ByVal height As Double,
                     ByRef sel As vdCollections.vdSelection) As vdMText

        Dim vis = True
        ' Empty or Nothing text becomes an invisible "A" so that the row still takes up its slot.
        ' This keeps rows aligned across columns until `Draw` removes invisible entities.
        If txt Is Nothing OrElse txt.Length = 0 Then
            txt = "A"
            vis = False
        End If
        Dim mt = New vdMText(ActiveDoc, txt, New gPoint(_x, _y), height)
        mt.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorLeft
        If vis = False Then mt.Visibility = vdFigure.VisibilityEnum.Invisible
        ' The cursor drops by twice the text height. For example, a record height of 2.5 puts the
        ' next row 5 units lower.
        AddDoc(mt, 2 * mt.Height)
        sel.Add(mt)
        Return mt
    End Function
    ''' <summary>
    ''' Every drawn entity used by the text path goes through here, so the cursor and the document
    ''' stay in step.
    ''' </summary>
    Sub AddDoc(ByVal f As vdPrimaries.vdFigure, ByVal y_adjust As Double)
        AddEntity(f)
        _y -= y_adjust
    End Sub
    ''' <summary>
    ''' Writes one sheet cell and disposes it through `Using`. Callers therefore pass
    ''' `rowr.CreateCell` directly and must not touch the cell again.
    ''' </summary>
    Shared Sub AddTextExcel(ByVal txt As String,
                            ByVal header As Boolean,
                            ByRef cell As IXlCell)
        Using cell
            cell.Value = txt
            Dim format = New XlCellFormatting
            format.Font = New XlFont
            format.Font.Name = "Century Gothic"
            format.Font.SchemeStyle = XlFontSchemeStyles.None

            If header = True Then
                format.Font.Bold = True
                ' Header cells are bold with a light grey solid fill (RGB 211, 211, 211).
                format.Fill = XlFill.SolidFill(XlColor.FromArgb(211, 211, 211))

            End If

            ' Data cells are centered both ways and wrap text.
            If header = False AndAlso format.Alignment Is Nothing Then

                format.Alignment = New XlCellAlignment
                format.Alignment.HorizontalAlignment = XlHorizontalAlignment.Center
                format.Alignment.VerticalAlignment = XlVerticalAlignment.Center
                format.Alignment.WrapText = True

            End If

            cell.ApplyFormatting(format)


        End Using
    End Sub

    ''' <summary>
    ''' Each column starts at the origin; `Draw` later moves the finished selection beside the
    ''' previous one.
    ''' </summary>
    Sub DrawColumn(ByVal column As String, ByRef sel As vdCollections.vdSelection)
        _y = 0
        _x = 0
        ' Clearing `visited` per column lets every column walk the same elements in the same
        ' order, so rows line up.
        visited.Clear()
        AddText(column, CONST_HEADER_HEIGHT, sel)
        ' Mirrors the element traversal and filters of the sheet export, so a drawn column and a
        ' sheet column list the same elements.
        For Each el In elements
            If el.DB Is Nothing Then Continue For
            If ToolStripComboBoxMode.SelectedIndex = 1 Then

                If CheckElement(el.DB, True) AndAlso visited.Contains(el.DB) = False Then
                    visited.Add(el.DB)
                    AddText(TxtBoQ(column, el.DB), CONST_RECORD_HEIGHT, sel)
                End If

            Else

                If CheckElement(el.DB, True) AndAlso visited.Contains(el.DB) = False Then
                    visited.Add(el.DB)
                    AddText(Txt(el.DB, column), CONST_RECORD_HEIGHT, sel)
                End If

                For Each db As ElectricalOMCommon.db In el.getIncomersForSchedule()
                    If CheckElement(db, True) AndAlso visited.Contains(db) = False Then
                        visited.Add(db)
                        AddText(Txt(db, column), CONST_RECORD_HEIGHT, sel)
                    End If
                Next

                If ComboBoxPanels.SelectedIndex > 0 Then
                    For Each s As element In el.getWaysForSchedule()
                        If CheckElement(s, True) AndAlso visited.Contains(s) = False Then
                            visited.Add(s)
                            AddText(Txt(s, column, el.DB), CONST_RECORD_HEIGHT, sel)
                        End If
                    Next
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' True for a `spare`, or for a non-SPD element whose type element is marked spare.
    ''' </summary>
    Public Function IsSpareOrEmpty(ByVal e As element) As Boolean
        Return TypeOf e Is spare OrElse (e.SPD = False AndAlso e.TypeElement IsNot Nothing AndAlso e.TypeElement.IsSpare = True)
    End Function

    ''' <summary>
    ''' Like `IsSpareOrEmpty`, but any SPD element also counts, whatever its type element.
    ''' </summary>
    Public Function IsSpareOrSPDOrEmpty(ByVal e As element) As Boolean
        Return TypeOf e Is spare OrElse (e.SPD = True OrElse (e.TypeElement IsNot Nothing AndAlso e.TypeElement.IsSpare = True))
    End Function


End Class
