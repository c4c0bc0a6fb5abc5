' Declares the controls and private state of an options form: buttons, group boxes, check boxes,
' picture boxes, panels, a tab page and a LoadAllowanceEditor. Each control is a WithEvents field,
' so methods of the class can bind to its events with Handles clauses. The private fields after
' the controls hold arrays, flags and helper objects that the form's other members share.
Imports ElectricalOMCommon
Imports DevExpress.XtraReports.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OptionsNew
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ButtonSetAutoSaveFolder As Windows.Forms.Button
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents PictureBox12 As Windows.Forms.PictureBox
    Friend WithEvents PictureBoxLengthAllowanceInfo As Windows.Forms.PictureBox
    Friend WithEvents ButtonApplyLengthAllowance As Windows.Forms.Button
    Friend WithEvents LabelLengthAllowancePercent As Windows.Forms.Label
    Friend WithEvents btnExportSettings As Button
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents btnImportSettings As Button
    Friend WithEvents CheckBoxNEC_IEC_Shock_Checks As CheckBox
    Friend WithEvents PictureBoxNEC_IEC_Checks As PictureBox
    Friend WithEvents PanelBS7671_IEC_Checks As Panel
    Friend WithEvents TabPageOtherChecks As TabPage
    Friend WithEvents PanelNEC_Checks As Panel
    Friend WithEvents PictureBox13 As PictureBox
    Friend WithEvents CheckBoxNEC_VDTempCorrection As CheckBox
    Friend WithEvents PictureBoxNEC_VDTempCorrection As PictureBox
    Friend WithEvents GroupBox12 As GroupBox
    Friend WithEvents PictureBox14 As PictureBox
    Friend WithEvents Label27 As Label
    Friend WithEvents CheckBoxForceAdiabaticPhFault As CheckBox
    Friend WithEvents CheckBoxASNZSHalfInVD As CheckBox
    Friend WithEvents CheckBoxASNZSVDOperatingTemp As CheckBox
    Friend WithEvents PictureBox15 As PictureBox
    Friend WithEvents CheckBoxDuplicateCableIDs As CheckBox
    Friend WithEvents LoadAllowanceEditor1 As LoadAllowanceEditor


    ''' <summary>
    ''' Both arrays are Nothing until assigned, so indexing either one before it is filled throws a
    ''' NullReferenceException.
    ''' </summary>
    Private _checksRowTops() As Integer
    Private _checksRowOffsets() As Integer

    ''' <summary>
    ''' The Boolean fields start as False and the reference fields start as Nothing until code sets
    ''' them.
    ''' </summary>
    Friend RegSelection As Boolean
    Friend main As main

    Private notificationForRegulation As Boolean
    Private changingLSF As Boolean

    Private ASNZSInfoIconsAdded As Boolean

    Private ASNZSHalfInVDInfo As PictureBox
    Private _exportComputerSettings As ExportComputerSettings
    ''' <summary>
    ''' Import and export settings use the same ExportComputerSettings type, kept in two separate
    ''' fields.
    ''' </summary>
    Private _importComputerSettings As ExportComputerSettings
    Private _labelASNZSBeta As Label

End Class
