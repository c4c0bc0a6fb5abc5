' Holds the designer-side part of the PDViewer user control. Toolbar items are declared WithEvents
' so handlers elsewhere in the class can bind to them. A drop-down and its menu items, plus three
' buttons, are built inline, alongside plain state fields. The constructor and Dispose build and
' release the control's parts.
Imports System.ComponentModel
Imports System.Math
Imports DevExpress.XtraPdfViewer
Imports MathNet.Numerics
Imports System.Drawing
Imports System.Numerics



<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class PDViewer
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    Friend WithEvents ToolStripButtonAddExternal As ToolStripButton
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents ToolStripButtonShowTEf As ToolStripButton
    Friend WithEvents ToolStripButtonShowTxPoint As ToolStripButton
    Friend WithEvents ToolStripSeparator16 As ToolStripSeparator
    Friend WithEvents ToolStripButtonOperationSeq As ToolStripButton

    ''' <summary>
    ''' Created at field initialisation rather than in InitializeComponent, so it exists before the
    ''' constructor runs. It shows only an image, with tool tips turned off.
    ''' </summary>
    Public WithEvents ToolStripDropDownTxDamage As ToolStripDropDownButton = New ToolStripDropDownButton() With {
        .Name = "ToolStripDropDownTxDamage",
        .DisplayStyle = ToolStripItemDisplayStyle.Image,
        .AutoToolTip = False,
        .ImageTransparentColor = Color.Magenta
    }
    ''' <summary>
    ''' With CheckOnClick and Checked set to True, this item and MenuTxDamageShifted both start on,
    ''' and each click toggles its own state; MenuTxDamageInfo has no check behaviour.
    ''' </summary>
    Friend WithEvents MenuTxDamageCurve As ToolStripMenuItem = New ToolStripMenuItem() With {.Name = "MenuTxDamageCurve", .CheckOnClick = True, .Checked = True}
    Friend WithEvents MenuTxDamageShifted As ToolStripMenuItem = New ToolStripMenuItem() With {.Name = "MenuTxDamageShifted", .CheckOnClick = True, .Checked = True}
    Friend WithEvents MenuTxDamageInfo As ToolStripMenuItem = New ToolStripMenuItem() With {.Name = "MenuTxDamageInfo"}
    Private _txDamageButtonPlaced As Boolean

    '----------------------------------------------------------------------------

    Public _Parent As Object

#Disable Warning BC42024

    Public _show_swa_effect As Boolean
#Enable Warning BC42024

#Disable Warning BC42024

    Private _selectedElement As element
#Enable Warning BC42024


    Private isLoad As Boolean = False

    Private PanelOverloadClass As Panel




#Disable Warning BC42105

#Enable Warning BC42105
    Private _overload_motor As element
    Private _OverloadChanged As Boolean
    Private _overload_loading As Boolean
    ''' <summary>
    ''' Form of overload setting tuning for motors
    ''' </summary>
#Enable Warning BC42105
#Enable Warning BC42105

    Public TxFound As Boolean

    Private _devs As List(Of Object)
    Private _studyTypeChosen As Integer = 0
    Private _studyTypeFromCircuit As Boolean

    ''' <summary>
    ''' All three buttons are created at declaration, so these fields are not Nothing once the
    ''' object is constructed.
    ''' </summary>
    Friend WithEvents zoomWindowBtn As Button = New Button
    Public WithEvents zoomAllBtn As Button = New Button
    Friend WithEvents PanBtn As Button = New Button

    Private _IsSave As String


    Public DownStreamForTables As DeviceIn
    Public UpstreamForTables As DeviceIn
    Public IscMaxForTables As Double
    Public UpInnForTables As Double
    Public DownInnForTables As Double

    Public SetSettingFromOut As Boolean

    ''' <summary>
    ''' InitializeComponent must run before the control is used, since it builds the
    ''' designer-created parts.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from a finalizer, where managed objects must
            ' not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base UserControl is still disposed if releasing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
