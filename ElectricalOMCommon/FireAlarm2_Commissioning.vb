''' <summary>
''' Holds a fire detection and alarm system commissioning certificate: five numbered answers plus
''' free-text spec author, completed work, next visit and weeks, all behind plain read/write
''' properties. Clone copies the public read/write properties by reflection, except names containing
''' SupplySettings or InspectrionItems. It then clones the SupportPDFs and Comments entries, and
''' resets the lock, status and ID. CertificateType builds its title from the inherited
''' FireAlarmStandard value.
''' </summary>
<Serializable> Public Class FireAlarm2_Commissioning : Inherits CertificateGeneral
    Private _Acc_1_satisfactory As String
    Private _Acc_2_capable As String
    Private _Acc_3_operates As String
    Private _Specs_by As String
    Private _work_completed As String
    Private _next_visit As String
    Private _Acc_4_zone_plan As String
    Private _Acc_5_drawings As String
    ''' <summary>
    ''' weeks is kept as a String like every other field, so any number in it has to be parsed
    ''' before arithmetic, and a non-numeric entry is accepted as is.
    ''' </summary>
    Private _weeks As String
    Public Sub New()
    End Sub

    Public Overrides Function Clone() As CertificateBase
        Dim newCert As New FireAlarm2_Commissioning

        ' Copy all properties using reflection, with exceptions:
        '  -SupplySettings are treated as read-only, so it will automatically be linked to original object already!
        '  -InspectrionItems don't exist here!
        For Each pi As System.Reflection.PropertyInfo In Me.GetType.GetProperties
            ' The property is skipped unless it has both a getter and a setter, so CertificateType
            ' is never copied. Its title still matches in the copy when FireAlarmStandard is
            ' itself read/write and copied here.
            If pi.CanRead AndAlso pi.CanWrite AndAlso Not pi.Name.Contains("SupplySettings") AndAlso Not pi.Name.Contains("InspectrionItems") Then newCert.GetType.GetProperty(pi.Name).SetValue(newCert, pi.GetValue(Me, Nothing), Nothing)
        Next
        '  -SupportPDFs and Comments lists copy by value!!!
        If Not IsNothing(Me.SupportPDFs) AndAlso Me.SupportPDFs.Count > 0 Then
            For Each element In Me.SupportPDFs
                ' This is skipped for a missing or empty list; otherwise each entry is added as
                ' its own Clone result.
                newCert.SupportPDFs.Add(element.Clone)
            Next
        End If
        '  -Comments
        If Not IsNothing(Me.Comments) AndAlso Me.Comments.Count > 0 Then
            For Each element In Me.Comments
                newCert.Comments.Add(element.Clone)
            Next
        End If

        ' Set some extra properties:
        newCert.IsLocked = False
        ' These values are set after the loop, so they override the copied ones and give an
        ' unlocked Draft copy with a newly generated ID.
        newCert.Status = CertificateStatus.Draft
        newCert.ID = Functions.getGUID(False)

        Return newCert
    End Function

    Public Overrides ReadOnly Property CertificateType As String
        Get
            ' The suffix is added only when FireAlarmStandard equals BS5839_1_2025, which gives
            ' "Fire Detection And Alarm System Commissioning Certificate (BS5839-1:2025)". Any
            ' other value returns the base title with nothing appended.
            Return "Fire Detection And Alarm System Commissioning Certificate" & If(FireAlarmStandard = EnumFireAlarmStandard.BS5839_1_2025, " (BS5839-1:2025)", "")
        End Get
    End Property

#Region "INIT"

    ''' <summary>
    ''' The empty override leaves every field at its default.
    ''' </summary>
    Public Overrides Sub Init()

    End Sub

#End Region

    Public Property Acc_1_satisfactory As String
        Get
            Return _Acc_1_satisfactory
        End Get
        Set(value As String)
            _Acc_1_satisfactory = value
        End Set
    End Property
    Public Property Acc_2_capable As String
        Get
            Return _Acc_2_capable
        End Get
        Set(value As String)
            _Acc_2_capable = value
        End Set
    End Property
    Public Property Acc_3_operates As String
        Get
            Return _Acc_3_operates
        End Get
        Set(value As String)
            _Acc_3_operates = value
        End Set
    End Property
    Public Property Specs_by As String
        Get
            Return _Specs_by
        End Get
        Set(value As String)
            _Specs_by = value
        End Set
    End Property
    Public Property work_completed As String
        Get
            Return _work_completed
        End Get
        Set(value As String)
            _work_completed = value
        End Set
    End Property
    Public Property next_visit As String
        Get
            Return _next_visit
        End Get
        Set(value As String)
            _next_visit = value
        End Set
    End Property
    Public Property Acc_4_zone_plan As String
        Get
            Return _Acc_4_zone_plan
        End Get
        Set(value As String)
            _Acc_4_zone_plan = value
        End Set
    End Property
    Public Property Acc_5_drawings As String
        Get
            Return _Acc_5_drawings
        End Get
        Set(value As String)
            _Acc_5_drawings = value
        End Set
    End Property
    ''' <summary>
    ''' As with the others, this property stores the string unchanged, with no numeric range check.
    ''' </summary>
    Public Property weeks As String
        Get
            Return _weeks
        End Get
        Set(value As String)
            _weeks = value
        End Set
    End Property
End Class
