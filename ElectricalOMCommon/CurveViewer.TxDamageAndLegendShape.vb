' Draws transformer damage curves on the log-scale chart and the legend rows that describe them,
' and holds the nested legend shape used for device entries. DrawTxDamageCurve turns each curve
' into one polyline per drawn sub-curve and per scale factor. It records each polyline in
' _txDamageLineInfo, which TxDamageInfoOf and TxDamageCurvePointLines later read to build the text
' shown for a point on a line. DrawTxDamageCurve returns the factors it drew, and
' DrawTxDamageLegend takes curve/factor pairs of that shape to decide which solid and dashed rows
' to add. LegendShape keeps symbol inserts, layout constants and text-clipping helpers for a
' legend box, and builds the manual legend text of a device element.
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Serialize
Imports System.Drawing
Imports System.Linq
Imports ElectricalOMCommon.ts2gdocsplit
Imports System.Collections.Generic
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.ComponentModel


Partial Public Class CurveViewer

    ''' <summary>
    ''' Chooses the scale factors first. When Shift is below 0.999, the unshifted curve and the
    ''' shifted curve are each drawn only if their viewer flag is on, so the list can be empty and
    ''' nothing is drawn. Otherwise only 1.0 is drawn. For example, Shift 0.58 with both flags on
    ''' gives {1.0, 0.58}, so every sub-curve is drawn twice.
    ''' </summary>
    Private Function DrawTxDamageCurve(c As TransformerDamageCurve, render As vdRender) As List(Of Double)
        Dim factors As New List(Of Double)
        If c.Shift < 0.999 Then
            If _PDViewer.ShowTxDamageCurve Then
                factors.Add(1.0)
            End If
            If _PDViewer.ShowTxDamageShifted Then
                factors.Add(c.Shift)
            End If
        Else
            factors.Add(1.0)
        End If
        For Each factor As Double In factors
            ' Only the Shift factor can be below 1.0, because the unshifted factor is added as the
            ' literal 1.0.
            Dim shifted As Boolean = factor < 1.0
            Dim lineColor As Color = If(shifted, TxDamageUnbalancedColor, TxDamageColor)
            ' Sub-curve index 1 is drawn as the mechanical curve in its own colour. Every other
            ' index takes the normal colour or the shifted colour.
            Dim curves As List(Of List(Of CurvePoint)) = c.DrawnCurves()
            For i As Integer = 0 To curves.Count - 1
                ' Converts the curve points to amps using BaseAmps and the current factor, so a
                ' shifted copy moves along the current axis.
                Dim pts As List(Of CurvePoint) = TransformerDamageCurve.ToAmps(curves(i), c.BaseAmps, factor)
                Dim verts As New Vertexes()
                For Each cp As CurvePoint In pts
                    verts.Add(GetGpointFromCurvePoint(cp.x, cp.y))
                Next
                Dim pl As New vdPolyline(ActiveDoc, verts)
                Dim mechanical As Boolean = i = 1
                pl.PenColor.SystemColor = If(mechanical, TxDamageMechanicalColor, lineColor)
                pl.PenWidth = 0.3
                ' Shifted lines use the HIDDEN line type at scale 3, the same style that
                ' DrawTxDamageLegend gives shifted rows.
                If shifted Then
                    pl.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    pl.LineTypeScale = 3.0
                End If
                pl.Update()
                DrawMark(pl, render)
                _txDamageLines.Add(pl)
                ' The entry is removed before it is added, so redrawing the same polyline keeps
                ' one entry instead of failing on a duplicate key. EndPoint is the last converted
                ' point, or Nothing when the sub-curve has no points. TxDamageCurvePointLines
                ' reports it as Imax.
                _txDamageLineInfo.Remove(pl) : _txDamageLineInfo.Add(pl, New TxDamageLineInfo With {.Curve = c, .Factor = factor, .Mechanical = mechanical, .EndPoint = If(pts.Count > 0, pts(pts.Count - 1), Nothing)})
            Next
            ' Draws the IEC marker at IecCurrent × BaseAmps × factor amps and a fixed 2 s. For
            ' example, IecCurrent 25 with BaseAmps 100 at factor 1.0 places it at 2500 A. The
            ' marker is filled only on the unshifted curve, and it is not added to _txDamageLines.
            If c.IecCurrent > 0.0 Then
                Dim p As gPoint = GetGpointFromCurvePoint(c.IecCurrent * c.BaseAmps * factor, 2.0)
                Dim circ As New vdCircle(ActiveDoc, p, 0.7)
                circ.PenColor.SystemColor = lineColor
                circ.PenWidth = 0.2
                If Not shifted Then
                    circ.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                    circ.HatchProperties.FillColor.SystemColor = TxDamageColor
                End If
                DrawMark(circ, render)
            End If
        Next
        Return factors
    End Function

    ''' <summary>
    ''' Returns Nothing for a null figure or for a polyline that DrawTxDamageCurve did not register.
    ''' </summary>
    Private Function TxDamageInfoOf(fig As vdPolyline) As TxDamageLineInfo
        If fig Is Nothing Then Return Nothing
        Dim info As TxDamageLineInfo = Nothing
        Return If(_txDamageLineInfo.TryGetValue(fig, info), info, Nothing)
    End Function

    Private Function TxDamageCurvePointLines(info As TxDamageLineInfo, p As gPoint) As List(Of String)
        Dim en As Boolean = Electrical2OMeditionFunctions.lang = "_en"
        Dim c As TransformerDamageCurve = info.Curve
        Dim title As String = TxDamageNamePrefix(c) & If(en, "damage", "βλάβη") & If(info.Factor < 1.0, " " & c.FaultShortText(), "") & " (" & Math.Round(c.kVA, 2).ToString(Globalization.CultureInfo.InvariantCulture) & " kVA)"
        Dim lines As New List(Of String) From {title, "I = " & FaultText(MarkCurrentAt(p.x)), "t = " & MarkTimeText(MarkTimeAt(p.y)) & " s"}
        If info.EndPoint IsNot Nothing Then
            lines.Add("Imax: I = " & FaultText(info.EndPoint.x) & ", t = " & MarkTimeText(info.EndPoint.y) & " s")
        End If
        If c.IecCurrent > 0.0 Then
            lines.Add("IEC 60076-5: I = " & FaultText(c.IecCurrent * c.BaseAmps * info.Factor) & ", t = " & MarkTimeText(2.0) & " s")
        End If
        Return lines
    End Function

    ''' <summary>
    ''' A legend row counts as taken when any vdLine in the model starts within 0.01 of the legend x
    ''' offset and of origin.y − y. Each call scans every model entity.
    ''' </summary>
    Private Function TxDamageLegendRowTaken(origin As gPoint, y As Double) As Boolean
        For Each f As vdFigure In ActiveDoc.Model.Entities
            Dim ln As vdLine = TryCast(f, vdLine)
            If ln IsNot Nothing AndAlso Math.Abs(ln.StartPoint.x - (origin.x + TxDamageLegendX)) < 0.01 AndAlso Math.Abs(ln.StartPoint.y - (origin.y - y)) < 0.01 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Draws nothing when logScale is Nothing. The origin is the minimum corner of the scale's
    ''' bounding box, and rows go downward from it.
    ''' </summary>
    Private Sub DrawTxDamageLegend(drawn As List(Of (TransformerDamageCurve, List(Of Double))), render As vdRender)
        If logScale IsNot Nothing Then
            Dim en As Boolean = Electrical2OMeditionFunctions.lang = "_en"
            Dim origin As gPoint = logScale.BoundingBox.Min
            Dim rows As New List(Of Tuple(Of String, Boolean))
            For Each entry In drawn
                Dim c As TransformerDamageCurve = entry.Item1
                Dim factors As List(Of Double) = entry.Item2
                Dim rowName As String = TxDamageNamePrefix(c) & If(en, "damage", "βλάβη")
                ' With factors {1.0, 0.58} a curve gets a solid row with its basis text and a
                ' dashed row with only the fault text. With {0.58} alone, the dashed row also
                ' carries the basis text, so the basis is shown once per curve.
                If factors.Contains(1.0) Then
                    rows.Add(Tuple.Create(rowName & ": " & c.ShortBasisText(), False))
                End If
                If factors.Any(Function(f) f < 1.0) Then
                    rows.Add(Tuple.Create(rowName & " " & c.FaultShortText() & If(factors.Contains(1.0), "", ": " & c.ShortBasisText()), True))
                End If
            Next
            ' Rows start 4 units below the origin and step by 3. Offsets already used by existing
            ' lines are skipped so that rows do not overlap. For example, if rows at 4 and 7 are
            ' taken, the first new row goes at 10.
            Dim y As Double = 4.0
            For Each row As Tuple(Of String, Boolean) In rows
                While TxDamageLegendRowTaken(origin, y)
                    y += 3.0
                End While
                ' Each row line runs from TxDamageLegendX to a fixed x offset of 63. Its label
                ' starts 2 units to the right of the line end, at text height DeltaTHead.
                Dim ln As New vdLine(ActiveDoc, origin + New gPoint(TxDamageLegendX, -y, 0.0), origin + New gPoint(63.0, -y, 0.0))
                ln.PenColor.SystemColor = If(row.Item2, TxDamageUnbalancedColor, TxDamageColor)
                ln.PenWidth = 0.2
                If row.Item2 Then
                    ln.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    ln.LineTypeScale = 3.0
                End If
                DrawMark(ln, render)
                Dim txt As New vdText(ActiveDoc, row.Item1, ln.EndPoint + New gPoint(2.0, 0.0, 0.0), DeltaTHead)
                DrawMark(txt, render)
                y += 3.0
            Next
        End If
    End Sub

    Partial Public Class LegendShape : Inherits vdShape
        Private _Box As vdRect
        Public Property Box() As vdRect
            Get
                Return _Box
            End Get
            Set(ByVal Value As vdRect)
                _Box = Value
            End Set
        End Property

        Private _SymbolPd As vdInsert
        Public Property SymbolPd() As vdInsert
            Get
                Return _SymbolPd
            End Get
            Set(ByVal Value As vdInsert)
                _SymbolPd = Value
            End Set
        End Property

        Private _SymbolKind As vdInsert
        Public Property SymbolKind() As vdInsert
            Get
                Return _SymbolKind
            End Get
            Set(ByVal Value As vdInsert)
                _SymbolKind = Value
            End Set
        End Property

        Private _SymbolConductor As vdInsert
        Public Property SymbolConductor() As vdInsert
            Get
                Return _SymbolConductor
            End Get
            Set(ByVal Value As vdInsert)
                _SymbolConductor = Value
            End Set
        End Property

        Public ReadOnly Property CurveInstance() As CurveInstance
            Get
                Return _CurveInstance
            End Get
        End Property

        Private Const LegendColumnGap As Double = 5.0
        Private Const LegendBoxMaxWidth As Double = 75.0
        Private Const LegendColumnHeightFactor As Double = 1.5
        Private _Extents As MiviTro.Geometry.Box
        Private Const LegendBoxGap As Double = 1.0
        Private Const ParentLineAbove As Double = 1.5
        Private _Raise As Double
        Private _SupplyBelow As Boolean
        Private Const ParentSpacing As Double = 3.0

        ' Bottom end of the chain; Nothing while its position is not set (NaN).
        Friend ReadOnly Property ChainEnd As gPoint
            Get
                If Double.IsNaN(_ChainX) OrElse Double.IsNaN(_ChainBottom) Then Return Nothing
                Return New gPoint(_ChainX, _ChainBottom)
            End Get
        End Property

        ''' <summary>
        ''' A NaN _BarY means no bar. Any set number makes this True.
        ''' </summary>
        Friend ReadOnly Property EndsWithBar As Boolean
            Get
                Return Not Double.IsNaN(_BarY)
            End Get
        End Property

        ' Label lines longer than 60 characters are clipped at the last word
        ' boundary before character 57 and closed with "...".
        Private Const LegendLineMaxLength As Integer = 60

        ' Shortens the text one character at a time, closed with "...", until
        ' it fits "width".
        Private Shared Sub _fit_text(t As MiviTro.Professional.vdFigures.vdText, width As Double)
            If t Is Nothing OrElse String.IsNullOrEmpty(t.TextString) Then Return
            If t.BoundingBox.Width <= width Then Return
            Dim s As String = t.TextString
            ' Each pass drops one more character, trims trailing whitespace and measures again
            ' after Update. The loop stops at one character, so a very narrow width can still
            ' leave text wider than it.
            While s.Length > 1
                s = s.Substring(0, s.Length - 1).TrimEnd()
                t.TextString = s & "..."
                t.Update()
                If t.BoundingBox.Width <= width Then Exit While
            End While
        End Sub

        ''' <summary>
        ''' Keeps the first 57 characters, then backs up to the last space unless character 57 is
        ''' itself a space. If that part has no space after position 0, all 57 characters stay.
        ''' Trailing spaces, pipes, commas and hyphens are removed before "..." is added, so the
        ''' result is at most 60 characters.
        ''' </summary>
        Private Shared Sub _limit_text(t As MiviTro.Professional.vdFigures.vdText)
            If t Is Nothing OrElse String.IsNullOrEmpty(t.TextString) Then Return
            If t.TextString.Length <= LegendLineMaxLength Then Return
            Dim s As String = t.TextString.Substring(0, 57)
            If t.TextString(57) <> " "c Then
                Dim sp As Integer = s.LastIndexOf(" "c)
                If sp > 0 Then s = s.Substring(0, sp)
            End If
            t.TextString = s.TrimEnd(" "c, "|"c, ","c, "-"c) & "..."
            t.Update()
        End Sub

        ' Manual legend text: description, device and settings line of the
        ' element.  A digital relay reports its effective Ir, a device with
        ' settings adds the Ir it is set to, and Parallel > 1 prepends "n x ".
        ' Returns "" when the element is not a device.
        Friend Function ManualLegendText() As String
            Dim sd As SelectivityItemDevice = TryCast(_CurveInstance.Element, SelectivityItemDevice)
            If sd Is Nothing Then Return ""
            Dim currentIn As Double
            Dim ds As String = "In: " & _CurveInstance.DeviceIn.RatingForReport(_CurveInstance.DeviceSettings) & "A"
            Dim bIsDigital As Boolean = False
            ' currentIn is the numeric rating, or Ir for a digital relay with a non-numeric
            ' rating. In any other case it stays 0 unless the settings branch below sets it.
            If IsNumeric(_CurveInstance.DeviceIn.RatingForReport(_CurveInstance.DeviceSettings)) Then
                currentIn = CDbl(_CurveInstance.DeviceIn.RatingForReport(_CurveInstance.DeviceSettings))
            ElseIf _CurveInstance.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay AndAlso
                    _CurveInstance.DeviceIn.DeviceFamelyParent.DigitalRelay Then
                bIsDigital = True
                ds = "Ir: " & CStr(Math.Round(_CurveInstance.DeviceIn.getIr(_CurveInstance.DeviceSettings, False, False), 1)) & "A"
                currentIn = Math.Round(_CurveInstance.DeviceIn.getIr(_CurveInstance.DeviceSettings, False, False), 1)
            End If
            If sd.Parallel > 1 Then
                ds = sd.Parallel & "x " & ds
            End If
            If Not bIsDigital AndAlso Me.CurveInstance.DeviceIn.hasSettings Then
                ds &= " (Set to Ir = " & CStr(Math.Round(_CurveInstance.DeviceIn.getIr(_CurveInstance.DeviceSettings, False, False), 1)) & "A)"
                currentIn = Math.Round(_CurveInstance.DeviceIn.getIr(_CurveInstance.DeviceSettings, False, False), 1)
            End If
            ' When VoltageStep is not 1, a bracket adds the current scaled by the step and the
            ' volts divided by the step. For example, currentIn 100 with VoltageStep 0.5 gives
            ' "(50A @" followed by the text for twice the running volts.
            ds &= " @" & SelectivityItem.RunningVoltsText(sd.RunningVolts) & If(Not sd.VoltageStep = 1, "(" & Math.Round(sd.VoltageStep * currentIn, 2) & "A @" &
                SelectivityItem.RunningVoltsText(sd.RunningVolts / sd.VoltageStep) & ")", "")
            ' An adjustable RCD replaces the whole settings line, which drops the parallel, Ir and
            ' voltage parts built above.
            If _CurveInstance.HasRCDAdjustable Then
                ds = _CurveInstance.RCDAdjustableText()
            End If
            Return sd.Description & vbNewLine & sd.Device & vbNewLine & ds
        End Function

        Public ReadOnly Property HeightEntities() As MiviTro.Professional.vdCollections.vdEntities
            Get
                Return _HeightEntities
            End Get
        End Property

    End Class

End Class
