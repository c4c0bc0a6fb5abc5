' Builds a 3D view of a PlanDesign inside a separate vdDocument. Build3D walks the plan's visible
' entities and turns each one into 3D geometry in ActiveDoc. Wires become raised polylines with
' vertical end lines. Connectable symbols become boxes, and spaces and columns become extruded
' meshes. Xrefs and plain figures are only collected; the OnDraw handler paints them faded when
' the parent's XRef button is checked. The draw handlers reset DrawingExtents to SymbolsBox on
' every redraw. OnDrawAfter outlines whatever figures are in hightLight.
Option Strict Off
Option Explicit On

Imports MiviTro.Professional
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.Constants
Imports CustomVDFObjects.Plan
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionUtilities

Public Class Plan3D

    Public Plan As PlanDesign
    Public Parent As Plan3DViewer

    Public WithEvents ActiveDoc As vdDocument

    ''' <summary>
    ''' Figures and Xrefs hold the plan's own entities, which are never added to ActiveDoc; they
    ''' appear only through ActiveDoc_OnDraw. Spaces, Wires and Symbols hold the new 3D entities
    ''' that Build3D adds to the model.
    ''' </summary>
    Public Figures As New List(Of vdPrimaries.vdFigure)
    Public Spaces As New List(Of vdPrimaries.vdFigure)
    Public Xrefs As New List(Of vdPrimaries.vdFigure)
    Public Wires As New List(Of vdPrimaries.vdFigure)
    Public Symbols As New List(Of vdPrimaries.vdFigure)
    ''' <summary>
    ''' Keyed by the source figure's Group.Name; each value holds the 3D figures made for that
    ''' group, three per wire and one per symbol.
    ''' </summary>
    Public Groups As New Dictionary(Of String, List(Of vdPrimaries.vdFigure))

    ''' <summary>
    ''' OutBox gathers the extents of xrefs and plain figures, while SymbolsBox gathers the extents
    ''' of the generated wires, symbols and spaces.
    ''' </summary>
    Public OutBox As New Box
    Public SymbolsBox As New Box

    Public hightLight As List(Of vdPrimaries.vdFigure)

    ''' <summary>
    ''' While set, ActionEnd does nothing.
    ''' </summary>
    Public Closing As Boolean

    ''' <summary>
    ''' Once a dynamic rotation finishes, the view is put back through View3D_Vrot. When the
    ''' walk-through action ends, the parent's CheckBox1 is unchecked.
    ''' </summary>
    Private Sub ActiveDoc_ActionEnd(ByVal sender As Object, ByVal actionName As String) Handles ActiveDoc.ActionEnd
        If Me.Closing Then Return
        If actionName.Contains("DynamicRot") Then
            vdCommandAction.View3D_Vrot(Me.ActiveDoc)
        ElseIf actionName = "WalkThroughAction" Then
            Parent.CheckBox1.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Perspective and zoom extents are set before the walk-through starts. The step is 0.5 scaled
    ''' by the plan's UnitFactor, or 1.0 when Plan is Nothing; with UnitFactor 1000 the step is 500.
    ''' </summary>
    Public Sub WalkThrough()
        ActiveDoc.PerspectiveMod = MiviTro.Render.vdRender.VdConstPerspectiveMod.PerspectON
        ActiveDoc.ZoomExtents()
        ActiveDoc.Redraw(True)
        ActiveDoc.ActionUtility.getUserWalkThrough(0.5 * If(Plan?.UnitFactor, 1.0))
    End Sub

    ''' <summary>
    ''' When True, figures and exploded schematic content are taken from any layer. Otherwise they
    ''' are taken only from layers whose Type XProperty is 0.
    ''' </summary>
    Public allFigures As Boolean

    ''' <summary>
    ''' Plan must be set before the call, because Plan.UnitFactor and Plan.ActiveDoc are read
    ''' without checks. The model, all lists, both boxes and the parent's circuit list are reset
    ''' first, so the method can be called again to rebuild.
    ''' </summary>
    Public Sub Build3D(_parent As Plan3DViewer)
        Parent = _parent
        ActiveDoc = MiviTroBaseControl1.ActiveDocument
        ActiveDoc.Model.Entities.RemoveAll()
        ActiveDoc.GlobalRenderProperties.ShowHatches = False
        OutBox = New Box
        SymbolsBox = New Box
        Figures.Clear()
        Spaces.Clear()
        Xrefs.Clear()
        Wires.Clear()
        Symbols.Clear()
        Groups.Clear()
        Parent.CheckedListBox1.Items.Clear()

        Dim unitFactor = Plan.UnitFactor

        For Each fig As vdPrimaries.vdFigure In Plan.ActiveDoc.Model.Entities
            ' Deleted figures, figures on frozen or off layers and figures with a NaN bounding box
            ' are skipped.
            If Not fig.Deleted AndAlso
                fig.Layer.Frozen = False AndAlso
                fig.Layer.On = True AndAlso
                Not fig.BoundingBox.IsNaN Then
                If TypeOf fig Is WireLine Then
                    ' The wire and its polyline are cloned, so the plan's own entities are never
                    ' changed. Every vertex is lifted to Elevation times unitFactor; for example,
                    ' elevation 2.5 with unitFactor 1000 gives z = 2500.
                    Dim vire As WireLine = DirectCast(fig.Clone(ActiveDoc), WireLine)
                    Dim pol As vdFigures.vdPolyline = DirectCast(vire.Polyline.Clone(ActiveDoc), vdFigures.vdPolyline)
                    For Each v As Vertex In pol.VertexList
                        v.z = vire.Elevation * unitFactor
                    Next
                    pol.Update()
                    ' vi hangs from the last vertex and vi0 from the first. Each goes straight
                    ' down for direction Down and straight up otherwise, with its length scaled by
                    ' unitFactor.
                    Dim vi As New vdFigures.vdLine(ActiveDoc)
                    vi.MatchProperties(vire, ActiveDoc)
                    vi.XProperties("Wire") = vire
                    vi.StartPoint = pol.VertexList.Last.AsgPoint
                    If vire.EndDirection = WireLine.EnumWireDirection.Down Then
                        vi.EndPoint = vi.StartPoint + New gPoint(0, 0, -1 * vire.EndLength * unitFactor)
                    Else
                        vi.EndPoint = vi.StartPoint + New gPoint(0, 0, 1 * vire.EndLength * unitFactor)
                    End If
                    Dim vi0 As New vdFigures.vdLine(ActiveDoc)
                    vi0.MatchProperties(vire, ActiveDoc)
                    vi0.XProperties("Wire") = vire
                    vi0.StartPoint = pol.VertexList(0).AsgPoint
                    If vire.StartDirection = WireLine.EnumWireDirection.Down Then
                        vi0.EndPoint = vi0.StartPoint + New gPoint(0, 0, -1 * vire.StartLength * unitFactor)
                    Else
                        vi0.EndPoint = vi0.StartPoint + New gPoint(0, 0, 1 * vire.StartLength * unitFactor)
                    End If
                    ' The polyline keeps links to its wire and to both end lines through
                    ' XProperties. The end lines in turn link back to the wire.
                    pol.XProperties("Wire") = vire
                    pol.XProperties("EndLine") = vi
                    pol.XProperties("StartLine") = vi0

                    ActiveDoc.Model.Entities.AddItem(pol)
                    ActiveDoc.Model.Entities.AddItem(vi)
                    ActiveDoc.Model.Entities.AddItem(vi0)
                    Wires.Add(pol)
                    Wires.Add(vi)
                    Wires.Add(vi0)

                    ' Grouping uses the original figure's Group, not the clone's.
                    Dim vir As WireLine = CType(fig, WireLine)
                    If vir.Group IsNot Nothing Then
                        If Groups.ContainsKey(vir.Group.Name) = False Then
                            Groups.Add(vir.Group.Name, New List(Of vdPrimaries.vdFigure))
                        End If
                        Groups(vir.Group.Name).Add(pol)
                        Groups(vir.Group.Name).Add(vi)
                        Groups(vir.Group.Name).Add(vi0)
                    End If
                ElseIf TypeOf fig Is GeneralSymbol Then
                    Dim sym As GeneralSymbol = CType(fig.Clone(ActiveDoc), GeneralSymbol)
                    ' Only symbols that accept connections get a box; the rest are dropped.
                    If sym.AcceptConnections Then
                        Dim s As New MiviTro.Professional.vdFigures.vdPolyface(ActiveDoc)
                        s.MatchProperties(sym, ActiveDoc)
                        ' The box height is 0.2 plan units, or 0.6 when the block's Category is
                        ' Distribution, and is scaled by unitFactor.
                        Dim h As Double = 0.2
                        If sym.Insert.Block.XProperties("Category") = "Distribution" Then
                            h = 0.6
                        End If
                        ' The base corner is the insert's bounding-box midpoint moved back by half
                        ' its width and half its height, raised to Elevation times unitFactor. For
                        ' example, a midpoint of (2,3), width 1 and height 0.5 at elevation 1.2
                        ' with unitFactor 1 give the corner (1.5, 2.75, 1.2) and a top at z 1.4.
                        s.CreateBox(sym.Insert.BoundingBox.MidPoint + New gPoint(-sym.Insert.BoundingBox.Width / 2, -sym.Insert.BoundingBox.Height / 2, sym.Elevation * unitFactor), sym.Insert.BoundingBox.Width, sym.Insert.BoundingBox.Height, h * unitFactor, 0)
                        s.XProperties("Symbol") = sym
                        ActiveDoc.Model.Entities.AddItem(s)
                        Symbols.Add(s)
                        Dim symbol As GeneralSymbol = CType(fig, GeneralSymbol)
                        If symbol.Group IsNot Nothing Then
                            If Groups.ContainsKey(symbol.Group.Name) = False Then
                                Groups.Add(symbol.Group.Name, New List(Of vdPrimaries.vdFigure))
                            End If
                            Groups(symbol.Group.Name).Add(s)
                        End If
                    End If
                ElseIf TypeOf fig Is vdFigures.vdInsert AndAlso CType(fig, vdFigures.vdInsert).Block.Name.StartsWith("DXF_") AndAlso CType(fig, vdFigures.vdInsert).Block.ExternalReference IsNot Nothing Then
                    ' Xrefs are kept as the plan's own inserts, not clones. Only their extents are
                    ' recorded here.
                    Xrefs.Add(fig)
                    OutBox.AddBox(fig.BoundingBox)
                ElseIf TypeOf fig Is vdPolyline AndAlso (fig.XProperties("Space") IsNot Nothing) Then
                    ' The height comes from SpaceHeight, which is late-bound under Option Strict
                    ' Off. Any exception during cloning or meshing skips that space without
                    ' stopping the loop.
                    Try
                        Dim space As vdPolyline = CType(fig.Clone(ActiveDoc), vdPolyline)
                        space.Thickness = fig.XProperties("SpaceHeight") * unitFactor
                        Dim spaceMesh As MiviTro.Professional.vdFigures.vdPolyface = space.ToMesh(0)
                        If spaceMesh IsNot Nothing Then
                            ActiveDoc.Model.Entities.AddItem(spaceMesh)
                            ' Generated meshes are gray with alpha 75, so that wires and symbols
                            ' inside them stay visible.
                            spaceMesh.PenColor.SystemColor = Color.Gray
                            spaceMesh.PenColor.AlphaBlending = 75
                            spaceMesh.Update()
                            Spaces.Add(spaceMesh)
                        End If
                    Catch ex As Exception
                    End Try
                ElseIf TypeOf fig Is vdRect AndAlso (fig.XProperties("Column") IsNot Nothing) Then
                    Try
                        Dim space As vdRect = CType(fig.Clone(ActiveDoc), vdRect)
                        ' For columns, the Column XProperty value itself gives the extrusion
                        ' height.
                        space.Thickness = fig.XProperties("Column") * unitFactor
                        Dim spaceMesh As MiviTro.Professional.vdFigures.vdPolyface = space.ToMesh(0)
                        If spaceMesh IsNot Nothing Then
                            ActiveDoc.Model.Entities.AddItem(spaceMesh)
                            spaceMesh.PenColor.SystemColor = Color.Gray
                            spaceMesh.PenColor.AlphaBlending = 75
                            spaceMesh.Update()
                            Spaces.Add(spaceMesh)
                        End If
                    Catch ex As Exception

                    End Try
                ElseIf TypeOf fig Is PlanViewport Then

                ElseIf TypeOf fig Is CustomVDFObjects.Schematic.SchematicContentFigure Then
                    ' Schematic content is exploded into its parts. Inserts, images, leaders,
                    ' dimensions and text are left out of the parts that are kept.
                    If allFigures OrElse (fig.Layer.XProperties("Type") IsNot Nothing AndAlso fig.Layer.XProperties("Type") = 0) Then
                        For Each f As vdPrimaries.vdFigure In fig.Explode()
                            If Not TypeOf f Is vdFigures.vdInsert AndAlso
                                Not TypeOf f Is vdFigures.vdImage AndAlso
                                Not TypeOf f Is vdFigures.vdLeader AndAlso
                                Not TypeOf f Is vdFigures.vdDimension AndAlso
                                Not TypeOf f Is vdFigures.vdMText AndAlso
                                Not TypeOf f Is vdFigures.vdText Then
                                Figures.Add(f)
                                OutBox.AddBox(f.BoundingBox)
                            End If
                        Next
                    End If
                Else
                    ' The Type comparison with 0 is late-bound. Annotation types are excluded in
                    ' both branches, so only geometry reaches Figures.
                    If fig.Layer.XProperties("Type") IsNot Nothing AndAlso
                                        fig.Layer.XProperties("Type") = 0 Then
                        If TypeOf fig Is vdFigures.vdInsert OrElse TypeOf fig Is vdFigures.vdImage OrElse
                        TypeOf fig Is vdFigures.vdLeader OrElse
                        TypeOf fig Is vdFigures.vdDimension OrElse
                        TypeOf fig Is vdFigures.vdMText OrElse
                        TypeOf fig Is vdFigures.vdText Then Continue For
                        Figures.Add(fig)
                        OutBox.AddBox(fig.BoundingBox)
                    ElseIf allFigures AndAlso
                        Not (TypeOf fig Is vdFigures.vdInsert OrElse TypeOf fig Is vdFigures.vdImage OrElse
                        TypeOf fig Is vdFigures.vdLeader OrElse
                        TypeOf fig Is vdFigures.vdDimension OrElse
                        TypeOf fig Is vdFigures.vdMText OrElse
                        TypeOf fig Is vdFigures.vdText) Then
                        Figures.Add(fig)
                        OutBox.AddBox(fig.BoundingBox)
                    End If
                End If
            End If
        Next

        ' Only the x and y extents are kept, flattened to z = 0.
        OutBox = New Box(New gPoint(OutBox.Min.x, OutBox.Min.y, 0), New gPoint(OutBox.Max.x, OutBox.Max.y, 0))

        ActiveDoc.ShowUCSAxis = False
        vdCommandAction.View3D_VISE(Me.ActiveDoc)
        ActiveDoc.GlobalRenderProperties.SceneRotationSpeed = -1.2
        ' The render mode is set by its raw numeric value.
        ActiveDoc.Model.RenderMode = CType(101, MiviTro.Render.vdRender.Mode)
        ActiveDoc.ZoomExtents()
        ActiveDoc.Redraw(True)


        ' Only groups whose name is a key of Plan.scir.CircuitNameToNode are listed, and they
        ' start checked.
        For Each i In Groups.Keys
            If Plan.scir.CircuitNameToNode.ContainsKey(i) Then
                Parent.CheckedListBox1.Items.Add(Plan.scir.CircuitNameToNode(i), True)
            End If
        Next

        For Each f In Wires
            SymbolsBox.AddBox(f.BoundingBox)
        Next

        For Each f In Symbols
            SymbolsBox.AddBox(f.BoundingBox)
        Next

        For Each f In Spaces
            SymbolsBox.AddBox(f.BoundingBox)
        Next

        ' The extents cover only the generated 3D geometry, so zoom and rotation centre on wires,
        ' symbols and spaces rather than on the xref outline.
        ActiveDoc.Model.Render.DrawingExtents = SymbolsBox

        vdCommandAction.View3D_Vrot(Me.ActiveDoc)
    End Sub

    ''' <summary>
    ''' DrawingExtents is reset on every draw, because nothing else keeps it at SymbolsBox.
    ''' </summary>
    Private Sub ActiveDoc_OnDraw(sender As Object, render As MiviTro.Render.vdRender, ByRef cancel As Boolean) Handles ActiveDoc.OnDraw
        render.DrawingExtents = SymbolsBox
        If Parent.ToolStripButtonXRef.Checked Then
            ' OutBox is added so that the faded background also fits inside the extents.
            ActiveDoc.Model.Entities.AddBoxToExtents(OutBox)
            For Each i In Xrefs
                Dim ins As MiviTro.Professional.vdFigures.vdInsert = CType(i, MiviTro.Professional.vdFigures.vdInsert)
                ' Entity draw events are frozen and the fade is pushed around each single draw.
                ' Each push is popped at once, so the stacks stay balanced.
                ActiveDoc.FreezeEntityDrawEvents.Push(True)
                render.PushFadeEffect(50)
                ins.Draw(render)
                render.PopFadeEffect()
                ActiveDoc.FreezeEntityDrawEvents.Pop()
            Next
            For Each i In Figures
                ActiveDoc.FreezeEntityDrawEvents.Push(True)
                render.PushFadeEffect(50)
                i.Draw(render)
                render.PopFadeEffect()
                ActiveDoc.FreezeEntityDrawEvents.Pop()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each figure in hightLight is outlined in Wire2d mode, and the previous render mode is
    ''' restored after every figure. Nothing is drawn while hightLight is Nothing.
    ''' </summary>
    Private Sub ActiveDoc_OnDrawAfter(sender As Object, render As MiviTro.Render.vdRender) Handles ActiveDoc.OnDrawAfter
        render.DrawingExtents = SymbolsBox
        If hightLight IsNot Nothing Then
            For Each obj In hightLight
                Dim mode = render.RenderMode
                render.RenderMode = MiviTro.Render.vdRender.Mode.Wire2d
                Dim selection As New MiviTro.Professional.vdCollections.vdSelection
                selection.Add(obj)
                ElectricalOMCommon.DrawingFunctions.DrawingFunctions.HighlightSelectedFigure(obj, render, selection)
                render.RenderMode = mode
            Next
        End If
    End Sub

End Class
