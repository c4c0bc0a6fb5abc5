' Wraps a drawn polyline as a "space" and exposes its area, volume, height, name, label text,
' hatch fill and snap grid as editable properties, storing most settings in the figure's
' XProperties. Each setter surrounds its change with a pair of UnderSaveUndoAction calls, True
' before and False after. Grid mode and hatch mode both drive the same HatchProperties object:
' while GridMode is on, HatchFillMode reads as None and ignores writes. The label is a separate
' vdMText that is found again through a handle stored under "SpaceText", and the name and area
' setters rebuild its text.
Imports System.ComponentModel
Imports CustomVDFObjects.Plan
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Public Class SpaceFigure
    Inherits BasePropertyFigureItem
#Region ""
    ''' <summary>
    ''' The figure is kept in _fig and later cast to vdPolyline, so it must be a polyline or Area
    ''' and the text setters throw.
    ''' </summary>
    Public Sub New(ByVal f As vdFigure)
        MyBase.New()
        _fig = f
    End Sub
    Public ReadOnly Property Area As Double
        Get
            ' The polyline area is converted to square metres, rounded to two places, then made
            ' positive, so a clockwise outline still reports a positive value; for example
            ' -12.3456 becomes -12.35 and then 12.35.
            Return Math.Abs(Math.Round(PlanUnits.ToSquareMetres(_fig.Document, CType(_fig, vdPolyline).Area), 2))
        End Get
    End Property
    ''' <summary>
    ''' Fallback origin returned by GridOrigin when the polyline has no hatch properties; it is
    ''' never written.
    ''' </summary>
    Private _g As New gPoint
    <Reflection.Obfuscation(Feature:="renaming")>
    <Browsable(True)>
    <TypeConverter(GetType(YesNoConverter))>
    <System.ComponentModel.Category("Hatch Grid")>
    <DefaultValue("")>
    <Description("Choose if you want to Snap to Hatch. Osnap mode needs to be enabled")>
    <DisplayName("[Use Hatch Grid]")>
    Public Property GridMode As Boolean
        Get
            ' An unset flag reads as False, so grid mode starts off on a new figure.
            Return If(_fig.XProperties("GridMode") Is Nothing, False, _fig.XProperties("GridMode"))
        End Get
        Set(ByVal value As Boolean)
            ' The flag is stored before the hatch is changed, so later reads of HatchFillMode in
            ' this setter see the new value and no longer return None.
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, NameOf(GridMode))
            _fig.XProperties("GridMode") = value
            If value Then
                ' New hatch properties get a semi-transparent fuchsia fill, the same defaults used
                ' when grid mode is turned off below.
                If CType(Figure, vdPolyline).HatchProperties Is Nothing Then
                    CType(Figure, vdPolyline).HatchProperties = New vdHatchProperties(VdConstFill.VdFillModePattern)
                    CType(Figure, vdPolyline).HatchProperties.Solid2dTransparency = 50
                    CType(Figure, vdPolyline).HatchProperties.FillColor.SystemColor = Color.Fuchsia
                    CType(Figure, vdPolyline).HatchProperties.FillBkColor.AlphaBlending = 50
                    CType(Figure, vdPolyline).HatchProperties.FillBkColor.SystemColor = Color.Fuchsia
                End If
                CType(Figure, vdPolyline).HatchProperties.FillMode = VdConstFill.VdFillModePattern
                ' The grid is drawn as the "U2" pattern from the document's pattern table. Its
                ' scale is the grid distance and its origin is the grid origin, so the hatch lines
                ' match the spacing of the snap grid.
                CType(Figure, vdPolyline).HatchProperties.HatchPattern = Figure.Document.HatchPatterns.FindName("U2")
                CType(Figure, vdPolyline).HatchProperties.HatchScale = GridDistance
                CType(Figure, vdPolyline).HatchProperties.HatchOrigin = GridOrigin
            Else
                ' Turning the grid off restores the stored hatch mode. If that mode is None, any
                ' fill is cleared; otherwise a fill is restored or created.
                If HatchFillMode <> HatchFillEnum.None Then
                    If CType(Figure, vdPolyline).HatchProperties IsNot Nothing Then
                        ' An existing hatch with no fill is switched to solid fill.
                        If CType(Figure, vdPolyline).HatchProperties.FillMode = VdConstFill.VdFillModeNone Then
                            CType(Figure, vdPolyline).HatchProperties.FillMode = VdConstFill.VdFillModeSolid
                        ElseIf CType(Figure, vdPolyline).HatchProperties.FillMode = VdConstFill.VdFillModePattern AndAlso
                            CType(Figure, vdPolyline).HatchProperties.HatchPattern IsNot Nothing AndAlso CType(Figure, vdPolyline).HatchProperties.HatchPattern.Name = "U2" Then
                            ' The hatch is reset only if it still shows the grid pattern, so a
                            ' pattern the user chose separately is kept. GridMode is already False
                            ' here, so HatchFillMode returns the stored mode, and its number is
                            ' written as the fill mode.
                            CType(Figure, vdPolyline).HatchProperties.FillMode = HatchFillMode
                        End If
                    Else
                        ' With no hatch yet, a solid fill is created with the same fuchsia
                        ' defaults as the grid case.
                        CType(Figure, vdPolyline).HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                        CType(Figure, vdPolyline).HatchProperties.Solid2dTransparency = 50
                        CType(Figure, vdPolyline).HatchProperties.FillColor.SystemColor = Color.Fuchsia
                        CType(Figure, vdPolyline).HatchProperties.FillBkColor.AlphaBlending = 50
                        CType(Figure, vdPolyline).HatchProperties.FillBkColor.SystemColor = Color.Fuchsia
                    End If
                Else
                    If CType(Figure, vdPolyline).HatchProperties IsNot Nothing Then
                        CType(Figure, vdPolyline).HatchProperties.FillMode = VdConstFill.VdFillModeNone
                    End If
                End If
            End If
            ' This closes the undo bracket opened at the start of the setter, using the same
            ' action name.
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, NameOf(GridMode))
        End Set
    End Property
    <Reflection.Obfuscation(Feature:="renaming")>
    <Browsable(True)>
    <Category("Hatch Grid")>
    <DefaultValue("")>
    <Description("Set the grid distance in meters")>
    <DisplayName("Grid distance")>
    Public Property GridDistance As Double
        Get
            ' The default is written on first read with undo recording suspended, so reading the
            ' property adds no undo step. The default is 0.25 scaled by the document's
            ' PlanUnits.Factor.
            If _fig.XProperties("GridDistance") Is Nothing Then
                _fig.Document.UndoHistory.PushEnable(False)
                _fig.XProperties("GridDistance") = 0.25 * PlanUnits.Factor(_fig.Document)
                _fig.Document.UndoHistory.PopEnable()
            End If
            Return _fig.XProperties("GridDistance")
        End Get
        Set(ByVal value As Double)
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, NameOf(GridDistance))
            _fig.XProperties("GridDistance") = value
            ' The hatch scale is updated only while the grid is shown. Otherwise the value is just
            ' stored and takes effect when GridMode is next turned on.
            If GridMode Then
                If CType(Figure, vdPolyline).HatchProperties IsNot Nothing Then
                    CType(Figure, vdPolyline).HatchProperties.HatchScale = value
                End If
            End If
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, NameOf(GridDistance))
        End Set
    End Property
    <Reflection.Obfuscation(Feature:="renaming")>
    <Browsable(True)>
    <Category("Hatch Grid")>
    <Editor(GetType(MiviTro.Professional.PropertyList.vdPickPointDialog), GetType(System.Drawing.Design.UITypeEditor))>
    <Description("Set the grid origin point")>
    <DisplayName("Grid origin")>
    Public Property GridOrigin As gPoint
        Get
            ' With no document registered, it is registered from the polyline's document with undo
            ' suspended before the origin is read.
            If Document Is Nothing Then
                CType(Figure, vdPolyline).Document.UndoHistory.PushEnable(False)
                SetUnRegisterDocument(CType(Figure, vdPolyline).Document)
                CType(Figure, vdPolyline).Document.UndoHistory.PopEnable()
            End If
            ' With no hatch properties this returns the shared _g point rather than a stored
            ' origin.
            Return If(CType(Figure, vdPolyline).HatchProperties IsNot Nothing, CType(Figure, vdPolyline).HatchProperties.HatchOrigin, _g)
        End Get
        Set(ByVal value As gPoint)
            ' Without hatch properties the new origin is dropped and no undo bracket is opened.
            If CType(Figure, vdPolyline).HatchProperties IsNot Nothing Then
                UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, NameOf(GridOrigin))
                CType(Figure, vdPolyline).HatchProperties.HatchOrigin = value
                UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, NameOf(GridOrigin))
            End If
        End Set
    End Property
    <Reflection.Obfuscation(Feature:="renaming")>
    <Browsable(True)>
    <Category("Hatch")>
    <DefaultValue("")>
    <Description("Choose if you want the space to be hatched")>
    <DisplayName("Hatch colour")>
    Public Property HatchColour As Color
        Get
            ' Without a hatch this reports fuchsia, the same colour given to new hatches elsewhere
            ' in this class.
            Return If(CType(Figure, vdPolyline).HatchProperties IsNot Nothing, CType(Figure, vdPolyline).HatchProperties.FillColor.SystemColor, Color.Fuchsia)
        End Get
        Set(ByVal value As Color)
            If CType(Figure, vdPolyline).HatchProperties IsNot Nothing Then
                UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "Hatch colour")
                ' Foreground and background fill colours are set together so pattern and
                ' background stay the same colour.
                CType(Figure, vdPolyline).HatchProperties.FillColor.SystemColor = value
                CType(Figure, vdPolyline).HatchProperties.FillBkColor.SystemColor = value
                UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "Hatch colour")
            End If
        End Set
    End Property
    <Reflection.Obfuscation(Feature:="renaming")>
    <Browsable(True)>
    <Category("Hatch")>
    <DefaultValue("")>
    <Description("Choose the transperency level of the Solid fill hatch 0-255")>
    <DisplayName("Solid fill transparency")>
    Public Property HatchTransparency As Integer
        Get
            Return If(CType(Figure, vdPolyline).HatchProperties IsNot Nothing, CType(Figure, vdPolyline).HatchProperties.Solid2dTransparency, 0)
        End Get
        Set(ByVal value As Integer)
            ' Values outside 0 to 255 are ignored without error, as are all values when no hatch
            ' exists. The value is applied both as solid transparency and as background alpha.
            If value >= 0 AndAlso value <= 255 AndAlso CType(Figure, vdPolyline).HatchProperties IsNot Nothing Then
                UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "Hatch Transparency")
                CType(Figure, vdPolyline).HatchProperties.Solid2dTransparency = CByte(value)
                CType(Figure, vdPolyline).HatchProperties.FillBkColor.AlphaBlending = CByte(value)
                UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "Hatch Transparency")
            End If
        End Set
    End Property
    ''' <summary>
    ''' None is 0 and the others run from 1 to 7. The setter accepts exactly 0 to 7, and each number
    ''' is also written directly as a VdConstFill fill mode.
    ''' </summary>
    Public Enum HatchFillEnum As Integer
        Solid = 1
        Diagonal = 2
        Cross = 3
        DiagonalCross = 4
        FDiagonal = 5
        Horizontal = 6
        Vertical = 7
        None = 0
    End Enum
    <Reflection.Obfuscation(Feature:="renaming")>
    <Browsable(True)>
    <Category("Hatch")>
    <DefaultValue("")>
    <Description("Hatch fill mode")>
    <DisplayName("[Hatch mode]")>
    Public Property HatchFillMode As HatchFillEnum
        Get
            ' Grid mode takes over the hatch, so the mode reads as None without looking at the
            ' stored value.
            If GridMode Then Return HatchFillEnum.None
            If _fig.XProperties("HatchFill") Is Nothing Then
                _fig.Document.UndoHistory.PushEnable(False)
                If CType(Figure, vdPolyline).HatchProperties IsNot Nothing Then
                    ' The first read copies the current fill mode into XProperties with undo
                    ' suspended. A fill mode above 7 is stored as 1 (Solid); for example, 9
                    ' becomes 1. A missing hatch is stored as 0 (None).
                    If CInt(CType(Figure, vdPolyline).HatchProperties.FillMode) > HatchFillEnum.Vertical Then
                        _fig.XProperties("HatchFill") = 1
                    Else
                        _fig.XProperties("HatchFill") = CInt(CType(Figure, vdPolyline).HatchProperties.FillMode)
                    End If
                Else
                    _fig.XProperties("HatchFill") = 0
                End If
                _fig.Document.UndoHistory.PopEnable()
            End If
            Return _fig.XProperties("HatchFill")
        End Get
        Set(ByVal value As HatchFillEnum)
            ' Writes are ignored while the grid is on, so the mode that GridMode restores later is
            ' the one stored before the grid was turned on.
            If GridMode Then Return
            ' This requires existing hatch properties, so choosing a mode never creates a hatch;
            ' GridMode and ShowText are the only places here that create one.
            If value >= HatchFillEnum.None AndAlso value <= HatchFillEnum.Vertical AndAlso CType(Figure, vdPolyline).HatchProperties IsNot Nothing Then
                UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "Hatch Fill")
                _fig.XProperties("HatchFill") = CInt(value)
                CType(Figure, vdPolyline).HatchProperties.FillMode = value
                UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "Hatch Fill")
            End If
        End Set
    End Property

    Public ReadOnly Property Volume As Double
        Get
            ' Uses the already rounded Area, so an area of 12.35 with a height of 3 gives 37.05.
            Return Math.Abs(Math.Round(Area * SpaceHeight, 2))
        End Get
    End Property
    Public Property SpaceHeight As Double
        Get
            ' The height is returned directly from XProperties with no default.
            Return _fig.XProperties("SpaceHeight")
        End Get
        Set(ByVal value As Double)
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "Space Height")
            _fig.XProperties("SpaceHeight") = value
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "Space Height")
        End Set
    End Property

    <Browsable(False)>
    Public ReadOnly Property SpaceMText As vdMText
        Get
            ' The label is looked up from the handle stored under "SpaceText" when ShowText
            ' created it.
            Return _fig.Document.FindFromHandle(CType(_fig.XProperties("SpaceText"), vdHandle), GetType(vdMText))
        End Get
    End Property
    <Reflection.Obfuscation(Feature:="renaming")>
    <Browsable(True)>
    <TypeConverter(GetType(YesNoConverter))>
    <System.ComponentModel.Category("Text")>
    <DefaultValue("")>
    <Description("Space show text")>
    <DisplayName("Show text")>
    Public Property ShowText As Boolean
        Get
            Dim st As vdMText = SpaceMText
            ' A missing or deleted label reads as not shown.
            Return If(st IsNot Nothing AndAlso Not st.Deleted, st.visibility = vdFigure.VisibilityEnum.Visible, False)
        End Get
        Set(ByVal value As Boolean)
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "SpaceTextVisibility")
            Dim st As vdMText = SpaceMText
            ' When no live label exists, a new one is created at the middle of the polyline's
            ' bounding box, with a text height of 0.25 scaled by PlanUnits.Factor. Its handle is
            ' stored so later lookups find it. Setting False therefore still creates the label,
            ' but hidden.
            If st Is Nothing OrElse st.Deleted Then
                ' The text is the space name, then, if area display is on, a space, a line break
                ' and the area, such as "Kitchen " followed by "12.35 m²".
                st = New vdMText(_fig.Document, SpaceName & If(ShowSpaceArea, " " & ControlChars.NewLine & Area & " m²", ""), _fig.BoundingBox.MidPoint, 0.25 * PlanUnits.Factor(_fig.Document))
                _fig.Document.Model.Entities.Add(st)
                _fig.XProperties("SpaceText") = st.Handle
                st.visibility = If(value, vdFigure.VisibilityEnum.Visible, vdFigure.VisibilityEnum.Invisible)
            Else
                st.visibility = If(value, vdFigure.VisibilityEnum.Visible, vdFigure.VisibilityEnum.Invisible)
            End If
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "SpaceTextVisibility")
        End Set
    End Property
    <Reflection.Obfuscation(Feature:="renaming")>
    <Browsable(True)>
    <TypeConverter(GetType(YesNoConverter))>
    <System.ComponentModel.Category("Text")>
    <DefaultValue("")>
    <Description("Space show area")>
    <DisplayName("Show space area")>
    Public Property ShowSpaceArea As Boolean
        Get
            ' An unset flag reads as True, so new labels include the area.
            Return If(_fig.XProperties("SpaceArea") Is Nothing, True, _fig.XProperties("SpaceArea"))
        End Get
        Set(ByVal value As Boolean)
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "Space Show Area")
            _fig.XProperties("SpaceArea") = value
            ' Only an existing, undeleted label is rewritten; without one, just the flag is stored
            ' and ShowText uses it when it creates a label later.
            Dim st As vdMText = CType(_fig.Document.FindFromHandle(CType(CType(_fig, vdPolyline).XProperties("SpaceText"), vdHandle), GetType(vdMText)), vdMText)
            If st IsNot Nothing AndAlso Not st.Deleted Then
                ' The name is read straight from the "Space" entry, the same key SpaceName uses,
                ' and the area text is added or removed according to the new value.
                st.TextString = CType(_fig, vdPolyline).XProperties("Space") & If(value, " " & ControlChars.NewLine & Area & " m²", "")
                ' Update is called after changing TextString so the label reflects the new text.
                st.Update()
            End If
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "Space Show Area")
        End Set
    End Property
    <Reflection.Obfuscation(Feature:="renaming")>
    <Browsable(True)>
    <Category("Text")>
    <DefaultValue("")>
    <Description("Space name")>
    <DisplayName("Space name")>
    Public Property SpaceName As String
        Get
            ' Returns whatever is stored under "Space", with no default.
            Return _fig.XProperties("Space")
        End Get
        Set(ByVal value As String)
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), True, "Space Name")
            _fig.XProperties("Space") = value
            Dim st As vdMText = CType(_fig.Document.FindFromHandle(CType(CType(_fig, vdPolyline).XProperties("SpaceText"), vdHandle), GetType(vdMText)), vdMText)
            If st IsNot Nothing AndAlso Not st.Deleted Then
                ' The label is rebuilt with the new name and the current area setting, matching
                ' the format used by ShowText and ShowSpaceArea.
                st.TextString = value & If(ShowSpaceArea, " " & ControlChars.NewLine & Area & " m²", "")
                st.Update()
            End If
            UnderSaveUndoAction(DOC_TO_PLAN(_fig.Document), False, "Space Name")
        End Set
    End Property
#End Region
End Class
