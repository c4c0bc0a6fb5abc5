' Shows the engineers of one company, chosen in a search lookup, in a grid, and lets the user add,
' edit, remove and filter them. Load fills the Company table and preselects SelectedCompanyID if
' that company exists. Each change of the lookup's value reloads the Engineers table for that
' company and enables or disables the action buttons. Add and edit bind an EngineersRow to an
' EngineerEdit dialog and then write the row to the database through EngineersTableAdapter. The
' Friend accessors let a caller read the focused engineer or company after the dialog closes, so
' they depend on the grid focus left at that point.
Imports DevExpress.Data.Filtering
Imports ElectricalOMCommon

Public Class EngineersList
    ''' <summary>
    ''' When True, double-clicking a row closes the dialog with OK, so the caller can pick that row.
    ''' When False, the double-click opens the editor instead.
    ''' </summary>
    Friend ActSelection As Boolean = False
    ''' <summary>
    ''' Load applies this only if a company row with this ID exists. Button4 reapplies it without
    ''' that check.
    ''' </summary>
    Friend SelectedCompanyID As String = Nothing    'the active selected company. In this table only this company engineers will be listed.

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'Add a new Engineer
        Dim f As New EngineerEdit  'open the form that asks to edit the engineer details

        ' GetSelectedDataRow is Nothing while no company is chosen. In that case the message is
        ' shown and the unused EngineerEdit is still disposed at the end.
        If SearchLookUpEdit1.GetSelectedDataRow IsNot Nothing Then
            'fill the default instrument serail numbers from settings:
            Dim settings As DataSetUKForms.SettingsRow = UKFormsSettings.GetSettings
            'add new Engineer to the selected company:
            Dim EngineerRow As DataSetUKForms.EngineersRow = DataSetUKForms.Engineers.AddEngineersRow(Functions.getGUID(False), SearchLookUpEdit1.GetSelectedDataRow.Row, "Full Name", "Engineer", "", "", "", "", "", "", "", "", "", "", "", True, True, True, True, settings.DefaultInstrumentZs, settings.DefaultInstrumentRCD, settings.DefaultInstrumentMultiFunction, settings.DefaultInstrumentInsulationResistance, settings.DefaultInstrumentContinuity, settings.DefaultInstrumentEarthingElectrode, settings.DefaultInstrumentOther)

            ' The row is already in the in-memory Engineers table, with the placeholders "Full
            ' Name" and "Engineer", all four role flags True, and the instrument defaults taken
            ' from settings. The editor therefore works on a live row, not on a copy.
            f.BindingSource.DataSource = EngineerRow 'bind it to the edit form
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                'save to database:
                f.BindingSource.EndEdit()   'save all bindings to the dataset
                ' Every column is read from the row after EndEdit, so the inserted values are the
                ' ones the user typed in the form.
                EngineersTableAdapter.Insert(EngineerRow.ID, EngineerRow.CompanyID, EngineerRow.FullName, EngineerRow.Title, EngineerRow.Qualification, EngineerRow.Address1, EngineerRow.Address2, EngineerRow.Address3, EngineerRow.City, EngineerRow.PostCode, EngineerRow.Email, EngineerRow.Tel, EngineerRow.Mobile, EngineerRow.RegistrationNo, EngineerRow.SignatureFile, EngineerRow.IsDesigner, EngineerRow.IsConstructor, EngineerRow.IsTestEngineer, EngineerRow.IsQualifiedSupervisors, EngineerRow.DefaultInstrumentZs, EngineerRow.DefaultInstrumentRCD, EngineerRow.DefaultInstrumentMultiFunction, EngineerRow.DefaultInstrumentInsulationResistance, EngineerRow.DefaultInstrumentContinuity, EngineerRow.DefaultInstrumentEarthingElectrode, EngineerRow.DefaultInstrumentOther) 'update the database now
                GridView1.RefreshData()
            Else
                ' On cancel the placeholder row is taken out again, so no unsaved engineer stays
                ' in the grid.
                DataSetUKForms.Engineers.RemoveEngineersRow(EngineerRow)
                GridView1.RefreshData()
            End If
        Else
            MessageBox.Show("Select a company first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        f.Dispose()

    End Sub

    Private Sub EngineersList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Companies are loaded before EditValue is set so the lookup can resolve the ID.
        ' GetDataByID queries the database separately just to confirm the ID exists.
        CompanyTableAdapter.Fill(DataSetUKForms.Company)
        If SelectedCompanyID IsNot Nothing Then
            If CompanyTableAdapter.GetDataByID(SelectedCompanyID).Rows.Count > 0 Then
                ' Setting EditValue raises EditValueChanged, which loads this company's engineers
                ' and enables the buttons.
                SearchLookUpEdit1.EditValue = SelectedCompanyID
            End If
        End If
    End Sub

    ''' <summary>
    ''' A negative FocusedRowHandle means no data row is focused. GetDataSourceRowIndex turns the
    ''' view handle, which follows the grid's sort and filter, into the index in Engineers.Rows. For
    ''' example, with the grid sorted by name, handle 0 may map to row index 3.
    ''' </summary>
    Friend Function GetSelection() As DataSetUKForms.EngineersRow
        If GridView1.FocusedRowHandle >= 0 Then
            Return CType(DataSetUKForms.Engineers.Rows.Item(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle)), DataSetUKForms.EngineersRow)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Uses the same handle-to-row mapping as GetSelection, but returns an empty string instead of
    ''' Nothing when nothing is focused.
    ''' </summary>
    Friend Function GetSelectionFullName() As String
        If GridView1.FocusedRowHandle >= 0 Then
            Return CType(DataSetUKForms.Engineers.Rows.Item(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle)), DataSetUKForms.EngineersRow).FullName
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Wraps the focused row in a new EngineerBinder on each call. Returns Nothing when no row is
    ''' focused.
    ''' </summary>
    Friend Function SelectionEngineer() As EngineerBinder
        If GridView1.FocusedRowHandle >= 0 Then
            Dim er As DataSetUKForms.EngineersRow = DataSetUKForms.Engineers.Rows.Item(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
            Return New EngineerBinder(er)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Reads the focused row of the lookup's popup view rather than EditValue, so the result
    ''' follows the popup grid's focus.
    ''' </summary>
    Friend Function SelectionCompany() As DataSetUKForms.CompanyRow
        If SearchLookUpEdit1View.FocusedRowHandle >= 0 Then
            Return CType(DataSetUKForms.Company.Rows.Item(SearchLookUpEdit1View.GetDataSourceRowIndex(SearchLookUpEdit1View.FocusedRowHandle)), DataSetUKForms.CompanyRow)
        Else
            Return Nothing
        End If
    End Function

    Friend Function SelectionCompanyDescription() As String
        ' Returns an empty string both when no popup row is focused and when the row cast yields
        ' Nothing.
        If SearchLookUpEdit1View.FocusedRowHandle >= 0 Then
            Dim cr As DataSetUKForms.CompanyRow = CType(DataSetUKForms.Company.Rows.Item(SearchLookUpEdit1View.GetDataSourceRowIndex(SearchLookUpEdit1View.FocusedRowHandle)), DataSetUKForms.CompanyRow)
            If cr IsNot Nothing Then
                Return cr.Description
            End If
        End If
        Return ""
    End Function

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Clicks equal to 2 marks a double-click; single clicks do nothing here.
        If e.Clicks = 2 Then 'double click?
            If GridView1.FocusedRowHandle >= 0 Then 'valid row selected?
                ' Outside selection mode the double-click reuses the edit handler, which ignores
                ' its arguments and edits the focused row.
                If ActSelection Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    'edit record:
                    Button2_Click(e, Nothing)
                End If
            End If
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        'remove engineer
        Try
            If GridView1.FocusedRowHandle >= 0 Then
                If MessageBox.Show("Remove selected engineer?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then
                    ' The row is resolved through the data source index, as in GetSelection, so
                    ' sorting or filtering cannot pick the wrong engineer.
                    Dim er As DataSetUKForms.EngineersRow = DataSetUKForms.Engineers.Rows.Item(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
                    ' The database delete runs first. If it throws, the row is not removed
                    ' and the error is shown.
                    Me.EngineersTableAdapter.DeleteByID(er.ID)
                    DataSetUKForms.Engineers.RemoveEngineersRow(er)
                    ' Both the control and the view are refreshed so the removed row disappears
                    ' from the grid.
                    GridControl1.RefreshDataSource()
                    GridView1.RefreshData()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one criterion for each checked role box. For example, with Designers and Tester
    ''' checked, the filter is IsDesigner=True OR IsTestEngineer=True, and with ExclusiveMatch also
    ''' checked it becomes AND, so only engineers holding both roles remain.
    ''' </summary>
    Public Sub FilterList(sender As Object, e As EventArgs) Handles CheckBoxFilterDesigners.CheckedChanged, CheckBoxFilterTester.CheckedChanged, CheckBoxFilterSupervisor.CheckedChanged, CheckBoxFilterConstructors.CheckedChanged, CheckBoxExclusiveMatch.CheckedChanged
        Dim clist As New List(Of CriteriaOperator)

        If CheckBoxFilterDesigners.Checked Then clist.Add(New BinaryOperator("IsDesigner", True))
        If CheckBoxFilterConstructors.Checked Then clist.Add(New BinaryOperator("IsConstructor", True))
        If CheckBoxFilterTester.Checked Then clist.Add(New BinaryOperator("IsTestEngineer", True))
        If CheckBoxFilterSupervisor.Checked Then clist.Add(New BinaryOperator("IsQualifiedSupervisors", True))

        If CheckBoxExclusiveMatch.Checked Then
            GridView1.ActiveFilterCriteria = CriteriaOperator.And(clist.ToArray)
        Else
            GridView1.ActiveFilterCriteria = CriteriaOperator.Or(clist.ToArray)
        End If
        GridView1.RefreshData()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' edit engineer
        Try
            If GridView1.FocusedRowHandle >= 0 Then
                Dim f As New EngineerEdit  'open the form that asks to edit the engineer details
                Dim er As DataSetUKForms.EngineersRow = DataSetUKForms.Engineers.Rows.Item(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
                'keep a copy of the engineer for restore puposes:
                Dim erCopy = er.ItemArray.Clone
                ' The editor edits the grid's own row. The ItemArray snapshot taken above is the
                ' only way to undo its changes.
                f.BindingSource.DataSource = er 'bind it to the edit form
                If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    'save to database:
                    f.BindingSource.EndEdit()   'save all bindings to the dataset
                    Try
                        EngineersTableAdapter.UpdateEngineer(er.CompanyID, er.FullName, er.Title, er.Qualification, er.Address1, er.Address2, er.Address3, er.City, er.PostCode, er.Email, er.Tel, er.Mobile, er.RegistrationNo, er.SignatureFile, er.IsDesigner, er.IsConstructor, er.IsTestEngineer, er.IsQualifiedSupervisors, er.DefaultInstrumentZs, er.DefaultInstrumentRCD, er.DefaultInstrumentMultiFunction, er.DefaultInstrumentInsulationResistance, er.DefaultInstrumentContinuity, er.DefaultInstrumentEarthingElectrode, er.ID) 'update the database now
                    Catch
                        ' If the database update fails, the row gets its old values back and the
                        ' exception is rethrown to the outer Catch, which shows the message.
                        er.ItemArray = erCopy
                        GridControl1.RefreshDataSource()
                        Throw
                    End Try
                    GridControl1.RefreshDataSource()
                Else
                    'restore values
                    er.ItemArray = erCopy
                    GridControl1.RefreshDataSource()
                End If
                f.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        ' The first visible column gets an empty button rectangle, so no cell button is drawn in
        ' it.
        If e.Column.VisibleIndex = 0 Then  'hide the cell button of the first column
            DirectCast(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).CellButtonRect = Rectangle.Empty
        End If
    End Sub

    Private Sub SearchLookUpEdit1_EditValueChanged(sender As Object, e As EventArgs) Handles SearchLookUpEdit1.EditValueChanged
        'when the company is selected, fill the Engineers table with the engineers of the company:
        EngineersTableAdapter.FillByCompanyID(DataSetUKForms.Engineers, CStr(SearchLookUpEdit1.EditValue))
        GridView1.RefreshData()
        ' Add, edit and remove are enabled only while a company is chosen, because each of them
        ' needs a company context.
        Button1.Enabled = SearchLookUpEdit1.EditValue IsNot Nothing
        Button2.Enabled = SearchLookUpEdit1.EditValue IsNot Nothing
        Button3.Enabled = SearchLookUpEdit1.EditValue IsNot Nothing

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim f As New CompaniesList
        f.ShowDialog()
        ' The company list may have changed in CompaniesList, so it is reloaded. Setting
        ' SelectedCompanyID again raises EditValueChanged, which reloads the engineers.
        CompanyTableAdapter.Fill(DataSetUKForms.Company)
        If SelectedCompanyID IsNot Nothing Then
            SearchLookUpEdit1.EditValue = SelectedCompanyID
        End If
        f.Dispose()
    End Sub
End Class
