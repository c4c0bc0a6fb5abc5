''' <summary>
''' Holds the data of an emergency lighting completion certificate for large installations: the
''' device schedule, deviation clauses, instrument details, six signatures and three lists of
''' inspection items for the design, installation and verification stages. Each stage's item list is
''' built lazily from a template the first time its ComplianceItems property is read while the
''' backing list is empty. IsEmergencyLighting2025 chooses between the 2025 template and the earlier
''' one. Clone makes an editable draft copy: it copies simple properties by reflection, then
''' rebuilds the lists and signatures item by item with the copy as owner. ConvertTo2025 builds on
''' Clone, clears the backing lists so the getters regenerate them, and passes the old items to
''' CarryEmergencyLightingChecks.
''' </summary>
<Serializable()>
Public Class EmergencyLighting4_Large
    Inherits CertificateGeneral

    Public Overrides ReadOnly Property CertificateType As String
        Get
            ' Only certificates flagged as 2025 get the standard appended; all others keep the
            ' plain title.
            Return "Emergency Lighting Completion Certificate For Large Installations" & If(IsEmergencyLighting2025, " (BS 5266-1:2025)", "")
        End Get
    End Property

    Public Property DeviceList As New List(Of EmergencyLightingDevice)
    Public Property ExcludeDeviceList As Boolean
    ''' <summary>
    ''' These three flags are public fields, not properties, so the reflection pass in Clone does
    ''' not see them and Clone copies them by hand.
    ''' </summary>
    Public DesignInspectionExcludeAll As Boolean
    Public InstallInspectionExcludeAll As Boolean
    Public VerificationInspectionExcludeAll As Boolean


    ' This left here for compatibility reasons. but not used anymore as the design inspection items has been modified in 20250110
    Public Property EmergencyLightingDeviations As New List(Of EmergencyLightingDeviation)

    Property NextInspection As String
    ''' <summary>
    ''' The twelve clause and details properties below have no declared type, so they hold Object
    ''' values; ConvertTo2025 sets all twelve to Nothing.
    ''' </summary>
    Property DesignDeviationClause1
    Property DesignDeviationClause2
    Property DesignDeviationDetails1
    Property DesignDeviationDetails2
    Property InstallDeviationClause1
    Property InstallDeviationClause2
    Property InstallDeviationDetails1
    Property InstallDeviationDetails2
    Property VerificationDeviationClause1
    Property VerificationDeviationClause2
    Property VerificationDeviationDetails1
    Property VerificationDeviationDetails2
    Property InstrumentModel1 As String
    Property InstrumentModel2 As String
    Property InstrumentSerial1 As String
    Property InstrumentSerial2 As String
    Property Actions As String
    Property SignatureDesign As New Signature
    ReadOnly Property HasSignatures As Boolean
        Get
            ' Returns True whenever SignatureDesign is set; the other five signatures are not
            ' consulted.
            Return SignatureDesign IsNot Nothing
        End Get
    End Property
    Property SignatureDesignReview As New Signature

    Property SignatureInstallation As New Signature

    Property SignatureInstallationReview As New Signature

    Property SignatureVerification As New Signature

    Property SignatureVerificationReview As New Signature

    Public Overrides Function Clone() As CertificateBase
        Dim res As New EmergencyLighting4_Large
        ' GetProperties returns the public properties of the runtime type, inherited ones
        ' included. Only those with both a getter and a setter are copied, by plain assignment, so
        ' reference values are shared with the source until they are replaced further down. Names
        ' containing any of the listed words are skipped and keep the new instance's defaults or
        ' are rebuilt below.
        Dim props = Me.GetType.GetProperties
        For Each propInfo As Reflection.PropertyInfo In props
            If propInfo.CanRead AndAlso propInfo.CanWrite AndAlso Not propInfo.Name.Contains("SupplySettings") _
                AndAlso Not propInfo.Name.Contains("InspectrionItems") AndAlso Not propInfo.Name.Contains("DeviceList") AndAlso Not propInfo.Name.Contains("EmergencyLightingDeviations") Then
                res.GetType.GetProperty(propInfo.Name).SetValue(res, propInfo.GetValue(Me, Nothing), Nothing)
            End If
        Next
        ' The reflection pass also copied ID, so it is overwritten here with a value from getGUID.
        res.ID = getGUID(False)
        ' Each signature is cloned so that edits to the copy's signatures stay separate from the
        ' original's; a missing signature becomes a new Signature.
        res.SignatureDesign = If(Me.SignatureDesign Is Nothing, New Signature, Me.SignatureDesign.Clone)
        res.SignatureDesignReview = If(Me.SignatureDesignReview Is Nothing, New Signature, Me.SignatureDesignReview.Clone)
        res.SignatureInstallation = If(Me.SignatureInstallation Is Nothing, New Signature, Me.SignatureInstallation.Clone)
        res.SignatureInstallationReview = If(Me.SignatureInstallationReview Is Nothing, New Signature, Me.SignatureInstallationReview.Clone)
        res.SignatureVerification = If(Me.SignatureVerification Is Nothing, New Signature, Me.SignatureVerification.Clone)
        res.SignatureVerificationReview = If(Me.SignatureVerificationReview Is Nothing, New Signature, Me.SignatureVerificationReview.Clone)
        res.DesignInspectionExcludeAll = DesignInspectionExcludeAll
        res.InstallInspectionExcludeAll = InstallInspectionExcludeAll
        res.VerificationInspectionExcludeAll = VerificationInspectionExcludeAll
        res.ExcludeDeviceList = ExcludeDeviceList

        ' Each stage list starts empty and is filled only when the source has items. A copy with
        ' an empty list therefore gets fresh template items from the getter on first read. Cloned
        ' items receive res as their owner.
        res._DesignInspectionItems = New List(Of InspectedItem)
        If Me._DesignInspectionItems IsNot Nothing AndAlso Me._DesignInspectionItems.Count > 0 Then
            res._DesignInspectionItems = InspectedItem.CloneList(Me._DesignInspectionItems, res)
        End If
        res._InstallInspectionItems = New List(Of InspectedItem)
        If Me._InstallInspectionItems IsNot Nothing AndAlso Me._InstallInspectionItems.Count > 0 Then
            res._InstallInspectionItems = InspectedItem.CloneList(Me._InstallInspectionItems, res)
        End If
        res._VerificationInspectionItems = New List(Of InspectedItem)
        If Me._VerificationInspectionItems IsNot Nothing AndAlso Me._VerificationInspectionItems.Count > 0 Then
            res._VerificationInspectionItems = InspectedItem.CloneList(Me._VerificationInspectionItems, res)
        End If
        res.DeviceList = New List(Of EmergencyLightingDevice)
        ' Devices and deviations are cloned one by one with the new certificate passed in.
        For Each item In DeviceList
            res.DeviceList.Add(item.Clone(res))
        Next
        res.EmergencyLightingDeviations = New List(Of EmergencyLightingDeviation)
        For Each item In EmergencyLightingDeviations
            res.EmergencyLightingDeviations.Add(item.Clone(res))
        Next
        ' Observations, Limitations, SupportPDFs and Comments are not assigned; clones are
        ' appended to the lists the new instance already exposes.
        For Each item In Observations
            res.Observations.Add(item.Clone(res))
        Next
        For Each item In Limitations
            res.Limitations.Add(item.Clone(res))
        Next
        If Me.SupportPDFs IsNot Nothing AndAlso Me.SupportPDFs.Count > 0 Then
            For Each item In SupportPDFs
                res.SupportPDFs.Add(item.Clone)
            Next
        End If
        If Me.Comments IsNot Nothing AndAlso Me.Comments.Count > 0 Then
            For Each item In Comments
                res.Comments.Add(item.Clone)
            Next
        End If
        ' A copy always starts unlocked and as a draft, whatever the state of the source.
        res.IsLocked = False
        res.Status = CertificateStatus.Draft
        Return res
    End Function

    Public Function ConvertTo2025() As CertificateBase
        ' Starting from Clone makes the result an unlocked draft carrying the ID that Clone
        ' assigned.
        Dim res As EmergencyLighting4_Large = Me.Clone
        res.EmergencyLightingStandard = CertificateBase.EnumEmergencyLightingStandard.BS5266_1_2025
        ' Old-style deviations are dropped from the converted copy, along with all twelve clause
        ' and details values.
        res.EmergencyLightingDeviations = New List(Of EmergencyLightingDeviation)
        res.DesignDeviationClause1 = Nothing
        res.DesignDeviationClause2 = Nothing
        res.DesignDeviationDetails1 = Nothing
        res.DesignDeviationDetails2 = Nothing
        res.InstallDeviationClause1 = Nothing
        res.InstallDeviationClause2 = Nothing
        res.InstallDeviationDetails1 = Nothing
        res.InstallDeviationDetails2 = Nothing
        res.VerificationDeviationClause1 = Nothing
        res.VerificationDeviationClause2 = Nothing
        res.VerificationDeviationDetails1 = Nothing
        res.VerificationDeviationDetails2 = Nothing
        ' The old lists must be captured before the fields are reset. After the reset the getters
        ' see Count = 0 and build new items from the template chosen by IsEmergencyLighting2025.
        ' CarryEmergencyLightingChecks then receives each new list alongside the matching old
        ' items.
        Dim _oldDesignInspectionItems = res._DesignInspectionItems
        Dim _oldInstallInspectionItems = res._InstallInspectionItems
        Dim _oldVerificationInspectionItems = res._VerificationInspectionItems

        res._DesignInspectionItems = New List(Of InspectedItem)
        res._InstallInspectionItems = New List(Of InspectedItem)
        res._VerificationInspectionItems = New List(Of InspectedItem)

        CarryEmergencyLightingChecks(_oldDesignInspectionItems, res.DesignComplianceItems)
        CarryEmergencyLightingChecks(_oldInstallInspectionItems, res.InstallComplianceItems)
        CarryEmergencyLightingChecks(_oldVerificationInspectionItems, res.VerificationComplianceItems)
        Return res
    End Function

    ''' <summary>
    ''' Backing list for DesignComplianceItems. It is public so that Clone and ConvertTo2025 can
    ''' replace it directly; an empty list means it has not been built yet.
    ''' </summary>
    Public _DesignInspectionItems As New List(Of InspectedItem)

    Public ReadOnly Property DesignComplianceItems As List(Of InspectedItem)
        Get
            ' The template fills a list of base items, which CloneFromBaseList turns into
            ' InspectedItem objects owned by this certificate. The list is rebuilt whenever it is
            ' found empty, so clearing it resets the stage to the template.
            If _DesignInspectionItems.Count = 0 Then
                Dim _items As New List(Of UKFormsShares.InsepctionItemBase)
                If IsEmergencyLighting2025 Then
                    UKFormsShares.UKFormsShares.InitDesignItems_EmergencyLightingLarge_2025(_items, True, Me)
                Else
                    UKFormsShares.UKFormsShares.InitDesignItems_EmergencyLightingLarge(_items, True, Me)
                End If

                _DesignInspectionItems = InspectedItem.CloneFromBaseList(_items, Me)
            End If
            Return _DesignInspectionItems
        End Get
    End Property

    Public _InstallInspectionItems As New List(Of InspectedItem)

    Public ReadOnly Property InstallComplianceItems As List(Of InspectedItem)
        Get
            ' Uses the same lazy build as DesignComplianceItems, with the installation templates.
            If _InstallInspectionItems.Count = 0 Then
                Dim _items As New List(Of UKFormsShares.InsepctionItemBase)
                If IsEmergencyLighting2025 Then
                    UKFormsShares.UKFormsShares.InitInstallationItems_EmergencyLightingLarge_2025(_items, True, Me)
                Else
                    UKFormsShares.UKFormsShares.InitInstallationItems_EmergencyLightingLarge(_items, True, Me)
                End If

                _InstallInspectionItems = InspectedItem.CloneFromBaseList(_items, Me)
            End If
            Return _InstallInspectionItems
        End Get
    End Property

    Public _VerificationInspectionItems As New List(Of InspectedItem)
    Public ReadOnly Property VerificationComplianceItems As List(Of InspectedItem)
        Get
            ' Uses the same lazy build, with the verification templates.
            If _VerificationInspectionItems.Count = 0 Then
                Dim _items As New List(Of UKFormsShares.InsepctionItemBase)
                If IsEmergencyLighting2025 Then
                    UKFormsShares.UKFormsShares.InitVerificationItems_EmergencyLightingLarge_2025(_items, True, Me)
                Else
                    UKFormsShares.UKFormsShares.InitVerificationItems_EmergencyLightingLarge(_items, True, Me)
                End If

                _VerificationInspectionItems = InspectedItem.CloneFromBaseList(_items, Me)
            End If
            Return _VerificationInspectionItems
        End Get
    End Property
End Class

''' <summary>
''' One row of the device schedule. Clone copies every read/write property by reflection, so
''' InspectionRectifiedTick, being read-only, is recomputed rather than copied.
''' </summary>
<Serializable()>
Public Class EmergencyLightingDevice
    Property Reference As String
    Property TypeOfDevice As String
    Property LocationOfDevice As String
    Property LampType As String
    Property Mode As String '[Maint/Non]
    Property TestSwitchNo As String
    Property TestSwitchLoc As String
    Property InspectionOutcome As String
    Property InspectionComments As String
    Property InspectionRectified As Boolean
    Property InspectionRectifiedDetails As String
    Public ReadOnly Property InspectionRectifiedTick As String
        Get
            ' Shows the tick symbol only when InspectionRectified is True; otherwise returns an
            ' empty string.
            Return If(InspectionRectified, TickSymbol(), "")
        End Get
    End Property
    Function Clone(_ref As Object) As EmergencyLightingDevice
        Dim res As New EmergencyLightingDevice
        Dim props = Me.GetType.GetProperties
        For Each propInfo As Reflection.PropertyInfo In props
            ' Every copied property here is a String or a Boolean, so the copy shares no mutable
            ' state with the source.
            If propInfo.CanRead AndAlso propInfo.CanWrite Then
                res.GetType.GetProperty(propInfo.Name).SetValue(res, propInfo.GetValue(Me, Nothing), Nothing)
            End If
        Next
        Return res
    End Function
End Class
