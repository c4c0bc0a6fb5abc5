' Declares part of a Windows Forms editor window: the controls placed on it, plus the form-level
' state that its event handlers share between events. Each control is a Friend WithEvents field,
' so handlers elsewhere in the class can bind to it with a Handles clause. Assigning a new control
' to such a field moves those handlers from the old control to the new one. The state fields after
' the controls hold two XDocument values, several XElement values, several binder objects and a
' few flags. The DesignerGenerated attribute marks this partial part as one the Windows Forms
' designer manages.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PDEditor
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend scope lets other classes in the same assembly read, replace or change these controls,
    ''' not just this form.
    ''' </summary>
    Friend WithEvents FixAbreviationsAsPerABBToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label21 As Label
    Friend WithEvents NumericUpDownRelayCurvesNum As NumericUpDown
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents SetSlopeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripTextBoxSlope As ToolStripTextBox
    Friend WithEvents FixRatingMultiplier6xToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CheckBoxIDMT As CheckBox
    Friend WithEvents Label22 As Label
    Friend WithEvents NumericUpDownPrimaryCT As NumericUpDown
    Friend WithEvents CheckBoxHAS_ARMS As CheckBox
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents DataGridViewARMS As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn51 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn52 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn53 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn54 As DataGridViewTextBoxColumn
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents ToolStripButtonSaveArms As ToolStripButton
    Friend WithEvents ToolStripSeparator32 As ToolStripSeparator
    Friend WithEvents ToolStripButtonClearArms As ToolStripButton
    Friend WithEvents ToolStripSeparator33 As ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
    Friend WithEvents MinToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripTextBoxARMSMinPer As ToolStripTextBox
    Friend WithEvents MainToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripTextBoxARMSTmaxPer As ToolStripTextBox
    Friend WithEvents ToolStripIr As ToolStrip
    Friend WithEvents ToolStripButtonSaveIr As ToolStripButton
    Friend WithEvents ToolStripSeparator34 As ToolStripSeparator
    Friend WithEvents ToolStripButtonClearIr As ToolStripButton
    Friend WithEvents ToolStripSeparator35 As ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton2 As ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripTextBoxMinIr As ToolStripTextBox
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripTextBoxMaxIr As ToolStripTextBox
    Friend WithEvents ToolStripTr As ToolStrip
    Friend WithEvents ToolStripButtonSaveTr As ToolStripButton
    Friend WithEvents ToolStripSeparator36 As ToolStripSeparator
    Friend WithEvents ToolStripButtonClearTr As ToolStripButton
    Friend WithEvents ToolStripSeparator37 As ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton3 As ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripTextMinTr As ToolStripTextBox
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripTextMaxTr As ToolStripTextBox
    Friend WithEvents ToolStripTextBoxSetIiMinToAll As ToolStripTextBox
    Friend WithEvents ButtonSeMainDeviceForCascading As Button
    Friend WithEvents CheckBox3P As CheckBox
    Friend WithEvents ArmsAutoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ABBEkipToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RemoveArmsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopyCascadingValuesFromDeviceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButtonFixTM As ToolStripButton
    Friend WithEvents CheckBoxi2tAlways As CheckBox
    Friend WithEvents Button9 As Button
    Friend WithEvents CheckBoxBDirect As CheckBox
    Friend WithEvents ToolStripSeparator56 As ToolStripSeparator
    Friend WithEvents ToolStripButtonCopyCLPoints As ToolStripButton
    Friend WithEvents ToolStripButtonPasteCLPoints As ToolStripButton
    Friend WithEvents Button10 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents ApplyMixMaxToAllDevicesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SetMinmaxToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IsdToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripTextBoxIsdMinMax As ToolStripTextBox
    Friend WithEvents IiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripTextBoxIiMinMax As ToolStripTextBox
    Friend WithEvents CheckBoxEVRCD As CheckBox
    Friend WithEvents Button11 As Button
    Friend WithEvents NumericUpDown_gM As NumericUpDown
    Friend WithEvents Label26 As Label
    Friend WithEvents CheckDiscriminationsForDuplicatesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ButtonAddLTSetting As Button
    Friend WithEvents ButtonRemoveLTSetting As Button
    Friend WithEvents TextBoxSCSettingName As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents TextBoxSTSettingName As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents TextBoxICSettingName As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents NumericUpDownMinIrMultFineTune As NumericUpDown
    Friend WithEvents Button12 As Button
    Friend WithEvents Button13 As Button

    ''' <summary>
    ''' This is the only field here that is Public, so code outside the assembly can read or replace
    ''' it.
    ''' </summary>
    Public pdselector As pdselector2
    ''' <summary>
    ''' This field is Private and lacks WithEvents, so no Handles clause can bind to it. Its events
    ''' only run handlers attached with AddHandler, and it stays Nothing until it is assigned.
    ''' </summary>
    Private ButtonRelayCurves As Button
    ''' <summary>
    ''' A class-level Dim is Private to the form. Both documents start as Nothing, so code that
    ''' reads them before they are assigned must allow for that.
    ''' </summary>
    Dim genDevs As XDocument
    Dim Devs As XDocument
    ''' <summary>
    ''' This Friend flag starts as False and can be set from elsewhere in the assembly before the
    ''' form uses it.
    ''' </summary>
    Friend ForCopy As Boolean
    Friend _x As Object
    Dim _CopyPointsDeviceIn As DeviceInXBinder
    ''' <summary>
    ''' This XElement and the two below it all start as Nothing. Any paste step that reads one of
    ''' them before a matching copy step has filled it gets Nothing.
    ''' </summary>
    Dim SettingsToPaste As XElement
    Dim deviceInClipCopyCurvePoints As DeviceInXBinder
    Dim deviceFamelyClipCopyCurvePoints As DeviceFamelyXBinder
    Dim deviceFamelyClipCopyCLPoints As DeviceFamelyXBinder
    Dim _copy_setting As XElement
    Dim SingleSettingToPaste As XElement
    ''' <summary>
    ''' Typed as Object, so it can hold a value of any type. Using its members needs a cast or late
    ''' binding.
    ''' </summary>
    Dim _newTypeToFix As Object
    ''' <summary>
    ''' This binder field and the one below it start as Nothing until they are assigned.
    ''' </summary>
    Dim _xStepSettings As DeviceInXBinder
    Dim _xF_copy_LT_CT As DeviceFamelyXBinder
    ''' <summary>
    ''' A Boolean field starts as False, so this flag stays off until code sets it.
    ''' </summary>
    Dim underCopyLTCL As Boolean
End Class
