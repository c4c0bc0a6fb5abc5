''' <summary>
''' Holds the application-wide settings, data-file paths and reference-data caches as Shared fields,
''' plus a per-instance map from main-window objects to their ProjectData. Most of the regulation
''' helpers near the top read CoreRegulation, so changing that field switches RCD checks, the
''' voltage factor and curve choices together. Reference data arrives in several ways:
''' FinalCircuitTypes is read during type initialization and rebuilt by ReloadFinalCircuitTypes,
''' which also empties the derived lists; the load-type files are cached on first request;
''' discrimination tables are pulled from disk one device pair at a time; and busbars are read once
''' by InitBusbars. InitElements writes the default final-circuit types file from built-in data.
''' </summary>
Public Class GlobalData

    ''' <summary>
    ''' Win32 call from user32. The memory trace passes flag 0 to get the GDI object count and flag
    ''' 1 to get the USER object count for the current process handle.
    ''' </summary>
    Private Declare Function GetGuiResources Lib "user32.dll" (hProcess As IntPtr, uiFlags As UInteger) As UInteger

    ''' <summary>
    ''' True only when the core family is BS7671 and the edition is _18th or _18th2026. The BS7671
    ''' aliases in EnumCoreRegulation share its value, so a CoreRegulation set to UK or BS also
    ''' passes. With _17th or _16th the result is False.
    ''' </summary>
    Public Shared Function IsAny18thEdition() As Boolean
        Return CoreRegulation = EnumCoreRegulation.BS7671 AndAlso
           (Regulation = EnumRegulation._18th2026 OrElse
            Regulation = EnumRegulation._18th)
    End Function

    ''' <summary>
    ''' AS/NZS 3000 counts as part of the IEC family here. Code gated on this therefore returns True
    ''' for both IEC60364 and AS_NZS3000, and also for alias names with those values such as IEC or
    ''' NZ.
    ''' </summary>
    Public Shared Function IsIECFamily() As Boolean
        Return CoreRegulation = EnumCoreRegulation.IEC60364 OrElse
               CoreRegulation = EnumCoreRegulation.AS_NZS3000
    End Function

    ''' <summary>
    ''' Other helpers build on this single test: ZsVoltageFactor, CheckRCDTypeAC, RCDTypeACWarning
    ''' and UseMeanCurve. Any alias equal to AS_NZS3000 matches it.
    ''' </summary>
    Public Shared Function IsASNZS3000() As Boolean
        Return CoreRegulation = EnumCoreRegulation.AS_NZS3000
    End Function

    ''' <summary>
    ''' Returns 1.0 under AS/NZS 3000 and 0.95 for every other core regulation, including IEC and
    ''' NEC, not only for BS 7671 editions.
    ''' </summary>
    Public Shared Function ZsVoltageFactor() As Double
        If IsASNZS3000() Then Return 1.0
        Return 0.95 '18th Edition (default)
    End Function

    ''' <summary>
    ''' Decides whether a type AC RCD is flagged. Under AS/NZS 3000 it is always flagged, whatever
    ''' allowTypeAC says. Under an 18th-edition BS 7671 setup it is flagged only when allowTypeAC is
    ''' False. Under any other regulation the result is False. Example: BS7671 with _17th and
    ''' allowTypeAC False gives False, because IsAny18thEdition fails.
    ''' </summary>
    Public Shared Function CheckRCDTypeAC(allowTypeAC As Boolean) As Boolean
        Return IsASNZS3000() OrElse (IsAny18thEdition() AndAlso Not allowTypeAC)
    End Function

    ''' <summary>
    ''' Builds the four warning strings in a fixed order: title, severity label, main message,
    ''' advice. Callers that index the array rely on that order and on the length of four. The
    ''' result does not consult CheckRCDTypeAC.
    ''' </summary>
    Public Shared Function RCDTypeACWarning(incomer As Boolean) As String()
        ' Only the exact value "_en" selects English. Any other language code falls through to the
        ' Greek text.
        Dim isEn = (Electrical2OMeditionFunctions.lang = "_en")
        ' The AS/NZS wording is chosen first. Here incomer changes only the title; the body text
        ' is the same in both cases.
        If IsASNZS3000() Then
            Dim titleGr = If(incomer, "RCD τύπου AC στην άφιξη δεν επιτρέπεται", "RCD τύπου AC δεν επιτρέπεται") & " (AS/NZS 3000 Ρήτρα 2.6.2.2.2)"
            Dim titleEn = If(incomer, "Incomer RCD type AC not permitted", "RCD type AC not permitted") & " (AS/NZS 3000 Clause 2.6.2.2.2)"
            Return If(isEn,
                      New String() {titleEn,
                                   "Important",
                                   "Type AC RCDs shall not be installed (AS/NZS 3000 Clause 2.6.2.2.2, Amendment No. 2).",
                                   "Use a Type A RCD (AS/NZS 61008.1 or AS/NZS 61009.1), or a type F or B RCD."},
                      New String() {titleGr,
                                   "Σοβαρή",
                                   "Τα RCD τύπου AC δεν επιτρέπεται να εγκαθίστανται (AS/NZS 3000 Ρήτρα 2.6.2.2.2, Τροποποίηση Αρ. 2).",
                                   "Χρησιμοποιήστε RCD τύπου A (AS/NZS 61008.1 ή AS/NZS 61009.1), ή τύπου F ή B."})
        End If
        ' Every non-AS/NZS regulation gets the Reg 531.3.3 wording, whatever Regulation holds. In
        ' this branch incomer changes both the title and the main message.
        Return If(isEn,
                  New String() {If(incomer, "Incomer RCD type AC", "The RCD type AC is not recommended (Reg 531.3.3)"),
                               "Important",
                               If(incomer, "The Incomer RCD type AC is not recommended (Reg 531.3.3)", "The RCD type AC is not recommended (Reg 531.3.3)"),
                               "RCD type AC shall only be used to serve fixed equipment," & vbCrLf & "where it is known that the load current contains no DC components."},
                  New String() {If(incomer, "RCD τύπου AC στην άφιξη", "Τα RCD τύπου AC δεν συστήνονται (Reg 531.3.3)"),
                               "Σοβαρή",
                               If(incomer, "Το RCD στην άφιξη τύπου AC δεν συστήνενται (Reg 531.3.3)", "Παρακαλώ χρησιμοποιήστε τουλάχιστον RCD τύπου Α (Reg 531.3.3)"),
                               "Το AC τύπου RCD θα χρησιμοποιείται μόνο για την εξυπηρέτηση σταθερού εξοπλισμού," & vbCrLf & "όπου είναι γνωστό ότι το ρεύμα φορτίου δεν περιέχει στοιχεία DC."})
    End Function

    ''' <summary>
    ''' Depends only on ASNZSNewZealand, not on CoreRegulation, so it returns an AS/NZS label even
    ''' when another regulation is active.
    ''' </summary>
    Public Shared Function ASNZSCableStandard() As String
        Return If(ASNZSNewZealand, "AS/NZS (NZ)", "AS/NZS (AU)")
    End Function

    ''' <summary>
    ''' Outside AS/NZS 3000 this is always False, so the max curve is used. Inside it, the purpose
    ''' selects which setting to read. With the field defaults, Disconnection gives True (Mean) and
    ''' Withstand gives False (Max).
    ''' </summary>
    Public Shared Function UseMeanCurve(purpose As EnumCurvePurpose) As Boolean
        If Not IsASNZS3000() Then Return False
        Select Case purpose
            Case EnumCurvePurpose.Disconnection
                Return ASNZSCurveBasisDisconnection = EnumCurveBasis.Mean
            Case EnumCurvePurpose.Withstand
                Return ASNZSCurveBasisWithstand = EnumCurveBasis.Mean
            ' None, ArcFlash and CPD_RELAY have no mean-curve setting, so they always return
            ' False.
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Reads FinalCircuitTypes again from FileFinalCircuitTypes, then sets all fourteen derived
    ''' list fields to Nothing. After this, none of them still holds FinalCircuitType objects from
    ''' the replaced instance. CustomFinalCircuitTypes and the load-type caches are not touched.
    ''' </summary>
    Public Shared Sub ReloadFinalCircuitTypes()
        FinalCircuitTypes = New Data.FinalCircuits.FinalCircuitTypes(FileFinalCircuitTypes)
        _spHt = Nothing
        _tpHt = Nothing
        _spHtNoSpare = Nothing
        _tpHtNoSpare = Nothing
        _OnlyMotorsListSinglePhase = Nothing
        _OnlyMotorsListThreePhase = Nothing
        _OnlyRenewablesListSinglePhase = Nothing
        _OnlyRenewablesListThreePhase = Nothing
        _OnlySocketsListSinglePhase = Nothing
        _OnlySocketsListThreePhase = Nothing
        _OnlyLightsListSinglePhase = Nothing
        _OnlyLightsListThreePhase = Nothing
        _OtherFinalCircuitsListSinglePhase = Nothing
        _OtherFinalCircuitsListThreePhase = Nothing
    End Sub

    ''' <summary>
    ''' Project bound to this instance. AddProjectData does not set this field; it only fills
    ''' ProjectsData.
    ''' </summary>
    Public ProjectData As ProjectData
    ''' <summary>
    ''' Keyed by the main-window object, either returned by ActiveMain or passed to AddProjectData.
    ''' The dictionary compares keys with the key objects' Equals and GetHashCode.
    ''' </summary>
    Public ProjectsData As New Dictionary(Of Object, ProjectData)
    ''' <summary>
    ''' Each GlobalData instance reads its own copy at construction, separate from the shared
    ''' one returned by getVALVANIXTypes.
    ''' </summary>
    Public VALVANIXLoadTypes As New Data.FinalCircuits.VALVANIXLoadTypes(FileVALVANIXLoadTypes)
    ''' <summary>
    ''' Shared cache behind getVALVANIXTypes. It is Public, so setting it to Nothing makes the next
    ''' call read the file again.
    ''' </summary>
    Public Shared _valvanixTypes As Data.FinalCircuits.VALVANIXLoadTypes


    ''' <summary>
    ''' Creates the shared instance on the first call and returns that same object afterwards.
    ''' Unlike getASNZSLoadTypes, it takes no lock.
    ''' </summary>
    Public Shared Function getVALVANIXTypes() As Data.FinalCircuits.VALVANIXLoadTypes
        If _valvanixTypes Is Nothing Then
            _valvanixTypes = New Data.FinalCircuits.VALVANIXLoadTypes(FileVALVANIXLoadTypes)
        End If
        Return _valvanixTypes
    End Function

    ''' <summary>
    ''' Shared cache for getASNZSLoadTypes. It is written only while _asnzsLoadTypesLock is held.
    ''' </summary>
    Private Shared _asnzsLoadTypes As Data.FinalCircuits.ASNZSLoadTypes

    Private Shared ReadOnly _asnzsLoadTypesLock As New Object()

    ''' <summary>
    ''' Double-checked lazy load. The field is copied once into tmp, so the method returns one
    ''' consistent reference even if ResetASNZSLoadTypes clears the field between the check and the
    ''' return.
    ''' </summary>
    Public Shared Function getASNZSLoadTypes() As Data.FinalCircuits.ASNZSLoadTypes
        Dim tmp = _asnzsLoadTypes
        If tmp Is Nothing Then
            SyncLock _asnzsLoadTypesLock
                ' Checked again inside the lock because another thread may have loaded the file
                ' while this one was waiting.
                If _asnzsLoadTypes Is Nothing Then
                    _asnzsLoadTypes = New Data.FinalCircuits.ASNZSLoadTypes(FileASNZSLoadTypes)
                End If
                tmp = _asnzsLoadTypes
            End SyncLock
        End If
        Return tmp
    End Function
    ''' <summary>
    ''' Drops the cached instance under the same lock. The next getASNZSLoadTypes call rebuilds it
    ''' from FileASNZSLoadTypes.
    ''' </summary>
    Public Shared Sub ResetASNZSLoadTypes()
        SyncLock _asnzsLoadTypesLock
            _asnzsLoadTypes = Nothing
        End SyncLock
    End Sub

    Private Shared _Schedules_User As XDocument

    ''' <summary>
    ''' Loaded on first access and then cached. When the file does not exist, this returns an
    ''' in-memory document with an empty ScheduleCategories root, which nothing here saves to disk.
    ''' If XDocument.Load throws, the exception reaches the caller and the cache stays empty, so the
    ''' next access tries again.
    ''' </summary>
    Public Shared ReadOnly Property Schedules_User As XDocument
        Get
            If _Schedules_User Is Nothing Then
                If Not IO.File.Exists(Schedules_User_File) Then
                    _Schedules_User = New XDocument
                    _Schedules_User.Add(New XElement("ScheduleCategories"))
                Else
                    _Schedules_User = XDocument.Load(Schedules_User_File)
                End If
            End If
            Return _Schedules_User
        End Get
    End Property

    Public Shared UseCC As Boolean = True

    Public Shared DNOSelectivity As Boolean = True

    Public Shared DeserialisingVersion As Int32
    Public Shared CurrentVersionDuringOpening As Int32
    ''' <summary>
    ''' The main form is held as Object. AddProjectData reads its ActiveMain member through late
    ''' binding, so a form without that member fails only at run time.
    ''' </summary>
    Public _MainFormObject As Object


    ''' <summary>
    ''' Zero-based: month m (1 to 12) is at index m - 1. For example, March is DaysInMonth(2) = 31.
    ''' </summary>
    Public Shared DaysInMonth() As Int32 = {31, 28, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}
    Public Shared HideHeader As Boolean
    Public Shared GEVersion As Boolean
    Public Shared GEMCOnly As Boolean
    Public Shared LabelSizeSet As LabelSize
    Public Shared ReportGenerating As Boolean = False
    Public Shared UKFormsStandAlone As Boolean = False

    Public Shared CircuitDetailsDeepListing As Boolean
    Public Shared CircuitDetailsShowElementsWithWarnings As Boolean
    Public Shared ArcWorkingDistanceHV As Double
    Public Shared ArcWorkingDistanceLV As Double

    Public Shared EnableCurrentLimitingArcFlash As Boolean
    Public Shared ArcFlashLabelStyle As Integer = 0

    Public Shared UnderSchematicPrint As Boolean
    Public Shared PrintInactiveSourcesAsActive As Boolean

    Public Shared SwitchBoardWaysASDB As Boolean

    Public Shared SafeModeOpening As Boolean

    Public Shared _flag_under_auto_import As Boolean
    Public Shared _flag_undo_under_auto_import As Boolean

    Public Shared UnderMobileEOMImporting As Boolean

    Public Shared _flag_thread_safe_prodectivedevice_deserialization As Boolean

#Region "Options"
    Public Shared SpareDefaultText_Gr As String = "κενό"
    Public Shared SpareDefaultText_Εn As String = "empty"
    Public Shared Options_DefaultShowLength As Boolean
    Public Shared Options_DefaultUseLengthAllowance As Boolean
    Public Shared Options_DefaultLengthAllowance As Double = 5
    Public Shared Options_DefaultMinMaxCurvesForAdjustable As Boolean

#End Region


    ''' <summary>
    ''' SEPARATE CPC SIZE DEFAULT
    ''' </summary>
    Public Enum EnumSeparateCPCDefaultSize
        Table54_7
        Ph_100
        Ph_50
        Ph_25
    End Enum

    Public Shared SeparateCPCDefaultSizeNonArmour As EnumSeparateCPCDefaultSize = EnumSeparateCPCDefaultSize.Table54_7
    Public Shared SeparateCPCDefaultSizeArmour As EnumSeparateCPCDefaultSize = EnumSeparateCPCDefaultSize.Table54_7

    Public Shared PasteSpecialCableLength As Boolean = False
    Public Shared PasteSpecialCorrectionFactors As Boolean = False
    Public Shared PasteSpecialProtectiveDeviceSC As Boolean = True
    Public Shared PasteSpecialProtectiveDeviceEarthFault As Boolean = True
    Public Shared PasteSpecialProtectiveDeviceIncomerSC As Boolean = True
    Public Shared PasteSpecialProtectiveDeviceIncomerEarthFault As Boolean = True
    Public Shared PasteSpecialProtectiveDeviceIsolator As Boolean = True
    Public Shared PasteSpecialProtectiveDeviceIncomerSPD As Boolean = True


    ''' <summary>
    ''' Only Disconnection and Withstand have a curve-basis setting. UseMeanCurve treats every other
    ''' member as max-curve.
    ''' </summary>
    Public Enum EnumCurvePurpose
        None
        Disconnection
        Withstand
        ArcFlash
        CPD_RELAY
    End Enum

    ''' <summary>
    ''' Mean is 0, so an EnumCurveBasis variable that is never assigned is Mean. The ASNZS basis
    ''' fields below are set explicitly.
    ''' </summary>
    Public Enum EnumCurveBasis
        Mean
        Max
    End Enum

    ''' <summary>
    ''' Members without an initializer continue from the previous value, so BS7671 is 0, IEC60364 1,
    ''' NEC_USA 2, AS_NZS3000 3 and Germany 4. Each bracketed alias copies the value of its base
    ''' member, so comparing against an alias is the same as comparing against the base. ToString on
    ''' a shared value may return any of the names that carry it.
    ''' </summary>
    Public Enum EnumCoreRegulation
        BS7671
        IEC60364
        NEC_USA
        AS_NZS3000      ' Australia/New Zealand regulations
        Germany
        ' Other names the callers use for the same regulations (same numbers).
        [BS7671_18_Amd_1] = BS7671
        [BS] = BS7671
        [UK] = BS7671
        [BSEN] = BS7671
        [SANS] = BS7671
        [EDS_08_53_UKEner] = BS7671
        [NoGrouping] = BS7671
        [NONE] = BS7671
        [IEC] = IEC60364
        [IEC_60364] = IEC60364
        [CYP_IEC_60364] = IEC60364
        [EDS_08_51] = IEC60364
        [NEC] = NEC_USA
        [NFPA70] = NEC_USA
        [NORTH_AMERICA_NEC] = NEC_USA
        [NECRegulation] = NEC_USA
        [US] = NEC_USA
        [USANEC] = NEC_USA
        [USCore] = NEC_USA
        [NEC_National_Electric_Code] = NEC_USA
        [UL489] = NEC_USA
        [UL] = NEC_USA
        [IEEE] = NEC_USA
        [AASHTO] = NEC_USA
        [RunCable_Terminal_temperature] = NEC_USA
        [EN50617] = NEC_USA
        [OSSG] = NEC_USA
        [SAES] = NEC_USA
        [Morocco] = NEC_USA
        [NATASA] = NEC_USA
        [EN50160_2021] = NEC_USA
        [india] = NEC_USA
        [CENELEC] = NEC_USA
        [HSR2014] = NEC_USA
        [sec28_dei_3_Cores] = NEC_USA
        [N_IEC60364] = NEC_USA
        [ELV] = NEC_USA
        [UK_RCD_Backup] = NEC_USA
        [MICC] = NEC_USA
        [ASNZS] = AS_NZS3000
        [ASNZS3000] = AS_NZS3000
        [AUS_NZS_3000] = AS_NZS3000
        [NZ] = AS_NZS3000
        ' Named by callers with nothing that ties them to a value above.
        EUCoreEngine = 5
        wircom
    End Enum


    ''' <summary>
    ''' _18th is 2 and _18th2026 is 5. IsAny18thEdition tests both by name, so another 18th-edition
    ''' member would have to be added to that method to count.
    ''' </summary>
    Public Enum EnumRegulation
        _16th
        _17th
        _18th
        _IEC60364
        _NEC_USA            ' National Electrical Code USA
        _18th2026
        UK
        EU_Ger_EA
        Custom
        ASNZS3000
        ABNT_NBR5410
        CEI_0_21
    End Enum

    ''' <summary>
    ''' The default of this type is 0, which is ADDC. A variable of this type that is never assigned
    ''' therefore does not mean None, which is why LocalReg below is set to None explicitly.
    ''' </summary>
    Public Enum EnumLocalReg
        ''' <summary>
        ''' The explicit -1 makes ADDC 0 and VALVANIX 1.
        ''' </summary>
        None = -1   ' default — use CoreRegulation/Regulation rules
        ADDC        ' legacy vestigial policy code only, not a regulation family
        VALVANIX        ' legacy vestigial policy code only, not a regulation family
    End Enum

    ''' <summary>
    ''' With these defaults, BS7671 and _18th2026, IsAny18thEdition is True and IsASNZS3000 is False
    ''' until the settings change them.
    ''' </summary>
    Public Shared CoreRegulation As EnumCoreRegulation = EnumCoreRegulation.BS7671
    ''' <summary>
    ''' Read by UseMeanCurve, and only when IsASNZS3000 is True.
    ''' </summary>
    Public Shared ASNZSCurveBasisDisconnection As EnumCurveBasis = EnumCurveBasis.Mean
    Public Shared ASNZSCurveBasisWithstand As EnumCurveBasis = EnumCurveBasis.Max

    ''' <summary>
    ''' Read by ASNZSCableStandard to choose between the NZ and AU labels.
    ''' </summary>
    Public Shared ASNZSNewZealand As Boolean = False

    Public Shared ASNZSVDAtOperatingTemp As Boolean = True
    Public Shared RunToLowTempDefault As Boolean = False
    Public Shared ASNZSZsFromTable8_1 As Boolean = False
    Public Shared ASNZSSelectivity80AException As Boolean = True

    Public Shared ASNZSSelectivityDeemedRatios As Boolean = True

    Public Shared Regulation As EnumRegulation = EnumRegulation._18th2026
    Public Shared Allow18th As Boolean = True


    Public Shared LocalReg As EnumLocalReg = EnumLocalReg.None

    Public Shared UseLocalRegs As Boolean

    Public Shared Table41_5 As Boolean

    Public Shared NEC_IEC_ShockProtection As Boolean = False

    Public Shared NEC_Disable_NextSizeUp As Boolean = False

    Public Shared NEC_VDTempCorrection As Boolean = False

    Public Shared Undo_Old As Boolean = False

    Public Shared AllowCalcsGlobalCopy As Boolean = False

    Public Shared AdjustRTemp As Boolean
    Public Shared AdvancedCalcs As Boolean
    Public Shared AdvancedCalcsMin As Boolean
    Public Shared AdvancedCalcsEarth As Boolean
    Public Shared SWA_effect As Boolean
    Public Shared ExcludeTolerance As Boolean

    Public Shared UnderOpenCloseSwitch As Boolean

    Public Shared UnderParallelOperationSumbit As Boolean

    Public Shared LogoSchemeFile As String

    Public Shared SchemeImage As Image = Nothing

    Public Shared ActiveLogo As Image = Nothing

    Public Shared UseSmall3ph As Boolean

#Region "UK Forms"
    Public Shared UK_Forms_Folder As String
    Public Shared UK_Forms_Folder_Use As Boolean
    Public Shared UK_Forms_Folder_Use_Relative As Boolean

    Public Shared RCD2Values As Boolean

    Public Shared ExcludePlanPrefixUKForms As Boolean
    Public Shared ColorCodesUKForms As Boolean
    Public Shared UKFormsExcludeTypeFromBSEN As Boolean
    Public Shared UKFormsCPCItemised As Boolean


    Public Shared UKFormsUseTP As Boolean = True

    Public Shared UKFormsGenericZs As Boolean = False

    Public Shared UKFormsELColor As Color = Color.Blue
    Public Shared UKFormsFAColor As Color = Color.Blue

    Public Shared UKFormsEmptyText As String = "empty"
    Public Shared UKFormsEmptyFileds As String = "N/A"

    Public Shared UKFormsUseIr As Boolean = False
    Public Shared UKFormsExcNotTestedFromPrint As Boolean = False
#End Region

#Region "EAC Forms"
    Public Shared EACFormsExcNotTestedFromPrint As Boolean = False
    Public Shared EACFormsExcNotUseRCD As Boolean = False
#End Region

    ''' <summary>
    ''' Shared ReadOnly paths are built once, during type initialization, from
    ''' Functions.DataDirectory(). A later change to the data directory does not reach them.
    ''' </summary>
    Public Shared ReadOnly LogoFile As String = Functions.DataDirectory() & "ElectricalOMSVA.jpeg"


    Public Shared PrintingUKFormsSchedule As Boolean


    Public Shared UseNewLineForPrefixDescription As Boolean

    Public Shared HideQuantityInSchematicLabels As Boolean

    Public Shared RevitEnabled As Boolean


#Region "Path Functions"


#End Region

    Enum WayStyleEnum
        _1L
        _L1
        _1C
        _C1
    End Enum

    Public Shared WayStyle As WayStyleEnum = WayStyleEnum._1L

    Public Shared PhaseLabelL1_DEF As String = "L1"
    Public Shared PhaseLabelL2_DEF As String = "L2"
    Public Shared PhaseLabelL3_DEF As String = "L3"

    ''' <summary>
    ''' Shared field initializers run in declaration order, so these file names must stay above the
    ''' path fields that concatenate them. If a name were moved below its path, it would still be
    ''' Nothing when the path is built, and the path would contain only the directory.
    ''' </summary>
    Public Shared FileFinalCircuitTypes_filname As String = "FinalCircuitTypes.dat"
    Public Shared FileVALVANIXLoadTypes_filname As String = "VALVANIXLoadTypes.dat"

    Public Shared ReadOnly BusbarsFileName As String = "bb.dat"
    Public Shared ReadOnly CascadingFileName As String = "c.dat"

    Public Shared ReadOnly DiscriminationTablesDirectory As String = Directories.Dir.ProtectiveDevices.ToString & "DT\"


    Public Shared ReadOnly BusbarsFile As String = Functions.DataDirectory() & BusbarsFileName
    Public Shared ReadOnly CascadingFile As String = Functions.DataDirectory() & CascadingFileName

    ''' <summary>
    ''' Not ReadOnly, unlike most paths here. If it is reassigned, FinalCircuitTypes keeps the old
    ''' data until ReloadFinalCircuitTypes reads the new path.
    ''' </summary>
    Public Shared FileFinalCircuitTypes As String = Directories.Dir.FinalCircuitTypes.ToString & FileFinalCircuitTypes_filname
    ''' <summary>
    ''' Read from disk during type initialization, before any shared field is first used. It depends
    ''' on FileFinalCircuitTypes being declared just above it.
    ''' </summary>
    Public Shared FinalCircuitTypes As New Data.FinalCircuits.FinalCircuitTypes(FileFinalCircuitTypes)

    ''' <summary>
    ''' Cached phase lists. ReloadFinalCircuitTypes resets every field from here down to
    ''' _OtherFinalCircuitsListThreePhase to Nothing.
    ''' </summary>
    Public Shared _spHt As System.Collections.Generic.List(Of Data.FinalCircuits.FinalCircuitType)
    Public Shared _tpHt As System.Collections.Generic.List(Of Data.FinalCircuits.FinalCircuitType)
    Public Shared _spHtNoSpare As System.Collections.Generic.List(Of Data.FinalCircuits.FinalCircuitType)
    Public Shared _tpHtNoSpare As System.Collections.Generic.List(Of Data.FinalCircuits.FinalCircuitType)


    Public Shared _OnlyMotorsListSinglePhase As List(Of Data.FinalCircuits.FinalCircuitType)
    Public Shared _OnlyMotorsListThreePhase As List(Of Data.FinalCircuits.FinalCircuitType)


    Public Shared _OnlyRenewablesListSinglePhase As List(Of Data.FinalCircuits.FinalCircuitType)
    Public Shared _OnlyRenewablesListThreePhase As List(Of Data.FinalCircuits.FinalCircuitType)

    Public Shared _OnlySocketsListSinglePhase As List(Of Data.FinalCircuits.FinalCircuitType)
    Public Shared _OnlySocketsListThreePhase As List(Of Data.FinalCircuits.FinalCircuitType)


    Public Shared _OnlyLightsListSinglePhase As List(Of Data.FinalCircuits.FinalCircuitType)
    Public Shared _OnlyLightsListThreePhase As List(Of Data.FinalCircuits.FinalCircuitType)

    Public Shared _OtherFinalCircuitsListSinglePhase As List(Of Data.FinalCircuits.FinalCircuitType)
    Public Shared _OtherFinalCircuitsListThreePhase As List(Of Data.FinalCircuits.FinalCircuitType)




    ''' <summary>
    ''' Declared after FileVALVANIXLoadTypes_filname, as the initializer order requires. The
    ''' instance field VALVANIXLoadTypes reads it at construction, after all shared fields are set.
    ''' </summary>
    Public Shared FileVALVANIXLoadTypes As String = Directories.Dir.FinalCircuitTypes.ToString & FileVALVANIXLoadTypes_filname

    Public Shared ReadOnly BoardInfoFileName As String = "BoardInfoLabel.dat"
    Public Shared ReadOnly BoardInfoFile As String = Functions.DataDirectory() & BoardInfoFileName

    Public Shared ReadOnly BoardInfoFileNameNEC As String = "BoardInfoLabel_NEC.dat"
    Public Shared ReadOnly BoardInfoFileNEC As String = Functions.DataDirectory() & BoardInfoFileNameNEC


#Region "Library Loads at Power Station"

    Public Shared ReadOnly WireCodesFileName As String = "wirecodes.dat"
    Public Shared ReadOnly WireCodesFile As String = Functions.DataDirectory() & WireCodesFileName

    Public Shared ReadOnly ItemCodesFileName As String = "itemcodes.dat"
    Public Shared ReadOnly ItemCodesFile As String = Functions.DataDirectory() & ItemCodesFileName

    Public Shared ReadOnly GroupCodesFileName As String = "groupcodes.dat"
    Public Shared ReadOnly GroupCodesFile As String = Functions.DataDirectory() & GroupCodesFileName


#End Region

#Region "UK Forms"
    Public Shared ReadOnly UKFroms_LimitationsFileName As String = "UKFormsLimitations.dat"
    Public Shared ReadOnly UKFroms_LimitationsFile As String = Functions.DataDirectory() & UKFroms_LimitationsFileName

    Public Shared ReadOnly UKFroms_ObservationsFileName As String = "UKFormsObservations.dat"
    Public Shared ReadOnly UKFroms_ObservationsFile As String = Functions.DataDirectory() & UKFroms_ObservationsFileName


    Public Shared ReadOnly UKFroms_DeviationsFileName As String = "UKFormsDeviations.dat"
    Public Shared ReadOnly UKFroms_DeviationsFile As String = Functions.DataDirectory() & UKFroms_DeviationsFileName

    Public Shared ReadOnly UKFroms_EngineersFileName As String = "UKFormsEngineers.dat"
    Public Shared ReadOnly UKFroms_EngineersFile As String = Directories.Dir.UKDataFormsData.ToString & UKFroms_EngineersFileName


    Public Shared ReadOnly UKFroms_TestDevicesFileName As String = "UKFormsTestDevices.dat"
    Public Shared ReadOnly UKFroms_TestDevicesFile As String = Directories.Dir.UKDataFormsData.ToString & UKFroms_TestDevicesFileName

    Public Shared ReadOnly Schedules_User_File As String = Directories.Dir.UKDataFormsData.ToString & "\Schedules_User.dat"

    Public Shared ReadOnly UKFroms_DbFileName As String = "UKForms.accdb"
    Public Shared ReadOnly UKFroms_DbFile As String = Directories.Dir.UKDataFormsData.ToString & UKFroms_DbFileName


    Public Shared ReadOnly UKFroms_BackUpFilesDir As String = Directories.Dir.UKDataFormsData.ToString & "\Backup\"
#End Region

    Public Shared ReadOnly Reports_Selections_TemplatesFileName As String = "report_selections.dat"
    Public Shared ReadOnly Reports_Selections_TemplatesFile As String = Functions.DataDirectory() & Reports_Selections_TemplatesFileName

    Public Shared ReadOnly PD_EOM_MAP_FileName As String = "pd_eom_map.dat"
    Public Shared ReadOnly PD_EOM_MAP_File As String = Functions.DataDirectory() & PD_EOM_MAP_FileName

    Public Shared ReadOnly REVIT_EOM_MAP_FileName As String = "revit_eom_map.dat"
    Public Shared ReadOnly REVIT_EOM_MAP_File As String = Functions.DataDirectory() & REVIT_EOM_MAP_FileName

    Public Shared ReadOnly CustomCableDescriptin_FileName As String = "custom_cable_description.dat"
    Public Shared ReadOnly CustomCableDescriptin_File As String = Functions.DataDirectory() & CustomCableDescriptin_FileName

    Public Shared ReadOnly CableRouteSections_FileName As String = "cable_route_sections.dat"
    Public Shared ReadOnly CableRouteSections_File As String = Functions.DataDirectory() & CableRouteSections_FileName

    Public Shared ReadOnly LicFile As String = Functions.DataDirectory() & "license.lic"

    ''' <summary>
    ''' Loads the discrimination table for an upstream/downstream device pair into
    ''' DiscriminationTablesRecords.Tables. Entries are keyed first by the upstream family key, then
    ''' by either the downstream family key or the upstream Id joined to it with "_". Nothing
    ''' happens when either entry is already cached.
    ''' </summary>
    Public Shared Sub DeserializeDiscriminationTable(Device_Up As DeviceIn, Device_Down As DeviceIn)
        If Not DiscriminationTablesRecords.Tables.ContainsKey(Device_Up.DeviceFamelyKey) OrElse
           (Not DiscriminationTablesRecords.Tables(Device_Up.DeviceFamelyKey).ContainsKey(Device_Down.DeviceFamelyKey) AndAlso
            Not DiscriminationTablesRecords.Tables(Device_Up.DeviceFamelyKey).ContainsKey(Device_Up.Id & "_" & Device_Down.DeviceFamelyKey)) Then
            ' The first file tried is the manufacturer folder plus upKey_downKey. Example: up
            ' family key X, up Id 7 and down key Y give the file X_Y here and X_7_Y in the
            ' fallback. The result is cached under Y or 7_Y respectively.
            Dim fileName As String = DiscriminationTablesDirectory & Device_Up.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & Device_Up.DeviceFamelyKey & "_" & Device_Down.DeviceFamelyKey
            ' When neither path exists, nothing is cached, so every call for that pair checks the
            ' disk again.
            If IO.File.Exists(fileName) Then
                Dim record As DiscriminationTableRecord = CType(ElectricalOMCommon.ProjectData.DeserializeObject(fileName), DiscriminationTableRecord)
                ' If deserialization returns Nothing, nothing is cached and the Id-specific file
                ' is not tried.
                If record IsNot Nothing Then
                    If Not DiscriminationTablesRecords.Tables.ContainsKey(Device_Up.DeviceFamelyKey) Then
                        DiscriminationTablesRecords.Tables.Add(Device_Up.DeviceFamelyKey, New Dictionary(Of String, Dictionary(Of String, Double)))
                    End If
                    ' This Add cannot collide, because the guard above only lets through pairs
                    ' with neither key cached.
                    DiscriminationTablesRecords.Tables(Device_Up.DeviceFamelyKey).Add(Device_Down.DeviceFamelyKey, record.TableRecord)
                    ' Totals records downstream family keys only, without the upstream Id, for
                    ' both file variants.
                    If record.Total Then
                        If Not DiscriminationTablesRecords.Totals.ContainsKey(Device_Up.DeviceFamelyKey) Then
                            DiscriminationTablesRecords.Totals.Add(Device_Up.DeviceFamelyKey, New List(Of String))
                        End If
                        DiscriminationTablesRecords.Totals(Device_Up.DeviceFamelyKey).Add(Device_Down.DeviceFamelyKey)
                    End If
                End If
            Else
                ' The fallback path puts the upstream device Id between the two family keys. It is
                ' tried only when the family-wide file is absent.
                fileName = DiscriminationTablesDirectory & Device_Up.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & Device_Up.DeviceFamelyKey & "_" & Device_Up.Id & "_" & Device_Down.DeviceFamelyKey
                If IO.File.Exists(fileName) Then
                    Dim recordWithId As DiscriminationTableRecord = CType(ElectricalOMCommon.ProjectData.DeserializeObject(fileName), DiscriminationTableRecord)
                    If recordWithId IsNot Nothing Then
                        If Not DiscriminationTablesRecords.Tables.ContainsKey(Device_Up.DeviceFamelyKey) Then
                            DiscriminationTablesRecords.Tables.Add(Device_Up.DeviceFamelyKey, New Dictionary(Of String, Dictionary(Of String, Double)))
                        End If
                        ' Stored under Id_downKey, so it coexists with any family-wide entry added
                        ' for the same upstream family.
                        DiscriminationTablesRecords.Tables(Device_Up.DeviceFamelyKey).Add(Device_Up.Id & "_" & Device_Down.DeviceFamelyKey, recordWithId.TableRecord)
                        If recordWithId.Total Then
                            If Not DiscriminationTablesRecords.Totals.ContainsKey(Device_Up.DeviceFamelyKey) Then
                                DiscriminationTablesRecords.Totals.Add(Device_Up.DeviceFamelyKey, New List(Of String))
                            End If
                            DiscriminationTablesRecords.Totals(Device_Up.DeviceFamelyKey).Add(Device_Down.DeviceFamelyKey)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads bb.dat as three nested levels: the root's children are manufacturers, their children
    ''' are families, and theirs are busbars. A Hidden manufacturer or family drops everything
    ''' beneath it. The shared collections are only appended to, never cleared, so this runs once
    ''' per session. A busbar ID repeated anywhere in the file makes Busbars.Add throw, and no
    ''' exception is caught here. A missing file leaves all four collections empty.
    ''' </summary>
    Public Shared Sub InitBusbars()
        ' The culture is set before any binder parses the XML.
        Functions.SetCulture(True)
        If IO.File.Exists(BusbarsFile) Then
            Dim xml As XDocument = XDocument.Load(BusbarsFile)
            For Each manxml In xml.Root.Elements
                Dim busbarmanufacture As New BusbarManufactureBinder(manxml)
                If Not busbarmanufacture.Hidden Then
                    Busbars_Manufactures.Add(busbarmanufacture)
                    Dim busbars_famelies = New List(Of BusbarFamelyBinder)
                    ' Each list is registered before it is filled, so families added below are
                    ' reachable through the dictionary. A manufacturer whose families are all
                    ' hidden still gets an empty list.
                    Busbars_Manufactures_Famelies.Add(busbarmanufacture, busbars_famelies)
                    For Each famxml In manxml.Elements
                        Dim busbarfamely As New BusbarFamelyBinder(famxml, busbarmanufacture)
                        If Not busbarfamely.Hidden Then
                            busbars_famelies.Add(busbarfamely)
                            Dim busbars = New List(Of BusbarBinder)
                            Busbars_Famelies_Busbars.Add(busbarfamely, busbars)
                            For Each busbarxml In famxml.Elements
                                Dim busbar As New BusbarBinder(busbarxml, busbarfamely)
                                If Not busbar.Hidden Then
                                    busbars.Add(busbar)
                                    ' Flat index by ID kept alongside the per-family lists; both
                                    ' hold the same binder object.
                                    GlobalData.Busbars.Add(busbar.ID, busbar)
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    Public Shared CustomFinalCircuitTypes As New ElectricalOMCommon.Data.FinalCircuits.FinalCircuitTypes
    Public Shared CustomDeviceManufactures As New Dictionary(Of String, Manufacture)
    Public Shared CustomDeviceTypes As New Dictionary(Of String, DeviceType)
    Public Shared CustomDeviceFamelies As New Dictionary(Of String, DeviceFamely)
    Public Shared CustomDeviceIns As New Dictionary(Of String, DeviceIn)

    Public Shared DeviceManufactures As New Dictionary(Of String, Manufacture)
    Public Shared DeviceTypes As New Dictionary(Of String, DeviceType)
    Public Shared DeviceFamelies As New Dictionary(Of String, DeviceFamely)
    Public Shared DeviceIns As New Dictionary(Of String, DeviceIn)
    Public Shared Cascadings As New Dictionary(Of String, Dictionary(Of String, Cascading))
    Public Shared CascadingsFound As New Dictionary(Of String, Dictionary(Of String, Double))

    Public Shared protectivedevices_filname As String = "pds.zip"


    Public Shared DeviceFamilyDic As New Dictionary(Of String, String)

    ''' <summary>
    ''' The ordinal comparer makes lookups case-sensitive and independent of culture.
    ''' </summary>
    Public Shared ASNZSGenericDeviceIds As New Dictionary(Of String, String)(StringComparer.Ordinal)

    ''' <summary>
    ''' Cache filled on demand by DeserializeDiscriminationTable.
    ''' </summary>
    Public Shared DiscriminationTablesRecords As New DiscriminationTablesRecords

    ''' <summary>
    ''' Filled by InitBusbars. Manufacturer and family binders serve as dictionary keys in the two
    ''' maps below.
    ''' </summary>
    Public Shared Busbars_Manufactures As New List(Of BusbarManufactureBinder)
    Public Shared Busbars_Manufactures_Famelies As New Dictionary(Of ElectricalOMCommon.BusbarManufactureBinder, List(Of BusbarFamelyBinder))
    Public Shared Busbars_Famelies_Busbars As New Dictionary(Of BusbarFamelyBinder, List(Of BusbarBinder))
    Public Shared Busbars As New Dictionary(Of String, BusbarBinder)

    Public Shared ColorScheme As Electrical2OMeditionFunctions.EnumColorScheme = Electrical2OMeditionFunctions.EnumColorScheme.BrownBlackGray


    ''' <summary>
    ''' Conditional("DEBUG") removes every call to this method, including evaluation of its
    ''' arguments, from builds compiled without the DEBUG symbol. Each call appends one line to
    ''' memory_check_trace.log in the temp folder. The line holds the time, the message, the USER
    ''' and GDI object counts, the handle count, the managed heap and the private memory.
    ''' </summary>
    <Conditional("DEBUG")>
    Public Shared Sub _trace_memory(message As String)
        ' Any exception is swallowed, so tracing cannot break the caller.
        Try
            Using p = Process.GetCurrentProcess()
                ' Memory figures are bytes divided by 1024 * 1024 and rounded. For example,
                ' 157,286,400 bytes is written as 150.
                IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetTempPath(), "memory_check_trace.log"),
                                      DateTime.Now.ToString("HH:mm:ss.fff") & " " & message &
                                      " | user=" & CStr(GetGuiResources(p.Handle, 1)) &
                                      " gdi=" & CStr(GetGuiResources(p.Handle, 0)) &
                                      " handles=" & CStr(p.HandleCount) &
                                      " heapMB=" & CStr(Math.Round(GC.GetTotalMemory(False) / (1024.0 * 1024.0))) &
                                      " privateMB=" & CStr(Math.Round(p.PrivateMemorySize64 / (1024.0 * 1024.0))) &
                                      Environment.NewLine)
            End Using
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Weak references let tracked projects still be garbage collected. _trace_closed_projects
    ''' counts the ones still alive.
    ''' </summary>
    Private Shared _closed_projects As New List(Of WeakReference)

    ''' <summary>
    ''' Also DEBUG-only. Adds a weak reference to the project, then starts a Windows Forms timer
    ''' that stops and disposes itself on its first tick, 3000 ms later. That timer ticks only on a
    ''' thread running a message loop.
    ''' </summary>
    <Conditional("DEBUG")>
    Public Shared Sub _trace_project_closed(project As Object)
        Try
            Dim weak = New WeakReference(project)
            _closed_projects.Add(weak)

            Dim t As New System.Windows.Forms.Timer() With {.Interval = 3000}
            AddHandler t.Tick, Sub()
                                   t.Stop()
                                   t.Dispose()
                               End Sub
            t.Start()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Collects, waits for pending finalizers, then collects again. This way objects released by
    ''' finalizers are reclaimed too before IsAlive is read.
    ''' </summary>
    <Conditional("DEBUG")>
    Public Shared Sub _trace_closed_projects(stage As String)
        Try
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()

            ' Counts the weak references whose targets survived those collections.
            Dim stillAlive = _closed_projects.Where(Function(w) w.IsAlive).Count()

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only stores the main form; ProjectsData starts empty.
    ''' </summary>
    Public Sub New(mainform As Object)
        _MainFormObject = mainform
    End Sub

    ''' <summary>
    ''' Sets the project's back-reference, then stores the project under the main form's ActiveMain
    ''' object, replacing any earlier project for that key. SetGlobalData runs before the ActiveMain
    ''' check, so even when the exception is thrown the project already points at this instance.
    ''' </summary>
    Public Sub AddProjectData(pd As ProjectData)
        pd.SetGlobalData(Me)
        Dim activeMain As Object = _MainFormObject.ActiveMain
        If activeMain IsNot Nothing Then
            If Not ProjectsData.ContainsKey(activeMain) Then
                ProjectsData.Add(activeMain, pd)
            Else
                ProjectsData(activeMain) = pd
            End If
        Else
            ' Reached when ActiveMain is Nothing; the project is not stored.
            Throw New Exception("Cannot add project data")
        End If

    End Sub

    ''' <summary>
    ''' Same as the other overload but with an explicit key, so it works when no main window is
    ''' active. An existing entry for main is replaced.
    ''' </summary>
    Public Sub AddProjectData(pd As ProjectData, main As Object)
        pd.SetGlobalData(Me)
        If Not ProjectsData.ContainsKey(main) Then
            ProjectsData.Add(main, pd)
            Return
        Else
            ProjectsData(main) = pd
        End If

    End Sub

    Friend HasArcAddOn As Boolean = False

    Friend HasMiddleEast As Boolean = False

    Public Shared IcsChecksMaxIscAtStartPoint As Boolean = False
    Public Shared EnergySelectivity_Imax_Start As Boolean = False
    Public Shared EnergySelectivity_Imax_End As Boolean = False
    Public Shared EnergySelectivity_Imin_End As Boolean = False
    Public Shared SpacialTextPdf As Boolean = False

    Public Shared IndiaVersion As Boolean = False
    Public Shared IndiaInternational As Boolean = False
    Public Shared IndiaInternationalAddon As Boolean = False

    Public Shared MaintenanceMode As Boolean = False


    Public Shared FileASNZSLoadTypes_filname As String = "ASNZSLoadTypes.dat"
    Public Shared FileASNZSLoadTypes As String =
        Directories.Dir.FinalCircuitTypes.ToString & FileASNZSLoadTypes_filname


    Public Shared ArcFlashDisconnectionDevice As Integer = 2

#Region "Add ProtectiveDevises from Power Station"
#End Region


    ''' <summary>
    ''' Writes the default final-circuit types file from Electrical2OMeditionFunctions.elementsData.
    ''' It returns False without touching the file when the file exists and recreate is False. It
    ''' also returns False after showing a message box on any error. True means the file was saved.
    ''' Nothing here reloads FinalCircuitTypes; ReloadFinalCircuitTypes is needed for that.
    ''' </summary>
    Public Function InitElements(Optional recreate As Boolean = False) As Boolean
        Try
            If IO.File.Exists(FileFinalCircuitTypes) AndAlso Not recreate Then
                Return False
            End If

            Dim xdoc As New XDocument
            Dim element As New XElement("FinalCircuitTypes")
            xdoc.Add(element)
            'Single Phase
            For Each fct As Hashtable In Electrical2OMeditionFunctions.elementsData("1PH")
                If fct("ID") <> "1000" Then
                    ' The argument is 1 in this loop and 3 in the three-phase loop below.
                    Dim finalcircuit As New Data.FinalCircuits.FinalCircuitType(1)
                    ' Each element is attached to the root before its properties are set, one
                    ' element per accepted entry, in source order.
                    element.Add(finalcircuit.XElement)
                    finalcircuit.DescriptionEn = fct("DESCRIPTION_en")
                    finalcircuit.ID = fct("ID")

                    finalcircuit.Watt = fct("WATT")
                    finalcircuit.PF = fct("PF")

                    ' IDs 0 and 26 both become Lighting with the Lamp symbol. ID 26 also gets
                    ' LightingWithGearLosses just below.
                    If finalcircuit.ID = "0" Or finalcircuit.ID = "26" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting
                        finalcircuit.DefaultSymbolName = "Lamp"
                    End If

                    If finalcircuit.ID = "26" Then
                        finalcircuit.LightingWithGearLosses = True
                    End If

                    ' IDs 1 and 2 become SocketOutlets, and only ID 1 is marked as a ring circuit.
                    If finalcircuit.ID = "1" Or finalcircuit.ID = "2" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.SocketOutlets
                    End If

                    If finalcircuit.ID = "1" Then
                        finalcircuit.RingCircuit = True
                    End If

                    ' Single-phase categories by ID: 8, 17 and 23 are HeatingAndPower; 9 is
                    ' CookingAppliance; 10 is CookingApplianceWithSocket; 11 and 12 are the two
                    ' water-heater kinds; 13 is FloorWarmingInstallations; 14 is
                    ' StorageSpaceHeaters; 15, 18 to 21 and 25 are OtherFinalCircuits; 16, 22, 24
                    ' and 27 are Motors.
                    If finalcircuit.ID = "8" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.HeatingAndPower '20-9-2010
                    End If

                    If finalcircuit.ID = "9" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.CookingAppliance
                    End If

                    If finalcircuit.ID = "10" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.CookingApplianceWithSocket
                    End If

                    If finalcircuit.ID = "11" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.WaterHeatersInstantaneous
                    End If

                    If finalcircuit.ID = "12" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.WaterHeatersThermostaticallyControlled
                    End If

                    If finalcircuit.ID = "13" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.FloorWarmingInstallations
                    End If

                    If finalcircuit.ID = "14" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.StorageSpaceHeaters
                    End If

                    If finalcircuit.ID = "15" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.OtherFinalCircuits
                    End If

                    If finalcircuit.ID = "16" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Motors
                    End If

                    If finalcircuit.ID = "17" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.HeatingAndPower '20-9-2010
                    End If

                    'stanby generator category is ID=2000
                    If finalcircuit.ID = "18" Or finalcircuit.ID = "19" Or finalcircuit.ID = "20" Or finalcircuit.ID = "21" Or finalcircuit.ID = "25" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.OtherFinalCircuits
                    End If

                    If finalcircuit.ID = "22" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Motors
                    End If

                    If finalcircuit.ID = "23" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.HeatingAndPower
                    End If

                    If finalcircuit.ID = "24" Or finalcircuit.ID = "27" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Motors
                    End If

                End If
            Next


            'Three Phase
            For Each fct As Hashtable In Electrical2OMeditionFunctions.elementsData("3PH")
                If fct("ID") <> "1000" Then
                    ' Each matched three-phase ID gets both a category and a ThreePhaseSetting.
                    ' IDs 0 and 8 use TP, 11 and 12 use DP, and the remaining matched IDs use TPN.
                    Dim finalcircuit As New Data.FinalCircuits.FinalCircuitType(3)
                    element.Add(finalcircuit.XElement)
                    finalcircuit.DescriptionEn = fct("DESCRIPTION_en")
                    finalcircuit.ID = fct("ID")


                    finalcircuit.Watt = fct("WATT")
                    finalcircuit.PF = fct("PF")

                    ' Three-phase categories by ID: 0 and 10 are Motors; 9 is SocketOutlets; 1 and
                    ' 3 are HeatingAndPower; 2 is FloorWarmingInstallations; 4 and 5 are the water
                    ' heaters; 6 is StorageSpaceHeaters; 7, 8, 11 and 13 are OtherFinalCircuits;
                    ' 12 is Lighting.
                    If finalcircuit.ID = "0" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Motors
                        finalcircuit.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP
                    End If

                    If finalcircuit.ID = "10" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Motors
                        finalcircuit.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN
                    End If

                    If finalcircuit.ID = "9" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.SocketOutlets
                        finalcircuit.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN
                    End If

                    If finalcircuit.ID = "1" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.HeatingAndPower
                        finalcircuit.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN
                    End If

                    If finalcircuit.ID = "3" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.HeatingAndPower
                        finalcircuit.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN
                    End If

                    If finalcircuit.ID = "2" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.FloorWarmingInstallations
                        finalcircuit.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN
                    End If

                    If finalcircuit.ID = "4" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.WaterHeatersInstantaneous
                        finalcircuit.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN
                    End If

                    If finalcircuit.ID = "5" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.WaterHeatersThermostaticallyControlled
                        finalcircuit.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN
                    End If

                    If finalcircuit.ID = "6" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.StorageSpaceHeaters
                        finalcircuit.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN
                    End If

                    If finalcircuit.ID = "7" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.OtherFinalCircuits
                        finalcircuit.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN
                    End If

                    If finalcircuit.ID = "8" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.OtherFinalCircuits
                        finalcircuit.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP
                    End If

                    If finalcircuit.ID = "11" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.OtherFinalCircuits
                        finalcircuit.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP
                    End If

                    If finalcircuit.ID = "12" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting
                        finalcircuit.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP
                    End If

                    If finalcircuit.ID = "13" Then
                        finalcircuit.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.OtherFinalCircuits
                        finalcircuit.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN
                    End If
                End If
            Next


            ' Nothing is written before both loops finish, so an exception while building leaves
            ' any existing file untouched.
            xdoc.Save(FileFinalCircuitTypes)
            Return True

        Catch ex As Exception
            ' Errors are shown to the user, not rethrown. The method then falls through to Return
            ' False.
            MessageBox.Show("Error loading element types: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return False
    End Function

End Class
