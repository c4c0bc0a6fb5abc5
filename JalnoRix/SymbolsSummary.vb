' Summarises how many symbol inserts a plan's layer tree holds, shown in a tree grid, exported to
' an Excel sheet or rendered as a PDF report. Both grid layouts and the report walk the layer tree
' in _plan.LayersTree1 depth first. On each layer they count figures that are GeneralSymbol but
' not WireLine and are not deleted. Vertical groups the counts by block with one child row per
' layer, while Horizontal lists layers as rows and blocks as columns, building columns, rows and
' totals in three separate passes. The export reads back whatever the grid currently shows, while
' the report recounts from the plan, so _plan must be set before the form loads.
Imports AdvancedDataGridView
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects

Public Class SymbolsSummary
    ''' <summary>
    ''' Plan whose layer tree supplies the counts and whose IsDemo, _main and _ReportViewer members
    ''' gate and feed the export and report actions; Load reads it, so it must be assigned first.
    ''' </summary>
    Public _plan As PlanDesign

    Private Sub SymbolsSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Vertical()
    End Sub
    ''' <summary>
    ''' Set only by Horizontal, to its Grand Totals row, so that row can be expanded once it is
    ''' filled.
    ''' </summary>
    Dim MainNode As TreeGridNode

    ''' <summary>
    ''' Rebuilds the grid as one bold gray row per block, with a child row per layer holding that
    ''' block. The child's Total is its layer count and the parent's Total is their sum, and layers
    ''' without the block get no child row.
    ''' </summary>
    Public Sub Vertical()
        DataGridView1.Nodes.Clear()
        DataGridView1.Columns.Clear()
        DataGridView1.Columns.Add(New AdvancedDataGridView.TreeGridColumn)
        DataGridView1.Columns(0).HeaderText = "Symbol"
        DataGridView1.Columns(0).Width = 500

        DataGridView1.Columns.Add(New DataGridViewColumn(New DataGridViewTextBoxCell))
        DataGridView1.Columns(1).HeaderText = "Total"

        Dim symbols As New Dictionary(Of MiviTro.Professional.vdPrimaries.vdBlock, Dictionary(Of TreeNode, Integer))

        ' Counts are grouped by the block object each insert refers to, with one parent row per
        ' key.
        For Each nd As TreeNode In _plan.LayersTree1.TreeView1.Nodes
            OrganiseSymbols(symbols, nd)
        Next
        For Each bl As MiviTro.Professional.vdPrimaries.vdBlock In symbols.Keys

            Dim mainNbode As TreeGridNode = DataGridView1.Nodes.Add(bl.XProperties("Name"))
            mainNbode.Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            DataGridView1.Columns(0).Frozen = True
            mainNbode.DefaultCellStyle.BackColor = Color.LightGray
            mainNbode.DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)

            For Each nd As TreeNode In symbols.Item(bl).Keys
                Dim pt = nd.Parent
                Dim txt As String = ""
                ' Builds the label by walking up from the layer's parent, so the nearest ancestor
                ' comes first: for layer C under B under A the row reads "B - A - C". Each
                ' ancestor's Tag must expose XProperties.
                Do While Not pt Is Nothing
                    txt = txt & (pt.Tag.XProperties("Name") & " - ")
                    pt = pt.Parent
                Loop

                Dim newNode As TreeGridNode = mainNbode.Nodes.Add(txt & nd.Tag.XProperties("Name"))
                newNode.Cells(1).Value = symbols.Item(bl)(nd)
                ' The parent's Total starts empty and is summed from its children; counts of 3 and
                ' 2 on two layers give 5.
                mainNbode.Cells(1).Value += symbols.Item(bl)(nd)
            Next

        Next
    End Sub

    ''' <summary>
    ''' Recursively adds one count per counted figure to symbols(block)(node), for layer node n and
    ''' every node under it. A layer gets an entry for a block only once it has at least one such
    ''' figure, so no zero counts are stored. n.Tag must hold a vdLayer. One dictionary is shared
    ''' across all calls, so callers create it once and call this for each root.
    ''' </summary>
    Public Shared Sub OrganiseSymbols(ByRef symbols As Dictionary(Of MiviTro.Professional.vdPrimaries.vdBlock, Dictionary(Of TreeNode, Integer)), ByVal n As TreeNode)
        Dim layr As vdLayer = n.Tag
        For Each ent As vdFigure In layr.GetReferenceObjects
            If ent.Deleted = True Then Continue For
            If TypeOf ent Is CustomVDFObjects.Plan.GeneralSymbol Then
                ' WireLine figures pass the GeneralSymbol test but are excluded from the count.
                If TypeOf ent Is CustomVDFObjects.Plan.WireLine Then Continue For
                Dim vsym As CustomVDFObjects.Plan.GeneralSymbol = ent
                If symbols.ContainsKey(vsym.Insert.Block) = False Then symbols.Add(vsym.Insert.Block, New Dictionary(Of TreeNode, Integer))
                If symbols.Item(vsym.Insert.Block).ContainsKey(n) = False Then symbols.Item(vsym.Insert.Block).Add(n, 0)
                symbols.Item(vsym.Insert.Block).Item(n) += 1
            End If
        Next
        For Each nd As TreeNode In n.Nodes
            OrganiseSymbols(symbols, nd)
        Next
    End Sub
    ''' <summary>
    ''' Lays out layers as rows and block names as columns under one Grand Totals row. Columns must
    ''' all exist before setLayer runs, because it looks up each column's index by block name. Rows
    ''' must exist with their own counts recorded before totals can be rolled up, hence the three
    ''' loops in this order.
    ''' </summary>
    Public Sub Horizontal()
        DataGridView1.Nodes.Clear()
        DataGridView1.Columns.Clear()
        DataGridView1.Columns.Add(New AdvancedDataGridView.TreeGridColumn)
        DataGridView1.Columns(0).HeaderText = "Page"
        DataGridView1.Columns(0).Width = 200
        Dim symbols As New Dictionary(Of TreeGridNode, Dictionary(Of String, Integer))
        Dim colsym As New Dictionary(Of String, DataGridViewColumn)
        DataGridView1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.AllowUserToResizeRows = False

        Dim grandtot As TreeGridNode = DataGridView1.Nodes.Add("Grand Totals")
        grandtot.Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Columns(0).Frozen = True
        grandtot.DefaultCellStyle.BackColor = Color.Gray
        grandtot.DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)
        MainNode = grandtot

        For Each nd As TreeNode In _plan.LayersTree1.TreeView1.Nodes

            createCols(nd, colsym)
        Next

        For Each nd As TreeNode In _plan.LayersTree1.TreeView1.Nodes
            createLayers(grandtot, nd, symbols)
        Next

        For Each bnd As TreeGridNode In grandtot.Nodes
            setLayer(bnd, symbols, colsym)
        Next

        MainNode.Expand()
    End Sub
    ''' <summary>
    ''' Adds one grid column per distinct block Name found on this layer or any layer below it,
    ''' recording it in cols. The column is keyed by the block's Name but headed with its
    ''' XProperties Name, and a repeated Name is skipped, so blocks with equal Names share a column.
    ''' </summary>
    Public Sub createCols(ByVal plan As TreeNode, ByRef cols As Dictionary(Of String, DataGridViewColumn))
        Dim layr As vdLayer = plan.Tag
        For Each ent As vdFigure In layr.GetReferenceObjects
            If ent.Deleted = True Then Continue For
            If TypeOf ent Is CustomVDFObjects.Plan.GeneralSymbol Then
                If TypeOf ent Is CustomVDFObjects.Plan.WireLine Then Continue For
                Dim Sym As vdBlock = CType(ent, CustomVDFObjects.Plan.GeneralSymbol).Insert.Block
                If cols.ContainsKey(Sym.Name) = False Then
                    cols.Add(Sym.Name, New DataGridViewColumn(New DataGridViewTextBoxCell))
                    cols(Sym.Name).HeaderText = Sym.XProperties("Name")
                    DataGridView1.Columns.Add(cols(Sym.Name))
                End If
            End If
        Next
        For Each nd As TreeNode In plan.Nodes
            createCols(nd, cols)
        Next
    End Sub
    ''' <summary>
    ''' Mirrors the layer tree as grid rows under parent and stores, for each new row, only the
    ''' counts of figures on that row's own layer, keyed by block Name. Root layers get a "Totals "
    ''' prefix and bold styling, since setLayer later makes them hold their whole subtree. Tag keeps
    ''' the source TreeNode.
    ''' </summary>
    Public Sub createLayers(ByVal parent As TreeGridNode, ByVal plan As TreeNode, ByRef symbols As Dictionary(Of TreeGridNode, Dictionary(Of String, Integer)))
        Dim layr As vdLayer = plan.Tag

        Dim addtxt = ""
        If plan.Parent Is Nothing Then addtxt = "Totals "
        Dim planbnode As TreeGridNode = parent.Nodes.Add(addtxt & layr.XProperties("Name"))
        planbnode.Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        If plan.Parent Is Nothing Then
            planbnode.DefaultCellStyle.BackColor = Color.LightGray
            planbnode.DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Bold)
        End If
        planbnode.Tag = plan
        ' Every row gets an entry, even an empty one, because setLayer reads symbols.Item(node)
        ' for each row and would throw on a missing key.
        symbols.Add(planbnode, New Dictionary(Of String, Integer))
        For Each ent As vdFigure In layr.GetReferenceObjects
            If ent.Deleted = True Then Continue For
            If TypeOf ent Is CustomVDFObjects.Plan.GeneralSymbol Then
                If TypeOf ent Is CustomVDFObjects.Plan.WireLine Then Continue For
                Dim Sym As vdBlock = CType(ent, CustomVDFObjects.Plan.GeneralSymbol).Insert.Block
                If symbols.Item(planbnode).ContainsKey(Sym.Name) = False Then symbols.Item(planbnode).Add(Sym.Name, 0)
                symbols.Item(planbnode).Item(Sym.Name) += 1
            End If
        Next
        For Each nd As TreeNode In plan.Nodes
            createLayers(planbnode, nd, symbols)
        Next
    End Sub

    ''' <summary>
    ''' CheckOnClick has already toggled Checked; clicking the active button only unchecks it and
    ''' leaves the grid as it is.
    ''' </summary>
    ''' <summary>
    ''' Fills the symbol columns of a layer row and of the rows under it. A row shows its layer's own
    ''' counts plus those of the layers under it, and each count is also added to every row above it up
    ''' to "Grand Totals", so a "Totals" row holds its whole page.
    ''' </summary>
    Public Sub setLayer(ByVal node As TreeGridNode, ByVal symbols As Dictionary(Of TreeGridNode, Dictionary(Of String, Integer)), ByVal cols As Dictionary(Of String, DataGridViewColumn))
        For Each sym As KeyValuePair(Of String, Integer) In symbols.Item(node)
            Dim index As Integer = cols(sym.Key).Index
            Dim row As TreeGridNode = node
            Do While row IsNot Nothing
                ' A blank cell counts as 0. A child layer with 2 of a block under a root with 3
                ' raises the child to 2, the root to 5 and Grand Totals by 5.
                row.Cells(index).Value = If(row.Cells(index).Value Is Nothing, 0, CInt(row.Cells(index).Value)) + sym.Value
                row = row.Parent
            Loop
        Next
        For Each child As TreeGridNode In node.Nodes
            setLayer(child, symbols, cols)
        Next
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' The two view buttons act as a pair: checking one unchecks the other and rebuilds the
        ' grid in that layout, and the export later reads ToolStripButton2's state to pick column
        ' widths.
        If ToolStripButton2.Checked = True Then
            ToolStripButton1.Checked = False
            Horizontal()
        End If

    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        If ToolStripButton1.Checked = True Then
            ToolStripButton2.Checked = False
            Vertical()
        End If
    End Sub
    ''' <summary>
    ''' Writes the grid as currently shown to a new .xlsx with a GUID name in the temp directory. A
    ''' bold gray header row comes from the column headers, then every grid row follows depth first,
    ''' parents before children. Demo plans are refused before any file is made.
    ''' </summary>
    Private Sub ToolStripButtonExportExcel_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExportExcel.Click
        If _plan.IsDemo = True Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim exp As DevExpress.Export.Xl.IXlExporter = DevExpress.Export.Xl.XlExport.CreateExporter(DevExpress.Export.Xl.XlDocumentFormat.Xlsx)

        Dim _fname As String = ElectricalOMCommon.Functions.TempDirectory() & ElectricalOMCommon.Functions.getGUID(False) & ".xlsx"
        Using ms As New IO.FileStream(_fname, IO.FileMode.Create, IO.FileAccess.ReadWrite)
            Using document As DevExpress.Export.Xl.IXlDocument = exp.CreateDocument(ms)
                Using sheet As DevExpress.Export.Xl.IXlSheet = document.CreateSheet
                    sheet.Name = "EOM CAD Plan Symbols Summary"
                    For Each col As DataGridViewColumn In DataGridView1.Columns
                        Using columnC As DevExpress.Export.Xl.IXlColumn = sheet.CreateColumn
                            ' In the Horizontal layout grid widths are doubled; in Vertical they
                            ' are copied unchanged.
                            If ToolStripButton2.Checked = True Then
                                columnC.WidthInPixels = col.Width * 2
                            Else
                                columnC.WidthInPixels = col.Width * 1
                            End If
                        End Using
                    Next
                    Using row As DevExpress.Export.Xl.IXlRow = sheet.CreateRow
                        For Each col As DataGridViewColumn In DataGridView1.Columns
                            Dim cell As DevExpress.Export.Xl.IXlCell = row.CreateCell
                            Using cell
                                cell.Value = col.HeaderText
                                Dim fr As New DevExpress.Export.Xl.XlCellFormatting
                                fr.Font = New DevExpress.Export.Xl.XlFont
                                fr.Font.Name = "Century Gothic"
                                fr.Font.SchemeStyle = DevExpress.Export.Xl.XlFontSchemeStyles.None
                                fr.Font.Bold = True
                                fr.Fill = DevExpress.Export.Xl.XlFill.SolidFill(DevExpress.Export.Xl.XlColor.FromArgb(211, 211, 211))
                                cell.ApplyFormatting(fr)
                            End Using
                        Next
                    End Using
                    For Each nd As TreeGridNode In DataGridView1.Nodes
                        Dim txtextra As String = ""
                        AddExcelRow(sheet, nd, txtextra)
                    Next

                End Using
            End Using
        End Using
        ' Runs only after the Using blocks have disposed the sheet, document and stream, so the
        ' file is fully written and closed when handed on.
        ElectricalOMCommon.Functions.OpenFileWebSiteProccess(_fname)
    End Sub
    ''' <summary>
    ''' Writes row n and then, recursively, all its descendants, so sheet rows follow the tree
    ''' order. Each cell is written as text from its value's ToString, and an empty grid cell
    ''' becomes an empty string.
    ''' </summary>
    Public Sub AddExcelRow(ByVal sheet As DevExpress.Export.Xl.IXlSheet, n As TreeGridNode, txtextra As String)
        Using row As DevExpress.Export.Xl.IXlRow = sheet.CreateRow
            For Each gvc As DataGridViewCell In n.Cells
                Dim cell As DevExpress.Export.Xl.IXlCell = row.CreateCell
                Using cell
                    Dim txt As String = ""
                    If gvc.Value Is Nothing Then
                        cell.Value = ""
                    Else
                        cell.Value = txt & gvc.Value.ToString()
                    End If

                    Dim fr As New DevExpress.Export.Xl.XlCellFormatting
                    fr.Font = New DevExpress.Export.Xl.XlFont
                    fr.Font.Name = "Century Gothic"
                    fr.Font.SchemeStyle = DevExpress.Export.Xl.XlFontSchemeStyles.None
                    cell.ApplyFormatting(fr)

                End Using
            Next
        End Using
        For Each nd As TreeGridNode In n.Nodes

            Dim txtn As String = txtextra & "---"
            AddExcelRow(sheet, nd, txtn)
        Next
    End Sub
    ''' <summary>
    ''' Builds the printable report without using the grid. It fills the label row from the plan's
    ''' file path, license text and project title and client. It then recounts with OrganiseSymbols
    ''' and adds one row per block whose Total is the sum over all layers. The client label is
    ''' English only when lang is "_en".
    ''' </summary>
    Public Shared Function getSymbolsSummaryReport(plan As PlanDesign) As SymbolsSummaryReport
        Dim _data As New SymbolsSummaryReportData
        Dim tmp As SymbolsSummaryReportData.LabelsRow = _data.Labels.NewRow
        tmp.File_label = plan._main.FILENAME_PATH
        tmp.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(plan._main.RegulationString, True)
        Dim custom As String = "Πελάτης: "
        If lang = "_en" Then custom = "Client: "
        tmp.Project_label = _ProjectData(plan._main).ProjectInfo.Title & vbCrLf & custom & _ProjectData(plan._main).ProjectInfo.Client
        tmp.Report_label = "Symbols Summary"
        _data.Labels.Rows.Add(tmp)

        Dim symbols As New Dictionary(Of MiviTro.Professional.vdPrimaries.vdBlock, Dictionary(Of TreeNode, Integer))

        For Each nd As TreeNode In plan.LayersTree1.TreeView1.Nodes
            OrganiseSymbols(symbols, nd)
        Next
        For Each bl As MiviTro.Professional.vdPrimaries.vdBlock In symbols.Keys
            Dim total As Integer = 0
            For Each nd As TreeNode In symbols.Item(bl).Keys

                total += symbols.Item(bl)(nd)
            Next
            Dim summaryRow As SymbolsSummaryReportData.SymbolSummaryRow = _data.SymbolSummary.NewRow
            summaryRow.Symbol = bl.XProperties("Name")
            summaryRow.Total = total
            _data.SymbolSummary.Rows.Add(summaryRow)
        Next


        Dim rpt As New SymbolsSummaryReport
        rpt.DataSource = _data
        Return rpt
    End Function
    ''' <summary>
    ''' Renders the report to a GUID-named PDF in the temp directory and shows it modally in the
    ''' plan's report viewer. Nothing happens when that viewer is missing, and demo plans are
    ''' refused. The wait cursor is restored before the dialog opens.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If _plan.IsDemo = True Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        If _plan._ReportViewer Is Nothing = False Then
            Me.Cursor = Cursors.WaitCursor


            _plan._ReportViewer._actualSize = True
            _plan._ReportViewer._allowprint = _plan._main.Reportview1.allowprint

            Dim pdfFile = ElectricalOMCommon.Functions.TempDirectory() & ElectricalOMCommon.Functions.getGUID(False) & ".pdf"
            getSymbolsSummaryReport(_plan).ExportToPdf(pdfFile)
            _plan._ReportViewer.reportFile = pdfFile
            Me.Cursor = Cursors.Default
            Try
                _plan._ReportViewer.ShowDialog(Me)
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
