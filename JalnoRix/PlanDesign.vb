' Declares the fields and constants of a Windows Forms user control that hosts a drawing viewport
' and exposes it through IViewportHost. No methods are declared here, only the state they work on.
' The WithEvents controls are the context menu items, grid columns, tool strip buttons and
' navigation bar parts the control displays. Grouped private fields hold state for a scene index,
' a dirty-mark guard, a drag-move picture, selection preview, selection highlighting and batched
' undo. The remaining fields hold the active and export documents, the base control, the command
' line and several symbol property objects.
Imports System.Drawing.Text
Imports DevExpress.Utils.Menu
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionTools
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.CommandActions
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.CursorActions
Imports MiviTro.Professional.ExternalApplications
Imports MiviTro.Professional.PrdDbSystem
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdLists
Imports MiviTro.Professional.vdObjectModel
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl
    Implements ElectricalOMCommon.IViewportHost

    ''' <summary>
    ''' This is in seconds and has the same Double type as _LastLoadSeconds, so the two compare
    ''' without conversion.
    ''' Besides its name, this value scales how many points AlignBlockToCurve samples. A circle of
    ''' radius 3 units (UnitFactor 1) gets 3 / 1 * 20 = 60 points.
    ''' </summary>
    Public Const SlowLoadSeconds As Double = 20.0

    Friend Const CleanedMarkName As String = "CleanDrawingFigures"
    ''' <summary>
    ''' As a multiplier this adds one tenth, so a value of 100 becomes 110. It is a Double, so a
    ''' product with it stays fractional.
    ''' </summary>
    Public Const RegrowthFactor As Double = 1.1

    ''' <summary>
    ''' A Double field starts at 0.0, so until it is assigned it reads as below the 20-second
    ''' constant.
    ''' </summary>
    Private _LastLoadSeconds As Double
    ''' <summary>
    ''' Starts False because Boolean fields default to False.
    ''' </summary>
    Private _underCleanDrawing As Boolean

    ''' <summary>
    ''' A Friend constant, so code anywhere in the assembly uses the same undo text.
    ''' </summary>
    Friend Const CleanDrawingUndoName As String = "Clean drawing"


    ' === PERF_DS: embedded drawing state index (mirror of standalone) ===
    Friend Const SharedBlockPrefix As String = "SHARED_BACKGROUND_"

    ''' <summary>
    ''' Point is a structure, so before any assignment this holds (0, 0), never Nothing.
    ''' </summary>
    Private _lastRightClick As Point

    ''' <summary>
    ''' Nothing until the designer's initialization code assigns a container.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a different object to one of these fields detaches its Handles
    ''' methods from the old object and attaches them to the new one. Setting the field to Nothing
    ''' detaches them.
    ''' </summary>
    Friend WithEvents ResentToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorResent As ToolStripSeparator
    Friend WithEvents DrawToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents EraseToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MoveToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Public WithEvents RotateToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ScaleToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MirrorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As ToolStripSeparator
    Friend WithEvents TrimToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ExplodeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPropertiesSymbols As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As ToolStripSeparator
    Friend WithEvents PropertiesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator18 As ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStripCommands As ContextMenuStrip
    Public WithEvents ChangeLayerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripComboBoxMoveToLayer As ToolStripComboBox
    Friend WithEvents ToolStripButtonAllApply As ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn1 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn2 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As DataGridViewTextBoxColumn
    Friend WithEvents ButtonLabelsToSchematic As Button
    Friend WithEvents ButtonLabelsFromSchemactic As Button
    Friend WithEvents SplitContainer5 As SplitContainer
    Friend WithEvents ToolStripBuildingTools As ToolStrip
    Friend WithEvents ToolStripButtonXrefScale As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButtonReloadXreferences As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    ''' <summary>
    ''' Declared Public, unlike most menu items, so code outside the assembly can reach these
    ''' navigation bar parts.
    ''' </summary>
    Public WithEvents NavBarControlReference As DevExpress.XtraNavBar.NavBarControl
    Public WithEvents NavBarGroupSymbolsReference As DevExpress.XtraNavBar.NavBarGroup
    Public WithEvents NavBarGroupControlContainerReference As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Public WithEvents NavBarControlGroups As DevExpress.XtraNavBar.NavBarControl
    Public WithEvents NavBarGroupControlContainer5 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Public WithEvents NavBarGroupControlContainer6 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Public WithEvents NavBarGroupSymbolsInGroup As DevExpress.XtraNavBar.NavBarGroup
    Public WithEvents NavBarGroupWiringGroup As DevExpress.XtraNavBar.NavBarGroup
    Public WithEvents SelectSimilarToolStripMenuItem As ToolStripMenuItem
    Public WithEvents PageSymbolsToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AllPagesToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ActivePageWithCountsToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AllPagesWithCountsToolStripMenuItem As ToolStripMenuItem
    Public WithEvents DefaultPropertiesToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripMenuItemClipCut As ToolStripMenuItem
    Friend WithEvents ButtonWireFromFigure As Button
    Public WithEvents ReplaceWithSelectedSymbolToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator28 As ToolStripSeparator

    ''' <summary>
    ''' The element type is fixed to vdFigure, so reads from the array need no cast.
    ''' </summary>
    Private _dsList As MiviTro.Generics.vdArray(Of vdFigure)   ' stable clone (Searcher fails on data-bound list)
    Private _dsEntities As vdEntities
    ''' <summary>
    ''' Both this array and the Boolean array below are Nothing until allocated. Indexing either one
    ''' before that throws a NullReferenceException.
    ''' </summary>
    Private _dsLayers() As vdLayer
    Private _dsFrozen() As Boolean
    Private _dsIndex As PlanSceneIndex
    ''' <summary>
    ''' Starts False, so by default the index is not marked as switched off.
    ''' </summary>
    Private _dsIndexOff As Boolean
    Private _dsPanRestore As Boolean

    ' === PERF_DS: guard for the heavy-inject setter ===
    Private _markOwner As Object
    ''' <summary>
    ''' Holds a delegate that returns a string. Invoking it while it is Nothing throws a
    ''' NullReferenceException.
    ''' </summary>
    Private _markGet As Func(Of String)
    ''' <summary>
    ''' Holds the last string seen, for comparison with the next string the delegate returns.
    ''' </summary>
    Private _markSeen As String
    Private _markBurst As Boolean            ' >=2 dirty marks in a row => burst mode

    ' === PERF_DP: drag-move picture snapshot (mirror of standalone) ===
    Friend Const DragPictureLimit As Integer = 200000

    ''' <summary>
    ''' These fields start as Nothing and False and keep state between separate events of a drag.
    ''' </summary>
    Private _dpAction As ActionGetTranfromSelection
    Private _dpSelOriginal As vdSelection
    Private _dragActive As Boolean
    Private _dpImage As MiviTro.Render.ImageBind
    ''' <summary>
    ''' Box fields are reference values that start as Nothing until a box is assigned.
    ''' </summary>
    Private _dragViewBox As MiviTro.Geometry.Box
    Private _dpSelBox As MiviTro.Geometry.Box
    Private _dpBoxOnly As Boolean
    Private _dpDrawing As Boolean
    Private _dpOff As Boolean
    ''' <summary>
    ''' A Boolean flag that starts False.
    ''' </summary>
    Private _redrawLaterPosted As Boolean

    ' === PERF_PV: preview speed profile (mirror of standalone) ===
    Private _previewSelection As vdSelection
    ''' <summary>
    ''' An array of Doubles that is Nothing until allocated.
    ''' </summary>
    Private _pvKey() As Double
    Private _pvBusy As Boolean
    Private _pvOff As Boolean
    ''' <summary>
    ''' Two fields of the same action type, so one action can be kept pending while another is
    ''' current.
    ''' </summary>
    Private _pvPending As ActionGetRectFromPointSelectDCS
    Private _pvAction As ActionGetRectFromPointSelectDCS
    Private _pvRedrawing As Boolean
    ''' <summary>
    ''' A Double, the same type as _pvLastMs, so the two compare without conversion. A measured 60
    ''' ms exceeds it, while 40 ms does not.
    ''' </summary>
    Private Const PvSlowMs As Double = 50
    ''' <summary>
    ''' An Integer, the type that Timer.Interval takes in milliseconds, so 300 means three tenths of
    ''' a second.
    ''' </summary>
    Private Const PvRestMs As Integer = 300

    ' === PERF_REDRAW: measured un-batch + lazy rest (mirror of standalone) ===
    Private _pvRestTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Declared Friend, so other types in the assembly can read it directly.
    ''' </summary>
    Friend _pvLastMs As Double
    ''' <summary>
    ''' A count limit of 50, which is far lower than the 20000 limits used for selection.
    ''' </summary>
    Friend Const GripLimit As Integer = 50

    ' === PERF_SEL: selection safe-mode (mirror of standalone) ===
    Friend Const SelHighlightLimit As Integer = 20000
    ''' <summary>
    ''' Equal to the highlight limit, but kept as a separate constant so either value can change
    ''' alone.
    ''' </summary>
    Friend Const SelPreviewLimit As Integer = 20000
    Private _selGripsHidden As Boolean
    ''' <summary>
    ''' These three Box fields are Nothing until a box is stored in them.
    ''' </summary>
    Private _selBox As MiviTro.Geometry.Box
    Private _selShownBox As MiviTro.Geometry.Box
    Private _selGripArea As MiviTro.Geometry.Box

    ' === PERF_UNDO: undo snapshots batched during a bulk edit ===
    Private Const UndoBurstWholeView As Integer = 1000    '* >= 1000 figures on screen => whole-view bulk
    ''' <summary>
    ''' The counter starts at 0 and the three flags below start at False.
    ''' </summary>
    Private _undoBurstCount As Integer
    Private _undoBurstOpen As Boolean
    Private _undoBurstRefreshed As Boolean
    Private _undoBurstRefreshLater As Boolean


    ''' <summary>
    ''' A Friend constant, so every use in the assembly shares this one undo name.
    ''' </summary>
    Friend Const UnitsUndoName As String = "Drawing units"
    ''' <summary>
    ''' Declared as Object, so calls through it bind late or need a cast to a specific type.
    ''' </summary>
    Friend _main As Object
    Public _ReportViewer As Object
    Public SymbolsLibrary As ElectricalOMCommon.SymbolsLibrary
    ''' <summary>
    ''' With WithEvents, assigning another document moves this control's Handles methods to that
    ''' document.
    ''' </summary>
    Public WithEvents ActiveDoc As MiviTro.Professional.vdObjects.vdDocument
    Public WithEvents BaseControl As MiviTro.Professional.Control.MiviTroBaseControl
    Public TreeView As ElectricalOMCommon.Tree.TreeView
    Public WithEvents CommandLine As MiviTro.Professional.vdCommandLine.vdCommandLine
    ''' <summary>
    ''' These Public Boolean flags start False and can be set by code outside this class.
    ''' </summary>
    Public underOpen As Boolean
    Public underInit As Boolean
    Public symbolAwait As Boolean
    Public underSymbolFunction As Boolean
    ''' <summary>
    ''' Dim at class level declares a Private field. It is Nothing until an insert is stored in it.
    ''' </summary>
    Dim LastInsert As vdInsert
    ''' <summary>
    ''' Also Private by default through Dim. It starts False.
    ''' </summary>
    Dim __under_adding_block As Boolean
    Public InsertProperties As SymbolInsertProperties
    Public ArrayProperties As SymbolArrayProperties
    Public sgen As SymbolGeneralProperties
    Public WiringProperties As WiringProperties
    Public scir As SymbolCircuitProperties
    Public grou As SymbolMeasurement
    ''' <summary>
    ''' These action figure fields start as Nothing.
    ''' </summary>
    Private ACTION_RECTANGLE As vdRect
    Private underElectricalSymbol As Boolean
    Private _ForcePrintAsItIs As Boolean
    Private ACTION_POLYLINE As vdPolyline
    Private ACTION_POINT As vdPoint
    ''' <summary>
    ''' An Integer that starts at 0 and sits beside the selection reference below.
    ''' </summary>
    Private lastSelectionCount As Integer
    Private _lastSelection As vdSelection
    Private ActiveWireFigureOnMoveGrips As CustomVDFObjects.Plan.WireLine
    Private ActiveSymbolOnMoveGrips As CustomVDFObjects.Plan.GeneralSymbol
    Public UnderUpdateFrame As Boolean
    Private ScaleXRef As ScaleXRef
    Private RedrawGroup As vdGroup
    ''' <summary>
    ''' Nothing until a list is created, so adding to it before that throws a
    ''' NullReferenceException.
    ''' </summary>
    Private BaseSymbolsToHighlight As List(Of CustomVDFObjects.Plan.BaseSymbol)
    Private UnderSelectAllRows As Boolean
    ''' <summary>
    ''' A second document, separate from ActiveDoc, with its own event handlers.
    ''' </summary>
    Friend WithEvents ExportDoc As MiviTro.Professional.vdObjects.vdDocument
    Friend WithEvents ShowSymbolButton As ToolStripButton
    Friend WithEvents DraftingModelButton As ToolStripButton
    Friend WithEvents DraftingModelSettingsButton As ToolStripButton
    Private _UnderMoveToLayerPopulate As Boolean ' Flags to avoid event recursion when populating the ToolStripComboBox

    ''' <summary>
    ''' A Boolean that starts False.
    ''' </summary>
    Private underExpNavGroup As Boolean

    Private Plan3DViewer As Plan3DViewer
    ''' <summary>
    ''' A Public field, so code outside the class can replace this polyline directly.
    ''' </summary>
    Public _prev_fig_space As vdPolyline
    Private layers As XrefLayerSelection
    ''' <summary>
    ''' Despite its prefix, this holds an insert reference rather than a flag. It is Nothing when no
    ''' insert is stored.
    ''' </summary>
    Private __underXrefLayers As vdInsert
    ''' <summary>
    ''' Starts False.
    ''' </summary>
    Private _underMouseWheel As Boolean

End Class
