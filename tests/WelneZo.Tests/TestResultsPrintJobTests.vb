Imports System.Reflection
Imports ElectricalOMCommon
Imports WelneZo
Imports Xunit

''' <summary>
''' The print menu, Excel and Stats buttons of an installation certificate's test results page, with
''' three boards: DB1 (lights, and sockets on a 30 mA RCD), DB2 (a cooker on an RCD, not tested) and
''' DB3, excluded.
''' </summary>
<Collection("UKFormsDatabase")>
Public Class TestResultsPrintJobTests

    Public Sub New()
        ProgramData.Prepare()
    End Sub

    <Fact>
    Public Sub PrintSelectedShowsTheSelectedBoardsResultsWithPrintingRefusedInDemo()
        Using db As New TempDatabase
            Dim results = OpenBoards(New TestMain)
            Dim viewer As ReportViewerPdf = Nothing
            Dim texts = Answering(Of ReportViewerPdf)(Sub() Click(results, "PrintToolStripMenuItem"), Sub(f) viewer = f)
            Assert.Empty(texts)
            Dim text = PdfText(viewer.reportFile)
            Assert.Contains("Sockets", text)
            Assert.Contains("0.6", text)
            Assert.DoesNotContain("Cooker", text)
            ' The main program's report view refuses printing without a licence; the viewer is told so.
            Assert.False(viewer._allowprint)
        End Using
    End Sub

    ''' <summary>Print all: every board that is not excluded, in the certificate's board order.</summary>
    <Fact>
    Public Sub PrintAllShowsEveryBoardButTheExcludedOne()
        Using db As New TempDatabase
            Dim results = OpenBoards(New TestMain)
            Dim text = PrintedText(results, "PrintAllToolStripMenuItem")
            Assert.True(text.IndexOf("Sockets") < text.IndexOf("Cooker"), text)
            Assert.DoesNotContain("Shed", text)
        End Using
    End Sub

    ''' <summary>The design schedules hold the circuits' design details and none of their test results.</summary>
    <Fact>
    Public Sub DesignSchedulesLeaveOutTheTestResults()
        Using db As New TempDatabase
            Dim results = OpenBoards(New TestMain)
            Dim text = PrintedText(results, "DesignScheduleSelectedToolStripMenuItem")
            Assert.Contains("Sockets", text)
            Assert.Contains("B32", text)
            Assert.DoesNotContain("0.6", text)
            Assert.DoesNotContain("Cooker", text)

            text = PrintedText(results, "OnlyDesignDetailsToolStripMenuItem")
            Assert.Contains("Cooker", text)
            Assert.DoesNotContain("0.6", text)
        End Using
    End Sub

    ''' <summary>A circuit that was not tested prints its own description, with N/A for its results.</summary>
    <Fact>
    Public Sub NotTestedCircuitPrintsWithoutItsOnScreenPrefix()
        Dim c = UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.ElectricalInstallation, False)
        Dim t As New DBTest(Nothing, c, False, 1) With {.Description = "DB2"}
        Dim r As New DBRow With {.CircuitNo = "1", .Description = "Cooker", .Zs = "0.4", .NotTested = True}
        t.AddDBRow(r)
        Dim data As DBCircuitResultsDataSet = DB_TestResults.getReport(c, t, True, False, False).DataSource
        Assert.Equal("Cooker", data.Result(0).Description)
        Assert.Equal("N/A", data.Result(0).Zs)
        Assert.StartsWith("(", r.Description)
    End Sub

    ''' <summary>The RCD circuit schedule lists the RCD circuits of the boards that are not excluded.</summary>
    <Fact>
    Public Sub RCDCircuitScheduleListsOnlyTheRCDCircuits()
        Using db As New TempDatabase
            Dim results = OpenBoards(New TestMain)
            Dim text = PrintedText(results, "RCDCircuitScheduleToolStripMenuItem")
            Assert.Contains("SCHEDULE OF RCD CIRCUITS", text)
            Assert.Contains("Sockets", text)
            Assert.Contains("Cooker", text)
            Assert.DoesNotContain(") Cooker", text)
            Assert.Contains("18", text)
            Assert.DoesNotContain("Lights", text)
            Assert.DoesNotContain("Shed", text)
        End Using
    End Sub

    <Fact>
    Public Sub ExcelExportWritesTheSelectedBoardsGrid()
        Using db As New TempDatabase
            Dim results = OpenBoards(New TestMain)
            Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "test-results-" & Guid.NewGuid().ToString("N") & ".xlsx")
            Try
                Dim texts = Answering(Of Form)(Sub() Click(results, "ToolStripButtonExportToExcel"), Sub(f) ChooseFile(f, file))
                Assert.Contains("Message: Open file?", texts)
                Dim book As New DevExpress.Spreadsheet.Workbook
                book.LoadDocument(file)
                Dim sheet = book.Worksheets(0)
                Dim cells = Enumerable.Range(0, 3).SelectMany(Function(row) Enumerable.Range(0, 40).Select(Function(col) sheet.Cells(row, col).DisplayText)).ToList()
                Assert.Contains("Lights", cells)
                Assert.Contains("Sockets", cells)
                Assert.Contains("0.6", cells)
                book.Dispose()
            Finally
                If IO.File.Exists(file) Then IO.File.Delete(file)
            End Try
        End Using
    End Sub

    ''' <summary>Stats counts the boards, and the circuits, observations and empty results of those not excluded.</summary>
    <Fact>
    Public Sub StatsCountsTheBoardsAndCircuits()
        Using db As New TempDatabase
            Dim results = OpenBoards(New TestMain)
            Dim texts = Answering(Of Form)(Sub() Click(results, "ToolStripButton2"), Nothing)
            Dim said = Assert.Single(texts)
            Assert.Contains("Boards: 3 (completed 1, excluded 1)", said)
            Assert.Contains("Circuits: 3 (not tested 1)", said)
            Assert.Contains("Observations: 1", said)
        End Using
    End Sub

    ''' <summary>Opens the certificate in the editor as the main screen does and returns its test results page.</summary>
    Private Shared Function OpenBoards(main As Object) As DB_TestResults
        Dim uk As New UKForms With {._main = main}
        uk.GridControl1.DataSource = New List(Of CertificateBase)
        Dim c = UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.ElectricalInstallation, False)
        Dim db1 As New DBTest(Nothing, c, False, 1) With {.Description = "DB1", .Status = UKCertificateStatus.Completed}
        db1.AddDBRow(New DBRow With {.CircuitNo = "1", .Description = "Lights", .Zs = "0.8", .RCD_mA = "N/A"})
        Dim sockets As New DBRow With {.CircuitNo = "2", .Description = "Sockets", .OPD_Type = "B32", .Zs = "0.6", .RCD_mA = "30", .RCD_t_5IDn = "18"}
        sockets.Observations.Add(New DBObservation With {.Observation = "Loose cover"})
        db1.AddDBRow(sockets)
        Dim db2 As New DBTest(Nothing, c, False, 1) With {.Description = "DB2"}
        db2.AddDBRow(New DBRow With {.CircuitNo = "1", .Description = "Cooker", .Zs = "0.4", .RCD_mA = "30", .NotTested = True})
        Dim db3 As New DBTest(Nothing, c, False, 1) With {.Description = "DB3", .Exclude = True}
        db3.AddDBRow(New DBRow With {.CircuitNo = "1", .Description = "Shed", .RCD_mA = "30"})
        For Each t In {db1, db2, db3}
            c.AddDBTest(t)
        Next
        Dim ctrl = UKForms.GetCertificateControl(c)
        Dim frm As New CertificateForm
        frm.Init(ctrl, c, uk)
        Return CType(Member(ctrl, "DB_TestResults1"), DB_TestResults)
    End Function

    Private Shared Function PrintedText(results As DB_TestResults, item As String) As String
        Dim file As String = Nothing
        Dim texts = Answering(Of ReportViewerPdf)(Sub() Click(results, item), Sub(f) file = f.reportFile)
        Assert.Empty(texts)
        Return PdfText(file)
    End Function

    Private Const All As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Private Shared Function Member(owner As Object, name As String) As Object
        Dim p = owner.GetType().GetProperty(name, All)
        Return If(p IsNot Nothing, p.GetValue(owner), owner.GetType().GetField(name, All).GetValue(owner))
    End Function

    Private Shared Sub Click(owner As Object, item As String)
        CType(Member(owner, item), ToolStripItem).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs action; the message boxes it shows are closed and their texts returned, and the first new
    ''' form of type T is handed to answer, then closed.
    ''' </summary>
    Private Shared Function Answering(Of T As Form)(action As Action, answer As Action(Of T)) As List(Of String)
        Dim texts As New List(Of String)
        Dim answered As Boolean
        Dim before = Application.OpenForms.Cast(Of Form)().ToList()
        Dim idle As EventHandler =
            Sub(s, e)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        texts.Add(f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", All).GetValue(f)))
                        f.Close()
                    ElseIf answer IsNot Nothing AndAlso Not answered AndAlso TypeOf f Is T AndAlso Not before.Contains(f) Then
                        answered = True
                        answer(CType(f, T))
                        If TypeOf f Is ReportViewerPdf Then f.Close()
                    End If
                Next
            End Sub
        AddHandler Application.Idle, idle
        Try
            action()
        Finally
            RemoveHandler Application.Idle, idle
        End Try
        Return texts
    End Function

    ''' <summary>Chooses fileName in the file dialog Mono shows (its form holds the dialog).</summary>
    Private Shared Sub ChooseFile(dialogForm As Form, fileName As String)
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim dlg As FileDialog = dialogForm.GetType().GetFields(flags).Select(Function(f) f.GetValue(dialogForm)).OfType(Of FileDialog)().First()
        CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dlg), ComboBox).Text = fileName
        GetType(FileDialog).GetMethod("OnClickOpenSaveButton", flags).Invoke(dlg, {Nothing, EventArgs.Empty})
    End Sub

    Private Shared Function PdfText(file As String) As String
        Assert.True(IO.File.Exists(file), file)
        Dim info As New ProcessStartInfo("pdftotext", "-layout """ & file & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(info)
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>Stands in for the main window: an empty project, and a report view that refuses printing (no licence).</summary>
    Public Class TestMain
        Public Reportview1 As New TestReportView
        Public Function getAllDBsForUKForms(ByRef map As Dictionary(Of String, element)) As List(Of db)
            Return New List(Of db)
        End Function
    End Class

    Public Class TestReportView
        Public allowprint As Boolean
    End Class

End Class
