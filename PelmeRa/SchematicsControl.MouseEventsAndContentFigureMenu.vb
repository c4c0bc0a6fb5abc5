Partial Public Class SchematicsControl

    ''' <summary>
    ''' Adds to _figures each selectable figure of the active page whose symbol box (the box the
    ''' selection is drawn with) holds _point, a point in drawing units.
    ''' </summary>
    Public Sub FilterMultiSelectionsByPoint(ByVal _figures As List(Of MiviTro.Professional.vdPrimaries.vdFigure), ByVal _point As MiviTro.Geometry.gPoint)
        For Each f As MiviTro.Professional.vdPrimaries.vdFigure In ActiveDoc.ActiveLayOut.Entities
            If Not AllowInSelection(f) Then Continue For
            Dim cfc = DirectCast(f, VDFTypes.CustomFigure)
            Dim b As New MiviTro.Geometry.Box(cfc._insert.BoundingBox)
            b.TransformBy(cfc.ECSMatrix)
            If b.PointInBox(_point) Then _figures.Add(f)
        Next
    End Sub

    ''' <summary>The view's own mouse events go first to the page frame's move, then to the viewport's and the content figure's right-click menus; what one of them takes the view does not handle.</summary>
    Private Sub BaseControl_vdMouseDown(e As MouseEventArgs, ByRef cancel As Boolean) Handles BaseControl.vdMouseDown
        cancel = _frame_mouse_down(e)
    End Sub

    Private Sub BaseControl_vdMouseMove(e As MouseEventArgs, ByRef cancel As Boolean) Handles BaseControl.vdMouseMove
        cancel = _frame_mouse_move(e)
    End Sub

    Private Sub BaseControl_vdMouseUp(e As MouseEventArgs, ByRef cancel As Boolean) Handles BaseControl.vdMouseUp
        cancel = _frame_mouse_up(e) OrElse _viewport_mouse_up(e) OrElse _content_figure_mouse_up(e)
    End Sub

    ''' <summary>Refreshes every legend, table and schedule of the schematics.</summary>
    Public Sub RefreshContent()
        _main.RefreshAllSchematicContent()
    End Sub

    ''' <summary>
    ''' The context menu of a legend, table or schedule (a content figure) and the figure it acts on.
    ''' </summary>
    Friend NotInheritable Class ContentFigureMenu
        Public Control2 As SchematicsControl
        Public Figure As CustomVDFObjects.Schematic.SchematicContentFigure
        Public Menu As System.Windows.Forms.ContextMenuStrip

        Friend Sub OnRefreshClick(ByVal sender As Object, ByVal e As EventArgs)
            If Figure Is Nothing OrElse Figure.Deleted Then Exit Sub
            Control2.ActiveDoc.UndoHistory.StoreUndoGroup(True, "Refresh")
            Try
                Control2._main.RefreshSchematicContent(Figure)
            Finally
                Control2.ActiveDoc.UndoHistory.StoreUndoGroup(False, "Refresh")
            End Try
            Control2.ActiveDoc.Redraw(True)
        End Sub

        Friend Sub OnResetClick(ByVal sender As Object, ByVal e As EventArgs)
            Control2.ResetContentFigureEdits(Figure)
        End Sub

        Friend Sub OnExplodeClick(ByVal sender As Object, ByVal e As EventArgs)
            Control2.ExplodeContentFigure(Figure)
        End Sub

        ''' <summary>
        ''' The menu is thrown away once closed; later, since a chosen item's Click comes after the
        ''' menu closes.
        ''' </summary>
        Friend Sub OnMenuClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs)
            Control2.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf Menu.Dispose))
        End Sub
    End Class

End Class
