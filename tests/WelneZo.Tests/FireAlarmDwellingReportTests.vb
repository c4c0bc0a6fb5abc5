' Checks the dwelling fire alarm certificate's printed output in two ways. The first goes through
' the certificate editor, where text typed into the page's controls must reach the PDF. The second
' renders the report directly, where the section headings must sit on bricks filled with the
' colour passed in. NewDwelling supplies a certificate with a few entries that both tests look
' for. PDF text is read with the external pdftotext tool, so that program must be on the path.
Imports DevExpress.XtraPrinting
Imports ElectricalOMCommon
Imports WelneZo
Imports Xunit

''' <summary>The fire alarm certificate for dwellings printed on its own report.</summary>
<Collection("UKFormsDatabase")>
Public Class FireAlarmDwellingReportTests

    Public Sub New()
        ' xUnit creates a new instance for each test, so this preparation runs before every test
        ' in the class.
        ProgramData.Prepare()
    End Sub

    Private Shared Function NewDwelling() As FireAlarm10_Dwelling
        ' The factory returns the base certificate type; the cast throws if the standard and
        ' category do not yield a FireAlarm10_Dwelling.
        Dim c = CType(UKForms.NewCertificate(CreateCertificate.EnumStandard.BS5839_6_2019, CertificateBase.EnumCertificateCategory.FireAlarm_Dwelling, False), FireAlarm10_Dwelling)
        c.P1_Client = "Mrs Ada Smith"
        c.SystemGrade = "D1"
        c.SystemCategory = "LD2"
        c.Commissioning_HeatTest = "Passed"
        Return c
    End Function

    ''' <summary>The editor prints the certificate (as for an e-mail submission) with the client and address typed on its page, and its own entries.</summary>
    <Fact>
    Public Sub DwellingCertificatePrintsFromItsEditor()
        ' Repoints the forms database at a new temp file for this test and restores the default
        ' when disposed.
        Using db As New TempDatabase
            ' The editor form is initialised against this UKForms instance, so it is given a
            ' TestMain window and an empty grid source.
            Dim uk As New UKForms With {._main = New TestMain}
            uk.GridControl1.DataSource = New List(Of CertificateBase)
            Dim c = NewDwelling()
            ' With the client cleared, the name in the PDF can only come from the text typed into
            ' the page control.
            c.P1_Client = Nothing
            Dim frm As New CertificateForm
            Dim pages = UKForms.GetCertificateControl(c)
            frm.Init(pages, c, uk)
            ' The client and the installation address are typed on the certificate's page.
            pages.Controls.Find("P1_Client", True).Single().Text = "Mrs Ada Smith"
            pages.Controls.Find("InstallationAddress", True).Single().Text = "4 Elm Row"

            Dim file = frm.getCertPdf()
            Dim text As String
            ' "-layout" keeps the columns in place and "-" sends the text to standard output,
            ' which is read in full before waiting so the child cannot block on a full pipe.
            Using p = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & file & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                text = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
            End Using
            ' Field labels such as "SystemGrade" are expected exactly as printed.
            For Each expected In {"DETAILS OF THE CLIENT", "Mrs Ada Smith", "4 Elm Row", "SPECIFICATION", "SystemGrade", "D1", "LD2", "Commissioning HeatTest", "Passed", "DETAILS OF THE ELECTRICAL CONTRACTOR"}
                Assert.Contains(expected, text)
            Next
        End Using
    End Sub

    ''' <summary>The five section headings take the certificate's colour; the specification keeps its own.</summary>
    <Fact>
    Public Sub SectionHeadingsTakeTheCertificateColour()
        Dim report As New FireAlarm10_Dwelling_Report
        report.DataSource = {NewDwelling()}
        report.Parameters("Color").Value = Color.Green.ToArgb
        ' The pages and their bricks exist only once the document has been created.
        report.CreateDocument()

        ' Searches bricks at every nesting level and keeps those filled with exactly the green
        ' passed in.
        Dim shaded = report.Pages.Cast(Of Page).SelectMany(Function(p) AllBricks(p.InnerBricks)).OfType(Of VisualBrick).
            Where(Function(b) b.BackColor.ToArgb = Color.Green.ToArgb).ToList()
        ' A text counts as a heading when a point one unit inside its top-left corner lies in a
        ' shaded brick, so texts that merely touch a shaded edge are not counted.
        Dim texts = report.Pages.Cast(Of Page).SelectMany(Function(p) AllBricks(p.InnerBricks)).OfType(Of TextBrick).
            Where(Function(t) shaded.Any(Function(b) b.Rect.Contains(t.Rect.Left + 1, t.Rect.Top + 1))).Select(Function(t) t.Text).ToList()
        ' Empty texts are dropped, and the sequence comparison also checks the order of the
        ' headings across pages; the specification heading is absent because it keeps its own
        ' colour.
        Assert.Equal({"DETAILS OF THE CLIENT", "DETAILS OF THE FIRE DETECTION AND ALARM SYSTEM", "RELATED REFERENCE DOCUMENTS",
                      "CERTIFICATE OF INSTALLATION", "DETAILS OF THE ELECTRICAL CONTRACTOR"}, texts.Where(Function(t) Not String.IsNullOrEmpty(t)))
    End Sub

    ''' <summary>
    ''' Yields depth-first, with each brick before its inner bricks.
    ''' </summary>
    Private Shared Iterator Function AllBricks(bricks As IEnumerable(Of Brick)) As IEnumerable(Of Brick)
        For Each b In bricks
            Yield b
            For Each c In AllBricks(b.InnerBricks)
                Yield c
            Next
        Next
    End Function

    ''' <summary>Stands in for the main window: an empty project, and the report viewer's print right.</summary>
    Public Class TestMain
        Public ReadOnly Reportview1 As New ReportView
        Public isSave As String
        ''' <summary>
        ''' Returns an empty project and leaves map untouched.
        ''' </summary>
        Public Function getAllDBsForUKForms(ByRef map As Dictionary(Of String, element)) As List(Of db)
            Return New List(Of db)
        End Function
    End Class

    Public Class ReportView
        Public allowprint As Boolean = True
    End Class

End Class
