' Declares the designer-generated half of a Windows Forms form, with its constructor, its Dispose
' override and the controls and state fields the form's other code shares. Controls and the two
' vdDocument fields are declared WithEvents, so handlers bound with Handles clauses follow
' whatever instance is assigned to them. The form owns one vdDocumentComponent of its own.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCommandLine
Imports MiviTro.Serialize
Imports MiviTro.Render
Imports MiviTro.Professional.PrdComponents
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Actions


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class SymbolBuilder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent has to run before anything else so the WithEvents control fields are set
    ''' before any code reads them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs if disposing the component
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose (disposing True), not when
            ' called with disposing False.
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
    ''' Assigning a new control to any of these fields moves its Handles-bound event handlers to
    ''' that control.
    ''' </summary>
    Friend WithEvents Button19 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents ToolStripButtonShowPageFrameBox As ToolStripButton
    Friend WithEvents CheckBoxHideFrameOutline As CheckBox
    Friend WithEvents btnLocalCustomAttributes As Button
    Friend WithEvents btnGlobalCustomAttributes As Button
    Friend WithEvents ButtonLogo2 As Button
    Friend WithEvents ButtonProjectStage As Button
    Friend WithEvents ButtonProjectStatus As Button
    Friend WithEvents ButtonProjectDocNo As Button
    Friend WithEvents ButtonProjectNo As Button
    Friend WithEvents scCustomAttributes As SplitContainer
    Friend WithEvents CheckBoxPrintSymbolColour As CheckBox

    Public CreateSymbolSelection As MiviTro.Professional.vdCollections.vdSelection
    Public FromPlan As Boolean
    Public FromFrame As Boolean
    Public PlanControl As Object
    Friend SymbolLibControl As SymbolsLibraryControl
    ''' <summary>
    ''' Created with the form, so each form instance has a separate vdDocumentComponent.
    ''' </summary>
    Dim SymbolsDocument As New vdDocumentComponent


    Friend WithEvents ActiveDoc As vdDocument

    Friend WithEvents SymbolsActiveDoc As vdDocument
    ''' <summary>
    ''' Both flags start False on every new form.
    ''' </summary>
    Friend IsLoad As Boolean = False
    Friend Saved As Boolean = False
    Friend VDFFile As String
    ''' <summary>
    ''' These block fields start as Nothing, so code that reads them must check for Nothing first.
    ''' </summary>
    Friend SaveToBlock As vdBlock = Nothing
    Dim SymbolBlock As vdBlock = Nothing

    ''' <summary>
    ''' These dictionaries are Nothing until assigned, so calling Add on them before that throws
    ''' NullReferenceException.
    ''' </summary>
    Public LocalCustomAttributes As Dictionary(Of String, ElectricalOMCommon.CustomAttribute)
    Public FrameAttributes As Dictionary(Of String, String)


    Public Property ActivePage As String
    ''' <summary>
    ''' Auto-property backing is Nothing until set, as with the dictionaries above.
    ''' </summary>
    Public Property Pages As Dictionary(Of vdLayer, TreeNode)
    Dim ActionStart As Boolean

#Region "Form Events"

    Friend WithEvents grid As vdPropertyGrid.vdPropertyGrid

    Dim StartPoint As vdPoint
    Dim EndPoint As vdPoint

    Dim Logo As vdImage
    Private _lastSelection As vdSelection
    Public ExistingOrigin As gPoint
    ''' <summary>
    ''' Both custom sizes start at 0 until assigned.
    ''' </summary>
    Friend _custom_size_height As Double
    Friend _custom_size_width As Double
    Private FrameRect As vdRect

    Private _CustAttrEditor As CustomAttributesEditor = Nothing

#End Region
End Class
