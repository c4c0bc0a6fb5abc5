' Adds two interactive drawing commands and a tab handler to the plan editor control. DrawWiring
' turns polylines into WireLine entities. It either repeats over polylines the user draws, each
' read back through ACTION_POLYLINE after CmdPolyLine, or handles one polyline passed in by the
' caller. For each wire it checks for a GeneralSymbol under each end and sets a vertical drop
' toward that symbol. DrawSymbolsArray reads a user rectangle through ACTION_RECTANGLE and fills
' it with an evenly spaced grid of symbols, optionally wired to their neighbours, rotated, and
' grouped into a newly chosen circuit. Both commands raise a shared DrawingFunctions flag while
' they run, lower it in their closing block, and wrap their model changes in named undo groups.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports CustomVDFObjects.Plan
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.Constants


Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl
    Implements MidaTraCommon.IViewportHost



#Region "Draw Wiring"

    ''' <summary>
    ''' With no argument this runs interactively and repeats until CmdPolyLine returns False. With
    ''' givenPl, OrElse short-circuits the loop test so CmdPolyLine is never called, and the loop
    ''' leaves through Exit While once that polyline has become a wire.
    ''' </summary>
    Public Sub DrawWiring(Optional givenPl As vdPolyline = Nothing)
        If givenPl Is Nothing Then
            ' Interactive setup only: clears running actions, shows the wiring properties, and
            ' brings the symbol command tab forward.
            symbolAwait = False
            NoMenu = True
            ActiveDoc.ActionRemoveAll(True)
            InitProperties(New Control() {WiringProperties}, False)
            If Not TabControl1.SelectedTab Is TabPageSymbolCommand Then
                TabControl1.SelectedTab = TabPageSymbolCommand
            End If

            ' Raised for the whole interactive command and lowered in the closing block after the
            ' loop.
            MidaTraCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_WIRING = True
        End If
        ActiveDoc.UndoHistory.ClearRedoStack()

        ' Baseline for detecting that CmdPolyLine added an entity. In givenPl mode it keeps the
        ' Integer default of 0.
        Dim ModelEntitysCount As Integer
        If givenPl Is Nothing Then
            ModelEntitysCount = ActiveDoc.Model.Entities.Count
        End If

        ' Cleared so a polyline left by an earlier command is not taken as this command's result.
        ACTION_POLYLINE = Nothing
        ' Undo recording stays off while the user draws the temporary polyline. It is re-enabled
        ' only around each wire creation and popped once more after the loop to balance this push.
        ActiveDoc.UndoHistory.PushEnable(False)
        While (Not givenPl Is Nothing) OrElse ActiveDoc.CommandAction.CmdPolyLine("USER")
            NoMenu = True

            Dim pl As vdPolyline
            If Not givenPl Is Nothing Then
                pl = givenPl
            Else
                pl = ACTION_POLYLINE
            End If

            ' A cancelled polyline leaves pl as Nothing, so the TypeOf test fails and nothing is
            ' created for that pass.
            If TypeOf pl Is vdPolyline Then
                If ModelEntitysCount < ActiveDoc.Model.Entities.Count Then 'if an item added on the action

                    If givenPl Is Nothing Then
                        ' The user's temporary polyline is taken out of the model and only a clone
                        ' inside the WireLine is added. A caller's polyline is left where it is.
                        ActiveDoc.Model.Entities.RemoveItem(pl)
                    End If
                    ' A two-point line gains a middle vertex at the midpoint. For example,
                    ' (0,0)-(10,0) becomes (0,0),(5,0),(10,0).
                    If pl.VertexList.Count = 2 Then

                        pl.VertexList.InsertAt(1, New Vertex(gPoint.MidPoint(pl.VertexList(0).AsgPoint, pl.VertexList(1).AsgPoint)))
                        pl.Update()
                    End If
                    ZeroPolyline(pl)

                    ' Only the wire addition is recorded, inside its own "DrawWiring" undo group.
                    ActiveDoc.UndoHistory.ClearRedoStack()
                    ActiveDoc.UndoHistory.PushEnable(True)
                    ActiveDoc.UndoHistory.StoreUndoGroup(True, "DrawWiring")

                    ' An empty insert is used when no wiring block is chosen in the properties.
                    Dim ins As New vdInsert(ActiveDoc)
                    If Not WiringProperties.Block Is Nothing Then
                        ins = New vdInsert(ActiveDoc, WiringProperties.Block, New gPoint(), 0, UnitFactor, UnitFactor, 1)
                    End If
                    ' Label height scales with UnitFactor; a UnitFactor of 1000 gives a height of
                    ' 250.
                    Dim text As New vdMText(ActiveDoc, WiringProperties.TextBoxPrefix.Text, New gPoint(), 0.25 * UnitFactor)
                    ' The wire receives a clone, so later edits to pl do not reach the wire's
                    ' geometry.
                    Dim wire As WireLine = WiringProperties.getWire(ins, text, DirectCast(pl.Clone(ActiveDoc), vdPolyline), scir.getGroupName)


                    'Detect if the Start wire point is on a symbol and correct elevation
                    Dim Pt1 As gPoint
                    Pt1 = wire.Polyline.VertexList(0).AsgPoint
                    ' The hit test takes a screen point, so the world start point is first
                    ' converted with the document's world-to-pixel matrix.
                    Dim UpperLeft As Point = ActiveDoc.World2PixelMatrix.Transform2GDIPoint(Pt1)

                    Dim ent As vdFigure = ActiveDoc.Model.GetEntityFromPoint(UpperLeft, 10, True)
                    If Not ent Is Nothing Then
                        If TypeOf ent Is GeneralSymbol Then
                            Dim sym As GeneralSymbol = ent
                            ' The end drop is the elevation difference. A wire at 2.5 over a
                            ' symbol at 1.0 gives length 1.5 and direction down. Equal elevations
                            ' give length 0 and direction up, because only a strictly higher wire
                            ' goes down.
                            wire.StartLength = Math.Abs(wire.Elevation - sym.Elevation)
                            If wire.Elevation > sym.Elevation Then
                                wire.StartDirection = WireLine.EnumWireDirection.down
                            Else
                                wire.StartDirection = WireLine.EnumWireDirection.up
                            End If
                        End If
                    End If


                    ' The same test runs for the last vertex, setting EndLength and EndDirection.
                    Pt1 = wire.Polyline.VertexList.Last.AsgPoint
                    UpperLeft = ActiveDoc.World2PixelMatrix.Transform2GDIPoint(Pt1)

                    ent = ActiveDoc.Model.GetEntityFromPoint(UpperLeft, 10, True)
                    If Not ent Is Nothing Then
                        If TypeOf ent Is GeneralSymbol Then
                            Dim sym As GeneralSymbol = ent
                            wire.EndLength = Math.Abs(wire.Elevation - sym.Elevation)
                            If wire.Elevation > sym.Elevation Then
                                wire.EndDirection = WireLine.EnumWireDirection.down
                            Else
                                wire.EndDirection = WireLine.EnumWireDirection.up
                            End If
                        End If
                    End If

                    wire.XProperties("DirtyStartEndSymbols") = True 'this property marks the wire to update PinPoint on save
                    ' Called after both lengths and directions are set, so it sees the final
                    ' values.
                    wire.SetStratEndSymbols()

                    If WiringProperties.CheckBoxCurved.Checked = True Then
                        wire.CurvedWiring = True
                    Else
                        wire.CurvedWiring = False
                    End If

                    ' The wire is updated before it joins the model, and the baseline count is
                    ' refreshed so the next polyline is again detected as a new entity.
                    wire.Update()
                    ActiveDoc.Model.Entities.AddItem(wire)
                    ActiveDoc.Redraw(True)
                    ModelEntitysCount = ActiveDoc.Model.Entities.Count
                    ACTION_POLYLINE = Nothing

                    ' Closes the group and pops the enable from above, which returns recording to
                    ' off for the next polyline.
                    ActiveDoc.UndoHistory.StoreUndoGroup(False, "DrawWiring")
                    ActiveDoc.UndoHistory.PopEnable()



                    ' Caller-supplied mode creates a single wire, confirms it to the user and
                    ' leaves the loop.
                    If Not givenPl Is Nothing Then
                        MessageBox.Show("Wire line created", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit While
                    End If

                End If

            End If



        End While

        ' Closing steps: balance the push made before the loop, lower the wiring flag, and show
        ' the first tool panel again.
        If Not ActiveDoc Is Nothing Then
            ActiveDoc.UndoHistory.PopEnable()

            grou.setElement(grou._Symbol)

            MidaTraCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_WIRING = False
            SplitContainerElectricalTools.Panel1Collapsed = False
            SplitContainerElectricalTools.Panel2Collapsed = True
        End If
    End Sub

    ''' <summary>
    ''' Stores the clicked button as the last drawing command before starting the interactive wiring
    ''' mode.
    ''' </summary>
    Private Sub ButtonDrawWiring_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDrawWiring.Click
        _DrawingCommands.LastItem = sender
        DrawWiring()
    End Sub

#End Region

    ''' <summary>
    ''' Places a grid of NumericUpDownX by NumericUpDownY copies of the selected library block
    ''' inside a user-dragged rectangle. SymbolsLibraryControl.Block must be set, because its
    ''' XProperties are read at once; the button handler checks this first.
    ''' </summary>
    Public Sub DrawSymbolsArray()
        symbolAwait = False
        NoMenu = True
        ActiveDoc.ActionRemoveAll(True)
        InitProperties(New Control() {ArrayProperties, sgen, WiringProperties}, False)
        If Not TabControl1.SelectedTab Is TabPageSymbolCommand Then
            TabControl1.SelectedTab = TabPageSymbolCommand
        End If

        ' The installation points, elevation and snap-to-wall fields start from fixed defaults and
        ' are overridden by the block's own Default* XProperties when the block defines them.
        sgen.NumericUpDownInstallPoints.Value = 1
        sgen.NumericUpDownElevation.Value = 0
        If Not CType(SymbolsLibraryControl.Block, MiviTro.Professional.vdObjects.vdPrimary).XProperties("DefaultInstallationPoints") Is Nothing Then
            sgen.NumericUpDownInstallPoints.Value = CType(SymbolsLibraryControl.Block, MiviTro.Professional.vdObjects.vdPrimary).XProperties("DefaultInstallationPoints")
        End If

        If Not CType(SymbolsLibraryControl.Block, MiviTro.Professional.vdObjects.vdPrimary).XProperties("DefaultElevation") Is Nothing Then
            sgen.NumericUpDownElevation.Value = CType(SymbolsLibraryControl.Block, MiviTro.Professional.vdObjects.vdPrimary).XProperties("DefaultElevation")
        End If

        If Not CType(SymbolsLibraryControl.Block, MiviTro.Professional.vdObjects.vdPrimary).XProperties("DefaultSnapToWall") Is Nothing Then
            InsertProperties.CheckBoxSnapToWall.Checked = CType(SymbolsLibraryControl.Block, MiviTro.Professional.vdObjects.vdPrimary).XProperties("DefaultSnapToWall")
        Else
            InsertProperties.CheckBoxSnapToWall.Checked = False
        End If


        MidaTraCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_RECTARRAY = True

        Dim block As vdBlock = SymbolsLibraryControl.Block
        ACTION_RECTANGLE = Nothing

        ' One undo group spans the whole array. It is closed in the closing block whether or not a
        ' rectangle was drawn.
        ActiveDoc.UndoHistory.ClearRedoStack()
        ActiveDoc.UndoHistory.StoreUndoGroup(True, "DrawSymbolsArray")
        Dim category As String = Nothing
        ' Returns False when the rectangle is cancelled, and then only the closing steps run.
        If ActiveDoc.CommandAction.CmdRect("USER", "USER") Then
            Dim rect As vdRect = ACTION_RECTANGLE
            Dim bounds As Box = rect.BoundingBox
            Dim dx As Double = 0
            Dim dy As Double = 0
            ' With n symbols there are n-1 gaps, so the outer symbols sit on the rectangle edges.
            ' For example, a width of 30 with X = 4 gives dx = 10 and columns at 0, 10, 20 and 30
            ' from the left.
            If ArrayProperties.NumericUpDownX.Value > 1 Then
                dx = bounds.Width / Convert.ToDouble(ArrayProperties.NumericUpDownX.Value - 1)
            End If
            If ArrayProperties.NumericUpDownY.Value > 1 Then
                dy = bounds.Height / Convert.ToDouble(ArrayProperties.NumericUpDownY.Value - 1)
            End If
            ' The grid starts at the upper-left corner and rows step downward (y -= i*dy). A count
            ' of 1 on an axis leaves the step at 0 and centres that axis in the rectangle.
            Dim p1 As gPoint = bounds.UpperLeft
            If ArrayProperties.NumericUpDownX.Value = 1 Then
                p1.x = bounds.MidPoint.x
            End If
            If ArrayProperties.NumericUpDownY.Value = 1 Then
                p1.y = bounds.MidPoint.y
            End If

            ' The rectangle only served as a guide and is removed from the model.
            ActiveDoc.Model.Entities.RemoveItem(rect)
            Dim sel As New vdSelection

            Dim ListOfBaseWiles As New List(Of WireLine)
            Dim ListOfBaseSymbols As New List(Of GeneralSymbol)
            For i As Integer = 0 To ArrayProperties.NumericUpDownY.Value - 1
                ' Allows at most one vertical wire per row, made at the first symbol of rows after
                ' the first that reaches that step.
                Dim drawn_wire_go_down_ As Boolean
                drawn_wire_go_down_ = False
                For k As Integer = 0 To ArrayProperties.NumericUpDownX.Value - 1
                    Dim p As gPoint
                    p = p1.Clone()
                    p.x += k * dx
                    p.y -= i * dy

                    If Not SymbolsLibraryControl.Block Is Nothing Then
                        block = SymbolsLibraryControl.Block
                    End If
                    Dim ins As New vdInsert(ActiveDoc, block, p, 0, UnitFactor, UnitFactor, 1)
                    Dim text As New vdMText(ActiveDoc, sgen.TextBoxPrefix.Text, ins.BoundingBox.LowerRight, 0.25 * UnitFactor)
                    ' Elevation is forced to 0 in the insert, and the GeneralSymbol receives its
                    ' own clone of it.
                    ins.InsertionPoint.z = 0.0
                    ins.Update()
                    ins = ins.Clone(ActiveDoc)

                    Dim a As New GeneralSymbol(ActiveDoc, ins.Clone(ActiveDoc), text, scir.getGroupName, sgen.NumericUpDownInstallPoints.Value, sgen.NumericUpDownElevation.Value, False, sgen.TextBoxPrefix.Text)

                    ' Monochrome set to False in the block stops the symbol pen from following the
                    ' block colour. PrintColour set to True turns on colour printing.
                    If Not ins.Block.XProperties.FindName("Monochrome") Is Nothing AndAlso ins.Block.XProperties("Monochrome") = False Then
                        a.Pencolor.ByBlock = False
                    End If

                    If Not ins.Block.XProperties.FindName("PrintColour") Is Nothing AndAlso ins.Block.XProperties("PrintColour") = True Then
                        a.PrintSymbolColor = True
                    End If

                    ' Exceptions from reading the default print-colour option are caught and
                    ' ignored, so the array is still placed.
                    Try
                        Dim DefaultPrintSymbolColor = MidaTraCommon.DefaultSymbolPropertiesPlan.getOption(MidaTraCommon.DefaultSymbolPropertiesPlan.CADPlanDefaultSymbolOptions.CheckBoxPrintColor)


                        If Not DefaultPrintSymbolColor Is Nothing AndAlso DefaultPrintSymbolColor Then
                            Dim sp As New SymbolFigureItem(a, SymbolsLibrary)
                            sp.PrintSymbolColor = True
                        End If

                    Catch ex As Exception
                    End Try

                    ' A cell whose block has no Category is built but never added to the model,
                    ' and it gets no wires. category keeps the last non-empty value and later
                    ' drives circuit creation.
                    If ins.Block Is Nothing OrElse ins.Block.XProperties("Category") Is Nothing Then
                        Continue For
                    End If
                    category = ins.Block.XProperties("Category")

                    ActiveDoc.Model.Entities.AddItem(a)
                    ListOfBaseSymbols.Add(a)

                    If ArrayProperties.CheckBoxRotate.Checked Then
                        sel.AddItem(a)
                    End If

                    ' A horizontal wire runs from this symbol's centre back to the previous
                    ' column's centre. Centre (20,5) with dx = 10 gives (20,5),(15,5),(10,5). When
                    ' curved, with dy = 8, the middle vertex becomes (15,6) and the spline fitting
                    ' flag is set.
                    If k > 0 Then
                        Dim vertexes As New Vertexes()
                        vertexes.Add(ins.BoundingBox.MidPoint)
                        vertexes.Add(ins.BoundingBox.MidPoint) 'temp - will be overwrite

                        If WiringProperties.CheckBoxCurved.Checked Then
                            vertexes(1).x -= dx / 2
                            vertexes(1).y += dy / 8
                        Else
                            vertexes(1).x -= dx / 2
                        End If


                        vertexes.Add(ins.BoundingBox.MidPoint)
                        vertexes(2).x -= dx


                        Dim pl As New vdPolyline(ActiveDoc, vertexes)
                        If WiringProperties.CheckBoxCurved.Checked Then
                            pl.SPlineFlag = VdConstSplineFlag.SFlagFITTING
                        End If

                        ZeroPolyline(pl)

                        ' The wire insert and label are built even when wiring is off; they are
                        ' used only inside the checkbox branch.
                        Dim ins2 As New vdInsert(ActiveDoc)
                        If Not WiringProperties.Block Is Nothing Then
                            ins2 = New vdInsert(ActiveDoc, WiringProperties.Block, New gPoint(), 0, UnitFactor, UnitFactor, 1)
                        End If

                        Dim text2 As New vdMText(ActiveDoc, WiringProperties.TextBoxPrefix.Text, New gPoint(), 0.25 * UnitFactor)


                        If ArrayProperties.CheckBoxWiring.Checked Then
                            Dim wire As WireLine = WiringProperties.getWire(ins2, text2, pl, scir.getGroupName)

                            'Select or rotate wire
                            ActiveDoc.Model.Entities.AddItem(wire)
                            ListOfBaseWiles.Add(wire)

                            If ArrayProperties.CheckBoxRotate.Checked Then
                                sel.AddItem(wire)
                            End If


                        End If
                    End If

                    ' The vertical wire goes up by dy to the row above. Centre (0,-8) with dy = 8
                    ' gives (0,-8),(0,-4),(0,0). When curved, the middle vertex is also moved left
                    ' by dx/8.
                    If Not drawn_wire_go_down_ AndAlso i > 0 Then
                        drawn_wire_go_down_ = True
                        Dim vertexes As New Vertexes()
                        vertexes.Add(ins.BoundingBox.MidPoint)
                        vertexes.Add(ins.BoundingBox.MidPoint) 'temp - will be overwrite

                        If WiringProperties.CheckBoxCurved.Checked Then
                            vertexes(1).x -= dx / 8
                            vertexes(1).y += dy / 2
                        Else
                            vertexes(1).y += dy / 2
                        End If


                        vertexes.Add(ins.BoundingBox.MidPoint)
                        vertexes(2).y += dy


                        Dim pl As New vdPolyline(ActiveDoc, vertexes)
                        If WiringProperties.CheckBoxCurved.Checked Then
                            pl.SPlineFlag = VdConstSplineFlag.SFlagFITTING
                        End If

                        Dim ins2 As New vdInsert(ActiveDoc)
                        If Not WiringProperties.Block Is Nothing Then
                            ins2 = New vdInsert(ActiveDoc, WiringProperties.Block, New gPoint(), 0, UnitFactor, UnitFactor, 1)
                        End If

                        Dim text2 As New vdMText(ActiveDoc, WiringProperties.TextBoxPrefix.Text, New gPoint(), 0.25 * UnitFactor)


                        If ArrayProperties.CheckBoxWiring.Checked Then
                            ' These vertical wires are also added to ListOfBaseWiles, so the
                            ' start/end symbol pass and the circuit grouping below include them.
                            Dim wire As WireLine = WiringProperties.getWire(ins2, text2, pl, scir.getGroupName)

                            'Select or rotate wire
                            ActiveDoc.Model.Entities.AddItem(wire)
                            ListOfBaseWiles.Add(wire)

                            If ArrayProperties.CheckBoxRotate.Checked Then
                                sel.AddItem(wire)
                            End If

                        End If
                    End If
                Next
            Next
            ActiveDoc.Redraw(True)

            ' The selected symbols and wires are rotated interactively about the rectangle's
            ' minimum corner, before any wire resolves its end symbols.
            If ArrayProperties.CheckBoxRotate.Checked Then
                ActiveDoc.CommandAction.CmdRotate(sel, rect.BoundingBox.Min, "USER")
            End If

            ACTION_RECTANGLE = Nothing

            ' Run after every symbol is placed and rotated, so each wire can find the symbols at
            ' both of its ends.
            For Each baseWire In ListOfBaseWiles
                baseWire.SetStratEndSymbols()
            Next

            ' A circuit is offered only when the checkbox is on, at least one categorised symbol
            ' was placed, and no circuit group is currently chosen.
            If scir.CheckBoxAutoCreateCircuit.Checked AndAlso Not category Is Nothing AndAlso scir.getGroupName() Is Nothing Then
                If (category = "Distribution") Or (BaseSymbol.FinalCircuitCategories.Contains(category)) Then

                    Dim ok_to_create_circuit As Boolean = True
                    ' Distribution always qualifies. Other final-circuit categories also need at
                    ' least one entry in _main.MultiThreadDbs.
                    If category <> "Distribution" AndAlso _main.MultiThreadDbs.Count = 0 Then
                        ok_to_create_circuit = False
                    End If

                    If ok_to_create_circuit Then

                        ' Set for the duration of the dialog and cleared after it whatever the
                        ' result.
                        grou.UnderApplyMeasurements = True

                        Dim fm As New MidaTraCommon.PlanAddDb
                        fm.category = category
                        fm._main = _main
                        ' The first element of the dialog result is used as the new circuit and
                        ' linked after the circuit list is refreshed.
                        If fm.ShowDialog = Windows.Forms.DialogResult.OK AndAlso Not fm.res Is Nothing Then
                            Dim a As MidaTraCommon.element
                            a = fm.res(0)
                            scir.PopulateCircuits()
                            scir.LinkCircuit(a)

                            ' Every placed symbol and wire joins a container named after the
                            ' element. Each receives its own copy of the group name, and the
                            ' symbols also get the element's prefix and the dialog's display
                            ' choices.
                            Dim g2 As New SymbolContainer(ActiveDoc, a.Name)

                            For Each gs In ListOfBaseSymbols
                                g2.Group.Add(gs)
                                gs.NodeName = g2.Group.Name.Clone
                                gs.PrefixString = a.PlanPrefix
                                gs.ShowCircuitPrefix = fm.CheckBoxShowPrefix.Checked
                                gs.ShowFeeder = fm.CheckBoxShowFeeder.Checked
                                gs.ShowWay = fm.CheckBoxShowWay.Checked
                            Next

                            For Each wr In ListOfBaseWiles
                                g2.Group.Add(wr)
                                wr.NodeName = g2.Group.Name.Clone
                            Next

                            ' Text is refreshed after the prefix and display flags are set, so the
                            ' labels show them.
                            For Each symbl In ListOfBaseSymbols
                                symbl.refreshText()
                            Next

                            ' For a non-distribution-board result, the group's Apply action is
                            ' run.
                            If Not fm.isDb Then grou.ButtonApply_Click(Nothing, Nothing)


                            ActiveDoc.Redraw(True)

                        End If
                        fm.Dispose()
                        grou.UnderApplyMeasurements = False

                    End If

                End If

            End If

        End If

        ' Closing steps run on both success and cancel: lower the array flag, close the undo
        ' group, and restore the panels.
        ACTION_RECTANGLE = Nothing
        MidaTraCommon.DrawingFunctions.DrawingFunctions.ACTION_UNDER_RECTARRAY = False

        If Not ActiveDoc Is Nothing Then
            ActiveDoc.UndoHistory.StoreUndoGroup(False, "DrawSymbolsArray")
            SetPropertyGrid()
            ActiveDoc.ActionRemoveAll(True)
            SplitContainerElectricalTools.Panel1Collapsed = False
            SplitContainerElectricalTools.Panel2Collapsed = True
        End If
    End Sub


    ''' <summary>
    ''' Blocks the command when no symbol is selected, then resets the end arrow and the symbol
    ''' generator settings before drawing.
    ''' </summary>
    Private Sub ButtonSymbolArray_Click(sender As Object, e As EventArgs) Handles ButtonSymbolArray.Click
        If SymbolsLibraryControl.Block Is Nothing Then
            MessageBox.Show("Select a symbol first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        WiringProperties.CheckBoxUseArrowAtEnd.Checked = False
        sgen.ResetSettings()
        DrawSymbolsArray()
    End Sub

    ''' <summary>
    ''' Commits pending edits in the three group grids and clears the highlight. It redraws unless
    ''' the Groups tab was chosen, and docks the property grid into the Properties tab when that tab
    ''' is selected, otherwise calling removePg.
    ''' </summary>
    Private Sub TabControl1_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControl1.Selected
        'change tab
        DataGridViewGroupSymbols.EndEdit()
        DataGridViewGroupWires.EndEdit()
        DataGridViewGroups.EndEdit()

        Me.BaseSymbolsToHighlight = Nothing


        If Not e.TabPage Is TabPageGroups Then ActiveDoc.Redraw(True)

        If TabControl1.SelectedTab Is TabPageProperties Then
            Me.PropertyGrid.Parent.Controls.Remove(PropertyGrid)
            Me.TabPageProperties.Controls.Add(Me.PropertyGrid)
            Me.PropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Else
            removePg()
        End If
    End Sub

#Region "Action Statements Global"

#End Region


#Region "Action Statements Rectangle"

#End Region

#Region "Action Statement Polyline"

#End Region

#Region "Highlight"

#End Region


End Class
