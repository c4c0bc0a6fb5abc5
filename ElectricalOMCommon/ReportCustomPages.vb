' Models extra report pages (RTF text, PDFs embedded as bytes, or PDFs linked by path) and keeps
' named collections of them in one XML store. A linked page holds an absolute path and, when the
' file is on the project's drive, a path relative to the project folder; ResolveFile tries the
' relative path first. ToPdfFile turns any page into a PDF file on disk. FromPages snapshots pages
' into a template with absolute paths only, Save and Load write and read the store through
' PageToXml and PageFromXml, and PagesFor rebuilds relative paths for the current project.
Imports System.Text
Imports System.Xml.Linq
Imports DevExpress.XtraRichEdit

<Serializable> Public Class ReportCustomPage

    Public Const LargePdfBytes As Long = 5 * 1024 * 1024

    ''' <summary>
    ''' Text pages use Rtf, EmbeddedPdf pages use Pdf, and LinkedPdf pages use FullPath and
    ''' RelativePath; the other fields are not read for that kind.
    ''' </summary>
    Public Enum PageKind
        Text
        EmbeddedPdf
        LinkedPdf
    End Enum

    Public Property Description As String
    Public Property Kind As PageKind
    Public Property Included As Boolean = True
    Public Property Rtf As String
    Public Property Pdf As Byte()
    Public Property RelativePath As String
    Public Property FullPath As String

    Public Shared Function LinkedPdfOf(ByVal file As String, ByVal projectFile As String) As ReportCustomPage
        Dim p As New ReportCustomPage With {.Kind = PageKind.LinkedPdf, .Description = IO.Path.GetFileNameWithoutExtension(file)}
        p.SetLinkedFile(file, projectFile)
        Return p
    End Function

    ''' <summary>
    ''' Reads the whole file now, so the page keeps its bytes even if the source file later moves;
    ''' read errors propagate to the caller.
    ''' </summary>
    Public Shared Function EmbeddedPdfOf(ByVal file As String) As ReportCustomPage
        Return New ReportCustomPage With {.Kind = PageKind.EmbeddedPdf, .Description = IO.Path.GetFileNameWithoutExtension(file), .Pdf = IO.File.ReadAllBytes(file)}
    End Function

    ' fullPath is always set to the given file; relativePath becomes the project-relative route when the file shares the project's root, otherwise null (cross-drive)
    Public Sub SetLinkedFile(ByVal file As String, ByVal projectFile As String)
        FullPath = IO.Path.GetFullPath(file)
        ' Cleared first so that a stale relative path is not kept when the project folder is
        ' unknown or on another drive.
        RelativePath = Nothing
        Dim _projectDir As String = ProjectFolder(projectFile)
        ' Paths must share a root because no relative path leads across
        ' drives. For a project in D:\Jobs\A and a file D:\Jobs\S\x.pdf, the relative path is
        ' "..\S\x.pdf".
        If _projectDir IsNot Nothing AndAlso IO.Path.GetPathRoot(_projectDir).Equals(IO.Path.GetPathRoot(FullPath), StringComparison.OrdinalIgnoreCase) Then
            ' The trailing "/" makes Uri treat the project folder as a directory. Without it, base
            ' D:/Jobs/A would resolve against D:/Jobs and give "S/x.pdf". Unescaping turns %20
            ' back into spaces.
            RelativePath = Uri.UnescapeDataString(New Uri(_projectDir.TrimEnd("\"c, "/"c) & "/").MakeRelativeUri(New Uri(FullPath)).ToString()).Replace("/"c, IO.Path.DirectorySeparatorChar)
        End If
    End Sub

    Private Shared Function ProjectFolder(ByVal projectFile As String) As String
        ' Returns Nothing for a missing or relative project path; callers then skip the relative
        ' route, and SetLinkedFile records only FullPath.
        If String.IsNullOrEmpty(projectFile) OrElse Not IO.Path.IsPathRooted(projectFile) Then Return Nothing
        Return IO.Path.GetDirectoryName(IO.Path.GetFullPath(projectFile))
    End Function

    ' relative route (project folder -> recorded full path -> nothing); relativizes fullPath back when the file resolves via absolute path only
    Public Function ResolveFile(ByVal projectFile As String) As String
        Dim _projectDir As String = ProjectFolder(projectFile)
        If _projectDir IsNot Nothing AndAlso Not String.IsNullOrEmpty(Me.RelativePath) Then
            ' GetFullPath collapses the "..", so D:\Jobs\A combined with ..\S\x.pdf gives
            ' D:\Jobs\S\x.pdf.
            Dim _fromProject As String = IO.Path.GetFullPath(IO.Path.Combine(_projectDir, Me.RelativePath))
            If IO.File.Exists(_fromProject) Then Return _fromProject
        End If
        If Not String.IsNullOrEmpty(Me.FullPath) AndAlso IO.File.Exists(Me.FullPath) Then
            ' Side effect: when the file is found only through FullPath, RelativePath is
            ' recomputed for the current project folder, so this call can change the page.
            If _projectDir IsNot Nothing Then SetLinkedFile(Me.FullPath, projectFile)
            Return Me.FullPath
        End If
        Return Nothing
    End Function

    ' path of a concrete PDF for this page; linked PDFs resolve through the project-relative route
    Public Function ToPdfFile(ByVal projectFile As String) As String
        Select Case Me.Kind
            Case PageKind.EmbeddedPdf
                If Me.Pdf Is Nothing OrElse Me.Pdf.Length = 0 Then Return Nothing
                ' Each call writes a new file in the Reporting folder, named from
                ' Functions.getGUID. This method does not delete it, so the caller owns the file.
                Dim _f As String = Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf"
                IO.File.WriteAllBytes(_f, Me.Pdf)
                Return _f
            Case PageKind.LinkedPdf
                Return ResolveFile(projectFile)
            Case Else
                If String.IsNullOrEmpty(Me.Rtf) Then Return Nothing
                Using _re As New DevExpress.XtraRichEdit.RichEditControl()
                    _re.RtfText = Me.Rtf
                    Dim _f As String = Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf"
                    _re.ExportToPdf(_f)
                    Return _f
                End Using
        End Select
    End Function

    Public Function Clone() As ReportCustomPage
        Dim c As ReportCustomPage = DirectCast(Me.MemberwiseClone(), ReportCustomPage)
        ' MemberwiseClone shares the Pdf array, so the array is copied to keep byte edits on the
        ' clone from reaching the original; the string fields need no copy.
        If Me.Pdf IsNot Nothing Then c.Pdf = DirectCast(Me.Pdf.Clone(), Byte())
        Return c
    End Function
End Class

Public Class ReportPageTemplate
    Public Property Name As String
    Public Property List As String
    Public Property Pages As New List(Of ReportCustomPage)
End Class

' reusable report page collections; one shared file, pages stored linked (by full path) or embedded
Public NotInheritable Class ReportPageTemplates
    Public Const FileFilter As String = "EOM report page templates (*.eompages)|*.eompages"

    ' fixed location so saved templates outlive any project
    Public Shared ReadOnly Property StoreFile As String
        Get
            Return Functions.DataDirectory() & "ReportPageTemplates.eompages"
        End Get
    End Property

    Public Shared Function Load(ByVal file As String) As List(Of ReportPageTemplate)
        Dim _result As New List(Of ReportPageTemplate)
        ' A missing store is not an error; it loads as an empty list.
        If Not IO.File.Exists(file) Then Return _result
        Dim _doc As XDocument = XDocument.Load(file)
        If _doc.Root Is Nothing OrElse _doc.Root.Name.LocalName <> "ReportPageTemplates" Then
            Throw New IO.InvalidDataException(IO.Path.GetFileName(file) & ": not a report page templates file")
        End If
        For Each _el As XElement In _doc.Root.Elements("Template")
            ' CStr of a missing attribute gives Nothing, so an unnamed template is skipped below
            ' and a missing list stays Nothing.
            Dim _t As New ReportPageTemplate With {.Name = CStr(_el.Attribute("name")), .List = CStr(_el.Attribute("list"))}
            If String.IsNullOrEmpty(_t.Name) Then Continue For
            For Each _pg As XElement In _el.Elements("Page")
                Dim _page As ReportCustomPage = PageFromXml(_pg)
                ' Pages that PageFromXml cannot read are dropped silently, while the rest of the
                ' template still loads.
                If _page IsNot Nothing Then _t.Pages.Add(_page)
            Next
            _result.Add(_t)
        Next
        Return _result
    End Function

    ' writes via a temp + swap so a failed save can't leave a half-written store
    Public Shared Sub Save(ByVal file As String, ByVal templates As IEnumerable(Of ReportPageTemplate))
        Dim _root As New XElement("ReportPageTemplates", New XAttribute("version", 1))
        For Each _t As ReportPageTemplate In templates
            ' List falls back to "" because XAttribute takes no null value; Name is written as
            ' given.
            Dim _el As New XElement("Template", New XAttribute("name", _t.Name), New XAttribute("list", If(_t.List, "")))
            For Each _p In _t.Pages
                _el.Add(PageToXml(_p))
            Next
            _root.Add(_el)
        Next
        Dim _dir As String = IO.Path.GetDirectoryName(file)
        If Not String.IsNullOrEmpty(_dir) Then IO.Directory.CreateDirectory(_dir)
        Dim _tmp As String = file & ".tmp"
        Dim _doc As New XDocument(_root)
        _doc.Save(_tmp)
        ' File.Replace needs an existing destination, so the first save moves the temp file
        ' instead; passing Nothing means no backup copy is kept.
        If IO.File.Exists(file) Then IO.File.Replace(_tmp, file, Nothing) Else IO.File.Move(_tmp, file)
    End Sub

    ' snapshot of the given pages, linked files kept by their resolved absolute path
    Public Shared Function FromPages(ByVal name As String, ByVal list As String, ByVal pages As IEnumerable(Of ReportCustomPage), ByVal projectFile As String) As ReportPageTemplate
        Dim _t As New ReportPageTemplate With {.Name = name, .List = list}
        For Each _p In pages
            Dim _c As ReportCustomPage = _p.Clone()
            If _c.Kind = ReportCustomPage.PageKind.LinkedPdf Then
                Dim _resolved As String = _c.ResolveFile(projectFile)
                If _resolved IsNot Nothing Then _c.FullPath = _resolved
                ' The relative path is dropped because it only fits one project folder;
                ' ResolveFile may have just set it on the clone. The store keeps only the absolute
                ' path, or the old FullPath when the file was not found.
                _c.RelativePath = Nothing
            End If
            _t.Pages.Add(_c)
        Next
        Return _t
    End Function

    ' clones resolved against the current project's drive; stored path kept when the file is not on this machine
    Public Shared Function PagesFor(ByVal t As ReportPageTemplate, ByVal projectFile As String) As List(Of ReportCustomPage)
        Dim _result As New List(Of ReportCustomPage)
        For Each _p In t.Pages
            Dim _c As ReportCustomPage = _p.Clone()
            If _c.Kind = ReportCustomPage.PageKind.LinkedPdf AndAlso Not String.IsNullOrEmpty(_c.FullPath) Then
                ' Recomputes RelativePath for the target project without checking that the file
                ' exists, so a path from another machine is kept as FullPath.
                _c.SetLinkedFile(_c.FullPath, projectFile)
            End If
            _result.Add(_c)
        Next
        Return _result
    End Function

    Private Shared Function PageToXml(ByVal p As ReportCustomPage) As XElement
        ' XAttribute writes Included as "true" or "false", which Boolean.TryParse reads back.
        Dim _el As New XElement("Page", New XAttribute("kind", p.Kind.ToString()), New XAttribute("description", If(p.Description, "")), New XAttribute("included", p.Included))
        Select Case p.Kind
            Case ReportCustomPage.PageKind.Text
                ' RTF is stored as Base64 of its UTF-8 bytes, so the text round-trips as plain
                ' ASCII inside the XML.
                _el.Add(New XElement("RtfBase64", Convert.ToBase64String(Encoding.UTF8.GetBytes(If(p.Rtf, "")))))
            Case ReportCustomPage.PageKind.EmbeddedPdf
                _el.Add(New XElement("Pdf", If(p.Pdf Is Nothing, "", Convert.ToBase64String(p.Pdf))))
            Case Else
                _el.Add(New XElement("File", If(p.FullPath, "")))
        End Select
        Return _el
    End Function

    Private Shared Function PageFromXml(ByVal x As XElement) As ReportCustomPage
        Dim _kind As ReportCustomPage.PageKind
        ' Enum.TryParse also accepts numbers, so "7" gives an undefined value that IsDefined
        ' rejects; a missing or unknown kind drops the page.
        If Not [Enum].TryParse(CStr(x.Attribute("kind")), _kind) OrElse Not [Enum].IsDefined(GetType(ReportCustomPage.PageKind), _kind) Then Return Nothing
        Dim _included As Boolean = True
        ' TryParse sets False on failure, so a missing or unreadable value is reset to True,
        ' matching the property default.
        If Not Boolean.TryParse(CStr(x.Attribute("included")), _included) Then _included = True
        Dim _result As New ReportCustomPage With {.Kind = _kind, .Description = CStr(x.Attribute("description")), .Included = _included}
        Select Case _kind
            Case ReportCustomPage.PageKind.Text
                Dim _b64 As String = CStr(x.Element("RtfBase64"))
                If _b64 Is Nothing Then
                    ' When RtfBase64 is absent, the plain text of an Rtf element is read instead,
                    ' or Nothing if that element is absent too.
                    _result.Rtf = CStr(x.Element("Rtf"))
                Else
                    Try
                        _result.Rtf = Encoding.UTF8.GetString(Convert.FromBase64String(_b64))
                    Catch ex As System.FormatException
                        Return Nothing
                    End Try
                End If
            Case ReportCustomPage.PageKind.EmbeddedPdf
                Dim _pdf As String = CStr(x.Element("Pdf"))
                ' An embedded page with no Pdf text is dropped, so a page saved with Pdf as
                ' Nothing (written as "") does not survive a round trip.
                If String.IsNullOrEmpty(_pdf) Then Return Nothing
                Try
                    _result.Pdf = Convert.FromBase64String(_pdf)
                Catch ex As System.FormatException
                    Return Nothing
                End Try
            Case Else
                _result.FullPath = CStr(x.Element("File"))
        End Select
        Return _result
    End Function

End Class
