' Holds the data for a fire detection and alarm inspection and servicing report, built on
' CertificateGeneral. Text fields and two flags are kept in backing fields, and each flag has a
' _tick property that yields TickSymbol or an empty string for display. The InspectionItems
' checklist is built the first time it is read. It uses the 2025 or the earlier item set, chosen
' from FireAlarmStandard, and is then kept in the public _InspectionItems field. Clone makes an
' unlocked draft copy with a new ID. It copies read-write properties by reflection and clones the
' checklist, observations, supporting PDFs and comments against the new owner.
Imports UKFormsShares.UKFormsShares
Imports MiviTro.Serialize
Imports MiviTro.Geometry
<Serializable>
Public Class FireAlarm5_Inspection
    Inherits CertificateGeneral

    ''' <summary>
    ''' These are public fields, not properties, so the reflection loop in Clone does not see them
    ''' and Clone copies them by hand.
    ''' </summary>
    Public ObservationsSorting As Integer
    Public InspectionExcludeAll As Boolean
    Public Overrides ReadOnly Property CertificateType As String
        Get
            ' The standard suffix is added only for BS5839_1_2025; any other FireAlarmStandard
            ' value gives the bare title.
            Return "Fire Detection And Alarm System Inspection and Servicing Report" & If(FireAlarmStandard = CertificateBase.EnumFireAlarmStandard.BS5839_1_2025, " (BS5839-1:2025)", "")
        End Get
    End Property


    Private _SystemDetails As String
    Public Property SystemDetails As String
        Get
            Return _SystemDetails
        End Get
        Set(value As String)
            _SystemDetails = value
        End Set
    End Property

    Private _NextInspection As String
    Public Property NextInspection As String
        Get
            Return _NextInspection
        End Get
        Set(value As String)
            _NextInspection = value
        End Set
    End Property

    Private _Objectives As String
    Public Property Objectives As String
        Get
            Return _Objectives
        End Get
        Set(value As String)
            _Objectives = value
        End Set
    End Property

    Private _AgreedLimitations As String
    Public Property AgreedLimitations As String
        Get
            Return _AgreedLimitations
        End Get
        Set(value As String)
            _AgreedLimitations = value
        End Set
    End Property

    Private _InspectionDates As String
    Public Property InspectionDates As String
        Get
            Return _InspectionDates
        End Get
        Set(value As String)
            _InspectionDates = value
        End Set
    End Property

    Private _GeneralCondition As String
    Public Property GeneralCondition As String
        Get
            Return _GeneralCondition
        End Get
        Set(value As String)
            _GeneralCondition = value
        End Set
    End Property

    Private _AdditionalComments As String
    Public Property AdditionalComments As String
        Get
            Return _AdditionalComments
        End Get
        Set(value As String)
            _AdditionalComments = value
        End Set
    End Property

    Private _FalseAlarms As String
    Public Property FalseAlarms As String
        Get
            Return _FalseAlarms
        End Get
        Set(value As String)
            _FalseAlarms = value
        End Set
    End Property

    Private _FalseAlarmsPerAnnum As String
    Public Property FalseAlarmsPerAnnum As String
        Get
            Return _FalseAlarmsPerAnnum
        End Get
        Set(value As String)
            _FalseAlarmsPerAnnum = value
        End Set
    End Property


    Private _OutstandingDefects As Boolean
    Public Property OutstandingDefects As Boolean
        Get
            Return _OutstandingDefects
        End Get
        Set(value As Boolean)
            _OutstandingDefects = value
        End Set
    End Property
    ''' <summary>
    ''' This is read-only, so Clone's reflection loop skips it; it simply follows the copied
    ''' OutstandingDefects flag, as RelevantDetails_tick follows its own flag.
    ''' </summary>
    Public ReadOnly Property OutstandingDefects_tick As String
        Get
            Return If(OutstandingDefects, TickSymbol, "")
        End Get
    End Property

    Private _RelevantDetails As Boolean
    Public Property RelevantDetails As Boolean
        Get
            Return _RelevantDetails
        End Get
        Set(value As Boolean)
            _RelevantDetails = value
        End Set
    End Property
    Public ReadOnly Property RelevantDetails_tick As String
        Get
            Return If(RelevantDetails, TickSymbol, "")
        End Get
    End Property

    ''' <summary>
    ''' Clone assigns this public field directly, because GetProperties does not return fields.
    ''' </summary>
    Public _InspectionItems As New List(Of InspectedItem)
    Public ReadOnly Property InspectionItems As List(Of InspectedItem)
        Get
            ' Any empty list triggers a rebuild, so a list that a caller has emptied is refilled
            ' with the default items on the next read.
            If _InspectionItems.Count = 0 Then
                Dim l As New List(Of UKFormsShares.InsepctionItemBase)
                ' The item set is picked from FireAlarmStandard only at build time; changing the
                ' standard later does not rebuild a list that already has items.
                If FireAlarmStandard = CertificateBase.EnumFireAlarmStandard.BS5839_1_2025 Then
                    UKFormsShares.UKFormsShares.InitInspectionItemsFireAlarm_Inspection_2025(l, True, Me)
                Else
                    UKFormsShares.UKFormsShares.InitInspectionItemsFireAlarm_Inspection(l,
                                                                                        True, Me)
                End If
                ' The base items become InspectedItem objects tied to this certificate, and they
                ' replace the field's list.
                _InspectionItems = InspectedItem.CloneFromBaseList(l, Me)
            End If
            Return _InspectionItems
        End Get
    End Property

    Public Overrides Function Clone() As CertificateBase
        Dim ret As New FireAlarm5_Inspection

        ' Every public read-write property, inherited ones included, is copied by name onto the
        ' new instance; a reference-typed value is assigned as the same reference, not
        ' deep-copied.
        For Each prop In Me.GetType.GetProperties
            If prop.CanRead AndAlso prop.CanWrite AndAlso
               Not prop.Name.Contains("SupplySettings") AndAlso
               Not prop.Name.Contains("InspectrionItems") Then
                ret.GetType.GetProperty(prop.Name).SetValue(ret,
                                              prop.GetValue(Me, Nothing), Nothing)
            End If
        Next
        ret.InspectionExcludeAll = InspectionExcludeAll
        ret.ObservationsSorting = ObservationsSorting
        ret._InspectionItems = New List(Of InspectedItem)
        ' If the source has no items, the clone keeps an empty list, and its InspectionItems
        ' getter fills that list on first read.
        If _InspectionItems IsNot Nothing AndAlso _InspectionItems.Count > 0 Then
            ret._InspectionItems = InspectedItem.CloneList(_InspectionItems, ret)

        End If

        ' Each observation is cloned against ret, so the copy refers to the new certificate rather
        ' than this one.
        For Each obs In Observations
            ret.Observations.Add(obs.Clone(ret))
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
        ' These resets run last so they override anything the property loop copied; the result is
        ' always an unlocked draft with a fresh ID from getGUID.
        ret.IsLocked = False
        ret.Status = CertificateStatus.Draft
        ret.ID = getGUID(False)
        Return ret
    End Function

    Public Overrides Sub Init()

    End Sub
End Class
