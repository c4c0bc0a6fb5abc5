' Declares the LayersTree user control's child controls and its shared state: toolbar buttons,
' context-menu items, a navigation bar with page-detail and frame groups, and check boxes for
' hiding the project info block and the scale. Every control field is WithEvents, so handlers
' elsewhere in the partial class can bind to them with Handles clauses. The constructor builds the
' controls through InitializeComponent, and Dispose releases the components container before the
' base control. Per-layer tree nodes are kept in an instance dictionary alongside a shared copy,
' and two cached reflection handles reach private fields of vdLayer.
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Constants
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Actions
Imports MiviTro.Professional.Actions
Imports MiviTro.Render
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Serialize
Imports MiviTro.Professional.Utilities
Imports System.Reflection
Imports MiviTro.Professional.Threading
Imports System.Windows.Forms
Imports JalnoRix.clsVdrawHelper
Imports JalnoRix.LayersTree
Imports ElectricalOMCommon
Imports JalnoRix.Entities
Imports ElectricalOMCommon.classes
Imports DevExpress.XtraNavBar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LayersTree
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents VisibleAlwaysToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CheckBoxVisibleInSameLevel As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckBoxVisibleAlways As System.Windows.Forms.ToolStripButton
    Friend WithEvents SkipPrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents ToolStripButtonAutoFreeze As ToolStripButton
    Friend WithEvents ToolStripButtonAutoLock As ToolStripButton
    Friend WithEvents ToolStripButtonSubLayers As ToolStripButton
    Friend WithEvents NavBarControlPages As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents NavBarGroupPageDetails As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarGroupControlContainer1 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents NavBarGroupControlContainer7 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents NavBarGroupFrame As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents CheckBoxHideProjectInfoBlock As CheckBox
    Friend WithEvents CheckBoxHideScale As CheckBox
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents ToolStripButtonCollapse As ToolStripButton
    Friend WithEvents CopyStructureToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents MoveUpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MoveDownToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents ButtonFrameStyle As Button
    Friend WithEvents SkipPrintAllPagesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UpdateFrameToAllPagesToolStripMenuItem As ToolStripMenuItem

    Public SelectedLayer As vdLayer
    Friend ActiveDoc As vdDocument
    Friend Plan As PlanDesign

    ''' <summary>
    ''' Shared, so one dictionary serves every LayersTree instance in the process; unlike
    ''' LayersTreenodeDic it is not created here and stays Nothing until something assigns it.
    ''' </summary>
    Public Shared LayersTreenodeDicCopy As Generic.Dictionary(Of vdLayer, TreeNode)
    ''' <summary>
    ''' Keyed by vdLayer reference, so each layer maps to at most one node; Add with a layer already
    ''' present throws rather than replacing the node.
    ''' </summary>
    Public LayersTreenodeDic As New Generic.Dictionary(Of vdLayer, TreeNode)
    Public UnderTreeSelect As Boolean
    Public SkipSelect As Boolean
    Private prevNode As TreeNode
    Friend ChangeFromTree As Boolean = False

    ''' <summary>
    ''' Shared across all instances, so a layer stored here stays reachable after the control that
    ''' set it is disposed.
    ''' </summary>
    Public Shared copy_layer As vdLayer

    ''' <summary>
    ''' Resolved once per type rather than per call; GetField returns Nothing when vdLayer has no
    ''' such private instance field, so the failure appears only when the handle is used.
    ''' </summary>
    Private Shared ReadOnly _psFrozen As FieldInfo =
        GetType(vdLayer).GetField("mFrozen", BindingFlags.Instance Or BindingFlags.NonPublic)

    ''' <summary>
    ''' Same lookup as above, for the private mOn field of vdLayer.
    ''' </summary>
    Private Shared ReadOnly _psOn As FieldInfo =
        GetType(vdLayer).GetField("mOn", BindingFlags.Instance Or BindingFlags.NonPublic)

    'Initialization
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes base disposal run even if disposing the components throws.
        Try
            ' When disposing is False, the managed components are left alone and only the base
            ' disposal runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
