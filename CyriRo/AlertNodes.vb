' Keeps a history of alerts in a CSV file under the user's application-data folder and shows them
' in a four-column grid of date, device, info and node name. The grid is filled by reading the
' whole file when the form loads, and AppendAlert adds to it by writing one line and adding one
' row. Delete rewrites the file from the rows left in the grid, while history cleanup filters the
' file's own lines and then reloads the grid from it. Every stored field is double-quoted, the
' timestamp uses the pattern yyyy-MM-dd HH:mm:ss, and double-clicking a row uses the stored node
' name to select a node in the owning editor's tree. Export writes the first three columns to a
' file the user picks, and printing pages through the grid with shared row and page counters that
' are reset before and after each job.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Public Class AlertNodes
    ''' <summary>
    ''' Index of the next grid row to print; it lives outside PrintAlertsPage so that each new page
    ''' resumes at the row the previous page could not fit.
    ''' </summary>
    Private _printRowIndex As Integer = 0
    Dim _printFont As New Font("Segoe UI", 9) ' Default font for printing
    Dim _printHeaderFont As New Font("Segoe UI", 9, FontStyle.Bold)
    Dim _printTitleFont As New Font("Segoe UI", 12, FontStyle.Bold)
    ''' <summary>
    ''' Page number shown in the footer; PrintAlertsPage raises it by one at the start of each page.
    ''' </summary>
    Private _printPageNumber As Integer = 0
#Region "Fields and properties"

    ReadOnly Property AlertsLogFile As String
        Get
            ' The path is rebuilt on every access, and CreateDirectory returns the existing folder
            ' without error, so readers and writers never need to check that the folder exists.
            Dim appFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\GARVAVIK Ltd\ElectricalOM"
            Return IO.Directory.CreateDirectory(appFolder).FullName & "\GEMCAlerts.csv"
        End Get
    End Property

    ''' <summary>
    ''' While True, the list-box selection handler and the grid double-click handler do nothing.
    ''' </summary>
    Public _flag_loading As Boolean

#End Region

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        If Not _flag_loading Then
            If ListBox1.SelectedItem IsNot Nothing Then
                ' Each list-box item is used as a TreeNode and is selected inside the TreeView it
                ' belongs to.
                Dim item As TreeNode = ListBox1.SelectedItem
                item.TreeView.SelectedNode = item
            End If
        End If
    End Sub

    Private Sub AlertNodes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadAlertsFromFile()
    End Sub

    ''' <summary>
    ''' The grid is cleared first so a reload replaces the rows instead of duplicating them; a
    ''' missing file leaves the grid empty, and a line whose timestamp does not parse is skipped.
    ''' </summary>
    Private Sub LoadAlertsFromFile()
        Try
            DataGridView1.Rows.Clear()
            If Not File.Exists(AlertsLogFile) Then Return

            Dim lines() As String = File.ReadAllLines(AlertsLogFile)
            For Each line In lines
                If String.IsNullOrWhiteSpace(line) Then Continue For

                Dim matches = ParseQuotedCsvLine(line)
                ' A line with only two quoted fields still loads, with empty info and node, and a
                ' line with fewer than two fields is skipped.
                If matches.Count >= 2 Then ' Must at least have DateTime and Device
                    Dim dateStr As String = matches(0)
                    Dim deviceName As String = matches(1)
                    Dim alertInfo As String = If(matches.Count >= 3, matches(2), "")
                    Dim node As String = If(matches.Count >= 4, matches(3), "")

                    Dim alertDate As DateTime
                    ' The exact pattern matches what AppendAlert and SaveAllAlertsToFile write, so
                    ' a timestamp stored in any other layout is not loaded.
                    If DateTime.TryParseExact(dateStr, "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, alertDate) Then
                        ' The date goes into the grid as a DateTime object, not text, which lets
                        ' the save, export and print code take their DateTime branch.
                        DataGridView1.Rows.Add(alertDate, deviceName, alertInfo, node)
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Failed to load alert log." & Environment.NewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the value in double quotes and doubles every quote inside it; for example, He said
    ''' "hi" becomes "He said ""hi""", and Nothing becomes an empty quoted field.
    ''' </summary>
    Private Function ToCsvField(value As String) As String
        If value Is Nothing Then value = ""
        value = value.Replace("""", """""")
        Return $"""{value}"""
    End Function

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        Try
            ' Ignore initial loading event
            If _flag_loading Then Return

            ' Ignore header clicks
            If e.RowIndex < 0 Then Return

            ' Safely get row object
            Dim selectedRow As DataGridViewRow = DataGridView1.Rows(e.RowIndex)

            ' Ignore nulls or rows not yet committed
            If selectedRow Is Nothing OrElse selectedRow.IsNewRow Then Return

            ' Try reading the hidden node name from column 3
            Dim nodeName As String = Nothing
            ' Column 3 holds the node name; the count check keeps a grid with fewer columns from
            ' throwing here.
            If selectedRow.Cells.Count > 3 AndAlso selectedRow.Cells(3).Value IsNot Nothing Then
                nodeName = selectedRow.Cells(3).Value.ToString().Trim()
            End If

            ' Valid node name exists — try selecting in TreeView
            If Not String.IsNullOrWhiteSpace(nodeName) Then
                ' The owner has to be an editor form with a main form set, so this form must be
                ' shown with that owner; otherwise the cast gives Nothing and the warning appears.
                Dim editor As GEMCMasterEditor = TryCast(Me.Owner, GEMCMasterEditor)

                If editor Is Nothing OrElse editor._main Is Nothing Then
                    MessageBox.Show("Unable to locate main editor to navigate to the node.", "Navigation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                Dim tree As TreeView = editor._main.treeview1

                If tree Is Nothing Then
                    MessageBox.Show("Main tree view not available.", "Navigation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If

                ' Try to find and select node
                Dim matchingNodes = tree.Nodes.Find(nodeName, True)
                ' Find searches the whole tree, descendants included, for nodes whose Name equals
                ' the stored text, and when several share that name the first one found is
                ' selected.
                If matchingNodes IsNot Nothing AndAlso matchingNodes.Length > 0 Then
                    tree.SelectedNode = matchingNodes(0)
                    tree.Focus()
                Else
                    MessageBox.Show($"Node '{nodeName}' not found in the tree.", "Node Not Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                ' No node data — show alert details instead
                Dim dateStr As String = If(selectedRow.Cells(0).Value IsNot Nothing, selectedRow.Cells(0).Value.ToString(), String.Empty)
                Dim deviceStr As String = If(selectedRow.Cells(1).Value IsNot Nothing, selectedRow.Cells(1).Value.ToString(), String.Empty)
                Dim infoStr As String = If(selectedRow.Cells(2).Value IsNot Nothing, selectedRow.Cells(2).Value.ToString(), String.Empty)

                ' AppendAlert stores node.Name, so alerts logged for a node with an empty Name
                ' have a blank column 3 and end up in this branch.
                MessageBox.Show(
                    $"Alert Date: {dateStr}{Environment.NewLine}Device: {deviceStr}{Environment.NewLine}{Environment.NewLine}{infoStr}",
                    "Alert Details", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show("Failed handling row double-click." & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the line to the file before adding the row, so if the append throws, no row is added;
    ''' an exception in either step ends the method without a message. Nothing is logged when node
    ''' is Nothing. The grid keeps the full DateTime, but the file keeps whole seconds only, so
    ''' fractions disappear after the next reload.
    ''' </summary>
    Public Sub AppendAlert(alertDate As DateTime, deviceName As String, alertInfo As String, node As TreeNode)
        Try
            If node Is Nothing Then Return
            Dim line = ToCsvField(alertDate.ToString("yyyy-MM-dd HH:mm:ss")) & "," &
                   ToCsvField(deviceName) & "," &
                   ToCsvField(alertInfo) & "," &
                   ToCsvField(node.Name)

            ' AppendAllText creates the file if it does not exist yet.
            File.AppendAllText(AlertsLogFile, line & Environment.NewLine)
            DataGridView1.Rows.Add(alertDate, deviceName, alertInfo, node.Name)
        Catch ex As Exception
        End Try
    End Sub

#Region "Delete"

    Private Sub DeleteSelectedAlerts()
        Try

            If DataGridView1.SelectedRows.Count = 0 Then Return

            ' Copy selected rows into a list to avoid enumeration errors
            Dim rowsToDelete As New List(Of DataGridViewRow)
            For Each row As DataGridViewRow In DataGridView1.SelectedRows
                ' The placeholder new row cannot be removed, so it is never queued.
                If Not row.IsNewRow Then rowsToDelete.Add(row)
            Next

            If rowsToDelete.Count = 0 Then Return

            ' Sort in descending order to delete from bottom up
            rowsToDelete = rowsToDelete.OrderByDescending(Function(r) r.Index).ToList()

            For Each row As DataGridViewRow In rowsToDelete
                DataGridView1.Rows.Remove(row)
            Next
            ' The file is rebuilt from the rows still in the grid, so after a delete its contents
            ' follow the grid and not the old file lines.
            SaveAllAlertsToFile()

        Catch ex As Exception
            MessageBox.Show("Failed to delete selected alerts." & Environment.NewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rows missing a value in any of the first three cells are left out of the file. A date cell
    ''' holding text is parsed with the current culture, and the row is dropped if that fails. The
    ''' output uses the same quoted four-field layout as AppendAlert, so LoadAlertsFromFile can read
    ''' it back.
    ''' </summary>
    Private Sub SaveAllAlertsToFile()
        Dim lines As New List(Of String)

        For Each row As DataGridViewRow In DataGridView1.Rows
            If Not row.IsNewRow AndAlso row.Cells(0).Value IsNot Nothing AndAlso row.Cells(1).Value IsNot Nothing AndAlso row.Cells(2).Value IsNot Nothing Then
                Dim deviceStr As String = row.Cells(1).Value.ToString()
                Dim infoStr As String = row.Cells(2).Value.ToString()
                Dim nodeStr As String = row.Cells(3).Value.ToString()
                Dim dtValue As DateTime

                ' Normalize the DateTime
                If TypeOf row.Cells(0).Value Is DateTime Then
                    dtValue = CType(row.Cells(0).Value, DateTime)
                ElseIf Not DateTime.TryParse(row.Cells(0).Value.ToString(), dtValue) Then
                    Continue For
                End If

                Dim line = ToCsvField(dtValue.ToString("yyyy-MM-dd HH:mm:ss")) & "," &
                   ToCsvField(deviceStr) & "," &
                   ToCsvField(infoStr) & "," &
                   ToCsvField(nodeStr)
                lines.Add(line)
            End If
        Next

        ' WriteAllLines replaces the whole file, so an empty grid leaves an empty file.
        File.WriteAllLines(AlertsLogFile, lines)
    End Sub

#End Region

#Region "History"

    ''' <summary>
    ''' The cutoff is measured back from the current time. The unit is matched case-insensitively in
    ''' singular or plural. For example, 3 and "Months" keep alerts from the last three months, and
    ''' an alert exactly at the cutoff is kept because the comparison is &gt;=.
    ''' </summary>
    Private Sub CleanupAlertHistory(periodValue As Integer, periodUnit As String)
        Try
            If periodValue <= 0 Then Return

            Dim cutoffDate As DateTime
            ' Normalize unit
            Select Case periodUnit.Trim().ToUpperInvariant()
                Case "DAY", "DAYS"
                    cutoffDate = DateTime.Now.AddDays(-periodValue)
                Case "MONTH", "MONTHS"
                    cutoffDate = DateTime.Now.AddMonths(-periodValue)
                Case "YEAR", "YEARS"
                    cutoffDate = DateTime.Now.AddYears(-periodValue)
                Case Else
                    MessageBox.Show("Invalid history period unit.")
                    Return
            End Select

            Dim retainedLines As New List(Of String)

            If File.Exists(AlertsLogFile) Then
                For Each line In File.ReadAllLines(AlertsLogFile)
                    If String.IsNullOrWhiteSpace(line) Then Continue For

                    Dim matches = ParseQuotedCsvLine(line)
                    ' Lines with fewer than two fields, and lines whose timestamp fails the exact
                    ' parse, are not retained, so cleanup also removes malformed lines.
                    If matches.Count < 2 Then Continue For

                    Dim alertDate As DateTime
                    If DateTime.TryParseExact(matches(0), "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, alertDate) Then
                        If alertDate >= cutoffDate Then
                            retainedLines.Add(line) ' keep only if NOT older than cutoff
                        End If
                    End If
                Next
            End If

            ' Retained lines are written back exactly as read, not re-encoded. The grid is then
            ' reloaded so it matches the trimmed file. A missing file results in a new empty one.
            File.WriteAllLines(AlertsLogFile, retainedLines)
            LoadAlertsFromFile()

        Catch ex As Exception
            MessageBox.Show("Failed to clean up alert history." & Environment.NewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Collects each double-quoted run in the line and turns doubled quotes back into single ones;
    ''' for example, "a","b""c" gives a and b"c. Commas inside quotes stay in the field, and text
    ''' outside quotes is ignored, so an unquoted line gives no fields.
    ''' </summary>
    Private Function ParseQuotedCsvLine(line As String) As List(Of String)
        Dim fields As New List(Of String)
        If String.IsNullOrWhiteSpace(line) Then Return fields

        ' The group matches any run of characters other than a quote, or a pair of quotes, between
        ' an opening and a closing quote.
        Dim matches = Regex.Matches(line, """((?:[^""]|"""")*)""")
        For Each match As Match In matches
            Dim unescaped As String = match.Groups(1).Value.Replace("""""", """")
            fields.Add(unescaped)
        Next

        Return fields
    End Function

    ''' <summary>
    ''' The spin box value is a Decimal, converted to an integer here. The combo box text must be
    ''' one of the unit words CleanupAlertHistory accepts, or it reports an invalid unit. The
    ''' confirmation defaults to No.
    ''' </summary>
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        Dim value As Integer = Convert.ToInt32(nudTruncate.Value)
        Dim unit As String = cbxTruncate.SelectedItem?.ToString()

        If value < 1 OrElse String.IsNullOrWhiteSpace(unit) Then
            MessageBox.Show("Please select a valid history period.")
            Return
        End If

        Dim confirm = MessageBox.Show("Remove all alerts older than the selected period?", "Confirm Cleanup", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If confirm = DialogResult.Yes Then
            CleanupAlertHistory(value, unit)
        End If
    End Sub

#End Region

#Region "Export and Delete"

    ''' <summary>
    ''' Only date, device and info are exported, with a header row and no node column. Rows are
    ''' filtered and dates normalised in the same way as SaveAllAlertsToFile. Encoding.UTF8 writes a
    ''' byte-order mark at the start of the file.
    ''' </summary>
    Private Sub ExportAlertsToCsv(filePath As String)
        Dim lines As New List(Of String)

        ' Write CSV header
        lines.Add(ToCsvField("AlertDate") & "," &
                  ToCsvField("DeviceName") & "," &
                  ToCsvField("AlertInfo"))

        For Each row As DataGridViewRow In DataGridView1.Rows
            If Not row.IsNewRow AndAlso row.Cells(0).Value IsNot Nothing AndAlso row.Cells(1).Value IsNot Nothing AndAlso row.Cells(2).Value IsNot Nothing Then
                Dim deviceStr As String = row.Cells(1).Value.ToString()
                Dim infoStr As String = row.Cells(2).Value.ToString()
                Dim dtValue As DateTime

                ' Normalize the DateTime
                If TypeOf row.Cells(0).Value Is DateTime Then
                    dtValue = CType(row.Cells(0).Value, DateTime)
                ElseIf Not DateTime.TryParse(row.Cells(0).Value.ToString(), dtValue) Then
                    Continue For
                End If

                Dim line = ToCsvField(dtValue.ToString("yyyy-MM-dd HH:mm:ss")) & "," &
                           ToCsvField(deviceStr) & "," &
                           ToCsvField(infoStr)
                lines.Add(line)
            End If
        Next

        ' Write the CSV file
        File.WriteAllLines(filePath, lines, Encoding.UTF8)
    End Sub

    Private Sub tsbExport_Click(sender As Object, e As EventArgs) Handles tsbExport.Click
        Try
            ' Rows.Count includes the placeholder new row when the grid allows adding rows, so the
            ' All check also catches a grid that holds only that row.
            If DataGridView1.Rows.Count = 0 OrElse DataGridView1.Rows.Cast(Of DataGridViewRow)().All(Function(r) r.IsNewRow) Then
                MessageBox.Show("There are no alerts to export.")
                Return
            End If

            Using dialog As New SaveFileDialog()
                dialog.Title = "Export Alert History"
                dialog.Filter = "CSV Files (*.csv)|*.csv"
                dialog.FileName = "AlertHistory.csv"

                If dialog.ShowDialog() = DialogResult.OK Then
                    ExportAlertsToCsv(dialog.FileName)
                    MessageBox.Show("Alert history exported successfully.", "Export Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using

        Catch ex As Exception
            MessageBox.Show("Failed to export alert history." & Environment.NewLine & ex.Message)
        End Try
    End Sub

    Private Sub tsbDelete_Click(sender As Object, e As EventArgs) Handles tsbDelete.Click
        ' The count can be zero here; DeleteSelectedAlerts then returns without changing anything.
        Dim msg = $"Delete {DataGridView1.SelectedRows.Count} selected alert(s)?"
        Dim result = MessageBox.Show(msg, "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If result = DialogResult.Yes Then DeleteSelectedAlerts()
    End Sub

#End Region

#Region "Print"

    Private Sub tsbPrint_Click(sender As Object, e As EventArgs) Handles tsbPrint.Click
        Try
            If DataGridView1.Rows.Count = 0 OrElse DataGridView1.Rows.Cast(Of DataGridViewRow)().All(Function(r) r.IsNewRow) Then
                MessageBox.Show("There are no alerts to print.")
                Return
            End If

            ' Reset variables 
            _printRowIndex = 0

            ' Create a new PrintDocument instance for each print operation
            Using printDoc As New Printing.PrintDocument
                printDoc.DefaultPageSettings.Landscape = False ' Set to portrait mode
                ' The handler is attached to a new document for each print and detached once the
                ' dialog closes.
                AddHandler printDoc.PrintPage, AddressOf PrintAlertsPage
                Using printDialog As New PrintDialog()
                    printDialog.Document = printDoc
                    If printDialog.ShowDialog() = DialogResult.OK Then
                        ' Ensure print range starts from the first row
                        _printRowIndex = 0
                        _printPageNumber = 0
                        printDoc.Print()
                    End If
                End Using
                ' Remove the event handler to avoid memory leaks
                RemoveHandler printDoc.PrintPage, AddressOf PrintAlertsPage
            End Using
        Catch ex As Exception
            MessageBox.Show("Failed to print alerts." & Environment.NewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Called once per page. Each page redraws the title, the print time and the column headers,
    ''' then draws rows until the next one will not fit; it then sets HasMorePages and returns with
    ''' the row index pointing at that row. Date and device columns are fixed at 130 and 320 units
    ''' and info takes the rest; for example, a margin width of 650 leaves 200 for info, never below
    ''' 100.
    ''' </summary>
    Private Sub PrintAlertsPage(sender As Object, e As Printing.PrintPageEventArgs)
        ' Increment page number
        _printPageNumber += 1

        ' Define margins and content area
        Dim leftMargin As Integer = e.MarginBounds.Left
        Dim topMargin As Integer = e.MarginBounds.Top
        Dim rightMargin As Integer = e.MarginBounds.Right
        Dim bottomMargin As Integer = e.MarginBounds.Bottom
        Dim currentY As Integer = topMargin
        Dim cellPadding As Integer = 6 ' Padding between text and cell borders
        Dim availableWidth As Integer = rightMargin - leftMargin
        Dim dateColumnWidth As Integer = 130 ' Width for date column
        Dim deviceColumnWidth As Integer = 320 ' Width for device column (wider)
        Dim infoColumnWidth As Integer = availableWidth - dateColumnWidth - deviceColumnWidth
        If infoColumnWidth < 100 Then infoColumnWidth = 100 ' Minimum width for info column

        ' Print the title
        Dim titleText As String = "Alert History"
        e.Graphics.DrawString(titleText, _printTitleFont, Brushes.Black, leftMargin, currentY)
        currentY += CInt(_printTitleFont.GetHeight(e.Graphics)) + 15

        ' Print the date and time
        Dim printDateText As String = "Printed on: " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        e.Graphics.DrawString(printDateText, _printFont, Brushes.Black, leftMargin, currentY)
        currentY += CInt(_printFont.GetHeight(e.Graphics)) + 15

        ' Print a top line
        e.Graphics.DrawLine(Pens.Black, leftMargin, currentY, rightMargin, currentY)
        currentY += 5

        ' Print headers (Alert Date, Device Name, Alert Info)
        e.Graphics.DrawString("Alert Date", _printHeaderFont, Brushes.Black, leftMargin, currentY)
        e.Graphics.DrawString("Device Name", _printHeaderFont, Brushes.Black, leftMargin + dateColumnWidth, currentY)
        e.Graphics.DrawString("Alert Info", _printHeaderFont, Brushes.Black, leftMargin + dateColumnWidth + deviceColumnWidth, currentY)
        currentY += CInt(_printHeaderFont.GetHeight(e.Graphics)) + 5

        ' Print a separation line
        e.Graphics.DrawLine(Pens.Black, leftMargin, currentY, rightMargin, currentY)
        currentY += 8

        ' Print each row of data
        While _printRowIndex < DataGridView1.Rows.Count
            Dim row As DataGridViewRow = DataGridView1.Rows(_printRowIndex)
            If row.IsNewRow Then
                _printRowIndex += 1
                Continue While
            End If

            ' Extract values from row
            Dim dateStr As String = ""
            Dim deviceStr As String = ""
            Dim infoStr As String = ""
            If row.Cells(0).Value IsNot Nothing Then
                If TypeOf row.Cells(0).Value Is DateTime Then
                    dateStr = DirectCast(row.Cells(0).Value, DateTime).ToString("yyyy-MM-dd HH:mm:ss")
                Else
                    dateStr = row.Cells(0).Value.ToString()
                End If
            End If
            If row.Cells(1).Value IsNot Nothing Then
                deviceStr = row.Cells(1).Value.ToString()
            End If
            If row.Cells(2).Value IsNot Nothing Then
                infoStr = row.Cells(2).Value.ToString()
            End If

            ' Measure text heights
            Dim dateHeight As Integer = CInt(e.Graphics.MeasureString(dateStr, _printFont, dateColumnWidth).Height)
            Dim deviceHeight As Integer = CInt(e.Graphics.MeasureString(deviceStr, _printFont, deviceColumnWidth).Height)
            Dim infoHeight As Integer = CInt(e.Graphics.MeasureString(infoStr, _printFont, infoColumnWidth).Height)
            ' MeasureString is given each column's width, so long text wraps, and the row takes
            ' the tallest of the three wrapped cells plus padding.
            Dim rowHeight As Integer = Math.Max(dateHeight, Math.Max(deviceHeight, infoHeight)) + cellPadding

            ' Check if there's enough space for the current row
            If currentY + rowHeight > bottomMargin Then
                ' Draw footer before ending the page
                DrawPrintFooter(e)
                ' Continue on the next page
                e.HasMorePages = True
                ' Returning before the index is advanced makes the row that did not fit the first
                ' row on the next page.
                Return
            End If

            ' Print row values
            e.Graphics.DrawString(dateStr, _printFont, Brushes.Black, New RectangleF(leftMargin, currentY, dateColumnWidth, rowHeight))
            e.Graphics.DrawString(deviceStr, _printFont, Brushes.Black, New RectangleF(leftMargin + dateColumnWidth, currentY, deviceColumnWidth, rowHeight))
            e.Graphics.DrawString(infoStr, _printFont, Brushes.Black, New RectangleF(leftMargin + dateColumnWidth + deviceColumnWidth, currentY, infoColumnWidth, rowHeight))

            currentY += rowHeight
            ' The row index advances only after a row is drawn.
            _printRowIndex += 1
        End While

        ' Indicate no more pages are needed
        e.HasMorePages = False

        ' Reset the print row index for the next print operation
        _printRowIndex = 0

        ' Resets both counters after the last page, so the next print job starts at row 0 and page
        ' 1 even if it does not go through the reset in tsbPrint_Click.
        e.HasMorePages = False

        ' Draw the footer with page number before ending the last page
        DrawPrintFooter(e)

        ' Reset the print row index for the next print operation
        _printRowIndex = 0
        ' Reset encapsulated page number
        _printPageNumber = 0
    End Sub

    ''' <summary>
    ''' Draws "Page n" right-aligned to the margin, 10 units below the bottom margin, so it never
    ''' overlaps rows, which stop at that margin. It uses the page number already set for the
    ''' current page.
    ''' </summary>
    Private Sub DrawPrintFooter(e As Printing.PrintPageEventArgs)
        Dim footerText As String = "Page " & _printPageNumber.ToString()
        Using footerFont As Font = New Font("Segoe UI", 8)
            Dim footerSize = e.Graphics.MeasureString(footerText, footerFont)
            Dim footerX As Single = e.MarginBounds.Right - footerSize.Width
            Dim footerY As Single = e.MarginBounds.Bottom + 10
            e.Graphics.DrawString(footerText, footerFont, Brushes.Black, footerX, footerY)
        End Using
    End Sub

#End Region

End Class
