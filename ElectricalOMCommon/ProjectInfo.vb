''' <summary>
''' Serializable header data for a project: title, client, firm and office names, document fields,
''' logos and a list of revisions, most with placeholder defaults. GetClientDetail and the
''' FirmOffice properties build display strings from these fields.
''' </summary>
<Serializable> Public Class ProjectInfo
    Public ProjectNo As String = ""
    Public Title As String = "Project title..."
    Public OfficeCompany As String = "Office..."
    Public Firm As String = "Firm..."
    Public OfficeDesigner As String = "Εngineer..."
    ''' <summary>
    ''' Evaluated when each instance is constructed, as is LogoDir below.
    ''' </summary>
    Public DesignDate As Date = Today
    Public Client As String = "Client..."
    Public Scenario As String = ""
    Public ProjectNotes As String = ""
    Public IncludeNotesInContent As Boolean
    Public LogoDir As String = GlobalData.LogoFile
    Public ProjectRevisions As New List(Of ProjectRevision)
    Public DocNo As String = ""
    Public DocTitle As String = ""
    Public Status As String = ""
    Public Stage As String = ""
    Public Logo2 As String
    Public UseLogo2 As Boolean

    <Serializable> Public Class ProjectRevision
        Public Revision As String = "Revision"
        Public RevisionBy As String = "Revision By..."
        ''' <summary>
        ''' Stored as text in the current culture's short date format, taken at construction.
        ''' </summary>
        Public RevisionDate As String = Today.ToShortDateString
        Public RevisionComment As String
        Public Function Clone() As ProjectRevision
            Return New ProjectRevision() With {.Revision = Me.Revision, .RevisionBy = Me.RevisionBy, .RevisionDate = Me.RevisionDate, .RevisionComment = Me.RevisionComment}
        End Function
    End Class

    ''' <summary>
    ''' Appends details of the last revision only, and only when its Revision text is non-empty. For
    ''' example, Client "C" with a last revision "B" by "RB" gives "C | Revision: B | Revision by:
    ''' RB | Revision date: " followed by that revision's date text. Earlier revisions are ignored.
    ''' </summary>
    Public Function GetClientDetail(ByVal inclureRevision As Boolean) As String
        Dim _revision As String = ""
        Dim _RevisionBy As String = ""
        Dim _RevisionDate As String = ""
        Dim _client As String = Me.Client
        If inclureRevision = True Then
            If Me.ProjectRevisions IsNot Nothing Then
                If Me.ProjectRevisions.Count > 0 Then
                    ' A Nothing revision leaves _revision as "", so the Length test below never
                    ' meets Nothing.
                    If Me.ProjectRevisions(Me.ProjectRevisions.Count - 1).Revision IsNot Nothing Then _revision = Me.ProjectRevisions(Me.ProjectRevisions.Count - 1).Revision
                    _RevisionBy = Me.ProjectRevisions(Me.ProjectRevisions.Count - 1).RevisionBy
                    _RevisionDate = Me.ProjectRevisions(Me.ProjectRevisions.Count - 1).RevisionDate
                    If _revision.Length > 0 Then
                        _client += " | Revision: " & _revision & " | Revision by: " & _RevisionBy & " | Revision date: " & _RevisionDate
                    End If
                End If
            End If
        End If

        Return _client
    End Function
    ''' <summary>
    ''' Joins the two as "Firm - Office" when both are non-empty and otherwise returns whichever is
    ''' set; with an empty Firm, OfficeCompany is returned as is, even if it is Nothing.
    ''' </summary>
    Public ReadOnly Property FirmOffice As String
        Get
            Dim _result = ""
            If Firm IsNot Nothing AndAlso Firm.Length > 0 Then
                If OfficeCompany IsNot Nothing AndAlso OfficeCompany.Length > 0 Then
                    _result = Firm & " - " & OfficeCompany
                Else
                    _result = Firm
                End If
            Else
                _result = OfficeCompany
            End If
            Return _result
        End Get
    End Property
    Public ReadOnly Property FirmOfficeOneLine As String
        Get
            Dim _result = ""
            If Firm IsNot Nothing AndAlso Firm.Length > 0 Then
                If OfficeCompany IsNot Nothing AndAlso OfficeCompany.Length > 0 Then
                    ' Line breaks in OfficeCompany become spaces only in this branch; when Firm is
                    ' empty, OfficeCompany is returned with its line breaks intact.
                    _result = Firm & " - " & OfficeCompany.Replace(vbCrLf, " ")
                Else
                    _result = Firm
                End If
            Else
                _result = OfficeCompany
            End If
            Return _result
        End Get
    End Property

    Public ReadOnly Property ProjectDescription As String
        Get
            Return Me.Title
        End Get
    End Property
End Class
