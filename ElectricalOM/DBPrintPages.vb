''' <summary>
''' The single-line pages of one board, drawn like PFC_PanelPrintPages draws a power factor
''' correction panel: the incoming supply first, then one column per way with the way number, the
''' way's devices as drawn on the schematic, the conductor and the circuit description. Each page
''' is a layer named by its page number; layer "0" holds the border and title frame shown on
''' every page. Opened as a dialog from the board menu (main.ExportAndZoomButtons) or, hidden, by the report
''' builder, which calls Init with its own document, then build and getPagePdf for each board.
''' </summary>
Public Class DBPrintPages
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This field holds either the viewer control's own document or one passed to Init. Because it
    ''' is declared WithEvents, the OnDrawAfter watermark handler follows whichever document is
    ''' assigned.
    ''' </summary>
    Friend WithEvents ActiveDoc As MiviTro.Professional.vdObjects.vdDocument
    Friend WithEvents MiviTroBaseControl1 As New MiviTro.Professional.Control.MiviTroBaseControl With {.Dock = DockStyle.Fill}
    Friend ToolStrip1 As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
    Friend WithEvents ToolStripButton1 As New ToolStripButton("<") With {.ToolTipText = "Previous page"}
    Friend WithEvents ToolStripButton2 As New ToolStripButton(">") With {.ToolTipText = "Next Page"}
    Friend ToolStripLabel1 As New ToolStripLabel("Page: 1/1")
    Friend WithEvents ToolStripButton4 As New ToolStripButton("Print")
    Friend WithEvents ToolStripButton3 As New ToolStripButton("Export page")

    ''' <summary>
    ''' This is the board drawn when the dialog opens. Init builds only when it is set, and ShowPage
    ''' reads its description and drawing number for the title frame.
    ''' </summary>
    Public db As ElectricalOMCommon.db
    Friend main As main
    ''' <summary>
    ''' This value is passed through to CreateMergedPDF when the pages are merged.
    ''' </summary>
    Friend FromReport As Boolean = False
    Public WaterMark As String
    Public WaterMarkColor As Color = Color.Red
    ''' <summary>
    ''' The watermark alpha is 255 minus this value, clamped to 0..255, so 128 gives alpha 127.
    ''' </summary>
    Public WaterMarkTransparency As Integer = 128

    ''' <summary>
    ''' This is 0 before the first way. SetPage opens a new page layer while it is 0 or once 10 ways
    ''' are on the current page, so way 11 starts page 2.
    ''' </summary>
    Private active_page As Integer
    Private circuits_count_page As Integer
    Private Const circuits_per_page As Integer = 10
    Private Const generalScale As Double = 0.65
    ''' <summary>
    ''' Columns are 4.1 × 0.65 = 2.665 units apart. Ten columns from x = 0 reach 23.985, plus a half
    ''' bus piece of 1.3325, which stays inside the border's right edge at 26.7.
    ''' </summary>
    Private dim_circuit_breath As Double = 4.1 * generalScale
    ''' <summary>
    ''' Each symbol is scaled so its larger side is 1.25 × 0.65 = 0.8125 units.
    ''' </summary>
    Private Const max_symbol_size As Double = 1.25
    ''' <summary>
    ''' This is the drawing cursor: x is the current column, and y is the bottom of what has been
    ''' drawn in it, falling below 0 as the column grows.
    ''' </summary>
    Private dim_active_x As Double
    Private dim_active_y As Double
    ''' <summary>
    ''' This rectangle is the page border, and it is also the print window and the anchor for the
    ''' watermark.
    ''' </summary>
    Private pageRect As MiviTro.Professional.vdFigures.vdRect
    Private frame As MiviTro.Professional.vdFigures.vdInsert

    Public Sub New()
        Text = "Single line pages"
        Size = New Size(940, 520)
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButton1, ToolStripButton2, New ToolStripSeparator, ToolStripLabel1, New ToolStripSeparator, ToolStripButton4, New ToolStripSeparator, ToolStripButton3})
        Controls.Add(MiviTroBaseControl1)
        Controls.Add(ToolStrip1)
    End Sub

    Public Sub Init(Optional doc As MiviTro.Professional.vdObjects.vdDocument = Nothing)
        ' Without a document, Init uses the control's own document and names it. A caller's
        ' document keeps its own name.
        If doc Is Nothing Then
            ActiveDoc = MiviTroBaseControl1.ActiveDocument
            ActiveDoc.FileName = "ElectricalOM"
        Else
            ActiveDoc = doc
        End If
        ActiveDoc.EnableActiveLayerFrozen = True
        ActiveDoc.ShowUCSAxis = False
        ActiveDoc.EnableAutoGripOn = False
        ' Undo recording is turned off, so the generated entities are not kept in undo history.
        ActiveDoc.UndoHistory.PushEnable(False)
        ' Symbols are found by block name, so the schematic's blocks are cloned into this document.
        For Each block As MiviTro.Professional.vdPrimaries.vdBlock In main.__schematics_control.ActiveDoc.Blocks
            If ActiveDoc.Blocks.FindName(block.Name) Is Nothing Then
                ActiveDoc.Blocks.Add(CType(block.Clone(ActiveDoc), MiviTro.Professional.vdPrimaries.vdBlock))
            End If
        Next
        ' Page 1 is shown only when a board is set and build created at least one page.
        If db IsNot Nothing AndAlso build(db) Then ShowPage("1")
    End Sub

    ''' <summary>Draws the pages of the board; False when it has nothing to draw.</summary>
    Public Function build(ByVal board As ElectricalOMCommon.db) As Boolean
        ' Paging is reset and every layer except "0", along with all entities, is removed. This
        ' lets build be called again on the same document for another board.
        active_page = 0
        circuits_count_page = 0
        Dim remove As New List(Of MiviTro.Professional.vdPrimaries.vdLayer)
        For Each lay As MiviTro.Professional.vdPrimaries.vdLayer In ActiveDoc.Layers
            If lay.Name <> "0" Then remove.Add(lay)
        Next
        For Each lay In remove
            ActiveDoc.Layers.RemoveItem(lay)
        Next
        ' Layer "0" is made active so the border and frame are created on it; ShowPage never
        ' freezes "0".
        ActiveDoc.ActiveLayer = ActiveDoc.Layers.FindName("0")
        ActiveDoc.Model.Entities.RemoveAll()

        ' The border starts at (-1.5, 1), is 28.2 wide, and its height of -20 extends it down to y
        ' = -19. The bus line at y = 0 and the texts at 0.6 and 1.2 therefore sit inside its top.
        pageRect = New MiviTro.Professional.vdFigures.vdRect(ActiveDoc, New MiviTro.Geometry.gPoint(-1.5, 1), 28.2, -20, 0)
        pageRect.PenWidth = 0.05
        ActiveDoc.Model.Entities.AddItem(pageRect)
        Dim frameBlock = ActiveDoc.Blocks.FindName("_frame_box")
        If frameBlock IsNot Nothing Then
            frame = New MiviTro.Professional.vdFigures.vdInsert(ActiveDoc, frameBlock, pageRect.BoundingBox.LowerRight, 0, 0.1, 0.1, 1)
            ActiveDoc.Model.Entities.AddItem(frame)
            ' The frame is first stamped with page "1"; ShowPage rewrites the page number for each
            ' page shown.
            DrawingFunctions.DrawingFunctions.SetProjectInfoToFrameBlock(main, ElectricalOMCommon.DrawingCommands.ModuleParentEnum.Schematic, frame.Block, board.Description, board.DrawingNo, "1")
        End If

        ' Only direct children of the board are visited, and TryCast skips those that are not
        ' elements, so each element child becomes one column.
        For Each node As ElectricalOMCommon.Tree.TreeNode In board.Nodes
            Dim el = TryCast(node, ElectricalOMCommon.element)
            If el IsNot Nothing Then AddWay(board, el)
        Next
        ' Layer "0" is kept by the removal above, so more than one layer means at least one way
        ' opened a page.
        Return ActiveDoc.Layers.Count > 1
    End Function

    Private Sub SetPage()
        ' On the first call, or when the page is full, a layer named with the new page number is
        ' created and made active, and x returns to 0. Otherwise the cursor moves one column
        ' right.
        If active_page <= 0 OrElse circuits_count_page >= circuits_per_page Then
            active_page += 1
            circuits_count_page = 0
            dim_active_x = 0
            Dim lay As New MiviTro.Professional.vdPrimaries.vdLayer(ActiveDoc, CStr(active_page))
            ActiveDoc.Layers.AddItem(lay)
            ActiveDoc.ActiveLayer = lay
        Else
            dim_active_x += dim_circuit_breath
        End If
        circuits_count_page += 1
        ' Every column starts drawing from y = 0.
        dim_active_y = 0
    End Sub

    Private Sub AddItem(f As MiviTro.Professional.vdPrimaries.vdFigure)
        ActiveDoc.Model.Entities.AddItem(f)
    End Sub

    Private Sub AddText(txt As String, x As Double, y As Double, Optional vertical As Boolean = False)
        If String.IsNullOrEmpty(txt) Then Exit Sub
        Dim t As New MiviTro.Professional.vdFigures.vdMText(ActiveDoc, txt, New MiviTro.Geometry.gPoint(x, y), 0.2)
        If vertical Then t.Rotation = Math.PI / 2
        AddItem(t)
    End Sub

    Private Sub DrawLine(length As Double)
        ' Lengths are scaled by 0.65, so DrawLine(2) draws 1.3 units downward and leaves the
        ' cursor at the line's end.
        length *= generalScale
        AddItem(New MiviTro.Professional.vdFigures.vdLine(ActiveDoc, New MiviTro.Geometry.gPoint(dim_active_x, dim_active_y), New MiviTro.Geometry.gPoint(dim_active_x, dim_active_y - length)))
        dim_active_y -= length
    End Sub

    Private Function AddSymbol(blockName As String) As MiviTro.Professional.vdFigures.vdInsert
        Dim k = ActiveDoc.Blocks.FindName(blockName)
        ' A missing block or a block with zero height draws nothing and leaves the cursor where it
        ' is.
        If k Is Nothing OrElse k.BoundingBox.Height <= 0 Then Return Nothing
        ' A block 2 wide and 1 high gets scale 0.8125 / 2 = 0.40625.
        Dim scale = max_symbol_size / Math.Max(k.BoundingBox.Height, k.BoundingBox.Width) * generalScale
        Dim ins As New MiviTro.Professional.vdFigures.vdInsert(ActiveDoc, k, New MiviTro.Geometry.gPoint(dim_active_x, dim_active_y), 0, scale, scale, 1)
        AddItem(ins)
        ' The insert is moved down by its own height, and the cursor then drops by the same height
        ' so the next line starts below the symbol.
        ins.InsertionPoint.y -= ins.BoundingBox.Height
        ins.Update()
        dim_active_y -= ins.BoundingBox.Height
        Return ins
    End Function

    ''' <summary>One column: busbar piece with the way number, the way's devices, the conductor
    ''' and the description.</summary>
    Private Sub AddWay(board As ElectricalOMCommon.db, el As ElectricalOMCommon.element)
        SetPage()
        Dim half = dim_circuit_breath / 2
        ' The bus piece spans one column spacing centred on the column, so adjacent columns join
        ' into a continuous horizontal line at y = 0.
        AddItem(New MiviTro.Professional.vdFigures.vdLine(ActiveDoc, New MiviTro.Geometry.gPoint(dim_active_x - half, 0), New MiviTro.Geometry.gPoint(dim_active_x + half, 0)))
        Dim way As String = ""
        ' The way number is written only when the element's parent Tag is a LayoutOM; otherwise
        ' the text is empty and AddText skips it.
        If TypeOf el.Parent.Tag Is PelmeRa.Primitives.LayoutOM Then way = CStr(getSchematicWayIndex(el))
        AddText(way, dim_active_x, 0.6)
        ' The board description appears only above the first column of each page.
        If circuits_count_page = 1 Then AddText(board.Description, dim_active_x - half, 1.2)
        DrawLine(1)
        If el.Tag IsNot Nothing AndAlso el.Tag.Internal IsNot Nothing Then
            ' Bridges, empty devices, placeholders and figures without a block are skipped. Each
            ' other device is followed by a 0.3 link line, even when AddSymbol finds no block to
            ' draw.
            For Each dev As Object In el.Tag.Internal.GetDevicesForSingleLinePageDB(0)
                Dim fig = TryCast(dev, PelmeRa.VDFTypes.CustomFigure)
                If fig Is Nothing OrElse fig._block Is Nothing Then Continue For
                If TypeOf dev Is PelmeRa.VDFTypes.Bridge OrElse TypeOf dev Is PelmeRa.VDFTypes.EmptyDevice OrElse TypeOf dev Is PelmeRa.VDFTypes.Placeholder Then Continue For
                Dim ins = AddSymbol(fig._block.Name)
                DrawLine(0.3)
            Next
        End If
        ' The cable label is rotated vertical just right of the column at the top of the 2-unit
        ' conductor, and the description is placed the same way at its bottom.
        AddText(el.CableLabelForSchematic, dim_active_x + 0.1, dim_active_y - 0.2, True)
        DrawLine(2)
        AddText(el.Description, dim_active_x + 0.1, dim_active_y - 0.2, True)
    End Sub

    ''' <summary>The way number of a circuit as the schematic counts it.</summary>
    Public Shared Function getSchematicWayIndex(element As ElectricalOMCommon.element) As Integer
        Return PFC_PanelPrintPages.getSchematicWayIndex(element)
    End Function

    Private Sub ShowPage(ByVal n As String, Optional redraw As Boolean = True)
        ' Every layer is locked. Each numbered layer except page n is frozen, and "0" is never
        ' frozen, so the border and frame show on every page.
        For Each lay As MiviTro.Professional.vdPrimaries.vdLayer In ActiveDoc.Layers
            lay.Lock = True
            If lay.Name <> "0" Then
                lay.Frozen = (lay.Name <> n)
                If lay.Name = n Then ActiveDoc.ActiveLayer = lay
            End If
        Next
        If frame IsNot Nothing AndAlso db IsNot Nothing Then
            DrawingFunctions.DrawingFunctions.SetProjectInfoToFrameBlock(main, ElectricalOMCommon.DrawingCommands.ModuleParentEnum.Schematic, frame.Block, db.Description, db.DrawingNo, n)
        End If
        ' getPagePdf passes False, switching pages without zooming, redrawing or updating the
        ' label.
        If redraw Then
            ActiveDoc.ZoomExtents()
            ' After the zoom to extents, the view is enlarged by 15 % to leave a margin around the
            ' page.
            ActiveDoc.ViewSize *= 1.15
            ActiveDoc.Redraw(True)
            ' The page count leaves out layer "0".
            ToolStripLabel1.Text = "Page: " & n & "/" & (ActiveDoc.Layers.Count - 1)
        End If
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim n As Integer
        ' The current page is read from the active layer's name, so on page 1 this does nothing.
        If Integer.TryParse(ActiveDoc.ActiveLayer.Name, n) AndAlso n > 1 Then ShowPage(CStr(n - 1))
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Dim n As Integer
        ' Nothing happens unless a layer named with the next page number exists.
        If Integer.TryParse(ActiveDoc.ActiveLayer.Name, n) AndAlso ActiveDoc.Layers.FindName(CStr(n + 1)) IsNot Nothing Then ShowPage(CStr(n + 1))
    End Sub

    ''' <summary>Exports the drawing (refused in demo, as the schematic's own export).</summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If (InitVariables.LicenseMethodRunning = LicenseMethod.Demo) Or (InitVariables.LicenseMethodRunning = LicenseMethod.NotSet) Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        If MiviTro.Professional.ActionUtilities.vdCommandAction.SaveAsEx(ActiveDoc) Then
            MessageBox.Show("Export completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>Prints every page to its own PDF in the reporting folder and merges them.</summary>
    Public Function getPagePdf(allowprint As Boolean) As String
        Dim files As New List(Of String)
        Dim active_layer As String = ActiveDoc.ActiveLayer.Name
        For Each lay As MiviTro.Professional.vdPrimaries.vdLayer In ActiveDoc.Layers
            If lay.Name <> "0" Then
                ShowPage(lay.Name, False)
                Dim filename As String = Directories.Dir.Reporting.ToString + ElectricalOMCommon.Functions.getGUID(False) & ".pdf"
                Dim docPrint As New MiviTro.Professional.vdObjects.vdPrint(ActiveDoc.ActiveLayOut.Printer) With {.PrinterName = filename}
                ' A4 landscape in hundredths of an inch, with a margin of 1/40 of each side.
                Dim width As Single = 297 * 3.93701
                ' This is 210 mm × 3.93701 ≈ 826.8; with the width of about 1169.3, the margins
                ' come to about 29.2 and 20.7 hundredths of an inch.
                Dim height As Single = 210 * 3.93701
                docPrint.paperSize = New System.Drawing.Rectangle(0, 0, width, height)
                docPrint.margins.Left = width / 40.0
                docPrint.margins.Top = height / 40.0
                docPrint.margins.Right = width / 40.0
                docPrint.margins.Bottom = height / 40.0
                ' Only the border rectangle is printed, scaled to fit the paper and centred on it.
                docPrint.PrintWindow = pageRect.BoundingBox
                docPrint.PrintScaleToFit()
                docPrint.CenterDrawingToPaper()
                docPrint.Update()
                docPrint.PrintOut()
                docPrint.Dispose()
                files.Add(filename)
            End If
        Next
        ' The page that was active before printing is shown again, without a redraw.
        ShowPage(active_layer, False)
        ' Each page's PDF has a unique file name, and the merged file also gets a new name in the
        ' reporting folder; its path is returned.
        Return ElectricalOMCommon.pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString + ElectricalOMCommon.Functions.getGUID(False) & ".pdf", files, allowprint, FromReport)
    End Function

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Cursor = Cursors.WaitCursor
        Dim rp As New ElectricalOMCommon.ReportViewerPdf
        ' The report viewer's print permission is used both for the merged PDF and for the viewer
        ' dialog.
        rp._allowprint = main.Reportview1.allowprint
        rp.reportFile = getPagePdf(rp._allowprint)
        Cursor = Cursors.Default
        rp.ShowDialog(Me)
        rp.Dispose()
    End Sub

    ''' <summary>The watermark is drawn over the page after each draw, never added to the drawing.</summary>
    Private Sub ActiveDoc_OnDrawAfter(sender As Object, render As MiviTro.Render.vdRender) Handles ActiveDoc.OnDrawAfter
        ' Without a watermark of its own (the board menu's dialog) the report's watermark is shown.
        Dim wm As String = WaterMark
        If String.IsNullOrEmpty(wm) AndAlso main IsNot Nothing AndAlso main.Reportview1 IsNot Nothing Then wm = main.Reportview1.watermark
        If String.IsNullOrEmpty(wm) OrElse pageRect Is Nothing Then Exit Sub
        Dim bounds = pageRect.BoundingBox
        ' The text height is 1/20 of the page height (20 / 20 = 1 unit), centred on the border's
        ' midpoint and turned 45°.
        Dim txt As New MiviTro.Professional.vdFigures.vdText(ActiveDoc, wm, bounds.MidPoint, bounds.Height / 20) With {.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter}
        txt.Rotation = Math.PI / 4
        txt.PenColor.SystemColor = Color.FromArgb(Math.Max(0, Math.Min(255, 255 - WaterMarkTransparency)), WaterMarkColor)
        txt.Update()
        txt.Draw(render)
    End Sub

    Private Sub DBPrintPages_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Autosave is turned off while the dialog is loaded and turned back on when it closes.
        ElectricalOMCommon.Functions.DisableAutoSave = False
    End Sub

    Private Sub DBPrintPages_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ElectricalOMCommon.Functions.DisableAutoSave = True
        MiviTroBaseControl1.SetCustomMousePointer(Cursors.Arrow)
    End Sub

    ''' <summary>Init runs once the drawing control is on screen; db and main are set before.</summary>
    Private Sub DBPrintPages_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Calling Init without a document draws into the viewer control's own document.
        Init()
    End Sub

End Class
