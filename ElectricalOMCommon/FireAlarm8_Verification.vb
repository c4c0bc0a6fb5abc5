''' <summary>
''' Verification certificate: scope, two confirmation ticks and non-compliance text.
''' </summary>
<Serializable>
Public Class FireAlarm8_Verification
    Inherits CertificateGeneral
    ''' <summary>
    ''' Builds a copy of the certificate in three steps: reflection copies the writable properties,
    ''' the support PDFs and comments are duplicated entry by entry, and then the lock, status and
    ''' ID are reset.
    ''' </summary>
    Public Overrides Function Clone() As CertificateBase
        Dim ret As New FireAlarm8_Verification
        ' Read-only tick properties are skipped; the Boolean sources carry the state into the
        ' copy.
        For Each prop In Me.GetType.GetProperties
            ' Contains matches substrings, so any property whose name includes "SupplySettings" or
            ' "InspectrionItems" is left at the new object's default.
            If prop.CanRead AndAlso prop.CanWrite AndAlso
               Not prop.Name.Contains("SupplySettings") AndAlso
               Not prop.Name.Contains("InspectrionItems") Then
                ' Values are assigned as they are, so this class's strings and Booleans carry over
                ' directly.
                ret.GetType.GetProperty(prop.Name).SetValue(ret,
                                              prop.GetValue(Me, Nothing), Nothing)
            End If
        Next

        ' A Nothing or empty collection is skipped, leaving the copy's collection as its
        ' constructor made it; each entry goes through its own Clone.
        If SupportPDFs IsNot Nothing AndAlso SupportPDFs.Count > 0 Then
            For Each supp In SupportPDFs

                ret.SupportPDFs.Add(supp.Clone)

            Next

        End If

        If Comments IsNot Nothing AndAlso Comments.Count > 0 Then
            For Each comm In Comments
                ret.Comments.Add(comm.Clone)

            Next
        End If
        ' The copy is always an unlocked draft with a fresh ID.
        ret.IsLocked = False
        ret.Status = CertificateStatus.Draft
        ret.ID = getGUID(False)
        Return ret

    End Function

    Public Overrides ReadOnly Property CertificateType As String
        Get
            ' With FireAlarmStandard at BS5839_1_2025 this gives "Fire Detection And Alarm System
            ' Verification Certificate (BS5839-1:2025)"; any other value gives the title alone.
            Return "Fire Detection And Alarm System Verification Certificate" & If(FireAlarmStandard = CertificateBase.EnumFireAlarmStandard.BS5839_1_2025, " (BS5839-1:2025)", "")
        End Get
    End Property

    Public Overrides Sub Init()

    End Sub

    Private _ScopeAndExtend As String
    Public Property ScopeAndExtend As String
        Get
            Return _ScopeAndExtend
        End Get
        Set(value As String)
            _ScopeAndExtend = value
        End Set
    End Property

    ''' <summary>
    ''' Backing flag for System_Ascertained_tick; the reflection loop in Clone copies it, which is
    ''' how the tick reaches the copy.
    ''' </summary>
    Private _System_Ascertained As Boolean
    Public Property System_Ascertained As Boolean
        Get
            Return _System_Ascertained
        End Get
        Set(value As Boolean)
            _System_Ascertained = value
        End Set
    End Property

    ''' <summary>
    ''' Gives TickSymbol when System_Ascertained is True and an empty string otherwise.
    ''' </summary>
    Public ReadOnly Property System_Ascertained_tick As String
        Get
            Return If(System_Ascertained, TickSymbol, "")
        End Get
    End Property


    Private _System_Acceptable As Boolean
    Public Property System_Acceptable As Boolean
        Get
            Return _System_Acceptable
        End Get
        Set(value As Boolean)
            _System_Acceptable = value
        End Set
    End Property

    ''' <summary>
    ''' Same rule for System_Acceptable.
    ''' </summary>
    Public ReadOnly Property System_Acceptable_tick As String
        Get
            Return If(System_Acceptable, TickSymbol, "")
        End Get
    End Property

    ''' <summary>
    ''' Free text that Clone copies by reflection along with ScopeAndExtend.
    ''' </summary>
    Private _NonCompliances As String
    Public Property NonCompliances As String
        Get
            Return _NonCompliances
        End Get
        Set(value As String)
            _NonCompliances = value
        End Set
    End Property

End Class
