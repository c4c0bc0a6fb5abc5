' Places electrical symbols from the symbol library onto the plan one after another until no
' insert is obtained, wrapping each insert in a GeneralSymbol with a prefix label. Panel defaults
' are first loaded from the library block's XProperties. When wiring is enabled, each new symbol
' is joined to the previous one by a WireLine. After the loop, a circuit or distribution board can
' be created through PlanAddDb, and every symbol and wire placed in the session is grouped under
' it. The method shares the flags symbolAwait, underSymbolFunction, underElectricalSymbol,
' FromTreeDragDrop and LastInsert with the rest of the class. The undo enable state it pushes
' first is popped at the end.
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects
Imports CustomVDFObjects.Plan
Imports MiviTro.Professional.Constants

Partial Public Class PlanDesign
    Inherits UserControl
    Implements IViewportHost

    Friend Sub DrawElectricalSymbol()


        symbolAwait = False

        NoMenu = True

        ' Undo recording is off for the whole command. Each symbol and each wire below temporarily
        ' pushes it back on for its own undo group, and the final PopEnable after the loop
        ' restores the state that was in force before this push.
        ActiveDoc.UndoHistory.PushEnable(False)

        If TabControl1.SelectedTab IsNot TabPageSymbolCommand Then
            TabControl1.SelectedTab = TabPageSymbolCommand
        End If

        ActiveDoc.ActionRemoveAll(True)

        _DrawingCommands.ClearSelections()

        InitProperties(New Control() {sgen, InsertProperties, WiringProperties}, False)


        ' Reset values apply when the block has no default. A block without
        ' DefaultInstallationPoints gets 1 install point and elevation 0, not whatever the
        ' previous symbol used.
        sgen.NumericUpDownInstallPoints.Value = 1
        sgen.NumericUpDownElevation.Value = 0

        If SymbolsLibraryControl.Block.XProperties("DefaultInstallationPoints") IsNot Nothing Then
            sgen.NumericUpDownInstallPoints.Value = CDec(SymbolsLibraryControl.Block.XProperties("DefaultInstallationPoints"))
        End If
        If SymbolsLibraryControl.Block.XProperties("DefaultElevation") IsNot Nothing Then
            sgen.NumericUpDownElevation.Value = CDec(SymbolsLibraryControl.Block.XProperties("DefaultElevation"))
        End If
        ' If SkipSnapToWallCheck is set, the user's current snap-to-wall choice is kept. Otherwise
        ' the block's default decides, and a missing default turns snapping off.
        If InsertProperties.SkipSnapToWallCheck = False Then
            If SymbolsLibraryControl.Block.XProperties("DefaultSnapToWall") IsNot Nothing Then
                InsertProperties.CheckBoxSnapToWall.Checked = CBool(SymbolsLibraryControl.Block.XProperties("DefaultSnapToWall"))
            Else
                InsertProperties.CheckBoxSnapToWall.Checked = False
            End If
        End If

        ' The wiring values have no reset step. When a block lacks a Wiring_ key, the wiring panel
        ' keeps its previous value.
        If SymbolsLibraryControl.Block.XProperties("Wiring_Elevation") IsNot Nothing Then
            WiringProperties.NumericUpDownElevation.Value = CDec(SymbolsLibraryControl.Block.XProperties("Wiring_Elevation"))
        End If

        If SymbolsLibraryControl.Block.XProperties("Wiring_StartLength") IsNot Nothing Then
            WiringProperties.NumericUpDownExtraLengthStart.Value = CDec(SymbolsLibraryControl.Block.XProperties("Wiring_StartLength"))
        End If

        If SymbolsLibraryControl.Block.XProperties("Wiring_EndLength") IsNot Nothing Then
            WiringProperties.NumericUpDownEndExtraLength.Value = CDec(SymbolsLibraryControl.Block.XProperties("Wiring_EndLength"))
        End If

        If SymbolsLibraryControl.Block.XProperties("Wiring_StartDirection") IsNot Nothing Then
            WiringProperties.ComboBoxStartDir.SelectedIndex = CInt(SymbolsLibraryControl.Block.XProperties("Wiring_StartDirection"))
        End If

        If SymbolsLibraryControl.Block.XProperties("Wiring_EndDirection") IsNot Nothing Then
            WiringProperties.ComboBoxEndDir.SelectedIndex = CInt(SymbolsLibraryControl.Block.XProperties("Wiring_EndDirection"))
        End If


        sgen.TextBoxPrefix.Text = ""


        Dim cat = SymbolsLibraryControl.Block.XProperties("Category")


        ' Symbols dropped from the tree keep the circuit panel's current element and link.
        ' FromTreeDragDrop is cleared right after, so the exemption lasts for one call only.
        If Not FromTreeDragDrop Then
            If cat = "Distribution" OrElse CustomVDFObjects.Plan.BaseSymbol.FinalCircuitCategories.Contains(cat) Then
                scir.SetElement(Nothing)
            End If

            If ToolStripComboBoxFilters.SelectedIndex = 1 Or ToolStripComboBoxFilters.SelectedIndex = 2 Then
                scir.LinkCircuit(Nothing)
            End If

        End If
        FromTreeDragDrop = False

        underElectricalSymbol = True
        ' The snap mode is saved because the snap-to-wall branch switches snapping to NONE. It is
        ' restored at the end of each iteration.
        Dim OSNAP As MiviTro.Geometry.OsnapMode
        OSNAP = ActiveDoc.osnapMode

        underSymbolFunction = True

        Dim Symbols As New List(Of GeneralSymbol)
        Dim groupSymbols As New List(Of GeneralSymbol)
        Dim Wires As New List(Of CustomVDFObjects.Plan.WireLine)

        Dim MainSymbol As BaseSymbol = Nothing

        ' The loop runs while underSymbolFunction stays True. Within this method it ends only
        ' through Exit Do, when an iteration produces no LastInsert.
        Do While underSymbolFunction

            symbolAwait = True

            LastInsert = Nothing

            ' In snap-to-wall mode the user picks a point and the block is placed there. If the
            ' pick returns Nothing, LastInsert stays Nothing and the check below ends the loop.
            If InsertProperties.CheckBoxSnapToWall.Checked Then

                ActiveDoc.LockLayerMethod = vdDocument.LockLayerMethodEnum.Basic
                ActiveDoc.osnapMode = OsnapMode.NONE

                Dim m As MiviTro.Geometry.gPoint = ActiveDoc.ActionUtility.getUserPoint()

                If m IsNot Nothing Then

                    Dim bl As vdBlock = SymbolsLibraryControl.Block


                    __under_adding_block = True

                    ' Any failure of Blocks.Add is ignored. The definition is then looked up by
                    ' name, so a block already in the document is still used.
                    Try
                        ActiveDoc.Blocks.Add(bl)
                    Catch ex As Exception
                    End Try

                    __under_adding_block = False
                    bl = ActiveDoc.Blocks.FindName(bl.Name)

                    If bl IsNot Nothing Then

                        LastInsert = New vdInsert(ActiveDoc, bl, m, 0.0, UnitFactor, UnitFactor, 1)

                        ' Rotation and insertion point are replaced by the values held in the
                        ' DrawingFunctions ACTION_ fields. The picked point m therefore only seeds
                        ' the insert.
                        LastInsert.Rotation = ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_BlockAngleInOut
                        LastInsert.InsertionPoint = ElectricalOMCommon.DrawingFunctions.DrawingFunctions.ACTION_BlockInsertionPoint

                    End If

                End If

            Else

                ActiveDoc.LockLayerMethod = vdDocument.LockLayerMethodEnum.EnableGetObjectSnap
                ActiveDoc.osnapMode = OSNAP


                LastInsert = Nothing

                ' LastInsert is filled by reference. Nothing means no symbol was placed, so the
                ' command ends here.
                SymbolsLibraryControl.InsertSymbolToActiveDocument(SymbolsLibraryControl.Block.Name, LastInsert, InsertProperties.CheckBoxRotate.Checked)
                If LastInsert Is Nothing Then
                    symbolAwait = False
                    Exit Do
                End If

                symbolAwait = False

                ActiveDoc.Redraw(True)

            End If

            ' Only inserts whose block carries a Category are turned into symbols. Any other
            ' result ends the loop.
            If LastInsert IsNot Nothing AndAlso LastInsert.Block IsNot Nothing AndAlso LastInsert.Block.XProperties("Category") IsNot Nothing Then

                ' Prefix resolution starts from the prefix text box. Index 0 in both combo boxes
                ' is not a list entry, so SelectedIndex 3 maps to Elements(2). A selected final
                ' circuit wins over a database, and only a non-empty PlanPrefix overrides. Any
                ' exception leaves the text-box value.
                Dim prefix1 As String = sgen.TextBoxPrefix.Text

                Try
                    If scir.ComboBoxFC.SelectedIndex > 0 Then
                        Dim el As element = scir.Elements(scir.ComboBoxFC.SelectedIndex - 1)

                        If el.PlanPrefix IsNot Nothing AndAlso el.PlanPrefix.Length > 0 Then

                            prefix1 = el.PlanPrefix
                        End If
                    ElseIf scir.ComboBoxDBs.SelectedIndex > 0 Then

                        Dim db As CircuitDatabase = scir.DBs(scir.ComboBoxDBs.SelectedIndex - 1)

                        If db.PlanPrefix IsNot Nothing AndAlso db.PlanPrefix.Length > 0 Then
                            prefix1 = db.PlanPrefix
                        End If

                    End If

                Catch ex As Exception

                End Try


                ' The raw insert is taken out of the model because it is re-added below wrapped in
                ' a GeneralSymbol. Its z is flattened first so the label sits at the flat bounding
                ' box's lower-right corner.
                ActiveDoc.Model.Entities.RemoveItem(LastInsert)

                LastInsert.InsertionPoint.z = 0.0
                LastInsert.Update()

                Dim _prefixText As New MiviTro.Professional.vdFigures.vdMText(ActiveDoc, prefix1, LastInsert.BoundingBox.LowerRight, 0.25 * UnitFactor)
                _prefixText.Label = prefix1

                LastInsert = LastInsert.Clone(ActiveDoc)

                Dim SymbolInsertedVDF As New GeneralSymbol(ActiveDoc, LastInsert.Clone(ActiveDoc), _prefixText, scir.getGroupName(), sgen.NumericUpDownInstallPoints.Value, sgen.NumericUpDownElevation.Value, False, sgen.TextBoxPrefix.Text)

                SymbolInsertedVDF.refreshText(False)

                SymbolInsertedVDF.reset_text()

                ' The redo stack is cleared and recording re-enabled only around this begin/end
                ' group. One undo therefore removes the whole symbol, and PopEnable returns to the
                ' disabled state.
                ActiveDoc.UndoHistory.ClearRedoStack()

                ActiveDoc.UndoHistory.PushEnable(True)
                ActiveDoc.UndoHistory.StoreUndoGroup(True, "DrawElectricalSymbol")

                ActiveDoc.Model.Entities.AddItem(SymbolInsertedVDF)

                Symbols.Add(SymbolInsertedVDF)
                groupSymbols.Add(SymbolInsertedVDF)

                MainSymbol = SymbolInsertedVDF

                ' A block flagged Monochrome=False draws with block colours. PrintColour=True
                ' makes the symbol print in colour.
                If LastInsert.Block.XProperties.FindName("Monochrome") IsNot Nothing AndAlso LastInsert.Block.XProperties("Monochrome") = False Then
                    SymbolInsertedVDF.Pencolor.ByBlock = True
                End If

                If LastInsert.Block.XProperties.FindName("PrintColour") IsNot Nothing AndAlso LastInsert.Block.XProperties("PrintColour") = True Then
                    SymbolInsertedVDF.PrintSymbolColor = True
                End If

                Try
                    ' The global print-colour default is applied through a SymbolFigureItem built
                    ' on the new symbol. Errors while reading or applying it are ignored.
                    Dim val As Object = DefaultSymbolPropertiesPlan.getOption(DefaultSymbolPropertiesPlan.CADPlanDefaultSymbolOptions.CheckBoxPrintColor)
                    If val IsNot Nothing Then
                        If CBool(val) Then
                            Dim stg As New SymbolFigureItem(SymbolInsertedVDF, SymbolsLibrary)
                            stg.PrintSymbolColor = True
                        End If
                    End If
                Catch ex As Exception


                End Try

                ActiveDoc.UndoHistory.StoreUndoGroup(False, "DrawElectricalSymbol")
                ActiveDoc.UndoHistory.PopEnable()

            Else

                symbolAwait = False

                Exit Do
            End If


            ' groupSymbols holds the symbol left from the previous iteration plus the new one. It
            ' is trimmed only in this branch, so while wiring is off it keeps every symbol placed.
            ' Deleted symbols are skipped, and each consecutive pair gets one wire. On the first
            ' placement the list has one item, so no wire is drawn.
            If InsertProperties.CheckBoxWiring.Checked Then

                Dim groupVdfs As New List(Of GeneralSymbol)

                For Each vdf As GeneralSymbol In groupSymbols
                    vdf.Insert.InsertionPoint.z = 0
                    vdf.Insert.Update()
                    vdf.Update()
                    If Not vdf.Deleted Then
                        groupVdfs.Add(vdf)
                    End If
                Next

                For i As Integer = 1 To groupVdfs.Count - 1

                    ' Three vertices: the first symbol's centre, the point halfway between the
                    ' centres, and the second symbol's centre. Only the middle vertex is moved
                    ' below to shape the wire.
                    Dim p As Vertexes = New Vertexes
                    p.Add(groupVdfs(i - 1).Insert.BoundingBox.MidPoint)
                    p.Add(gPoint.MidPoint(groupVdfs(i - 1).Insert.BoundingBox.MidPoint, groupVdfs(i).Insert.BoundingBox.MidPoint))
                    p.Add(groupVdfs(i).Insert.BoundingBox.MidPoint)

                    If WiringProperties.CheckBoxCurved.Checked Then

                        ' The offset direction comes from the block's left edge, taken from its
                        ' upper-left to its minimum corner. It is rotated by the negated insert
                        ' rotation, and the middle vertex is pushed along it scaled by the block
                        ' height, which bows the curve.
                        If InsertProperties.CheckBoxSnapToWall.Checked Then

                            Dim _vector As New Vector
                            Dim _translateWirePoint As New gPoint


                            Dim upperLeft1 As gPoint = groupVdfs(i).Insert.Block.BoundingBox.UpperLeft

                            Dim lowerLeft1 As gPoint = groupVdfs(i).Insert.Block.BoundingBox.Min

                            _vector = New Vector(upperLeft1, lowerLeft1)

                            Dim rot As Double = (-1) * groupVdfs(i).Insert.Rotation

                            Dim mat As New Matrix
                            mat.RotateAboutAxis(_vector, rot)
                            mat.SetToViewDirection(New Vector(0, 0, 1), rot)
                            _translateWirePoint = New gPoint(_vector.x, _vector.y)
                            mat.TransformPt(_translateWirePoint, _translateWirePoint)
                            _vector = New Vector(_translateWirePoint.x, _translateWirePoint.y, _translateWirePoint.z)

                            p(p.Count - 2) = New Vertex(p(1).AsgPoint + groupVdfs(i).Insert.Block.BoundingBox.Height * _vector)
                        Else
                            ' Without wall snapping, the bow is perpendicular to the chord. With
                            ' a=(0,0), b=(4,0) and block height 1, the rotated vector is (0,4) and
                            ' the middle vertex moves from (2,0) to (2,4).
                            Dim a As gPoint = p(0).AsgPoint.Clone
                            Dim b As gPoint = p(2).AsgPoint.Clone

                            Dim _v As Vector
                            _v = New Vector(a, b)

                            _v = New Vector(-_v.y, _v.x, 0)

                            p(p.Count - 2) = New Vertex(p(1).AsgPoint + groupVdfs(i).Insert.Block.BoundingBox.Height * _v)
                        End If

                    Else
                        ' A straight wire becomes an L. A horizontal line through the start and a
                        ' vertical line through the end meet at (end.x, start.y). For start (0,0)
                        ' and end (4,3) the corner is (4,0). If the intersection does not give
                        ' exactly one point, the midpoint stays.
                        If p(0).x <> p(1).x Or p(0).y <> p(1).y Then

                            Dim ss As New vdLine(ActiveDoc, p(0).AsgPoint, p(2).AsgPoint)

                            ss.EndPoint.y = p(0).y
                            ss.Update()

                            Dim ss1 As New vdLine(ActiveDoc, p(2).AsgPoint, p(0).AsgPoint)

                            ss1.EndPoint.x = p(2).x
                            ss1.Update()

                            Dim gg As gPoints = New gPoints
                            ss1.IntersectWith(ss, VdConstInters.VdIntExtendBoth, gg)

                            If gg.Count = 1 Then
                                p(1) = New Vertex(gg(0))
                            End If


                        End If
                    End If


                    Dim pol As New vdPolyline(ActiveDoc, p)

                    ZeroPolyline(pol)

                    ' Curved wires use a fitted spline through the three vertices. Straight ones
                    ' stay a plain polyline.
                    If WiringProperties.CheckBoxCurved.Checked Then
                        pol.SPlineFlag = VdConstSplineFlag.SFlagFITTING

                    Else
                        pol.SPlineFlag = VdConstSplineFlag.SFlagSTANDARD

                    End If

                    ' If the wiring panel has no block, the wire gets an empty insert. Its text
                    ' part starts empty at the origin.
                    Dim _insert_part As New vdInsert(ActiveDoc)

                    If WiringProperties.Block IsNot Nothing Then
                        _insert_part = New vdInsert(ActiveDoc, WiringProperties.Block, New gPoint, 0, UnitFactor, UnitFactor, 1)

                    End If
                    Dim _text_part As New MiviTro.Professional.vdFigures.vdMText(ActiveDoc, "", New gPoint, 0.25 * UnitFactor)

                    ActiveDoc.UndoHistory.ClearRedoStack()

                    ActiveDoc.UndoHistory.PushEnable(True)
                    ActiveDoc.UndoHistory.StoreUndoGroup(True, "DrawWire")

                    ' Each wire is its own undo group. It is added to the model before
                    ' SetStratEndSymbols is called on it.
                    Dim wire As WireLine = WiringProperties.getWire(_insert_part, _text_part, pol.Clone(ActiveDoc), scir.getGroupName())

                    ActiveDoc.Model.Entities.AddItem(wire)
                    wire.SetStratEndSymbols()

                    ActiveDoc.UndoHistory.StoreUndoGroup(False, "DrawWire")
                    ActiveDoc.UndoHistory.PopEnable()

                    Wires.Add(wire)

                Next

                ' Only the newest symbol is kept, so the next placement is wired from it.
                Dim last As GeneralSymbol = groupVdfs.Last

                groupSymbols.Clear()

                groupSymbols.Add(last)
            End If


            ' The prefix is resolved again with the same rules, but it falls back to an empty
            ' string instead of the text box.
            Dim prefix_ As String = ""


            Try
                If scir.ComboBoxFC.SelectedIndex > 0 Then
                    Dim el As element = scir.Elements(scir.ComboBoxFC.SelectedIndex - 1)

                    If el.PlanPrefix IsNot Nothing AndAlso el.PlanPrefix.Length > 0 Then

                        prefix_ = el.PlanPrefix
                    End If
                ElseIf scir.ComboBoxDBs.SelectedIndex > 0 Then

                    Dim db As CircuitDatabase = scir.DBs(scir.ComboBoxDBs.SelectedIndex - 1)

                    If db.PlanPrefix IsNot Nothing AndAlso db.PlanPrefix.Length > 0 Then
                        prefix_ = db.PlanPrefix
                    End If

                End If

            Catch ex As Exception

            End Try

            ' The prefix goes to every symbol placed in this session, not only the newest. Symbols
            ' that are not final-circuit or DB symbols hide their circuit prefix, feeder and way.
            For Each symbol As GeneralSymbol In Symbols
                symbol.PrefixString = prefix_
                If Not symbol.IsFinalCircuitOrDB Then

                    symbol.ShowCircuitPrefix = False
                    symbol.ShowFeeder = False
                    symbol.ShowWay = False
                End If
            Next

            ' The group panel shows the newest symbol. The snap mode saved before the loop is
            ' restored for the next pick.
            grou.setElement(MainSymbol)

            underElectricalSymbol = False

            ActiveDoc.osnapMode = OSNAP

            symbolAwait = False

            ActiveDoc.Redraw(True)



        Loop

        ' Auto-creation runs only if at least one symbol was placed and no group is selected in
        ' the circuit panel. For final-circuit categories it also needs at least one entry in
        ' _main.MultiThreadDbs. Distribution always qualifies.
        If scir.CheckBoxAutoCreateCircuit.Checked AndAlso MainSymbol IsNot Nothing AndAlso scir.getGroupName() Is Nothing Then

            Dim category As String = MainSymbol.Insert.Block.XProperties("Category")

            If category = "Distribution" Or CustomVDFObjects.Plan.BaseSymbol.FinalCircuitCategories.Contains(category) Then

                Dim showDistbox As Boolean = True


                If category <> "Distribution" AndAlso _main.MultiThreadDbs.Count = 0 Then
                    showDistbox = False
                End If
                If showDistbox Then

                    ' UnderApplyMeasurements stays set while the dialog and its follow-up run. It
                    ' is cleared after the form is disposed, whether or not the dialog was
                    ' accepted.
                    grou.UnderApplyMeasurements = True

                    Dim form As New PlanAddDb()

                    form.category = category

                    form._main = _main

                    If form.ShowDialog() = DialogResult.OK Then


                        If form.res IsNot Nothing Then

                            ' The first returned element becomes the circuit. The list is
                            ' repopulated before linking, and a SymbolContainer named after the
                            ' element collects every symbol and wire from this session, each
                            ' taking the group name as its NodeName.
                            Dim db As element = form.res(0)
                            scir.PopulateCircuits()
                            scir.LinkCircuit(db)

                            Dim container As New SymbolContainer(ActiveDoc, db.Name)

                            For Each symbol As GeneralSymbol In Symbols
                                container.Group.Add(symbol)

                                symbol.NodeName = container.Group.Name.Clone
                                symbol.PrefixString = db.PlanPrefix


                                ' Visibility of the circuit prefix, feeder and way now follows the
                                ' dialog's checkboxes. This replaces the hiding done inside the
                                ' loop.
                                symbol.ShowCircuitPrefix = form.CheckBoxShowPrefix.Checked
                                symbol.ShowFeeder = form.CheckBoxShowFeeder.Checked
                                symbol.ShowWay = form.CheckBoxShowWay.Checked

                            Next


                            For Each wir As CustomVDFObjects.Plan.WireLine In Wires
                                container.Group.Add(wir)
                                wir.NodeName = container.Group.Name.Clone
                            Next

                            grou.setElement(MainSymbol)

                            For Each wir As GeneralSymbol In Symbols
                                wir.refreshText(False)
                            Next

                            ' When the dialog reports something other than a DB, the group panel's
                            ' apply action is triggered directly.
                            If Not form.isDb Then
                                grou.ButtonApply_Click(Nothing, Nothing)
                            End If

                            ActiveDoc.Redraw(True)

                        End If

                    End If

                    form.Dispose()

                    grou.UnderApplyMeasurements = False
                End If

            End If

        End If

        If ActiveDoc IsNot Nothing Then
            ' This pops the disabled undo state pushed at the start. DoNotUndo is set around the
            ' layer-lock reset so the reset itself is not recorded.
            ActiveDoc.UndoHistory.PopEnable()

            PlanFunctions.DoNotUndo = True
            ActiveDoc.LockLayerMethod = vdDocument.LockLayerMethodEnum.EnableGetObjectSnap
            PlanFunctions.DoNotUndo = False
            SplitContainerElectricalTools.Panel1Collapsed = False
            SplitContainerElectricalTools.Panel2Collapsed = True
        End If


    End Sub


End Class
