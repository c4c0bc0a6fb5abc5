' Writes chosen columns of a DataGridView into one sheet of an xlsx workbook through the
' DevExpress exporter, with a header row followed by one row per grid row. The ByRef given array
' holds the exporter, file path, stream and document between calls, so several calls can each add
' a sheet to the same temporary file. A call with open set to True closes the document and stream
' and then opens the file. A call with open set to False leaves them open inside given for the
' next call. If anything fails, both are disposed, given is cleared and the exception is rethrown.
Imports System.Net.NetworkInformation
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports System.Windows.Forms
Imports MiviTro.Serialize
Imports System.Collections.Generic
Imports System.IO
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraEditors
Imports System.Net.Sockets
Imports System.Reflection
Imports ElectricalOMCommon.vbFunctions
Imports Newtonsoft.Json
Imports ElectricalOMCommon
Imports System.Drawing
Imports DevExpress.XtraCharts
Imports System.Linq
Imports DevExpress.Utils
Imports DevExpress.Utils.Drawing
Partial Module Functions

#Region "Reports"

#Region "Export"

    ''' <summary>
    ''' columns is an include list of grid column indexes, where Nothing means every column, and
    ''' excl_columns is then taken away from it. For example, columns {0,1,2} with excl_columns {1}
    ''' exports columns 0 and 2.
    ''' </summary>
    Public Sub ExportDatagridToExcel(ByVal dg As DataGridView, ByVal columns As List(Of Integer), ByVal excl_columns As List(Of Integer), ByVal sheet_name As String, Optional ByVal open As Boolean = True, Optional ByRef given() As Object = Nothing)
        Dim wbExporter As DevExpress.Export.Xl.IXlExporter
        Dim file_out As String
        Dim stream As System.IO.FileStream
        Dim document As DevExpress.Export.Xl.IXlDocument
        ' With no given array, a new workbook is started in the temp directory under a GUID file
        ' name, so separate exports never share a file.
        If given Is Nothing Then
            wbExporter = DevExpress.Export.Xl.XlExport.CreateExporter(DevExpress.Export.Xl.XlDocumentFormat.Xlsx)
            file_out = ElectricalOMCommon.Functions.TempDirectory() + getGUID(False) + ".xlsx"
            stream = New FileStream(file_out, FileMode.Create, FileAccess.ReadWrite)
            document = wbExporter.CreateDocument(stream)
            ' The Else branch reads this array back by position, so the order exporter, path,
            ' stream, document must stay the same.
            given = {wbExporter, file_out, stream, document}
        Else
            wbExporter = given(0)
            file_out = given(1)
            stream = given(2)
            document = given(3)
        End If
        Try
            ' Each call adds one new sheet to the shared document.
            Using sheet As DevExpress.Export.Xl.IXlSheet = document.CreateSheet
                sheet.Name = sheet_name
                ' Column widths and formats are set in a pass of their own before any row is
                ' created. Each column is the grid width plus 10 pixels, so a 100 px grid column
                ' becomes 110 px, and it is centred both ways.
                For Each column As DataGridViewColumn In dg.Columns
                    If columns Is Nothing OrElse columns.Contains(column.Index) Then
                        If excl_columns Is Nothing OrElse Not excl_columns.Contains(column.Index) Then
                            Using xlcolumn As DevExpress.Export.Xl.IXlColumn = sheet.CreateColumn
                                xlcolumn.WidthInPixels = column.Width + 10
                                Dim c_format As New DevExpress.Export.Xl.XlCellFormatting
                                c_format.Alignment = New DevExpress.Export.Xl.XlCellAlignment
                                c_format.Alignment.HorizontalAlignment = DevExpress.Export.Xl.XlHorizontalAlignment.Center
                                c_format.Alignment.VerticalAlignment = DevExpress.Export.Xl.XlVerticalAlignment.Center
                                xlcolumn.ApplyFormatting(c_format)
                            End Using
                        End If
                    End If
                Next
                Using xlrow As DevExpress.Export.Xl.IXlRow = sheet.CreateRow
                    For Each column As DataGridViewColumn In dg.Columns
                        ' This include and exclude test must match the column pass and the data
                        ' pass exactly, or header cells would shift against their columns.
                        If columns Is Nothing OrElse columns.Contains(column.Index) Then
                            If excl_columns Is Nothing OrElse Not excl_columns.Contains(column.Index) Then
                                Dim column_name As String = column.HeaderText
                                ' Custom header cells keep their caption in their own Text
                                ' property, so that text is used instead of HeaderText.
                                If TypeOf column.HeaderCell Is DatagridViewButtonHeaderCell Then
                                    column_name = CType(column.HeaderCell, DatagridViewButtonHeaderCell).Text
                                ElseIf TypeOf column.HeaderCell Is DataGridViewColumnHeaderCheckBoxCell Then
                                    column_name = CType(column.HeaderCell, DataGridViewColumnHeaderCheckBoxCell).Text
                                End If
                                ' If the header has no text, the column Name is used so that the
                                ' heading cell is never blank.
                                If column_name = "" Then column_name = column.Name
                                CablesScheduleDwg.AddTextExcel(column_name, True, xlrow.CreateCell)
                            End If
                        End If
                    Next
                End Using
                For Each row As DataGridViewRow In dg.Rows
                    Using xlrow As DevExpress.Export.Xl.IXlRow = sheet.CreateRow
                        For Each column As DataGridViewColumn In dg.Columns
                            If columns Is Nothing OrElse columns.Contains(column.Index) Then
                                If excl_columns Is Nothing OrElse Not excl_columns.Contains(column.Index) Then
                                    ' A Nothing value still writes an empty cell, which keeps
                                    ' every later cell under its own heading.
                                    If row.Cells(column.Index).Value IsNot Nothing Then
                                        Dim txt As String = row.Cells(column.Index).Value.ToString
                                        CablesScheduleDwg.AddTextExcel(txt, False, xlrow.CreateCell)
                                    Else
                                        CablesScheduleDwg.AddTextExcel("", False, xlrow.CreateCell)
                                    End If
                                End If
                            End If
                        Next
                    End Using
                Next

            End Using
            ' When open is False, the document and stream remain owned by the caller through given
            ' and must be finished by a later call.
            If open Then
                document.Dispose()
                stream.Dispose()
                ElectricalOMCommon.Functions.OpenFileWebSiteProccess(file_out)
            End If
        Catch ex As Exception
            If document IsNot Nothing Then document.Dispose()
            If stream IsNot Nothing Then stream.Dispose()
            ' Clearing given stops a caller from passing the disposed objects back in, so the next
            ' call starts a new file.
            given = Nothing
            Throw
        End Try
    End Sub

#End Region

#End Region

End Module
