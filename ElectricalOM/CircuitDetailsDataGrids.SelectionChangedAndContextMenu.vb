' Keeps the checkbox cells of several circuit-detail grids in step with the rows the user has
' selected, and drives the right-click menu those grids share. Each SelectionChanged handler
' combines the selected rows' "Yes" values with AND, so a checkbox is ticked only when every
' selected row holds "Yes" in its column, and each handler returns at once while isInit is set.
' The menu's Opening handler stores the grid it was opened on in activeDg, and the Select Similar,
' Select All, Edit and Select Circuit handlers then work on that grid, turning rows into tree
' elements with getElementFromRow. FilterSelectSimilar compares two elements under a chosen
' criterion and returns True when they match.
Imports System.ComponentModel
Imports DevExpress.Spreadsheet
Imports System.Windows.Forms
Imports DevExpress.LookAndFeel
Imports ElectricalOMCommon

Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Mirrors the conductor grid's per-row Yes/No columns into the shared checkbox cells. With no
    ''' rows selected the loop body never runs, so every flag stays True and every checkbox ends up
    ''' ticked.
    ''' </summary>
    Private Sub DataGridViewConductor_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles DataGridViewConductor.SelectionChanged
        If isInit Then
            Exit Sub
        End If

        Dim cableCheck As Boolean
        Dim LSZHcheck As Boolean
        Dim lsfCheck As Boolean
        Dim FpCheck As Boolean
        Dim hideCable As Boolean
        Dim hideMethod As Boolean
        Dim run70Amp As Boolean

        ' Each flag starts True because it is an AND accumulator. For example, selected rows with
        ' "Yes" then "No" in column 5 give cableCheck = True AndAlso True = True, then True
        ' AndAlso False = False.
        cableCheck = True
        LSZHcheck = True
        lsfCheck = True
        FpCheck = True
        hideCable = True
        hideMethod = True
        run70Amp = True

        ' Columns are read by position, not by name, so reordering the grid's columns changes
        ' which flag each one feeds. Column 19 feeds hideMethod, 5 cableCheck, 12 lsfCheck, 13
        ' LSZHcheck, 14 FpCheck, 15 run70Amp and 17 hideCable.
        For Each row As DataGridViewRow In DataGridViewConductor.SelectedRows
            hideMethod = hideMethod AndAlso row.Cells(19).Value = "Yes"
            cableCheck = cableCheck AndAlso row.Cells(5).Value = "Yes"
            lsfCheck = lsfCheck AndAlso row.Cells(12).Value = "Yes"
            LSZHcheck = LSZHcheck AndAlso row.Cells(13).Value = "Yes"
            FpCheck = FpCheck AndAlso row.Cells(14).Value = "Yes"
            run70Amp = run70Amp AndAlso row.Cells(15).Value = "Yes"
            hideCable = hideCable AndAlso row.Cells(17).Value = "Yes"
            ' Once all seven flags are False, no later row can make any of them True again, so the
            ' scan stops early.
            If cableCheck = False AndAlso LSZHcheck = False AndAlso lsfCheck = False AndAlso FpCheck = False AndAlso hideCable = False AndAlso run70Amp = False AndAlso hideMethod = False Then
                Exit For
            End If

        Next

        ShowMethodCheckBoxCell.Checked = hideMethod
        ShowLengthCheckBoxCell.Checked = cableCheck
        LSFCheckBoxCell.Checked = lsfCheck
        LSZHCheckBoxCell.Checked = LSZHcheck
        FPCheckBoxCell.Checked = FpCheck
        Run70CheckBoxCell.Checked = run70Amp
        HideCableCheckBoxCell.Checked = hideCable
    End Sub

    ''' <summary>
    ''' Same pattern for the arc flash grid, but the columns are looked up by name. It uses And
    ''' rather than AndAlso, so both sides are always evaluated; the result is the same.
    ''' </summary>
    Private Sub DataGridViewArcFlash_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridViewArcFlash.SelectionChanged
        'uses the default object 
        If isInit Then
            Exit Sub
        End If

        Dim useArc As Boolean
        Dim showArcInSchematic As Boolean

        useArc = True
        showArcInSchematic = True

        For Each Row As DataGridViewRow In DataGridViewArcFlash.SelectedRows
            useArc = useArc And Row.Cells("ArcUseCheckBox").Value = "Yes"
            showArcInSchematic = showArcInSchematic And Row.Cells("ArcShowSchematic").Value = "Yes"

            ' Exits only when both flags are False, because a flag that is still True may yet turn
            ' False on a later row.
            If useArc = False And showArcInSchematic = False Then Exit For
        Next
        ArcUseCheckBoxCell.Checked = useArc
        ArcShowInSchematicCheckBoxCell.Checked = showArcInSchematic


    End Sub


    ''' <summary>
    ''' Mirrors the motor grid's two Yes/No columns into their checkboxes.
    ''' </summary>
    Private Sub DataGridViewMotorCheck_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridViewMotor.SelectionChanged
        'uses the default object 
        If isInit Then
            Exit Sub
        End If

        ' When _phase is anything other than 3, the handler returns before touching the
        ' checkboxes, so they keep whatever state they had.
        If _phase <> 3 Then Exit Sub

        Dim MotorContribCheck As Boolean
        Dim MotorStarVDCheck As Boolean

        MotorContribCheck = True
        MotorStarVDCheck = True
        For Each Row As DataGridViewRow In DataGridViewMotor.SelectedRows
            MotorContribCheck = MotorContribCheck And Row.Cells("MotorContribution").Value = "Yes"
            MotorStarVDCheck = MotorStarVDCheck And Row.Cells("MotorVDCheck").Value = "Yes"
            If MotorContribCheck = False And MotorStarVDCheck = False Then Exit For
        Next
        MotorContributionCheckBoxCell.Checked = MotorContribCheck
        MotorStartVoltageDropCheckBoxCell.Checked = MotorStarVDCheck
    End Sub

    ''' <summary>
    ''' Single-flag version of the pattern for the voltage drop grid, also limited to _phase = 3.
    ''' </summary>
    Private Sub DataGridViewVDCheck_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridViewVD.SelectionChanged
        'uses the default object 
        If isInit Then
            Exit Sub
        End If

        If _phase <> 3 Then Exit Sub

        Dim UseSplitLimitVD As Boolean

        UseSplitLimitVD = True
        For Each Row As DataGridViewRow In DataGridViewVD.SelectedRows
            UseSplitLimitVD = UseSplitLimitVD And Row.Cells("VDUseSplitLimit").Value = "Yes"
            If UseSplitLimitVD = False Then Exit For
        Next
        VDUseSplitLimit.Checked = UseSplitLimitVD
    End Sub


    ''' <summary>
    ''' Selects every row on the active grid whose element matches the first selected row's element,
    ''' using the same rules as the kind criterion of FilterSelectSimilar. In arc flash mode rows
    ''' are ticked directly on the grid; otherwise the matches go to SetSelections at the end.
    ''' </summary>
    Private Sub SelectSimilarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectSimilarToolStripMenuItem.Click
        'used by elec and Arc flash grids
        If activeDg Is Nothing OrElse activeDg.SelectedRows.Count = 0 Then Exit Sub
        Dim selectedRow As DataGridViewRow = activeDg.SelectedRows(0)
        Dim selected As element = getElementFromRow(selectedRow.Index, activeDg)
        Dim toSelect As New List(Of Tree.TreeNode)

        ' under_set_selection is set before the grid selection is cleared, and it is not reset in
        ' this method.
        under_set_selection = True
        activeDg.ClearSelection()
        ' Only the arc flash grid re-selects the source row directly; the other grids get it back
        ' through toSelect.
        If _IsArcFlash Then
            selectedRow.Selected = True
        End If
        ' The source element goes first in toSelect and is added even when getElementFromRow
        ' returned Nothing.
        toSelect.Add(selected)

        If selected IsNot Nothing Then
            Dim allrowstoselect As New List(Of DataGridViewRow)
            Dim rowsToSelect As New List(Of DataGridViewRow) 'For some reason when the filters in the datagrid change the first time the row is selected the scrollbar is hidden and shown, using a sleep works but slows the data so this is a temp fix
            For Each row As DataGridViewRow In activeDg.Rows
                ' Reference comparison, so only the source row itself is skipped; another row that
                ' carries the same element is still tested.
                If row IsNot selectedRow Then
                    Dim rowElement As element = getElementFromRow(row.Index, activeDg)
                    Dim addIt As Boolean = False

                    ' Two db elements match only when kind, the switchboard flag, the split flag,
                    ' StreetLight, UnknownNet and _TransformerDC are all equal. If those agree,
                    ' the bus bar trunking system and section must also agree.
                    If TypeOf (selected) Is db AndAlso TypeOf (rowElement) Is db Then
                        Dim bothAreDB As Boolean = selected.kind = rowElement.kind AndAlso DirectCast(selected, db).isSwitchboard = DirectCast(rowElement, db).isSwitchboard AndAlso DirectCast(selected, db).isSplitDB = DirectCast(rowElement, db).isSplitDB
                        'Switchboard 

                        bothAreDB = bothAreDB AndAlso DirectCast(selected, db).StreetLight = DirectCast(rowElement, db).StreetLight AndAlso
                            DirectCast(selected, db).UnknownNet = DirectCast(rowElement, db).UnknownNet AndAlso
                            DirectCast(selected, db)._TransformerDC = DirectCast(rowElement, db)._TransformerDC
                        If bothAreDB Then
                            'last is to stop a bus bar changed 
                            bothAreDB = bothAreDB AndAlso DirectCast(selected, db).BusBarTrunkingSystem = DirectCast(rowElement, db).BusBarTrunkingSystem
                            bothAreDB = bothAreDB AndAlso DirectCast(selected, db).BusBarTrunkingSection = DirectCast(rowElement, db).BusBarTrunkingSection

                            addIt = bothAreDB
                        End If
                        If bothAreDB Then
                            allrowstoselect.Add(row)
                            addIt = True
                        End If
                    ElseIf rowElement IsNot Nothing AndAlso
                    selected.TreeNodeType = Tree.TreeNode.enumTreeNodeType.elementNode AndAlso
                    rowElement.TreeNodeType = Tree.TreeNode.enumTreeNodeType.elementNode AndAlso
                    selected.kind = rowElement.kind AndAlso
                    selected.SPD = rowElement.SPD Then
                        allrowstoselect.Add(row)
                        addIt = True
                    End If
                    If addIt Then
                        toSelect.Add(rowElement)
                        If _IsArcFlash Then
                            row.Selected = True
                        End If
                    End If
                End If
            Next
        End If
        ' Outside arc flash mode nothing is selected on the grid inside the loop, so the whole
        ' selection is applied in one SetSelections call.
        If Not _IsArcFlash Then
            'not working the best with arc flash as when selecting the arc row items and then select seem goes all loopy
            'This fix of selecting the items slow for screen update just seemed to work
            SetSelections(toSelect, activeDg, False)
        End If
    End Sub


    ''' <summary>
    ''' Records which grid opened the menu, so the menu item handlers can work on that grid through
    ''' activeDg.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        activeDg = DirectCast(CType(sender, ContextMenuStrip).SourceControl, DataGridView)
        ' The menu is cancelled when no grid is found, or when nothing is selected unless
        ' GlobalData.CircuitDetailsShowElementsWithWarnings is set. In that case it can open with
        ' zero selected rows, and the handlers that need a selection exit early.
        If activeDg Is Nothing OrElse (activeDg.SelectedRows.Count = 0 AndAlso Not GlobalData.CircuitDetailsShowElementsWithWarnings) Then
            e.Cancel = True 'If it is null cancel the operation otherwise menu will be displayed
        Else
            Dim cp As Point = Me.PointToClient(New Point(Cursor.Position.X, Cursor.Position.Y))
            activeDg.GetChildAtPoint(cp, GetChildAtPointSkip.None)
        End If
        ' The arc flash items and their separators appear only when the arc add-on is present and
        ' the menu was opened on the arc flash grid.
        PrintArcFlashLabelsToolStripMenuItem.Visible = _main.hasArcAddOn AndAlso activeDg Is DataGridViewArcFlash
        RefreshArcFlashCalculationsToolStripMenuItem.Visible = _main.hasArcAddOn AndAlso activeDg Is DataGridViewArcFlash
        ArcFlashSettingsToolStripMenuItem.Visible = _main.hasArcAddOn AndAlso activeDg Is DataGridViewArcFlash

        ToolStripSeparatorArc.Visible = _main.hasArcAddOn AndAlso activeDg Is DataGridViewArcFlash
        ToolStripSeparatorArcFlashSelectSimilar.Visible = _main.hasArcAddOn AndAlso activeDg Is DataGridViewArcFlash

        ' The load densities grid shows its own select-similar item in place of the general one
        ' and the select-from-schematic item.
        SelectSimilarDensityNamesToolStripMenuItem.Visible = activeDg Is DataGridViewLoadDensities
        SelectSimilarToolStripMenuItem1.Visible = Not activeDg Is DataGridViewLoadDensities
        SelectFromSchematicToolStripMenuItem.Visible = Not activeDg Is DataGridViewLoadDensities
    End Sub

    ''' <summary>
    ''' Selects every row of the active grid. Arc flash and load density rows are selected directly
    ''' on the grid; other grids gather their elements and hand them to SetSelections in one call.
    ''' Unlike the other menu handlers, this one does not test activeDg for Nothing.
    ''' </summary>
    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripMenuItem.Click


        under_set_selection = True
        Dim NewSelection As New List(Of Tree.TreeNode)
        For Each row As DataGridViewRow In activeDg.Rows
            ' _IsArcFlash is tested before the grid identity, so in arc flash mode every grid
            ' takes the direct-selection path.
            If _IsArcFlash Then
                row.Selected = True
            ElseIf activeDg Is DataGridViewLoadDensities Then
                row.Selected = True
            ElseIf row.Index >= 0 Then
                Dim n As Tree.TreeNode = getElementFromRow(row.Index, activeDg)
                If n IsNot Nothing Then
                    NewSelection.Add(n)
                End If
            End If
        Next
        If _IsArcFlash = False AndAlso Not activeDg Is DataGridViewLoadDensities Then
            SetSelections(NewSelection, activeDg, False)
        End If

    End Sub

    ''' <summary>
    ''' Opens the first selected row's element for editing: it selects the element's node in the
    ''' main tree, then switches the main tab control to the circuit edit page.
    ''' </summary>
    Private Sub EditToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditToolStripMenuItem.Click
        If activeDg Is Nothing OrElse activeDg.SelectedRows.Count = 0 Then Exit Sub
        Dim selectedRow As DataGridViewRow = activeDg.SelectedRows(0)
        Dim selected As element = getElementFromRow(selectedRow.Index, activeDg)

        _main.TreeView1.SelectedNode = selected
        _main.TabControl2.SelectedTab = _main.TabPageCircuitEdit
    End Sub

    ''' <summary>
    ''' Like Edit, but only selects the node in the main tree and leaves the current tab unchanged.
    ''' </summary>
    Private Sub SelectCircuitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectCircuitToolStripMenuItem.Click
        If activeDg Is Nothing OrElse activeDg.SelectedRows.Count = 0 Then Exit Sub
        Dim selectedRow As DataGridViewRow = activeDg.SelectedRows(0)
        Dim selected As element = getElementFromRow(selectedRow.Index, activeDg)

        _main.TreeView1.SelectedNode = selected
    End Sub

    ''' <summary>
    ''' Mirrors the protective device grid's six Yes/No columns, read by name, into their checkboxes
    ''' using the same AND accumulation and early exit.
    ''' </summary>
    Private Sub DataGridViewPD_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridViewPD.SelectionChanged
        'uses the default object 
        If isInit Then
            Exit Sub
        End If

        Dim additional As Boolean
        Dim hideKa As Boolean
        Dim hidePD As Boolean
        Dim afdd As Boolean
        Dim afddNR As Boolean
        Dim rcdNotReq As Boolean

        additional = True
        hideKa = True
        hidePD = True
        afdd = True
        afddNR = True
        rcdNotReq = True

        For Each row As DataGridViewRow In DataGridViewPD.SelectedRows
            hidePD = hidePD AndAlso row.Cells("HidePDdetails").Value = "Yes"
            additional = additional AndAlso row.Cells("RCDAdditionalProtection").Value = "Yes"
            hideKa = hideKa AndAlso row.Cells("HideKA").Value = "Yes"
            afdd = afdd AndAlso row.Cells("AFDD").Value = "Yes"
            afddNR = afddNR AndAlso row.Cells("AFDDNOTREQUIRED").Value = "Yes"
            rcdNotReq = rcdNotReq AndAlso row.Cells("RCDNOTREQUIRED").Value = "Yes"

            If additional = False AndAlso hideKa = False AndAlso hidePD = False AndAlso afdd = False AndAlso afddNR = False AndAlso rcdNotReq = False Then
                Exit For
            End If

        Next

        RCDAdditionalProrectionCheckBoxCell.Checked = additional
        HidePDCheckBoxCell.Checked = hidePD
        HideKACheckBoxCell.Checked = hideKa
        afddCheckBoxCell.Checked = afdd
        afddNotRCheckBoxCell.Checked = afddNR
        RCDNotRCheckBoxCell.Checked = rcdNotReq
    End Sub


    ''' <summary>
    ''' Mirrors the correction factor grid's three Yes/No columns into their checkboxes using the
    ''' same AND accumulation.
    ''' </summary>
    Private Sub DataGridViewCorrectionFactors_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridViewCorrectionFactors.SelectionChanged
        'uses the default object 
        If isInit Then
            Exit Sub
        End If

        Dim CuvCheck As Boolean
        Dim SimOverLc As Boolean
        Dim SimfxCg As Boolean

        CuvCheck = True
        SimOverLc = True
        SimfxCg = True

        For Each Row As DataGridViewRow In DataGridViewCorrectionFactors.SelectedRows
            CuvCheck = CuvCheck AndAlso Row.Cells("Cuv").Value = "Yes"
            SimOverLc = SimOverLc AndAlso Row.Cells("SimOverload").Value = "Yes"
            SimfxCg = SimfxCg AndAlso Row.Cells("FixedCg").Value = "Yes"
            If CuvCheck = False AndAlso SimOverLc = False AndAlso SimfxCg = False Then Exit For
        Next
        CuvCheckBoxCell.Checked = CuvCheck
        SimOverloadCheckBoxCell.Checked = SimOverLc
        FixedCgCheckBoxCell.Checked = SimfxCg
    End Sub


    ''' <summary>
    ''' Returns True only when compareto matches selected under criterion f. Every branch that finds
    ''' no match, and any value of f not listed, falls through to the final Return False. Apart from
    ''' fulldescriptionContains, which reads data, each criterion reads its fields from both
    ''' elements.
    ''' </summary>
    Public Function FilterSelectSimilar(ByVal f As EnumFilterSelectSimilarType, selected As element, ByVal compareto As element, Optional data As Object = Nothing) As Boolean
        If f = EnumFilterSelectSimilarType.kind Then
            ' Same db matching rules as the Select Similar handler. A db paired with a non-db
            ' falls through to the ElseIf and can still match on kind and SPD when both are
            ' element nodes.
            If TypeOf (selected) Is db AndAlso TypeOf (compareto) Is db Then
                Dim bothAreDB As Boolean = selected.kind = compareto.kind AndAlso DirectCast(selected, db).isSwitchboard = DirectCast(compareto, db).isSwitchboard AndAlso DirectCast(selected, db).isSplitDB = DirectCast(compareto, db).isSplitDB
                bothAreDB = bothAreDB AndAlso DirectCast(selected, db).StreetLight = DirectCast(compareto, db).StreetLight AndAlso
                        DirectCast(selected, db).UnknownNet = DirectCast(compareto, db).UnknownNet AndAlso
                        DirectCast(selected, db)._TransformerDC = DirectCast(compareto, db)._TransformerDC
                bothAreDB = bothAreDB AndAlso DirectCast(selected, db).BusBarTrunkingSystem = DirectCast(compareto, db).BusBarTrunkingSystem
                bothAreDB = bothAreDB AndAlso DirectCast(selected, db).BusBarTrunkingSection = DirectCast(compareto, db).BusBarTrunkingSection

                Return bothAreDB
            ElseIf selected.TreeNodeType = Tree.TreeNode.enumTreeNodeType.elementNode AndAlso
                compareto.TreeNodeType = Tree.TreeNode.enumTreeNodeType.elementNode AndAlso
                selected.kind = compareto.kind AndAlso
                selected.SPD = compareto.SPD Then
                Return True
            End If
        ElseIf f = EnumFilterSelectSimilarType.LoadWatts Then
            ' Only two element nodes are compared by watt; any other node type gives False.
            If selected.TreeNodeType = Tree.TreeNode.enumTreeNodeType.elementNode AndAlso
                compareto.TreeNodeType = Tree.TreeNode.enumTreeNodeType.elementNode Then
                Return selected.watt = compareto.watt
            End If
        ElseIf f = EnumFilterSelectSimilarType.cablecores Then
            ' The cable criteria share one rule: equal values match unless either side is a db
            ' with HideConductor set. For example, two elements with the same cable_core, where
            ' compareto is a db with HideConductor, give False.
            If selected.cable_core = compareto.cable_core Then
                Dim returnValue As Boolean = True
                If TypeOf (selected) Is db AndAlso DirectCast(selected, db).HideConductor Then
                    returnValue = False
                ElseIf TypeOf (compareto) Is db AndAlso DirectCast(compareto, db).HideConductor Then
                    returnValue = False
                End If
                Return returnValue
            End If
        ElseIf f = EnumFilterSelectSimilarType.cablesize Then
            If selected.s1 = compareto.s1 Then
                Dim returnValue As Boolean = True
                If TypeOf (selected) Is db AndAlso DirectCast(selected, db).HideConductor Then
                    returnValue = False
                ElseIf TypeOf (compareto) Is db AndAlso DirectCast(compareto, db).HideConductor Then
                    returnValue = False
                End If
                Return returnValue
            End If

        ElseIf f = EnumFilterSelectSimilarType.cablesizeAndcores Then

            ' Both size (s1) and cores must be equal before the HideConductor check applies.
            If selected.s1 = compareto.s1 AndAlso selected.cable_core = compareto.cable_core Then
                Dim returnValue As Boolean = True
                If TypeOf (selected) Is db AndAlso DirectCast(selected, db).HideConductor Then
                    returnValue = False
                ElseIf TypeOf (compareto) Is db AndAlso DirectCast(compareto, db).HideConductor Then
                    returnValue = False
                End If
                Return returnValue
            End If


        ElseIf f = EnumFilterSelectSimilarType.prefix Then

            ' An empty or missing prefix on compareto never matches, even when selected has the
            ' same empty prefix.
            If compareto.PlanPrefix IsNot Nothing AndAlso
                compareto.PlanPrefix.Length > 0 AndAlso
                selected.PlanPrefix = compareto.PlanPrefix Then
                Return True
            End If
        ElseIf f = EnumFilterSelectSimilarType.description Then
            ' As with prefix, an empty DescriptionNoPrefix on compareto never counts as a match.
            If compareto.DescriptionNoPrefix IsNot Nothing AndAlso
                compareto.DescriptionNoPrefix.Length > 0 AndAlso
                compareto.DescriptionNoPrefix = selected.DescriptionNoPrefix Then
                Return True
            End If
        ElseIf f = EnumFilterSelectSimilarType.fulldescriptionContains Then
            ' Ignores selected and looks for data, a String, anywhere in compareto's full
            ' Description, without regard to case. For example, "pump" matches "Fire Pump 2". When
            ' data is Nothing the result is False.
            If data IsNot Nothing Then
                If compareto.Description IsNot Nothing AndAlso
                compareto.Description.Length > 0 AndAlso
                compareto.Description.ToLower.Contains(DirectCast(data, String).ToLower) Then
                    Return True
                End If
            End If
        ElseIf f = EnumFilterSelectSimilarType.cpc_installation Then
            ' Plain equality with no HideConductor or node-type checks.
            If compareto.CPC_Installation = selected.CPC_Installation Then
                Return True
            End If
        ElseIf f = EnumFilterSelectSimilarType.installationmethod Then
            ' Installation method matching uses MethodDescription and the same HideConductor
            ' exclusion as the cable criteria.
            If selected.MethodDescription = compareto.MethodDescription Then
                Dim returnValue As Boolean = True
                If TypeOf (selected) Is db AndAlso DirectCast(selected, db).HideConductor Then
                    returnValue = False
                ElseIf TypeOf (compareto) Is db AndAlso DirectCast(compareto, db).HideConductor Then
                    returnValue = False
                End If
                Return returnValue
            End If
        ElseIf f = EnumFilterSelectSimilarType.cabletype Then
            ' Cable type matching compares CableActualCode and applies the HideConductor
            ' exclusion.
            If selected.CableActualCode = compareto.CableActualCode Then
                Dim returnValue As Boolean = True
                If TypeOf (selected) Is db AndAlso DirectCast(selected, db).HideConductor Then
                    returnValue = False
                ElseIf TypeOf (compareto) Is db AndAlso DirectCast(compareto, db).HideConductor Then
                    returnValue = False
                End If
                Return returnValue
            End If
        ElseIf f = EnumFilterSelectSimilarType.protectivedevice Then
            ' Both elements must use a protective device and share PDSCID. A db and a non-db are
            ' then rejected, so boards only match boards and circuits only match circuits.
            If selected.useCPD AndAlso compareto.useCPD AndAlso selected.PDSCID = compareto.PDSCID Then
                Dim returnValue As Boolean = True
                If TypeOf (selected) Is db AndAlso TypeOf (compareto) IsNot db Then
                    returnValue = False
                ElseIf TypeOf (selected) IsNot db AndAlso TypeOf (compareto) Is db Then
                    returnValue = False
                End If

                Return returnValue
            End If
        ElseIf f = EnumFilterSelectSimilarType.equipmenttag Then
            ' Plain equality of equipment tags.
            If selected.EqTag = compareto.eqtag Then
                Return True
            End If
        ElseIf f = EnumFilterSelectSimilarType.BoardLoadType Then
            ' Only two db elements can match here; any other pairing falls through to False.
            If TypeOf (selected) Is db AndAlso TypeOf (compareto) Is db Then
                ' The element-to-db assignments rely on implicit conversion, which the TypeOf test
                ' above guarantees will succeed.
                Dim selectedDB As db = selected
                Dim compareDB As db = compareto
                Dim returnValue As Boolean = False
                ' Both boards must allow spaces and agree on useDForPreDefineLoad. Two boards that
                ' agree on the load flag but where either one disallows spaces give False.
                If selectedDB.AllowSpaces AndAlso compareDB.AllowSpaces AndAlso selectedDB.useDForPreDefineLoad = compareDB.useDForPreDefineLoad Then
                    returnValue = True
                End If
                Return returnValue
            End If
        End If
        ' Shared fall-through for every criterion that found no match.
        Return False

    End Function


End Class
