' Holds program-wide settings and session state as module fields. These cover auto-save,
' discrimination calculation thresholds, consultant and constructor details, drawing pen width,
' fonts and localization, and which calculated values appear on drawings. They also hold four
' recent project paths and the update and licence flags. Every field gets its starting value when
' the module is first used, so code that reads them sees these defaults until something assigns
' new values.
Imports Microsoft.Win32

Public Module InitVariables
    Friend xmlDoc As System.Xml.XmlDocument
    Public ProdectiveDeviceSelector As pdselector2
    ''' <summary>
    ''' No initializer is given, so this starts at 0 until it is assigned.
    ''' </summary>
    Friend Default_AutoSaveTime As Integer
    Friend Default_AutoSave As Boolean = False
    Friend Default_BalanceDbs As Boolean = False
    ''' <summary>
    ''' Starts as Nothing, so any reader must check for Nothing before using it.
    ''' </summary>
    Friend UsbLicense As Hashtable = Nothing
    Friend Default_optionsCalcDiscrSensTime As Double = 10000
    Friend Default_optionsCalcDiscrSensAmpere As Double = 1
    Friend Default_optionsConsultandHMY As String = ""
    Friend Default_optionsConsultandETEK As String = ""
    Friend Default_optionsConsultandAddress As String = ""
    Friend Default_optionsConsultandTK As String = ""
    Friend Default_optionsConsultandTEL As String = ""
    Friend Default_optionsConsultandOrganisation As String = ""
    ''' <summary>
    ''' This is fixed to the day the module is first touched, in the current culture's short date
    ''' format, so it does not move forward in a long-running session.
    ''' </summary>
    Friend Default_optionsConsultandHMYDate As String = Date.Today.ToShortDateString
    Friend Default_optionsConsultandUseHMYDate As Boolean = True
    Friend Default_optionsConsultandLimit As String = ""
    Friend Default_optionsCondructorFullname As String = ""
    Friend Default_optionsCondructorHMY As String = ""
    Friend Default_optionsCondructorAddress As String = ""
    Friend Default_optionsCondructorTK As String = ""
    Friend Default_optionsCondructorTEL As String = ""
    Friend Default_optionsCondructorOrganisation As String = ""
    Friend Default_optionsCondructorHMYDate As String = Date.Today.ToShortDateString
    Friend Default_optionsCondructorUseHMYDate As Boolean = True
    Friend Default_optionsCondructorLimit As String = ""
    Friend Default_optionsPenWidth As Double = 0.05
    Friend Default_DXFFontsSizeGeneral As Integer = 10
    Friend Default_Localization As Integer = 0
    Friend Default_EnergyDiscrimination As Boolean = False
    Friend Default_VELROTECCheck As Boolean = False
    Friend AutoUpdateCalcs As Boolean = True
    Friend Default_EngName As String = ""
    Friend Default_LogoDir As String = ""
    ''' <summary>
    ''' These show and logo flags are strings holding "True" or "False", not Booleans, so callers
    ''' must compare or parse the text rather than test them directly.
    ''' </summary>
    Friend Default_useLogo As String = "True"
    Friend Default_Font As String = "arial.ttf"
    Friend Default_showIsc As String = "True"
    Friend Default_showIb As String = "False"
    Friend Default_showConduitTrunking As String = "True"
    Friend Default_showCableLength As String = "True"
    Friend Default_showVD As String = "False"
    Friend Default_showTouchV As String = "False"
    Friend Default_showIscDB As String = "True"
    Friend Default_showIbDB As String = "False"
    Friend Default_showVDDB As String = "False"
    Friend Default_showTouchVDB As String = "False"
    Friend Default_useInForVD As Boolean = False
    Friend Default_CertificatesPrintSpaces As Integer = 0
    Friend LastDir As String = ""
    ''' <summary>
    ''' These form four separate recent-project slots, each starting as an empty string.
    ''' </summary>
    Friend LastProject1 As String = ""
    Friend LastProject2 As String = ""
    Friend LastProject3 As String = ""
    Friend LastProject4 As String = ""
    Friend AutoUpdateAtTheBegining As Boolean = True
    Friend idate As Boolean = False
    Friend isupdatelisence As Boolean = False
End Module
