' Part of the main form covering undo handling and per-category diversity factors.
' FindElementDiversity picks the active, non-standby elements in a node list that match a circuit
' kind's diversity category and motor use. It ranks the two largest by watts and writes a
' diversity factor into each element's dfSaved, taking it from a per-premises table or, on
' industrial premises, from a current-based formula for some categories. The undo click handler
' sends the request to the plan or drawing undo when those apply; otherwise it runs MainUndo with
' redraw and tree events held off. It then rebuilds selection, layers, expansion and calculations,
' and RefreshUndoRedoStatus keeps the menu items and toolbar buttons in step with
' UndoObjectsHistory.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.FinalCircuits
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports PelmeRa
Imports MiviTro.Professional.vdPrimaries

Partial Public Class main
    Inherits Form

    ''> UNDO&REDO
#Region "UndoRedoHistory"

    ''' <summary>
    ''' Results come only through each matching element's dfSaved; the function itself returns 0 on
    ''' every path, including when nothing matches. The two largest elements by watts get column 0
    ''' and column 1 factors of the chosen table row, and every other match gets column 2.
    ''' </summary>
    Private Function FindElementDiversity(db As db, nodes As List(Of TreeNode), kind As FinalCircuitType,
motorUsage As Integer)
        ' Every factor starts at 1, so if TableH2 returns Nothing for this premises type, all
        ' table-driven branches assign a factor of 1 (no diversity).
        Dim df14 As Double = 1
        Dim df15 As Double = 1
        Dim df16 As Double = 1
        Dim df14pi As Double = 1
        Dim df15pi As Double = 1
        Dim df16pi As Double = 1
        Dim df14Sessions As Double = 1
        Dim df15Sessions As Double = 1
        Dim df16Sessions As Double = 1
        Dim df14Apartment As Double = 1
        Dim df15Apartment As Double = 1
        Dim df16Apartment As Double = 1
        Dim df14motors As Double = 1
        Dim df15motors As Double = 1
        Dim df16motors As Double = 1
        Dim df14motorsVent As Double = 1
        Dim df15motorsVent As Double = 1
        Dim df16motorsVent As Double = 1
        Dim df14cook As Double = 1
        Dim df15cook As Double = 1
        Dim df16cook As Double = 1
        Dim df14water As Double = 1
        Dim df15water As Double = 1
        Dim df16water As Double = 1
        Dim df14Elevators As Double = 1
        Dim df15Elevators As Double = 1
        Dim df16Elevators As Double = 1
        Dim df14Ventilation As Double = 1
        Dim df15Ventilation As Double = 1
        Dim df16Ventilation As Double = 1
        Dim df14main As Double = 1
        Dim df15main As Double = 1
        Dim df16main As Double = 1
        ' The table is read as 11 rows (indices 0 to 10) of at least 3 columns: column 0 is the
        ' factor for the largest element, column 1 for the second largest, column 2 for all the
        ' rest.
        Dim diversityTable = DiversityTemplate.TableH2(db.PremisesSettings.PremisesType)
        ' Industrial premises switch the heating-and-power and both cooking categories from table
        ' lookups to the Ib-based formula further down.
        Dim b_is_industrial As Boolean = db.PremisesSettings.PremisesType = PremisesSettings.EnumPremisesType.IndustrialInstallation
        If diversityTable IsNot Nothing Then
            df14 = diversityTable(0)(0)
            df15 = diversityTable(0)(1)
            df16 = diversityTable(0)(2)
            df14pi = diversityTable(1)(0)
            df15pi = diversityTable(1)(1)
            df16pi = diversityTable(1)(2)
            df14Sessions = diversityTable(2)(0)
            df15Sessions = diversityTable(2)(1)
            df16Sessions = diversityTable(2)(2)
            df14Apartment = diversityTable(3)(0)
            df15Apartment = diversityTable(3)(1)
            df16Apartment = diversityTable(3)(2)
            df14motors = diversityTable(4)(0)
            df15motors = diversityTable(4)(1)
            df16motors = diversityTable(4)(2)
            df14motorsVent = diversityTable(5)(0)
            df15motorsVent = diversityTable(5)(1)
            df16motorsVent = diversityTable(5)(2)
            df14cook = diversityTable(6)(0)
            df15cook = diversityTable(6)(1)
            df16cook = diversityTable(6)(2)
            df14water = diversityTable(7)(0)
            df15water = diversityTable(7)(1)
            df16water = diversityTable(7)(2)
            df14Elevators = diversityTable(8)(0)
            df15Elevators = diversityTable(8)(1)
            df16Elevators = diversityTable(8)(2)
            df14Ventilation = diversityTable(9)(0)
            df15Ventilation = diversityTable(9)(1)
            df16Ventilation = diversityTable(9)(2)
            df14main = diversityTable(10)(0)
            df15main = diversityTable(10)(1)
            df16main = diversityTable(10)(2)
        End If
        Dim main1 As element = Nothing
        Dim main2 As element = Nothing
        Dim eles As New List(Of element)
        ' An element is kept only if it is a tree element that is active, not on standby, in the
        ' same diversity category as kind and with MotorUseType equal to motorUsage; other node
        ' types are skipped.
        For Each n In nodes
            If n.TreeNodeType = TreeNode.EnumTreeNodeType.element Then
                If CType(n, element).IsActive Then
                    If Not CType(n, element).IsStandBy Then
                        If CType(n, element).TypeElement.DiversityCategory = kind.DiversityCategory And CType(n, element).MotorUseType = motorUsage Then
                            eles.Add(CType(n, element))
                        End If
                    End If
                End If
            End If
        Next
        ' With two or more matches, main1 starts as the larger of the first two and main2 as the
        ' other, then both are refined by scanning the whole list.
        If eles.Count > 1 Then
            If eles(0).getWatts >= eles(1).getWatts Then
                main1 = eles(0)
                main2 = eles(1)
            Else
                main1 = eles(1)
                main2 = eles(0)
            End If
            ' Because the test is >=, ties go to the later entry. For watts 5, 8, 8 main1 ends as
            ' the third element.
            For Each el13 In eles
                If el13.getWatts >= main1.getWatts Then
                    main1 = el13
                End If
            Next
            ' main2 becomes the last non-main1 element whose watts are at least the running main2.
            ' In the 5, 8, 8 case it ends as the second element. This also replaces a starting
            ' main2 that turned out to be main1 itself.
            For Each el13 In eles
                If el13 IsNot main1 AndAlso el13.getWatts >= main2.getWatts Then
                    main2 = el13
                End If
            Next
        Else
            ' A single match becomes main1 with main2 left Nothing, so only the column 0 factor is
            ' used; no matches returns without touching any element.
            If eles.Count = 1 Then
                main1 = eles(0)
            Else
                Return 0
            End If
        End If
        ' In this category and in the water heater, floor warming and storage heater categories the
        ' table values are used even on industrial premises.
        If kind.DiversityCategory = FinalCircuitType.EnumDiversityCategories.Lighting Then
            If main1 IsNot Nothing Then main1.dfSaved = df14
            If main2 IsNot Nothing Then main2.dfSaved = df15
            For Each el13 As element In eles
                If el13 IsNot main1 And el13 IsNot main2 Then el13.dfSaved = df16
            Next
        ElseIf kind.DiversityCategory = FinalCircuitType.EnumDiversityCategories.HeatingAndPower Then
            If main1 IsNot Nothing Then
                ' Industrial rule: the first 10 A count in full and only half of the excess
                ' counts. Example: Ib = 30 gives 10 + (30 - 10) * 0.5 = 20, and 20 / 30 rounds to
                ' 0.67.
                If b_is_industrial Then
                    ' At or below 10 A the factor is 1, which also keeps the division away from a
                    ' zero Ib.
                    If main1.Ib <= 10 Then
                        main1.dfSaved = 1
                    Else
                        Dim countedExcess = (main1.Ib - 10) * 0.5
                        Dim diversifiedIb = 10 + countedExcess
                        Dim diversityFactor As Double = diversifiedIb / main1.Ib
                        main1.dfSaved = Math.Round(diversityFactor, 2)
                        ' Caps the rounded factor at 1 so diversity never raises the load.
                        If main1.dfSaved > 1 Then
                            main1.dfSaved = 1
                        End If
                    End If
                Else
                    main1.dfSaved = df14pi
                End If
            End If
            If main2 IsNot Nothing Then
                If b_is_industrial Then
                    If main2.Ib <= 10 Then
                        main2.dfSaved = 1
                    Else
                        Dim countedExcess = (main2.Ib - 10) * 0.5
                        Dim diversifiedIb = 10 + countedExcess
                        Dim diversityFactor As Double = diversifiedIb / main2.Ib
                        main2.dfSaved = Math.Round(diversityFactor, 2)
                        If main2.dfSaved > 1 Then
                            main2.dfSaved = 1
                        End If
                    End If
                Else
                    main2.dfSaved = df15pi
                End If
            End If
            ' Elements other than the two largest use the same industrial formula, or on other
            ' premises the column 2 value of row 1.
            For Each el13 As element In eles
                If el13 IsNot main1 And el13 IsNot main2 Then
                    If b_is_industrial Then
                        If el13.Ib <= 10 Then
                            el13.dfSaved = 1
                        Else
                            Dim countedExcess = (el13.Ib - 10) * 0.5
                            Dim diversifiedIb = 10 + countedExcess
                            Dim diversityFactor As Double = diversifiedIb / el13.Ib
                            el13.dfSaved = Math.Round(diversityFactor, 2)
                            If el13.df > 1 Then
                                el13.dfSaved = 1
                            End If
                        End If
                    Else
                        el13.dfSaved = df16pi
                    End If
                End If
            Next
        ElseIf kind.DiversityCategory = FinalCircuitType.EnumDiversityCategories.CookingAppliance Then
            If main1 IsNot Nothing Then
                ' The cooking rule counts 30% of the excess over 10 A. Example: Ib = 20 gives 10 +
                ' 10 * 0.3 = 13, and 13 / 20 = 0.65.
                If b_is_industrial Then
                    If main1.Ib <= 10 Then
                        main1.dfSaved = 1
                    Else
                        Dim countedExcess = (main1.Ib - 10) * 0.3
                        Dim diversifiedIb = 10 + countedExcess
                        Dim diversityFactor As Double = diversifiedIb / main1.Ib
                        main1.dfSaved = Math.Round(diversityFactor, 2)
                        If main1.dfSaved > 1 Then
                            main1.dfSaved = 1
                        End If
                    End If
                Else
                    main1.dfSaved = df14Sessions
                End If
            End If
            If main2 IsNot Nothing Then
                If b_is_industrial Then
                    If main2.Ib <= 10 Then
                        main2.dfSaved = 1
                    Else
                        Dim countedExcess = (main2.Ib - 10) * 0.3
                        Dim diversifiedIb = 10 + countedExcess
                        Dim diversityFactor As Double = diversifiedIb / main2.Ib
                        main2.dfSaved = Math.Round(diversityFactor, 2)
                        If main2.dfSaved > 1 Then
                            main2.dfSaved = 1
                        End If
                    End If
                Else
                    main2.dfSaved = df15Sessions
                End If
            End If
            For Each el13 As element In eles
                If el13 IsNot main1 And el13 IsNot main2 Then
                    If b_is_industrial Then
                        If el13.Ib <= 10 Then
                            el13.dfSaved = 1
                        Else
                            Dim countedExcess = (el13.Ib - 10) * 0.3
                            Dim diversifiedIb = 10 + countedExcess
                            Dim diversityFactor As Double = diversifiedIb / el13.Ib
                            el13.dfSaved = Math.Round(diversityFactor, 2)
                            If el13.df > 1 Then
                                el13.dfSaved = 1
                            End If
                        End If
                    Else
                        el13.dfSaved = df16Sessions
                    End If
                End If
            Next
        ElseIf kind.DiversityCategory = FinalCircuitType.EnumDiversityCategories.CookingApplianceWithSocket Then
            If main1 IsNot Nothing Then
                ' With a socket the full-count threshold rises to 15 A. Example: Ib = 25 gives 15
                ' + 10 * 0.3 = 18, and 18 / 25 = 0.72; up to 15 A the factor is 1.
                If b_is_industrial Then
                    If main1.Ib <= 15 Then
                        main1.dfSaved = 1
                    Else
                        Dim countedExcess = (main1.Ib - 15) * 0.3
                        Dim diversifiedIb = 15 + countedExcess
                        Dim diversityFactor As Double = diversifiedIb / main1.Ib
                        main1.dfSaved = Math.Round(diversityFactor, 2)

                        If main1.df > 1 Then
                            main1.dfSaved = 1
                        End If
                    End If
                Else
                    main1.dfSaved = df14Apartment
                End If
            End If
            If main2 IsNot Nothing Then
                If b_is_industrial Then
                    If main2.Ib <= 15 Then
                        main2.dfSaved = 1
                    Else
                        Dim countedExcess = (main2.Ib - 15) * 0.3
                        Dim diversifiedIb = 15 + countedExcess
                        Dim diversityFactor As Double = diversifiedIb / main2.Ib
                        main2.dfSaved = Math.Round(diversityFactor, 2)
                        If main2.df > 1 Then
                            main2.dfSaved = 1
                        End If
                    End If
                Else
                    main2.dfSaved = df15Apartment
                End If
            End If
            For Each el13 As element In eles
                If el13 IsNot main1 And el13 IsNot main2 Then
                    If b_is_industrial Then
                        If el13.Ib <= 15 Then
                            el13.dfSaved = 1
                        Else
                            Dim countedExcess = (el13.Ib - 15) * 0.3
                            Dim diversifiedIb = 15 + countedExcess
                            Dim diversityFactor As Double = diversifiedIb / el13.Ib
                            el13.dfSaved = Math.Round(diversityFactor, 2)
                            If el13.df > 1 Then
                                el13.dfSaved = 1
                            End If
                        End If
                    Else
                        el13.dfSaved = df16Apartment
                    End If
                End If
            Next
        ElseIf kind.DiversityCategory = FinalCircuitType.EnumDiversityCategories.WaterHeatersInstantaneous Then
            ' The remaining fixed categories map straight to table rows: instantaneous water
            ' heaters use row 6, thermostatic water heaters row 7, floor warming row 8 and storage
            ' heaters row 9, whatever the premises type.
            If main1 IsNot Nothing Then
                main1.dfSaved = df14cook
            End If
            If main2 IsNot Nothing Then
                main2.dfSaved = df15cook
            End If
            For Each el13 As element In eles
                If el13 IsNot main1 And el13 IsNot main2 Then el13.dfSaved = df16cook
            Next
        ElseIf kind.DiversityCategory = FinalCircuitType.EnumDiversityCategories.WaterHeatersThermostaticallyControlled Then
            If main1 IsNot Nothing Then
                main1.dfSaved = df14water
            End If
            If main2 IsNot Nothing Then
                main2.dfSaved = df15water
            End If
            For Each el13 As element In eles
                If el13 IsNot main1 And el13 IsNot main2 Then el13.dfSaved = df16water
            Next
        ElseIf kind.DiversityCategory = FinalCircuitType.EnumDiversityCategories.FloorWarmingInstallations Then
            If main1 IsNot Nothing Then
                main1.dfSaved = df14Elevators
            End If
            If main2 IsNot Nothing Then
                main2.dfSaved = df15Elevators
            End If
            For Each el13 As element In eles
                If el13 IsNot main1 And el13 IsNot main2 Then el13.dfSaved = df16Elevators
            Next
        ElseIf kind.DiversityCategory = FinalCircuitType.EnumDiversityCategories.StorageSpaceHeaters Then
            If main1 IsNot Nothing Then
                main1.dfSaved = df14Ventilation
            End If
            If main2 IsNot Nothing Then
                main2.dfSaved = df15Ventilation
            End If
            For Each el13 As element In eles
                If el13 IsNot main1 And el13 IsNot main2 Then el13.dfSaved = df16Ventilation
            Next
        ElseIf kind.IsMotor Then
            If main1 IsNot Nothing Then
                If motorUsage = 1 And kind.DiversityCategory = FinalCircuitType.EnumDiversityCategories.LiftMotors Then
                    main1.dfSaved = df14motorsVent
                Else
                    main1.dfSaved = df14motors
                End If

            End If
            If main2 IsNot Nothing Then
                If motorUsage = 1 Then
                    main2.dfSaved = df15motorsVent
                Else
                    main2.dfSaved = df15motors
                End If
            End If

            For Each el13 As element In eles
                If el13 IsNot main1 And el13 IsNot main2 Then
                    If motorUsage = 1 Then
                        el13.dfSaved = df16motorsVent
                    Else
                        el13.dfSaved = df16motors
                    End If
                End If
            Next

        ElseIf Not (kind.IsPFC = "999" Or kind.IsSpare = "1000") Then
            If main1 IsNot Nothing Then main1.dfSaved = df14main
            If main2 IsNot Nothing Then main2.dfSaved = df15main
            For Each el13 As element In eles
                If el13 IsNot main1 And el13 IsNot main2 Then
                    el13.dfSaved = df16main
                End If
            Next
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Exposes the busy flag of UndoHistory so callers can check it before starting another
    ''' operation.
    ''' </summary>
    Public ReadOnly Property Busy As Boolean
        Get
            Return UndoHistory.Busy
        End Get
    End Property

    ''' <summary>
    ''' Entry point for the Undo menu item; the toolbar and drawing surfaces reach the same logic
    ''' through other handlers.
    ''' </summary>
    Public Sub UndoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UndoToolStripMenuItem.Click
        ' When plan undo is not routed here and the plan tab is showing alongside the schematic,
        ' the click is passed to the plan's own undo button instead. When it is routed here, the
        ' click goes on only if the next undo step's description is one of the actions listed in
        ' UndoActionsFromPlan.
        If Not AllowUndoRedoFromPlan Then
            If PlanIfBuilt IsNot Nothing AndAlso TabPlan IsNot Nothing AndAlso TabControl2.SelectedTab Is TabPlan AndAlso TabControl2.Contains(TabPageSchematic) Then
                Plan._DrawingCommands.ToolStripButtonUndo.PerformClick()
                Exit Sub
            End If
        ElseIf Not UndoObjectsHistory.HasUndo OrElse Not UndoActionsFromPlan.Contains(UndoObjectsHistory.NextUndoDescription) Then
            Exit Sub
        End If
        ' Nothing happens during a recalculation, while the form is closing, or before a schematic
        ' root exists.
        If Not underUpdateCalcs AndAlso Not UnderCloasing AndAlso _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing Then
            Dim previousNode As TreeNode = TreeView1.SelectedNode
            PelmeRa.RootContainer._MouseOverFigure = Nothing
            _schematics_control.SymbolPropertyShape = Nothing
            ' In drawing mode the drawing editor owns undo, so the click is forwarded and the
            ' object history is left untouched.
            If _schematics_control._ptr_root.DrawingMode Then
                _schematics_control._DrawingCommands.ToolStripButtonUndo.PerformClick()
                Exit Sub
            End If
            If UndoObjectsHistory.HasUndo OrElse GlobalData.Undo_Old Then
                ' Skipped while a mouse button is held on the schematic, so an in-progress drag is
                ' not undone under the user.
                If Not _schematics_control._ptr_root.MouseDown Then
                    Dim undone As Boolean
                    _TreeView1.mainUnderUndoRedoForZoomSelectedNode = True
                    Dim previousSupply As supply = ActiveSupply
                    Dim layerIndex As Integer = LayersComboBox.SelectedIndex
                    _TreeView1.ZoomToNodeAllow = False
                    mainUnderUndoRedo = True
                    ' Cleared before MainUndo so that afterwards it holds only the nodes queued
                    ' during this undo; they are expanded further down.
                    itemsForExpand.Clear()
                    _schematics_control._ptr_root._ActivePolyline = Nothing
                    _schematics_control._ptr_root._ActivePolylineShape = Nothing
                    Me.Cursor = Cursors.WaitCursor
                    ' The asterisks on these tab titles are removed because the pages are
                    ' refreshed from the restored state.
                    If TabPageCircuitEdit.Text.Contains("*") Then
                        TabPageCircuitEdit.Text = TabPageCircuitEdit.Text.Replace("*", "")
                    End If
                    If TabPageDiscriminationStudy.Text.Contains("*") Then
                        TabPageDiscriminationStudy.Text = TabPageDiscriminationStudy.Text.Replace("*", "")
                    End If
                    TreeView1.BeginUpdate()
                    If Electrical2OMeditionFunctions.lang = "_en" Then
                        ToolStripStatusLabel1.Text = "Undoing..."
                    Else
                        ToolStripStatusLabel1.Text = "Αναίρεση..."
                    End If
                    StatusStrip1.Refresh()
                    ' The returned Guid is the token later passed to EnableRedraw, so the disable
                    ' and the enable must stay paired on every path past this point.
                    Dim redrawId As Guid = __schematics_control._ptr_root.DisableRedraw()
                    ' Stops tree selection changes made while objects are restored from firing the
                    ' normal AfterSelect handling one by one.
                    TreeView1.SkipTreeSelectEvent = True
                    PelmeRa.RootContainer._start_noting_drawn()
                    PelmeRa.RootContainer._UnderUndoRedo = True
                    If MainUndo() Then
                        undone = True
                    End If
                    ' Read straight after MainUndo so it describes the step that was just undone.
                    ' It decides below whether the cached active supply is dropped and every
                    ' supply is recalculated.
                    Dim recalcAllSupplies As Boolean = UndoObjectsHistory._step_done_recalculates_all_supplies
                    PelmeRa.RootContainer._UnderUndoRedo = False
                    ' Restores the previous selection if the undo cleared it, but only when that
                    ' node is still attached to this tree.
                    If TreeView1.SelectedNode Is Nothing AndAlso previousNode IsNot Nothing AndAlso previousNode.TreeView Is TreeView1 Then
                        TreeView1.SelectedNode = previousNode
                    End If
                    TreeView1.SkipTreeSelectEvent = False
                    ' Re-frames the schematic on the layer tied to the selected combo item, or
                    ' with no layer if none is selected.
                    If LayersComboBox.SelectedItem IsNot Nothing Then
                        _schematics_control._ptr_root.FixFrame(CType(LayersComboBox.SelectedItem.Tag, vdLayer))
                    Else
                        _schematics_control._ptr_root.FixFrame(Nothing)
                    End If
                    RefreshSelectedCircuitDetailsRow()
                    FixPages()
                    RefreshUndoRedoStatus()
                    LayersComboBox_SelectedIndexChanged(Nothing, Nothing)
                    ' mainUnderUndoRedo is cleared before the board-figure cleanup and panel
                    ' refresh, so those calls see normal mode.
                    mainUnderUndoRedo = False
                    _schematics_control._ptr_root._remove_figures_of_boards_not_in_the_tree()
                    refresh_panel()
                    _TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                    For Each node As TreeNode In itemsForExpand
                        If node IsNot Nothing Then
                            node.Expand()
                        End If
                    Next
                    If ActiveSupply IsNot Nothing Then
                        ActiveSupply.Expand()
                    End If
                    ' Failures while re-selecting the layer or zooming are swallowed so that the
                    ' tree update and redraw below still get restored.
                    Try
                        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.ExtendedTag IsNot Nothing AndAlso TreeView1.SelectedNode.ExtendedTag.Layer IsNot Nothing AndAlso LayersComboBox.SelectedItem IsNot Nothing AndAlso LayersComboBox.SelectedItem.Tag IsNot TreeView1.SelectedNode.ExtendedTag.Layer Then
                            _schematics_control._ptr_root._layer_selected()
                        End If
                        ' Zooms to extents only when the undo moved the layer combo from one valid
                        ' index to another.
                        If layerIndex <> LayersComboBox.SelectedIndex AndAlso layerIndex >= 0 AndAlso LayersComboBox.SelectedIndex >= 0 Then
                            _schematics_control.ActiveDoc.ZoomExtents()
                        End If
                    Catch ex As Exception
                    End Try
                    _TreeView1.mainUnderUndoRedoForZoomSelectedNode = False
                    TreeView1.ClearMultiSelectrs()
                    If TreeView1.SelectedNode IsNot Nothing Then
                        TreeView1.SelectedNode.EnsureVisible()
                    End If
                    ' Closes the BeginUpdate issued before the undo.
                    TreeView1.EndUpdate()
                    If undone Then
                        ' Phase-change handling is held off during the recalculation and
                        ' re-enabled with the same token afterwards.
                        Dim phaseHandlerId As Guid = __schematics_control._ptr_root.DisableChangeOfPhaseHandler()
                        If recalcAllSupplies Then
                            _LocalActiveSupplyForCalcs = Nothing
                        End If
                        ' Recalculation and a fresh AfterSelect run only when MainUndo reported
                        ' success; otherwise only the circuit details panel is refreshed.
                        updatecalcs(True)
                        __schematics_control._ptr_root.EnableChangeOfPhaseHandler(phaseHandlerId)
                        If TreeView1.SelectedNode IsNot Nothing Then
                            TreeView1_AfterSelect(Nothing, New TreeViewEventArgs(TreeView1.SelectedNode))
                        End If
                    Else
                        SetCircuitDetails()
                    End If
                    ' The arc-flash view is refreshed for the selected node when it is not hosted
                    ' on its tab, or when its tab is the one showing.
                    If HasArcAddOn Then
                        If ArcFlash.Parent IsNot TabArc AndAlso TreeView1.SelectedNode IsNot Nothing Then
                            ArcFlash.SetCircuits(TreeView1.SelectedNode)
                        ElseIf TabControl2.SelectedTab Is TabArc AndAlso TreeView1.SelectedNode IsNot Nothing Then
                            ArcFlash.SetCircuits(TreeView1.SelectedNode)
                        End If
                    End If
                    __schematics_control._ptr_root.EnableRedraw(redrawId, True)
                    _schematics_control._ptr_root._UnderOrthogonalMove = False
                    ' Marks the document as having unsaved changes after the undo.
                    isSave = "*"
                    If _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing Then
                        _schematics_control._ptr_root._call_garbage_collector()
                    End If
                    Me.Cursor = Cursors.Default
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes sure a layer is selected when any exist, then replays AfterSelect for the current node
    ''' with zoom-to-node turned off, restoring the zoom setting from the follow-selection button
    ''' afterwards.
    ''' </summary>
    Public Sub FixPages()
        If (LayersComboBox.SelectedIndex < 0 Or LayersComboBox.SelectedItem Is Nothing) AndAlso LayersComboBox.Items.Count > 0 Then
            LayersComboBox.SelectedIndex = 0
        End If
        If TreeView1.SelectedNode IsNot Nothing Then
            TreeView1.ZoomToNodeAllow = False
            TreeView1_AfterSelect(Nothing, New TreeViewEventArgs(TreeView1.SelectedNode))
            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
        End If
    End Sub

    ''' <summary>
    ''' Empties both the object history and the separate undo history, then updates the controls so
    ''' Undo and Redo show as unavailable.
    ''' </summary>
    Public Sub ClearUndoRedo()
        UndoObjectsHistory.ClearAll()
        _clear_undo_history()
        RefreshUndoRedoStatus()
    End Sub

    ''' <summary>
    ''' Syncs both the menu items and the main form's bar buttons with UndoObjectsHistory. The
    ''' tooltips and hints show the description of the next undo or redo step, and the bar hints are
    ''' copied from the menu tooltips so the two always match.
    ''' </summary>
    Public Sub RefreshUndoRedoStatus()
        UndoToolStripMenuItem.Enabled = UndoObjectsHistory.HasUndo
        RedoToolStripMenuItem.Enabled = UndoObjectsHistory.HasRedo
        Functions._MainForm.BarButtonItemUndo.Enabled = UndoObjectsHistory.HasUndo
        Functions._MainForm.BarButtonItemRedo.Enabled = UndoObjectsHistory.HasRedo
        UndoToolStripMenuItem.ToolTipText = UndoObjectsHistory.NextUndoDescription
        RedoToolStripMenuItem.ToolTipText = UndoObjectsHistory.NextRedoDescription
        Functions._MainForm.BarButtonItemUndo.Hint = UndoToolStripMenuItem.ToolTipText
        Functions._MainForm.BarButtonItemRedo.Hint = RedoToolStripMenuItem.ToolTipText
        Functions._MainForm.BarButtonItemUndo.Refresh()
        UpdateStatusStrip()
        StatusStrip1.Refresh()
    End Sub
#End Region
    ''< UNDO&REDO
End Class
