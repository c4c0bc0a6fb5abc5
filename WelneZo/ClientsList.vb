' Lets the user list, add, edit, delete and import clients, keeping the in-memory Client table of
' DataSetUKForms1 and the database in step through ClientTableAdapter. Each edit first changes a
' row in the table, then writes it to the database with an explicit adapter call, then refreshes
' the grid. Grid row handles are mapped to data-table indexes with GetDataSourceRowIndex, so a
' sorted or filtered grid still resolves the right row. The same form can act as a picker: with
' ActSelection set, a double-click closes it with OK and GetSelection then gives the focused row.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base

Public Class ClientsList
    ''' <summary>
    ''' Chooses what a double-click on a row does: True closes the dialog with OK so GetSelection
    ''' can return the row; False opens the editor instead.
    ''' </summary>
    Friend ActSelection As Boolean = False
    Private Sub OK_Button_Click(sender As Object, e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Try
            Dim frm As New ClientEdit
            ' The row is added to the local table before the editor opens, so the form can bind to
            ' it; it gets a new ID, "Client" as its description and empty strings everywhere else.
            Dim row As DataSetUKForms.ClientRow = Me.DataSetUKForms1.Client.AddClientRow(ElectricalOMCommon.Functions.getGUID(False), "Client", "", "", "", "", "", "", "", "", "", "", "", "", "")
            frm.ClientBindingSource.DataSource = row
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' EndEdit pushes any pending bound edits into the row before its values are read
                ' for the insert.
                frm.ClientBindingSource.EndEdit()
                Me.ClientTableAdapter.Insert(row.ID, row.Description, row.ContactName, row.Tel, row.Mobile, row.Fax, row.Email, row.Website, row.Address1, row.Address2, row.Address3, row.City, row.County, row.PostCode, row.Notes)
                GridView1.RefreshData()
            Else
                ' A cancelled add must take the placeholder row out of the table, or it would stay
                ' in the grid without being in the database.
                Me.DataSetUKForms1.Client.RemoveClientRow(row)
                GridView1.RefreshData()
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub EngineersList_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Loads all clients from the database when the form opens, so the grid shows the stored
        ' list.
        Me.ClientTableAdapter.Fill(Me.DataSetUKForms1.Client)
        GridView1.RefreshData()
    End Sub

    ''' <summary>
    ''' Returns Nothing when no data row is focused, for example when the grid is empty, since the
    ''' row handle is then negative.
    ''' </summary>
    Friend Function GetSelection() As DataSetUKForms.ClientRow
        Dim row As DataSetUKForms.ClientRow
        If GridView1.FocusedRowHandle >= 0 Then
            row = Me.DataSetUKForms1.Client.Rows(Me.GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
            Return row
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Only a double-click on a real data row acts; negative handles are group or special rows.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        If e.Clicks = 2 Then
            If Me.GridView1.FocusedRowHandle >= 0 Then
                If ActSelection Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    ' Passes the event args as sender; Button2_Click reads neither argument, only
                    ' the focused row.
                    Button2_Click(e, Nothing)
                End If
            End If
        End If
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Try
            If GridView1.FocusedRowHandle >= 0 Then
                If System.Windows.Forms.MessageBox.Show("Remove selected?", "Message", System.Windows.Forms.MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then

                    Try

                        Dim rowToDelete As DataSetUKForms.ClientRow = Me.DataSetUKForms1.Client.Rows(Me.GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
                        ' The database row is removed by ID first; the local row is then marked
                        ' deleted and the table is reloaded so the grid matches the database.
                        Me.ClientTableAdapter.DeleteByID(rowToDelete.ID)
                        rowToDelete.Delete()

                        Me.ClientTableAdapter.Fill(Me.DataSetUKForms1.Client)

                        Me.GridControl1.RefreshDataSource()
                        Me.GridView1.RefreshData()

                    Catch ex As Exception
                        System.Windows.Forms.MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As System.EventArgs) Handles Button2.Click
        If GridView1.FocusedRowHandle >= 0 Then
            Try
                Dim frm As New ClientEdit
                Dim curRecord As DataSetUKForms.ClientRow = Me.DataSetUKForms1.Client.Rows(Me.GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
                ' A copy of the column values is kept so a cancelled edit can put them back,
                ' because the editor writes into the bound row directly.
                Dim prevValues As Object = curRecord.ItemArray.Clone
                frm.ClientBindingSource.DataSource = curRecord
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    frm.ClientBindingSource.EndEdit()
                    Me.ClientTableAdapter.UpdateClient(curRecord.Description, curRecord.ContactName, curRecord.Tel, curRecord.Mobile, curRecord.Fax, curRecord.Email, curRecord.Website, curRecord.Address1, curRecord.Address2, curRecord.Address3, curRecord.City, curRecord.County, curRecord.PostCode, curRecord.Notes, curRecord.ID)

                Else
                    ' Restores the snapshot so the values changed in the cancelled dialog do not
                    ' stay in the local table.
                    curRecord.ItemArray = prevValues
                End If
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Runs after success, cancel or error, so the grid redraws whatever the row now holds.
            Me.GridControl1.RefreshDataSource()
        End If

    End Sub


    Private Sub GridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        If e.Column.VisibleIndex = 0 Then
            ' Clearing the button rectangle keeps a cell button from being drawn in the first
            ' visible column.
            DirectCast(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).CellButtonRect = Rectangle.Empty
        End If
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        Try
            If Me.GridView1.FocusedRowHandle >= 0 Then
                Dim frm As New AddressList
                Dim row As DataSetUKForms.ClientRow = Me.DataSetUKForms1.Client.Rows(Me.GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
                ' AddressList gets the focused client's ID before it opens.
                frm.SelectedClientID = row.ID
                frm.ShowDialog()
            Else
                MessageBox.Show("Select a client first...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ButtonImportCSV_Click(sender As Object, e As EventArgs) Handles ButtonImportCSV.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "csv file|*.csv"
        If ofd.ShowDialog(Me) = DialogResult.OK Then
            Cursor = Cursors.WaitCursor
            Try
                ' Two confirmations are needed before the wipe; addresses go before clients, and
                ' the table is reloaded so it becomes empty. If either is declined, the import
                ' adds to the existing clients.
                If MessageBox.Show("Remove all existing records?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    If MessageBox.Show("All clients and their addresses will be removed!" & vbCrLf & vbCrLf & "Please confirm! This action cannot be undone!", "Warning!", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                        UKForms.AddressTA.DeleteAll()
                        ClientTableAdapter.DeleteAll()
                        Me.ClientTableAdapter.Fill(Me.DataSetUKForms1.Client)
                    End If
                End If
                Dim lines() As String = System.IO.File.ReadAllLines(ofd.FileName)
                Dim importedCount As Integer = 0
                For i = 0 To lines.Length - 1
                    If i > 0 Then
                        'proceed
                        Dim cells() As String = SplitCsvLine(lines(i))
                        ' Lines with fewer than ten cells are skipped without counting; cells past
                        ' the tenth are ignored.
                        If cells.Length >= 10 Then
                            For j = 0 To cells.Length - 1
                                ' Removes every remaining quote character from each cell,
                                ' including any quote that SplitCsvLine kept from a doubled pair.
                                cells(j) = cells(j).Replace("""", "")
                            Next
                            Dim cRow As DataSetUKForms.ClientRow = Me.DataSetUKForms1.Client.AddClientRow(ElectricalOMCommon.Functions.getGUID(False), cells(0), "", cells(5), cells(6), "", cells(7), cells(8), cells(1) & vbCrLf & cells(2) & vbCrLf & cells(3), "", "", "", "", cells(4), cells(9))
                            ' Each row is inserted as soon as it is built, so an exception part
                            ' way through leaves the earlier rows saved and skips the count
                            ' message.
                            Me.ClientTableAdapter.Insert(cRow.ID, cRow.Description, cRow.ContactName, cRow.Tel, cRow.Mobile, cRow.Fax, cRow.Email, cRow.Website, cRow.Address1, cRow.Address2, cRow.Address3, cRow.City, cRow.County, cRow.PostCode, cRow.Notes)
                            importedCount += 1
                        End If
                    End If
                Next
                GridView1.RefreshData()
                MessageBox.Show("Records imported: " & importedCount, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Sits after the Try block, so the cursor is reset whether the import succeeds or
            ' fails.
            Cursor = Cursors.Default
        End If
    End Sub

    Private Function SplitCsvLine(line As String) As String()
        ' Splits on commas outside double quotes. The enclosing quotes are dropped and a doubled
        ' quote inside them gives one quote character.
        Dim cells As New System.Collections.Generic.List(Of String)
        Dim current As New System.Text.StringBuilder
        Dim inQuotes As Boolean = False
        ' Tracks the previous character so a quote that directly follows a closing quote can be
        ' recognised as a doubled quote.
        Dim prev As Char = Nothing
        For Each c As Char In line
            If c = """"c Then
                ' Trace of "a""b" in quotes: the first quote opens, the second closes, the third
                ' sees prev as a quote while outside quotes, appends one quote and reopens, and
                ' the last closes, giving a"b.
                If Not inQuotes AndAlso prev = """"c Then current.Append(c)
                inQuotes = Not inQuotes
            ElseIf c = ","c AndAlso Not inQuotes Then
                cells.Add(current.ToString())
                current.Clear()
            Else
                current.Append(c)
            End If
            prev = c
        Next
        ' The last cell has no comma after it, so it is added after the loop; an empty line yields
        ' one empty cell.
        cells.Add(current.ToString())
        Return cells.ToArray()
    End Function

    Private Sub PictureBoxCPCConfig_Click(sender As Object, e As EventArgs) Handles PictureBoxCPCConfig.Click
        ' Shows the expected column order, the same order the import maps by position.
        MessageBox.Show("CSV format:" & vbCrLf & "Client, Address 1, Address 2, Address 3, Postcode, Telephone, Mobile, Email, Website, Notes", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
