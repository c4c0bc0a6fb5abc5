' Responds to events from the active drawing document and produces printed output for the plan.
' When the grip selection changes, each selected entity is wrapped in an editor object chosen by
' its type and XProperties, and the result goes to the property grid; a group of symbols sharing
' one NodeName is passed to the circuit and group panels. The action start, finish, end and error
' handlers switch auto-save suppression and OnActionGeneral on and off. After a move or rotate,
' affected wire connections are marked dirty inside one undo group. getPlanDesignPdf renders the
' model to a PDF that the print button opens in the report viewer, and object modifications keep
' space labels in step with their polylines.
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports ElectricalOMCommon
Imports CustomVDFObjects.Plan

Partial Public Class PlanDesign
    Inherits UserControl

#Region " Selection Changed"
    ''' <summary>
    ''' Builds Sp with one wrapper per grip-selected entity. The property grid shows Sp, or the raw
    ''' selection in count-only mode. If the last selected item is a BaseSymbol with a NodeName, it
    ''' becomes the active element unless another named symbol carries a different NodeName.
    ''' Example: nodes "A", "A" and one unnamed symbol keep "A"; adding a "B" clears the element.
    ''' </summary>
    Friend Sub ActiveDoc_GripSelectionModified(ByVal sender As Object, ByVal layout As vdLayout, ByVal gripSelection As Global.MiviTro.Professional.vdCollections.vdSelection) Handles ActiveDoc.GripSelectionModified
        _selGripLimit(gripSelection)
        ' These are reset before the SelectionCustom exit, so a custom selection never leaves the
        ' previous selection stored.
        _lastSelection = Nothing : lastSelectionCount = 0
        If SelectionCustom Then Exit Sub
        Dim Sp As New vdSelection
        ' Rows are cleared only when the grid did not drive this selection (UnderGripSelect).
        ' Otherwise the row that caused the change would be unselected.
        If TabControl1.SelectedTab Is TabPageGroups AndAlso Not UnderGripSelect Then
            For Each r As DataGridViewRow In DataGridViewGroups.Rows
                r.Selected = False
            Next
        End If
        Dim countingOnly As Boolean 'countingOnly is true if grid shows current selection counts
        countingOnly = _selGridShowsCountOnly(gripSelection)

        ' In count-only mode the loop runs over an empty selection. No wrappers are built and no
        ' grid rows are selected; the raw gripSelection is shown instead.
        For Each i In If(countingOnly, New vdSelection, gripSelection)
            If i.Document Is Nothing Then
                ' Entities with no document are attached to ActiveDoc before they are wrapped.
                i.SetUnRegisterDocument(ActiveDoc)
            End If
            If Not TypeOf i Is BaseSymbol Then
                ' The order of the branches matters. Space-tagged figures and wall polylines must
                ' be tested before the plain vdPolyline branch would catch them. A space label
                ' (vdMText) holds the handle of its polyline, so the polyline is wrapped in its
                ' place.
                If TypeOf i Is vdFigure AndAlso Not CType(i, vdFigure).XProperties("Space") Is Nothing Then
                    If TypeOf i Is vdPolyline Then
                        Sp.Add(New SpaceFigure(i))
                    ElseIf TypeOf i Is vdMText Then
                        Dim pl As vdPolyline = ActiveDoc.FindFromHandle(CType(CType(i, vdFigure).XProperties("Space"), vdHandle), GetType(vdPolyline))
                        ' If the handle no longer resolves to a polyline, the label adds nothing
                        ' to Sp.
                        If Not pl Is Nothing Then Sp.Add(New SpaceFigure(pl))
                    End If
                ElseIf TypeOf i Is vdPolyline AndAlso Not CType(i, vdPolyline).XProperties("Wall") Is Nothing Then
                    Sp.Add(New WallFigure(i))
                ElseIf TypeOf i Is vdLine Then
                    Sp.Add(New LineFigure(i))
                ElseIf TypeOf i Is vdPolyline Then
                    Sp.Add(New PolylineFigure(i))
                ElseIf TypeOf i Is vdRect Then
                    Sp.Add(New RectangleFigure(i))
                ElseIf TypeOf i Is vdCircle Then
                    Sp.Add(New CircleFigure(i))
                ElseIf TypeOf i Is vdArc Then
                    Sp.Add(New ArcFigure(i))
                ElseIf TypeOf i Is vdEllipse Then
                    Sp.Add(New EllipseFigure(i))
                ElseIf TypeOf i Is vdLeader Then
                    Sp.Add(New LeaderFigure(i))
                ElseIf TypeOf i Is vdDimension Then
                    Sp.Add(New DimensionFigure(i))
                ElseIf TypeOf (i) Is vdMText Then
                    Sp.Add(New TextFigure(i))
                ElseIf TypeOf (i) Is vdText Then
                    Sp.Add(New TextFigure(i))
                ElseIf TypeOf (i) Is vdInsert AndAlso CType(i, vdInsert).Block IsNot Nothing _
                        AndAlso CType(i, vdInsert).Block.Name.StartsWith("DXF_BLOCK_") Then
                    ' Each DXF reference insert adds 100 to lastSelectionCount, on top of the
                    ' selection count added later. Example: a lone reference gives 100 + 1 = 101.
                    Sp.Add(New ReferenceFigure(i))
                    lastSelectionCount += 100

                    ' FRAME
                ElseIf TypeOf (i) Is vdInsert AndAlso CType(i, vdInsert).Block IsNot Nothing _
                        AndAlso CType(i, vdInsert).Block.Name.StartsWith("_frame_box_") Then
                    Sp.Add(New FrameFigure(i))
                Else
                    Sp.Add(New Figure(i))
                End If
            ElseIf TypeOf (i) Is WireLine Then
                ' WireLine is tested before the final Else because it is also a BaseSymbol.
                Sp.AddItem(New WireSection(CType(i, vdFigure), SymbolsLibrary), False, vdSelection.AddItemCheck.Nochecking)
                'select group in grid
                If TabControl1.SelectedTab Is TabPageGroups AndAlso Not UnderGripSelect Then
                    ' UnderSymbolSelect is raised around the grid update so the grid's own
                    ' handlers can tell that the drawing started the change.
                    UnderSymbolSelect = True
                    selectWireInGrid(CType(i, WireLine))
                    UnderSymbolSelect = False
                End If
            Else
                Sp.AddItem(New SymbolFigureItem(CType(i, vdFigure), SymbolsLibrary), False, vdSelection.AddItemCheck.Nochecking)
                'select group in grid
                If TabControl1.SelectedTab Is TabPageGroups AndAlso Not UnderGripSelect Then
                    UnderSymbolSelect = True
                    selectSymbolInGrid(CType(i, GeneralSymbol))
                    UnderSymbolSelect = False
                End If
            End If
        Next

        If Not PropertyGrid Is Nothing Then

            If countingOnly Then
                PropertyGrid.SelectedObject = gripSelection
            Else
                If Sp.Count = 0 Then
                    PropertyGrid.SelectedObject = Nothing
                Else
                    PropertyGrid.SelectedObject = Sp
                    Expandpg()
                End If
            End If
            PropertyGrid.Refresh()
            Dim s As BaseSymbol = Nothing
            ' Runs only for a non-empty selection. Unnamed symbols are ignored when the NodeNames
            ' are compared.
            If Not gripSelection Is Nothing AndAlso gripSelection.Count > 0 Then
                SetPropertyGrid()
                If TypeOf gripSelection.Last Is BaseSymbol Then
                    Dim p As BaseSymbol = CType(gripSelection.Last, BaseSymbol)
                    If Not p.NodeName Is Nothing Then
                        s = p
                        For Each i As vdFigure In gripSelection
                            If i IsNot p AndAlso TypeOf i Is BaseSymbol Then
                                Dim x As BaseSymbol = i
                                If Not x.NodeName Is Nothing Then
                                    If x.NodeName <> p.NodeName Then
                                        'different node names -> not a group
                                        s = Nothing
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            End If
            If Not s Is Nothing Then
                ' Circuits are repopulated before the element is set, so the circuit panel can
                ' look it up in the current list.
                scir.PopulateCircuits()
                scir.SetElement(s)
                grou.setElement(s)
            Else
                grou.setElement(Nothing)
                scir.SetElement(Nothing)
            End If

            ' Stored for _selRepaint, which runs after the selection and its count are updated.
            _lastSelection = gripSelection
            lastSelectionCount += _lastSelection.Count
            _selRepaint()
        End If

    End Sub
#End Region


    ''' <summary>
    ''' Set to True when a non-zoom action starts, and back to False on ActionFinish or ActionError.
    ''' </summary>
    Public Property OnActionGeneral() As Boolean
        Get
            Return _OnActionGeneral
        End Get
        Set(ByVal Value As Boolean)
            _OnActionGeneral = Value
        End Set
    End Property


    ''' <summary>
    ''' Zoom actions skip all the handling below. In demo mode, actions with "print" in their name
    ''' are cancelled. If the context menu has just opened, one select action is cancelled and the
    ''' flag is cleared. Any other action suppresses menus, applies osnaps and marks an action as
    ''' running.
    ''' </summary>
    Private Sub ActiveDoc_ActionStart(ByVal sender As Object, ByVal actionName As String, ByRef cancel As Boolean) Handles ActiveDoc.ActionStart
        If actionName Is Nothing OrElse actionName.ToLower <> "zoom" Then
            ' A Nothing name becomes empty so the ToLower and Contains calls below do not throw.
            If actionName Is Nothing Then actionName = String.Empty
            If IsDemo AndAlso actionName.ToLower.Contains("print") Then
                cancel = True
                MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' This test is case-sensitive. UnderPolylineAction is cleared again in
            ' ActiveDoc_ActionEnd.
            If actionName.Contains("PolyLine") Then
                UnderPolylineAction = True
            End If
            If ContextMenuOpened AndAlso actionName.ToLower.Contains("select") Then
                ContextMenuOpened = False
                cancel = True
            Else
                ContextMenuOpened = False

                ' The action manager's base action leaves auto-save alone. Every other action
                ' disables it until finish, end or error resets it.
                If actionName <> "BaseAction_ActionManager" Then ElectricalOMCommon.Functions.DisableAutoSave = True
                OnActionGeneral = True
                NoMenu = True
                _DrawingCommands.SetOsnaps()

            End If

        End If

    End Sub
    Private Sub ActiveDoc_ActionFinish(ByVal sender As Object, ByVal action As Object) Handles ActiveDoc.ActionFinish
        ElectricalOMCommon.Functions.DisableAutoSave = False
        OnActionGeneral = False
    End Sub

    ''' <summary>
    ''' Clears auto-save suppression and the polyline flag. After a move or rotate, unless a vertex
    ''' insertion is running, it marks connections dirty on the moved items: wires not already
    ''' dirty, and general symbols with a non-empty ConnectedWires list.
    ''' </summary>
    Private Sub ActiveDoc_ActionEnd(ByVal sender As Object, ByVal actionName As String) Handles ActiveDoc.ActionEnd
        ElectricalOMCommon.Functions.DisableAutoSave = False
        UnderPolylineAction = False
        'check if cut wire, must break another wire
        If actionName.ToLower.Contains("move") OrElse actionName.ToLower.Contains("rotate") Then
            If Not DrawingFunctions.DrawingFunctions.ACTION_UNDER_VERTEXINSETION Then
                Dim s As vdSelection = _DrawingCommands.GetGripSelection(False, Nothing)
                Dim l As New List(Of BaseSymbol)
                For Each i As vdFigure In s
                    If TypeOf i Is BaseSymbol Then
                        If TypeOf i Is WireLine AndAlso Not CType(i, WireLine).DirtyConnections Then
                            l.Add(i)
                        ElseIf TypeOf (i) Is GeneralSymbol Then
                            If Not i.XProperties("ConnectedWires") Is Nothing _
                                    AndAlso i.XProperties("ConnectedWires").Count > 0 Then
                                l.Add(i)
                            End If
                        End If
                    End If
                Next
                If l.Count > 0 Then
                    ' Undo is enabled for the duration and the flag changes are recorded as one
                    ' "ConnectedWires" group. PopEnable then restores the earlier undo state.
                    ActiveDoc.UndoHistory.PushEnable(True)
                    ActiveDoc.UndoHistory.StoreUndoGroup(True, "ConnectedWires")
                    For Each i As BaseSymbol In l
                        If TypeOf i Is WireLine Then
                            CType(i, WireLine).DirtyConnections = True
                        ElseIf TypeOf i Is GeneralSymbol Then
                            CType(i, GeneralSymbol).DirtyWireConnections()
                        End If
                    Next
                    ActiveDoc.UndoHistory.StoreUndoGroup(False, "ConnectedWires")
                    ActiveDoc.UndoHistory.PopEnable()
                End If

            End If
        End If

    End Sub

    Private Sub ActiveDoc_ActionError(ByVal sender As Object, ByVal actionName As String) Handles ActiveDoc.ActionError
        ElectricalOMCommon.Functions.DisableAutoSave = False
        OnActionGeneral = False

    End Sub

    Private Sub ToolStripButtonPaletteOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonPaletteOptions.Click
        Dim palette = New PaletteOptions(ActiveDoc, "PlanDesign")
        palette.ShowDialog()
        ' Applied again after the dialog closes, because the palette options may have changed the
        ' snap distance.
        ApplyGridSnapDistance()
    End Sub

    ''' <summary>
    ''' Returns the path of a new PDF, or Nothing when the layer tree is empty or no page size is
    ''' selected. Undo recording is turned off so the temporary changes below are not recorded; each
    ''' return after PushEnable calls PopEnable. WINDOW asks the user for a print rectangle,
    ''' otherwise the selected frame is used.
    ''' </summary>
    Function getPlanDesignPdf(WINDOW As Boolean) As String
        If LayersTree1.TreeView1.Nodes.Count = 0 Then Return Nothing
        ActiveDoc.UndoHistory.PushEnable(False) : Dim b As Color = ActiveDoc.Background
        ' Without a selected node, the first layer node is printed.
        If LayersTree1.TreeView1.SelectedNode Is Nothing Then LayersTree1.TreeView1.SelectedNode = LayersTree1.TreeView1.Nodes.Item(0)
        LayersTree1.UpdateFrame(LayersTree1.TreeView1.SelectedNode.Tag)
        ' A GUID name gives each print its own file in the reporting directory.
        Dim File As String = Directories.Dir.Reporting.ToString & ElectricalOMCommon.Functions.getGUID(False) & ".pdf"
        Dim pObj As vdPrint = New vdPrint
        Call pObj.SetUnRegisterDocument(ActiveDoc)
        Call pObj.SetLayout(ActiveDoc.Model)
        pObj.PrinterName = File
        ' 1 mm is 0.0393701 inch, which is 3.93701 hundredths of an inch. The defaults 297 × 210
        ' mm are A4, kept when the page size holds none of the digits 3, 2, 1 or 0.
        Dim MmToHundredthInch As Double = 3.93701
        Dim Fa As Single = 297
        Dim Fb As Single = 210
        Dim ps As String = LayersTree1.ComboBoxPageSize.SelectedItem
        If ps IsNot Nothing Then
            ActiveDoc.FileProperties.PDFExportProperties = vdFileProperties.PDFExportPropertiesFlags.DrawTextAsSelected
            If GlobalData.SpacialTextPdf Then
                ActiveDoc.FileProperties.PDFExportProperties = vdFileProperties.PDFExportPropertiesFlags.None
            End If

            ' Precision is lowered to 3 for the export and restored after PrintOut.
            Dim oldDoublePrecision As Integer = ActiveDoc.FileProperties.DoublePrecision
            ActiveDoc.FileProperties.DoublePrecision = 3

            If ps.Contains("3") Then
                Fa = 420 : Fb = 297
            ElseIf ps.Contains("2") Then
                Fa = 594 : Fb = 420
            ElseIf ps.Contains("1") Then
                Fa = 841 : Fb = 594
            ElseIf ps.Contains("0") Then
                Fa = 1189 : Fb = 841
            End If
            ' Orientation is carried by the paper rectangle, so LandScape stays False. Example:
            ' "A3 Landscape" swaps to Fa 297 and Fb 420, which become 1169.3 and 1653.5. The
            ' rectangle is then 1654 wide and 1169 high.
            If ps.Contains("Landscape") Then
                Dim x As Single = Fa
                Fa = Fb
                Fb = x
            End If
            Fa *= MmToHundredthInch
            Fb *= MmToHundredthInch
            pObj.LandScape = False
            pObj.paperSize = New System.Drawing.Rectangle(0, 0, CInt(Fb), CInt(Fa))

            Dim Bounds As Box = Nothing
            Dim VisibleUnits As Boolean = False
            ' The measure grid is hidden so it does not print, and shown again afterwards.
            If ActiveDoc.GridMeasure.Visible = True Then
                VisibleUnits = True
                ActiveDoc.GridMeasure.Visible = False
                ActiveDoc.Redraw(False)
            End If
            If WINDOW Then
                Me.Cursor = Cursors.Default
                MessageBox.Show("Select the print area", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' CmdRect adds the drawn rectangle to the model. It is read as the last entity and
                ' removed, and its bounding box becomes the print window. If the user cancels, the
                ' extents of the whole model are used.
                If ActiveDoc.CommandAction.CmdRect("USER", "USER") Then
                    Dim fig As vdFigure = ActiveDoc.Model.Entities.Last
                    ActiveDoc.Model.Entities.RemoveLast()
                    Bounds = fig.BoundingBox
                    ActiveDoc.Redraw(False)
                    pObj.PrintWindow = Bounds
                    pObj.PrintScaleToFit()
                    pObj.CenterDrawingToPaper()
                Else
                    Bounds = ActiveDoc.Model.Entities.GetBoundingBox(True, True)
                    pObj.PrintWindow = Bounds
                    pObj.PrintScaleToFit()
                    pObj.CenterDrawingToPaper()

                End If
            Else
                ' A frame insert prints at the fixed scale stored on the node. Example: ScalePaper
                ' 1, ScaleReal 100 and UnitFactor 1 give PrinterScale(1, 0.1). With no frame, the
                ' model extents are fitted and centred.
                If Not LayersTree1.TreeView1.SelectedNode Is Nothing Then
                    Dim vp As vdInsert = LayersTree1.FindFrameInsert(LayersTree1.TreeView1.SelectedNode.Tag)
                    If Not vp Is Nothing Then
                        Dim Scale As Double = LayersTree1.TreeView1.SelectedNode.Tag.XProperties("ScalePaper")
                        Dim ScaleReal As Double = LayersTree1.TreeView1.SelectedNode.Tag.XProperties("ScaleReal")
                        Bounds = vp.BoundingBox
                        pObj.PrintScale = New MiviTro.Professional.vdObjects.PrinterScale(Scale, ScaleReal / 1000 * UnitFactor)
                        pObj.PrintWindow = Bounds
                    End If
                End If
                If Bounds Is Nothing Then
                    Bounds = ActiveDoc.Model.Entities.GetBoundingBox(True, True)
                    pObj.PrintWindow = Bounds
                    pObj.PrintScaleToFit()
                    pObj.CenterDrawingToPaper()
                End If
            End If
            ' Update must run before PrintOut so the window and scale settings take effect. The
            ' print object is disposed straight afterwards.
            pObj.Update()
            pObj.PrintOut()
            pObj.Dispose()

            ActiveDoc.FileProperties.DoublePrecision = oldDoublePrecision

            If VisibleUnits Then
                ActiveDoc.GridMeasure.Visible = True
            End If
            ActiveDoc.UndoHistory.PopEnable()
            ActiveDoc.Redraw(False)
            Return File
        End If
        ' Reached when no page size is selected.
        ActiveDoc.UndoHistory.PopEnable()
        Return Nothing
    End Function

    ''' <summary>
    ''' Serves both print buttons; the sender decides whether a window is picked. RegenAll runs
    ''' before the PDF is made. The viewer receives the returned path, which is Nothing if no page
    ''' size was chosen. Any exception from showing the dialog is caught and ignored.
    ''' </summary>
    Private Sub ToolStripButtonPrint_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPrint.Click, ToolStripButtonPrintWindow.Click
        If IsDemo Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If _ReportViewer Is Nothing Then Exit Sub
        Dim WINDOW As Boolean = False
        If sender Is ToolStripButtonPrintWindow Then
            WINDOW = True
        End If


        Me.Cursor = Cursors.WaitCursor
        ActiveDoc.CommandAction.RegenAll()
        _ReportViewer._actualSize = True
        _ReportViewer._allowprint = _main.Reportview1.allowprint
        _ReportViewer.reportFile = getPlanDesignPdf(WINDOW)
        Me.Cursor = Cursors.Default
        Try
            _ReportViewer.ShowDialog(Me)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButtonPrintVDF_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPrintVDF.Click
        If IsDemo Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The frame of the selected node is refreshed before the "print" command is posted to the
        ' command line.
        If Not LayersTree1.TreeView1.SelectedNode Is Nothing Then LayersTree1.UpdateFrame(LayersTree1.TreeView1.SelectedNode.Tag)
        _DrawingCommands.CommandLine.PostExecuteCommand("print")
    End Sub

#Region " Object Modified"
    ''' <summary>
    ''' Returns early, without marking the project changed, for grip display and osnap changes and
    ''' during cleaning, symbol-library init, frame update, init, open or block fixing. Outside
    ''' undo/redo, a vertex change on a space polyline refreshes its label, and moving a label marks
    ''' it as moved.
    ''' </summary>
    Private Sub ActiveDoc_OnAfterModifyObject(ByVal sender As Object, ByVal propertyname As String) Handles ActiveDoc.OnAfterModifyObject
        If propertyname = "ShowGrips" Then
            Exit Sub
        End If
        If TypeOf sender Is vdDocument AndAlso String.Equals(propertyname, "osnapMode", StringComparison.OrdinalIgnoreCase) Then
            Exit Sub
        End If
        If _underCleanDrawing Then Exit Sub
        If Library.__under_init_symbols Then Exit Sub
        If UnderUpdateFrame Then Exit Sub
        If underInit OrElse underOpen OrElse fixingBlocks OrElse FixingDuringInit Then Exit Sub
        If TypeOf (sender) Is vdLayer AndAlso propertyname = "Frozen" Then
            LayersTree1.before_freeze(sender)
        End If
        If Not PlanFunctions.isUnderUndoRedoAction Then

            If TypeOf sender Is vdPolyline AndAlso LCase(propertyname) = "vertexlist" Then
                Dim s As vdPolyline = sender
                Dim space As vdMText
                ' The label is reused only when its "Space" handle points back to this polyline.
                ' Otherwise a new label of height 0.25 × UnitFactor is created and linked to the
                ' polyline in both directions.
                If Not s.Deleted AndAlso Not s.XProperties("Space") Is Nothing AndAlso Not s.XProperties("SpaceText") Is Nothing Then
                    space = ActiveDoc.FindFromHandle(CType(s.XProperties("SpaceText"), vdHandle), GetType(vdMText))
                    Dim RepositionText As Boolean = True
                    If Not space Is Nothing AndAlso Not space.XProperties("Space") Is Nothing AndAlso CType(space.XProperties("Space"), vdHandle).Equals(s.Handle) Then
                        'existing label
                        If Not space.XProperties("Moved") Is Nothing Then
                            'label moved by user
                            RepositionText = False
                        End If
                    Else
                        'recreate label
                        space = New vdMText(ActiveDoc, "", New gPoint, 0.25 * UnitFactor)
                        space.XProperties("Space") = s.Handle
                        ActiveDoc.Model.Entities.Add(space)
                        s.XProperties("SpaceText") = space.Handle
                    End If
                    If RepositionText Then
                        ' Updating first makes Area and BoundingBox reflect the new vertices.
                        s.Update()
                        ' The text is the Space value, a line break, then the area in m² with its
                        ' sign dropped, to 2 decimals. Example: 12.3456 shows as "12.35 m²".
                        space.TextString = s.XProperties("Space") & " " & vbCrLf &
                                Math.Abs(Math.Round(PlanUnits.ToSquareMetres(ActiveDoc, s.Area), 2)) & " m²"
                        space.InsertionPoint = s.BoundingBox.MidPoint
                        space.Update()
                        RedrawLater()
                    End If
                End If
            ElseIf TypeOf sender Is vdMText AndAlso LCase(propertyname) = "insertionpoint" _
                    AndAlso Not CType(sender, vdMText).XProperties("Space") Is Nothing Then
                CType(sender, vdMText).XProperties("Moved") = True
            End If
        End If
        ' Runs during undo and redo too, since only the label update is skipped there.
        MarkProjectChanged()
    End Sub

#End Region

    ''' <summary>
    ''' Needs all four collaborators. If no symbol block is chosen, the user is told and the symbol
    ''' panel is shown. The arrow-at-end option and the generator settings are reset, and the redo
    ''' stack is cleared. The drawing is then recorded as one "DrawElectricalSymbol" undo group.
    ''' </summary>
    Private Sub ButtonDrawSymbol_Click(sender As Object, e As EventArgs) Handles ButtonDrawSymbol.Click
        If SymbolsLibraryControl Is Nothing OrElse WiringProperties Is Nothing OrElse sgen Is Nothing OrElse ActiveDoc Is Nothing Then Exit Sub
        If SymbolsLibraryControl.Block Is Nothing Then
            MessageBox.Show("Please select a symbol first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ShowSymbolButton.Checked = True
            Exit Sub
        End If
        WiringProperties.CheckBoxUseArrowAtEnd.Checked = False
        sgen.ResetSettings()
        ActiveDoc.UndoHistory.ClearRedoStack()
        ActiveDoc.UndoHistory.StoreUndoGroup(True, "DrawElectricalSymbol")
        If Not SymbolsLibraryControl.Block Is Nothing Then
            DrawElectricalSymbol()
        End If
        ActiveDoc.UndoHistory.StoreUndoGroup(False, "DrawElectricalSymbol")
    End Sub

    ''' <summary>
    ''' Sets every vertex's z to 0, then updates the polyline so its geometry reflects the flattened
    ''' vertices.
    ''' </summary>
    Public Sub ZeroPolyline(ByRef pl As vdPolyline)
        For Each v As Vertex In pl.VertexList
            v.z = 0
        Next
        pl.Update()
    End Sub

End Class
