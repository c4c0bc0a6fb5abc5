''' <summary>
''' Certificate for small new installations or existing sites. Category decides which, and with it
''' the title and the default compliance item set.
''' </summary>
<Serializable> Public Class EmergencyLighting1_Small : Inherits CertificateGeneral
    Public Overrides ReadOnly Property CertificateType As String
        Get
            ' Existing sites always get the 2025 title. Only new installations depend on
            ' IsEmergencyLighting2025 for the suffix.
            If IsExistingInstallation Then
                Return "Emergency Lighting Existing Site Compliance Certificate (BS 5266-1:2025)"
            End If
            Return "Emergency Lighting Completion Certificate For Small New Installation" & If(IsEmergencyLighting2025, " (BS 5266-1:2025)", "")
        End Get
    End Property

    ''' <summary>
    ''' True only for the EmergencyLightingExisting category.
    ''' </summary>
    Public ReadOnly Property IsExistingInstallation As Boolean
        Get
            Return Category = EnumCertificateCategory.EmergencyLightingExisting
        End Get
    End Property

    Public Property DeviceList As New List(Of EmergencyLightingDevice)
    Public Property ExcludeDeviceList As Boolean
    Public InspectionExcludeAll As Boolean

    Public Property EmergencyLightingDeviations As New List(Of EmergencyLightingDeviation)
    Public Property NextInspection As String

    ''' <summary>
    ''' Liste tilbakemeldinger for tidligere Emergency Lighting-rapporter
    ''' </summary>
    Public Property EmergencyLightingCompliances As New List(Of EmergencyLighting2_Compliance)
    Public Property Actions As String

    'do not change the name or other code elements - may override the saved properties
    Public _InspectionItems As New List(Of InspectedItem)


    ''' <summary>
    ''' Only read/write properties are copied by reflection. Read-only ones such as ComplianceItems
    ''' and public fields such as _InspectionItems are skipped, so the excluded lists are rebuilt
    ''' below.
    ''' </summary>
    Public Overrides Function Clone() As CertificateBase
        Dim res As New EmergencyLighting1_Small
        For Each prop As System.Reflection.PropertyInfo In Me.GetType.GetProperties
            If prop.CanRead AndAlso prop.CanWrite _
                AndAlso Not prop.Name.Contains("SupplySettings") _
                AndAlso Not prop.Name.Contains("InspectrionItems") _
                AndAlso Not prop.Name.Contains("DeviceList") _
                AndAlso Not prop.Name.Contains("EmergencyLightingDeviations") _
                AndAlso Not prop.Name.Contains("EmergencyLightingCompliances") Then
                res.GetType.GetProperty(prop.Name).SetValue(res, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next
        res.ID = Functions.getGUID(False)
        res.ExcludeDeviceList = Me.ExcludeDeviceList
        res.InspectionExcludeAll = Me.InspectionExcludeAll

        'Devices need updates when reference works
        'ExtraFields need updates when reference works
        res.DeviceList = New List(Of EmergencyLightingDevice)
        ' Each device is cloned with the new certificate passed in, not shared with the source.
        For Each info As EmergencyLightingDevice In Me.DeviceList
            res.DeviceList.Add(info.Clone(res))
        Next

        res.EmergencyLightingDeviations = New List(Of EmergencyLightingDeviation)
        For Each info As EmergencyLightingDeviation In Me.EmergencyLightingDeviations
            res.EmergencyLightingDeviations.Add(info.Clone(res))
        Next

        'InspectionItems_Prev updates when reference works
        'InspectionItemsExtra updates when reference works
        res._InspectionItems = InspectedItem.CloneList(Me.ComplianceItems, res)
        'DistributionBoardsExtras updates when reference works
        res.EmergencyLightingCompliances = EmergencyLighting2_Compliance.CloneList(Me.EmergencyLightingCompliances)

        For Each observation As DBObservation In Observations
            res.Observations.Add(observation.Clone(res))
        Next

        For Each limit As Limitation In Limitations
            res.Limitations.Add(limit.Clone(res))
        Next

        If Me.SupportPDFs IsNot Nothing AndAlso Me.SupportPDFs.Count > 0 Then
            For Each pdf As SupportPDF In Me.SupportPDFs
                res.SupportPDFs.Add(pdf.Clone)
            Next
        End If

        If Me.Comments IsNot Nothing AndAlso Me.Comments.Count > 0 Then
            For Each com As CommentsPage In Me.Comments
                res.Comments.Add(com.Clone)
            Next
        End If

        ' The copy always starts unlocked as a Draft, whatever state the source was in.
        res.IsLocked = False
        res.Status = CertificateStatus.Draft
        Return res
    End Function

    ''' <summary>
    ''' Works on a clone, so the source keeps its standard. Deviations are dropped and the
    ''' compliance items are rebuilt for 2025.
    ''' </summary>
    Public Function ConvertTo2025() As CertificateBase
        Dim res As EmergencyLighting1_Small = CType(Me.Clone(), EmergencyLighting1_Small)
        res.EmergencyLightingStandard = EnumEmergencyLightingStandard.BS5266_1_2025
        res.EmergencyLightingDeviations = New List(Of EmergencyLightingDeviation)
        ' New categories with new main ID vs 2011 base version.
        ' Need translations from old ComplianceItems that are checked OK into the new comments instead of the GI set by default.
        ' Enough to use only the "InspectionItems" with the special "InspectionValue_2"

        Dim oldItems As List(Of InspectedItem) = res._InspectionItems
        ' The standard is set before this list is emptied, so the next ComplianceItems read builds
        ' defaults for the new standard. oldItems keeps the earlier answers to carry over.
        res._InspectionItems = New List(Of InspectedItem)
        CarryEmergencyLightingChecks(oldItems, res.ComplianceItems) 'Carry all defined properties. Item LINK still points to the old list.

        Return res
    End Function

    ''' <summary>
    ''' Builds and stores the default set on first read when the list is empty, including a loaded
    ''' certificate with no items. _InspectionItems must not be Nothing.
    ''' </summary>
    Public ReadOnly Property ComplianceItems As List(Of InspectedItem)
        Get
            If _InspectionItems.Count = 0 Then
                'Init InspectionItems if it is a new project
                Dim LI As New List(Of UKFormsShares.InsepctionItemBase)
                If IsExistingInstallation Then
                    UKFormsShares.UKFormsShares.InitComplianceItems_EmergencyLightingExisting_2025(LI, True, Me)
                Else
                    If IsEmergencyLighting2025 Then
                        UKFormsShares.UKFormsShares.InitComplianceItems_EmergencyLightingSmall_2025(LI, True, Me)
                    Else
                        UKFormsShares.UKFormsShares.InitComplianceItems_EmergencyLightingSmall(LI, True, Me)
                    End If
                End If
                _InspectionItems = InspectedItem.CloneFromBaseList(LI, Me)
            End If
            Return _InspectionItems
        End Get
    End Property
End Class
