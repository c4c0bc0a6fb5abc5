''' <summary>
''' Holds a fire detection and alarm system acceptance certificate as twelve numbered free-text
''' answers, each behind a plain read/write property. Clone creates a new instance, copies every
''' public read/write property whose name lacks SupplySettings and InspectrionItems by reflection,
''' and then adds cloned SupportPDFs and Comments entries. It finishes by unlocking the copy,
''' setting it to Draft and giving it a new ID. CertificateType returns a fixed title and Init does
''' no work.
''' </summary>
<Serializable> Public Class FireAlarm1_Acceptance : Inherits CertificateGeneral
    ''' <summary>
    ''' The twelve answers are numbered 1 to 12 by name only; nothing links them or checks their
    ''' values, and each starts as Nothing.
    ''' </summary>
    Private _Acc_1_satisfactory As String
    Private _Acc_2_capable As String
    Private _Acc_3_operates As String
    Private _Acc_4_zone_plan As String
    Private _Acc_5_drawings As String
    Private _Acc_6_instructions As String
    Private _Acc_7_certificates_of_design As String
    Private _Acc_8_log As String
    Private _Acc_9_EIC As String
    Private _Acc_10_instructed As String
    Private _Acc_11_witnessed As String
    Private _Acc_12_work As String

    Public Sub New()
    End Sub

    Public Overrides Function Clone() As CertificateBase
        ' This relies on the empty constructor above, so every field of newCert is Nothing until
        ' the loop below fills it.
        Dim newCert As New FireAlarm1_Acceptance

        ' Copy all properties using reflection, with exceptions:
        '  -SupplySettings are treated as read-only, so it will automatically be linked to original object already!
        '  -InspectrionItems don't exist here!
        For Each pi As System.Reflection.PropertyInfo In Me.GetType.GetProperties
            ' Only properties with both a getter and a setter are copied, so the ReadOnly
            ' CertificateType is skipped. The name test is a substring match, so any property
            ' containing either text is excluded. Inherited public properties are copied along
            ' with the twelve Acc_ properties.
            If pi.CanRead AndAlso pi.CanWrite AndAlso Not pi.Name.Contains("SupplySettings") AndAlso Not pi.Name.Contains("InspectrionItems") Then newCert.GetType.GetProperty(pi.Name).SetValue(newCert, pi.GetValue(Me, Nothing), Nothing)
        Next
        '  -SupportPDFs and Comments lists copy by value!!!
        If Not IsNothing(Me.SupportPDFs) AndAlso Me.SupportPDFs.Count > 0 Then
            For Each element In Me.SupportPDFs
                ' This runs only when the source list exists and has entries; each element's own
                ' Clone result is what gets added.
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
        ' Setting these after the loop overrides the copied values, so even a locked, finished
        ' source gives an unlocked Draft copy.
        newCert.Status = CertificateStatus.Draft
        ' Replaces the ID that may have been carried over, so the copy has its own identifier.
        newCert.ID = Functions.getGUID(False)

        Return newCert
    End Function

    Public Overrides ReadOnly Property CertificateType As String
        Get
            ' This is a constant title that depends on no field and is never copied by Clone.
            Return "Fire Detection And Alarm System Acceptance Certificate"
        End Get
    End Property

#Region "INIT"

    ''' <summary>
    ''' The override performs no setup, so a new instance keeps the field defaults it was created
    ''' with.
    ''' </summary>
    Public Overrides Sub Init()
        ' Nothing to do!
    End Sub

#End Region

    ''' <summary>
    ''' Each Acc_ property from here on just stores and returns its field unchanged, and every one
    ''' is picked up by Clone's reflection loop.
    ''' </summary>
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
    Public Property Acc_6_instructions As String
        Get
            Return _Acc_6_instructions
        End Get
        Set(value As String)
            _Acc_6_instructions = value
        End Set
    End Property
    Public Property Acc_7_certificates_of_design As String
        Get
            Return _Acc_7_certificates_of_design
        End Get
        Set(value As String)
            _Acc_7_certificates_of_design = value
        End Set
    End Property
    Public Property Acc_8_log As String
        Get
            Return _Acc_8_log
        End Get
        Set(value As String)
            _Acc_8_log = value
        End Set
    End Property
    Public Property Acc_9_EIC As String
        Get
            Return _Acc_9_EIC
        End Get
        Set(value As String)
            _Acc_9_EIC = value
        End Set
    End Property
    Public Property Acc_10_instructed As String
        Get
            Return _Acc_10_instructed
        End Get
        Set(value As String)
            _Acc_10_instructed = value
        End Set
    End Property
    Public Property Acc_11_witnessed As String
        Get
            Return _Acc_11_witnessed
        End Get
        Set(value As String)
            _Acc_11_witnessed = value
        End Set
    End Property
    Public Property Acc_12_work As String
        Get
            Return _Acc_12_work
        End Get
        Set(value As String)
            _Acc_12_work = value
        End Set
    End Property
End Class
