' A dialog that lists company records from a typed dataset in a DevExpress grid, filled through a
' table adapter when the form loads, and lets the user add, edit, delete and filter them and open
' the engineers form for one company. Add and edit bind a CompanyEdit dialog directly to a live
' CompanyRow, then on OK write that row to the database through the adapter. On cancel, a new row
' is removed and an edited row's values are restored. Each action finds its row by mapping the
' focused grid handle to an index in the Company table.
Imports WelneZo.DataSetUKForms
Imports ElectricalOMCommon
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Data.Filtering

Public Class CompaniesList
    ''' <summary>
    ''' When True, double-clicking a row closes this dialog with OK so the caller can read
    ''' GetSelection, instead of opening the editor.
    ''' </summary>
    Friend ActSelection As Boolean = False
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try


            Dim frm As New CompanyEdit

            ' The new row gets a fresh ID from Functions.getGUID(False), the placeholder
            ' description "Company", empty text fields and all flags False. It joins the in-memory
            ' table at once so the editor has a real row to bind to.
            Dim row As CompanyRow = Me.DataSetUKForms1.Company.AddCompanyRow(Functions.getGUID(False), "Company", "", "", "", "", "", "", "", "", "", "", "", "", "", False, False, False, False, "")
            frm.CompanyBindingSource.DataSource = row
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' EndEdit pushes pending binding edits into the row before its values are read for
                ' Insert.
                frm.CompanyBindingSource.EndEdit()
                CompanyTableAdapter.Insert(row.ID, row.Description, row.ContactName, row.Tel, row.Mobile, row.Fax, row.Email, row.Website, _
                                           row.Address1, row.Address2, row.Address3, row.City, row.County, row.PostCode, _
                                           row.Notes, row.IsCalibration, row.IsDesign, row.IsConstruction, row.IsTestInspection, row.RegNo)
                GridView1.RefreshData()
            Else
                ' Cancelling discards the placeholder row so it does not stay in the grid.
                Me.DataSetUKForms1.Company.RemoveCompanyRow(row)
                GridView1.RefreshData()

            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this handles this form's Load event and fills the Company table before the
    ''' grid is shown.
    ''' </summary>
    Private Sub EngineersList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Me.CompanyTableAdapter.Fill(Me.DataSetUKForms1.Company)
        GridView1.RefreshData()
    End Sub

    ''' <summary>
    ''' Returns Nothing when the focused handle is negative, as for a group row or no focus.
    ''' GetDataSourceRowIndex turns the view handle, which shifts with sorting and filtering, into
    ''' the row's position in Company.Rows.
    ''' </summary>
    Friend Function GetSelection() As CompanyRow
        If GridView1.FocusedRowHandle >= 0 Then
            Return DataSetUKForms1.Company.Rows(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
        Else
            Return Nothing
        End If

    End Function

    Private Sub GridView1_RowCellClick(ByVal sender As Object, ByVal e As RowCellClickEventArgs) Handles GridView1.RowCellClick


        ' Clicks = 2 is a double-click, and the handle check stops group rows from acting.
        If e.Clicks = 2 AndAlso GridView1.FocusedRowHandle >= 0 Then
            If ActSelection Then
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                ' Runs the edit handler directly. Button2_Click does not use its arguments.
                Button2_Click(e, Nothing)
            End If
        End If

    End Sub


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        Try


            ' The confirmation box appears only when a data row is focused, because AndAlso
            ' short-circuits.
            If GridView1.FocusedRowHandle >= 0 AndAlso System.Windows.Forms.MessageBox.Show("Remove selected?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK Then
                Dim row As CompanyRow = DataSetUKForms1.Company.Rows(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
                ' The record is deleted in the database by ID, then marked deleted in the dataset,
                ' and the table is refilled so the grid matches the database.
                Me.CompanyTableAdapter.DeleteByID(row.ID)

                row.Delete()
                CompanyTableAdapter.Fill(DataSetUKForms1.Company)
                GridControl1.RefreshDataSource()
                GridView1.RefreshData()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Try


            If GridView1.FocusedRowHandle >= 0 Then
                Dim frm As New CompanyEdit

                Dim row As CompanyRow = DataSetUKForms1.Company.Rows(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
                ' This snapshot of the field values is taken before binding, so a cancelled edit
                ' can be undone by assigning it back to ItemArray.
                Dim myTempData = row.ItemArray.Clone
                frm.CompanyBindingSource.DataSource = row
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    frm.CompanyBindingSource.EndEdit()
                    ' ID goes last because it identifies the record that UpdateCompany changes.
                    CompanyTableAdapter.UpdateCompany(row.Description, row.ContactName, row.Tel, row.Mobile, row.Fax, row.Email, row.Website, _
                                               row.Address1, row.Address2, row.Address3, row.City, row.County, row.PostCode, _
                                               row.Notes, row.IsCalibration, row.IsDesign, row.IsConstruction, row.IsTestInspection, row.RegNo, row.ID)
                Else
                    row.ItemArray = myTempData
                End If
                GridControl1.RefreshDataSource()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        If e.Column.VisibleIndex = 0 Then
            ' Clearing CellButtonRect in the first visible column stops the grid from reserving or
            ' drawing its cell button there.
            DirectCast(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).CellButtonRect = Rectangle.Empty
        End If
    End Sub


    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If GridView1.FocusedRowHandle >= 0 Then
            Dim frmEngineers As New EngineersList()
            Dim row As CompanyRow = DataSetUKForms1.Company.Rows(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
            ' SelectedCompanyID is set before ShowDialog so the engineers form has it when it
            ' opens.
            frmEngineers.SelectedCompanyID = row.ID
            frmEngineers.ShowDialog()
        Else
            MessageBox.Show("Select a company first...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Each checked box adds a test that its flag column is True, and the supervisor box maps to
    ''' IsCalibration. With exclusive match on, the tests are joined with And, so a company must
    ''' have every checked flag. Otherwise they are joined with Or. For example, Designers and
    ''' Tester checked without exclusive match gives IsDesign = True Or IsTestInspection = True.
    ''' </summary>
    Public Sub FilterList(sender As Object, e As EventArgs) Handles CheckBoxFilterDesigners.CheckedChanged, CheckBoxFilterConstructors.CheckedChanged, CheckBoxFilterTester.CheckedChanged, CheckBoxExclusiveMatch.CheckedChanged, CheckBoxFilterSupervisor.CheckedChanged
        Dim crits As New List(Of CriteriaOperator)

        If CheckBoxFilterDesigners.Checked Then crits.Add(New BinaryOperator("IsDesign", True))
        If CheckBoxFilterConstructors.Checked Then crits.Add(New BinaryOperator("IsConstruction", True))
        If CheckBoxFilterTester.Checked Then crits.Add(New BinaryOperator("IsTestInspection", True))
        If CheckBoxFilterSupervisor.Checked Then crits.Add(New BinaryOperator("IsCalibration", True))

        If CheckBoxExclusiveMatch.Checked Then
            GridView1.ActiveFilterCriteria = CriteriaOperator.And(crits.ToArray)
        Else
            GridView1.ActiveFilterCriteria = CriteriaOperator.Or(crits.ToArray)
        End If

        GridView1.RefreshData()
    End Sub

End Class
