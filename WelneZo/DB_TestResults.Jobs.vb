Imports System.Xml.Linq
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraReports.UI

' The schedule of test results as a report, the import of MobileEOM test results, the fill of all
' boards' details from the project and the check for empty results.
Partial Public Class DB_TestResults

    ''' <summary>
    ''' Rebuilds the map of the project's boards by name (_map_elements) from the main program.
    ''' </summary>
    Public Sub RefreshMapElements()
        _map_elements = New Dictionary(Of String, element)
        If _main IsNot Nothing Then _main.getAllDBsForUKForms(_map_elements)
    End Sub

    ''' <summary>
    ''' Fills the details of every unlocked board test (supply, protective device, earthing) from
    ''' its board in the project, then shows the selected board again.
    ''' </summary>
    Public Sub FillAllDBsTestDetails()
        If _cert Is Nothing Then Exit Sub
        BandedGridView1.CloseEditor()
        For Each t As DBTest In _cert.getDBTests
            t.FillTestDetailsFromProject()
        Next
        If ComboboxDBs.SelectedItem IsNot Nothing Then FillDb(ComboboxDBs.SelectedItem, True)
    End Sub

    ''' <summary>
    ''' Takes the test results of the selected board (or of all boards) from MobileEOM: from the
    ''' given export, found by board and circuit ID, or else from the results last imported into the
    ''' project.
    ''' </summary>
    Public Sub FillMobileEOM(allDBs As Boolean, xdoc As XDocument)
        If _cert Is Nothing OrElse _cert.IsLocked Then Exit Sub
        BandedGridView1.CloseEditor()
        Dim tests As New List(Of DBTest)
        If allDBs Then
            tests.AddRange(_cert.getDBTests)
        ElseIf ComboboxDBs.SelectedItem IsNot Nothing Then
            tests.Add(ComboboxDBs.SelectedItem)
        End If
        For Each t As DBTest In tests
            If t.db Is Nothing OrElse t.Islocked Then Continue For
            If xdoc IsNot Nothing AndAlso xdoc.Root IsNot Nothing Then
                Dim x As XElement = MobileEOMFunctionsCommon.getXElement(xdoc.Root, t.db.Key, "DB")
                If x IsNot Nothing Then MobileEOMFunctionsCommon.SetDBTestFromMobileEOMTest(t.db, x, t)
                For Each r As DBRow In t.DBRows
                    If r.element Is Nothing OrElse r.IsLocked Then Continue For
                    Dim xr As XElement = MobileEOMFunctionsCommon.getXElement(xdoc.Root, r.element.Key, "FC")
                    If xr IsNot Nothing Then MobileEOMFunctionsCommon.SetDBRowFromMobileEOMTest(r.element, xr, t, r)
                Next
            Else
                t.CopyFromMobileEOM(Nothing)
            End If
        Next
        If ComboboxDBs.SelectedItem IsNot Nothing Then FillDb(ComboboxDBs.SelectedItem, True)
    End Sub

    ''' <summary>
    ''' The empty cells of the visible result columns of every board that is not excluded. Field
    ''' holds the board, the row index, the column and the row (see ValidationEntry).
    ''' </summary>
    Public Function getValidations() As List(Of ValidationEntry)
        Dim res As New List(Of ValidationEntry)
        If _cert Is Nothing Then Return res
        For Each t As DBTest In _cert.getDBTests
            If t.Exclude Then Continue For
            For i As Integer = 0 To t.DBRows.Count - 1
                Dim r As DBRow = t.DBRows(i)
                If r Is Nothing OrElse r.HideRow OrElse r.NotTested Then Continue For
                For Each col As GridColumn In BandedGridView1.Columns
                    If Not col.Visible OrElse String.IsNullOrEmpty(col.FieldName) Then Continue For
                    Dim p = GetType(DBRow).GetProperty(col.FieldName)
                    If p Is Nothing OrElse p.PropertyType IsNot GetType(String) Then Continue For
                    If String.IsNullOrWhiteSpace(CStr(p.GetValue(r, Nothing))) Then
                        res.Add(New ValidationEntry With {.Page = Me.Parent, .DB_TestResults = Me, .__certform = _certificate_form,
                            .Field = {t, i, col, r}, .Type = "Empty/Not completed"})
                    End If
                Next
            Next
        Next
        Return res
    End Function

    ''' <summary>
    ''' The schedule of test results of one board of a certificate, ready to print.
    ''' </summary>
    Public Shared Function getReport(c As CertificateBase, t As DBTest, allowprint As Boolean, blank As Boolean, design As Boolean) As XtraReport
        Dim results As New DBCircuitResultsDataSet
        Dim d As DBCircuitResultsDataSet.DBRow = AddBoardRow(results, t)
        ' The rows' descriptions leave out their on-screen "(Not tested)" prefix while the schedule prints.
        GlobalData.PrintingUKFormsSchedule = True
        For Each r As DBRow In t.DBRows
            If r Is Nothing OrElse r.HideRow Then Continue For
            AddResultRow(results, d, r, blank, design)
        Next
        GlobalData.PrintingUKFormsSchedule = False

        Dim report As XtraReport
        If GlobalData.RCD2Values Then
            report = New DBCircuitResultsReport_18_2RCD
            report.Parameters("HasCalc").Value = Not blank
        ElseIf TypeOf c Is BS7909_G1 Then
            report = New BS7909_G2_Report
        Else
            report = New DBCircuitResultsReport_18
            report.Parameters("HasCalc").Value = Not blank
        End If
        report.DataSource = results
        report.Parameters("Color").Value = If(c IsNot Nothing, c.Color, Drawing.Color.Blue).ToArgb
        report.CreateDocument()
        Return report
    End Function

    ''' <summary>The board's row of a schedule's data set: the board's details.</summary>
    Private Shared Function AddBoardRow(results As DBCircuitResultsDataSet, t As DBTest) As DBCircuitResultsDataSet.DBRow
        Dim d As DBCircuitResultsDataSet.DBRow = results.DB.NewDBRow
        d.key = t.CustomID
        d.Description = t.Description
        d.Location = t.Location
        d.SupplyFrom = t.SupplyFrom
        d.zs = t.Zs
        d.Ip = t.Ipf
        d.OCPD_BSEN = t.OCPD_BSEN
        d.OCPD_Rating = t.OCPD_Rating
        d.RCD_BSEN = t.RCD_BSEN
        d.RCD_mA = t.RCD_mA
        d.RCD_Poles = t.RCD_Poles
        d.RCD_IDN = t.RCD_iDn
        d.RCD_5IDN = t.RCD_5iDn
        d.polarity_confirm = t.Supply_Polarity
        d.phase_seq_confirm = t.Phase_Sequence
        d.DetailsOfCircuitWhenTesting = t.Details_Circuits_Vulnerable
        d.tested_by_name = t.Tested_by_name
        d.tested_by_position = t.Tested_by_position
        d.tested_by_date = t.Tested_by_date
        results.DB.AddDBRow(d)
        Return d
    End Function

    ''' <summary>A circuit's row under the board's row: blank leaves out its values, design its test results.</summary>
    Private Shared Sub AddResultRow(results As DBCircuitResultsDataSet, d As DBCircuitResultsDataSet.DBRow, r As DBRow, blank As Boolean, design As Boolean)
        Dim row As DBCircuitResultsDataSet.ResultRow = results.Result.NewRow
        row.dbkey = d.key
        row.key = CStr(results.Result.Count)
        If Not blank Then
            row.No = r.CircuitNo
            row.Description = r.Description
            row.TypeWiring = r.TypeOfWiring
            row.ReferenceMethod = r.ReferenceMethod
            row.PointsServed = r.NoOfPointsServed
            row.Live = r.Live
            row.cpc = r.cpc
            row.maxTime = r.maxTime
            row.opd_ = r.OPD_BSEN
            row.opd_type = r.OPD_Type
            row.opd_rating = r.OPD_Rating
            row.opd_ka = r.OPD_Capacity
            row.maxZs = r.MaxZs
            row.RCD_BSEN = r.RCD_BSEN
            row.RCDtype = r.RCD_Type
            row.RCD_A = r.RCD_A
            row.RCD_ma = r.RCD_mA
            If Not design Then
                row.ring_r1 = r.RingR1
                row.ring_rn = r.RingRN
                row.ring_r2 = r.RingR2
                row.R1R2 = r.ALL_R1R2
                row.R2 = r.ALL_R2
                row.TestVolts = r.InsulationVoltage
                row.MOhms_LL = r.MOhms_LL
                row.MOhms_LE = r.MOhms_LE
                row.Polarity = r.Polarity
                row.Zs = r.Zs
                row.RCD_time_In = r.RCD_t_IDn
                row.RCD_time_5In = r.RCD_t_5IDn
                row.RCD_test_operation = r.RCD_test
                row.AFDD = r.AFDD
                row.RemarksCircuit = r.Remarks
            End If
        End If
        results.Result.AddResultRow(row)
    End Sub
End Class
