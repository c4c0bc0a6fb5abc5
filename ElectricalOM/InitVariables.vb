' Holds application-wide state in module fields that every part of the assembly reads and writes.
' This covers the licence mode, option defaults for autosave, fonts and discrimination
' calculations, and consultant and constructor details. It also holds switches for which values
' are shown, and the last directory and four recent project paths. Every field is set when the
' module is first accessed, and nothing here saves or reloads them. Several show and logo switches
' are kept as the strings "True" and "False" rather than Booleans, so code that reads them has to
' compare or parse text. Both date defaults are captured once, at first access, in the current
' culture's short date format.
Imports System.Windows.Forms
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports GARVAVIKConnectionCore
Imports DevExpress.XtraReports
Imports System.Xml
Imports DevExpress.XtraPrinting.Native
Imports System.Reflection
Imports UKForms.Globals
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports DevExpress.XtraEditors.Controls
Imports System.Collections
Imports System.Data.OleDb
Public Module InitVariables
    Friend xmlDoc As XmlDocument
    Friend CL As ConnectionLicense
    Public ProdectiveDeviceSelector As ElectricalOMCommon.pdselector2

    ''' <summary>
    ''' NotSet and Demo stay in effect until other code assigns a licence method and type.
    ''' </summary>
    Friend LicenseMethodRunning As LicenseMethod = LicenseMethod.NotSet
    Friend LicenseTypeRunning As LicenseType = LicenseType.Demo

    ''' <summary>
    ''' This field has no initializer, so it is 0 until it is assigned.
    ''' </summary>
    Friend Default_AutoSaveTime As Integer
    Friend Default_DXFFontsSizeGeneral As Integer = 10
    Friend Default_Localization As Integer = 0
    Friend Default_AutoSave As Boolean = True
    Friend Default_AutoSaveAll As Boolean = True
    Friend Default_BalanceDbs As Boolean = False
    ''' <summary>
    ''' This field stays Nothing until it is assigned, so readers must check it before using it.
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
    ''' The date is fixed when the module initializes. A session that runs past midnight keeps the
    ''' earlier date, and the text format follows the machine's culture.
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


    Friend Default_EnergyDiscrimination As Boolean = False
    Friend Default_VELROTECCheck As Boolean = False
    Friend AutoUpdateCalcs As Boolean = True


    Friend Default_EngName As String = ""


    Friend Default_LogoDir As String = ""
    ''' <summary>
    ''' Switches in this group are text, not Boolean. Any value other than the expected "True" or
    ''' "False" text must be handled by whoever parses it.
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


    ''' <summary>
    ''' These start empty and hold the last used folder and up to four recent project paths.
    ''' </summary>
    Friend LastDir As String = ""
    Friend LastProject1 As String = ""
    Friend LastProject2 As String = ""
    Friend LastProject3 As String = ""
    Friend LastProject4 As String = ""
    Friend AutoUpdateAtTheBegining As Boolean = True
    Friend SObs As New StringObfuscate
    Friend idate As Boolean = False
    Friend isupdatelisence As Boolean = False
End Module
