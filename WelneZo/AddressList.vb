' Lists the addresses of the client chosen in the search lookup, and lets the user add, edit,
' delete or CSV-import them. Each change is written to the database through AddressesTableAdapter
' and mirrored in the in-memory Addresses table that the grid shows. Choosing a client reloads
' that table and turns the three row buttons on or off. When ActSelection is set, double-clicking
' a row closes the form with OK, and the caller reads the row through GetSelection.
Imports ElectricalOMCommon

Public Class AddressList

    ''' <summary>
    ''' When True, a double-click on a row returns it to the caller. When False, the double-click
    ''' opens the edit dialog instead.
    ''' </summary>
    Friend ActSelection As Boolean = False
    ''' <summary>
    ''' The caller sets this before the form is shown. Load applies it only after the clients are
    ''' filled, so the lookup can match a loaded row.
    ''' </summary>
    Friend SelectedClientID As String = Nothing

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim f As AddressEdit = New AddressEdit
            ' The row is added to the local table before the dialog opens, so the edit form binds
            ' to a real row. Every text column starts empty, and the row is linked to the selected
            ' client.
            Dim r As DataSetUKForms.ClientRow = SearchLookUpEdit1.GetSelectedDataRow.Row
            Dim a As DataSetUKForms.AddressesRow = DataSetUKForms1.Addresses.AddAddressesRow(Functions.getGUID(False), r, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")

            f.BindingSource.DataSource = a
            f.clientRow = r
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' EndEdit pushes pending bound edits into the row before its fields are read for
                ' Insert.
                f.BindingSource.EndEdit()
                f.Dispose()
                Try
                    AddressesTableAdapter.Insert(a.ID, a.ClientID, a.Installation, a.Occupier, a.ContactName, a.Tel, a.Mobile, a.Fax, a.Email, a.Website, a.Address1, a.Address2, a.Address3, a.City, a.County, a.PostCode, a.Notes)
                Catch
                    ' If the database insert fails, the provisional row is removed so the grid
                    ' shows no unsaved address. The rethrow then reaches the outer handler's
                    ' message box.
                    DataSetUKForms1.Addresses.RemoveAddressesRow(a)
                    GridView1.RefreshData()
                    Throw
                End Try
                GridView1.RefreshData()
            Else
                f.Dispose()
                ' On cancel, the provisional row is discarded.
                DataSetUKForms1.Addresses.RemoveAddressesRow(a)
                GridView1.RefreshData()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub EngineersList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ClientTableAdapter.Fill(DataSetUKForms1.Client)
        ' Setting EditValue raises EditValueChanged, which loads this client's addresses.
        If SelectedClientID IsNot Nothing Then SearchLookUpEdit1.EditValue = SelectedClientID
    End Sub

    Friend Function GetSelection() As DataSetUKForms.AddressesRow
        ' A negative handle means no data row has focus, so Nothing is returned.
        If GridView1.FocusedRowHandle >= 0 Then
            ' GetDataSourceRowIndex maps the view's handle to the table's row index. The two can
            ' differ once the grid is sorted or filtered.
            Return DataSetUKForms1.Addresses.Rows(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
        Else
            Return Nothing
        End If
    End Function

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        If e.Clicks = 2 AndAlso GridView1.FocusedRowHandle >= 0 Then
            If ActSelection Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                ' Button2_Click does not use its arguments, so passing e as the sender is
                ' harmless.
                Button2_Click(e, Nothing)
            End If
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            If GridView1.FocusedRowHandle >= 0 AndAlso MessageBox.Show("Remove selected device?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                Dim r As DataSetUKForms.AddressesRow = DataSetUKForms1.Addresses.Rows(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
                ' The database delete runs first. If it throws, the local row is kept and the
                ' error is shown.
                AddressesTableAdapter.DeleteByID(r.ID)
                DataSetUKForms1.Addresses.RemoveAddressesRow(r)
                GridControl1.RefreshDataSource()
                GridView1.RefreshData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            If GridView1.FocusedRowHandle >= 0 Then
                Dim f As AddressEdit = New AddressEdit
                Dim r As DataSetUKForms.ClientRow = SearchLookUpEdit1.GetSelectedDataRow.Row
                Dim a As DataSetUKForms.AddressesRow = DataSetUKForms1.Addresses.Rows(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
                Dim ar As Object = a.ItemArray.Clone

                f.BindingSource.DataSource = a
                f.clientRow = r
                If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    f.BindingSource.EndEdit()
                    f.Dispose()
                    ' The row's ID is passed last as the key of the update.
                    AddressesTableAdapter.UpdateAddress(a.ClientID, a.Installation, a.Occupier, a.ContactName, a.Tel, a.Mobile, a.Fax, a.Email, a.Website, a.Address1, a.Address2, a.Address3, a.City, a.County, a.PostCode, a.Notes, a.ID)
                Else
                    f.Dispose()
                    a.ItemArray = ar
                End If
                GridControl1.RefreshDataSource()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        ' Zeroing the button rectangle hides the cell button in the first visible column.
        If e.Column.VisibleIndex = 0 Then CType(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).CellButtonRect = Rectangle.Empty
    End Sub

    Private Sub SearchLookUpEdit1_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles SearchLookUpEdit1.EditValueChanged
        ' This refills Addresses with only the selected client's rows. With no client selected,
        ' all three row buttons are disabled.
        AddressesTableAdapter.FillByClientID(DataSetUKForms1.Addresses, SearchLookUpEdit1.EditValue)
        GridView1.RefreshData()
        Me.Button1.Enabled = SearchLookUpEdit1.EditValue IsNot Nothing
        Me.Button2.Enabled = SearchLookUpEdit1.EditValue IsNot Nothing
        Me.Button3.Enabled = SearchLookUpEdit1.EditValue IsNot Nothing
    End Sub

    Private Sub ButtonImportCSV_Click(sender As System.Object, e As System.EventArgs) Handles ButtonImportCSV.Click

        Dim Dialog As OpenFileDialog = New OpenFileDialog
        Dialog.Filter = "csv file|*.csv"
        If Dialog.ShowDialog(Me) = DialogResult.OK Then
            Try

                Dim data() As String = System.IO.File.ReadAllLines(Dialog.FileName)
                For i = 0 To data.Length - 1
                    If i > 0 Then
                        ' Fields are split on every comma and quotes are stripped only afterwards.
                        ' So a quoted value containing a comma spreads over two fields and shifts
                        ' the later ones.
                        Dim item() As String = data(i).Split(",")
                        For j = 0 To item.Length - 1
                            item(j) = item(j).Replace("""", "")
                        Next
                        Dim cr As DataSetUKForms.ClientRow = SearchLookUpEdit1.GetSelectedDataRow.Row
                        ' Column mapping: 0 Installation, 1 Address1, 2 City, 3 County, 4
                        ' PostCode, 5 Tel, 6 Mobile, 7 Email, 8 Website, 9 Notes. All other
                        ' columns stay empty. A line with fewer than ten fields throws, which ends
                        ' the import at the catch. Rows already inserted stay.
                        Dim ar As DataSetUKForms.AddressesRow = DataSetUKForms1.Addresses.AddAddressesRow(Functions.getGUID(False), cr, item(0), "", "", item(5), item(6), "", item(7), item(8), item(1), "", "", item(2), item(3), item(4), item(9))
                        AddressesTableAdapter.Insert(ar.ID, ar.ClientID, ar.Installation, ar.Occupier, ar.ContactName, ar.Tel, ar.Mobile, ar.Fax, ar.Email, ar.Website, ar.Address1, ar.Address2, ar.Address3, ar.City, ar.County, ar.PostCode, ar.Notes)
                    End If
                Next
                GridView1.RefreshData()
                ' The count is the line count minus the header, e.g. 11 lines report 10, whether
                ' or not any line is blank.
                MessageBox.Show("Records imported: " & data.Length - 1, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    Private Sub PictureBoxCPCConfig_Click(sender As Object, e As EventArgs) Handles PictureBoxCPCConfig.Click
        ' The listed order matches the field mapping used by the import.
        MessageBox.Show("CSV format:" & vbNewLine & "Address name, Address, City, County, Postcode, Telephone, Mobile, Email, Website, Notes", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
