' Draws a rectangular chart frame with logarithmic or linear grid lines, tick labels and axis
' titles, and converts points between curve values and drawing coordinates. The range, size and
' color properties feed two paths: FillShapeEntities, which rebuilds the child entities, and the
' two mapping functions. Both mapping functions share xFactor and yFactor, so the forward and
' inverse mappings agree. Most property setters pass the new value to AddHistory, while
' DeSerialize, MatchProperties and parts of InitializeProperties write backing fields directly.
' Editing goes through Transformby and the two grip points, which keep rotation at zero and scales
' at one while width and height absorb resizing.
Imports System.Drawing
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries



''' <summary>
''' Local coordinates put the minX/minY corner of the frame at (0,0) and the maxX/maxY corner at
''' (width, height); ECSMatrix places that box in the drawing.
''' </summary>
Public Class LogarithmicScale
    Inherits vdShape


    ''' <summary>
    ''' Power labels each major line as 10 with the rounded exponent as smaller text above it;
    ''' Number labels it with the value rounded to two decimals. On the X axis, values above 10000
    ''' use the Power layout regardless of this setting.
    ''' </summary>
    Public AxesStyle As EnumAxesStyle = EnumAxesStyle.Number

    ''' <summary>
    ''' When True, minor Y grid lines whose value is 0.2, 0.4 or 5 are drawn light coral with the
    ''' HIDDEN line type and get a value label.
    ''' </summary>
    Public IsTimeCurrent As Boolean

    Enum EnumAxesStyle
        Power
        Number
    End Enum


#Region " Coordinate Geometry Properties "
    ''' <summary>
    ''' Local X extent of the frame; every X grid position and TextHeightX scale with it, and
    ''' MoveGripPointsAt sets it from the dragged corner.
    ''' </summary>
    Private _width As Double
    Public Property width() As Double
        Get
            Return _width
        End Get
        Set(ByVal value As Double)
            Me.AddHistory("width", value)
            _width = value
        End Set
    End Property
    ''' <summary>
    ''' Switches every factor, mapping and grid loop from log10 to linear; when True, the grid steps
    ''' come from NonLogScalesStepX/Y instead of powers of ten.
    ''' </summary>
    Private _NonLogScale As Boolean
    Public Property NonLogScale() As Boolean
        Get
            Return _NonLogScale
        End Get
        Set(ByVal value As Boolean)
            Me.AddHistory("NonLogScale", value)
            _NonLogScale = value
        End Set
    End Property

    ''' <summary>
    ''' Linear-mode grid step along X; zero or negative ends the X grid loop after its first pass.
    ''' </summary>
    Private _NonLogScalesStepX As Double

    Public Property NonLogScalesStepX() As Double
        Get
            Return _NonLogScalesStepX
        End Get
        Set(value As Double)
            Me.AddHistory("NonLogScalesStepX", value)
            _NonLogScalesStepX = value
        End Set
    End Property
    ''' <summary>
    ''' Linear-mode grid step along Y; zero or negative ends the Y grid loop after its first pass.
    ''' </summary>
    Private _NonLogScalesStepY As Double

    Public Property NonLogScalesStepY() As Double
        Get
            Return _NonLogScalesStepY
        End Get
        Set(value As Double)
            Me.AddHistory("NonLogScalesStepY", value)
            _NonLogScalesStepY = value
        End Set
    End Property
    Private _height As Double
    Public Property height() As Double
        Get
            Return _height
        End Get
        Set(ByVal value As Double)
            Me.AddHistory("height", value)
            _height = value
        End Set
    End Property
    ''' <summary>
    ''' In log mode minX and maxX must be positive, since Log10 of zero or a negative gives
    ''' -Infinity or NaN; equal limits make xFactor zero and the mapping divides by it.
    ''' </summary>
    Private _minX As Double
    Public Property minX() As Double
        Get
            Return _minX
        End Get
        Set(ByVal value As Double)
            Me.AddHistory("minX", value)
            _minX = value
        End Set
    End Property
    Private _maxX As Double
    Public Property maxX() As Double
        Get
            Return _maxX
        End Get
        Set(ByVal value As Double)
            Me.AddHistory("maxX", value)
            _maxX = value
        End Set
    End Property
    ''' <summary>
    ''' The same positivity rule holds for minY and maxY in log mode; FillShapeEntities also takes
    ''' the first Y decade from minY.
    ''' </summary>
    Private _minY As Double
    Public Property minY() As Double
        Get
            Return _minY
        End Get
        Set(ByVal value As Double)
            Me.AddHistory("minY", value)
            _minY = value
        End Set
    End Property
    Private _maxY As Double
    Public Property maxY() As Double
        Get
            Return _maxY
        End Get
        Set(ByVal value As Double)
            Me.AddHistory("maxY", value)
            _maxY = value
        End Set
    End Property
    Private _multiY As Double
    Public Property multiY() As Double
        Get
            Return _multiY
        End Get
        Set(ByVal value As Double)
            Me.AddHistory("multiY", value)
            _multiY = value
        End Set
    End Property
    Private _multiX As Double
    Public Property multiX() As Double
        Get
            Return _multiX
        End Get
        Set(ByVal value As Double)
            Me.AddHistory("multiX", value)
            _multiX = value
        End Set
    End Property
    Private _InMultiX As Boolean
    Public Property InMultiX() As Boolean
        Get
            Return _InMultiX
        End Get
        Set(ByVal value As Boolean)
            Me.AddHistory("InMultiX", value)
            _InMultiX = value
        End Set
    End Property
#End Region
#Region " Visual Properties "
    ''' <summary>
    ''' Pen color for minor grid lines in both modes and for major lines in linear mode; log-mode
    ''' major lines use BorderColor.
    ''' </summary>
    Private _LinesColor As New vdColor(Color.White)
    Public Property LinesColor() As vdColor
        Get
            Return _LinesColor
        End Get
        Set(ByVal Value As vdColor)
            Me.AddHistory("LinesColor", Value)
            _LinesColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Transparent, the default, makes FillShapeEntities fill with the document palette background
    ''' instead of this color.
    ''' </summary>
    Private _BackColor As New vdColor(Color.Transparent)
    Public Property BackColor() As vdColor
        Get
            Return _BackColor
        End Get
        Set(ByVal Value As vdColor)
            Me.AddHistory("BackColor", Value)
            _BackColor = Value
        End Set
    End Property
    ''' <summary>
    ''' Outline of the background rectangle and, in log mode, the color of major grid lines.
    ''' </summary>
    Private _BorderColor As New vdColor(Color.Gray)
    Public Property BorderColor() As vdColor
        Get
            Return _BorderColor
        End Get
        Set(ByVal Value As vdColor)
            Me.AddHistory("BorderColor", Value)
            _BorderColor = Value
        End Set
    End Property
    Private _TextColor As New vdColor(Color.Black)
    Public Property TextColor() As vdColor
        Get
            Return _TextColor
        End Get
        Set(ByVal Value As vdColor)
            Me.AddHistory("TextColor", Value)
            _TextColor = Value
        End Set
    End Property
#End Region
#Region " More Properties "
    ''' <summary>
    ''' Unlike the range and color properties, the labels, title and ForEdit change without an
    ''' AddHistory call.
    ''' </summary>
    Private _LabelX As String
    Public Property LabelX() As String
        Get
            Return _LabelX
        End Get
        Set(ByVal Value As String)
            _LabelX = Value
        End Set
    End Property

    Private _LabelY As String
    Public Property LabelY() As String
        Get
            Return _LabelY
        End Get
        Set(ByVal Value As String)
            _LabelY = Value
        End Set
    End Property

    Private _Title As String
    Public Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal Value As String)
            _Title = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True; while True the background gets a half-transparent solid fill and BackColor
    ''' is not used.
    ''' </summary>
    Private _ForEdit As Boolean = True
    Public Property ForEdit() As Boolean
        Get
            Return _ForEdit
        End Get
        Set(ByVal Value As Boolean)
            _ForEdit = Value
        End Set
    End Property
#End Region
#Region " General Functions "
    Public Sub New()
    End Sub
#End Region
    ''' <summary>
    ''' Size of the X range in the units the mapping uses: log mode counts decades, so minX 1 and
    ''' maxX 100 give 2; linear mode gives the plain span.
    ''' </summary>
    Public ReadOnly Property xFactor() As Double
        Get
            If Me.NonLogScale Then
                Return Me.maxX - Me.minX
            Else
                Return Math.Log10(Me.maxX) - Math.Log10(Me.minX)
            End If
        End Get
    End Property
    ''' <summary>
    ''' With the defaults minY 0.01 and maxY 10000 this is 4 - (-2) = 6 decades.
    ''' </summary>
    Public ReadOnly Property yFactor() As Double
        Get
            If Me.NonLogScale Then
                Return Me.maxY - Me.minY
            Else
                Return Math.Log10(Me.maxY) - Math.Log10(Me.minY)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Scales the offset from the minimum, in decades or units, by width/xFactor and
    ''' height/yFactor. With the defaults, x 10 gives 100/2 * log10(10) = 50 and y 1 gives 100/6 *
    ''' log10(100) ≈ 33.33. Locale True keeps the result in local frame coordinates, as
    ''' FillShapeEntities needs; False applies ECSMatrix to give drawing coordinates.
    ''' </summary>
    Public Function GetGpointFromCurvePoint(x As Double, y As Double, Optional Locale As Boolean = False) As gPoint
        Dim res As gPoint
        If Me.NonLogScale Then
            res = New gPoint((Me.width / Me.xFactor) * (x - Me.minX), (Me.height / Me.yFactor) * (y - Me.minY))
        Else
            res = New gPoint((Me.width / Me.xFactor) * Math.Log10(x / Me.minX), (Me.height / Me.yFactor) * Math.Log10(y / Me.minY))
        End If
        If Locale = False Then
            res = Me.ECSMatrix.Transform(res)
        End If
        Return res
    End Function

    ''' <summary>
    ''' Inverse of GetGpointFromCurvePoint with Locale False: expects a point in drawing coordinates
    ''' and undoes ECSMatrix first. Linear example: minX 0, maxX 200, width 100 and gp.x 50 give 0 +
    ''' 50 * 200 / 100 = 100.
    ''' </summary>
    Public Function GetCurvePointFromGPoint(gp As gPoint) As gPoint
        gp = Me.ECSMatrix.GetInvertion.Transform(gp)
        If Me.NonLogScale Then
            Dim newX As Double = Me.minX + gp.x * Me.xFactor / Me.width
            Dim newY As Double = Me.minY + gp.y * Me.yFactor / Me.height
            Return New gPoint(newX, newY)
        Else
            ' Inverse of the log mapping: gp.x 50 with width 100 and xFactor 2 gives 1 * 10 ^
            ' 1 = 10. The signed width and height match the forward mapping.
            Dim newX As Double = Me.minX * 10 ^ (gp.x * Me.xFactor / Me.width)
            Dim newY As Double = Me.minY * 10 ^ (gp.y * Me.yFactor / Me.height)
            Return New gPoint(newX, newY)
        End If
    End Function

    ''' <summary>
    ''' Reads curve values back from a polyline whose vertices lie in drawing coordinates, one
    ''' output point per vertex in vertex order; an empty polyline gives an empty list.
    ''' </summary>
    Public Function getPointsFromPolyline(ByVal pl As vdPolyline) As gPoints
        Dim res As New gPoints
        For Each v As Vertex In pl.VertexList
            res.Add(GetCurvePointFromGPoint(v.AsgPoint))
        Next
        Return res
    End Function

    ''' <summary>
    ''' Writes each setting under a name key; DeSerialize matches these key strings, so a renamed
    ''' key must change in both places. AxesStyle goes out as an Integer.
    ''' </summary>
    Public Overrides Sub Serialize(ByVal serializer As Serializer)
        MyBase.Serialize(serializer)
        serializer.Serialize(Me.minX, "minX")
        serializer.Serialize(Me.maxX, "maxX")
        serializer.Serialize(Me.minY, "minY")
        serializer.Serialize(Me.maxY, "maxY")
        serializer.Serialize(Me.maxY, "maxY")
        serializer.Serialize(Me.width, "width")
        serializer.Serialize(Me.height, "height")
        serializer.Serialize(Me.multiX, "multiX")
        serializer.Serialize(Me.multiY, "multiY")
        serializer.Serialize(Me.InMultiX, "InMultiY")
        serializer.Serialize(Me.LinesColor, "LinesColor")
        serializer.Serialize(Me.NonLogScale, "NonLogScale")
        serializer.Serialize(Me.NonLogScalesStepX, "NonLogScalesStepX")
        serializer.Serialize(Me.NonLogScalesStepY, "NonLogScalesStepY")
        serializer.Serialize(Me.BackColor, "BackColor")
        serializer.Serialize(Me.BorderColor, "BorderColor")
        serializer.Serialize(Me.TextColor, "TextColor")
        serializer.Serialize(Me.LabelX, "LabelX")
        serializer.Serialize(Me.LabelY, "LabelY")
        serializer.Serialize(Me.Title, "Title")
        serializer.Serialize(CInt(Me.AxesStyle), "AxesStyle")
        serializer.Serialize(Me.ForEdit, "ForEdit")
        serializer.Serialize(Me.IsTimeCurrent, "IsTimeCurrent")
    End Sub

    ''' <summary>
    ''' Called once per stored field. The base class gets the first claim; otherwise the value goes
    ''' straight into the backing field, so loading records no AddHistory entries. Returning False
    ''' tells the caller the name is unknown here.
    ''' </summary>
    Public Overrides Function DeSerialize(ByVal deserializer As DeSerializer, ByVal fieldname As String, ByVal value As Object) As Boolean
        If MyBase.DeSerialize(deserializer, fieldname, value) Then
            Return True
        Else
            If fieldname = "minX" Then
                Me._minX = value
            ElseIf fieldname = "maxX" Then
                Me._maxX = value
            ElseIf fieldname = "minY" Then
                Me._minY = value
            ElseIf fieldname = "maxY" Then
                Me._maxY = value
            ElseIf fieldname = "width" Then
                Me._width = value
            ElseIf fieldname = "height" Then
                Me._height = value
            ElseIf fieldname = "multiX" Then
                Me._multiX = value
            ElseIf fieldname = "multiY" Then
                Me._multiY = value
            ElseIf fieldname = "InMultiX" OrElse fieldname = "InMultiY" Then
                Me._InMultiX = value
            ElseIf fieldname = "LinesColor" Then
                Me._LinesColor = value
            ElseIf fieldname = "NonLogScale" Then
                Me._NonLogScale = value
            ElseIf fieldname = "NonLogScalesStepX" Then
                Me._NonLogScalesStepX = value
            ElseIf fieldname = "NonLogScalesStepY" Then
                Me._NonLogScalesStepY = value
            ElseIf fieldname = "BackColor" Then
                Me._BackColor = value
            ElseIf fieldname = "BorderColor" Then
                Me._BorderColor = value
            ElseIf fieldname = "TextColor" Then
                Me._TextColor = value
            ElseIf fieldname = "LabelX" Then
                Me._LabelX = value
            ElseIf fieldname = "LabelY" Then
                Me._LabelY = value
            ElseIf fieldname = "Title" Then
                Me._Title = value
            ElseIf fieldname = "AxesStyle" Then
                ' Serialize stores the enum as an Integer, so it is converted back here.
                Me.AxesStyle = CType(CInt(value), EnumAxesStyle)
            ElseIf fieldname = "ForEdit" Then
                Me._ForEdit = value
            ElseIf fieldname = "IsTimeCurrent" Then
                Me.IsTimeCurrent = value
            Else
                Return False
            End If
            Return True
        End If
    End Function

    ''' <summary>
    ''' Copies every setting from another LogarithmicScale after the base properties, writing
    ''' backing fields directly without AddHistory. TryCast yields Nothing for any other type, the
    ''' TypeOf test then fails, and only base properties transfer.
    ''' </summary>
    Public Overrides Sub MatchProperties(ByVal _from As vdPrimary, ByVal thisdocument As vdDocument)
        MyBase.MatchProperties(_from, thisdocument)
        Dim src As LogarithmicScale = TryCast(_from, LogarithmicScale)

        If TypeOf src Is LogarithmicScale Then
            Me._minX = src.minX
            Me._maxX = src.maxX
            Me._minY = src.minY
            Me._maxY = src.maxY
            Me._width = src.width
            Me._height = src.height
            Me._multiX = src.multiX
            Me._multiY = src.multiY
            Me._InMultiX = src.InMultiX
            Me._LinesColor = src.LinesColor
            Me._NonLogScale = src.NonLogScale
            Me._NonLogScalesStepX = src.NonLogScalesStepX
            Me._NonLogScalesStepY = src.NonLogScalesStepY
            Me._BackColor = src.BackColor
            Me._BorderColor = src.BorderColor
            Me._TextColor = src.TextColor
            Me._LabelX = src.LabelX
            Me._LabelY = src.LabelY
            Me._Title = src.Title
            Me._ForEdit = src.ForEdit
            Me.AxesStyle = src.AxesStyle
            Me.IsTimeCurrent = src.IsTimeCurrent
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the child entities in local coordinates: the background rectangle, then Y grid
    ''' lines from bottom to top, then X grid lines from left to right, then the axis titles. Minor
    ''' lines are inserted at index 0, and the rectangle is inserted there last. The list therefore
    ''' starts with the rectangle, then the minor lines, followed by the appended major lines and
    ''' text.
    ''' </summary>
    Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
        ' The (0,0) to (width, height) box matches the area that GetGpointFromCurvePoint fills
        ' with Locale True.
        Dim rect As New vdRect(Document, New gPoint, Me.width, Me.height, 0)
        ' Takes the shape's base properties first, so the pen override below is not undone.
        rect.MatchProperties(Me, Document)
        rect.PenColor = Me.BorderColor
        rect.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        ' ForEdit takes precedence over BackColor and gives a half-transparent solid fill.
        ' Otherwise a non-transparent BackColor fills both color slots, and a transparent one
        ' falls back to the palette background.
        If Me.ForEdit Then
            rect.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
            rect.HatchProperties.Solid2dTransparency = 50
        ElseIf Me._BackColor.SystemColor <> Color.Transparent Then
            rect.HatchProperties.FillColor = Me.BackColor
            rect.HatchProperties.FillBkColor = Me.BackColor
        Else
            rect.HatchProperties.FillColor.SystemColor = Document.Palette.Background
            rect.HatchProperties.FillBkColor.SystemColor = Document.Palette.Background
        End If
        rect.Update()
        ' Log mode uses the decade exponent of minY, so minY 2 gives floor(0.301) = 0 and a first
        ' step of 10^0 = 1. Linear mode uses the integer part of minY.
        Dim wholePart As Double
        If Me.NonLogScale Then
            wholePart = Math.Floor(Me.minY)
        Else
            wholePart = Math.Floor(Math.Log10(Me.minY))
        End If

        Dim gridStep As Double
        If Me.NonLogScale Then
            gridStep = Me.NonLogScalesStepY
        Else
            gridStep = 10 ^ wholePart
        End If

        Dim Ki As Double
        If Me.NonLogScale Then
            ' Linear mode starts at the fractional part of minY, so minY 2.5 begins at 0.5.
            Ki = Me.minY - wholePart
        Else
            Ki = Me.minY
        End If


        ' Walks the Y values from minY upward and emits one horizontal line per pass. A line
        ' is major when the value is a whole decade (log mode) or a whole number (linear
        ' mode), and minor otherwise. The body always runs once and stops after Ki passes
        ' maxY, or after that one pass when NonLogScalesStepY is zero or negative.
        Do
            ' Both ends of the horizontal line at value Ki, in local coordinates.
            Dim Y1 As gPoint = Me.GetGpointFromCurvePoint(Me.minX, Ki, True)
            Dim Y2 As gPoint = Me.GetGpointFromCurvePoint(Me.maxX, Ki, True)
            ' Major-line test: log mode checks whether log10 of Ki, rounded to three decimals, is
            ' whole, so 10 gives 1 and 0.01 gives -2; linear mode checks the rounded Ki itself.
            Dim KiRounded As Object
            If Me.NonLogScale Then
                KiRounded = Math.Round(Ki, 3)
            Else
                KiRounded = Math.Log10(Math.Round(Ki, 3))
            End If

            If Me.IsInteger(KiRounded) Then

                ' The tick length is two-thirds of the text height. The major line starts one tick
                ' length left of the frame, and its labels sit 3 and 2.75 tick lengths left.
                Dim tickLength As Double = TextHeightY * 2 / 3
                Dim line As New vdLine(Document, Y1, Y2)
                line.StartPoint.x -= 1 * tickLength


                line.MatchProperties(Me, Document)
                Dim lineNumber As vdText
                Dim lineText As vdText
                ' Power layout: 10 as the base, with the exponent (log10 of Ki, rounded) up and to
                ' the right in smaller text. Number layout: Ki rounded to two decimals and no
                ' second text.
                If (Me.AxesStyle = EnumAxesStyle.Power) Then

                    lineNumber = New vdText(Me.Document, 10, New gPoint(Y1.x - 3 * tickLength, Y1.y), Me.TextHeightY)
                    If Me.NonLogScale Then
                        lineText = New vdText(Me.Document, Math.Round(Ki), New gPoint(Y1.x - 2.75 * tickLength, Y1.y + 1.2 * tickLength), Me.TextHeightY * 2 / 3)
                    Else
                        lineText = New vdText(Me.Document, Math.Round(Math.Log(Ki, 10)), New gPoint(Y1.x - 2.75 * tickLength, Y1.y + 1.2 * tickLength), Me.TextHeightY * 2 / 3)
                    End If
                Else
                    lineNumber = New vdText(Me.Document, Math.Round(Ki, 2), New gPoint(Y1.x - 3 * tickLength, Y1.y), Me.TextHeightY)
                End If
                lineNumber.HorJustify = VdConstHorJust.VdTextHorRight
                lineNumber.PenColor = Me.TextColor
                If Not lineText Is Nothing Then
                    lineText.PenColor = Me.TextColor
                End If

                ' The base number is added only in log mode, so linear mode shows just the
                ' exponent text in the Power layout and no number in the Number layout.
                If Not Me.NonLogScale Then
                    entities.Add(lineNumber)
                End If


                If Not lineText Is Nothing Then
                    entities.Add(lineText)
                End If

                line.Label = "p"

                entities.Add(line)
                ' Major lines take LinesColor in linear mode and BorderColor in log mode, with a
                ' fixed pen width of 0.015.
                If Me.NonLogScale Then
                    line.PenColor = Me.LinesColor
                Else
                    line.PenColor = Me.BorderColor
                End If
                line.PenWidth = 0.015
                line.Update()
            Else

                ' Minor lines go to the front of the list, ahead of the major lines and labels
                ' appended so far.
                Dim line As New vdLine(Document, Y1, Y2)
                line.MatchProperties(Me, Document)
                line.Label = "p"
                entities.InsertAt(0, line)
                line.PenColor = Me.LinesColor


                If IsTimeCurrent Then
                    If Ki = 0.4 OrElse Ki = 5 OrElse Ki = 0.2 Then
                        Dim textHeightValue As Double = TextHeightY * 2 / 3
                        ' The marked value is drawn as right-justified text one small text height
                        ' left of the frame.
                        Dim textValue As vdText = New vdText(Me.Document, Ki, New gPoint(Y1.x - 1 * textHeightValue, Y1.y), Me.TextHeightY)
                        textValue.HorJustify = VdConstHorJust.VdTextHorRight
                        textValue.PenColor.SystemColor = Color.LightCoral
                        entities.Add(textValue)

                        line.PenColor.SystemColor = Color.LightCoral
                        line.LineType = Document.LineTypes.FindName("HIDDEN")
                        line.LineTypeScale = 5
                    End If
                End If

            End If
            ' In log mode the step grows tenfold once the next value lands on a decade. From minY
            ' 2 the lines fall at 2 to 9, 10, 20 to 90, 100 and so on, with 10 and 100 major.
            ' Linear mode keeps a constant step.
            Ki += gridStep

            Dim NextKiRounded As Object
            If Me.NonLogScale Then
                NextKiRounded = Math.Round(Ki, 3)
            Else
                NextKiRounded = Math.Log10(Math.Round(Ki, 3))
            End If

            If Me.IsInteger(NextKiRounded) AndAlso Not Me.NonLogScale Then
                gridStep = gridStep * 10
            End If
        Loop Until Ki > Me.maxY OrElse gridStep <= 0

        ' The X pass repeats the Y logic with minX, maxX and NonLogScalesStepX; in log mode the
        ' first step is 10^floor(log10(minX)), so minX 1 gives 1.
        If Me.NonLogScale Then
            gridStep = Me.NonLogScalesStepX
        Else
            gridStep = 10 ^ Math.Floor(Math.Log10(Me.minX))
        End If
        If Me.NonLogScale Then
            ' Linear mode starts at the fractional part of minX, so minX 2.5 begins at 0.5.
            Ki = Me.minX - Math.Floor(Me.minX)
        Else
            Ki = Me.minX
        End If

        Do
            ' Vertical line at value Ki, running from the bottom edge to the top edge.
            Dim X1 As gPoint = Me.GetGpointFromCurvePoint(Ki, Me.minY, True)
            Dim X2 As gPoint = Me.GetGpointFromCurvePoint(Ki, Me.maxY, True)
            Dim KiRounded As Object
            If Me.NonLogScale Then
                KiRounded = Math.Round(Ki, 3)
            Else
                KiRounded = Math.Log10(Math.Round(Ki, 3))
            End If
            If Me.IsInteger(KiRounded) Then

                ' The major vertical line starts one tick length below the frame, and its
                ' right-justified labels go 3.5 tick lengths down.
                Dim tickLength As Double = TextHeightX * 2 / 3
                Dim line As New vdLine(Document, X1, X2)
                line.StartPoint.y -= 1 * tickLength

                line.MatchProperties(Me, Document)
                line.Label = "p"
                If Me.NonLogScale Then
                    line.PenColor = Me.LinesColor
                Else
                    line.PenColor = Me.BorderColor
                End If
                line.PenWidth = 0.015
                line.Update()
                Dim lineNumber As vdText
                Dim lineText As vdText
                ' Values above 10000 use the Power layout even when AxesStyle is Number.
                If Me.AxesStyle = EnumAxesStyle.Power OrElse Ki > 10000 Then
                    lineNumber = New vdText(Me.Document, 10, New gPoint(X1.x + 0.5 * tickLength, X1.y - 3.5 * tickLength), Me.TextHeightY)
                    If Me.NonLogScale Then
                        lineText = New vdText(Me.Document, Math.Round(Ki), New gPoint(X1.x + 1 * tickLength, X1.y - 2.5 * tickLength), Me.TextHeightY * 2 / 3)
                    Else
                        lineText = New vdText(Me.Document, Math.Round(Math.Log(Ki, 10)), New gPoint(X1.x + 1 * tickLength, X1.y - 2.5 * tickLength), Me.TextHeightY * 2 / 3)
                    End If
                Else
                    ' Labels for exactly 100, 1000 and 10000 shift right by 0.5, 1 and 2 drawing
                    ' units; these shifts do not scale with width.
                    Dim adjust As Double = 0
                    If Math.Round(Ki, 2) = 100 Then adjust = 0.5
                    If Math.Round(Ki, 2) = 1000 Then adjust = 1
                    If Math.Round(Ki, 2) = 10000 Then adjust = 2
                    lineNumber = New vdText(Me.Document, Math.Round(Ki, 2), New gPoint(X1.x + 0.5 * tickLength + adjust, X1.y - 3.5 * tickLength), Me.TextHeightY)
                End If
                lineNumber.HorJustify = VdConstHorJust.VdTextHorRight
                lineNumber.PenColor = Me.TextColor
                If Not lineText Is Nothing Then
                    lineText.PenColor = Me.TextColor
                End If
                If Not Me.NonLogScale Then
                    entities.Add(lineNumber)
                End If

                If Not lineText Is Nothing Then
                    entities.Add(lineText)
                End If

                entities.Add(line)
            Else

                Dim line As New vdLine(Document, X1, X2)
                line.MatchProperties(Me, Document)
                line.Label = "p"
                entities.InsertAt(0, line)
                line.PenColor = Me.LinesColor
            End If


            Ki = Ki + gridStep

            Dim NextKiRounded As Object
            If Me.NonLogScale Then
                NextKiRounded = Math.Round(Ki, 3)
            Else
                NextKiRounded = Math.Log10(Math.Round(Ki, 3))
            End If

            If Me.IsInteger(NextKiRounded) AndAlso Not Me.NonLogScale Then
                gridStep = gridStep * 10
            End If
        Loop Until Ki > Me.maxX OrElse gridStep <= 0

        ' Axis titles sit eight tick lengths outside the frame and are centered. The X title's
        ' anchor is (width/2, -8 tick lengths), and the Y title is rotated a quarter turn at (-8
        ' tick lengths, height/2).
        If Me.LabelX IsNot Nothing AndAlso Me.LabelX.Length > 0 Then
            Dim xLabel As New vdText(Me.Document, Me.LabelX, New gPoint(Me.width / 2, -8 * Me.TextHeightX * 2 / 3), Me.TextHeightX)
            xLabel.HorJustify = VdConstHorJust.VdTextHorCenter
            xLabel.PenColor = Me.TextColor
            entities.Add(xLabel)
        End If
        If Me.LabelY IsNot Nothing AndAlso Me.LabelY.Length > 0 Then
            Dim yLabel As New vdText(Me.Document, Me.LabelY, New gPoint(-8 * Me.TextHeightY * 2 / 3, Me.height / 2), Me.TextHeightY)
            yLabel.Rotation = Math.PI / 2
            yLabel.HorJustify = VdConstHorJust.VdTextHorCenter
            yLabel.PenColor = Me.TextColor
            entities.Add(yLabel)
        End If
        ' Inserting the rectangle last at index 0 puts it ahead of every grid line in the list.
        entities.InsertAt(0, rect)


    End Sub

    ''' <summary>
    ''' A value counts as whole when its string form parses as an Integer. 1 gives "1" and passes,
    ''' and 0.5 gives "0.5" and fails. Non-finite results from Log10 of zero or less also fail, as
    ''' do whole values outside the Integer range.
    ''' </summary>
    Function IsInteger(ByVal value As Object) As Boolean
        If Integer.TryParse(value.ToString(), Nothing) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Defaults describe a log-log frame 100 by 100 covering X from 1 to 100 (2 decades) and Y from
    ''' 0.01 to 10000 (6 decades). NonLogScale and InMultiX are set on their fields, so they add no
    ''' history entries.
    ''' </summary>
    Public Overrides Sub InitializeProperties()
        MyBase.InitializeProperties()
        Me.width = 100
        Me.height = 100
        Me.minX = 1
        Me.maxX = 100
        Me.minY = 0.01
        Me.maxY = 10000
        Me.multiX = 1
        Me.multiY = 1
        Me.NonLogScalesStepX = 1000
        Me.NonLogScalesStepY = 1000
        Me._NonLogScale = False
        Me._InMultiX = True
        MyBase.Label = "log"
    End Sub

    ''' <summary>
    ''' A unit matrix is skipped entirely. Otherwise the XY scale of the combined matrix is folded
    ''' into width and height before the base transform, because Scales always reports 1. With an
    ''' unscaled ECS, scaling by 2 turns a 100 by 100 frame into 200 by 200.
    ''' </summary>
    Public Overrides Sub Transformby(ByVal mat As Matrix)
        If Not mat.IsUnitMatrix Then
            Dim p As MatrixProperties = (ECSMatrix * mat).Properties
            Me.width = Me.width * p.GetScaleXY
            Me.height = Me.height * p.GetScaleXY
            MyBase.Transformby(mat)
        End If
    End Sub
    ''' <summary>
    ''' Moving the origin redraws the shape at once through Update.
    ''' </summary>
    Public Overrides Property Origin() As gPoint
        Get
            Return MyBase.Origin
        End Get
        Set(ByVal value As gPoint)
            MyBase.Origin = value
            Me.Update()
        End Set
    End Property
    ''' <summary>
    ''' Always reports 0 and discards assignments, so the frame cannot be rotated through this
    ''' property.
    ''' </summary>
    Public Overrides Property Rotation() As Double
        Get
            Return 0.0
        End Get
        Set(ByVal Value As Double)
        End Set
    End Property

    ''' <summary>
    ''' Fixed at (1,1,1) with assignments discarded; size changes live in width and height instead.
    ''' </summary>
    Public Overrides Property Scales() As Vector
        Get
            Return New Vector(1, 1, 1)
        End Get
        Set(ByVal Value As Vector)
        End Set
    End Property

    ''' <summary>
    ''' Two grips in drawing coordinates: index 0 is the local origin corner and index 1 the (width,
    ''' height) corner. MoveGripPointsAt relies on this order.
    ''' </summary>
    Public Overrides Function GetGripPoints() As gPoints
        Dim res As New gPoints
        Dim v_0 As New gPoint
        res.Add(v_0)
        res.Add(New gPoint(Me.width, Me.height))
        ECSMatrix.Transform(res)
        Return res

    End Function

    Public ReadOnly Property TextHeightX() As Double
        Get
            ' 1.5% of width: width 100 gives 1.5, and two-thirds of that (1) is the tickLength
            ' spacing unit for labels.
            Return 1.5 * Me.width / 100
        End Get
    End Property

    Public ReadOnly Property TextHeightY() As Double
        Get
            Return 1.5 * Me.height / 100
        End Get
    End Property

    ''' <summary>
    ''' Nothing happens for missing indexes or a zero move. Selecting both grips moves the whole
    ''' frame; otherwise only the first index that is 0 or 1 acts. Grip 0 moves the frame, and grip
    ''' 1 resizes it from the fixed origin. With a translation-only ECS at origin (10,10) and size
    ''' 100 by 100, dragging grip 1 by (20,0) takes the corner from (110,110) to (130,110), so width
    ''' becomes 120 and height stays 100.
    ''' </summary>
    Public Overrides Sub MoveGripPointsAt(ByVal Indexes As Int32Array, ByVal dx As Double, ByVal dy As Double, ByVal dz As Double)
        If Indexes Is Nothing OrElse Indexes.Count = 0 OrElse (dx = 0.0 And dy = 0.0 And dz = 0.0) Then Exit Sub
        Dim m As New Matrix
        m.TranslateMatrix(dx, dy, dz)
        Dim pts As gPoints = Me.GetGripPoints
        ' The grips are brought back into local coordinates here, and grip 1 is returned to
        ' drawing coordinates below before the move is added.
        ECSMatrix.GetInvertion.Transform(pts)
        If Indexes.Count = pts.Count Then
            Transformby(m)
        Else
            For Each i As Integer In Indexes
                Select Case i
                    Case 0
                        Transformby(m)
                        Exit For
                    Case 1
                        Dim p As New gPoint(pts(i))
                        p = Me.ECSMatrix.Transform(p)
                        p = p + New gPoint(dx, dy, dz)
                        Me.width = p.x - MyBase.Origin.x
                        Me.height = p.y - MyBase.Origin.y
                        Exit For
                End Select
            Next
        End If
        Me.Update()
    End Sub

    Protected Overrides Sub OnDocumentSelected(document As vdDocument)
        MyBase.OnDocumentSelected(document)
        ' The base handler always runs; a null document only skips the type registration.
        If document IsNot Nothing Then document.Activator.AddType(Me.GetType())
    End Sub

End Class
