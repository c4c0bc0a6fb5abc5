' Defines the serializable base that every certificate type derives from, holding the shared
' header data (status, type, category, dates, colour, logos, linked record IDs) plus the lists of
' distribution-board tests, observations, limitations, comment pages and supporting PDFs.
' Distribution-board tests flow in through AddDBTest or InsertDBTest, which also record each one
' in a history dictionary keyed by board name. That dictionary is not serialized and is rebuilt
' from the test list on first read after loading. Setting Status pushes a derived value into every
' current test. The shared functions turn enum values into display text, and the two helper
' classes at the end copy themselves by reflection.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.IO
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.CertificateBase

''' <summary>
''' Subclasses must supply the type string, initialisation and cloning; all state here travels with
''' the object through .NET serialization, so field changes affect previously stored certificates.
''' </summary>
<Serializable()> Public MustInherit Class CertificateBase
    ''' <summary>
    ''' Members take 0 to 3 in declared order (Draft 0, UnderReview 1, Completed 2, Quote 3); the
    ''' Status setter below does arithmetic on these numbers.
    ''' </summary>
    Public Enum CertificateStatus
        Draft
        UnderReview
        Completed
        Quote
    End Enum
    ''' <summary>
    ''' Not marked optional, unlike the emergency lighting standard below.
    ''' </summary>
    Private _FireAlarmStandard As EnumFireAlarmStandard
    ''' <summary>
    ''' OptionalField lets data stored before this field existed deserialize without error, leaving
    ''' the default BS5266_1_2016 (value 0).
    ''' </summary>
    <OptionalField> Private _EmergencyLightingStandard As EnumEmergencyLightingStandard
    Private _ID As String
    Private _ProjectID As String
    Private _stopAutoRefresh As Boolean
    ''' <summary>
    ''' Public and may be Nothing after construction or loading; the helper methods below create an
    ''' empty list on demand, so callers that go through them never see Nothing.
    ''' </summary>
    Public DBTests As List(Of DBTest)
''' <summary>
''' Skipped by serialization, so it is Nothing after loading until DBTests_History or
''' AddHistoryDBTest creates it.
''' </summary>
<NonSerialized()> Public _DBTests_History As Dictionary(Of String, DBTest)

    Private _SupportPDFs As List(Of SupportPDF)
    Private _TwoPagesDBSchedule As Boolean
    Private _PortaidDBSchedule As Boolean
    Private _ReducedEICInspectionItems As Boolean
    Private _AssociatedCompanyID As String
    Private _AssociatedEngineerID As String
    Private _AssociatedAddressID As String
    Private _AssociatedClientID As String
    Private _IsLocked As Boolean
    Private _Status As CertificateStatus
    Private _Type As EnumCertificateType
    Private _Category As EnumCertificateCategory
    Private _CertificateDescription As String
    Private _CertificateNo As String
    Private _CertificateDate As Date
    Private _SetNextInsepctionDate As Boolean
    Private _NextInsepctionDate As Date
    ''' <summary>
    ''' Kept as an ARGB integer rather than a Color and exposed through the Color property; the
    ''' default is blue.
    ''' </summary>
    Private _Color As Integer = System.Drawing.Color.Blue.ToArgb
    Private _Attachments As List(Of Attachment)
    Public ApiCreated As Boolean
    Private _LogoApi As Byte()
    Private _LogoSchemeApi As Byte()
    Private _SignatureApi As Byte()
    ''' <summary>
    ''' Created by the field initializer and never reassigned, so the read-only Observations and
    ''' Limitations properties return the same list each time.
    ''' </summary>
    Private _Observations As New List(Of DBObservation)
    Private _Limitations As New List(Of Limitation)
    Public Comments As New List(Of CommentsPage)
    Private _FromCover As CommentsPage
    Public MustOverride ReadOnly Property CertificateType() As String
    Public MustOverride Sub Init()
    Public MustOverride Function Clone() As CertificateBase
    Public Enum EnumCertificateType
        ElectricalInstallation
        ElectricalInstallationConditionReport
        MinorWork
        FireDetection
        EmergencyLighting
        SolarPVCertificate
        BS7909
        MeasuredWattage
    End Enum
    Public Enum EarthingArrangement
        TNS
        TNCS
        TNC
        TT
        IT
        TNCS_PMB
    End Enum
    Public Enum NumberOfLiveConductorAC
        _1_2
        _1_3
        _2_3
        _3_3
        _3_4
        Other
    End Enum
    Public Enum NumberOfLiveConductorDC
        _2
        _3
        Other
    End Enum
    Public Enum TypeOfLiveConductor
        AC
        DC
    End Enum
    Public Enum MeansOfEarthing
        DistributorsFacility
        EarthingElectrode
        ''' <summary>
        ''' An alias with the same value 0 as DistributorsFacility, so both names read and compare
        ''' as equal.
        ''' </summary>
        Distributor = DistributorsFacility
    End Enum
    ''' <summary>
    ''' Any value outside the four declared members, such as an integer 7 cast to the enum, falls
    ''' through to "Unknown".
    ''' </summary>
    Public Shared Function GetStatusString(s As CertificateStatus) As String
        If s = CertificateStatus.Draft Then
            Return "Draft"
        ElseIf s = CertificateStatus.UnderReview Then
            Return "Under review"
        ElseIf s = CertificateStatus.Completed Then
            Return "Completed"
        ElseIf s = CertificateStatus.Quote Then
            Return "Quote"
        Else
            Return "Unknown"
        End If
    End Function
    Public Enum EnumFireAlarmStandard
        BS5839_1_2017
        BS5839_1_2025
    End Enum
    Public Enum EnumEmergencyLightingStandard
        BS5266_1_2016
        BS5266_1_2025
    End Enum
    Public Property FireAlarmStandard() As EnumFireAlarmStandard
        Get
            Return _FireAlarmStandard
        End Get
        Set(value As EnumFireAlarmStandard)
            _FireAlarmStandard = value
        End Set
    End Property
    Public Property EmergencyLightingStandard() As EnumEmergencyLightingStandard
        Get
            Return _EmergencyLightingStandard
        End Get
        Set(value As EnumEmergencyLightingStandard)
            _EmergencyLightingStandard = value
        End Set
    End Property
    ''' <summary>
    ''' True only when both conditions hold; a fire detection certificate with the 2025 lighting
    ''' standard stored still returns False.
    ''' </summary>
    Public ReadOnly Property IsEmergencyLighting2025() As Boolean
        Get
            Return Type = EnumCertificateType.EmergencyLighting AndAlso _EmergencyLightingStandard = EnumEmergencyLightingStandard.BS5266_1_2025
        End Get
    End Property
    ''' <summary>
    ''' Members without an initializer number on from the one before, so EIC is 0,
    ''' EmergencyLightingExisting 37 and BEDROOM 38; new members must go at the end or carry an
    ''' explicit value, or stored categories shift meaning.
    ''' </summary>
    Public Enum EnumCertificateCategory
        EIC
        EIC_Domestic
        EICR
        EICR_Domestic
        MinorWorks
        EmergencyLightingSmall
        FireAlarm_ACCEPTANCE
        FireAlarm_COMMISSIONING
        FireAlarm_Installation
        FireAlarm_Design
        FireAlarm_DeviceList
        FireAlarm_Modification
        FireAlarm_Verification
        FireAlarm_Extinguishers
        FireAlarm_Inspection
        EmergencyLightingInspection
        EmergencyLightingLarge
        FireAlarm_Dwelling
        EIC_22
        EIC_Domestic_22
        EICR_22
        EICR_Domestic_22
        MinorWorks_22
        EIC_24
        EIC_Domestic_24
        EICR_24
        EICR_Domestic_24
        MinorWorks_24
        EIC_26
        EIC_Domestic_26
        EICR_26
        EICR_Domestic_26
        MinorWorks_26
        Solar_PV
        BS7909
        BS7909_G3
        BS7909_6kVA
        EmergencyLightingExisting
        ' Categories the UK forms name that have no member above, appended so stored numbers keep
        ' their meaning.
        BEDROOM
        Category_2
        Category_3
        DB
        DPC_AC_Distribution
        EICR_Domestic_314
        EICR_Domestic_Combined_314
        EICR_Live_2022
        EICR_Shock_2022
        EIC_BS7671_5_1_X
        EIC_BS7671_5_1_X_With_Mobile
        EIC_Domestic_314
        EIC_Domestic_Combined_314
        EIC_Minor_Works
        EIC_Minor_Works_With_Mobile
        EMERGENCYLIGHTING
        ElectricalInstallationCertificate2023
        ElectricalInstallationCertificateAmd2023
        ElectricalInstallationConditionReport2023
        ElectricalInstallationConditionReportAmd2023
        FIREALARM
        MinorWorksCertificate2023
        Minor_Work_Domestic
        MultipleInstallationCertificateDifferentCircuitDetails
        MultipleInstallationCertificateSameCircuitDetails
        Part_P_Solar_PV_Grid_Connected_System
        Part_P_Solar_PV_Standalone_System
        Standard
        UsePhase
        eEICR_DB
        eEICR_Domestic
        eEICR_Domestic_DB
        eEIC_ChargingStation_Domestic
        eEIC_ChargingStation_NonDomestic
        eEIC_Domestic
        eEIC_PV_DB
        eEIC_PV_Sub
        eEIC_Sub_Deisolation
        eEIC_Sub_NewConnection
        eEIRC_Islands_Sub
        eEIRC_Sub
        eSWIR_Domestic_DB
        eSWIR_NonDomestic_DB
        eicr_26_1
        Minor_Work
        ' Other names the UK forms use for the categories above (same numbers): per edition the
        ' EICR-named one is the domestic and the EIC-named one the other EIC category, and the
        ' _Minor pair is that edition's condition report pair.
        [EICR_2022] = EIC_Domestic_22
        [DESIGN_BUILD_Domestic] = EIC_Domestic_22
        [IEC_60335_AUG_2006] = EIC_Domestic_22
        [EIC_2022] = EIC_22
        [EIC_Domestic_Minor] = EIC_22
        [IEC_60335_1_AUG_2012] = EIC_22
        [EICR_2022_Minor] = EICR_Domestic_22
        [InitialVerification22Amd2] = EICR_Domestic_22
        [EIC_2022_Minor] = EICR_22
        [RecordChanged22Amd2] = EICR_22
        [EICR_2024] = EIC_Domestic_24
        [EIC_2024] = EIC_24
        [EICR_2024_Minor] = EICR_Domestic_24
        [InitialVerification22] = EICR_Domestic_24
        [EIC_2024_Minor] = EICR_24
        [RecordChanged22] = EICR_24
        [EICR_2026] = EIC_Domestic_26
        [EIC_2026] = EIC_26
        [EICR_2026_Minor] = EICR_Domestic_26
        [EIC_2026_Minor] = EICR_26
        [EICR_Minor] = EICR_Domestic
        [EIC_Minor] = EICR
        [MINOR] = MinorWorks
        [MINOR_2022] = MinorWorks_22
        [MINOR_2024] = MinorWorks_24
        [ElectricalInstallationCertificate] = EIC
        [DomesticElectricalInstallationConditionReport] = EICR_Domestic
        [NonDomesticElectricalInstallationConditionReport] = EICR
        [MinorElectricalInstallationWorkCertificate] = EIC_Domestic
        [CompactDomesticOccupiedOrEmptyAtTheTimeCertificate] = EIC_Domestic
        ''' <summary>
        ''' The explicit 9999 keeps Other clear of the sequentially numbered members above.
        ''' </summary>
        Other = 9999
    End Enum
    ''' <summary>
    ''' Aliases resolve through their shared value, so EICR_2022, which equals EIC_Domestic_22,
    ''' returns "BS 7671:2022 EIC Domestic"; the appended categories from BEDROOM onward and Other
    ''' have no branch and return an empty string.
    ''' </summary>
    Public Shared Function GetCertificateCategoryString(c As EnumCertificateCategory) As String
        If c = EnumCertificateCategory.EIC_26 Then
            Return "BS 7671:2026 EIC"
        ElseIf c = EnumCertificateCategory.EIC_Domestic_26 Then
            Return "BS 7671:2026 EIC Domestic"
        ElseIf c = EnumCertificateCategory.EICR_26 Then
            Return "BS 7671:2026 EICR"
        ElseIf c = EnumCertificateCategory.EICR_Domestic_26 Then
            Return "BS 7671:2026 EICR Domestic"
        ElseIf c = EnumCertificateCategory.MinorWorks_26 Then
            Return "BS 7671:2026 Minor Works"
        ElseIf c = EnumCertificateCategory.EIC_24 Then
            Return "BS 7671:2024 EIC"
        ElseIf c = EnumCertificateCategory.EIC_Domestic_24 Then
            Return "BS 7671:2024 EIC Domestic"
        ElseIf c = EnumCertificateCategory.EICR_24 Then
            Return "BS 7671:2024 EICR"
        ElseIf c = EnumCertificateCategory.EICR_Domestic_24 Then
            Return "BS 7671:2024 EICR Domestic"
        ElseIf c = EnumCertificateCategory.MinorWorks_24 Then
            Return "BS 7671:2024 Minor Works"
        ElseIf c = EnumCertificateCategory.EIC_22 Then
            Return "BS 7671:2022 EIC"
        ElseIf c = EnumCertificateCategory.EIC_Domestic_22 Then
            Return "BS 7671:2022 EIC Domestic"
        ElseIf c = EnumCertificateCategory.EICR_22 Then
            Return "BS 7671:2022 EICR"
        ElseIf c = EnumCertificateCategory.EICR_Domestic_22 Then
            Return "BS 7671:2022 EICR Domestic"
        ElseIf c = EnumCertificateCategory.MinorWorks_22 Then
            Return "BS 7671:2022 Minor Works"
        ElseIf c = EnumCertificateCategory.EIC Then
            Return "BS 7671:2018 EIC"
        ElseIf c = EnumCertificateCategory.EIC_Domestic Then
            Return "BS 7671:2018 EIC Domestic"
        ElseIf c = EnumCertificateCategory.EICR Then
            Return "BS 7671:2018 EICR"
        ElseIf c = EnumCertificateCategory.EICR_Domestic Then
            Return "BS 7671:2018 EICR Domestic"
        ElseIf c = EnumCertificateCategory.MinorWorks Then
            Return "BS 7671:2018 Minor Works"
        ElseIf c = EnumCertificateCategory.FireAlarm_ACCEPTANCE Then
            Return "Fire Alarm Acceptance"
        ElseIf c = EnumCertificateCategory.FireAlarm_COMMISSIONING Then
            Return "Fire Alarm Commissioning"
        ElseIf c = EnumCertificateCategory.FireAlarm_Design Then
            Return "Fire Alarm Design"
        ElseIf c = EnumCertificateCategory.FireAlarm_Installation Then
            Return "Fire Alarm Installation"
        ElseIf c = EnumCertificateCategory.FireAlarm_Inspection Then
            Return "Fire Alarm Inspection and Servicing"
        ElseIf c = EnumCertificateCategory.FireAlarm_Dwelling Then
            Return "Fire Alarm Dwelling"
        ElseIf c = EnumCertificateCategory.FireAlarm_DeviceList Then
            Return "Fire Alarm Device List"
        ElseIf c = EnumCertificateCategory.FireAlarm_Extinguishers Then
            Return "Fire Alarm Extinguishers Service Report"
        ElseIf c = EnumCertificateCategory.FireAlarm_Modification Then
            Return "Fire Alarm Modification"
        ElseIf c = EnumCertificateCategory.FireAlarm_Verification Then
            Return "Fire Alarm Verification"
        ElseIf c = EnumCertificateCategory.EmergencyLightingInspection Then
            Return "Emergency Lighting Inspection"
        ElseIf c = EnumCertificateCategory.EmergencyLightingLarge Then
            Return "Emergency Lighting Large Installation"
        ElseIf c = EnumCertificateCategory.EmergencyLightingSmall Then
            Return "Emergency Lighting Small Installation"
        ElseIf c = EnumCertificateCategory.EmergencyLightingExisting Then
            Return "Emergency Lighting Existing Installation"
        ElseIf c = EnumCertificateCategory.Solar_PV Then
            Return "Solar PV"
        ElseIf c = EnumCertificateCategory.BS7909 Then
            Return "BS7909"
        ElseIf c = EnumCertificateCategory.BS7909_G3 Then
            Return "BS7909 G3"
        ElseIf c = EnumCertificateCategory.BS7909_6kVA Then
            Return "BS7909 6kVA"
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' MeasuredWattage has no branch and returns an empty string like any unlisted value.
    ''' </summary>
    Public Shared Function GetCertificateTypeDescription(t As EnumCertificateType) As String

        If t = EnumCertificateType.ElectricalInstallation Then
            Return "Electrical Installation Certificate"
        ElseIf t = EnumCertificateType.ElectricalInstallationConditionReport Then
            Return "Electrical Installation Condition Report"
        ElseIf t = EnumCertificateType.MinorWork Then
            Return "Minor Works Certificate"
        ElseIf t = EnumCertificateType.EmergencyLighting Then
            Return "Emergency Lighting Completion Certificate"
        ElseIf t = EnumCertificateType.FireDetection Then
            Return "Fire Alarm Certificate"
        ElseIf t = EnumCertificateType.SolarPVCertificate Then
            Return "Solar PV System Verification Certificate"
        ElseIf t = EnumCertificateType.BS7909 Then
            Return "BS7909 Certificate"
        Else
            Return ""
        End If
    End Function
    Public Property ID() As String
        Get
            Return _ID
        End Get
        Set(ByVal value As String)
            _ID = value
        End Set
    End Property

    Public Property ProjectID() As String
        Get
            Return _ProjectID
        End Get
        Set(ByVal value As String)
            _ProjectID = value
        End Set
    End Property
    ''' <summary>
    ''' Reads as True whenever the certificate is not a draft, whatever was stored; the stored flag
    ''' only matters for drafts, so a Completed certificate with the flag False still returns True.
    ''' </summary>
    Public Property StopAutoRefresh() As Boolean
        Get
            Return Status <> CertificateStatus.Draft OrElse _stopAutoRefresh
        End Get
        Set(ByVal value As Boolean)
            _stopAutoRefresh = value
        End Set
    End Property
    ''' <summary>
    ''' Appends to the end of the list and registers the test in the history dictionary under its
    ''' board key.
    ''' </summary>
    Public Sub AddDBTest(DBTest As DBTest)
        If DBTests Is Nothing Then
            DBTests = New List(Of DBTest)
        End If
        DBTests.Add(DBTest)
        Me.AddHistoryDBTest(DBTest)
    End Sub
    ''' <summary>
    ''' Same as AddDBTest except the test goes to position 0, ahead of the existing tests.
    ''' </summary>
    Public Sub InsertDBTest(DBTest As DBTest)
        If DBTests Is Nothing Then
            DBTests = New List(Of DBTest)
        End If
        DBTests.Insert(0, DBTest)
        Me.AddHistoryDBTest(DBTest)
    End Sub
    ''' <summary>
    ''' Removes only from the list; any entry the test has in the history dictionary stays there.
    ''' </summary>
    Public Sub RemoveDBTest(DBTest As DBTest)
        If DBTests Is Nothing Then
            DBTests = New List(Of DBTest)
        End If
        DBTests.Remove(DBTest)
    End Sub
    Public Function getDBTests() As List(Of DBTest)
        If DBTests Is Nothing Then
            DBTests = New List(Of DBTest)
        End If
        Return DBTests
    End Function
    ''' <summary>
    ''' A test whose db is Nothing is not recorded. Main boards get a "Main-" prefix so a main and a
    ''' sub board with the same name keep separate entries; a later test with the same key replaces
    ''' the earlier one.
    ''' </summary>
    Public Sub AddHistoryDBTest(DBTest As DBTest)
        If DBTest.db IsNot Nothing Then
            Dim key As String = DBTest.db.Name
            If DBTest.IsMain Then
                key = "Main-" & key
            End If
            ' Creating the dictionary here means a later read of DBTests_History finds it non-null
            ' and skips its rebuild from DBTests, so after loading, only tests added since then
            ' would be present.
            If _DBTests_History Is Nothing Then
                _DBTests_History = New Dictionary(Of String, DBTest)
            End If
            If _DBTests_History.ContainsKey(key) Then
                _DBTests_History(key) = DBTest
            Else
                _DBTests_History.Add(key, DBTest)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Does nothing while the certificate itself is locked; otherwise clears the lock on every test
    ''' and on every row of each test.
    ''' </summary>
    Public Sub UnlockDBTests()
        If Not IsLocked Then
            If DBTests IsNot Nothing Then
                For Each t In DBTests
                    t.Islocked = False
                    For Each r In t.DBRows
                        r.IsLocked = False
                    Next
                Next
            End If

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds lazily only while the backing dictionary is Nothing, keying by ElementKey (with the
    ''' same "Main-" prefix for main boards) and skipping tests without one. On duplicate keys the
    ''' first test in list order is kept, unlike AddHistoryDBTest, which keeps the latest.
    ''' </summary>
    Public ReadOnly Property DBTests_History As Dictionary(Of String, DBTest)
        Get
            If _DBTests_History Is Nothing Then
                _DBTests_History = New Dictionary(Of String, DBTest)
                If DBTests IsNot Nothing Then
                    For Each t In DBTests
                        If t.ElementKey IsNot Nothing Then
                            If t.IsMain Then
                                If Not _DBTests_History.ContainsKey("Main-" & t.ElementKey) Then
                                    _DBTests_History.Add("Main-" & t.ElementKey, t)
                                End If
                            Else
                                If Not _DBTests_History.ContainsKey(t.ElementKey) Then
                                    _DBTests_History.Add(t.ElementKey, t)
                                End If
                            End If
                            ' Each test that was indexed also builds its own history map here,
                            ' once per rebuild.
                            t.setHistoryMap()
                        End If
                    Next
                End If
            End If
            Return _DBTests_History
        End Get
    End Property
    ''' <summary>
    ''' Created empty on first read, so the list is never Nothing for callers, including after
    ''' loading data stored without it.
    ''' </summary>
    Public ReadOnly Property SupportPDFs As List(Of SupportPDF)
        Get
            If _SupportPDFs Is Nothing Then
                _SupportPDFs = New List(Of SupportPDF)
            End If
            Return _SupportPDFs
        End Get
    End Property
    Public Property TwoPagesDBSchedule() As Boolean
        Get
            Return _TwoPagesDBSchedule
        End Get
        Set(ByVal value As Boolean)
            _TwoPagesDBSchedule = value
        End Set
    End Property
    Public Property PortaidDBSchedule() As Boolean
        Get
            Return _PortaidDBSchedule
        End Get
        Set(ByVal value As Boolean)
            _PortaidDBSchedule = value
        End Set
    End Property
    Public Property ReducedEICInspectionItems() As Boolean
        Get
            Return _ReducedEICInspectionItems
        End Get
        Set(value As Boolean)
            _ReducedEICInspectionItems = value
        End Set
    End Property

    Public Property AssociatedCompanyID As String
        Get
            Return _AssociatedCompanyID
        End Get
        Set(value As String)
            _AssociatedCompanyID = value
        End Set
    End Property
    Public Property AssociatedEngineerID As String
        Get
            Return _AssociatedEngineerID
        End Get
        Set(value As String)
            _AssociatedEngineerID = value
        End Set
    End Property
    Public Property AssociatedAddressID As String
        Get
            Return _AssociatedAddressID
        End Get
        Set(value As String)
            _AssociatedAddressID = value
        End Set
    End Property
    Public Property AssociatedClientID As String
        Get
            Return _AssociatedClientID
        End Get
        Set(value As String)
            _AssociatedClientID = value
        End Set
    End Property
    Public Property IsLocked() As Boolean
        Get
            Return _IsLocked
        End Get
        Set(ByVal value As Boolean)
            _IsLocked = value
        End Set
    End Property
    Public Property Status() As CertificateStatus
        Get
            Return _Status
        End Get
        Set(ByVal value As CertificateStatus)

            ' The stored value changes first, then each test currently in DBTests receives the
            ' status number plus one; for example Completed (2) sets each test to 3. Tests added
            ' afterwards are not updated by AddDBTest or InsertDBTest.
            _Status = value
            If DBTests IsNot Nothing Then
                For Each d In DBTests
                    d.Status = value + 1
                Next
            End If
        End Set
    End Property
    Public Property Type() As EnumCertificateType
        Get
            Return _Type
        End Get
        Set(ByVal value As EnumCertificateType)
            _Type = value
        End Set
    End Property
    Public Property Category() As EnumCertificateCategory
        Get
            Return _Category
        End Get
        Set(ByVal value As EnumCertificateCategory)
            _Category = value
        End Set
    End Property
    ''' <summary>
    ''' Compares numeric values, so aliases sharing those numbers also count; a category set to
    ''' EIC_2022_Minor equals EICR_22 and returns True.
    ''' </summary>
    Public Function IsEICR() As Boolean
        Return Category = EnumCertificateCategory.EICR OrElse Category = EnumCertificateCategory.EICR_Domestic OrElse Category = EnumCertificateCategory.EICR_22 OrElse Category = EnumCertificateCategory.EICR_Domestic_22 OrElse Category = EnumCertificateCategory.EICR_24 OrElse Category = EnumCertificateCategory.EICR_Domestic_24 OrElse Category = EnumCertificateCategory.EICR_26 OrElse Category = EnumCertificateCategory.EICR_Domestic_26
    End Function
    Public Property CertificateDescription As String
        Get
            Return _CertificateDescription
        End Get
        Set(value As String)
            _CertificateDescription = value
        End Set
    End Property
    Public Property CertificateNumber() As String
        Get
            Return _CertificateNo
        End Get
        Set(ByVal value As String)
            _CertificateNo = value
        End Set
    End Property
    ''' <summary>
    ''' A Date left unset holds year 1, which is below the cutoff, so an unset date prints as an
    ''' empty string; otherwise the short date uses the current culture's format.
    ''' </summary>
    Public ReadOnly Property CertificateDateReport() As String
        Get
            If _CertificateDate.Year >= 1800 Then
                Return _CertificateDate.ToShortDateString
            Else
                Return ""
            End If
        End Get
    End Property
    Public Property CertificateDate() As Date
        Get
            Return _CertificateDate
        End Get
        Set(ByVal value As Date)
            _CertificateDate = value
        End Set
    End Property

    Public Property SetNextInsepctionDate As Boolean
        Get
            Return _SetNextInsepctionDate
        End Get
        Set(value As Boolean)
            _SetNextInsepctionDate = value
        End Set
    End Property
    ''' <summary>
    ''' Same cutoff rule as CertificateDateReport, applied to the next inspection date.
    ''' </summary>
    Public ReadOnly Property NextInsepctionDateReport() As String
        Get
            If _NextInsepctionDate.Year >= 1800 Then
                Return _NextInsepctionDate.ToShortDateString
            Else
                Return ""
            End If
        End Get
    End Property
    Public Property NextInsepctionDate() As Date
        Get
            Return _NextInsepctionDate
        End Get
        Set(ByVal value As Date)
            _NextInsepctionDate = value
        End Set
    End Property
    ''' <summary>
    ''' FromArgb returns a colour without a known name, so comparing the result to a named colour
    ''' such as Color.Blue with = gives False even for the same shade; compare ToArgb values
    ''' instead.
    ''' </summary>
    Public Property Color() As Color
        Get
            Return Drawing.Color.FromArgb(_Color)
        End Get
        Set(ByVal value As Color)
            _Color = value.ToArgb
        End Set
    End Property
    Public Property Attachments() As List(Of Attachment)
        Get
            Return _Attachments
        End Get
        Set(ByVal value As List(Of Attachment))
            _Attachments = value
        End Set
    End Property
    Public Property LogoApi As Byte()
        Get
            Return _LogoApi
        End Get
        Set(value As Byte())
            _LogoApi = value
        End Set
    End Property
    Public Property LogoSchemeApi As Byte()
        Get
            Return _LogoSchemeApi
        End Get
        Set(value As Byte())
            _LogoSchemeApi = value
        End Set
    End Property
    Public Property SignatureApi As Byte()
        Get
            Return _SignatureApi
        End Get
        Set(value As Byte())
            _SignatureApi = value
        End Set
    End Property
    ''' <summary>
    ''' Certificates built through the API use the bytes stored on the certificate; others convert
    ''' the active global logo at each read. Any exception in either path gives Nothing instead of
    ''' an error.
    ''' </summary>
    Public ReadOnly Property Logo As Byte()
        Get
            Try
                If ApiCreated Then
                    Return LogoApi
                Else
                    Try
                        If GlobalData.ActiveLogo IsNot Nothing Then
                            Return Functions.ImageToByte(GlobalData.ActiveLogo, Nothing)
                        End If
                    Catch ex As Exception

                    End Try
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Follows the same rule as Logo for the scheme image, but only the conversion of the global
    ''' image is guarded against exceptions.
    ''' </summary>
    Public ReadOnly Property LogoShceme As Byte()
        Get
            If ApiCreated Then
                Return LogoSchemeApi
            Else
                Try
                    If GlobalData.SchemeImage IsNot Nothing Then
                        Return Functions.ImageToByte(GlobalData.SchemeImage, Nothing)
                    End If
                Catch ex As Exception

                End Try
                Return Nothing
            End If

            Return Nothing
        End Get
    End Property
    Public ReadOnly Property Observations As List(Of DBObservation)
        Get
            Return _Observations
        End Get
    End Property
    Public ReadOnly Property Limitations As List(Of Limitation)
        Get
            Return _Limitations
        End Get
    End Property
    ''' <summary>
    ''' The integer count is returned through a String-typed property, so callers receive it as
    ''' text.
    ''' </summary>
    Public ReadOnly Property ObservationsCount As String
        Get
            Return _Observations.Count
        End Get
    End Property
    Public ReadOnly Property LimitationsCount As Integer
        Get
            Return _Limitations.Count
        End Get
    End Property
    ''' <summary>
    ''' Checks in order the certificate's own limitations, then for condition reports the inspection
    ''' items, then each test and its rows, returning True at the first one found; False only when
    ''' none has a limitation.
    ''' </summary>
    Public Function HasLimitation() As Boolean
        If LimitationsCount > 0 Then
            Return True
        Else
            If TypeOf Me Is ElectricalInstallationConditionReport Then
                Dim eicr As ElectricalInstallationConditionReport = Me
                For Each it In eicr.InspectrionItems
                    If it.Limitation IsNot Nothing Then
                        Return True
                    End If
                Next
            End If
            If DBTests IsNot Nothing Then
                For Each t In DBTests
                    If t.LimitationsCount > 0 Then
                        Return True
                    Else
                        For Each r In t.DBRows
                            If r.LimitationsCount > 0 Then
                                Return True
                            End If
                        Next
                    End If
                Next
            End If
            Return False
        End If
    End Function
    ''' <summary>
    ''' Carries results from a 2016-standard emergency lighting check list into a 2025 list by
    ''' matching items on a key derived from each description. Category header items are skipped on
    ''' both sides, and unmatched source items are dropped.
    ''' </summary>
    Protected Shared Sub CarryEmergencyLightingChecks(from2016 As List(Of InspectedItem), to2025 As List(Of InspectedItem))

        Dim matched As New HashSet(Of InspectedItem)
        For Each chk In from2016
            If chk.IsCategoryItem Then Continue For
            Dim key = UKFormsShares.UKFormsShares.EmergencyLightingCheckKey(chk.Description)
            ' The matched set lets each target be used at most once, so repeated descriptions pair
            ' up in order: two sources A1 and A2 with the same key fill targets B1 then B2, and a
            ' third source A3 with that key finds none and is skipped.
            Dim target = to2025.FirstOrDefault(Function(x) Not x.IsCategoryItem AndAlso Not matched.Contains(x) AndAlso UKFormsShares.UKFormsShares.EmergencyLightingCheckKey(x.Description) = key)
            If target Is Nothing Then
                Continue For
            End If
            matched.Add(target)
            target.Outcome = chk.Outcome
            target.Comment = chk.Comment
            target.Exclude = chk.Exclude
            Dim srcCat As InspectedItem = chk.Category
            Dim dstCat As InspectedItem = target.Category
            ' Walks both parent category chains one level at a time and stops when either chain
            ' ends. It only ever sets Exclude to True, so a target category already excluded stays
            ' excluded.
            While srcCat IsNot Nothing AndAlso dstCat IsNot Nothing
                If srcCat.Exclude Then dstCat.Exclude = True
                srcCat = srcCat.Category
                dstCat = dstCat.Category
            End While
        Next
    End Sub
    Public Property FromCover As CommentsPage
        Get
            Return _FromCover
        End Get
        Set(value As CommentsPage)
            _FromCover = value
        End Set
    End Property
    Public Overrides Function ToString() As String
        ' A certificate without a number shows as "No number" in lists that display objects
        ' through ToString.
        If CertificateNumber IsNot Nothing Then
            Return CertificateNumber
        Else
            Return "No number"
        End If
    End Function
    ''' <summary>
    ''' Redirects a stored file path into the configured forms folder only when the path is not
    ''' Nothing, both folder settings are on and the folder exists; otherwise the path is returned
    ''' unchanged.
    ''' </summary>
    Public Shared Function getRelativeFilePath(local_path As String) As String
        If local_path IsNot Nothing AndAlso UK_Forms_Folder_Use AndAlso UK_Forms_Folder_Use_Relative AndAlso IO.Directory.Exists(UK_Forms_Folder) Then
            Dim FileNeme As String = Path.GetFileName(local_path)
            ' Joins the two by plain concatenation, so the folder setting must end with a
            ' separator; with folder "forms\" and path "old\report.pdf" the result is
            ' "forms\report.pdf".
            Return UK_Forms_Folder & FileNeme
        Else
            Return local_path
        End If
    End Function
End Class
''' <summary>
''' One supporting PDF attached to a certificate, with its description, file path and print choice.
''' </summary>
<Serializable()>
Public Class SupportPDF
    Private _Description As String
    Private _File As String
    ''' <summary>
    ''' Stored inverted, so the default False of a new or older stored instance means the PDF
    ''' prints.
    ''' </summary>
    Private _exclude_print As Boolean
    Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property
    Property File As String
        Get
            Return _File
        End Get
        Set(value As String)
            _File = value
        End Set
    End Property
    ''' <summary>
    ''' Presents the inverted field as a positive flag; setting Print to False stores True in the
    ''' field.
    ''' </summary>
    Property Print As Boolean
        Get
            Return Not _exclude_print
        End Get
        Set(value As Boolean)
            _exclude_print = Not value
        End Set
    End Property
    ''' <summary>
    ''' Copies each public property that can be read and written, here Description, File and Print,
    ''' by looking it up by name on the new instance; values are assigned as they are, not
    ''' deep-copied.
    ''' </summary>
    Function Clone() As SupportPDF
        Dim _clone = New SupportPDF
        For Each p In Me.GetType.GetProperties
            If p.CanRead AndAlso p.CanWrite Then
                _clone.GetType.GetProperty(p.Name).SetValue(_clone, p.GetValue(Me, Nothing), Nothing)
            End If
        Next
        Return _clone
    End Function
End Class
''' <summary>
''' One extra page of titled comment text on a certificate, with a flag for whether it is included.
''' </summary>
<Serializable()>
Public Class CommentsPage
    Private _Comment As String
    Private _Title As String
    ''' <summary>
    ''' Defaults to False, so a new page is not included until Include is set.
    ''' </summary>
    Private _Include As Boolean
    Property Comment As String
        Get
            Return _Comment
        End Get
        Set(value As String)
            _Comment = value
        End Set
    End Property
    Property Title As String
        Get
            Return _Title
        End Get
        Set(value As String)
            _Title = value
        End Set
    End Property
    Property Include As Boolean
        Get
            Return _Include
        End Get
        Set(value As Boolean)
            _Include = value
        End Set
    End Property
    ''' <summary>
    ''' Same reflection copy as SupportPDF.Clone, covering Comment, Title and Include; a property
    ''' added later is copied automatically as long as it has both a getter and a setter.
    ''' </summary>
    Function Clone() As CommentsPage
        Dim _clone = New CommentsPage
        For Each p In Me.GetType.GetProperties
            If p.CanRead AndAlso p.CanWrite Then
                _clone.GetType.GetProperty(p.Name).SetValue(_clone, p.GetValue(Me, Nothing), Nothing)
            End If
        Next
        Return _clone
    End Function
End Class
