' Handles a click on a column's header button in the load grid and applies one new value to every
' selected board or final circuit at once. The clicked column's index decides which editor is
' opened (kind selector, value selector, equipment-tag templates, display options or notes) and
' which property of each node is written. All writes happen inside one undo step, with schematic
' redraw (and layout, except for the amps column) suspended. After the writes the method
' recalculates, saves, re-selects the tree node and restores the grid selection. It then reports
' any boards or BESS circuits whose value was refused.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.FinalCircuits
Imports ElectricalOMCommon.Tree

Partial Public Class CircuitDetailsDataGrids
    Inherits UserControl

    ''' <summary>
    ''' Everything hinges on the ColumnIndex of the header cell that raised the event. The same
    ''' index is tested three times: to collect nodes, to build the editor, and to apply the result
    ''' to each node.
    ''' </summary>
    Private Sub SetLoads(sender As Object, e As DataGridViewButtonHeaderCellEventArgs)
        Dim MYPLDataGridView As DataGridView = Me.DataGridViewLoad
        ' The sender is the header button cell itself, not the grid, so its ColumnIndex identifies
        ' the column being edited.
        Dim CircuitDetailsDataGridView As DatagridViewButtonHeaderCell = CType(sender, DatagridViewButtonHeaderCell)

        Dim AllTreeNodes As New List(Of TreeNode)
        Dim ApplyToAll As Boolean = False
        ' Each selected row is mapped to its tree node through getElementFromRow. Rows with a
        ' negative index and rows that map to Nothing are skipped.
        For Each Record As DataGridViewRow In MYPLDataGridView.SelectedRows
            If Record.Index >= 0 Then
                Dim e_ As TreeNode = getElementFromRow(Record.Index, MYPLDataGridView)
                If e_ IsNot Nothing Then
                    AllTreeNodes.Add(e_)
                    ' ApplyToAll becomes True as soon as any one node qualifies: a final circuit
                    ' in any column, or any node in column 9, 13 or 14. It is never reset to False
                    ' inside the loop.
                    If e_.TreeNodeType = TreeNode.EnumTreeNodeType.FinalCircuit OrElse CircuitDetailsDataGridView.ColumnIndex = 9 OrElse CircuitDetailsDataGridView.ColumnIndex = 13 OrElse CircuitDetailsDataGridView.ColumnIndex = 14 Then
                        ApplyToAll = True
                    ElseIf e_.TreeNodeType = TreeNode.EnumTreeNodeType.Board OrElse CircuitDetailsDataGridView.ColumnIndex = ListButtonWidth OrElse CircuitDetailsDataGridView.ColumnIndex = CableIDIconSize Then
                        ApplyToAll = True
                    End If

                End If
            End If
        Next

        If ApplyToAll Then
            ' Only one of these editor results is filled, depending on the column. The test before
            ' applying treats a non-Nothing value as the signal that the user confirmed a change.
            Dim EqTagName As String = Nothing
            Dim eqTAgcolor As Integer
            Dim NewType As ValueSelectorForCircuitDetails = Nothing
            Dim FinalKind As FinalCircuitType = Nothing
            Dim OtherKindID As Integer? = Nothing
            Dim DisplayOptions As CircuitDisplayOptions = Nothing
            Dim NewNotes As String = Nothing

            ' The kind selector is shown right away; FinalKind stays Nothing unless the user
            ' presses OK and picks a kind. The value selectors built below are not shown here but
            ' inside the apply condition.
            If CircuitDetailsDataGridView.ColumnIndex = 3 Then
                Dim FinalCircuitSelector As New FinalCircuitKindSelector
                FinalCircuitSelector._type = _phase
                FinalCircuitSelector._main = _main
                If FinalCircuitSelector.ShowDialog(Me) = DialogResult.OK Then
                    If FinalCircuitSelector.Kind IsNot Nothing Then
                        FinalKind = FinalCircuitSelector.Kind
                        OtherKindID = FinalCircuitSelector.OTHERKind_ID
                    End If
                End If
                ' The form's _main reference is set back to Nothing before disposal, whether or
                ' not the dialog was confirmed.
                FinalCircuitSelector._main = Nothing
                FinalCircuitSelector.Dispose()
            ElseIf CircuitDetailsDataGridView.ColumnIndex = 4 Then
                NewType = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Watts, Nothing)
            ElseIf CircuitDetailsDataGridView.ColumnIndex = 5 Then
                NewType = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Amps, Nothing)
            ElseIf CircuitDetailsDataGridView.ColumnIndex = 6 Then
                NewType = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Points, Nothing)
            ElseIf CircuitDetailsDataGridView.ColumnIndex = 7 Then
                NewType = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Cosφ, Nothing)
            ElseIf CircuitDetailsDataGridView.ColumnIndex = 8 Then
                NewType = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Harmonic, Nothing)
            ElseIf CircuitDetailsDataGridView.ColumnIndex = 9 Then
                NewType = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Diversity, Nothing)
                ' When at least one selected node is a board, the diversity editor's minimum is
                ' raised to 0.01. The same limit then applies to final circuits selected alongside
                ' it.
                If AllTreeNodes.Any(Function(s) s.TreeNodeType = TreeNode.EnumTreeNodeType.Board) Then
                    NewType.DiversityMinimum = 0.01
                End If
            ElseIf CircuitDetailsDataGridView.ColumnIndex = 14 Then
                Dim templateSelector As EquipmentTagTemplates = New EquipmentTagTemplates
                ' EqTagName stays Nothing when the dialog is cancelled, which later blocks the
                ' apply step. With OK but no node chosen it becomes "", so confirmed-but-empty
                ' still applies and writes an empty tag to every node.
                If templateSelector.ShowDialog(Me) = DialogResult.OK Then
                    If templateSelector.TreeView1.SelectedNode Is Nothing Then
                        EqTagName = ""
                    Else
                        ' Tag is read through late binding as an element with attributes. A
                        ' template without a Color attribute gets black as an ARGB integer.
                        EqTagName = templateSelector.TreeView1.SelectedNode.Tag.Attribute("Name").Value
                        If templateSelector.TreeView1.SelectedNode.Tag.Attribute("Color") IsNot Nothing Then
                            eqTAgcolor = templateSelector.TreeView1.SelectedNode.Tag.Attribute("Color").Value
                        Else
                            eqTAgcolor = System.Drawing.Color.Black.ToArgb()
                        End If
                    End If
                End If
                templateSelector.Dispose()
            ElseIf CircuitDetailsDataGridView.ColumnIndex = 15 Then
                NewType = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.BoardLoadType, Nothing)
            ElseIf CircuitDetailsDataGridView.ColumnIndex = ListButtonWidth Then
                DisplayOptions = New CircuitDisplayOptions
                ' Under the SAES regulation the two Zs checkboxes are hidden. Their Checked values
                ' are still copied onto every node below.
                If CoreRegulation = GlobalData.EnumCoreRegulation.SAES Then
                    DisplayOptions.CheckBoxZs.Visible = False
                    DisplayOptions.CheckBoxZs80.Visible = False
                End If
            ElseIf CircuitDetailsDataGridView.ColumnIndex = 18 Then
                NewType = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Text, Nothing)
            ElseIf CircuitDetailsDataGridView.ColumnIndex = 19 Then
                ' The notes dialog is prefilled from the first selected node only, and only if
                ' that node is an element. The text confirmed there is then written to every
                ' selected final circuit and board.
                If AllTreeNodes.Count > 0 Then
                    If TypeOf AllTreeNodes.Item(0) Is element Then
                        Dim notesForm = New Notes
                        notesForm.FromCircuitDetails = True
                        notesForm.CheckBox1.Visible = False
                        notesForm.TextBox1.Text = CType(AllTreeNodes.Item(0), element).Notes
                        If notesForm.ShowDialog(Me) = DialogResult.OK Then
                            NewNotes = notesForm.TextBox1.Text
                        End If
                        notesForm.Dispose()
                    End If
                End If
            ElseIf CircuitDetailsDataGridView.ColumnIndex = 20 Then
                NewType = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Text, Nothing)
            ElseIf CircuitDetailsDataGridView.ColumnIndex = 21 Then
                NewType = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Text, Nothing)

            End If

            ' AndAlso binds tighter than OrElse, so this reads as five alternatives. The NewType
            ' and DisplayOptions dialogs are opened inside the test itself, and each only when no
            ' earlier alternative is already True. The NewType dialog also needs at least one
            ' node. Column 3 needs a chosen FinalKind; tags and notes only need a non-Nothing
            ' result.
            If (AllTreeNodes.Count > 0 AndAlso EqTagName IsNot Nothing) OrElse AllTreeNodes.Count > 0 AndAlso NewType IsNot Nothing AndAlso NewType.ShowDialog(Me) = DialogResult.OK OrElse (CircuitDetailsDataGridView.ColumnIndex = 3 AndAlso FinalKind IsNot Nothing) OrElse DisplayOptions IsNot Nothing AndAlso DisplayOptions.ShowDialog(Me) = DialogResult.OK OrElse Not NewNotes Is Nothing Then
                ' Any wait form still visible is closed first, so ShowWaitForm always opens a
                ' fresh one.
                If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
                _MainForm.SplashScreenManager1.ShowWaitForm()

                _main.Cursor = Cursors.WaitCursor

                ' Both GUIDs are replaced by the tokens that DisableRedraw and DisableLayout
                ' return. Those tokens must be handed back to EnableRedraw and EnableLayout after
                ' the loop.
                Dim gguid As Guid = Guid.NewGuid()
                Dim ggguid As Guid = Guid.NewGuid()

                gguid = _main.__schematics_control._ptr_root.DisableRedraw()
                ' Layout is suspended for every column except 5. The matching EnableLayout call
                ' uses the same condition, so ggguid is only passed back when it came from
                ' DisableLayout.
                If CircuitDetailsDataGridView.ColumnIndex <> 5 Then ggguid = _main.__schematics_control._ptr_root.DisableLayout()
                ' The value returned by BeginUndo is kept in count and passed to EndUndo after the
                ' loop. This groups all per-node writes into one undo entry.
                Dim count As Integer = _main.BeginUndo("Circuit details load edit", True, False)
                ' ColonsNotChanged collects BESS circuits whose new rating was refused.
                ' DiversityNotChanged collects boards whose predefined load failed
                ' BoardPredefinedLoadFits. Each list feeds its own warning at the end.
                Dim ColonsNotChanged As New List(Of String)
                Dim DiversityNotChanged As New List(Of String)
                ' Every collected TreeNode is iterated as an element. Boards take the first branch
                ' and every other node type takes the final-circuit branch.
                For Each CB_element As element In AllTreeNodes
                    If CB_element IsNot Nothing Then

                        PDimportFunctions.SetWaitFormText("Applying:" & CB_element.Description)

                        If CB_element.TreeNodeType = TreeNode.EnumTreeNodeType.Board Then

                            ' Watts on a board are turned into a predefined load per phase. This
                            ' only happens when useDForPreDefineLoad is 1 and the board allows
                            ' spaces; other boards are left untouched.
                            If CircuitDetailsDataGridView.ColumnIndex = 4 Then

                                Dim cb As db = CType(CB_element, db)
                                If cb.useDForPreDefineLoad = 1 AndAlso cb.AllowSpaces Then
                                    ' Divider starts at the board's type. A type 1 board with PhPh
                                    ' above 0 uses 2 instead, so its load is split over two
                                    ' phases.
                                    Dim Divider As Integer = CType(cb, element).type
                                    If CType(cb, element).PhPh > 0 AndAlso CType(cb, element).type = 1 Then Divider = 2
                                    ' The largest of the three phase power factors is used as the
                                    ' divisor. A zero on all three would make the division below
                                    ' produce infinity.
                                    Dim PF As Double = Math.Max(CType(cb, element).PF_L1,
                                                                Math.Max(CType(cb, element).PF_L2,
                                                                         CType(cb, element).PF_L3))
                                    ' Example: 6000 W on a type 3 board with a largest PF of 0.8
                                    ' gives 6000 / 0.8 / 3 / 1000 = 2.5 for each phase.
                                    Dim newVal As Double = ((NewType.getValue(Nothing)) / PF / Divider) / 1000
                                    ' A value that fails BoardPredefinedLoadFits leaves the board
                                    ' unchanged. The board's description is recorded and the loop
                                    ' moves on to the next node.
                                    If BoardPredefinedLoadFits(cb, newVal) = False Then
                                        DiversityNotChanged.Add(cb.Description)
                                        Continue For
                                    End If
                                    ' A phase gets the value when the board is type 3, when its
                                    ' PhPh flag for that phase is set, or when its colour matches
                                    ' that phase (Sienna L1, Black L2, Gray L3). Every other phase
                                    ' is set to 0.
                                    cb.PreDefineLoad_L1_Prop = If(CB_element.type = 3 OrElse CB_element.PhPhHasL1 OrElse CB_element.Color = Color.Sienna, newVal, 0)
                                    cb.PreDefineLoad_L2_Prop = If(CB_element.type = 3 OrElse CB_element.PhPhHasL2 OrElse CB_element.Color = Color.Black, newVal, 0)
                                    cb.PreDefineLoad_L3_Prop = If(CB_element.type = 3 OrElse CB_element.PhPhHasL3 OrElse CB_element.Color = Color.Gray, newVal, 0)
                                    cb.PreDefineLoad_TmpForPhPh = -1
                                End If

                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 5 Then

                                Dim cb As db = CType(CB_element, db)
                                If cb.useDForPreDefineLoad = 1 AndAlso cb.AllowSpaces Then
                                    ' Amps are multiplied by VoltsPhase and divided by 1000 before
                                    ' the fit check and the write. Example: 10 A at 230 V gives
                                    ' 2.3 per phase.
                                    Dim newVal As Double = NewType.getValue(Nothing)
                                    ' A value of zero or below skips both the fit check and the
                                    ' write, so the board keeps its current predefined load.
                                    If newVal > 0 AndAlso BoardPredefinedLoadFits(cb, newVal * CB_element.VoltsPhase / 1000) = False Then
                                        DiversityNotChanged.Add(cb.Description)
                                        Continue For
                                    End If
                                    If newVal > 0 Then
                                        newVal = newVal * CB_element.VoltsPhase / 1000
                                        cb.PreDefineLoad_L1_Prop = If(CB_element.type = 3 OrElse CB_element.PhPhHasL1 OrElse CB_element.Color = Color.Sienna, newVal, 0)
                                        cb.PreDefineLoad_L2_Prop = If(CB_element.type = 3 OrElse CB_element.PhPhHasL2 OrElse CB_element.Color = Color.Black, newVal, 0)
                                        cb.PreDefineLoad_L3_Prop = If(CB_element.type = 3 OrElse CB_element.PhPhHasL3 OrElse CB_element.Color = Color.Gray, newVal, 0)
                                        cb.PreDefineLoad_TmpForPhPh = -1
                                    End If
                                End If

                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 7 Then
                                Dim cb As db = CType(CB_element, db)
                                If cb.useDForPreDefineLoad = 1 AndAlso cb.AllowSpaces Then
                                    Dim newVal As Double = NewType.getValue(Nothing)
                                    ' Only power factors above 0 and up to 1 are written, using
                                    ' the same per-phase selection as the loads. Any other value
                                    ' leaves the board unchanged.
                                    If newVal > 0 AndAlso newVal <= 1 Then
                                        cb.PreDefinePF_L1_Prop = If(CB_element.type = 3 OrElse CB_element.PhPhHasL1 OrElse CB_element.Color = Color.Sienna, newVal, 0)
                                        cb.PreDefinePF_L2_Prop = If(CB_element.type = 3 OrElse CB_element.PhPhHasL2 OrElse CB_element.Color = Color.Black, newVal, 0)
                                        cb.PreDefinePF_L3_Prop = If(CB_element.type = 3 OrElse CB_element.PhPhHasL3 OrElse CB_element.Color = Color.Gray, newVal, 0)
                                        cb.PreDefineLoad_TmpForPhPh = -1
                                    End If
                                End If
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 9 Then
                                Dim cb As db = CType(CB_element, db)
                                ' Diversity is only written to boards that allow it. A type 3
                                ' board gets the value on all three phases; otherwise only the
                                ' phase matching the board's colour is set.
                                If cb.AllowDiversity Then
                                    If CB_element.type = 3 Then
                                        cb.DF_L1_forUndo = NewType.getValue(Nothing)
                                        cb.DF_L2_forUndo = NewType.getValue(Nothing)
                                        cb.DF_L3_forUndo = NewType.getValue(Nothing)
                                    ElseIf CB_element.Color = Color.Sienna Then
                                        cb.DF_L1_forUndo = NewType.getValue(Nothing)
                                    ElseIf CB_element.Color = Color.Black Then
                                        cb.DF_L2_forUndo = NewType.getValue(Nothing)
                                    ElseIf CB_element.Color = Color.Gray Then
                                        cb.DF_L3_forUndo = NewType.getValue(Nothing)
                                    End If
                                End If
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 14 Then
                                CB_element.EqTag = EqTagName
                                CB_element.EqTagColor = eqTAgcolor
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 15 Then
                                ' Only negative results are skipped here. The comparison runs on
                                ' an Object, so it is resolved at run time against whatever
                                ' getValue returns.
                                If CType(CB_element, db).AllowSpaces() Then
                                    Dim newLoadType As Object
                                    newLoadType = NewType.getValue(Nothing)
                                    If newLoadType >= 0 Then CType(CB_element, db).useDForPreDefineLoadProp = newLoadType
                                End If
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = ListButtonWidth Then
                                ' The flag is held True while the nine display flags are copied.
                                ' After it is cleared, GeneralDescription is called once on the
                                ' node's Tag.
                                CB_element._disableGeneralDiscrChange = True
                                CB_element.ShowIb = DisplayOptions.CheckBoxIb.Checked
                                CB_element.ShowKVA = DisplayOptions.CheckBoxKVA.Checked
                                CB_element.ShowPf = DisplayOptions.CheckBoxPf.Checked
                                CB_element.ShowWatts = DisplayOptions.CheckBoxWatts.Checked
                                CB_element.ShowZs = DisplayOptions.CheckBoxZs.Checked
                                CB_element.ShowZs80 = DisplayOptions.CheckBoxZs80.Checked
                                CB_element.ShowPFC = DisplayOptions.CheckBoxPFC.Checked
                                CB_element.ShowLEV = DisplayOptions.CheckBoxLEV.Checked
                                CB_element.ShowAsSingleLine = DisplayOptions.CheckBoxSingleLine.Checked
                                CB_element._disableGeneralDiscrChange = False
                                CB_element.Tag.GeneralDescription()
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 18 Then
                                ' When the circuit editor is currently showing this same board,
                                ' the new premises description is also copied into its description
                                ' text box.
                                Dim res = CType(CB_element, db).PremisesSettings
                                res.PremisesTypeDescription = NewType.getValue(Nothing)
                                If _main.DBCircuitEditor1.this Is CB_element Then
                                    _main.DBCircuitEditor1.SystemDetailsControl1.TextBoxDescription.Text = CType(CB_element, db).PremisesSettings.PremisesTypeDescription
                                End If

                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 19 Then
                                ' NewNotes is non-Nothing only when the notes dialog was
                                ' confirmed. Only final circuits and boards receive it.
                                If NewNotes IsNot Nothing Then
                                    If CB_element.TreeNodeType = TreeNode.EnumTreeNodeType.FinalCircuit OrElse CB_element.TreeNodeType = TreeNode.EnumTreeNodeType.Board Then
                                        CB_element.NotesProperty = NewNotes
                                    End If
                                End If
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 20 Then
                                Dim parsedValue As Double
                                ' The text value must parse as a Double and be zero or more.
                                ' Otherwise the board's fault level is left as it was. Column 21
                                ' applies the same rule to BoardRMS1sUndo.
                                If Double.TryParse(NewType.getValue(Nothing), parsedValue) AndAlso parsedValue >= 0 Then
                                    CType(CB_element, db).BoardFaultLevelUndo = parsedValue
                                End If
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 21 Then
                                Dim parsedValue As Double
                                If Double.TryParse(NewType.getValue(Nothing), parsedValue) AndAlso parsedValue >= 0 Then
                                    CType(CB_element, db).BoardRMS1sUndo = parsedValue
                                End If
                            End If

                        Else
                            ' This branch covers every node that is not a board. FinalKind can
                            ' only be non-Nothing here when column 3's selector was confirmed.
                            If CircuitDetailsDataGridView.ColumnIndex = 3 Then
                                Dim shouldChangeKind = True
                                ' The parent board limits the choice of kind. Under a motor
                                ' starter only motor kinds are accepted; under a street light only
                                ' kinds whose diversity category is None. A refused circuit keeps
                                ' its kind.
                                If CType(CB_element.Parent, db).IsMotorStarter AndAlso Not FinalKind.IsMotor Then
                                    shouldChangeKind = False
                                ElseIf CType(CB_element.Parent, db).StreetLight AndAlso FinalKind.DiversityCategory <> FinalCircuitType.EnumDiversityCategories.None Then
                                    shouldChangeKind = False
                                End If
                                If shouldChangeKind Then
                                    ' The kind is written first; OtherKindID is then applied to
                                    ' only one of the two secondary targets.
                                    Dim newkind As Integer = FinalKind.ID
                                    CB_element.kind = newkind
                                    ' When LocalRegME is set and valvanix_row exists, that row takes
                                    ' OtherKindID and the AS/NZS path is skipped.
                                    If OtherKindID IsNot Nothing Then
                                        If _main.Options.LocalRegME AndAlso Not CB_element.valvanix_row Is Nothing Then
                                            CB_element.valvanix_row.ID_Load = OtherKindID
                                        ElseIf IsASNZS3000() Then
                                            CB_element.ASNZSLoadTypeID = OtherKindID
                                            Dim extras = CB_element.ASNZSExtraPoints
                                            If extras IsNot Nothing Then
                                                If extras.Any(Function(s) s.ID = OtherKindID) Then
                                                    ' An extra point of the newly selected load type is dropped, as the
                                                    ' editor saves none for the selected type. An empty remainder is stored as Nothing
                                                    ' rather than an empty array.
                                                    Dim remaining = extras.Where(Function(s) s.ID <> OtherKindID).ToArray
                                                    CB_element.ASNZSExtraPoints = If(remaining.Length = 0, Nothing, remaining)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 4 Then
                                Dim newval As Double = NewType.getValue(Nothing)
                                ' Values of zero or below are only accepted for spare circuits.
                                If newval > 0 OrElse CB_element.TypeElement.IsSpare Then
                                    ' BESS circuits take the rating through
                                    ' SetBESSRatingWattsPerPoint. A False result records the
                                    ' circuit's description for the BESS warning.
                                    If CB_element.IsBESS Then
                                        If CB_element.SetBESSRatingWattsPerPoint(newval) = False Then
                                            ColonsNotChanged.Add(CB_element.Description)
                                        End If
                                    Else
                                        ' Circuits with SPD set keep their watts.
                                        If CB_element.SPD = False Then CB_element.watt = newval
                                    End If
                                End If
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 5 Then
                                Dim newval As Double = NewType.getValue(Nothing)
                                Dim OK As Boolean = False
                                ' Non-SPD circuits qualify when the value is above zero or the
                                ' circuit is spare; OK stays False otherwise.
                                If newval > 0 OrElse CB_element.TypeElement.IsSpare Then
                                    OK = Not CB_element.SPD
                                End If
                                If OK Then
                                    ' Watts are rebuilt from amps as amps × pf × voltage ×
                                    ' efficiency. Efficiency stays 1.0 unless the circuit's type
                                    ' is a motor.
                                    Dim _phase = CB_element.VoltsPhase
                                    Dim _VoltsThreePhase = CB_element.VoltsThreePhase
                                    Dim _pf = CB_element.pf
                                    Dim _eff = 1.0
                                    If CB_element.TypeElement IsNot Nothing Then
                                        If CB_element.TypeElement.IsMotor Then
                                            _eff = CB_element.MotorEfficiency
                                        End If
                                    End If
                                    If CB_element.IsBESS Then
                                        If CB_element.SetBESSRatingAmpsPerPoint(newval) = False Then
                                            ColonsNotChanged.Add(CB_element.Description)
                                        End If
                                    Else
                                        ' Type 1 uses the phase voltage, and split-phase doubles
                                        ' it. Example: 10 A, pf 0.9, 230 V, efficiency 1 gives
                                        ' 2070; three-phase at 400 V gives 10 × 0.9 × 400 × √3 ≈
                                        ' 6235.38, before MyRound(…, 2).
                                        If CB_element.type = 1 Then
                                            CB_element.watt = MyRound(newval * _pf * _phase * _eff, 2)
                                        ElseIf CB_element.TypeElement IsNot Nothing AndAlso CB_element.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.SplitPhase Then
                                            CB_element.watt = MyRound(newval * _pf * _phase * 2 * _eff, 2)
                                        Else
                                            CB_element.watt = MyRound(newval * _pf * _VoltsThreePhase * Math.Sqrt(3) * _eff, 2)
                                        End If
                                    End If
                                End If
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 6 Then
                                ' The value is assigned without any range check of its own.
                                CB_element.num = NewType.getValue(Nothing)
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 7 Then
                                ' With CheckBoxSameAmps ticked, the amps per point are read before
                                ' pf changes. Watts are then recalculated from those amps and the
                                ' new pf, so the current stays the same while the power follows
                                ' the power factor.
                                If NewType.CheckBoxSameAmps.Checked Then
                                    Dim amps = CB_element.getAmpsPerPoint
                                    Dim _phase = CB_element.VoltsPhase
                                    Dim _VoltsThreePhase = CB_element.VoltsThreePhase
                                    Dim newval As Double = NewType.getValue(Nothing)
                                    Dim eff As Double = 1.0
                                    If CB_element.TypeElement IsNot Nothing Then
                                        If CB_element.TypeElement.IsMotor Then
                                            eff = CB_element.MotorEfficiency
                                        End If
                                    End If
                                    ' The voltage choice matches the amps column: phase voltage
                                    ' for type 1, twice it for split-phase, otherwise three-phase
                                    ' voltage × √3.
                                    If CB_element.type = 1 Then
                                        CB_element.watt = MyRound(amps * newval * _phase * eff, 2)
                                    ElseIf CB_element.TypeElement IsNot Nothing AndAlso CB_element.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.SplitPhase Then
                                        CB_element.watt = MyRound(amps * newval * _phase * 2 * eff, 2)
                                    Else
                                        CB_element.watt = MyRound(amps * newval * _VoltsThreePhase * Math.Sqrt(3) * eff, 2)

                                    End If
                                    ' pf is assigned only after watt. Both branches end with the
                                    ' same pf value.
                                    CB_element.pf = NewType.getValue(Nothing)
                                Else
                                    CB_element.pf = NewType.getValue(Nothing)
                                End If

                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 8 Then
                                CB_element.Harmonic = NewType.getValue(Nothing)
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 9 Then
                                ' For final circuits the diversity value goes to dfSaved, with no
                                ' check for AllowDiversity.
                                CB_element.dfSaved = NewType.getValue(Nothing)
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 14 Then
                                CB_element.EqTag = EqTagName
                                CB_element.EqTagColor = eqTAgcolor
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = ListButtonWidth Then
                                ' Same pattern as for boards: the flag is held True while the
                                ' display flags are copied, then GeneralDescription is called
                                ' once. This branch also copies CheckBoxDIb into ShowDIb.
                                CB_element._disableGeneralDiscrChange = True
                                CB_element.ShowIb = DisplayOptions.CheckBoxIb.Checked
                                CB_element.ShowKVA = DisplayOptions.CheckBoxKVA.Checked
                                CB_element.ShowPf = DisplayOptions.CheckBoxPf.Checked
                                CB_element.ShowWatts = DisplayOptions.CheckBoxWatts.Checked
                                CB_element.ShowZs = DisplayOptions.CheckBoxZs.Checked
                                CB_element.ShowZs80 = DisplayOptions.CheckBoxZs80.Checked
                                CB_element.ShowPFC = DisplayOptions.CheckBoxPFC.Checked
                                CB_element.ShowLEV = DisplayOptions.CheckBoxLEV.Checked
                                CB_element.ShowDIb = DisplayOptions.CheckBoxDIb.Checked
                                CB_element.ShowAsSingleLine = DisplayOptions.CheckBoxSingleLine.Checked
                                CB_element._disableGeneralDiscrChange = False
                                CB_element.Tag.GeneralDescription()
                            ElseIf CircuitDetailsDataGridView.ColumnIndex = 19 Then
                                If NewNotes IsNot Nothing Then
                                    If CB_element.TreeNodeType = TreeNode.EnumTreeNodeType.FinalCircuit OrElse CB_element.TreeNodeType = TreeNode.EnumTreeNodeType.Board Then
                                        CB_element.NotesProperty = NewNotes
                                    End If
                                End If
                            End If
                        End If

                    End If
                Next
                ' EndUndo runs with the count from BeginUndo, even for nodes that were refused or
                ' skipped.
                _main.EndUndo(count)
                ' BypasCircuitDetails is True only while the recalculation, save and tree
                ' re-selection run, and is cleared straight afterwards.
                _main.BypasCircuitDetails = True
                _main.updatecalcs(False)
                _main.is_save()
                ' Re-raising AfterSelect for the node already selected refreshes the main form's
                ' views with the recalculated values.
                _main.TreeView1_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(_main.TreeView1.SelectedNode))
                _main.BypasCircuitDetails = False
                ' Layout and redraw are restored in the reverse order they were suspended, each
                ' with its own token. Redraw also gets True as its second argument.
                If CircuitDetailsDataGridView.ColumnIndex <> 5 Then _main.__schematics_control._ptr_root.EnableLayout(ggguid)
                _main.__schematics_control._ptr_root.EnableRedraw(gguid, True)
                ' The edited nodes are selected again in the load grid once the recalculation has
                ' finished.
                SetSelections(AllTreeNodes, MYPLDataGridView, False)

                If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
                _main._schematics_control._ptr_root._force_call_garbage_collector()
                _main.Cursor = Cursors.Default
                ' Each warning lists at most 15 names and adds "..." when more were refused.
                ' Example: 18 refused circuits show 15 names followed by "...".
                If ColonsNotChanged.Count > 0 Then
                    System.Windows.Forms.MessageBox.Show("The discharge load of a BESS may not be under its charging load. Not changed:" & vbCrLf & vbCrLf & String.Join(vbCrLf, ColonsNotChanged.Take(15)) & If(ColonsNotChanged.Count > 15, vbCrLf & "...", ""), "BESS", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                If DiversityNotChanged.Count > 0 Then
                    System.Windows.Forms.MessageBox.Show("The predefined load is beyond the board editor's range. Not changed:" & vbCrLf & vbCrLf & String.Join(vbCrLf, DiversityNotChanged.Take(15)) & If(DiversityNotChanged.Count > 15, vbCrLf & "...", ""), "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
            ' A cell's list probes the selector without showing it (DialogResult stays None) and
            ' disposes it itself once it has read the entries.
            If NewType IsNot Nothing AndAlso NewType.DialogResult <> DialogResult.None Then NewType.Dispose()
            ' DisplayOptions is disposed whether or not its dialog was confirmed.
            If DisplayOptions IsNot Nothing Then DisplayOptions.Dispose()

        End If
    End Sub


End Class
