' Builds a legend of spaces and zones for a plan. It gathers the polylines tagged with a "Space"
' extended property, draws a coloured swatch and name for each one, and stacks these downward
' under a heading. It then frames them with a page-name title, a background and a title band, and
' hands everything to PlacePlanContent under the "PlanSpaces" key. The whole insertion is one
' "Legend" undo group, and ortho mode is switched off while the figures are built, with undo
' recording paused around both mode changes.
Imports ElectricalOMCommon.GeoClasses
Imports ElectricalOMCommon.MyHelper
Imports ElectricalOMCommon.ScreenDialogs
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Professional.CADCalculations
Imports DevExpress.Utils.Frames
Imports System.Drawing.Drawing2D

Partial Public Class PlanDesign
    Inherits UserControl
    Implements ElectricalOMCommon.IViewportHost

    ''' <summary>
    ''' A given target supplies the layer and is the content that gets placed; otherwise existing
    ''' "PlanSpaces" content is looked up on the active layer. Setting onlyvisible limits the scan
    ''' to layers shown with that layer's page and titles the legend with the page name.
    ''' </summary>
    Friend Sub addSpacesLegend(onlyvisible As Boolean, Optional target As CustomVDFObjects.Schematic.SchematicContentFigure = Nothing)
        ActiveDoc.UndoHistory.ClearRedoStack()
        Dim pllayer As vdLayer = If(target IsNot Nothing, target.Layer, ActiveDoc.ActiveLayer)
        If target Is Nothing Then
            target = FindPlanContent("PlanSpaces", pllayer)
        End If
        Dim isactivelayer As Boolean = pllayer Is ActiveDoc.ActiveLayer

        Dim onlyvisiblefunc = Function(layer As vdLayer)
                                  Return LayersTree1.LayerShownWithPage(pllayer, layer)
                              End Function

        Dim spacefigures As New List(Of SpaceFigure)

        For Each fig As vdFigure In ActiveDoc.Model.Entities
            ' Hidden layers are filtered before deleted figures, and only polylines carrying a
            ' "Space" property become legend entries.
            If onlyvisible AndAlso Not onlyvisiblefunc(fig.Layer) Then Continue For
            If fig.Deleted Then Continue For
            If TypeOf fig Is vdPolyline Then
                If fig.XProperties("Space") IsNot Nothing Then
                    spacefigures.Add(New SpaceFigure(fig))
                End If
            End If
        Next
        ' Ortho mode is saved here so it can be restored at the end.
        Dim orthomode As Boolean = ActiveDoc.OrthoMode
        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.OrthoMode = False
        ActiveDoc.UndoHistory.PopEnable()
        ActiveDoc.UndoHistory.StoreUndoGroup(True, "Legend")
        Dim ent As New vdSelection

        Dim YSequence As Double = 0.0
        Dim mtext As New vdMText(ActiveDoc, "Spaces/Zones:", New gPoint(), 0.175)
        ent.Add(mtext)
        ' The cursor starts at twice the heading height, so the first swatch lands below the
        ' heading.
        YSequence = mtext.BoundingBox.Height * 2
        Dim txtbx = New Box(mtext.BoundingBox)
        For Each sf In spacefigures
            Dim rect As New vdRect(ActiveDoc, New gPoint(), 0.5, 0.5, 0.0)
            Dim pl = DirectCast(sf.Figure, vdPolyline)
            If pl.HatchProperties IsNot Nothing Then
                rect.HatchProperties = CType(pl.HatchProperties.Clone(), vdHatchProperties)
            Else
                rect.HatchProperties = New vdHatchProperties(VdConstFill.vdFillModeSolid)
                rect.HatchProperties.FillColor.SystemColor = sf.Figure.PenColor.SystemColor
            End If
            rect.PenColor.SystemColor = sf.Figure.PenColor.SystemColor
            Dim rectf = New RectangleFigure(rect)
            rectf.PrintSymbolColor = True
            rectf.PrintSymbolLineWeight = True
            ' Each swatch moves down by half the running total. With a 0.2-high heading, the total
            ' becomes 0.4+1.25=1.65 and y=-0.825. Adding half of a 0.5-high box gives 1.9. The
            ' next swatch gives 3.15 and y=-1.575, so rows sit 0.75 apart.
            If YSequence > 0 Then
                YSequence += 1.25
                rect.InsertionPoint.y -= YSequence / 2
            End If
            rect.Layer = pllayer
            rect.Update()
            Dim text As New vdMText(ActiveDoc, sf.SpaceName, rect.BoundingBox.MidPoint, 0.25)
            Dim textf As New TextFigure(text)
            textf.PrintSymbolColor = True
            textf.PrintSymbolLineWeight = True
            text.VerJustify = VdConstVerJust.VdTextVerCen
            text.Layer = rect.Layer
            ' The name starts at the swatch centre, is vertically centred on it, and shifts right
            ' by half the swatch width plus a 0.15 gap.
            text.InsertionPoint.x += rect.Width / 2 + 0.15
            text.Update()
            ent.Add(rect)
            ent.Add(text)
            Dim rctbx = New Box(rect.BoundingBox)
            YSequence += rctbx.Height / 2
            ' txtbx grows to the extent of every swatch and name, which later sizes the frame.
            txtbx.AddBox(rctbx)
            txtbx.AddBox(text.BoundingBox)
        Next
        Dim pshname As String = "Spaces/Zones legend"
        If onlyvisible Then
            If isactivelayer Then
                pshname = LayersTree1.GetPageName()
            Else
                pshname = LayersTree1.GetPageNameOf(pllayer)
            End If
        End If
        ' The title is centred horizontally, 0.5 above the top of the content box.
        Dim pgname = New vdMText(ActiveDoc, pshname, txtbx.MidPoint + New gPoint(0, txtbx.Height / 2 + 0.5), 0.175)
        pgname.HorJustify = VdConstHorJust.VdTextHorCenter
        pgname.Update()
        ent.Add(pgname)
        txtbx.AddBox(pgname.BoundingBox)
        ' The background pads the content box by 0.15 on every side.
        Dim bkgrect As New vdRect(ActiveDoc, txtbx.Min - New gPoint(0.15, 0.15), txtbx.Width + 0.3, txtbx.Height + 0.3, 0.0)
        ent.Add(bkgrect)
        ' The title band is 0.5 tall and spans the background's full width along its inside top
        ' edge.
        Dim titlerect As New vdRect(ActiveDoc, bkgrect.BoundingBox.UpperLeft - New gPoint(0, 0.5), bkgrect.Width, 0.5, 0.0)
        ent.Add(titlerect)
        ent.SetUnRegisterDocument(ActiveDoc)
        Dim figs As New List(Of vdFigure)
        ' The frame and title were never given a layer, so every figure is moved onto the plan
        ' layer here.
        For Each fig As vdFigure In ent
            fig.Layer = pllayer
            figs.Add(fig)
        Next
        PlacePlanContent(figs,
                         "PlanSpaces",
                         If(onlyvisible, "page", "all"),
                         target, pllayer, UnitFactor, Nothing, True)
        ActiveDoc.UndoHistory.StoreUndoGroup(False, "Legend")
        ActiveDoc.Redraw(True)
        ' Undo recording is paused again so restoring ortho mode leaves no undo entry.
        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.OrthoMode = orthomode
        ActiveDoc.UndoHistory.PopEnable()
    End Sub

End Class
