' Partial Windows Forms user control that declares toolbar buttons along with per-instance and
' shared drawing state. The constructor builds the designer layout through InitializeComponent.
' Dispose releases the designer container before handing off to the base control.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class DrawingCommands
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so handler methods in the class can attach to these buttons with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents ToolStripButtonFixDimensions As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonImageAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonRevisions As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Shared, so every DrawingCommands instance sees the same figure lists, keyed by module
    ''' parent.
    ''' </summary>
    Public Shared CopyFiguresModules As Dictionary(Of DrawingCommands.ModuleParentEnum, List(Of MiviTro.Professional.vdPrimaries.vdFigure))
    Public customAttributeText As MiviTro.Professional.vdFigures.vdMText
    Public ModuleParent As DrawingCommands.ModuleParentEnum
    Public _main As Object
    Private _Plan As Object
    Public LastItem As Object = Nothing
    Private isHatchFromPoint As Boolean = False
    Public Shared UnderExplodeAction As Boolean
    Public OsnapsEnable As Boolean = True
    Private underLoadSnapsFromDoc As Boolean = False
    Friend BoundingBoxShow As Boolean = True
    ''' <summary>
    ''' Lookups ignore case under ordinal rules, so "Standard" and "STANDARD" resolve to the same
    ''' style entry.
    ''' </summary>
    Private ReadOnly _boundTextStyles As New Dictionary(Of String, MiviTro.Professional.vdPrimaries.vdTextstyle)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _boundDimStyles As New Dictionary(Of String, MiviTro.Professional.vdPrimaries.vdDimstyle)(StringComparer.OrdinalIgnoreCase)
    Private _underAction As Boolean = False
    Private _viewports As ViewportCommands
    Private _viewportsDisposeHooked As Boolean
    ''' <summary>
    ''' Starts at 1.0, a factor that leaves any value multiplied by it unchanged.
    ''' </summary>
    Public Shared CopyPlanUnitFactor As Double = 1.0
    Public Shared FilterVisibilityProperties As String() = New String() {"layer", "xproperties", "draw3dflag", "extrusionvector", "thickness", "aligntoview", "fadeeffect", "handle", "label", "tooltip", "transparencymethod", "visibility", "smooth", "highlight"}

    ''' <summary>
    ''' InitializeComponent must run before any designer-created control is touched.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally guarantees the base control is disposed even if disposing the container
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
