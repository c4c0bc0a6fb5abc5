' Checks that a right click on a content figure in drawing mode opens a menu whose Explode item
' deletes the figure and leaves its rectangle part live in the model, on the figure's layer. The
' test builds the figure itself, zooms to extents so a world point maps onto the control's pixels,
' and raises the mouse-up through reflection.
Imports ElectricalOMCommon
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa
Imports Xunit

Public Class ContentFigureTests
    ''' <summary>
    ''' xUnit creates a new instance for each test, so the program data is prepared again before
    ''' every test.
    ''' </summary>
    Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' In drawing mode a right click on a legend or schedule (a content figure) opens its menu;
    ''' Explode puts the figure's parts on its page in its place.
    ''' </summary>
    <Fact>
    Sub RightClickOnAContentFigureOffersExplode()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim control = host._schematics_control
                control.EnterDrawingMode(Nothing)
                Dim doc = control.ActiveDoc
                Dim part As New MiviTro.Professional.vdFigures.vdRect(doc, New MiviTro.Geometry.gPoint(0, 0, 0), 40, 20, 0)
                Dim content As New MiviTro.Professional.vdCollections.vdEntities
                content.AddItem(part)
                Dim figure As New CustomVDFObjects.Schematic.SchematicContentFigure(doc) With {.Content = content}
                doc.Model.Entities.AddItem(figure)
                figure.Update()
                ' The zoom to extents, the redraw and DoEvents come before the world-to-pixel
                ' transform below, so the computed pixel lies on the figure as shown.
                doc.CommandAction.Zoom("e", 0, 0)
                doc.Redraw(True)
                Application.DoEvents()

                ' The point (0, 10) lies inside the 40 by 20 rectangle drawn from the origin,
                ' halfway up its height.
                Dim at = doc.World2PixelMatrix.Transform(New MiviTro.Geometry.gPoint(0, 10, 0))
                ' OnMouseUp is protected, so it is invoked by reflection as a single right-button
                ' click at that pixel.
                GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(control.BaseControl, {New MouseEventArgs(MouseButtons.Right, 1, CInt(at.x), CInt(at.y), 0)})
                ' Mono keeps the shown tool strips in a list of its own.
                Dim strips = CType(GetType(ToolStripManager).GetField("toolstrips", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing), IEnumerable)
                ' Single fails the test unless exactly one context menu is visible.
                Dim menu = strips.Cast(Of WeakReference)().Select(Function(w) TryCast(w.Target, ContextMenuStrip)).Single(Function(m) m IsNot Nothing AndAlso m.Visible)
                Assert.Equal({"Refresh", "Refresh all", "Reset edits", "", "Explode"}, menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
                ' Index 4 is Explode, after the separator whose text is empty.
                menu.Items(4).PerformClick()
                menu.Close()
                Assert.True(figure.Deleted)
                Assert.Contains(doc.Model.Entities.Cast(Of vdFigure)(), Function(f) TypeOf f Is MiviTro.Professional.vdFigures.vdRect AndAlso Not f.Deleted AndAlso f.Layer Is figure.Layer)
            End Sub)
    End Sub
End Class
