Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI
Imports ElectricalOMCommon

''' <summary>
''' Holds the report parts and pre-made pdf files of a document, creates the reports and writes
''' a pdf for every run of reports. Holds the page bookkeeping used while assembling: the page
''' each part starts at.
''' </summary>
Friend Class ReportParts
    Private ReadOnly _parts As List(Of Part) = New List(Of Part)()
    Private _firstPage As Integer()

#Region "Sequential Pass Control"
    ' When set, the reports are created one at a time rather than in parallel.
    Friend Shared Sequential As Boolean

    ''' <summary>
    ''' Calls are dropped from builds without DEBUG. Write failures are ignored.
    ''' </summary>
    <System.Diagnostics.Conditional("DEBUG")>
    Friend Shared Sub _trace(ByVal text As String)
        Try
            System.IO.File.AppendAllText(System.IO.Path.Combine(System.IO.Path.GetTempPath(), "report_build_trace.log"), System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff") & "  " & text & System.Environment.NewLine)
        Catch
        End Try
    End Sub
#End Region

    Public ReadOnly Property Count As Integer
        Get
            Return _parts.Count
        End Get
    End Property

    Public Sub Add(ByVal r As XtraReport)
        _parts.Add(New Part With {.Report = r, .Layout = True, .Watermark = True})
    End Sub

    Public Sub AddNoWatermark(ByVal r As XtraReport)
        _parts.Add(New Part With {.Report = r, .Layout = True})
    End Sub

    Public Sub AddCreated(ByVal r As XtraReport)
        ' The report is neither laid out nor watermarked here; its pages are counted as they
        ' stand.
        _parts.Add(New Part With {.Report = r})
    End Sub

    Public Sub AddFile(ByVal f As String)
        ' The page count is read once, when the file is added, and feeds the numbering of later
        ' parts.
        _parts.Add(New Part With {.File = f, .FilePages = pdfFunctions.CalcPages(f)})
    End Sub

    Public ReadOnly Property Reports As List(Of XtraReport)
        Get
            Return _parts.Where(Function(p) p.Report IsNot Nothing).Select(Function(p) p.Report).ToList()
        End Get
    End Property

    ''' <summary>
    ''' Creates every report part that still needs its layout, adding the watermark while each one
    ''' is created, then records the page each part starts at.
    ''' </summary>
    Public Sub Render(ByVal addWatermark As Action(Of PageList))
        Dim layoutParts = _parts.Where(Function(p) p.Layout).ToList()
        ' Capture the caller's cultures so that the worker threads lay out every report with the
        ' same formatting as the calling thread.
        Dim cultureThread As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Dim cultureUi As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentUICulture
        System.Diagnostics.Stopwatch.StartNew()
        Dim createTicks As Long = 0
        Try
            ' The True flag lets idle workers take parts as they go. A degree of 1 makes the pass
            ' sequential, and -1 sets no limit.
            System.Threading.Tasks.Parallel.ForEach(System.Collections.Concurrent.Partitioner.Create(layoutParts, True), New System.Threading.Tasks.ParallelOptions() With {.MaxDegreeOfParallelism = If(Sequential, 1, -1)},
                Sub(p)
                    Dim cr As System.Threading.Thread = System.Threading.Thread.CurrentThread
                    Dim oldCult = cr.CurrentCulture
                    Dim oldUi = cr.CurrentUICulture
                    cr.CurrentCulture = cultureThread
                    cr.CurrentUICulture = cultureUi
                    Dim sw = System.Diagnostics.Stopwatch.StartNew()
                    Try
                        p.Report.CreateDocument()
                        If p.Watermark Then addWatermark(p.Report.Pages)
                        ' This is cleared only after success, so a part that failed keeps its
                        ' flag.
                        p.Layout = False
                    Finally
                        System.Threading.Interlocked.Add(createTicks, sw.ElapsedTicks)
                        ' Pool threads are reused, so their own cultures are restored even when
                        ' creation fails.
                        cr.CurrentCulture = oldCult
                        cr.CurrentUICulture = oldUi
                    End Try
                End Sub)
        Catch ex As AggregateException
            ' Only the first failure is rethrown, with its original stack trace kept.
            System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerExceptions(0)).Throw()
        End Try
        ' This holds Count + 1 entries, and the last is the page after the final part. For
        ' example, parts of 3 and 2 pages give 1, 4, 6.
        ReDim _firstPage(_parts.Count)
        _firstPage(0) = 1
        For i = 0 To _parts.Count - 1
            _firstPage(i + 1) = _firstPage(i) + _parts(i).Pages
        Next
    End Sub

    Public Function PageOf(ByVal index As Integer) As Integer
        ' The index is clamped to 0..Count. This needs Render to have run first.
        Return _firstPage(Math.Max(0, Math.Min(index, _parts.Count)))
    End Function

    ''' <summary>
    ''' Writes the pdf of every part; every report is only exported. Consecutive report parts join
    ''' with continuous page numbering into one pdf which continues the numbering of the parts
    ''' before it. A pre-made pdf is passed straight through to the list of files.
    ''' </summary>
    Public Sub WritePdfs(ByVal files As List(Of String), ByVal folder As String)
        Dim i As Integer = 0
        While i < _parts.Count
            Dim p As Part = _parts(i)
            If p.Report Is Nothing Then
                files.Add(p.File)
                i += 1
                Continue While
            End If
            Dim startPage As Integer = i
            Dim r As XtraReport = p.Report
            i += 1
            While i < _parts.Count AndAlso _parts(i).Report IsNot Nothing
                ' The following reports' pages are appended to the first report of the run, so the
                ' whole run is exported through it.
                r.Pages.AddRange(_parts(i).Report.Pages)
                i += 1
            End While
            r.PrintingSystem.ContinuousPageNumbering = True
            ' For example, a run after a 3-page pdf starts its numbering at 4.
            If PageOf(startPage) <> 1 Then SetStartPageNumber(r, PageOf(startPage))
            ' The folder is joined by plain concatenation, so it must end with a separator.
            Dim path As String = folder & Functions.getGUID(False) & ".pdf"
            r.ExportToPdf(path)
            files.Add(path)
        End While
    End Sub

    ''' <summary>
    ''' Sets the start page number on every page number brick of a report.
    ''' </summary>
    Private Shared Sub SetStartPageNumber(ByVal report As XtraReport, ByVal start As Integer)
        For Each p As Page In report.Pages
            Dim i As New DevExpress.XtraPrinting.Native.NestedBrickIterator(p.InnerBricks)
            While i.MoveNext()
                Dim pi = TryCast(i.CurrentBrick, PageInfoTextBrick)
                If pi IsNot Nothing Then
                    pi.StartPageNumber = start
                Else
                    Dim pb = TryCast(i.CurrentBrick, PageInfoBrick)
                    If pb IsNot Nothing Then pb.StartPageNumber = start
                End If
            End While
        Next
    End Sub

    Public Sub DisposeReports()
        For Each p As Part In _parts
            If p.Report IsNot Nothing Then p.Report.Dispose()
        Next
    End Sub

    Private Class Part
        Public Report As XtraReport
        Public File As String
        Public FilePages As Integer
        Public ReadOnly Property Pages As Integer
            Get
                Return If(Report Is Nothing, FilePages, Report.Pages.Count)
            End Get
        End Property
        Public Layout As Boolean
        Public Watermark As Boolean
    End Class
End Class
