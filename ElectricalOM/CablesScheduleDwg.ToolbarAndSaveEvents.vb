' Builds and exports the cable schedule preview shown in this form's drawing document.
' DrawColorGroup lays out one column from the shared cursor _x/_y and the visited set. The toolbar
' handlers send the preview's model entities to a landscape PDF, a drawing file, an Excel sheet or
' the schematics document. The document event handlers paint a watermark and route formats the
' document does not handle itself. Column reordering, panel-mode changes, Refresh and the Excel
' export all run Draw, which regenerates the preview from the list and combo state.
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports System.Drawing.Printing
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Render
Imports System.Globalization
Imports talveRia
Imports vdxFcnv
Imports System.IO

Partial Public Class CablesScheduleDwg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restarts the layout cursor at 0,0 and writes the header, then one row per element that
    ''' passes CheckElement. The order is the board, then its incomers, then its ways; ways are
    ''' included only when ComboBoxPanels.SelectedIndex &gt; 0. visited is shared across all boards,
    ''' so an element reached from two boards gets only its first row. Incomers and ways are skipped
    ''' for boards whose DB is Nothing.
    ''' </summary>
    Public Sub DrawColorGroup(ByVal column As String, ByRef sel As vdSelection)
        _y = 0
        _x = 0
        AddText(getStringFromCableScheduleColumn(EnumCableScheduleColumn.ColorGroup), CONST_HEADER_HEIGHT, sel)
        visited.Clear()
        For Each board As PelmeRa.RootContainer.BoardInfo In elements
            If Not board.DB Is Nothing Then
                If CheckElement(board.DB, True) Then
                    If Not visited.Contains(board.DB) Then
                        visited.Add(board.DB)
                        ' AddText returns an Object, so the visibility and BoundingBox calls below
                        ' are late-bound.
                        Dim text As Object = AddText(CType(board.DB, ElectricalOMCommon.element).ColorGroupDescription, CONST_RECORD_HEIGHT, sel)
                        If text.visibility = vdFigure.VisibilityEnum.VISIBLE Then
                            ' The swatch starts 1 unit right of the text's bounding-box maximum
                            ' and is 2 wide with height -1.5. It is made only for visible text, so
                            ' hidden rows get no swatch.
                            Dim rec As New vdRect(ActiveDoc, CType(text.BoundingBox.Max(), gPoint) + New gPoint(1, 0, 0), 2, -1.5, 0)
                            ' Elements without a ColorGroup still get the rectangle, just without
                            ' a solid hatch.
                            If Not CType(board.DB, ElectricalOMCommon.element).ColorGroup Is Nothing Then
                                rec.HatchProperties = New vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                                rec.HatchProperties.FillColor.SystemColor = CType(board.DB, ElectricalOMCommon.element).ColorGroup.GroupColor
                            End If
                            AddEntity(rec)
                            sel.Add(rec)
                        End If
                    End If
                End If

                For Each inc As ElectricalOMCommon.db In board.getIncomersForSchedule
                    If CheckElement(inc, True) Then
                        If Not visited.Contains(inc) Then
                            visited.Add(inc)
                            Dim text As Object = AddText(CType(inc, ElectricalOMCommon.element).ColorGroupDescription, CONST_RECORD_HEIGHT, sel)
                            If text.visibility = vdFigure.VisibilityEnum.VISIBLE Then
                                Dim rec As New vdRect(ActiveDoc, CType(text.BoundingBox.Max(), gPoint) + New gPoint(1, 0, 0), 2, -1.5, 0)
                                If Not CType(inc, ElectricalOMCommon.element).ColorGroup Is Nothing Then
                                    rec.HatchProperties = New vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                                    rec.HatchProperties.FillColor.SystemColor = CType(inc, ElectricalOMCommon.element).ColorGroup.GroupColor
                                End If
                                AddEntity(rec)
                                sel.Add(rec)
                            End If
                        End If
                    End If
                Next
                If ComboBoxPanels.SelectedIndex > 0 Then
                    For Each be As ElectricalOMCommon.element In board.getWaysForSchedule
                        If CheckElement(be, True) Then
                            If Not visited.Contains(be) Then
                                visited.Add(be)
                                Dim text As Object = AddText(be.ColorGroupDescription, CONST_RECORD_HEIGHT, sel)
                                If text.visibility = vdFigure.VisibilityEnum.VISIBLE Then
                                    Dim rec As New vdRect(ActiveDoc, CType(text.BoundingBox.Max(), gPoint) + New gPoint(1, 0, 0), 2, -1.5, 0)
                                    If Not be.ColorGroup Is Nothing Then
                                        rec.HatchProperties = New vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                                        rec.HatchProperties.FillColor.SystemColor = be.ColorGroup.GroupColor
                                    End If
                                    AddEntity(rec)
                                    sel.Add(rec)
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The wait cursor covers only PDF generation. It is restored before the modal viewer opens,
    ''' and the viewer is disposed once the dialog returns.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Me.Cursor = Cursors.WaitCursor
        Dim viewer As New ElectricalOMCommon.ReportViewerPdf
        viewer._allowprint = _main.Reportview1.allowprint
        viewer.reportFile = getPagePdf(viewer._allowprint)
        Me.Cursor = Cursors.Default
        viewer.ShowDialog(Me)
        viewer.Dispose()
    End Sub

    ''' <summary>
    ''' Prints the model extents to a temporary PDF, then passes that single file to CreateMergedPDF
    ''' under a second GUID name and returns its result. allowprint and FromReport go only to the
    ''' merge step.
    ''' </summary>
    Public Function getPagePdf(ByVal allowprint As Boolean) As String

        Dim liStrPdfFiles As New List(Of String)
        Dim layoutName = ActiveDoc.ActiveLayer.Name

        ' The printer name is a file path, so PrintOut writes to this GUID-named file in the
        ' Reporting directory.
        Dim tmpname As String = ElectricalOMCommon.Directories.Dir.Reporting.ToString + Functions.getGUID(False) + ".pdf"
        Dim myPrint1 As New vdPrint(ActiveDoc.ActiveLayOut.Printer) With {.PrinterName = tmpname}

        Dim targetDpi As Double = 3.93701
        Dim paperHeight As Single = 297
        Dim paperWidth As Single = 210

        Dim BBox As Box = ActiveDoc.Model.Entities.GetBoundingBox(True, True)
        ' The print window is the model bounding box grown by pad_x on each side, e.g. a 100 x 50
        ' box with pad_x 5 becomes 110 x 60, shifted by -5,-5.
        Dim rec As New vdRect(ActiveDoc, BBox.Min - New gPoint(pad_x, pad_x), BBox.Width + 2 * pad_x, BBox.Height + 2 * pad_x, 0)

        ' Swapping the two values makes the page landscape: width 297 and height 210 before
        ' scaling.
        Dim oldHeight As Single = paperHeight
        paperHeight = paperWidth
        paperWidth = oldHeight

        ' Worked numbers: 297 * 3.93701 ≈ 1169.3 and 210 * 3.93701 ≈ 826.8. Rectangle takes
        ' integers, so these convert to about 1169 x 827.
        paperHeight = CType((paperHeight * targetDpi), System.Single)
        paperWidth = CType((paperWidth * targetDpi), System.Single)
        myPrint1.paperSize = New Rectangle(0, 0, paperWidth, paperHeight)

        ' Each margin is a fortieth of the matching dimension, e.g. 1169.3 / 40 ≈ 29 for left and
        ' right, and 826.8 / 40 ≈ 21 for top and bottom.
        myPrint1.margins.Left = CType(paperWidth / 40, Integer)
        myPrint1.margins.Top = CType(paperHeight / 40, Integer)
        myPrint1.margins.Right = CType(paperWidth / 40, Integer)
        myPrint1.margins.Bottom = CType(paperHeight / 40, Integer)

        ' Scale-to-fit and centring use this window and the margins set above, so they must run
        ' after both and before Update and PrintOut.
        myPrint1.PrintWindow = rec.BoundingBox
        myPrint1.PrintScaleToFit()
        myPrint1.CenterDrawingToPaper()
        myPrint1.Update()
        myPrint1.PrintOut()
        myPrint1.Dispose()

        liStrPdfFiles.Add(tmpname)

        Return ElectricalOMCommon.pdfFunctions.CreateMergedPDF(ElectricalOMCommon.Directories.Dir.Reporting.ToString + Functions.getGUID(False) + ".pdf", liStrPdfFiles, allowprint, FromReport)
    End Function

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' Demo and unset licenses stop here before the file name is touched.
        If (LicenseMethodRunning = LicenseMethod.Demo) Or (LicenseMethodRunning = LicenseMethod.NotSet) Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' This name is assigned before SaveAsEx runs. The confirmation appears only when SaveAsEx
        ' returns True.
        ActiveDoc.FileName = "ElectricalOM_CableSchedule"
        If vdCommandAction.SaveAsEx(ActiveDoc) Then MessageBox.Show("Export completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ActiveDoc_OnDrawAfter(sender As Object, render As vdRender) Handles ActiveDoc.OnDrawAfter
        ' Runs after every redraw, but only on screen output or while printing, so the watermark
        ' also appears in the PDF export.
        If render.Display = MiviTro.Render.vdRender.DisplayMode.SCREEN OrElse render.IsPrinting Then

            If main.Reportview1.watermark IsNot Nothing AndAlso main.Reportview1.watermark.Length > 0 Then

                ' The watermark sits at the centre of the model extents, with height one twentieth
                ' of their height, e.g. 6 for extents 120 high.
                Dim bBox As Box = ActiveDoc.Model.Entities.GetBoundingBox(True, False)

                ' Rotation is in radians, so PI / 4 turns the text 45 degrees.
                Dim Text_Watermark As New vdMText(ActiveDoc, main.Reportview1.watermark, bBox.MidPoint,
                    bBox.Height / 20) With {.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter, .Rotation = Math.PI / 4}
                Text_Watermark.PenColor.SystemColor = Color.Red
                Text_Watermark.Update()
                ' The text is drawn straight to the render and is not added to the model's
                ' entities here, so exports that copy Model.Entities do not pick it up.
                Text_Watermark.Draw(render)
            End If
        End If
    End Sub
#Region "Save-Open"

    'When the File/Save menu or the File/SaveAs menu is clicked this event
    Private Sub doc_OnGetSaveFileFilterFormat(ByRef saveFilter As String) Handles ActiveDoc.OnGetSaveFileFilterFormat
        ' Splits at the first "||" only. The result is the six fixed entries, then "||", then
        ' whatever followed that first "||". Text before it is not carried over: "A|*.a||B|*.b"
        ' becomes "Dwg (*.dwg)|…|*.png||B|*.b".
        Dim saveInitialArray As String() = saveFilter.Split(New String() {"||"}, 2, StringSplitOptions.None)
        Dim addEntries As String = saveInitialArray(0) & "|"
        Dim remainingFilters As [String] = ""

        If saveInitialArray.Length > 1 Then
            remainingFilters = saveInitialArray(1)
        End If

        addEntries = "Dwg (*.dwg)|*.dwg|"
        addEntries += "Dxf (*.dxf)|*.dxf|"
        addEntries += "Dgn (*.dgn)|*.dgn|"
        addEntries += "Vdml (*.vdml)|*.vdml|"
        addEntries += "Pdf (*.pdf)|*.pdf|"
        addEntries += "Png (*.png)|*.png|"
        saveFilter = addEntries & "|" & remainingFilters
    End Sub

    Private Sub doc_OnIsValidOpenFormat(sender As Object, ByVal extension As String, ByRef success As [Boolean]) Handles ActiveDoc.OnIsValidOpenFormat
        ' Extension checks ignore case with the invariant culture. Only dwg, dgn, dxf and vdml are
        ' accepted for opening, even though the save list also offers pdf and png.
        If extension.EndsWith(".dwg", True, CultureInfo.InvariantCulture) Then
            success = True
        ElseIf extension.EndsWith(".dgn", True, CultureInfo.InvariantCulture) Then
            success = True
        ElseIf extension.EndsWith(".dxf", True, CultureInfo.InvariantCulture) Then
            success = True
        ElseIf extension.EndsWith(".vdml", True, CultureInfo.InvariantCulture) Then
            success = True
        Else
            success = False
        End If
    End Sub

    ''' <summary>
    ''' success starts False, so the png and pdf branches and any other extension report failure.
    ''' Dgn files go through the same OpenDwg call as dwg.
    ''' </summary>
    Private Sub doc_OnLoadUnknownFileName(sender As Object, ByVal fileName As String, ByRef success As [Boolean]) Handles ActiveDoc.OnLoadUnknownFileName
        Dim doc As vdDocument = TryCast(sender, vdDocument)
        success = False
        If fileName.EndsWith(".dwg", True, CultureInfo.InvariantCulture) Then
            success = ConversionUtilities.OpenDwg(doc, fileName)
        ElseIf fileName.EndsWith(".dgn", True, CultureInfo.InvariantCulture) Then

            success = ConversionUtilities.OpenDwg(doc, fileName)
        ElseIf fileName.EndsWith(".dxf", True, CultureInfo.InvariantCulture) Then
            Dim Open As New vdDXFopen
            ' The DXF path clears the document first and freezes actions during the load.
            ' EnsureDefaults then runs before actions are released, so the document is usable
            ' afterwards.
            doc.ClearAll()
            doc.FreezeActions = True
            success = Open.LoadDXF(doc, fileName)
            doc.EnsureDefaults()
            doc.FreezeActions = False
        ElseIf fileName.EndsWith(".png", True, CultureInfo.InvariantCulture) Then

        ElseIf fileName.EndsWith(".pdf", True, CultureInfo.InvariantCulture) Then
        End If
    End Sub

    ''' <summary>
    ''' Matching here uses the current culture, unlike the invariant comparison on load. Only dwg,
    ''' dgn and dxf can report success.
    ''' </summary>
    Private Sub doc_OnSaveUnknownFileName(sender As Object, ByVal fileName As String, ByRef success As [Boolean]) Handles ActiveDoc.OnSaveUnknownFileName
        Dim doc As vdDocument = TryCast(sender, vdDocument)
        success = False
        If fileName.EndsWith(".dwg", StringComparison.CurrentCultureIgnoreCase) Then
            success = ConversionUtilities.SaveDwg(doc, fileName)
        ElseIf fileName.EndsWith(".dgn", StringComparison.CurrentCultureIgnoreCase) Then
            success = ConversionUtilities.SaveDwg(doc, fileName)
        ElseIf fileName.EndsWith(".dxf", StringComparison.CurrentCultureIgnoreCase) Then

            ' The version is set on the document before each DXF save, so every DXF written here
            ' uses this format.
            doc.Document.Version = "DXF2004"
            Dim SaveDXF As New vdDXFSAVE

            success = SaveDXF.SaveDXF(doc, fileName)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Replaces selSche with clones of visible entities only, made for the schematics document.
    ''' Closing with DialogResult.OK is what signals that selSche holds a result.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        selSche = New vdSelection

        For Each f As vdFigure In ActiveDoc.Model.Entities
            If f.visibility = vdFigure.VisibilityEnum.VISIBLE Then
                selSche.Add(f.Clone(_main._schematics_control.ActiveDoc))
            End If
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonUp_Click(sender As Object, e As EventArgs) Handles ButtonUp.Click

        Dim selectedcheckbox As CheckedListBox
        selectedcheckbox = CheckedListBox1

        ' Mode index 1 moves entries in the BoQ list; any other mode moves them in the cable
        ' column list.
        If ToolStripComboBoxMode.SelectedIndex = 1 Then
            selectedcheckbox = CheckedListBoxBoQ
        End If

        ' Nothing moves with fewer than two items or unless exactly one item is selected.
        If selectedcheckbox.Items.Count < 2 Then
        Else
            If selectedcheckbox.SelectedIndices.Count <> 1 Then
            Else
                Dim index As Integer = selectedcheckbox.SelectedIndices(0)
                ' The first item cannot move up. Draw still runs below whenever exactly one item
                ' was selected.
                If index <= 0 Then
                Else
                    selectedcheckbox.BeginUpdate()
                    Dim selected As Boolean = selectedcheckbox.SelectedIndices.Contains(index)
                    ' The check state is read before removal because Items.Remove drops it. It is
                    ' re-applied at the new index, e.g. a checked item at 3 ends checked at 2.
                    Dim isChecked As Boolean = selectedcheckbox.CheckedIndices.Contains(index)
                    If selected Then
                        selectedcheckbox.SelectedIndices.Remove(index)
                    End If
                    Dim remitem As Object = selectedcheckbox.Items(index)
                    selectedcheckbox.Items.Remove(remitem)
                    selectedcheckbox.Items.Insert(index - 1, remitem)
                    selectedcheckbox.SelectedItem = remitem
                    If selected Then
                        selectedcheckbox.SelectedIndices.Add(index - 1)
                    End If
                    If isChecked Then
                        selectedcheckbox.SetItemChecked(index - 1, isChecked)
                    End If
                    selectedcheckbox.EndUpdate()
                End If
                ' The preview is rebuilt so the new column order shows.
                Draw(Nothing)
            End If
        End If
    End Sub
    Private Sub ButtonDown_Click(sender As Object, e As EventArgs) Handles ButtonDown.Click
        Dim selectedcheckbox As CheckedListBox
        selectedcheckbox = CheckedListBox1

        If ToolStripComboBoxMode.SelectedIndex = 1 Then
            selectedcheckbox = CheckedListBoxBoQ
        End If

        If selectedcheckbox.Items.Count < 2 Then
        Else
            If selectedcheckbox.SelectedIndices.Count <> 1 Then
            Else
                Dim index As Integer = selectedcheckbox.SelectedIndices(0)
                ' The last item cannot move down. After removal the list is one shorter, so
                ' inserting at index + 1 puts the item one slot lower, e.g. index 2 of 5 goes to
                ' 3.
                If index >= selectedcheckbox.Items.Count - 1 Then
                Else
                    selectedcheckbox.BeginUpdate()
                    Dim selected As Boolean = selectedcheckbox.SelectedIndices.Contains(index)
                    Dim isChecked As Boolean = selectedcheckbox.CheckedIndices.Contains(index)
                    If selected Then
                        selectedcheckbox.SelectedIndices.Remove(index)
                    End If
                    Dim remitem As Object = selectedcheckbox.Items(index)
                    selectedcheckbox.Items.Remove(remitem)
                    selectedcheckbox.Items.Insert(index + 1, remitem)
                    selectedcheckbox.SelectedItem = remitem
                    If selected Then
                        selectedcheckbox.SelectedIndices.Add(index + 1)
                    End If
                    If isChecked Then
                        selectedcheckbox.SetItemChecked(index + 1, isChecked)
                    End If
                    selectedcheckbox.EndUpdate()
                End If
                Draw(Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The exporter writes an .xlsx under a GUID name in the temporary directory, and Draw fills
    ''' the sheet instead of the drawing.
    ''' </summary>
    Private Sub ToolStripButtonExcel_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExcel.Click
        Dim exporter = DevExpress.Export.Xl.XlExport.CreateExporter(DevExpress.Export.Xl.XlDocumentFormat.Xlsx)
        Dim path As String = ElectricalOMCommon.Functions.TempDirectory + Functions.getGUID(False) + ".xlsx"
        Using stream = New FileStream(path, FileMode.Create, FileAccess.ReadWrite)
            Using book = exporter.CreateDocument(stream)
                Using sheet = book.CreateSheet()
                    sheet.Name = "Cable Schedule"
                    Draw(sheet)
                End Using
            End Using
        End Using
        ' The file is opened only after the Using blocks close the sheet, book and stream, so it
        ' is complete on disk.
        ElectricalOMCommon.Functions.OpenFileWebSiteProccess(path)
    End Sub

    ''' <summary>
    ''' Changes made during initialisation are ignored. The panel detail controls are enabled only
    ''' for index 2 and above, while ways are drawn from index 1.
    ''' </summary>
    Private Sub ComboBoxPanels_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPanels.SelectedIndexChanged
        If UnderInit Then Exit Sub
        Draw(Nothing)
        CheckBoxPanelDetails.Enabled = ComboBoxPanels.SelectedIndex > 1
        GroupBoxPanelDetails.Enabled = ComboBoxPanels.SelectedIndex > 1
    End Sub

    Private Sub ButtonRefresh_Click(sender As Object, e As EventArgs) Handles ButtonRefresh.Click
        ' The same initialisation guard keeps Refresh from drawing before the form is ready.
        If UnderInit Then Exit Sub
        Draw(Nothing)
    End Sub

    ''' <summary>
    ''' Repaints the whole form after the split moves, so both panes redraw at their new sizes.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        Me.Refresh()
    End Sub

End Class
