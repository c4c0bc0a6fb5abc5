''' <summary>
''' Holds the data for a fire detection and alarm modification certificate. It stores a details text
''' and two flags, and each flag has a _tick property that renders TickSymbol or an empty string.
''' Clone follows the same reflection-copy pattern as the other certificates and returns an unlocked
''' draft with a new ID.
''' </summary>
<Serializable>
Public Class FireAlarm7_Modification
    Inherits CertificateGeneral
    Public Overrides Function Clone() As CertificateBase
        Dim ret As New FireAlarm7_Modification
        ' Only read-write properties are copied, so the two _tick properties are skipped and
        ' simply follow the copied flags.
        For Each prop In Me.GetType.GetProperties
            If prop.CanRead AndAlso prop.CanWrite AndAlso
               Not prop.Name.Contains("SupplySettings") AndAlso
               Not prop.Name.Contains("InspectrionItems") Then
                ret.GetType.GetProperty(prop.Name).SetValue(ret,
                                              prop.GetValue(Me, Nothing), Nothing)
            End If
        Next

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
        ' These are applied last, so the copy never takes on a locked or non-draft state or the
        ' original ID.
        ret.IsLocked = False
        ret.Status = CertificateStatus.Draft
        ret.ID = getGUID(False)
        Return ret

    End Function

    Public Overrides ReadOnly Property CertificateType As String
        Get
            ' The standard suffix appears only for BS5839_1_2025.
            Return "Fire Detection And Alarm System Modification Certificate" & If(FireAlarmStandard = CertificateBase.EnumFireAlarmStandard.BS5839_1_2025, " (BS5839-1:2025)", "")
        End Get
    End Property

    Public Overrides Sub Init()

    End Sub

    Private _Details As String
    Public Property Details As String
        Get
            Return _Details
        End Get
        Set(value As String)
            _Details = value
        End Set
    End Property

    Private _System_Tested As Boolean
    Public Property System_Tested As Boolean
        Get
            Return _System_Tested
        End Get
        Set(value As Boolean)
            _System_Tested = value
        End Set
    End Property

    ''' <summary>
    ''' This value is derived for display: True gives TickSymbol and False gives an empty string,
    ''' and System_Updated_tick below works the same way.
    ''' </summary>
    Public ReadOnly Property System_Tested_tick As String
        Get
            Return If(System_Tested, TickSymbol, "")
        End Get
    End Property


    Private _System_Updated As Boolean
    Public Property System_Updated As Boolean
        Get
            Return _System_Updated
        End Get
        Set(value As Boolean)
            _System_Updated = value
        End Set
    End Property

    Public ReadOnly Property System_Updated_tick As String
        Get
            Return If(System_Updated, TickSymbol, "")
        End Get
    End Property
End Class
