' Declares one part of a Windows Forms dialog. The constructor builds its controls through
' InitializeComponent, and Dispose releases the designer's component container. The remaining
' fields hold the dialog's controls and the state that the class's other parts share. That state
' includes guard flags for DC/AC and HV/LV changes, limits and flags a caller can set, lists of
' XElement index nodes, and search bookkeeping. A native SendMessage import is paired with the
' EM_SETMARGINS constants for sending margin messages to an edit-control handle.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Xml.Serialization

Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting

Imports MathNet.Numerics
Imports MathNet.Numerics.RootFinding


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class pdselector2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the form's controls through the designer-generated InitializeComponent; nothing else
    ''' in this part assigns the control fields, so they stay Nothing if this call is skipped.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form disposal still runs even if disposing the
        ' component container throws.
        Try
            ' Components are released only on explicit disposal (disposing True), and components
            ' can be Nothing when no designer component needed a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses on methods in the class's other parts attach to these
    ''' controls' events; assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBoxRCD As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxRCCB As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxACB As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxRCBO As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMCCB As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMCB As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFuse As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownKA As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBoxKA As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PanelSettings As System.Windows.Forms.Panel
    Friend WithEvents TextBoxIr As System.Windows.Forms.TextBox
    Friend WithEvents LabelIr As System.Windows.Forms.Label
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents NumericUpDownDC_Ikm As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox29 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBoxRelay As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' These two up-down controls are Public rather than Friend, so code outside the assembly can
    ''' read or set them directly.
    ''' </summary>
    Public WithEvents NumericUpDownParallelProtection As System.Windows.Forms.NumericUpDown
    Friend WithEvents PanelParallelProtection As System.Windows.Forms.Panel
    Friend WithEvents LabelParallelDerating As System.Windows.Forms.Label
    Public WithEvents NumericUpDownParallelDerating As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBoxParallel As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxWylex As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxHavells As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxMK As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBoxSupported As System.Windows.Forms.GroupBox
    Friend WithEvents LabelWidth As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ButtonCheckAll As System.Windows.Forms.Button
    Friend WithEvents LabelkA As System.Windows.Forms.Label
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelSearch As System.Windows.Forms.Label
    Friend WithEvents TextBoxSearch As System.Windows.Forms.TextBox
    Friend WithEvents ListBoxSearch As System.Windows.Forms.ListBox
    Friend WithEvents CheckBoxSearchAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label

    Public AllowAllPhases As Boolean


    ''' <summary>
    ''' The DC/AC pair (UNDER_DC_AC_CHANGE with _dc) follows the same pattern as the HV/LV pair
    ''' (UNDER_HV_LV_CHANGE with _hv) further down.
    ''' </summary>
    Private UNDER_DC_AC_CHANGE As Boolean
    Public dc_ikm As Double = 1.0
    Private _dc As Boolean

    Private UNDER_HV_LV_CHANGE As Boolean
    Private _hv As Boolean

    Public HideRatings As Boolean

    Public ParentCircuitForReinforcedCheck As ElectricalOMCommon.Tree.TreeNode


    Public PV As Boolean
    Public _CheckDefault As Boolean

    'Defaults
    Public _DefaultManuf As DefaultPDManufacture
    Public _DefaultManufDB As String

    'flags
    Public Ring30_32 As Boolean = False
    ''' <summary>
    ''' Ib and IbMax start at -1, a negative value distinct from any zero or positive setting a
    ''' caller assigns, while Ib18 and RDF start at 1.
    ''' </summary>
    Public Ib As Double = -1
    Public Ib18 As Double = 1
    Public IbMax As Double = -1
    ''' <summary>
    ''' The delegate is Nothing until a caller assigns it, so code that invokes it has to check for
    ''' Nothing first.
    ''' </summary>
    Public RatingNotSuitable As Func(Of Double, Boolean)
    ''' <summary>
    ''' IcuLimit also starts at the negative default -1.
    ''' </summary>
    Public IcuLimit As Double = -1
    Public RDF As Double = 1


    ''' <summary>
    ''' Both collections are untyped, so entries come back as Object and the reading code must cast
    ''' them.
    ''' </summary>
    Public Descriptions As ArrayList
    Public Data As Hashtable

    Private CurrManuf As Manufacture
    Private isLoad As Boolean = False
    ''' <summary>
    ''' Stays OverCurrent unless a caller sets another selection type before the dialog uses it.
    ''' </summary>
    Public SelectionType As EnumSelectionType = EnumSelectionType.OverCurrent

    ''' <summary>
    ''' Both separators start as a comma, so replacing one with the other changes nothing until one
    ''' of them is reassigned.
    ''' </summary>
    Private REPLACE_SEPARATOR As String = ","
    Private SYSTEM_SEPARATOR As String = ","

    ''' <summary>
    ''' prev_Famely starts as an empty string rather than Nothing, so comparing it against a family
    ''' string needs no null check.
    ''' </summary>
    Private prev_Inn As Double
    Private prev_Famely As String = ""


    Private _DeviceIn As DeviceIn
    Private DeviceSettings As List(Of DeviceIn.DeviceSettingContainer)

    Public _SingleInstance As Boolean
    Public SelectedKey As String

    Public RevitSelectedKey As String
    Public Revit As Boolean

    Public RevitPDID As String
    Public RevitPDDescr As String

    Private _isInit As Boolean = False
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'New XelementTypes
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private gdoc As XDocument
    ''' <summary>
    ''' Both XDocument fields stay Nothing until they are assigned elsewhere in the class.
    ''' </summary>
    Private mdoc As XDocument

    ''' <summary>
    ''' Separate HV and DC manufacturer lists sit beside the general manufactureIndex; every index
    ''' list is created empty with the form, so it can be appended to without a null check.
    ''' </summary>
    Public manufactureIndex_hv As New List(Of XElement)
    Public manufactureIndex_dc As New List(Of XElement)

    Public manufactureIndex As New List(Of XElement)
    Public typeIndex As New List(Of XElement)
    Public famelyIndex As New List(Of XElement)
    Public deviceIndex As New List(Of XElement)

    Private activeType As DeviceType.EnumDeviceInType
    Private MotorR As Double

    Private isAdjustableRCD As Boolean = False
    Private isRelay As Boolean = False

    ''' <summary>
    ''' MinIcus and Device_Ka start empty; Device_Ka maps an Integer key to a String and, being a
    ''' Dictionary, throws on Add if the key is already present.
    ''' </summary>
    Private MinIcus As New List(Of Double)
    Private Device_Ka As New Dictionary(Of Integer, String)

    Private flag_load As Boolean = True


    ''' <summary>
    ''' Phase defaults to 3 and Voltage to 0 until a caller sets them.
    ''' </summary>
    Public Phase As Integer = 3
    Public Voltage As Double = 0


    Public ReinforcedLimit As Double
    Private initWidth As Integer = 0


    ''''''''''''''''
    'Settings
    Private settings As New List(Of DeviceIn.DeviceSetting)
    ''' <summary>
    ''' first_time starts True and looping starts False.
    ''' </summary>
    Private first_time As Boolean = True

    Private looping As Boolean = False

    Private SettingsControl As PDSettings
    Private SettingsControlRelay As PDSettingRelay

    Private UnderLoadingForEdit As Boolean = False

    Private SearchHitToGo As SearchHit
    Private SearchToolTip As ToolTip
    Private PanelSettingsBaseWidth As Integer = 0
    ''' <summary>
    ''' Starts as an empty array rather than Nothing, so it can be looped over or have its Length
    ''' read with no null check.
    ''' </summary>
    Private SearchWords As String() = {}
    Private SearchLockedOn As SearchHit
    Private SearchLockedWords As String = ""
    ''' <summary>
    ''' ReadOnly fixes only the list reference, so items can still be added and removed; each entry
    ''' pairs a control with a Boolean.
    ''' </summary>
    Private ReadOnly SearchLockedControls As New List(Of KeyValuePair(Of System.Windows.Forms.Control, Boolean))

    ''' <summary>
    ''' EM_SETMARGINS is the Win32 edit-control message that sets margins, and EC_RIGHTMARGIN in
    ''' wParam selects the right margin.
    ''' </summary>
    Private Const EM_SETMARGINS As Integer = &HD3
    Private Const EC_RIGHTMARGIN As Integer = 2

    ''' <summary>
    ''' The IntPtr parameters pass handles and packed values at pointer width in both 32- and 64-bit
    ''' processes; for EM_SETMARGINS the right margin goes in the high word of lParam.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

End Class
