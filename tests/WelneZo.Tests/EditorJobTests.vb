' Drives the certificate editor the way the main screen does: a UKForms with a TestMain and an
' empty certificate list on its grid, a certificate from UKForms.NewCertificate or a constructor,
' its control from UKForms.GetCertificateControl, and a CertificateForm given all three through
' Init. In the editor tests Init comes before anything reads or changes the page. After it the
' tests change controls or call FillAll, which writes the page back into the certificate, and then
' read the certificate or the text of the PDF from getCertPdf. Page controls and dialog buttons
' are reached by field name through Member, and steps that raise dialogs run inside Answering or
' Confirming.
Imports ElectricalOMCommon
Imports WelneZo
Imports Xunit

''' <summary>A certificate opened in the editor, as the main screen's Load does.</summary>
<Collection("UKFormsDatabase")>
Public Class EditorJobTests

    ''' <summary>
    ''' Runs before every test, since xUnit makes a new instance for each one.
    ''' </summary>
    Public Sub New()
        ProgramData.Prepare()
    End Sub

    <Fact>
    Public Sub ConditionReportOpensInTheEditorAndKeepsItsObservationChoices()
        Using db As New TempDatabase
            Dim uk As New UKForms With {._main = New TestMain}
            uk.GridControl1.DataSource = New List(Of CertificateBase)
            Dim c = CType(UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport, False), ElectricalInstallationConditionReport)
            ' Both choices are set before the control is built and Init runs, so the page opens
            ' with them, and FillAll can only keep them if the page carried them through.
            c.ObservationsSorting = 2
            c.ExcludeObservationsFromReport = True
            Dim ctrl = CType(UKForms.GetCertificateControl(c), EICR_TabPages_26)
            Dim frm As New CertificateForm
            frm.Init(ctrl, c, uk)

            ' Saving writes the page's choices back: they are the ones the page was opened with.
            ctrl.FillAll()
            Assert.True(c.ExcludeObservationsFromReport)
            Assert.Equal(2, c.ObservationsSorting)
        End Using
    End Sub

    ''' <summary>
    ''' The condition report's first page written to a MobileEOM export element reads back whole: the
    ''' premises kind Other, the previous inspection date and the fields after them.
    ''' </summary>
    <Fact>
    Public Sub ConditionReportPageOneReadsBackItsMobileEOMExport()
        Using db As New TempDatabase
            Dim uk As New UKForms With {._main = New TestResultsValueJobTests.TestMain}
            uk.GridControl1.DataSource = New List(Of CertificateBase)
            Dim c = UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport, False)
            Dim ctrl = CType(UKForms.GetCertificateControl(c), EICR_TabPages_26)
            Dim frm As New CertificateForm
            frm.Init(ctrl, c, uk)
            Dim page = ctrl.EicR_Page11
            CType(Member(page, "Check_Other"), DevExpress.XtraEditors.CheckEdit).Checked = True
            CType(Member(page, "C_Date_Prev_Inspection"), DevExpress.XtraEditors.DateEdit).DateTime = New Date(2021, 3, 14)
            CType(Member(page, "E_Summary"), Control).Text = "Satisfactory for continued use"
            ' The element starts with the single Report_installationDocument attribute, and
            ' SetToMobileEOM then writes the page's values into it.
            Dim x As New XElement("Certificate", New XAttribute("Report_installationDocument", ""))
            page.SetToMobileEOM(x)

            ' Each control is moved to another value before reading back, so the asserts can only
            ' pass if FillMobileEOM sets them from x.
            CType(Member(page, "Check_Domestic"), DevExpress.XtraEditors.CheckEdit).Checked = True
            CType(Member(page, "C_Date_Prev_Inspection"), DevExpress.XtraEditors.DateEdit).DateTime = New Date(2024, 1, 1)
            CType(Member(page, "E_Summary"), Control).Text = ""
            Dim messages = Answering(Of Form)(Sub() page.FillMobileEOM(x), Nothing)

            Assert.Empty(messages)
            Assert.True(CType(Member(page, "Check_Other"), DevExpress.XtraEditors.CheckEdit).Checked)
            ' Domestic, checked after the export, is off again, so reading Other back also clears
            ' the other premises kind.
            Assert.False(CType(Member(page, "Check_Domestic"), DevExpress.XtraEditors.CheckEdit).Checked)
            Assert.Equal(New Date(2021, 3, 14), CType(Member(page, "C_Date_Prev_Inspection"), DevExpress.XtraEditors.DateEdit).DateTime)
            Assert.Equal("Satisfactory for continued use", CType(Member(page, "E_Summary"), Control).Text)
        End Using
    End Sub

    ''' <summary>
    ''' Each row is a standard and an Integer tag; the tag is CInt of either a certificate type or a
    ''' certificate category, because the theory's single tag parameter has to take values of both
    ''' enums.
    ''' </summary>
    Public Shared ReadOnly Property Families As IEnumerable(Of Object())
        Get
            Return {
                New Object() {CreateCertificate.EnumStandard.BS7671_2018, CInt(CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport)},
                New Object() {CreateCertificate.EnumStandard.BS7671_2022, CInt(CertificateBase.EnumCertificateType.ElectricalInstallation)},
                New Object() {CreateCertificate.EnumStandard.BS7671_2026, CInt(CertificateBase.EnumCertificateType.MinorWork)},
                New Object() {CreateCertificate.EnumStandard.BS5839_1_2017, CInt(CertificateBase.EnumCertificateCategory.FireAlarm_Inspection)},
                New Object() {CreateCertificate.EnumStandard.BS5839_1_2017, CInt(CertificateBase.EnumCertificateCategory.FireAlarm_DeviceList)},
                New Object() {CreateCertificate.EnumStandard.BS5839_6_2019, CInt(CertificateBase.EnumCertificateCategory.FireAlarm_Dwelling)},
                New Object() {CreateCertificate.EnumStandard.BS_5256_1_2017, CInt(CertificateBase.EnumCertificateCategory.EmergencyLightingSmall)},
                New Object() {CreateCertificate.EnumStandard.BS_5256_1_2017, CInt(CertificateBase.EnumCertificateCategory.EmergencyLightingLarge)}}
        End Get
    End Property

    ''' <summary>Each family of created certificate opens in the editor, is saved from it and closes.</summary>
    <Theory, MemberData(NameOf(Families))>
    Public Sub CreatedCertificateOpensInTheEditorAndSaves(standard As CreateCertificate.EnumStandard, tag As Integer)
        Using db As New TempDatabase
            Dim uk As New UKForms With {._main = New TestMain}
            uk.GridControl1.DataSource = New List(Of CertificateBase)
            Dim c = UKForms.NewCertificate(standard, tag, False)
            ' Set before Init, so FillAll keeps it only if the editor loaded it and wrote it back
            ' unchanged.
            c.CertificateDescription = "Job 17"
            Dim frm As New CertificateForm
            frm.Init(UKForms.GetCertificateControl(c), c, uk)
            frm.FillAll()
            Assert.Equal("Job 17", c.CertificateDescription)
            frm.CloseCertificate()
            Assert.True(frm.IsDisposed)
        End Using
    End Sub

    ''' <summary>Certificates of a project that the create dialog does not offer open the same way.</summary>
    <Fact>
    Public Sub SolarPVAndBS7909CertificatesOpenInTheEditor()
        Using db As New TempDatabase
            Dim uk As New UKForms With {._main = New TestMain}
            uk.GridControl1.DataSource = New List(Of CertificateBase)
            ' These three are built with New rather than NewCertificate; each gets its own form,
            ' and the test passes if Init and FillAll throw nothing.
            For Each c As CertificateBase In {New Solar_PV_System_Verification_Certificate, New BS7909_6kVA, New BS7909_G3}
                Dim frm As New CertificateForm
                frm.Init(UKForms.GetCertificateControl(c), c, uk)
                frm.FillAll()
            Next
        End Using
    End Sub

    ''' <summary>A BS 7909 G1 certificate's schedule of test results shows the columns its layout is built for.</summary>
    <Fact>
    Public Sub BS7909G1ScheduleShowsItsOwnColumns()
        Using db As New TempDatabase
            Dim uk As New UKForms With {._main = New TestResultsValueJobTests.TestMain}
            uk.GridControl1.DataSource = New List(Of CertificateBase)
            Dim c As New BS7909_G1
            Dim ctrl = CType(UKForms.GetCertificateControl(c), BS_7909_Tab_Page)
            Dim frm As New CertificateForm
            frm.Init(ctrl, c, uk)
            ' DB_TestResults1 is read from the control by name, and its columns and band are then
            ' read from it the same way.
            Dim results = Member(ctrl, "DB_TestResults1")
            For Each name In {"Fixed", "Adjust", "Final_Circuit"}
                ' The column name is the assert's message, so a failure names the column that is
                ' hidden.
                Assert.True(CType(Member(results, name), DevExpress.XtraGrid.Columns.GridColumn).Visible, name)
            Next
            Assert.True(CType(Member(results, "ConductedT"), DevExpress.XtraGrid.Views.BandedGrid.GridBand).Visible)
        End Using
    End Sub

    ''' <summary>The solar PV certificate prints the installation site's telephone and postcode in its section, the client's in theirs.</summary>
    <Fact>
    Public Sub SolarPVCertificatePrintsTheInstallationSitesTelephoneAndPostcode()
        Using db As New TempDatabase
            Dim uk As New UKForms With {._main = New FireAlarmDwellingReportTests.TestMain}
            uk.GridControl1.DataSource = New List(Of CertificateBase)
            ' Four distinct values, two for each section, so each Contains below can match only
            ' the field it was set in.
            Dim c As New Solar_PV_System_Verification_Certificate With {
                .Telephone_Detail = "01632 960111", .Postcode_Detail = "AB1 2CD",
                .Telephone_Installation = "01632 960222", .Postcode_Installation = "EF3 4GH"}
            Dim frm As New CertificateForm
            frm.Init(UKForms.GetCertificateControl(c), c, uk)

            ' getCertPdf gives a file path, which PdfText turns into layout text for the Contains
            ' checks.
            Dim text = PdfText(frm.getCertPdf())
            For Each expected In {"01632 960111", "AB1 2CD", "01632 960222", "EF3 4GH"}
                Assert.Contains(expected, text)
            Next
        End Using
    End Sub

    ''' <summary>X given to a category in the condition report's schedule gives each of its items a Note, as X on one item does.</summary>
    <Fact>
    Public Sub CategorySetToXGivesItsItemsNotes()
        Dim c = CType(UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2018, CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport, False), ElectricalInstallationConditionReport)
        ' No TempDatabase or UKForms here: the schedule control sits on a plain form and is given
        ' the certificate's items directly.
        Using f As New Form, schedule As New ScheduleOfInspectionItemsCondition With {.Dock = DockStyle.Fill}
            f.Controls.Add(schedule)
            schedule.init(c.InspectrionItems, c, Nothing)
            f.Show()
            Dim view = CType(Member(schedule, "GridView1"), DevExpress.XtraGrid.Views.Grid.GridView)
            Dim outcome = CType(Member(schedule, "OutcomeColumn"), DevExpress.XtraGrid.Columns.GridColumn)
            ' h is the first row that is a category and owns at least one non-category item,
            ' matched by reference through Is; First throws if the schedule has no such row.
            Dim h = Enumerable.Range(0, view.RowCount).First(Function(i) CType(view.GetRow(i), InspectedItem).IsCategoryItem AndAlso
                c.InspectrionItems.Any(Function(x) x.Category Is view.GetRow(i) AndAlso Not x.IsCategoryItem))
            Dim category = CType(view.GetRow(h), InspectedItem)
            Answering(Of Form)(Sub() view.SetRowCellValue(h, outcome, "X"), Nothing)
            Dim items = c.InspectrionItems.Where(Function(x) x.Category Is category AndAlso Not x.IsCategoryItem).ToList()
            ' Without this check, Assert.All would pass on an empty list.
            Assert.NotEmpty(items)
            Assert.All(items, Sub(x) Assert.Equal("Note", x.Observation.ClassificationCode))
        End Using
    End Sub

    ''' <summary>Reset on the fire alarm inspection schedule, confirmed and told to keep outcomes, gives the default items again with their outcomes.</summary>
    <Fact>
    Public Sub FireAlarmInspectionResetKeepsItsItemsAndOutcomes()
        Dim c = CType(UKForms.NewCertificate(CreateCertificate.EnumStandard.BS5839_1_2017, CertificateBase.EnumCertificateCategory.FireAlarm_Inspection, False), FireAlarm5_Inspection)
        ' The count is taken before anything changes, so it can be compared with the counts after
        ' the reset.
        Dim count = c.InspectionItems.Count
        ' A non-category item whose description is fixed; it is given N/A before init, so that
        ' outcome is already in place when the schedule loads.
        Dim item = c.InspectionItems.First(Function(x) Not x.IsCategoryItem AndAlso Not x.DescriptionEditable)
        item.Outcome = "N/A"
        Using f As New Form, schedule As New FireAlarmControl_5_Inspection_Schedule With {.Dock = DockStyle.Fill}
            f.Controls.Add(schedule)
            schedule.init(c.InspectionItems, c)
            f.Show()
            Confirming(Sub() CType(Member(schedule, "ButtonFix"), Button).PerformClick())
            Dim view = CType(Member(schedule, "GridView1"), DevExpress.XtraGrid.Views.Grid.GridView)
            Assert.Equal(count, view.RowCount)
            Assert.Equal(count, c._InspectionItems.Count)
            ' The item is found by No rather than by reference, so the check holds whether or not
            ' the reset made new item objects.
            Assert.Equal("N/A", c._InspectionItems.First(Function(x) x.No = item.No AndAlso Not x.IsCategoryItem).Outcome)
        End Using
    End Sub

    ''' <summary>
    ''' Only the certificate type varies here, because the test fixes the standard at BS7671_2026.
    ''' </summary>
    Public Shared ReadOnly Property Certificates2026 As IEnumerable(Of Object())
        Get
            Return {New Object() {CInt(CertificateBase.EnumCertificateType.ElectricalInstallation)},
                    New Object() {CInt(CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport)},
                    New Object() {CInt(CertificateBase.EnumCertificateType.MinorWork)}}
        End Get
    End Property

    ''' <summary>The 2026 certificates print from their editor (as for a submission) with the client, address, engineer and a test value, and their schedule of test results with all its columns.</summary>
    <Theory, MemberData(NameOf(Certificates2026))>
    Public Sub Certificate2026PrintsFromItsEditor(tag As Integer)
        Using db As New TempDatabase
            Dim uk As New UKForms With {._main = New FireAlarmDwellingReportTests.TestMain}
            uk.GridControl1.DataSource = New List(Of CertificateBase)
            Dim c = UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2026, tag, False)
            ' One board, DB1, with two circuits; the second carries remarks, so the last column of
            ' the schedule has something to print.
            Dim t As New DBTest(Nothing, c, False, 1) With {.Description = "DB1"}
            t.AddDBRow(New DBRow(Nothing, t, 1) With {.CircuitNo = "1", .Description = "Kitchen ring", .Zs = "0.83"})
            t.AddDBRow(New DBRow(Nothing, t, 1) With {.CircuitNo = "2", .Description = "Garage radial", .Zs = "1.12", .Remarks = "Lid cracked"})
            ' Select Case True takes the first Case whose TypeOf test holds; any other certificate
            ' falls to Case Else and is cast to MinorWorksCertificate, which throws if it is not
            ' one.
            Select Case True
                Case TypeOf c Is ElectricalInstallationCertificate
                    CType(c, ElectricalInstallationCertificate).P1_Client = "Mrs Ada Smith"
                    CType(c, ElectricalInstallationCertificate).P1_InstallationAddress = "12 Mill Lane"
                    CType(c, ElectricalInstallationCertificate).P2_Inspection = "John Tester"
                    c.AddDBTest(t)
                Case TypeOf c Is ElectricalInstallationConditionReport
                    CType(c, ElectricalInstallationConditionReport).P1_Client = "Mrs Ada Smith"
                    CType(c, ElectricalInstallationConditionReport).P1_C_OccupierAddress = "12 Mill Lane"
                    CType(c, ElectricalInstallationConditionReport).P2_G_InspectionName = "John Tester"
                    c.AddDBTest(t)
                Case Else
                    ' The minor works certificate gets no board; its measured Zs field carries
                    ' 0.83, so the same expected list fits all three types.
                    CType(c, MinorWorksCertificate).ClientAddress = "Mrs Ada Smith"
                    CType(c, MinorWorksCertificate).InstallationAddress = "12 Mill Lane"
                    CType(c, MinorWorksCertificate).Inspection_Name = "John Tester"
                    CType(c, MinorWorksCertificate).P3_MeasuredZs = "0.83"
            End Select
            Dim frm As New CertificateForm
            frm.Init(UKForms.GetCertificateControl(c), c, uk)

            Dim text = PdfText(frm.getCertPdf())
            For Each expected In {"Mrs Ada Smith", "12 Mill Lane", "John Tester", "0.83"}
                Assert.Contains(expected, text)
            Next
            ' The schedule of test results prints each description whole and every column, the last ones too.
            If TypeOf c IsNot MinorWorksCertificate Then
                For Each expected In {"Kitchen ring", "Garage radial", "Lid cracked"}
                    Assert.Contains(expected, text)
                Next
                ' The regex wants the three headings on one line, in this order and separated only
                ' by spaces, which is what pdftotext's -layout spacing gives when the columns
                ' print side by side.
                Assert.Matches("Test +AFDD +Remarks", text)
            End If
        End Using
    End Sub

    ''' <summary>The 2026 minor works certificate filled from its circuit's submitted test results takes the AFDD result and the polarity each from its own reading.</summary>
    <Fact>
    Public Sub MinorWorks2026FillsTheAFDDResultFromTheCircuitsTests()
        Using db As New TempDatabase
            Dim uk As New UKForms With {._main = New FireAlarmDwellingReportTests.TestMain}
            uk.GridControl1.DataSource = New List(Of CertificateBase)
            Dim c = CType(UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.MinorWork, False), MinorWorksCertificate_22)
            ' A circuit with useCPD off whose submitted tests are a single DBRow; Polarity and
            ' AFDD hold different values, so a field filled from the wrong reading would fail its
            ' assert.
            Dim circuit As New element(Nothing, 0) With {.useCPD = False}
            circuit.MobileEOM_Test = New List(Of DBRow) From {New DBRow With {.Polarity = "Correct", .AFDD = "Pass"}}
            c.ReferencedDesignElement = circuit
            Dim ctrl = CType(UKForms.GetCertificateControl(c), MW_TabPages_26)
            Dim frm As New CertificateForm
            frm.Init(ctrl, c, uk)
            ' Confirming wraps the fill from the circuit, and FillAll then writes the page into c,
            ' which the asserts read.
            Confirming(Sub() ctrl.FillFromSelectedCircuit())
            ctrl.FillAll()
            Assert.Equal("Correct", c.Test_Polarity)
            Assert.Equal("Pass", c.AFDD_Test)
        End Using
    End Sub

    ''' <summary>Status set to Completed in the editor mails the certificate with its PDF to the submission relay (a listener on this machine).</summary>
    <Fact>
    Public Sub CompletedCertificateIsMailedWithItsPdf()
        Using db As New TempDatabase
            ' The listener starts first, so its port is known when the registry is pointed at it.
            Dim server As New EmailRelayTests.OneMailServer()
            Dim reg = Functions.ValitadeRegistry()
            reg.SetValue("email_relay_host", "127.0.0.1")
            reg.SetValue("email_relay_port", server.Port)
            reg.SetValue("email_submission", True)
            reg.SetValue("email_submission_email", "inspector@example.org")
            Try
                Dim uk As New UKForms With {._main = New FireAlarmDwellingReportTests.TestMain}
                uk.GridControl1.DataSource = New List(Of CertificateBase)
                Dim c = UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.MinorWork, False)
                ' Gives the certificate an ID and a number; the number is expected in the mail
                ' subject.
                c.ID = Functions.getGUID(False)
                c.CertificateNumber = "MW-12"
                Dim frm As New CertificateForm
                frm.Init(UKForms.GetCertificateControl(c), c, uk)
                ' The handler picks Completed and presses OK on the CertificateStatus dialog;
                ' texts is what Answering returns, and it is searched for the success message.
                Dim texts = Answering(Of CertificateStatus)(Sub() CType(Member(frm, "ButtonStatus"), ToolStripItem).PerformClick(),
                    Sub(dialog)
                        CType(Member(dialog, "RadioButtonCompleted"), RadioButton).Checked = True
                        CType(Member(dialog, "OK_Button"), Button).PerformClick()
                    End Sub)
                ' Waits for the single SMTP session to end before Data is read, giving up after 10
                ' seconds.
                server.WaitDone()
                Assert.Equal(CertificateBase.CertificateStatus.Completed, c.Status)
                Assert.Contains(texts, Function(t) t.Contains("successful submission"))
                Assert.Contains("Subject: Contoso - MW-12", server.Data)
                Assert.Contains("application/pdf", server.Data)
            Finally
                ' All four values are removed even when an assert fails, and the False argument
                ' keeps DeleteValue from throwing when a value is already gone.
                For Each v In {"email_relay_host", "email_relay_port", "email_submission", "email_submission_email"}
                    reg.DeleteValue(v, False)
                Next
            End Try
        End Using
    End Sub

    ''' <summary>The properties of a 2026 minor works certificate show its own form in the locked tree, and OK can be pressed.</summary>
    <Fact>
    Public Sub MinorWorks2026PropertiesShowItsFormInTheTree()
        Using db As New TempDatabase
            Dim uk As New UKForms With {._main = New TestMain}
            uk.GridControl1.DataSource = New List(Of CertificateBase)
            Dim c = UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.MinorWork, False)
            Dim frm As New CertificateForm
            frm.Init(UKForms.GetCertificateControl(c), c, uk)
            ' shown and canOK are captured inside the handler, before Cancel closes the dialog,
            ' and are asserted after Answering returns.
            Dim shown As String = Nothing
            Dim canOK As Boolean
            Answering(Of CreateCertificate)(Sub() CType(Member(frm, "ToolStripButtonProperties"), ToolStripItem).PerformClick(),
                Sub(dialog)
                    shown = CType(Member(dialog, "TextBoxType"), Control).Text
                    canOK = CType(Member(dialog, "OK_Button"), Button).Enabled
                    CType(Member(dialog, "Cancel_Button"), Button).PerformClick()
                End Sub)
            Assert.Equal("BS 7671:2018 + A4:2026 | Minor Electrical Installation Works", shown)
            Assert.True(canOK)
        End Using
    End Sub

    ''' <summary>The supply panel writes its description back, as the extra supplies dialog saves it.</summary>
    <Fact>
    Public Sub SupplyPanelSavesItsDescription()
        ' The panel is built on its own, with no form, database or certificate.
        Using p As New ExtraSupplySettings_26
            CType(Member(p, "TextEditSupplyDescription"), Control).Text = "Standby generator"
            Dim s As New SupplySettings
            p.Fill(s)
            Assert.Equal("Standby generator", s.Description)
        End Using
    End Sub

    Friend Shared Function PdfText(file As String) As String
        ' -layout keeps column positions, and - as the output file sends the text to standard
        ' output; UseShellExecute must be False for RedirectStandardOutput, and the quotes keep a
        ' path with spaces as one argument.
        Using p = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & file & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' ReadToEnd returns once pdftotext closes its output, so the whole text is read before
            ' the process is disposed.
            Return p.StandardOutput.ReadToEnd()
        End Using
    End Function

    ''' <summary>Stands in for the main window with an empty project: no boards.</summary>
    Public Class TestMain
        ''' <summary>
        ''' Returns a new empty list on every call and leaves map as it was passed.
        ''' </summary>
        Public Function getAllDBsForUKForms(ByRef map As Dictionary(Of String, element)) As List(Of db)
            Return New List(Of db)
        End Function
    End Class

End Class
