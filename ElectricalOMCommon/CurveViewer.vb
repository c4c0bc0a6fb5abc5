' Builds a Windows Forms user control that hosts a MiviTro drawing control filling its whole area,
' with an Insert and Remove context menu, and declares the state used to draw time–current curves
' on it. Most members are fields: curve instances, fault and withstand lines with their texts,
' legend layout, selectivity marks, the study frame and transformer damage lines. The overload
' curve is set either plain or as a band cut against another device's curve. SetOverloadBand
' records the uncut curve, the cutting element and origin and a fallback, then recuts.
' OverloadCutChanged compares the cutting curve's vertex list by reference with a stored list to
' tell whether that cut is stale.
Imports CustomVDFObjects
Imports ElectricalOMCommon.CurveViewer
Imports System.Math
Imports System.Xml.XPath
Imports MiviTro.Actions
Imports MiviTro.Algebra
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CurveViewer
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' InitializeComponent must run before anything touches BaseControl or SettingsMenu, because
    ''' those WithEvents fields stay Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose call, when disposing is
            ' True; on the finalizer path they are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base control is disposed even if releasing the component
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BaseControl = New MiviTro.Professional.Control.MiviTroBaseControl()
        Me.SettingsMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'BaseControl
        '
        Me.BaseControl.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.BaseControl.AllowDrop = True
        Me.BaseControl.ContextMenuStrip = Me.SettingsMenu
        Me.BaseControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.BaseControl.DisableVdrawDxf = False
        Me.BaseControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BaseControl.EnableAutoGripOn = True
        Me.BaseControl.Location = New System.Drawing.Point(0, 0)
        Me.BaseControl.Name = "BaseControl"
        Me.BaseControl.Size = New System.Drawing.Size(738, 407)
        Me.BaseControl.TabIndex = 0
        '
        'SettingsMenu
        '
        Me.SettingsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertToolStripMenuItem, Me.RemoveToolStripMenuItem})
        Me.SettingsMenu.Name = "SettingsMenu"
        Me.SettingsMenu.Size = New System.Drawing.Size(118, 48)
        '
        'InsertToolStripMenuItem
        '
        Me.InsertToolStripMenuItem.Name = "InsertToolStripMenuItem"
        Me.InsertToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.InsertToolStripMenuItem.Text = "Insert"
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(117, 22)
        Me.RemoveToolStripMenuItem.Text = "Remove"
        '
        'CurveViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.BaseControl)
        Me.Name = "CurveViewer"
        Me.Size = New System.Drawing.Size(738, 407)
        Me.SettingsMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Declared WithEvents, so any handlers with Handles clauses are attached automatically when
    ''' InitializeComponent assigns the control.
    ''' </summary>
    Friend WithEvents BaseControl As MiviTro.Professional.Control.MiviTroBaseControl
    ''' <summary>
    ''' InitializeComponent sets this menu as BaseControl's ContextMenuStrip, so right-clicking the
    ''' drawing opens it with its two items, Insert and Remove.
    ''' </summary>
    Friend WithEvents SettingsMenu As ContextMenuStrip
    Friend WithEvents RemoveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InsertToolStripMenuItem As ToolStripMenuItem

    Public ManualSelectivity As Boolean
    Public StandAlone As Boolean
    Friend UnderMagnifier As Boolean = False
    Friend pdselector As pdselector2
    Public PDSettings As PDSettings
    Public MotorCurve As TimeAmparesCurve
    ''' <summary>
    ''' Created empty at construction, so code can loop over or add to it without a null check.
    ''' </summary>
    Public MoreInrushCurves As New List(Of TimeAmparesCurve)
    Public InrushLegendText As String
    Public InrushLegendRed As Boolean
    Public InrushStepMarks As New List(Of vdFigure)
    Public OverloadCurve As TimeAmparesCurve
    Public Reg As GlobalData.EnumRegulation = GlobalData.EnumRegulation._18th2026
    Public FreqMultiplier As Double = 1
    Public UPSMode As db = Nothing
    Public plotFaultLevel As Double = -1
    ''' <summary>
    ''' Nothing here marks a plain overload curve set through SetOverloadCurve; OverloadCutChanged
    ''' then returns False without looking further.
    ''' </summary>
    Private _overload_uncut As TimeAmparesCurve
    Private _overload_fallback As TimeAmparesCurve
    ''' <summary>
    ''' Matched by reference against CurveInstance.Element, together with _overload_cut_origin, to
    ''' find the curve that cuts the band.
    ''' </summary>
    Private _overload_cut_element As Object
    Private _overload_cut_origin As CurveInstance.EnumDeviceInOrigin
    ''' <summary>
    ''' Compared by reference, not by content, with the cutting curve's current VertexList in
    ''' OverloadCutChanged.
    ''' </summary>
    Private _overload_cut_vertices As Vertexes
    Private _overload_band As vdPolyline
    ''' <summary>
    ''' Clears the uncut curve and the cutting element so no earlier band still counts as cut:
    ''' OverloadCutCurve then returns Nothing and OverloadCutChanged returns False. The stored
    ''' origin and fallback are left as they were.
    ''' </summary>
    Public Sub SetOverloadCurve(curve As TimeAmparesCurve)
        _overload_uncut = Nothing
        _overload_cut_element = Nothing
        ShowOverloadCurve(curve)
    End Sub
    Public Sub SetOverloadBand(uncut As TimeAmparesCurve, cutElement As Object,
                               cutOrigin As CurveInstance.EnumDeviceInOrigin,
                               fallback As TimeAmparesCurve)
        _overload_uncut = uncut
        ' The cutting element is kept only when there is an uncut curve. For example,
        ' SetOverloadBand(Nothing, dev, origin, fb) stores Nothing, so OverloadCutCurve finds no
        ' cutting curve.
        _overload_cut_element = If(uncut Is Nothing, Nothing, cutElement)
        _overload_cut_origin = cutOrigin
        _overload_fallback = fallback
        RecutOverloadBand(False)
    End Sub
    ''' <summary>
    ''' Replaces only the uncut curve and the fallback and reuses the stored cutting element and
    ''' origin. If an earlier call stored Nothing as the element because uncut was Nothing, a later
    ''' call here with a real uncut curve still passes Nothing, and the band stays uncut.
    ''' </summary>
    Public Sub ChangeOverloadBand(uncut As TimeAmparesCurve, fallback As TimeAmparesCurve)

        SetOverloadBand(uncut, _overload_cut_element, _overload_cut_origin, fallback)

    End Sub
    ''' <summary>
    ''' Linear scan of CurveInstances that returns the FigureMax of the first instance holding the
    ''' same element object and the same DeviceInOrigin. The same element under a different origin
    ''' does not match. Returns Nothing when no element is stored or nothing matches.
    ''' </summary>
    Private Function OverloadCutCurve() As vdPolyline
        If _overload_cut_element Is Nothing Then Return Nothing
        For Each c In CurveInstances
            If ReferenceEquals(c.Element, _overload_cut_element) AndAlso c.DeviceInOrigin = _overload_cut_origin Then Return c.FigureMax
        Next
        Return Nothing
    End Function
    Private Function OverloadCutChanged() As Boolean
        If _overload_uncut Is Nothing Then Return False
        Dim p As vdPolyline = OverloadCutCurve()
        ' A missing cutting curve yields Nothing on the left side. So the cut reads as unchanged
        ' when both sides are Nothing, and as changed when a list was stored but the curve is now
        ' gone. A new list object counts as a change even if its points are equal; points edited
        ' inside the same list do not.
        Return Not ReferenceEquals(If(p?.VertexList, Nothing), _overload_cut_vertices)
    End Function

    Private ActiveCurveType As CurveInstance.EnumCurveTypes = CurveInstance.EnumCurveTypes.TimeAmps
    Friend None As Boolean = False
    Friend NextColorIndex As Integer = -1
    Friend Colors As New List(Of ColorInfo)
    Friend WithEvents _ActiveDoc As vdDocument
    Private _IsInit As Boolean = False
    Friend SelectedElement As Object
    Public SelectedCircuit As element
    Public SelectedSupply As supply
    Public FromReport As Boolean
    Public DevsNo As Integer = 0
    Public txFound As Boolean
    Public ActiveDevs As List(Of Object)
    Private SelectivityItemsToDraw As List(Of SelectivityItem)
    Friend IscMin As vdFigures.vdLine
    Friend IscMax As vdFigures.vdLine
    Friend Ib As vdFigures.vdLine
    Friend IscMaxIncomer As vdFigures.vdLine
    Friend Ief As vdFigures.vdLine
    Friend Ief_sep_cpc As vdFigures.vdLine
    Friend Ief_armour_cpc As vdFigures.vdLine
    Friend Iarc As vdFigures.vdLine
    Friend IarcIncomer As vdFigures.vdLine
    Friend IarcMVMax As vdFigures.vdLine
    Friend IarcMVMin As vdFigures.vdLine
    ''' <summary>
    ''' VB array bounds are upper bounds, so this holds two characters, both the null character.
    ''' </summary>
    Private Spacetrimer As Char() = New Char(1) {}
    Private SYSTEM_SEPARATOR As String = ","
    Private REPLACE_SEPARATOR As String = "."
    Private _PDViewer As PDViewer
    Friend HeightP As Double = 100
    Friend WidthP As Double = 100
    ''' <summary>
    ''' The defaults span six decades on Y, from 0.01 to 10000, and eight decades on X, from 0.01 to
    ''' 1000000.
    ''' </summary>
    Friend minY As Double = 0.01
    Friend minX As Double = 0.01
    Friend maxY As Double = 10000
    Friend maxX As Double = 1000000
    Friend _Palete As vdFigures.vdRect
    Private AxisEntities As New List(Of vdFigure)
    Private logScale As LogarithmicScale

    Public CurveType As CurveInstance.EnumCurveTypes = CurveInstance.EnumCurveTypes.TimeAmps

    Public l_ib As vdFigures.vdLine
    Public l_ib_txt As vdFigures.vdText
    Public l_m As vdFigures.vdLine
    Public l_m_txt As vdFigures.vdText
    Public l_ol As vdFigures.vdLine
    Public l_ol_txt As vdFigures.vdText
    Public lef As vdFigures.vdLine
    Public lef_txt As vdFigures.vdText

    Public l_max As vdFigures.vdLine
    Public l_max_txt As vdFigures.vdText

    Public l_max_incomer As vdFigures.vdLine
    Public l_max_txt_incomer As vdFigures.vdText

    Public l_min As vdFigures.vdLine
    Public l_min_txt As vdFigures.vdText

    Public l_arc As vdFigures.vdLine
    Public l_arc_txt As vdFigures.vdText

    Public l_arc_incomer As vdFigures.vdLine
    Public l_arc_txt_incomer As vdFigures.vdText

    Public l_arc_mv_max As vdFigures.vdLine
    Public l_arc_mv_min As vdFigures.vdLine
    Public l_arc_mv_max_txt As vdFigures.vdText
    Public l_arc_mv_min_txt As vdFigures.vdText

    Public l_ph_withstand As vdFigures.vdLine
    Public l_ph_withstand_txt As vdFigures.vdText

    Public l_cpc_withstand As vdFigures.vdLine
    Public l_cpc_withstand_txt As vdFigures.vdText

    Public l_cpc_withstand_sep As vdFigures.vdLine
    Public l_cpc_withstand_txt_sep As vdFigures.vdText

    Public l_cpc_withstand_armour As vdFigures.vdLine
    Public l_cpc_withstand_txt_armour As vdFigures.vdText


    Friend cableLine As vdFigures.vdLine
    Friend cpcLine As vdFigures.vdLine


    Friend cpcLine_sep As vdFigures.vdLine
    Friend cpcLine_armour As vdFigures.vdLine

    Public ActiveCableLine As vdFigures.vdLine

    Private armour_cpc1 As gPoint, armour_cpc2 As gPoint
    Private sep_cpc1 As gPoint, sep_cpc2 As gPoint
    Private sep_cpc_Ief As Double
    Private armour_cpc_Ief As Double

    Private _ClosestPoint As vdFigures.vdPoint = Nothing

    Public _ActiveDevice As CurveInstance = Nothing
    Public HoldSettingsPanel As Boolean
    Public _ActiveSetting As vdRect = Nothing
    Private _ActiveLegend As LegendShape = Nothing
    Private _md As Boolean = False
    Public GM As GradingMargin
    Private prevLoc As gPoint
    Public ActiveLine As vdPrimaries.vdFigure
    Public SelectedDeviceForGM As SelectivityItemDevice
    Public GMPoint As gPoint
    Public GMF As List(Of vdPrimaries.vdFigure) = Nothing

    Private drawInrushTxt As Boolean


    Public TxInrush As vdFigures.vdPoint
    Public TxInrushCircle As vdFigures.vdCircle
    Public TxInrushTxt As vdFigures.vdMText
    Public TxInrushes As ArrayList
    Public _higlightDeviceLegend As LegendShape
    Public BaseVolts As String
    Private Const CurveNumberHeight As Double = 2.0
    ''' <summary>
    ''' Pairs each recorded Box with the CurveInstance it belongs to, so a point found inside a box
    ''' can be mapped back to its device.
    ''' </summary>
    Private _curve_number_areas As New List(Of (Area As Box, Device As CurveInstance))
    Private Const ManualLegendRow As Double = 7
    Private Const ManualLegendHeightFactor As Double = 1.0
    Private Const ManualLegendColumnGap As Double = 5
    Private Const ManualLegendIndent As Double = 10
    Private _manual_layout_for As String
    Private _manual_per_column As Integer
    Private _manual_column_lefts As List(Of Double)
    Private _overlay As New List(Of vdFigure)
    ''' <summary>
    ''' ReadOnly with New fixes the list object itself, but its contents can still be changed;
    ''' OverloadCutCurve searches this list.
    ''' </summary>
    Public ReadOnly Property CurveInstances() As New List(Of CurveInstance)
    Public FromOut As Boolean
    Public ReportShowEarth As Boolean = True
    Public ReportShowOvercurrent As Boolean = True
    Public FlagHasEarthFaults As Boolean
    Public LegenShowEarth As Boolean = True
    Public Event TxDamageEditRequested As TxDamageEditRequestedEventHandler
    Public Event TxInrushEditRequested As TxInrushEditRequestedEventHandler
    ''' <summary>
    ''' Raised when a step of a board's cumulative inrush is to be edited; the study that shows the
    ''' chart handles it.
    ''' </summary>
    Public Event CumulativeInrushEditRequested As CumulativeInrushEditRequestedEventHandler
    Public CumulativeInrushSource As Tree.TreeNode
    ''' <summary>
    ''' The dictionary reference cannot be replaced, but entries can be added and removed; since
    ''' keys are unique, each curve maps to at most one step index.
    ''' </summary>
    Public ReadOnly CumulativeInrushStepOf As New Dictionary(Of TimeAmparesCurve, Integer)
    Public TxInrushSource As db
    Public MotorCurveSource As Object
    Public TxEdit As TransformerChartEdit
    Public StartEdit As StartingChartEdit
    Private Const CurvePointSnapPixels As Integer = 8
    Private _curve_point_device As CurveInstance
    Private _curve_point_figure As vdFigures.vdPolyline
    Private _curve_point_line As vdFigures.vdLine
    Private ReadOnly _curve_point_drawn As New List(Of vdFigure)
    Private Const DeltaTTick As Double = 2.0
    Private Const DeltaTOutside As Double = 4.0
    Private Const DeltaTHead As Double = 1.5
    Private Const DeltaTGridSnapPixels As Integer = 5
    Private _deltat_areas _
        As New List(Of (DeltaT As SelectivityDeltaT, Area As Box, Pixel As Double,
                        Parts As List(Of (Name As MarkPart, A As gPoint, B As gPoint))))
    Private _deltat_press As gPoint
    Private _deltat_start As gPoint
    Private _deltat_start2 As gPoint
    Private _deltat_edit_part As MarkPart = MarkPart.None
    Private _deltat_hover As SelectivityDeltaT
    Private _deltat_hover_part As MarkPart = MarkPart.None
    Private _deltat_leave_hooked As Boolean
    Private Shared ReadOnly SettingLabelMultiples As Double() _
        = {3, 5, 8}
    Private Const SettingLabelOffset As Double = 4.0
    Private _labels_shown As Boolean = True
    Private _labels_menu As ToolStripMenuItem
    Private _labels_show As ToolStripMenuItem
    ''' <summary>
    ''' Five levels from 0 to 100 in steps of 25, each with English and Greek text. The value rises
    ''' with transparency, 0 being Opaque and 100 having no background, which is the reverse of a
    ''' GDI colour alpha, where the highest value is opaque.
    ''' </summary>
    Private Shared ReadOnly LabelTransparencies _
        As (Alpha As Integer, English As String, Greek As String)() =
            {(0, "Opaque", "Αδιαφανές"),
             (25, "25 %", "25 %"),
             (50, "50 %", "50 %"),
             (75, "75 %", "75 %"),
             (100, "Clear (no background)", "Χωρίς φόντο")}
    Private _label_areas _
        As New List(Of (rect As Box, anchor As gPoint, tip As gPoint,
                        label As SelectivitySettingLabel, device As CurveInstance))
    Private _label_drag_device As CurveInstance
    Private _label_drag_offset As gPoint
    Private _label_hover As SelectivitySettingLabel
    Private _label_leave_hooked As Boolean
    Private Const EarthLabelSuffix As String = "|E"
    Private Const LineLabelPrefix As String = "line:"
    ''' <summary>
    ''' A ConditionalWeakTable looks keys up by reference and does not keep them alive, so an entry
    ''' disappears once its key object is collected.
    ''' </summary>
    Private ReadOnly _line_polylines _
        As New Runtime.CompilerServices.ConditionalWeakTable(Of Object, vdPolyline)
    Private _supply_inrush_polyline As vdPolyline
    Private _supply_inrush_at As gPoint
    Private Const MarkGripPixels As Integer = 7
    Private Const MarkTextHeight As Double = 1.3
    Private Const MarkRowHeight As Double = 2.0
    Private Const MarkPadding As Double = 0.6
    ''' <summary>
    ''' The three-argument FromArgb gives a fully opaque colour.
    ''' </summary>
    Private Shared ReadOnly FaultLineColour As Color =
        Color.FromArgb(0, 70, 200)
    Private Shared ReadOnly MarkShortColour As Color =
        Color.FromArgb(255, 230, 0)
    Private _marks_own As SelectivityMarks
    Private _marks_global As SelectivityMarks
    Private _mark_tool As EnumMarkTool = EnumMarkTool.None
    Private _mark_points As New List(Of gPoint)
    Private _mark_cursor As gPoint
    Private _mark_selected As Object
    Private _mark_drag As MarkPart = MarkPart.None
    Private _mark_drag_last As gPoint
    ''' <summary>
    ''' Starts at -1, which is outside any valid list index.
    ''' </summary>
    Private _mark_grip As Integer = -1
    Private _mark_moved As Boolean
    Private _mark_label_areas _
        As New List(Of (Area As Box, Line As SelectivityFaultLine))
    Private _mark_colour As Color = Color.Black
    Private _marks_lines_shown As Boolean = True
    Private _marks_figures_shown As Boolean = True
    Private _marks_show_figures As ToolStripMenuItem
    Private _marks_separator As ToolStripSeparator
    Private _marks_lines_menu As ToolStripDropDownButton
    Private _marks_draw_menu As ToolStripDropDownButton
    Public Event ManualItemReplaced As ManualItemReplacedEventHandler
    Public Event ManualItemEdited As ManualItemEditedEventHandler
    Private _frame_study As SelectivityStudy
    Private _frame_block As vdBlock
    Private _frame_block_key As String
    Private _frame_border_w As Double
    Private _frame_border_h As Double
    Private _frame_page_w As Double
    Private _frame_page_h As Double
    Private _frame_title_box As Box
    ''' <summary>
    ''' Starts at the origin, while the other point fields of the frame start as Nothing.
    ''' </summary>
    Private _frame_block_origin As gPoint = New gPoint(0, 0)
    Private _frame_insert As vdInsert
    Private _frame_left_out As Boolean
    Private _frame_selected As Boolean
    Private _frame_hover As Boolean
    Private _frame_drag As Integer
    Private _frame_drag_moved As Boolean
    Private _frame_drag_start_cursor As gPoint
    Private _frame_drag_start_origin As gPoint
    Private _frame_drag_start_scale As Double
    Private _frame_drag_watch As Stopwatch
    Private Const FrameHitPixels As Double = 6
    Private Const FrameGripHalfPixels As Double = 5
    Private Const FrameInsertLabel As String = "_study_frame_"
    Private Const FrameFitMargin As Double = 6
    ''' <summary>
    ''' The ten names give five sizes, A4 to A0, each in portrait and landscape. ReadOnly fixes only
    ''' the array reference; its elements can still be assigned.
    ''' </summary>
    Public Shared ReadOnly FramePages As String() =
        {
            "A4 Portrait", "A4 Landscape",
            "A3 Portrait", "A3 Landscape",
            "A2 Portrait", "A2 Landscape",
            "A1 Portrait", "A1 Landscape",
            "A0 Portrait", "A0 Landscape"
        }

    Public TxDamage As TransformerDamageCurve
    Private Shared ReadOnly TxDamageColor As Color = Color.Maroon
    Private Shared ReadOnly TxDamageUnbalancedColor As Color = Color.MediumVioletRed
    Private Shared ReadOnly TxDamageMechanicalColor As Color = Color.DarkOrange
    Private _txDamageLines As New List(Of vdPolyline)
    ''' <summary>
    ''' Attaches a TxDamageLineInfo to a polyline without adding a field to it; the entry goes away
    ''' once the polyline is collected.
    ''' </summary>
    Private ReadOnly _txDamageLineInfo As New Runtime.CompilerServices.ConditionalWeakTable(Of vdPolyline, TxDamageLineInfo)
    ''' <summary>
    ''' Created empty at construction, alongside the single TxDamage field, which is separate from
    ''' this list.
    ''' </summary>
    Public TxDamages As New List(Of TransformerDamageCurve)
    Private Const TxDamageLegendX As Double = 58.0
    Private Const TxDamageLegendFirstRow As Double = 4.0
    Private Const TxDamageLegendRowStep As Double = 3.0
End Class
