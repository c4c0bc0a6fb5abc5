' Part of a Windows Forms form that holds controls for a miscellaneous-items tab, grid columns, a
' tooltip and a select-all checkbox, along with form state: a loaded-state flag, project data, an
' XML document, and tag strings for cost categories. The constructor builds the controls, and
' Dispose releases the component container before the base form.
Imports ElectricalOMCommon


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MaterialCost
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These WithEvents fields are assigned by InitializeComponent, so they are Nothing until the
    ''' constructor has run.
    ''' </summary>
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents btnDeleteAllMisc As System.Windows.Forms.Button
    Friend WithEvents btnImportMisc As System.Windows.Forms.Button
    Friend WithEvents btnDeleteMisc As System.Windows.Forms.Button
    Friend WithEvents btnAddMisc As System.Windows.Forms.Button
    Friend WithEvents btnExportMisc As System.Windows.Forms.Button
    Friend WithEvents btnDownMisc As System.Windows.Forms.Button
    Friend WithEvents btnUpMisc As System.Windows.Forms.Button
    Friend WithEvents btnDuplicateMisc As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cbxSelectAll As System.Windows.Forms.CheckBox

    Private isLoad As Boolean = False
    Public CurrentProjectData As ProjectData

    Private Const MISC_LOCAL_ROW_TAG As String = "MiscLocal"


    Private ActiveXMLNode As System.Xml.XmlNode
    ''' <summary>
    ''' The Hashtable is untyped, so reading its keys and values needs casts.
    ''' </summary>
    Private XMLNodesListItems As New Hashtable
    ''' <summary>
    ''' This is evaluated once per instance when fields initialise, and the file name is appended
    ''' with no separator inserted.
    ''' </summary>
    Private path As String = ElectricalOMCommon.Functions.DataDirectory() & "MaterialCosts.eld"
    Private XMLDoc As New System.Xml.XmlDocument
    ''' <summary>
    ''' The tag names are per-instance fields rather than constants like CostPerFootColumn, so one
    ''' instance can change them without affecting another.
    ''' </summary>
    Private CableTag As String = "Cable"

    Private FinalCircuitUnitTag As String = "FinalCircuitUnit"
    Private DistributionCircuitUnitTag As String = "DistributionCircuitUnit"
    Private ProtectiveDevicesTag As String = "ProtectiveDevice"

    Private ConduitTrunkingTag As String = "ConduitTrunking"
    Private OtherDevicesTag As String = "OtherDevice"

    Private CustomizedTag As String = "Customized"
    Private MiscTag As String = "Miscellaneous"

    Private Const CostPerFootColumn As String = "CostPerFoot"

    Private selectedIndex As Integer = 0
    Private DontSaveCells As Boolean = False
    Private ignorecheckevents As Boolean = False

    ''' <summary>
    ''' InitializeComponent creates and wires the controls, so any code that uses them must run
    ''' after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' The container is disposed only on explicit disposal, and is Nothing when no designer
            ' components were added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
