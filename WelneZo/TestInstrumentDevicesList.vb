' Shows the instrument rows that the table adapter loads into the typed data set as a grid dialog,
' and keeps that table and the database in step. Adding, editing and removing each go through the
' modal edit form or a confirmation box, then through an adapter call, then a grid refresh. The
' filter check boxes turn the device-type flags into the grid's active filter. An unbound column
' computes each calibration expiry as text, and the style handler parses that text back to colour
' the cell. After the dialog closes with OK, the caller reads the focused row through GetSelection
' or SelectionTestInstrumentDevice, and ActSelection decides what a double-click does.
Imports System.IO
Imports System.Xml.Linq

Imports DevExpress.Data.Filtering
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports ElectricalOMCommon


Public Class TestInstrumentDevicesList

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim devEditForm = New TestInstrumentDeviceEdit
        ' A row with placeholder values is added to the in-memory table first, so the edit form
        ' has a row to bind to before anything reaches the database.
        Dim dev As DataSetUKForms.InstrumentRow = DataSetUKForms1.Instrument.AddInstrumentRow(Functions.getGUID(False), "Manufacturer", "Model", "Serial", "Asset", False, False, False, False, False, False, "", Now(), 12, "", "Description")
        devEditForm.BindingSource.DataSource = dev
        If (devEditForm.ShowDialog() = DialogResult.OK) Then
            ' EndEdit pushes any pending edit in the binding into the row, so the Insert below
            ' reads the values the user typed.
            devEditForm.BindingSource.EndEdit()
            InstrumentTableAdapter1.Insert(dev.ID, dev.Manufacturer, dev.Model, dev.Serial, dev.Asset, dev.IsMultifunction, dev.IsContinuity, dev.IsEarthingElectrode, dev.IsInsulation, dev.IsRCD, dev.IsZs, dev.CalibrationCertificate, dev.CalibrationDate, dev.MonthsForNextCalibration, dev.CompanyID, dev.Description)
            GridView1.RefreshData()
        Else
            ' On cancel the placeholder row is taken back out of the table, so it never shows in
            ' the grid.
            DataSetUKForms1.Instrument.RemoveInstrumentRow(dev)
            GridView1.RefreshData()
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub EngineersList_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Fills the in-memory table that every other handler indexes by data source row.
        InstrumentTableAdapter1.Fill(DataSetUKForms1.Instrument)
        GridView1.RefreshData()
        ' The expiry column holds text, either a short date or "none", and its values come from
        ' GridView1_CustomUnboundColumnData.
        colCalibrationExpirationDate.UnboundType = DevExpress.Data.UnboundColumnType.String
        colCalibrationExpirationDate.Visible = True
    End Sub

    Friend Function GetSelection() As String
        ' A negative handle means no data row is focused, and the method then returns "".
        If GridView1.FocusedRowHandle >= 0 Then
            Dim dev As DataSetUKForms.InstrumentRow = DataSetUKForms1.Instrument.Rows(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
            ' Both parts are joined when present. For example, Serial "123" with Asset "A7" gives
            ' "Sn: 123/An: A7", and Serial "123" with an empty Asset gives "Sn: 123". Unlike
            ' getInstrumentString, this returns "" rather than the description when both are
            ' empty.
            If dev.Serial IsNot Nothing AndAlso dev.Asset IsNot Nothing AndAlso dev.Serial.Length > 0 AndAlso dev.Asset.Length > 0 Then
                Return "Sn: " & dev.Serial & "/An: " & dev.Asset
            Else
                If dev.Serial IsNot Nothing AndAlso dev.Serial.Length > 0 Then
                    Return "Sn: " & dev.Serial
                End If
                If dev.Asset IsNot Nothing AndAlso dev.Asset.Length > 0 Then
                    Return "An: " & dev.Asset
                End If
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Applies the same Sn/An format to any row, falls back to Description when both Serial and
    ''' Asset are empty, and returns "" for Nothing.
    ''' </summary>
    Public Shared Function getInstrumentString(ByVal eng As DataSetUKForms.InstrumentRow) As String
        If eng IsNot Nothing Then
            If eng.Serial IsNot Nothing AndAlso eng.Asset IsNot Nothing AndAlso eng.Serial.Length > 0 AndAlso eng.Asset.Length > 0 Then
                Return "Sn: " & eng.Serial & "/An: " & eng.Asset
            ElseIf eng.Serial IsNot Nothing AndAlso eng.Serial.Length > 0 Then
                Return "Sn: " & eng.Serial
            ElseIf eng.Asset IsNot Nothing AndAlso eng.Asset.Length > 0 Then
                Return "An: " & eng.Asset
            Else
                Return eng.Description
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Wraps the focused row for the caller, or returns Nothing when no data row is focused.
    ''' </summary>
    Friend Function SelectionTestInstrumentDevice() As InstrumentBinder
        If GridView1.FocusedRowHandle >= 0 Then
            Dim dev As DataSetUKForms.InstrumentRow = DataSetUKForms1.Instrument.Rows(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
            Return New InstrumentBinder(dev)
        End If
        Return Nothing
    End Function


    Private Sub GridView1_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles GridView1.CustomUnboundColumnData
        If e.Column Is colCalibrationExpirationDate AndAlso e.IsGetData Then
            ' ListSourceRowIndex indexes the Instrument table directly, because the grid is bound
            ' to it.
            Dim manrow As DataSetUKForms.InstrumentRow = DataSetUKForms1.Instrument.Rows(e.ListSourceRowIndex)
            Try
                ' Expiry is the calibration date plus the given number of months. For example, 15
                ' March with 12 gives 15 March of the next year. If reading either field or the
                ' date arithmetic throws, the cell shows "none".
                e.Value = DateAdd(DateInterval.Month, manrow.MonthsForNextCalibration, manrow.CalibrationDate).ToShortDateString
            Catch ex As Exception
                e.Value = "none"
            End Try
        End If
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        If e.Clicks = 2 Then
            If GridView1.FocusedRowHandle >= 0 Then
                ' In selection mode a double-click confirms the focused device and closes the
                ' dialog. Otherwise it opens the edit form through Button2_Click.
                If ActSelection Then
                    DialogResult = DialogResult.OK
                    Me.Close()
                Else
                    Button2_Click(e, Nothing)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Set by the caller before the dialog is shown, to choose between picking a device and editing
    ''' it on double-click.
    ''' </summary>
    Friend ActSelection As Boolean = False

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If GridView1.FocusedRowHandle >= 0 AndAlso MessageBox.Show("Remove selected device?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Dim dev As DataSetUKForms.InstrumentRow = DataSetUKForms1.Instrument.Rows(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
            ' The row is deleted in the database by ID first. Delete followed by AcceptChanges
            ' then drops it from the in-memory table without leaving a pending deletion behind.
            InstrumentTableAdapter1.DeleteByID(dev.ID)
            dev.Delete()
            dev.AcceptChanges()
            GridControl1.RefreshDataSource()
            GridView1.RefreshData()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If GridView1.FocusedRowHandle >= 0 Then
            Dim devEditForm = New TestInstrumentDeviceEdit
            Dim dev As DataSetUKForms.InstrumentRow = DataSetUKForms1.Instrument.Rows(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
            ' A snapshot of all field values is taken, because binding writes edits straight into
            ' the row. On cancel, the snapshot is copied back to undo them.
            Dim olditems = dev.ItemArray.Clone()
            devEditForm.BindingSource.DataSource = dev
            If (devEditForm.ShowDialog() = DialogResult.OK) Then
                devEditForm.BindingSource.EndEdit()
                ' ID goes last because UpdateInstrument takes the key after the field values.
                InstrumentTableAdapter1.UpdateInstrument(dev.Manufacturer, dev.Model, dev.Serial, dev.Asset, dev.IsMultifunction, dev.IsContinuity, dev.IsEarthingElectrode, dev.IsInsulation, dev.IsRCD, dev.IsZs, dev.CalibrationCertificate, dev.CalibrationDate, dev.MonthsForNextCalibration, dev.CompanyID, dev.Description, dev.ID)
            Else
                dev.ItemArray = olditems
            End If
            GridControl1.RefreshDataSource()
        End If
    End Sub

    ''' <summary>
    ''' Reads devices from the XML file, one per child of the root element. If the file is missing,
    ''' the list is empty. If loading or parsing throws, the list keeps only the devices read before
    ''' the failure.
    ''' </summary>
    Public Shared Function getEngineers() As List(Of TestInstrumentDevice)
        Dim eng As New List(Of TestInstrumentDevice)
        Try
            If File.Exists(GlobalData.UKFroms_TestDevicesFile) Then
                Dim document As XDocument = XDocument.Load(GlobalData.UKFroms_TestDevicesFile)
                For Each engineerxml As XElement In document.Root.Elements()
                    eng.Add(TestInstrumentDevice.getFromXElement(engineerxml))
                Next
            End If
        Catch ex As Exception

        End Try
        Return eng
    End Function


    Public Sub FilterList(sender As Object, e As EventArgs) Handles CheckBoxExclusiveMatch.CheckedChanged, CheckBoxFilterMultiFunctional.CheckedChanged, CheckBoxFilterZs.CheckedChanged, CheckBoxFilterContinuity.CheckedChanged, CheckBoxFilterEarthingElectrode.CheckedChanged, CheckBoxFilterRCD.CheckedChanged, CheckBoxFilterInsulation.CheckedChanged
        ' Each ticked type box adds one "flag is True" condition.
        Dim list As New List(Of CriteriaOperator)
        If CheckBoxFilterRCD.Checked Then
            list.Add(New BinaryOperator("IsRCD", True))
        End If
        If CheckBoxFilterContinuity.Checked Then
            list.Add(New BinaryOperator("IsContinuity", True))
        End If
        If CheckBoxFilterInsulation.Checked Then
            list.Add(New BinaryOperator("IsInsulation", True))
        End If
        If CheckBoxFilterEarthingElectrode.Checked Then
            list.Add(New BinaryOperator("IsEarthingElectrode", True))
        End If
        If CheckBoxFilterMultiFunctional.Checked Then
            list.Add(New BinaryOperator("IsMultifunction", True))
        End If
        If CheckBoxFilterZs.Checked Then
            list.Add(New BinaryOperator("IsZs", True))
        End If
        ' With exclusive match a device must have every ticked flag. Without it, any one ticked
        ' flag is enough.
        If CheckBoxExclusiveMatch.Checked Then
            GridView1.ActiveFilterCriteria = CriteriaOperator.And(list.ToArray)
        Else
            GridView1.ActiveFilterCriteria = CriteriaOperator.Or(list.ToArray)
        End If
        GridView1.RefreshData()
    End Sub

    ''' <summary>
    ''' Created once from the first styled cell's font and reused for every expiry cell, then
    ''' released in the Disposed handler.
    ''' </summary>
    Private boldExpiryFont As Font

    Private Sub TestInstrumentDevicesList_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If boldExpiryFont IsNot Nothing Then
            boldExpiryFont.Dispose()
            boldExpiryFont = Nothing
        End If
    End Sub

    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        If e.Column Is colCalibrationExpirationDate AndAlso e.CellValue IsNot Nothing Then
            Try
                ' The expiry text is read back in the current culture's short date form. Text in another form, such as
                ' "none", throws, and the cell keeps its default look.
                Dim calDate = Date.ParseExact(e.CellValue, System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern, System.Globalization.CultureInfo.CurrentCulture)
                If boldExpiryFont Is Nothing Then
                    boldExpiryFont = New Font(e.Appearance.Font, FontStyle.Bold)
                End If
                e.Appearance.Font = boldExpiryFont
                ' An expiry date that falls on today counts as expired, so it is shown white on
                ' red. Later dates are shown white on lime.
                If calDate <= Today Then
                    e.Appearance.ForeColor = Color.White
                    e.Appearance.BackColor = Color.Red
                Else
                    e.Appearance.ForeColor = Color.White
                    e.Appearance.BackColor = Color.Lime
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        ' Empties the cell-button area of whichever column is currently first in the visible
        ' order.
        If e.Column.VisibleIndex = 0 Then
            CType(e.Cell, GridCellInfo).CellButtonRect = Rectangle.Empty
        End If
    End Sub

End Class
