' Shows the validation problems that the linked CertificateForm reports in a grid, and lets the
' user step through them so that each one is highlighted on that form. The user can re-run the
' check or export the visible columns to an xlsx file. refreshRows fires the certificate form's
' check button and then rebuilds the rows from its ValidationEntries. Each row keeps its
' ValidationEntry object in a hidden fourth column, which the cell enter and leave handlers, the
' navigation buttons and the closing handler read back. _certform must be set before the form
' loads, because Load calls refreshRows at once.
Imports DevExpress.Export
Imports DevExpress.Export.Xl
Imports ElectricalOMCommon


Public Class ValidationsForm
    Friend _certform As CertificateForm
    ''' <summary>
    ''' True while refreshRows rebuilds the grid, so that CellEnter and CellLeave ignore the events
    ''' raised by clearing and re-adding rows.
    ''' </summary>
    Private _refreshing As Boolean
    Private Sub ValidationsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This hidden column must land at index 3, after three existing columns, because every
        ' handler reads the row's ValidationEntry from Cells(3).
        Me.DataGridView1.Columns.Add("ver_obj", "v")
        Me.DataGridView1.Columns(Me.DataGridView1.Columns.Count - 1).Visible = False

        refreshRows()
        Me.Activate()
    End Sub

    Public Sub refreshRows()
        _refreshing = True

        ' Keeps the selected row index so the same position can be reselected after the rows are
        ' rebuilt.
        Dim selInd As Integer = -1
        If Me.DataGridView1.Rows.Count > 0 AndAlso Me.DataGridView1.SelectedRows.Count > 0 Then
            selInd = Me.DataGridView1.SelectedRows(0).Index
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Resets the colours of the old entries before the check replaces them.
        For Each r As DataGridViewRow In DataGridView1.Rows
            CType(r.Cells(3).Value, ValidationEntry).ResetColor(False)
        Next

        ' Suspends layout and painting on the certificate form while its check runs, and calls the
        ' check handler directly with no event args to recompute ValidationEntries.
        _certform.ToolStrip1.SuspendLayout()
        ControlSuspendLayout.SuspendPaint(_certform)
        _certform.SuspendLayout()
        _certform.ToolStripButtonCheck_Click(_certform.ToolStripButtonCheck, Nothing)

        DataGridView1.SuspendLayout()
        ControlSuspendLayout.SuspendPaint(DataGridView1)
        DataGridView1.Rows.Clear()
        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DataGridView1.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridView1.Columns(0).Width = 200
        DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridView1.Columns(1).Width = 200
        DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        ' Adds a row only for entries where Show(True) is true, and for control entries only when
        ' their Field is a key in DicControlDesc.
        For Each ve As ValidationEntry In _certform.ValidationEntries
            If ve.Show(True) Then
                If Not ve.IsControl OrElse _certform.DicControlDesc.ContainsKey(ve.Field) Then
                    DataGridView1.Rows.Add(ve.FieldName(_certform), ve.Type, ve.PageName, ve)
                End If
            End If
        Next
        ToolStripLabelErrors.Text = "Total errors: " & DataGridView1.Rows.Count

        If DataGridView1.Rows.Count > 0 Then
            ' Because the test is selInd > 0, a previous index of 0, or one past the new row count
            ' (for example 5 with only 3 rows), falls back to row 0.
            If selInd > 0 AndAlso DataGridView1.Rows.Count > selInd Then
                DataGridView1.Rows(selInd).Selected = True
            Else
                DataGridView1.Rows(0).Selected = True
            End If

            ' Highlights the selection explicitly, since _refreshing stops CellEnter from doing it
            ' here.
            CType(DataGridView1.SelectedRows(0).Cells(3).Value, ValidationEntry).HighLight()

            If DataGridView1.Height > 20 Then
                ' Setting the first displayed row can throw when the grid has no room to scroll,
                ' so any error is ignored and only the scroll is skipped.
                Try

                    DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.SelectedRows(0).Index
                Catch ex As Exception
                End Try
            End If

            ' Both branches resume the grid first, then the certificate form, then its tool strip,
            ' reversing the suspend order so no control is left unpainted.
            DataGridView1.ResumeLayout()
            ControlSuspendLayout.ResumePaint(DataGridView1, True)
            ControlSuspendLayout.ResumePaint(_certform, True)

            _certform.ResumeLayout()
            _certform.ToolStrip1.ResumeLayout()

            Me.Cursor = Cursors.Default
        Else
            DataGridView1.ResumeLayout()
            ControlSuspendLayout.ResumePaint(DataGridView1, True)
            ControlSuspendLayout.ResumePaint(_certform, True)
            _certform.ResumeLayout()
            _certform.ToolStrip1.ResumeLayout()
            Me.Cursor = Cursors.Default
            ' With nothing to show, the form tells the user and closes itself, which runs
            ' FormClosing and releases _certform.
            MessageBox.Show("No errors found!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If

        _refreshing = False

    End Sub

    Private Sub DataGridView1_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
        ' RowIndex is negative for header cells, which have no entry behind them.
        If _refreshing OrElse e.RowIndex < 0 Then
            Exit Sub
        End If

        CType(DataGridView1.Rows(e.RowIndex).Cells(3).Value, ValidationEntry).HighLight()
    End Sub

    Private Sub DataGridView1_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellLeave
        If _refreshing OrElse e.RowIndex < 0 Then
            Exit Sub
        End If
        CType(DataGridView1.Rows(e.RowIndex).Cells(3).Value, ValidationEntry).ResetColor(True)
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        refreshRows()
    End Sub

    Private Sub ValidationsForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        For Each r As DataGridViewRow In DataGridView1.Rows
            Dim ve As ValidationEntry = r.Cells(3).Value
            ve.ResetColor(False)
            ' Clears each entry's back-reference to the certificate form before the rows are
            ' discarded.
            ve.__certform = Nothing
        Next

        DataGridView1.SuspendLayout()
        ControlSuspendLayout.SuspendPaint(DataGridView1)
        DataGridView1.Rows.Clear()

        _certform = Nothing
    End Sub

    Private Sub ToolStripButtonExport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExport.Click

        Dim exporter As IXlExporter = XlExport.CreateExporter(XlDocumentFormat.Xlsx)
        ' A GUID file name in the temp directory keeps each export from overwriting an earlier
        ' one.
        Dim fileName As String = Functions.TempDirectory() & Functions.getGUID(False) & ".xlsx"

        ' The stream is not in a Using block; both branches below dispose it after the document.
        Dim stream As New System.IO.FileStream(fileName, System.IO.FileMode.Create, System.IO.FileAccess.ReadWrite)
        Dim document As IXlDocument = exporter.CreateDocument(stream)
        Using sheet As IXlSheet = document.CreateSheet
            sheet.Name = "Validations"

            ' Creates one sheet column for each visible grid column, so the hidden entry column is
            ' skipped and the sheet columns line up with the cells written below. Each width is
            ' the grid width plus 10 pixels.
            For Each dc As DataGridViewColumn In DataGridView1.Columns
                If dc.Visible = True Then
                    Using col As IXlColumn = sheet.CreateColumn()
                        col.WidthInPixels = dc.Width + 10
                        Dim format As XlCellFormatting = New XlCellFormatting()
                        format.Alignment = New DevExpress.Export.Xl.XlCellAlignment()
                        format.Alignment.HorizontalAlignment = XlHorizontalAlignment.Center
                        format.Alignment.VerticalAlignment = XlVerticalAlignment.Center

                        col.ApplyFormatting(format)
                    End Using
                End If
            Next

            Using row As IXlRow = sheet.CreateRow()
                For Each dc As DataGridViewColumn In DataGridView1.Columns
                    If dc.Visible Then
                        Dim txt As String = dc.HeaderText
                        ' Uses the column Name when the header text is blank.
                        If txt = "" Then
                            txt = dc.Name
                        End If
                        AddTextExcel(txt, True, row.CreateCell())
                    End If
                Next
            End Using

            For Each dr As DataGridViewRow In DataGridView1.Rows
                Using row As IXlRow = sheet.CreateRow()
                    For Each dc As DataGridViewColumn In DataGridView1.Columns
                        If dc.Visible Then
                            ' A Nothing cell is written as an empty string, so every row keeps the
                            ' same number of cells.
                            If dr.Cells(dc.Index).Value IsNot Nothing Then
                                AddTextExcel(dr.Cells(dc.Index).Value.ToString, False, row.CreateCell())
                            Else
                                AddTextExcel("", False, row.CreateCell())
                            End If
                        End If
                    Next
                End Using
            Next

        End Using

        ' The document is disposed before its stream in both branches, so the workbook is finished
        ' before the file is opened.
        If MessageBox.Show("Open file?", "Export excel", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            document.Dispose()
            stream.Dispose()
            Functions.OpenFileWebSiteProccess(fileName)
        Else
            document.Dispose()
            stream.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Writes one cell and disposes it through the Using block, so each cell is finished before the
    ''' row creates the next. Header cells are bold on a light grey fill, and body cells are centred
    ''' and wrapped; all cells use the Century Gothic font.
    ''' </summary>
    Public Shared Sub AddTextExcel(txt As String, header As Boolean, ByRef cell As IXlCell)
        Using cell
            cell.Value = txt
            Dim format As XlCellFormatting = New XlCellFormatting()
            format.Font = New XlFont()
            format.Font.Name = "Century Gothic"
            format.Font.SchemeStyle = XlFontSchemeStyles.None

            If header Then
                format.Font.Bold = True
                format.Fill = XlFill.SolidFill(XlColor.FromArgb(211, 211, 211))
            End If
            If header = False AndAlso format.Alignment Is Nothing Then
                format.Alignment = New DevExpress.Export.Xl.XlCellAlignment()
                format.Alignment.HorizontalAlignment = XlHorizontalAlignment.Center
                format.Alignment.VerticalAlignment = XlVerticalAlignment.Center
                format.Alignment.WrapText = True
            End If
            cell.ApplyFormatting(format)
        End Using
    End Sub

    Private Sub ToolStripButtonTransparent_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonTransparent.CheckedChanged
        If ToolStripButtonTransparent.Checked Then
            ' Makes the form partly see-through, so the highlighted field on the certificate form
            ' stays visible behind it.
            Me.Opacity = 0.65
        Else
            Me.Opacity = 1
        End If
    End Sub

    ''' <summary>
    ''' Shared by both arrow buttons, which are told apart by sender. The handler resets the current
    ''' entry's colour, moves one row and highlights the new entry.
    ''' </summary>
    Private Sub ToolStripButtonLeft_Click(sender As Object, e As EventArgs) Handles ToolStripButtonLeft.Click, ToolStripButtonRight.Click
        Dim selInd As Integer = 0
        If Me.DataGridView1.SelectedRows.Count > 0 Then
            CType(DataGridView1.SelectedRows(0).Cells(3).Value, ValidationEntry).ResetColor(True)
            selInd = DataGridView1.SelectedRows(0).Index
        End If
        If sender Is ToolStripButtonLeft Then
            selInd -= 1
        ElseIf sender Is ToolStripButtonRight Then
            selInd += 1
        End If
        ' Clamps the index to the grid. For example, with 5 rows and row 4 selected, Right gives
        ' 5, which steps back to 4, and Left from row 0 stays at 0. With no selection, Right moves
        ' to row 1.
        If selInd < 0 Then
            selInd = 0
        ElseIf selInd > DataGridView1.Rows.Count - 1 Then
            selInd -= 1
        End If

        ' Guards an empty grid: with no rows the index ends at 0, and 0 > 0 fails, so nothing is
        ' selected.
        If DataGridView1.Rows.Count > selInd Then
            DataGridView1.Rows(selInd).Selected = True
            If DataGridView1.Height > 20 Then
                Try

                    DataGridView1.FirstDisplayedScrollingRowIndex = selInd
                Catch ex As Exception
                End Try
            End If
            CType(DataGridView1.Rows(selInd).Cells(3).Value, ValidationEntry).HighLight()
        End If
    End Sub
End Class
