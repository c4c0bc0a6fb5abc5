''' <summary>
''' Holds the data for a fire detection and alarm installation certificate as simple stored
''' properties on top of CertificateGeneral. Its title gains a BS5839-1:2025 suffix only when
''' FireAlarmStandard is BS5839_1_2025. Clone makes an unlocked draft copy with a new ID. It copies
''' read-write properties through reflection, then clones supporting PDFs and comments one by one.
''' </summary>
<Serializable>
Public Class FireAlarm6_Installation
    Inherits CertificateGeneral

    Public Overrides Function Clone() As CertificateBase
        Dim ret As New FireAlarm6_Installation
        ' Each public read-write property is copied by name, inherited ones included; this class
        ' has no fields, checklist or observations that need copying by hand.
        For Each prop In Me.GetType.GetProperties
            If prop.CanRead AndAlso prop.CanWrite AndAlso
               Not prop.Name.Contains("SupplySettings") AndAlso
               Not prop.Name.Contains("InspectrionItems") Then
                ret.GetType.GetProperty(prop.Name).SetValue(ret,
                                              prop.GetValue(Me, Nothing), Nothing)
            End If
        Next

        ' Each supporting PDF and comment is cloned, so the copy does not share those objects with
        ' this certificate.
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
        ' These are set after the copy loop so they win over copied values; the result is always
        ' an unlocked draft with its own ID.
        ret.IsLocked = False
        ret.Status = CertificateStatus.Draft
        ret.ID = getGUID(False)
        Return ret

    End Function


    Public Overrides ReadOnly Property CertificateType As String
        Get
            Return "Fire Detection And Alarm System Installation Certificate" & If(FireAlarmStandard = CertificateBase.EnumFireAlarmStandard.BS5839_1_2025, " (BS5839-1:2025)", "")
        End Get
    End Property

    Public Overrides Sub Init()

    End Sub

    ''' <summary>
    ''' These two-letter properties, like TestTo below, are plain strings with no logic; being
    ''' read-write, each one is carried over by Clone's reflection loop.
    ''' </summary>
    Private _LL As String
    Public Property LL As String
        Get
            Return _LL
        End Get
        Set(value As String)
            _LL = value
        End Set
    End Property

    Private _LE As String
    Public Property LE As String
        Get
            Return _LE
        End Get
        Set(value As String)
            _LE = value
        End Set
    End Property

    Private _LS As String
    Public Property LS As String
        Get
            Return _LS
        End Get
        Set(value As String)
            _LS = value
        End Set
    End Property

    Private _EC As String
    Public Property EC As String
        Get
            Return _EC
        End Get
        Set(value As String)
            _EC = value
        End Set
    End Property

    Private _ZS As String
    Public Property ZS As String
        Get
            Return _ZS
        End Get
        Set(value As String)
            _ZS = value
        End Set
    End Property

    Private _MR As String
    Public Property MR As String
        Get
            Return _MR
        End Get
        Set(value As String)
            _MR = value
        End Set
    End Property

    Private _Other As String
    Public Property Other As String
        Get
            Return _Other
        End Get
        Set(value As String)
            _Other = value
        End Set
    End Property


    Private _TestTo As String
    Public Property TestTo As String
        Get
            Return _TestTo
        End Get
        Set(value As String)
            _TestTo = value
        End Set
    End Property


    Private _Specs As Object

    ''' <summary>
    ''' This property is typed as Object, and Clone's loop assigns the same reference to the copy;
    ''' if it holds a mutable object, both certificates see changes made to it.
    ''' </summary>
    Public Property Specs As Object


        Set(value As Object)
            _Specs = value
        End Set
        Get
            Return _Specs
        End Get
    End Property


End Class
