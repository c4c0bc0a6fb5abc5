' Handles mouse-down clicks on the plan and snaps a block being placed onto the figure under the
' cursor. SetAlightToFigure picks a path by figure type. Wire lines, polylines and rectangles
' resolve to the segment under the cursor. Symbols and polyhatches are broken into lines, and the
' line that a short probe through the mouse crosses is used. Xref inserts give up the nested
' entity under the cursor, moved to world coordinates. The line and curve routines store the
' rotation and insertion point in the shared DrawingFunctions.ACTION_BlockAngleInOut and
' ACTION_BlockInsertionPoint, then draw a small red marker at that point on the action's render.
Imports ElectricalOMCommon.DrawingFunctions
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl
    Implements ElectricalOMCommon.IViewportHost

#Region "Fields"


    ' for right click copy- paste

    'symbolFunctions====================================================================================

#End Region

#Region "Form mouse move functions"

    ''' <summary>
    ''' A right click stores its location in _lastRightClick and ends symbol-function mode. A left
    ''' click, while an xref figure is set, looks up the inner entity within a tolerance of 10 at
    ''' the screen point and selects that entity's layer by name. Any exception is ignored.
    ''' </summary>
    Private Sub BaseControl_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles BaseControl.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            _lastRightClick = e.Location
        End If
        If e.Button = Windows.Forms.MouseButtons.Right And underSymbolFunction = True Then
            underSymbolFunction = False
        End If

        'dxf xref underlayer
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso _underXrefLayers IsNot Nothing Then
            Try
                Dim undXref As New MiviTro.Geometry.Matrix
                ' The field is put back to its value from before the lookup, so whatever the
                ' lookup does with it, later clicks probe the same figure.
                Dim curLayer As vdFigure = _underXrefLayers
                Dim fig As vdFigure =
                    ActiveDoc.Model.GetInnerEntityFromPoint(undXref, _underXrefLayers, e.Location, 10, False)
                _underXrefLayers = curLayer
                If fig IsNot Nothing AndAlso fig.Layer IsNot Nothing Then
                    layers.SelectLayer(fig.Layer.Name)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

#End Region

#Region "AutoAligh Objects"

    ''' <summary>
    ''' Finds the insertion point on the line nearest the mouse. If there is none, it intersects the
    ''' line with a short perpendicular probe through the mouse. The stored angle is the line's
    ''' direction minus the direction of the block's left edge, plus a quarter turn for each unit of
    ''' ACTION_BlockInOut. Returns False and leaves the shared values alone when no point is found.
    ''' </summary>
    Private Function AlignBlockToLine(ByVal a As BaseAction, ByVal b As vdBlock, ByVal l As vdLine) As Boolean
        Dim line As vdLine = l
        Dim gP As gPoint = line.getClosestPointTo(a.MouseLocation)
        If gP Is Nothing Then
            line.StartPoint.Direction(line.EndPoint)
            Dim dir As Vector = line.StartPoint.Direction(line.EndPoint)
            dir.Normalize()
            ' Rotates the unit direction a quarter turn counter-clockwise, (x, y) to (-y, x), so a
            ' direction of (1, 0) gives a normal of (0, 1).
            Dim normal As New Vector(-1 * dir.y, 1 * dir.x, 0)
            Dim tLine As New vdLine(a.MouseLocation + normal * (0.1 * UnitFactor),
                                    a.MouseLocation - normal * (0.1 * UnitFactor))
            Dim gPs As New gPoints
            l.IntersectWith(tLine, VdConstInters.VdIntOnBothOperands, gPs)
            If gPs.Count > 0 Then
                gP = gPs(0)
            End If
        End If
        If gP Is Nothing Then Return False
        ' Works on a copy with zero thickness, so the document's line keeps its thickness.
        If CType(l, vdCurve).Thickness <> 0 Then
            l = l.Clone(ActiveDoc)
            CType(l, vdCurve).Thickness = 0
        End If
        ' Runs from the bounding box's upper-left corner down to its minimum corner, the block's
        ' left edge. This edge is the reference the line direction is measured against.
        Dim vLine As New Vector(b.BoundingBox.UpperLeft, b.BoundingBox.Min)
        Dim alpha As New gPoint(1.0, 1.0)
        Dim AngleVertical As Double = vLine.Angle2DDirection
        DrawingFunctions.ACTION_BlockAngleInOut = New Vector(l.StartPoint, l.EndPoint).Angle2DDirection - AngleVertical +
                          DrawingFunctions.ACTION_BlockInOut * Math.PI / 2
        DrawingFunctions.ACTION_BlockInsertionPoint = gP
        Dim c As New vdCircle(ActiveDoc, gP, 0.05 * UnitFactor)
        c.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
        c.HatchProperties.FillBkColor.SystemColor = Color.Red
        c.HatchProperties.Solid2dTransparency = 100
        c.PenColor.SystemColor = Color.Red
        c.Draw(a.Render)
        Return True
    End Function

    ''' <summary>
    ''' Samples the curve as a chain of points and finds the sample nearest the mouse. If that
    ''' sample is close enough, it snaps to the midpoint of the chord from that sample to the next
    ''' one.
    ''' </summary>
    Private Function AlignBlockToCurve(ByVal a As BaseAction, ByVal b As vdBlock, ByVal curve As vdCurve) As Boolean
        If curve.Thickness <> 0 Then
            curve = curve.Clone(ActiveDoc)
            curve.Thickness = 0
        End If
        ' There are 40 samples by default. Circles and arcs use radius in units times
        ' SlowLoadSeconds, and ellipses use major times minor in units. For example, a radius of 2
        ' units with SlowLoadSeconds of 10 gives 20 samples.
        Dim tParam As Double = 40
        Dim limitDistance As Double = UnitFactor
        If TypeOf (curve) Is vdCircle Then
            tParam = CType(curve, vdCircle).Radius / limitDistance * SlowLoadSeconds
        ElseIf TypeOf (curve) Is vdArc Then
            tParam = CType(curve, vdArc).Radius / limitDistance * SlowLoadSeconds
        ElseIf TypeOf (curve) Is vdEllipse Then
            tParam = CType(curve, vdEllipse).MajorLength / limitDistance *
                     CType(curve, vdEllipse).MinorLength / limitDistance * SlowLoadSeconds
        End If
        Dim points As gPoints = curve.GetSamplePoints(CInt(tParam), 0)
        ' Sample points come back in the curve's own coordinate system and are moved to world
        ' coordinates so they can be compared with the mouse location.
        CType(curve, vdFigure).ECSMatrix.Transform(points)
        Dim vLine As New Vector(b.BoundingBox.UpperLeft, b.BoundingBox.Min)
        Dim AngleVertical As Double = vLine.Angle2DDirection
        Dim closestDistance As Double = 10000 * limitDistance
        Dim segmentIndex As Integer = 0
        If points.Count > 1 Then
            ' The loop stops one short of the last point, so segmentIndex + 1 is always a valid
            ' index.
            For i As Integer = 0 To points.Count - 2
                Dim pTemp As gPoint = points(i)
                Dim dTemp As Double = pTemp.Distance2D(a.MouseLocation)
                If dTemp < closestDistance Then
                    segmentIndex = i
                    closestDistance = dTemp
                End If
            Next
            ' Snaps only within 0.15 units. With UnitFactor 100, a nearest sample 12 away snaps
            ' and one 20 away does not.
            If closestDistance <= 0.15 * limitDistance Then
                ' The quarter-turn term is subtracted here, the opposite sign from the line
                ' routine.
                DrawingFunctions.ACTION_BlockAngleInOut = New Vector(points(segmentIndex), points(segmentIndex + 1)).Angle2DDirection -
                                  AngleVertical - DrawingFunctions.ACTION_BlockInOut * Math.PI / 2
                DrawingFunctions.ACTION_BlockInsertionPoint =
                    gPoint.MidPoint(points(segmentIndex), points(segmentIndex + 1))
                Dim c As New vdCircle(ActiveDoc, DrawingFunctions.ACTION_BlockInsertionPoint, 0.05 * limitDistance)
                c.PenColor.SystemColor = Color.Red
                c.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                c.HatchProperties.Solid2dTransparency = 100
                c.Draw(a.Render)
                Return True
            End If
        End If
        ' Also reached when there are fewer than two samples.
        Return False
    End Function

    ''' <summary>
    ''' Splits the polyline at the point nearest the mouse and passes that segment on: line segments
    ''' go to the line routine and arc segments to the curve routine. Other segment types do
    ''' nothing, and the callees' results are not used.
    ''' </summary>
    Private Sub AlignBlockToPolyline(ByVal a As BaseAction, ByVal b As vdBlock, ByVal p As vdPolyline)
        Dim ent As gPoint = p.getClosestPointTo(a.MouseLocation)
        If ent Is Nothing Then Exit Sub
        If p.Thickness <> 0 Then
            p = p.Clone(ActiveDoc)
            p.Thickness = 0
        End If
        Dim segment As vdCurve = p.GetSegmentAtPoint(ent)
        If segment Is Nothing Then Exit Sub
        If TypeOf (segment) Is vdLine Then
            Call AlignBlockToLine(a, b, segment)
            Exit Sub
        ElseIf TypeOf (segment) Is vdArc Then
            Dim arc As vdArc = segment
            arc.SetUnRegisterDocument(ActiveDoc)
            arc.setDocumentDefaults()
            Call AlignBlockToCurve(a, b, arc)
        End If
    End Sub

    ''' <summary>
    ''' Explodes the multiline and stops at the first line piece that snaps. Pieces that are not
    ''' lines are skipped.
    ''' </summary>
    Private Sub AlignBlockToMultiline(ByVal a As BaseAction, ByVal b As vdBlock, ByVal p As vdMultiline)
        Dim explodedEntities As vdEntities = p.Explode
        If explodedEntities Is Nothing Then Exit Sub
        For Each ent As vdFigure In explodedEntities
            If TypeOf ent Is vdLine AndAlso AlignBlockToLine(a, b, ent) Then
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Recursively flattens a figure into lines, appending to the caller's list. A figure that is
    ''' not a line is exploded, and only pieces of the listed curve types are recursed into.
    ''' Everything else is dropped, as is any figure whose explode returns Nothing.
    ''' </summary>
    Private Sub ExplodeToLines(ByRef lines As List(Of vdLine), ByVal f As vdFigure)
        If TypeOf (f) Is vdLine Then
            lines.Add(f)
        Else
            Dim es As vdEntities = f.Explode
            If es Is Nothing Then
                Return
            End If
            For Each ff As vdFigure In es
                If TypeOf ff Is vdLine OrElse TypeOf ff Is vdPolyline OrElse TypeOf ff Is vdRect OrElse
                   TypeOf ff Is vdArc OrElse TypeOf ff Is vdCircle OrElse TypeOf ff Is vdEllipse OrElse
                   TypeOf ff Is vdMultiline Then
                    ExplodeToLines(lines, ff)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the figure's type to the matching alignment routine. Symbols, polyhatches and
    ''' xrefs reduce to simpler figures and call back into this method. Any exception ends the
    ''' attempt silently.
    ''' </summary>
    Private Sub SetAlightToFigure(ByVal a As BaseAction, ByVal b As vdBlock,
                                  ByVal p As vdFigure)
        Try
            If TypeOf p Is CustomVDFObjects.Plan.WireLine Then
                AlignBlockToPolyline(a, b, DirectCast(p,
                                                      CustomVDFObjects.Plan.WireLine).Polyline)
            ElseIf TypeOf p Is CustomVDFObjects.Plan.GeneralSymbol Then
                Dim sb As CustomVDFObjects.Plan.GeneralSymbol = DirectCast(p,
                                                                           CustomVDFObjects.Plan.GeneralSymbol)
                ' Symbols are considered only when they allow snapping to walls.
                If sb.Insert IsNot Nothing AndAlso sb.IsAllowSnapToWall Then
                    Dim l As New List(Of vdLine)
                    ExplodeToLines(l, sb.Insert)
                    If l.Count > 0 Then
                        Dim ll As vdLine = l(0)
                        ' With several lines, the first line crossed by a probe through the mouse
                        ' wins. The probe uses the line's vector without normalizing it, so it
                        ' reaches 0.1 of the line's length on each side. For a line of length 5,
                        ' that is 0.5 each way. If no probe crosses, nothing is aligned.
                        If l.Count > 1 Then
                            For Each f As vdLine In l
                                ll = f
                                Dim vLine As New Vector(ll.StartPoint, ll.EndPoint)
                                Dim normal As New Vector(-1 * vLine.y, 1 * vLine.x, 0)
                                Dim tLine As New vdLine(ActiveDoc, a.MouseLocation + 0.1 * normal,
                                                        a.MouseLocation - 0.1 * normal)
                                Dim gPs As New gPoints
                                If tLine.IntersectWith(ll, VdConstInters.VdIntOnBothOperands, gPs) Then
                                    If gPs.Count > 0 Then
                                        ' Passing a vdLine back in lands in the vdLine branch,
                                        ' which calls AlignBlockToLine.
                                        SetAlightToFigure(a, b, ll)
                                        Exit For
                                    End If
                                End If
                            Next
                        Else
                            SetAlightToFigure(a, b, ll)
                        End If
                    End If
                End If
            ElseIf TypeOf (p) Is vdPolyline Then
                AlignBlockToPolyline(a, b, p)
            ElseIf TypeOf (p) Is vdPolyhatch Then
                Dim c As vdPolyhatch = CType(p, vdPolyhatch)
                Dim l As New List(Of vdLine)
                ' Collects the boundary's line curves. Other curves are exploded, and only their
                ' line pieces are kept.
                For Each crs As vdCurves In c.PolyCurves
                    For Each cv As vdCurve In crs
                        If cv IsNot Nothing Then
                            If TypeOf cv Is vdLine Then
                                l.Add(cv)
                            Else
                                Dim untrsavedentities As vdEntities = cv.Explode
                                If untrsavedentities IsNot Nothing Then
                                    For Each ent As vdFigure In untrsavedentities
                                        If TypeOf ent Is vdLine Then
                                            l.Add(ent)
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    Next
                Next
                If l.Count > 0 Then
                    Dim ll As vdLine = l(0)
                    If l.Count > 1 Then
                        For Each f As vdLine In l
                            ll = f
                            Dim vLine As New Vector(ll.StartPoint, ll.EndPoint)
                            Dim normal As New Vector(-1 * vLine.y, 1 * vLine.x, 0)
                            Dim tLine As New vdLine(ActiveDoc, a.MouseLocation + 0.1 * normal,
                                                    a.MouseLocation - 0.1 * normal)
                            Dim gPs As New gPoints
                            If tLine.IntersectWith(ll, VdConstInters.VdIntOnBothOperands, gPs) Then
                                If gPs.Count > 0 Then
                                    SetAlightToFigure(a, b, ll)
                                    Exit For
                                End If
                            End If
                        Next
                    Else
                        SetAlightToFigure(a, b, ll)
                    End If
                End If
            ElseIf TypeOf (p) Is vdRect Then
                ' Uses the first entity from exploding the rectangle as its outline polyline.
                AlignBlockToPolyline(a, b, p.Explode(0))
            ElseIf TypeOf (p) Is vdCircle Then
                AlignBlockToCurve(a, b, p)
            ElseIf TypeOf (p) Is vdEllipse Then
                AlignBlockToCurve(a, b, p)
            ElseIf TypeOf (p) Is vdLine Then
                AlignBlockToLine(a, b, p)
            ElseIf TypeOf (p) Is vdArc Then
                AlignBlockToCurve(a, b, p)
            ElseIf TypeOf (p) Is vdMultiline Then
                AlignBlockToMultiline(a, b, p)
            ElseIf TypeOf (p) Is vdInsert AndAlso CType(p, vdInsert).Block.IsXref Then
                Dim m As New Matrix
                Dim e As vdFigure = ActiveDoc.Model.GetInnerEntityFromPoint(m, p,
                                                                            a.GdiMousePos, 10, False)
                If e IsNot Nothing AndAlso Not TypeOf (e) Is vdImage Then
                    Dim cp As vdFigure =
                        DirectCast(e.Clone(ActiveDoc), vdFigure)
                    cp.Transformby(m)
                    SetAlightToFigure(a, b, cp)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
