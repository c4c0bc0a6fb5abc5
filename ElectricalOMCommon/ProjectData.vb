' Holds one project's settings and report choices in a binary-serializable object, and provides
' shared helpers for the protective-device catalogue and the final circuit type lists. Device
' lookups follow one path: getX calls DeserializeX, which reads the item's file only when it isn't
' yet in the GlobalData dictionaries, registers it through AddX, and then calls getX again with
' fromDeserialization True to stop the recursion. The filtered final circuit type lists are built
' once into GlobalData cache fields and returned as those same lists afterwards. Element statuses
' are saved as one string through serialization callbacks. After a project is read back,
' SetGlobalData must be called, because the GlobalData reference is not part of the stream.
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports ElectricalOMCommon.Data.FinalCircuits
Imports CyriRo

''' <summary>
''' The whole object graph is written by BinaryFormatter. NonSerialized members are skipped.
''' OptionalField members may be missing from older streams, and then they load as False or Nothing.
''' </summary>
<Serializable()>
Public Class ProjectData
    Public Version = 2
    ''' <summary>
    ''' This field is left out of the stream, and BinaryFormatter does not run the constructor. A
    ''' project read from a file therefore has Nothing here until SetGlobalData assigns it.
    ''' </summary>
    <NonSerialized()>
    Private GlobalData As GlobalData

    ''' <summary>
    ''' Restores the GlobalData link after deserialization, because the constructor is not run on
    ''' load.
    ''' </summary>
    Public Sub SetGlobalData(gb As GlobalData)
        GlobalData = gb
    End Sub

    ''' <summary>
    ''' This is the only constructor, so every project created in code gets its GlobalData reference
    ''' here.
    ''' </summary>
    Sub New(gb As GlobalData)
        Me.GlobalData = gb
    End Sub
    Public UseDefaultPDManufacture As Boolean
    Public DefaultPDManufacture As DefaultPDManufacture
    Public LabelSize As LabelSize
    Public CableIDAutoNo As CableIDAutoNo
    ''' <summary>
    ''' SelectivityStudies and ShortCircuitSchenarios have no initializer. They stay Nothing until
    ''' something assigns them.
    ''' </summary>
    Public SelectivityStudies As List(Of SelectivityStudy)
    Public ShortCircuitSchenarios As Dictionary(Of String, ShortCircuitScenario)
    Public ConsumptionProfiles As New Dictionary(Of String, ConsumptionProfile)
    Public ExtraDocumentForReportTite As String = "Extra documents"
    Public ExtraDocumentForReport As New List(Of DocumentForReport)
    Public CurvesWithBreakingTime As Boolean
    Public MobileEOMFile As String
    Public LockPassword As String
    Public LockByName As String
    Public LockNotes As String
    Public ColorGroups As New List(Of ColorGroup)
    Public BoardLabelSettings As BoardLabelInfo
    ''' <summary>
    ''' This list is not serialized, and field initializers are not run on load. After a file is
    ''' read it is Nothing rather than empty. The persisted report selections are the Report* fields
    ''' below.
    ''' </summary>
    <NonSerialized()>
    Public PagesExcludedFromReport As New List(Of String)
    ''' <summary>
    ''' These optional fields let streams written before they existed still load. Code that reads
    ''' the Report* lists must allow for Nothing, and for False in ReportSelectionsSaved.
    ''' </summary>
    <OptionalField>
    Public ReportSelectionsSaved As Boolean
    <OptionalField>
    Public ReportExcludedBoards As List(Of String)
    <OptionalField>
    Public ReportExcludedPages As List(Of String)
    <OptionalField>
    Public ReportExcludedCircuits As List(Of String)
    <OptionalField>
    Public ReportExcludedSelectivityCircuits As List(Of String)
    <OptionalField>
    Public ReportsOrder As List(Of Integer)
    <OptionalField>
    Public ReportFrontPages As List(Of ReportCustomPage)
    <OptionalField>
    Public ReportLastPages As List(Of ReportCustomPage)
    <OptionalField>
    Public ReportAttachedPdfs As List(Of ReportCustomPage)
    <OptionalField>
    Public ArcFlashLabelsHidden As Boolean
    <OptionalField>
    Public SelMarks As SelectivityMarks
    ''' <summary>
    ''' The fields from here through the EAC_ group are stored and reloaded as they stand. Nothing
    ''' in this class reads or checks them.
    ''' </summary>
    Public UpstreamDB_Diversity As Boolean
    Public EAC_16edition_Check As Boolean
    Public EAC_Contractor_NoChanges As Boolean
    Public EAC_EICR_B_Skopos As String
    Public EAC_EICR_G_Owner As String
    Public EAC_EICR_G_Address As String
    Public EAC_EICR_G_date_before As String
    Public EAC_EICR_G_any_hystory As String
    Public EAC_EICR_G_Hystory_from As String
    Public EAC_EICR_G_PremisesType As Integer
    Public EAC_EICR_G_PremisesOther As String
    Public EAC_EICR_G_Age As String
    Public EAC_EICR_G_Alternations As Boolean
    Public EAC_EICR_G_AlternationsYears As String
    Public EAC_EICR_D1 As String
    Public EAC_EICR_D2 As String
    Public EAC_EICR_Z_Check As Boolean
    Public EAC_EICR_Z_txt As String
    Public EAC_EICR_Z_Sat As Integer
    Public EAC_EICR_UseObservations As Boolean
    Public EAC_EICR_Observations As List(Of EMSObservations)
    Public EAC_Sumbit_Client As String
    Public EAC_Sumbit_Tel As String
    Public EAC_Sumbit_Email As String
    Public EAC_Sumbit_Note As String
    Public EAC_Sumbit_IsPV As Boolean
    Public EAC_Sumbit_IsPV_Net As Boolean
    Public EAC_Sumbit_Retest As Boolean
    Public EAC_Sumbit_IsOvertime As Boolean
    Public EAC_Sumbit_IsOvertimeWeekend As Boolean
    Public EAC_Sumbit_ISignElectrician As Boolean


    Public EAC_Sumbit_C1 As Boolean
    Public EAC_Sumbit_C2 As Boolean
    Public EAC_Sumbit_C3 As Boolean
    Public EAC_Sumbit_C4 As Boolean
    Public EAC_Sumbit_C5 As Boolean
    Public EAC_Sumbit_C6 As Boolean
    Public EAC_Sumbit_C7 As Boolean
    Public EAC_Sumbit_CP1 As Boolean
    Public EAC_Sumbit_CP2 As Boolean
    Public EAC_Sumbit_CP3 As Boolean
    Public EAC_Sumbit_CP4 As Boolean
    Public EAC_Sumbit_CP5 As Boolean
    Public EAC_Sumbit_CP6 As Boolean
    Public EAC_Sumbit_CP7 As Boolean
    Public EAC_Sumbit_CP8 As Boolean
    Public EAC_Sumbit_CP9 As Boolean
    Public EAC_Sumbit_CP10 As Boolean
    Public EAC_Sumbit_CP11 As Boolean
    Public EAC_Sumbit_CP12 As Boolean
    Public EAC_Sumbit_CP13 As Boolean
    Public EAC_Sumbit_CP14 As Boolean
    Public EAC_Sumbit_CN1 As Boolean
    Public EAC_Sumbit_CN2 As Boolean
    Public EAC_Sumbit_CN3 As Boolean
    Public EAC_Sumbit_CN4 As Boolean
    Public EAC_Sumbit_CN5 As Boolean
    Public EAC_Sumbit_CN6 As Boolean
    Public EAC_Sumbit_CN7 As Boolean
    Public EAC_Sumbit_CN8 As Boolean
    Public EAC_Sumbit_CN9 As Boolean
    Public EAC_Sumbit_CN10 As Boolean
    Public EAC_Sumbit_CN11 As Boolean
    Public EAC_Sumbit_CN12 As Boolean
    Public EAC_Sumbit_CN13 As Boolean

    Public EAC_UsePVasMain As Boolean
    Public EAC_MainPVDBID As String
    Public GEMCMasters As List(Of GEMCMaster)
    Public GlobalCustomAttributes As Dictionary(Of String, (String, String, Boolean)) 'key,(att,type,active)
    Public ProjectID As String
    Public EEOScenarios As List(Of EEOScenario)
    ''' <summary>
    ''' Certificates is empty for new projects, but a loaded project keeps whatever the stream held.
    ''' That is why RemoveDeletedDBsFromCertificates still checks it for Nothing.
    ''' </summary>
    Public Certificates As New List(Of CertificateBase)
    Public ProjectInfo As New ProjectInfo
    ''' <summary>
    ''' The True defaults on these Main_ fields, and on the other initialized fields, apply only to
    ''' projects built through the constructor. A loaded project keeps the values that were saved.
    ''' </summary>
    Public Main_UseCalcsForFinalCircuits As Boolean = True
    Public Main_UseDiscrimination As Boolean = True
    Public Main_UseCurrentLimiting As Boolean
    Public Main_AutoLayoutMode As Boolean = True
    Public RegulationSet As Boolean
    Public Regulation As GlobalData.EnumRegulation
    Public ExcludeWarningsFromCoverPage As Boolean
    Public ExcludeExisting As Boolean
    Public ExcludeInactive As Boolean
    Public ExcludeBTSectionsFromCableSchedules As Boolean
    Public ShowTopFrame As Boolean = True
    Public ExcludeLengthFromSchedules As Boolean
    Public Main_UseInForDBVDCalcs As Boolean
    Public Main_AFDDsNotRequired As Boolean
    Public ExcludeAdditionalNotesInCableSchedules As Boolean
    Public ExcludeSpareSelectivity As Boolean
    Public ExtraDocPerPage As Boolean
    Public ContainmentSystems As List(Of ContainmentSystem)

    Public TreeMultiSelections As Boolean
    Public ExcludeLengthFromCalcReports As Boolean
    ''' <summary>
    ''' The three MiscCost fields may be Nothing. Their getters below create them on first use, so
    ''' read them through GetMiscCostOverrides, GetMiscCostExcludedGuids and GetMiscCostLocalItems.
    ''' </summary>
    Public MiscCostOverrides As Dictionary(Of String, Hashtable)
    Public MiscCostExcludedGuids As List(Of String)
    Public MiscCostLocalItems As List(Of Hashtable)
    Public Revit_LinkPath As String
    Public Revit_EmptyToSpaces As Boolean
    Public Revit_CompactedMode As Boolean = True
    Public Revit_ExcludeLength As Boolean
    Public Revit_ExcludePoints As Boolean
    Public Revit_ExcludeDescription As Boolean
    Public Revit_ExcludePrefix As Boolean
    Public Revit_ExcludeLoad As Boolean
    Public Revit_ExcludeRating As Boolean
    Public Revit_ExcludeWiring As Boolean
    Public Revit_ExcludePf As Boolean
    Public Revit_HighLightNodes As Boolean
    Public Revit_DisplayID As Boolean
    Public Revit_ExcludeSyncStructure As Boolean
    Public Revit_IncludeLoadDensities As Boolean
    Public Revit_LoadDensitiesAsOne As Boolean
    Public Revit_LoadDensityTypeToSpaceName As Boolean
    Public Revit_ExcludeLocation As Boolean
    Public Revit_ExcludeLoadKind As Boolean
    Public Revit_SyncUsingCommonPlanPrefix As Boolean
    Public Revit_Ways_Slots As Boolean = True
    Public Revit_DisableUndo As Boolean
    Public SaveLicensePower As String
    Public SaveSerialNumber As String
    Public ActiveScenarios As New List(Of ActiveScenario)
    Public EACCertificatesData As New EACCertificatesData

    ''' <summary>
    ''' Maps a symbol type to its default symbol name. Within this class it is written only by
    ''' SetDefaultSymbol.
    ''' </summary>
    Public DefaultSymbolNames As New Dictionary(Of String, String)
    Public ReportsSelected As New Dictionary(Of Integer, Boolean)
    Public Tree_FollowSelected As Boolean = True
    Public Tree_ZoomScale As Integer = 1
    ''' <summary>
    ''' Returns the stored dictionary as it is, with no lazy creation. The result is Nothing for a
    ''' project that never had scenarios assigned.
    ''' </summary>
    Public Function GetScenarionsDic() As Dictionary(Of String, ShortCircuitScenario)
        Return ShortCircuitSchenarios
    End Function
    ''' <summary>
    ''' On the first call this creates the dictionary and stores it in the field, so every later
    ''' caller and the next save share that one instance. The two getters below follow the same
    ''' pattern.
    ''' </summary>
    Public Function GetMiscCostOverrides() As Dictionary(Of String, Hashtable)
        If MiscCostOverrides Is Nothing Then MiscCostOverrides = New Dictionary(Of String, Hashtable)
        Return MiscCostOverrides
    End Function
    Public Function GetMiscCostExcludedGuids() As List(Of String)
        If MiscCostExcludedGuids Is Nothing Then MiscCostExcludedGuids = New List(Of String)
        Return MiscCostExcludedGuids
    End Function

    Public Function GetMiscCostLocalItems() As List(Of Hashtable)
        If MiscCostLocalItems Is Nothing Then MiscCostLocalItems = New List(Of Hashtable)
        Return MiscCostLocalItems
    End Function

    ''' <summary>
    ''' Removes every DB test flagged Deleted from each certificate. Matches are gathered into dbl
    ''' first and removed afterwards, so RemoveDBTest is never called while getDBTests is being
    ''' enumerated. For example, with two of three tests deleted, dbl holds two entries and two
    ''' removals follow. Nothing happens when Certificates is Nothing.
    ''' </summary>
    Public Sub RemoveDeletedDBsFromCertificates()
        If Certificates IsNot Nothing Then
            For Each c In Certificates
                Dim dbl As New List(Of DBTest)
                For Each d In c.getDBTests
                    If d.Deleted Then dbl.Add(d)
                Next
                For Each d In dbl
                    c.RemoveDBTest(d)
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Registers a manufacture by Name, in CustomDeviceManufactures when UserDefined is set and in
    ''' DeviceManufactures otherwise. If an entry with that name already exists, it is kept and the
    ''' new object is dropped without notice.
    ''' </summary>
    Public Shared Sub AddDeviceManufactures(d As Manufacture)
        If d.UserDefined Then
            If Not GlobalData.CustomDeviceManufactures.ContainsKey(d.Name) Then GlobalData.CustomDeviceManufactures.Add(d.Name, d)
        Else
            If Not GlobalData.DeviceManufactures.ContainsKey(d.Name) Then GlobalData.DeviceManufactures.Add(d.Name, d)
        End If
    End Sub
    ''' <summary>
    ''' Reads a manufacture from its own file in the M\ subfolder of the ProtectiveDevices
    ''' directory, but only when neither dictionary has the name yet. With add True, the object is
    ''' registered and then fetched back, so the caller gets the registered instance. With add
    ''' False, a freshly read object is returned without being registered, while one already
    ''' registered is still returned from the dictionaries.
    ''' </summary>
    Public Shared Function DeserializeDeviceManufacture(n As String, Optional add As Boolean = True) As Manufacture
        If Not (GlobalData.DeviceManufactures.ContainsKey(n) OrElse GlobalData.CustomDeviceManufactures.ContainsKey(n)) Then
            Dim dev As Manufacture = DeserializeObject(Directories.Dir.ProtectiveDevices.ToString & "M\" & n)
            If add Then
                AddDeviceManufactures(dev)
            Else
                Return dev
            End If
        End If
        ' Passing True stops getDeviceManufactures from calling back into this method, which would
        ' otherwise recurse without end.
        Return getDeviceManufactures(n, True)
    End Function
    ''' <summary>
    ''' By default this first makes sure the item is loaded. It then checks the built-in dictionary
    ''' before the custom one, so a name found in both resolves to the built-in entry. It throws a
    ''' plain Exception when neither dictionary has the key.
    ''' </summary>
    Public Shared Function getDeviceManufactures(Key As String, Optional fromDeserialization As Boolean = False) As Manufacture
        If fromDeserialization = False Then DeserializeDeviceManufacture(Key)
        If GlobalData.DeviceManufactures.ContainsKey(Key) Then
            Return GlobalData.DeviceManufactures(Key)
        ElseIf GlobalData.CustomDeviceManufactures.ContainsKey(Key) Then
            Return GlobalData.CustomDeviceManufactures(Key)
        End If
        Throw New System.Exception("Device manufacture not found")
    End Function

    '--------------------------------------------------------------

    Public Shared Sub AddDeviceTypes(d As DeviceType)
        ' Types are keyed by Key and split by the UserDefined flag of their
        ' DeviceFamelyManufacure, so a type is filed on the same side as its manufacture. The
        ' first registration under a key wins.
        If d.DeviceFamelyManufacure.UserDefined Then
            If Not GlobalData.CustomDeviceTypes.ContainsKey(d.Key) Then GlobalData.CustomDeviceTypes.Add(d.Key, d)
        Else
            If Not GlobalData.DeviceTypes.ContainsKey(d.Key) Then GlobalData.DeviceTypes.Add(d.Key, d)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same load-once scheme as manufactures, reading from the T\ subfolder. With add True
    ''' it returns the registered instance.
    ''' </summary>
    Public Shared Function DeserializeDeviceType(n As String, Optional add As Boolean = True) As DeviceType
        If Not (GlobalData.DeviceTypes.ContainsKey(n) OrElse GlobalData.CustomDeviceTypes.ContainsKey(n)) Then
            Dim dev As DeviceType = DeserializeObject(Directories.Dir.ProtectiveDevices.ToString & "T\" & n)
            If add Then
                AddDeviceTypes(dev)
            Else
                Return dev
            End If
        End If
        Return getDeviceType(n, True)
    End Function
    ''' <summary>
    ''' Loads on demand unless called from DeserializeDeviceType. It checks DeviceTypes before
    ''' CustomDeviceTypes and throws when the key is in neither.
    ''' </summary>
    Public Shared Function getDeviceType(Key As String, Optional fromDeserialization As Boolean = False) As DeviceType
        If fromDeserialization = False Then DeserializeDeviceType(Key)
        If GlobalData.DeviceTypes.ContainsKey(Key) Then
            Return GlobalData.DeviceTypes(Key)
        ElseIf GlobalData.CustomDeviceTypes.ContainsKey(Key) Then
            Return GlobalData.CustomDeviceTypes(Key)
        End If
        Throw New System.Exception("Device type not found")
    End Function


    '---------------------------------------------------------------

    Public Shared Sub AddDeviceFamely(d As DeviceFamely)
        ' A family goes to CustomDeveFamelies or DeviceFamelies according to the UserDefined flag
        ' found two levels up, through its DeviceType.
        If d.DeviceType.DeviceFamelyManufacure.UserDefined Then
            If Not GlobalData.CustomDeviceFamelies.ContainsKey(d.Key) Then GlobalData.CustomDeviceFamelies.Add(d.Key, d)
        Else
            If Not GlobalData.DeviceFamelies.ContainsKey(d.Key) Then GlobalData.DeviceFamelies.Add(d.Key, d)
        End If
    End Sub
    ''' <summary>
    ''' Reads a family from the F\ subfolder when it is not yet registered. DeserializeDeviceIn
    ''' reaches individual devices through this method, taking them from the loaded family's
    ''' _DeviceIns.
    ''' </summary>
    Public Shared Function DeserializeDeviceFamely(n As String, Optional add As Boolean = True) As DeviceFamely
        If Not (GlobalData.DeviceFamelies.ContainsKey(n) OrElse GlobalData.CustomDeviceFamelies.ContainsKey(n)) Then
            Dim dev As DeviceFamely = DeserializeObject(Directories.Dir.ProtectiveDevices.ToString & "F\" & n)
            If add Then
                AddDeviceFamely(dev)
            Else
                Return dev
            End If
        End If
        Return getDeviceFamely(n, True)
    End Function
    ''' <summary>
    ''' Uses the same order as the other getters: built-in first, custom second, and an exception
    ''' when the key is absent from both.
    ''' </summary>
    Public Shared Function getDeviceFamely(Key As String, Optional fromDeserialization As Boolean = False) As DeviceFamely

        If fromDeserialization = False Then DeserializeDeviceFamely(Key)
        If GlobalData.DeviceFamelies.ContainsKey(Key) Then
            Return GlobalData.DeviceFamelies(Key)
        ElseIf GlobalData.CustomDeviceFamelies.ContainsKey(Key) Then
            Return GlobalData.CustomDeviceFamelies(Key)
        End If
        Throw New System.Exception("Device famely not found")
    End Function
    '---------------------------------------------

    Public Shared Sub AddDeviceIn(d As DeviceIn)
        ' The dictionary for a device is chosen by the UserDefined flag of the manufacture reached
        ' through its parent family and type.
        If d.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.UserDefined Then
            If Not GlobalData.CustomDeviceIns.ContainsKey(d.Key) Then GlobalData.CustomDeviceIns.Add(d.Key, d)
        Else
            If Not GlobalData.DeviceIns.ContainsKey(d.Key) Then GlobalData.DeviceIns.Add(d.Key, d)
        End If
    End Sub

    ''' <summary>
    ''' Makes sure device n is registered by loading its whole family. GlobalData.DeviceFamilyDic
    ''' maps the device key to a family key. DeserializeDeviceFamely then loads or fetches that
    ''' family, and _DeviceIns(n) takes the device out of it.
    ''' </summary>
    Public Shared Function DeserializeDeviceIn(n As String, Optional add As Boolean = True) As DeviceIn
        ' When the flag is set and the device is to be registered, the check, the family load and
        ' the add all run inside one lock on DeviceIns. Within this branch, a second caller for
        ' the same key finds it present and reads no file.
        If GlobalData._flag_thread_safe_prodectivedevice_deserialization AndAlso add Then
            SyncLock GlobalData.DeviceIns
                If Not (GlobalData.DeviceIns.ContainsKey(n) OrElse GlobalData.CustomDeviceIns.ContainsKey(n)) Then
                    Dim d = DeserializeDeviceFamely(GlobalData.DeviceFamilyDic(n), add)._DeviceIns(n)
                    If add Then
                        AddDeviceIn(d)
                    Else
                        Return d
                    End If
                End If
            End SyncLock
        Else
            ' Otherwise the family is read outside any lock, so two threads may both load it. The
            ' key is checked again under the lock, so only the first thread adds the device. With
            ' add False, the device is returned without being registered.
            If Not (GlobalData.DeviceIns.ContainsKey(n) OrElse GlobalData.CustomDeviceIns.ContainsKey(n)) Then
                Dim d = DeserializeDeviceFamely(GlobalData.DeviceFamilyDic(n), add)._DeviceIns(n)
                If add Then
                    SyncLock GlobalData.DeviceIns
                        If Not (GlobalData.DeviceIns.ContainsKey(n) OrElse GlobalData.CustomDeviceIns.ContainsKey(n)) Then
                            AddDeviceIn(d)
                        End If
                    End SyncLock
                Else
                    Return d
                End If
            End If
        End If
        ' This is reached when the device was already present or has just been added. Passing True
        ' keeps getDeviceIn from calling back here.
        Return getDeviceIn(n, True)
    End Function

    ''' <summary>
    ''' Returns a default device id. When IsASNZS3000 is on and ASNZSGenericDeviceIds is loaded, it
    ''' looks up the key asnzsFamily &amp; "|" &amp; rating and returns the mapped id. In every
    ''' other case, including a key with no entry, it returns genericId unchanged.
    ''' </summary>
    Private Shared Function DefaultDeviceId(genericId As String, asnzsFamily As String, rating As String) As String
        If GlobalData.IsASNZS3000 AndAlso GlobalData.ASNZSGenericDeviceIds IsNot Nothing Then
            Dim id As String = Nothing
            If GlobalData.ASNZSGenericDeviceIds.TryGetValue(asnzsFamily & "|" & rating, id) Then Return id
        End If
        Return genericId
    End Function

    ''' <summary>
    ''' With IsASNZS3000 on, the lookup key here is "AS/NZS 60898 10kA MCB Type C|6". If that key
    ''' has no mapping, the fixed generic id below is returned.
    ''' </summary>
    Public Shared Function DefaultDeviceIdSC() As String
        Return DefaultDeviceId(
            "D974045FD52292B4A1FDA04",
            "AS/NZS 60898 10kA MCB Type C", "6")
    End Function

    Public Shared Function DefaultDeviceIdRCD() As String
        Return DefaultDeviceId(
            "FD380D095F595E4B28AD5D78",
            "AS/NZS 61008 RCD 30mA Instant", "32")
    End Function

    ''' <summary>
    ''' Works the same way as the RCD default, with rating "32". Only the family string and the
    ''' fallback id differ.
    ''' </summary>
    Public Shared Function DefaultDeviceIdRCCB() As String
        Return DefaultDeviceId(
            "ECAD3FECE84C455621CB6AC7",
            "RCCB 30mA Instant", "32")
    End Function

    ''' <summary>
    ''' Here the caller supplies the fallback id, and the lookup key ends in "|80".
    ''' </summary>
    Public Shared Function DefaultDeviceIdServiceFuse(genericId As String) As String
        Return DefaultDeviceId(
            genericId,
            "AS/NZS 60269 gG fuses (AS/NZS 3000 Table 8.1)", "80")
    End Function
    ''' <summary>
    ''' Entry point for device lookup. By default it loads the device's family through
    ''' DeserializeDeviceIn, so the first request for a key may read a file. It checks DeviceIns
    ''' before CustomDeviceIns and throws when the key is in neither.
    ''' </summary>
    Public Shared Function getDeviceIn(Key As String, Optional fromDeserialization As Boolean = False) As DeviceIn
        If fromDeserialization = False Then DeserializeDeviceIn(Key)
        If GlobalData.DeviceIns.ContainsKey(Key) Then
            Return GlobalData.DeviceIns(Key)
        ElseIf GlobalData.CustomDeviceIns.ContainsKey(Key) Then
            Return GlobalData.CustomDeviceIns(Key)
        End If
        Throw New System.Exception("Device not found")
    End Function

    ''' <summary>
    ''' Registers a manufacture and its whole tree at once, walking types, then families, then
    ''' devices. Each Add call skips keys that are already present, so a second call for the same
    ''' manufacture adds nothing new.
    ''' </summary>
    Public Shared Sub InitDeviceManufacture(m As Manufacture)
        AddDeviceManufactures(m)
        For Each t In m.DeviceTypesList
            AddDeviceTypes(t)
            For Each f In t.DeviceFamelyList
                AddDeviceFamely(f)
                For Each d In f.DeviceInList
                    AddDeviceIn(d)
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Converts backslashes to the platform's directory separator, so the M\, T\ and F\ paths
    ''' resolve on any system. The file is opened read-only with FileShare.Read, so other readers
    ''' are not blocked. Deserialize returns whatever object graph the file holds, and callers
    ''' convert it to the type they expect. A missing file raises FileNotFoundException when the
    ''' FileStream is created.
    ''' </summary>
    Public Shared Function DeserializeObject(ByVal dir As String) As Object
        Dim binFormatter As New BinaryFormatter
        Dim fl As System.IO.Stream = New System.IO.FileStream(dir.Replace("\"c, IO.Path.DirectorySeparatorChar), System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
        DeserializeObject = binFormatter.Deserialize(fl)
        fl.Close()
    End Function
    ''' <summary>
    ''' Looks up id and phase in the built-in FinalCircuitTypes first, then falls back to
    ''' CustomFinalCircuitTypes. Returns Nothing when neither has a match.
    ''' </summary>
    Public Shared Function GetFinalCircuitType(id As String, phase As Integer) As Data.FinalCircuits.FinalCircuitType
        Dim ft = CType(GlobalData.FinalCircuitTypes.GetFinalCircuitType(id, phase), FinalCircuitType)
        If ft Is Nothing Then ft = CType(GlobalData.CustomFinalCircuitTypes.GetFinalCircuitType(id, phase), FinalCircuitType)
        Return ft
    End Function
    ''' <summary>
    ''' Uses the same two-step lookup but returns only Description. With no match, ft is Nothing and
    ''' reading Description throws NullReferenceException.
    ''' </summary>
    Public Function getElementDescription(ID As String, Phase As String) As String
        Dim ft = CType(GlobalData.FinalCircuitTypes.GetFinalCircuitType(ID, Phase), FinalCircuitType)
        If ft Is Nothing Then ft = CType(GlobalData.CustomFinalCircuitTypes.GetFinalCircuitType(ID, Phase), FinalCircuitType)
        Return ft.Description
    End Function

    Public Sub InitGlobalCustomAttributes()

    End Sub

    ''' <summary>
    ''' Builds the single-phase selection list once into the GlobalData._spHt cache and returns that
    ''' same list on later calls. A change to CoreRegulation after the first read has no effect
    ''' until _spHt is set back to Nothing. The list starts from built-in plus custom types and
    ''' drops PFC and PV panel types. For any CoreRegulation other than BS7671 it also drops ring
    ''' socket-outlet circuits and lighting with gear losses.
    ''' </summary>
    Public ReadOnly Property SinglePhaseFinalCircuitTypes As List(Of Data.FinalCircuits.FinalCircuitType)
        Get

            If GlobalData._spHt Is Nothing Then
                GlobalData._spHt = New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.SinglePhaseFinalCircuitTypes)
                If GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes.Count > 0 Then
                    GlobalData._spHt.AddRange(GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes)
                End If
                ' Removals are collected here and applied after the loop, because removing from
                ' _spHt during For Each would throw InvalidOperationException. A type can be added
                ' to toRem twice, here and in AdjustTypeForNEC; the second Remove finds nothing
                ' and simply returns False.
                Dim toRem As New List(Of FinalCircuitType)
                For Each f In GlobalData._spHt
                    If f.IsPFC OrElse f.IsPVPanel Then
                        toRem.Add(f)
                    ElseIf GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.BS7671 Then
                        If f.RingCircuit AndAlso f.DiversityCategory = FinalCircuitType.EnumDiversityCategories.SocketOutlets Then
                            toRem.Add(f)
                        ElseIf f.LightingWithGearLosses Then
                            toRem.Add(f)
                        End If
                    End If

                    ' This runs for every type, including ones already marked for removal, and
                    ' rewrites their Description in place.
                    If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
                        AdjustTypeForNEC(f, toRem)
                    End If
                Next

                For Each t1 In toRem
                    GlobalData._spHt.Remove(t1)
                Next

                ' Releases the spare capacity left by the removals, since this list stays cached.
                GlobalData._spHt.TrimExcess()
            End If


            Return GlobalData._spHt
        End Get

    End Property
    ''' <summary>
    ''' Rewrites a type's Description into NEC_USA wording and marks CookingApplianceWithSocket
    ''' types for removal through torem. The change is made on the FinalCircuitType object itself,
    ''' which the cached lists share with GlobalData.FinalCircuitTypes, so every lookup sees the new
    ''' text. For example, "Sockets (EN 60309-2)" becomes "Receptacle " with the trailing space
    ''' kept. A second pass finds nothing left to replace, so several lists can run this over the
    ''' same objects.
    ''' </summary>
    Public Sub AdjustTypeForNEC(t As Data.FinalCircuits.FinalCircuitType, ByRef torem As List(Of FinalCircuitType))
        t.Description = t.Description.Replace("Socket-outlet radial circuit", "Receptacle")
        t.Description = t.Description.Replace("Socket outlet", "Receptacle")
        t.Description = t.Description.Replace("Sockets", "Receptacle")
        t.Description = t.Description.Replace("(EN 60309-2)", "")
        t.Description = t.Description.Replace("(EN 60204)", "")
        If t.DiversityCategory = FinalCircuitType.EnumDiversityCategories.CookingApplianceWithSocket Then
            torem.Add(t)
        End If
    End Sub

    ''' <summary>
    ''' Returns all built-in plus custom single-phase types with no filtering. Unlike the other
    ''' lists, it builds a fresh list on every call and caches nothing.
    ''' </summary>
    Public ReadOnly Property SinglePhaseFinalCircuitTypesAll As List(Of Data.FinalCircuits.FinalCircuitType)
        Get
            Dim l As New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.SinglePhaseFinalCircuitTypes)
            If GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes.Count > 0 Then
                l.AddRange(GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes)
            End If
            Return l
        End Get

    End Property
    ''' <summary>
    ''' Three-phase version of SinglePhaseFinalCircuitTypes, cached in _tpHt. Only PFC and PV panel
    ''' types are dropped, with no filter that depends on BS7671. NEC_USA rewriting still applies.
    ''' </summary>
    Public ReadOnly Property ThreePhaseFinalCircuitTypes As List(Of Data.FinalCircuits.FinalCircuitType)
        Get

            If GlobalData._tpHt Is Nothing Then
                GlobalData._tpHt = New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.ThreePhaseFinalCircuitTypes)
                If GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes.Count > 0 Then
                    GlobalData._tpHt.AddRange(GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes)
                End If
                Dim toRem As New List(Of FinalCircuitType)
                For Each f In GlobalData._tpHt
                    If f.IsPFC OrElse f.IsPVPanel Then
                        toRem.Add(f)
                    End If
                    If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
                        AdjustTypeForNEC(f, toRem)
                    End If
                Next

                For Each t1 In toRem
                    GlobalData._tpHt.Remove(t1)
                Next
                GlobalData._tpHt.TrimExcess()
            End If


            Return GlobalData._tpHt
        End Get

    End Property
    ''' <summary>
    ''' Works like SinglePhaseFinalCircuitTypes but also removes spare types. It is cached
    ''' separately in _spHtNoSpare, so both lists can be used side by side.
    ''' </summary>
    Public ReadOnly Property SinglePhaseFinalCircuitTypesNoSpare As List(Of Data.FinalCircuits.FinalCircuitType)
        Get


            If GlobalData._spHtNoSpare Is Nothing Then
                GlobalData._spHtNoSpare = New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.SinglePhaseFinalCircuitTypes)
                If GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes.Count > 0 Then
                    GlobalData._spHtNoSpare.AddRange(GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes)
                End If
                Dim toRem As New List(Of FinalCircuitType)
                For Each f In GlobalData._spHtNoSpare
                    If f.IsPFC OrElse f.IsSpare OrElse f.IsPVPanel Then
                        toRem.Add(f)
                    ElseIf GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.BS7671 Then
                        If f.RingCircuit AndAlso f.DiversityCategory = FinalCircuitType.EnumDiversityCategories.SocketOutlets Then
                            toRem.Add(f)
                        ElseIf f.LightingWithGearLosses Then
                            toRem.Add(f)
                        End If
                    End If

                    If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
                        AdjustTypeForNEC(f, toRem)
                    End If
                Next

                For Each t1 In toRem
                    GlobalData._spHtNoSpare.Remove(t1)
                Next
                GlobalData._spHtNoSpare.TrimExcess()
            End If


            Return GlobalData._spHtNoSpare
        End Get

    End Property
    ''' <summary>
    ''' Three-phase list without PFC, spare or PV panel types, cached in _tpHtNoSpare. NEC_USA
    ''' rewriting runs as in the other general lists.
    ''' </summary>
    Public ReadOnly Property ThreePhaseFinalCircuitTypesNoSpare As List(Of Data.FinalCircuits.FinalCircuitType)
        Get



            If GlobalData._tpHtNoSpare Is Nothing Then
                GlobalData._tpHtNoSpare = New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.ThreePhaseFinalCircuitTypes)
                If GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes.Count > 0 Then
                    GlobalData._tpHtNoSpare.AddRange(GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes)
                End If
                Dim toRem As New List(Of FinalCircuitType)
                For Each f In GlobalData._tpHtNoSpare
                    If f.IsPFC OrElse f.IsSpare OrElse f.IsPVPanel Then toRem.Add(f)
                    If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
                        AdjustTypeForNEC(f, toRem)
                    End If
                Next

                For Each t1 In toRem
                    GlobalData._tpHtNoSpare.Remove(t1)
                Next
                GlobalData._tpHtNoSpare.TrimExcess()
            End If


            Return GlobalData._tpHtNoSpare
        End Get

    End Property

    ''' <summary>
    ''' Keeps only IsMotor types from the built-in and custom single-phase types, cached in
    ''' _OnlyMotorsListSinglePhase. No NEC_USA rewriting happens here, but descriptions may already
    ''' have been changed by another list that shares the same objects.
    ''' </summary>
    Public ReadOnly Property OnlyMotorsListSinglePhase As List(Of Data.FinalCircuits.FinalCircuitType)
        Get
            If GlobalData._OnlyMotorsListSinglePhase Is Nothing Then
                GlobalData._OnlyMotorsListSinglePhase = New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.SinglePhaseFinalCircuitTypes)
                If GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes.Count > 0 Then
                    GlobalData._OnlyMotorsListSinglePhase.AddRange(GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes)
                End If
                Dim toRem As New List(Of FinalCircuitType)
                For Each f In GlobalData._OnlyMotorsListSinglePhase
                    If Not f.IsMotor Then
                        toRem.Add(f)
                    End If
                Next

                For Each t1 In toRem
                    GlobalData._OnlyMotorsListSinglePhase.Remove(t1)
                Next
                GlobalData._OnlyMotorsListSinglePhase.TrimExcess()
            End If


            Return GlobalData._OnlyMotorsListSinglePhase
        End Get

    End Property
    ''' <summary>
    ''' Three-phase list of IsMotor types only, cached in _OnlyMotorsListThreePhase.
    ''' </summary>
    Public ReadOnly Property OnlyMotorsListThreePhase As List(Of Data.FinalCircuits.FinalCircuitType)
        Get

            If GlobalData._OnlyMotorsListThreePhase Is Nothing Then
                GlobalData._OnlyMotorsListThreePhase = New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.ThreePhaseFinalCircuitTypes)
                If GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes.Count > 0 Then
                    GlobalData._OnlyMotorsListThreePhase.AddRange(GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes)
                End If
                Dim toRem As New List(Of FinalCircuitType)
                For Each f In GlobalData._OnlyMotorsListThreePhase
                    If Not f.IsMotor Then
                        toRem.Add(f)
                    End If
                Next
                For Each t1 In toRem
                    GlobalData._OnlyMotorsListThreePhase.Remove(t1)
                Next
                GlobalData._OnlyMotorsListThreePhase.TrimExcess()
            End If


            Return GlobalData._OnlyMotorsListThreePhase
        End Get

    End Property

    ''' <summary>
    ''' Keeps only IsPVPanel types, which are exactly the ones the general lists remove. Cached in
    ''' _OnlyRenewablesListSinglePhase.
    ''' </summary>
    Public ReadOnly Property OnlyRenewablesListSinglePhase As List(Of Data.FinalCircuits.FinalCircuitType)
        Get
            If GlobalData._OnlyRenewablesListSinglePhase Is Nothing Then
                GlobalData._OnlyRenewablesListSinglePhase = New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.SinglePhaseFinalCircuitTypes)
                If GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes.Count > 0 Then
                    GlobalData._OnlyRenewablesListSinglePhase.AddRange(GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes)
                End If
                Dim toRem As New List(Of FinalCircuitType)
                For Each f In GlobalData._OnlyRenewablesListSinglePhase
                    If Not f.IsPVPanel Then
                        toRem.Add(f)
                    End If
                Next

                For Each t1 In toRem
                    GlobalData._OnlyRenewablesListSinglePhase.Remove(t1)
                Next
                GlobalData._OnlyRenewablesListSinglePhase.TrimExcess()
            End If


            Return GlobalData._OnlyRenewablesListSinglePhase
        End Get

    End Property
    ''' <summary>
    ''' Three-phase list of IsPVPanel types only, cached in _OnlyRenewablesListThreePhase.
    ''' </summary>
    Public ReadOnly Property OnlyRenewablesListThreePhase As List(Of Data.FinalCircuits.FinalCircuitType)
        Get
            If GlobalData._OnlyRenewablesListThreePhase Is Nothing Then
                GlobalData._OnlyRenewablesListThreePhase = New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.ThreePhaseFinalCircuitTypes)
                If GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes.Count > 0 Then
                    GlobalData._OnlyRenewablesListThreePhase.AddRange(GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes)
                End If
                Dim toRem As New List(Of FinalCircuitType)
                For Each f In GlobalData._OnlyRenewablesListThreePhase
                    If Not f.IsPVPanel Then
                        toRem.Add(f)
                    End If
                Next

                For Each t1 In toRem
                    GlobalData._OnlyRenewablesListThreePhase.Remove(t1)
                Next
                GlobalData._OnlyRenewablesListThreePhase.TrimExcess()
            End If


            Return GlobalData._OnlyRenewablesListThreePhase
        End Get

    End Property

    ''' <summary>
    ''' Keeps types whose DiversityCategory is SocketOutlets. There is no regulation-based filter,
    ''' so ring socket-outlet circuits stay here even when SinglePhaseFinalCircuitTypes drops them.
    ''' </summary>
    Public ReadOnly Property OnlySocketsListSinglePhase As List(Of Data.FinalCircuits.FinalCircuitType)
        Get


            If GlobalData._OnlySocketsListSinglePhase Is Nothing Then
                GlobalData._OnlySocketsListSinglePhase = New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.SinglePhaseFinalCircuitTypes)
                If GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes.Count > 0 Then
                    GlobalData._OnlySocketsListSinglePhase.AddRange(GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes)
                End If
                Dim toRem As New List(Of FinalCircuitType)
                For Each f In GlobalData._OnlySocketsListSinglePhase
                    If f.DiversityCategory <> FinalCircuitType.EnumDiversityCategories.SocketOutlets Then
                        toRem.Add(f)
                    End If
                Next

                For Each t1 In toRem
                    GlobalData._OnlySocketsListSinglePhase.Remove(t1)
                Next
                GlobalData._OnlySocketsListSinglePhase.TrimExcess()
            End If


            Return GlobalData._OnlySocketsListSinglePhase
        End Get

    End Property
    ''' <summary>
    ''' Three-phase list of SocketOutlets types only, cached in _OnlySocketsListThreePhase.
    ''' </summary>
    Public ReadOnly Property OnlySocketsListThreePhase As List(Of Data.FinalCircuits.FinalCircuitType)
        Get
            If GlobalData._OnlySocketsListThreePhase Is Nothing Then
                GlobalData._OnlySocketsListThreePhase = New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.ThreePhaseFinalCircuitTypes)
                If GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes.Count > 0 Then
                    GlobalData._OnlySocketsListThreePhase.AddRange(GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes)
                End If
                Dim toRem As New List(Of FinalCircuitType)
                For Each f In GlobalData._OnlySocketsListThreePhase
                    If f.DiversityCategory <> FinalCircuitType.EnumDiversityCategories.SocketOutlets Then
                        toRem.Add(f)
                    End If
                Next
                For Each t1 In toRem
                    GlobalData._OnlySocketsListThreePhase.Remove(t1)
                Next
                GlobalData._OnlySocketsListThreePhase.TrimExcess()
            End If
            Return GlobalData._OnlySocketsListThreePhase
        End Get

    End Property

    ''' <summary>
    ''' Keeps a type when its DiversityCategory is NotSelected or when RequiresRCDForDC is set. A
    ''' type is removed only when it has some other category and RequiresRCDForDC is False.
    ''' </summary>
    Public ReadOnly Property OnlyLightsListSinglePhase As List(Of Data.FinalCircuits.FinalCircuitType)
        Get

            If GlobalData._OnlyLightsListSinglePhase Is Nothing Then
                GlobalData._OnlyLightsListSinglePhase = New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.SinglePhaseFinalCircuitTypes)
                If GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes.Count > 0 Then
                    GlobalData._OnlyLightsListSinglePhase.AddRange(GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes)
                End If
                Dim toRem As New List(Of FinalCircuitType)
                For Each f In GlobalData._OnlyLightsListSinglePhase
                    If f.DiversityCategory <> FinalCircuitType.EnumDiversityCategories.NotSelected AndAlso Not f.RequiresRCDForDC Then
                        toRem.Add(f)
                    End If
                Next

                For Each t1 In toRem
                    GlobalData._OnlyLightsListSinglePhase.Remove(t1)
                Next
                GlobalData._OnlyLightsListSinglePhase.TrimExcess()
            End If


            Return GlobalData._OnlyLightsListSinglePhase
        End Get

    End Property
    ''' <summary>
    ''' The three-phase version keeps only DiversityCategory NotSelected and ignores
    ''' RequiresRCDForDC.
    ''' </summary>
    Public ReadOnly Property OnlyLightsListThreePhase As List(Of Data.FinalCircuits.FinalCircuitType)
        Get
            If GlobalData._OnlyLightsListThreePhase Is Nothing Then
                GlobalData._OnlyLightsListThreePhase = New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.ThreePhaseFinalCircuitTypes)
                If GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes.Count > 0 Then
                    GlobalData._OnlyLightsListThreePhase.AddRange(GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes)
                End If
                Dim toRem As New List(Of FinalCircuitType)
                For Each f In GlobalData._OnlyLightsListThreePhase
                    If Not f.DiversityCategory = FinalCircuitType.EnumDiversityCategories.NotSelected Then
                        toRem.Add(f)
                    End If
                Next

                For Each t1 In toRem
                    GlobalData._OnlyLightsListThreePhase.Remove(t1)
                Next
                GlobalData._OnlyLightsListThreePhase.TrimExcess()
            End If
            Return GlobalData._OnlyLightsListThreePhase
        End Get

    End Property
    ''' <summary>
    ''' Removes PFC, spare and PV panel types, plus those whose DiversityCategory is NotSelected or
    ''' SocketOutlets. Types in every other category stay.
    ''' </summary>
    Public ReadOnly Property OtherFinalCircuitsListSinglePhase As List(Of Data.FinalCircuits.FinalCircuitType)
        Get

            If GlobalData._OtherFinalCircuitsListSinglePhase Is Nothing Then
                GlobalData._OtherFinalCircuitsListSinglePhase = New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.SinglePhaseFinalCircuitTypes)
                If GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes.Count > 0 Then
                    GlobalData._OtherFinalCircuitsListSinglePhase.AddRange(GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes)
                End If
                Dim toRem As New List(Of FinalCircuitType)
                For Each f In GlobalData._OtherFinalCircuitsListSinglePhase
                    If f.IsPFC OrElse f.IsSpare OrElse f.IsPVPanel OrElse f.DiversityCategory = FinalCircuitType.EnumDiversityCategories.NotSelected _
                        OrElse f.DiversityCategory = FinalCircuitType.EnumDiversityCategories.SocketOutlets Then
                        toRem.Add(f)
                    End If
                Next

                For Each t1 In toRem
                    GlobalData._OtherFinalCircuitsListSinglePhase.Remove(t1)
                Next
                GlobalData._OtherFinalCircuitsListSinglePhase.TrimExcess()
            End If


            Return GlobalData._OtherFinalCircuitsListSinglePhase
        End Get

    End Property
    ''' <summary>
    ''' The three-phase version removes only the Lighting and SocketOutlets categories, so
    ''' NotSelected, PFC, spare and PV panel types stay in it. Or evaluates both comparisons, which
    ''' changes nothing here.
    ''' </summary>
    Public ReadOnly Property OtherFinalCircuitsListThreePhase As List(Of Data.FinalCircuits.FinalCircuitType)
        Get

            If GlobalData._OtherFinalCircuitsListThreePhase Is Nothing Then
                GlobalData._OtherFinalCircuitsListThreePhase = New List(Of Data.FinalCircuits.FinalCircuitType)(GlobalData.FinalCircuitTypes.ThreePhaseFinalCircuitTypes)
                If GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes.Count > 0 Then
                    GlobalData._OtherFinalCircuitsListThreePhase.AddRange(GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes)
                End If
                Dim toRem As New List(Of FinalCircuitType)
                For Each f In GlobalData._OtherFinalCircuitsListThreePhase
                    If f.DiversityCategory = FinalCircuitType.EnumDiversityCategories.Lighting Or f.DiversityCategory = FinalCircuitType.EnumDiversityCategories.SocketOutlets Then
                        toRem.Add(f)
                    End If
                Next

                For Each t1 In toRem
                    GlobalData._OtherFinalCircuitsListThreePhase.Remove(t1)
                Next
                GlobalData._OtherFinalCircuitsListThreePhase.TrimExcess()
            End If


            Return GlobalData._OtherFinalCircuitsListThreePhase
        End Get

    End Property

    ''' <summary>
    ''' Inserts or replaces the entry for type, so each type has at most one default symbol name.
    ''' </summary>
    Public Sub SetDefaultSymbol(type As String, name As String)
        If DefaultSymbolNames.ContainsKey(type) Then
            DefaultSymbolNames(type) = name
        Else
            DefaultSymbolNames.Add(type, name)
        End If
    End Sub

    ' Serialized as a single string to avoid reordering existing fields in the
    ' stream. nothing => use the factory defaults (see GetElementStatuses).
    <OptionalField>
    Private ElStatusesData As String

    ''' <summary>
    ''' This field is not serialized directly. Its contents travel through ElStatusesData by way of
    ''' the two callbacks below.
    ''' </summary>
    <NonSerialized()>
    Private _elementStatuses As List(Of ElementStatus)
    ''' <summary>
    ''' A plain get and set. Assigning here does not update ElStatusesData, which is refreshed only
    ''' when the object is serialized. The getter can return Nothing, whereas GetElementStatuses
    ''' fills in the defaults.
    ''' </summary>
    Public Property ElementStatuses As List(Of ElementStatus)
        Get
            Return _elementStatuses
        End Get
        Set(value As List(Of ElementStatus))
            _elementStatuses = value
        End Set
    End Property

    ''' <summary>
    ''' Runs just before BinaryFormatter writes the object, so the stream holds the list as it
    ''' stands at save time. A Nothing list is saved as Nothing.
    ''' </summary>
    <OnSerializing>
    Private Sub _elementStatusesToData(context As StreamingContext)
        ElStatusesData = If(_elementStatuses Is Nothing, Nothing, ElementStatus.ToData(_elementStatuses))
    End Sub

    ''' <summary>
    ''' Runs after all fields are read. When ElStatusesData is Nothing or empty, as it is when the
    ''' optional field was absent, _elementStatuses stays Nothing and GetElementStatuses supplies
    ''' the defaults on first use.
    ''' </summary>
    <OnDeserialized>
    Private Sub _elementStatusesFromData(context As StreamingContext)
        _elementStatuses = If(String.IsNullOrEmpty(ElStatusesData), Nothing, ElementStatus.FromData(ElStatusesData))
    End Sub

    ' Older files carry no statuses at all, so they load from the defaults.
    Public Function GetElementStatuses() As List(Of ElementStatus)
        ' The defaults are stored in the field, so edits made to the returned list are kept and
        ' written on the next save.
        If _elementStatuses Is Nothing Then _elementStatuses = ElementStatus.Defaults()
        Return _elementStatuses
    End Function

    ''' <summary>
    ''' Id 0 means no status and returns Nothing without searching. Any other id not in the list
    ''' also returns Nothing. Calling this may create the default list.
    ''' </summary>
    Public Function FindElementStatus(id As Integer) As ElementStatus
        If id = 0 Then Return Nothing
        For Each s In GetElementStatuses()
            If s.Id = id Then Return s
        Next
        Return Nothing
    End Function

    ' Next free id for a user-added status (always >= 4, past the legacy ids).
    Public Function NextElementStatusId() As Integer
        ' Starting at 3 sets the floor of the result. For ids 1, 2 and 3 the result is 4; for 1,
        ' 2, 3 and 7 it is 8; for an empty list it is 4. Gaps below the highest id are never
        ' reused.
        Dim highest As Integer = 3
        For Each s In GetElementStatuses()
            highest = Math.Max(highest, s.Id)
        Next
        Return highest + 1
    End Function
End Class
