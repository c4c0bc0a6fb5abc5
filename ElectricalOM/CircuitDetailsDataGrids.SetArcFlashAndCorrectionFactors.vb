' Applies one value to many selected grid rows at once when a button header cell is clicked, for
' the arc flash grid and the correction factor grid. Each handler collects the selected rows that
' resolve to an element, picks a ValueSelectorForCircuitDetails mode from the clicked column
' index, and shows it modally. On OK it suspends schematic redraw and layout, opens an undo step,
' and writes the value into every selected row's element. It then closes the undo step, saves,
' refreshes the views and restores the row selection and scroll position. The tokens from
' DisableRedraw and DisableLayout, and the index from BeginUndo, must be handed back to
' EnableRedraw, EnableLayout and EndUndo, so those calls stay paired.
Imports ElectricalOMCommon

Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Arc flash bulk edit. It does nothing while _under_pop_arcflash is set, or when the clicked
    ''' column has no selector. Each edited ArcCalc is cloned, changed and assigned back to the slot
    ''' the row stands for. The changed elements are then sent to ArcFlashSchematic, and the grid is
    ''' rebuilt by popArcFlashCircuits.
    ''' </summary>
    Private Sub SetArcFlash(sender As Object, e As DataGridViewButtonHeaderCellEventArgs)
        If Not _under_pop_arcflash Then
            With DataGridViewArcFlash
                Dim sender_header = CType(sender, DatagridViewButtonHeaderCell)
                ' Holds only the indexes of rows that resolve to an element. It decides whether
                ' the dialog is shown at all, and it is used to reselect the same rows after the
                ' grid is rebuilt.
                Dim SelectedRows As New List(Of Integer)
                For Each row As DataGridViewRow In .SelectedRows
                    Dim rw = row.Index
                    ' Negative row indexes are skipped, so getElementFromRow and
                    ' rowArcCalcIncomerDic are only asked about real grid rows.
                    If rw >= 0 Then
                        Dim element1 = getElementFromRow(rw, DataGridViewArcFlash)
                        If element1 IsNot Nothing Then
                            SelectedRows.Add(rw)
                        End If
                    End If
                Next
                Dim f As ValueSelectorForCircuitDetails = Nothing
                ' Column 6 opens the working distance selector, 9 the study standard, 13 the
                ' short-circuit scenario (the only mode given _main) and 14 the disconnection
                ' device. Any other column leaves f as Nothing, so the click does nothing.
                If sender_header.ColumnIndex = 6 Then
                    f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.ArcWorkingDist, Nothing)
                ElseIf sender_header.ColumnIndex = 9 Then
                    ' In DC mode no standard selector is built, so a click on column 9 leaves f as
                    ' Nothing and nothing is edited.
                    If Not _IsDC Then
                        f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.ArcStandard, Nothing)
                        ' Only the first selected row is checked to preset the standard list. When
                        ' its ArcCalc already uses IEEE 1584-2018, the selector starts on entry 0.
                        If DataGridViewArcFlash.SelectedRows.Count > 0 Then
                            Dim element1 = getElementFromRow(DataGridViewArcFlash.SelectedRows(0).Index, DataGridViewArcFlash)
                            Dim incomer As ArcCalc.EnumDeviceScope = rowArcCalcIncomerDic(DataGridViewArcFlash.SelectedRows(0).Index)
                            Dim objArcCalc As ArcCalc = getArcCalcFromRow(DataGridViewArcFlash.SelectedRows(0).Index, DataGridViewArcFlash)
                            If objArcCalc IsNot Nothing Then
                                If objArcCalc.Standard = ArcCalc.EnumArcFlashStudyStandard.IEEE_1584_2018 Then

                                    f.ComboBoxValue.SelectedIndex = 0
                                End If
                            End If
                        End If
                    End If
                ElseIf sender_header.ColumnIndex = 13 Then
                    f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.IscScenarios, _main)
                ElseIf sender_header.ColumnIndex = 14 Then
                    f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.ArcDisconnectionDevice, Nothing)
                End If

                Dim updltree As New List(Of Tree.TreeNode)
                ' AndAlso short-circuits, so ShowDialog is never called on a Nothing selector or
                ' with no usable rows. Cancel skips the whole edit.
                If SelectedRows.Count > 0 AndAlso f IsNot Nothing AndAlso f.ShowDialog(Me) = DialogResult.OK Then
                    _main.Cursor = Cursors.WaitCursor
                    ' These new GUIDs are replaced at once by the tokens DisableRedraw and
                    ' DisableLayout return. Those tokens are what EnableLayout and EnableRedraw
                    ' need later to resume drawing.
                    Dim g_oReDrawMainForm As System.Guid = System.Guid.NewGuid
                    Dim g_oReLayoutDocument As System.Guid = System.Guid.NewGuid
                    'disable redraw
                    g_oReDrawMainForm = _main.__schematics_control._ptr_root.DisableRedraw
                    g_oReLayoutDocument = _main.__schematics_control._ptr_root.DisableLayout
                    ' Every property set between here and EndUndo is grouped into one undo step
                    ' named "Arc flash edit".
                    Dim currentIndex As Integer = _main.BeginUndo("Arc flash edit", True, False)

                    ' Walks the grid's live selection and resolves each row again, rather than
                    ' using the SelectedRows index list built earlier.
                    For Each row As DataGridViewRow In DataGridViewArcFlash.SelectedRows
                        Dim rw = row.Index
                        If rw >= 0 Then
                            Dim element1 = getElementFromRow(rw, DataGridViewArcFlash)
                            Dim objArcCalc As ArcCalc = getArcCalcFromRow(rw, DataGridViewArcFlash)
                            If element1 IsNot Nothing Then
                                ' The scope stored for the row says which ArcCalc slot of the
                                ' element this row shows. It is passed to Clone and also picks the
                                ' property the edited copy is written back to.
                                Dim incomer As ArcCalc.EnumDeviceScope = rowArcCalcIncomerDic(rw)
                                If element1 IsNot Nothing AndAlso objArcCalc IsNot Nothing Then
                                    'create a clone not to raise events as it is possible for many items, 
                                    'we will add it when finished
                                    objArcCalc = objArcCalc.Clone(element1, incomer)
                                    ' Columns 6 and 9 take the selector's value directly, for the
                                    ' person distance and the standard.
                                    If sender_header.ColumnIndex = 6 Then
                                        objArcCalc.DistancePerson = f.getValue(Nothing)
                                    ElseIf sender_header.ColumnIndex = 9 Then
                                        objArcCalc.Standard = f.getValue(Nothing)
                                    ElseIf sender_header.ColumnIndex = 13 Then
                                        ' For columns 13 and 14, a selector with no chosen item
                                        ' (index -1) leaves the clone unchanged, but the clone is
                                        ' still written back.
                                        If f.ComboBoxValue.SelectedIndex >= 0 Then
                                            ' Scenario entries can be ShortCircuitScenario
                                            ' objects, whose Key is stored, or plain items, whose
                                            ' text is stored as the key.
                                            If TypeOf f.ComboBoxValue.SelectedItem Is ShortCircuitScenario Then
                                                objArcCalc.IscScenarioKey = CType(f.ComboBoxValue.SelectedItem, ShortCircuitScenario).Key
                                            Else
                                                objArcCalc.IscScenarioKey = f.ComboBoxValue.SelectedItem.ToString
                                            End If
                                        End If
                                    ElseIf sender_header.ColumnIndex = 14 Then
                                        If f.ComboBoxValue.SelectedIndex >= 0 Then
                                            ' The device is taken from the combo's position, so
                                            ' the combo's item order must match the order of
                                            ' EnumDisconnectionDevice.
                                            objArcCalc.DisconnectionDevice = CType(f.ComboBoxValue.SelectedIndex, ArcCalc.EnumDisconnectionDevice)
                                        End If
                                    End If

                                    ' The home circuit and isolator scopes cast element1 to db, so
                                    ' rows with those scopes must belong to db elements. Load-end
                                    ' rows and other element rows go to ArcCalcLoadEnd and
                                    ' ArcCalc. Supply rows go to ArcCalcMV. Any other type is not
                                    ' written back.
                                    If incomer = ArcCalc.EnumDeviceScope.enumDevice_home_circuit Then
                                        CType(element1, db).ArcCalcIncomer = objArcCalc
                                    ElseIf incomer = ArcCalc.EnumDeviceScope.enumDevice_isolator Then
                                        CType(element1, db).ArcCalcIsolator = objArcCalc
                                    ElseIf TypeOf element1 Is element AndAlso incomer = ArcCalc.EnumDeviceScope.enumDevice_circuit_load_end Then
                                        CType(element1, element).ArcCalcLoadEnd = objArcCalc
                                    ElseIf TypeOf element1 Is element Then
                                        CType(element1, element).ArcCalc = objArcCalc
                                    ElseIf TypeOf element1 Is supply Then
                                        CType(element1, supply).ArcCalcMV = objArcCalc
                                    End If
                                    ' One element can appear on several rows, for example its
                                    ' incomer and isolator. The Contains check passes each element
                                    ' to ArcFlashSchematic only once.
                                    If Not updltree.Contains(element1) Then
                                        updltree.Add(element1)
                                    End If
                                End If

                            End If
                        End If
                    Next

                    ' The selector's items are cleared before it is disposed, once the values have
                    ' been read.
                    If f IsNot Nothing Then
                        f.ComboBoxValue.Items.Clear()
                        f.Dispose()
                    End If
                    ' The arc flash schematic is redrawn only when at least one element got a new
                    ' ArcCalc.
                    If updltree.Count > 0 Then
                        _main.ArcFlashSchematic(updltree)
                        _main._schematics_control.ActiveDoc.Redraw(True)
                    End If

                    ' The undo step is closed before saving and before drawing resumes. Layout is
                    ' enabled before redraw, the reverse of the order they were disabled.
                    _main.EndUndo(currentIndex)

                    _main.is_save()
                    _main.__schematics_control._ptr_root.EnableLayout(g_oReLayoutDocument)
                    _main.__schematics_control._ptr_root.EnableRedraw(g_oReDrawMainForm, True)

                    ' The grid is rebuilt from the model, then the saved indexes are selected
                    ' again. This relies on the rebuilt grid keeping the same row order.
                    popArcFlashCircuits()
                    For Each ndx In SelectedRows
                        DataGridViewArcFlash.Rows(ndx).Selected = True
                    Next
                    ' Scrolls so the first selected row is visible. Every path leaves after the
                    ' first row. Grids 20 pixels tall or less are skipped, and an exception from
                    ' setting the scroll index is ignored.
                    For Each row As DataGridViewRow In DataGridViewArcFlash.SelectedRows
                        Dim rw = row.Index
                        If DataGridViewArcFlash.Height <= 20 Then Exit For
                        Try
                            DataGridViewArcFlash.FirstDisplayedScrollingRowIndex = rw
                            Exit For
                        Catch ex As Exception
                        End Try
                        Exit For
                    Next


                    ' A forced collection runs after the bulk edit, with the wait cursor still
                    ' showing.
                    _main._schematics_control._ptr_root._force_call_garbage_collector()
                    _main.Cursor = Cursors.Default
                End If
                If f IsNot Nothing Then f.Dispose()
            End With
        End If

    End Sub
    ''' <summary>
    ''' Correction factor bulk edit. For columns 2 to 6 it drives the DB or final circuit editor for
    ''' each element, just as a user would: load, set a control, apply. Column 8 writes the fire
    ''' length straight onto the element. Afterwards calculations are rerun and the tree selection
    ''' is refreshed.
    ''' </summary>
    Private Sub SetCorrectionFactors(sender As Object, e As DataGridViewButtonHeaderCellEventArgs)
        With DataGridViewCorrectionFactors
            Dim sender_header = CType(sender, DatagridViewButtonHeaderCell)
            ' Only SelectedRows is used later, to gate the dialog and to restore the selection.
            Dim SelectedRows As New List(Of Integer)
            Dim SelectedElements As New List(Of element)
            For Each row As DataGridViewRow In .SelectedRows
                Dim rw = row.Index
                If rw >= 0 Then
                    ' The lookup result is cast to element, so every row in this grid must resolve
                    ' to an element or to Nothing.
                    Dim element1 = CType(getElementFromRow(rw, DataGridViewCorrectionFactors), element)
                    If element1 IsNot Nothing Then
                        SelectedRows.Add(rw)
                        SelectedElements.Add(element1)
                    End If
                End If
            Next
            Dim f As ValueSelectorForCircuitDetails = Nothing
            ' Columns 2 to 5 map to the Ca, Ci, Cg and Ccd selectors. Columns 6 and 7 both open
            ' the Ccs selector. Column 8 opens the fire length selector. Other columns leave f as
            ' Nothing.
            If sender_header.ColumnIndex = 2 Then
                f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.CorrectionFactorCa, Nothing)
            ElseIf sender_header.ColumnIndex = 3 Then
                f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.CorrectionFactorCi, Nothing)
            ElseIf sender_header.ColumnIndex = 4 Then
                f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.CorrectionFactorCg, Nothing)
            ElseIf sender_header.ColumnIndex = 5 Then
                f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.CorrectionFactorCcd, Nothing)
            ElseIf sender_header.ColumnIndex = 6 Then
                f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.CorrectionFactorCcs, Nothing)
            ElseIf sender_header.ColumnIndex = 7 Then
                f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.CorrectionFactorCcs, Nothing)
            ElseIf sender_header.ColumnIndex = 8 Then
                f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.LengthInFire, Nothing)
            End If


            If SelectedRows.Count > 0 AndAlso f IsNot Nothing AndAlso f.ShowDialog(Me) = DialogResult.OK Then
                ' A wait form that is already showing is closed first, so a fresh one can be shown
                ' for this run.
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                Functions._MainForm.SplashScreenManager1.ShowWaitForm()
                _main.Cursor = Cursors.WaitCursor

                Dim g_oReDrawMainForm As System.Guid = System.Guid.NewGuid
                Dim g_oReLayoutDocument As System.Guid = System.Guid.NewGuid
                'disable redraw
                g_oReDrawMainForm = _main.__schematics_control._ptr_root.DisableRedraw
                g_oReLayoutDocument = _main.__schematics_control._ptr_root.DisableLayout
                ' All editor applies and Lfire writes below are grouped into one undo step.
                Dim currentIndex As Integer = _main.BeginUndo("Circuit correction factors edit", True, False)
                For Each row As DataGridViewRow In .SelectedRows
                    Dim rw = row.Index
                    If rw >= 0 Then
                        Dim element1 = CType(getElementFromRow(rw, DataGridViewCorrectionFactors), element)
                        If element1 IsNot Nothing Then
                            ' Shows the element being processed in the wait form while the loop
                            ' runs.
                            PDimportFunctions.SetWaitFormText("Applying:" & element1.Description)
                            ' Each editor is given the element through "this", loaded by
                            ' Dialog1_Load, changed in one combo, and applied through
                            ' Button1_Click as if OK were pressed. db elements go to
                            ' DBCircuitEditor1 and all others to FinalCircuitEditorForGrid.
                            If sender_header.ColumnIndex = 2 Then
                                If TypeOf element1 Is db Then
                                    _main.DBCircuitEditor1.FromCableChange = True
                                    _main.DBCircuitEditor1.this = element1
                                    _main.DBCircuitEditor1.Dialog1_Load()
                                    ' The selector index is copied straight into ComboBox7, so
                                    ' both lists must have the same entries in the same order.
                                    _main.DBCircuitEditor1.ComboBox7.SelectedIndex = f.ComboBoxValue.SelectedIndex
                                    _main.DBCircuitEditor1.Button1_Click(Nothing, Nothing)
                                    _main.DBCircuitEditor1.FromCableChange = False
                                Else
                                    _main.FinalCircuitEditorForGrid.FromCableChange = True
                                    _main.FinalCircuitEditorForGrid.this = element1
                                    _main.FinalCircuitEditorForGrid.Dialog1_Load()
                                    _main.FinalCircuitEditorForGrid.ComboBox7.SelectedIndex = f.ComboBoxValue.SelectedIndex
                                    _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)

                                End If
                            ElseIf sender_header.ColumnIndex = 3 Then
                                If TypeOf element1 Is db Then
                                    _main.DBCircuitEditor1.FromCableChange = True
                                    _main.DBCircuitEditor1.this = element1
                                    _main.DBCircuitEditor1.Dialog1_Load()
                                    ' Same direct index copy as for Ca, here into ComboBoxCi.
                                    _main.DBCircuitEditor1.ComboBoxCi.SelectedIndex = f.ComboBoxValue.SelectedIndex
                                    _main.DBCircuitEditor1.Button1_Click(Nothing, Nothing)
                                    _main.DBCircuitEditor1.FromCableChange = False
                                Else
                                    _main.FinalCircuitEditorForGrid.FromCableChange = True
                                    _main.FinalCircuitEditorForGrid.this = element1
                                    _main.FinalCircuitEditorForGrid.Dialog1_Load()
                                    _main.FinalCircuitEditorForGrid.ComboBoxCi.SelectedIndex = f.ComboBoxValue.SelectedIndex
                                    _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
                                End If
                            ElseIf sender_header.ColumnIndex = 4 Then
                                If TypeOf element1 Is db Then
                                    _main.DBCircuitEditor1.FromCableChange = True
                                    _main.DBCircuitEditor1.this = element1
                                    _main.DBCircuitEditor1.Dialog1_Load()
                                    'compare to the combobox, 
                                    If f.ComboBoxValue.SelectedIndex = 0 Then
                                        'no correction factor, add a new extra circuit group of 1 element in parallel with the same factor
                                        _main.DBCircuitEditor1.NumericUpDown5.Value = 1
                                        ' Selector entry 0 means no grouping factor: one circuit
                                        ' is set, and the last ComboBox6 item is chosen. Any other
                                        ' selector index k maps to ComboBox6 index k-1, so
                                        ' selector index 3 selects ComboBox6 index 2.
                                        _main.DBCircuitEditor1.ComboBox6.SelectedIndex = _main.DBCircuitEditor1.ComboBox6.Items.Count - 1
                                    Else
                                        'if we have no factor attached to this circuit it might leave the default selection (frist in the list)
                                        'So we must keep trac on what factor we have and set it   
                                        _main.DBCircuitEditor1.ComboBox6.SelectedIndex = f.ComboBoxValue.SelectedIndex - 1

                                    End If
                                    ' The change is applied through the editor, and the flag is
                                    ' cleared afterwards.
                                    _main.DBCircuitEditor1.Button1_Click(Nothing, Nothing)
                                    _main.DBCircuitEditor1.FromCableChange = False
                                Else
                                    _main.FinalCircuitEditorForGrid.FromCableChange = True
                                    _main.FinalCircuitEditorForGrid.this = element1
                                    _main.FinalCircuitEditorForGrid.Dialog1_Load()
                                    'compare to the combobox, 
                                    If f.ComboBoxValue.SelectedIndex = 0 Then
                                        'no correction factor, add a new extra circuit group of 1 element in parallel with the same factor
                                        _main.FinalCircuitEditorForGrid.NumericUpDown5.Value = 1
                                        ' Same rule for final circuits. Entry 0 picks the last
                                        ' ComboBox6 item, and index k picks k-1.
                                        _main.FinalCircuitEditorForGrid.ComboBox6.SelectedIndex = _main.FinalCircuitEditorForGrid.ComboBox6.Items.Count - 1
                                    Else
                                        'if we have no factor attached to this circuit it might leave the default selection (frist in the list)
                                        'So we must keep trac on what factor we have and set it   
                                        _main.FinalCircuitEditorForGrid.ComboBox6.SelectedIndex = f.ComboBoxValue.SelectedIndex - 1

                                    End If
                                    _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)

                                End If
                            ElseIf sender_header.ColumnIndex = 5 AndAlso row.Cells(5).Value IsNot Nothing AndAlso Not row.Cells(5).Value = "-" Then
                                ' Column 5 is only edited for rows whose Ccd cell holds a value
                                ' other than "-". Rows showing "-" are left unchanged.
                                If TypeOf element1 Is db Then
                                    _main.DBCircuitEditor1.FromCableChange = True
                                    _main.DBCircuitEditor1.this = element1
                                    _main.DBCircuitEditor1.Dialog1_Load()
                                    'compare to the combobox, 
                                    Dim factorvalue As Double = CDbl(f.ComboBoxValue.SelectedItem)
                                    ' Nearest-match search over the editor's depth list. Empty or
                                    ' non-numeric items are skipped, and the strict < keeps the
                                    ' earlier of two equal gaps. With a chosen 0.9 and items "-",
                                    ' "0.8", "0.95", the gaps are 0.1 and 0.05, so index 2 is
                                    ' selected.
                                    Dim closest As Integer = -1
                                    ' The starting gap is far above any difference between
                                    ' factors, so the first numeric item becomes the first
                                    ' candidate.
                                    Dim closestDif As Double = 99999
                                    Dim r As Integer = 0
                                    For Each rw1 In _main.DBCircuitEditor1.ComboBoxDepth.Items
                                        If rw1 IsNot Nothing AndAlso rw1.ToString.Length > 0 AndAlso IsNumeric(rw1) Then
                                            Dim dif = Math.Abs(CDbl(rw1) - factorvalue)
                                            If dif < closestDif Then
                                                closestDif = dif
                                                closest = r
                                            End If
                                        End If
                                        r += 1
                                    Next

                                    ' If the list holds no numeric items, closest stays -1 and the
                                    ' depth the editor loaded is kept. Button1_Click still runs.
                                    If closest >= 0 Then
                                        _main.DBCircuitEditor1.ComboBoxDepth.SelectedIndex = closest
                                    End If
                                    _main.DBCircuitEditor1.Button1_Click(Nothing, Nothing)

                                    _main.DBCircuitEditor1.FromCableChange = False
                                Else
                                    _main.FinalCircuitEditorForGrid.FromCableChange = True
                                    _main.FinalCircuitEditorForGrid.this = element1
                                    _main.FinalCircuitEditorForGrid.Dialog1_Load()

                                    ' Same nearest-match search over the final circuit editor's
                                    ' depth list.
                                    Dim factorvalue As Double = CDbl(f.ComboBoxValue.SelectedItem)
                                    Dim closest As Integer = -1
                                    Dim closestDif As Double = 99999
                                    Dim r As Integer = 0
                                    For Each rw1 In _main.FinalCircuitEditorForGrid.ComboBoxDepth.Items
                                        If rw1 IsNot Nothing AndAlso rw1.ToString.Length > 0 AndAlso IsNumeric(rw1) Then
                                            Dim dif = Math.Abs(CDbl(rw1) - factorvalue)
                                            If dif < closestDif Then
                                                closestDif = dif
                                                closest = r
                                            End If
                                        End If
                                        r += 1
                                    Next

                                    If closest >= 0 Then
                                        _main.FinalCircuitEditorForGrid.ComboBoxDepth.SelectedIndex = closest
                                    End If
                                    _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
                                End If
                            ElseIf sender_header.ColumnIndex = 6 AndAlso row.Cells(6).Value IsNot Nothing AndAlso Not row.Cells(6).Value = "-" Then
                                ' Column 6 follows the same "-" rule and the same nearest-match
                                ' search, applied to ComboBoxCs.
                                If TypeOf element1 Is db Then
                                    _main.DBCircuitEditor1.FromCableChange = True
                                    _main.DBCircuitEditor1.this = element1
                                    _main.DBCircuitEditor1.Dialog1_Load()
                                    'compare to the combobox, 
                                    Dim factorvalue As Double = CDbl(f.ComboBoxValue.SelectedItem)
                                    Dim closest As Integer = -1
                                    Dim closestDif As Double = 99999
                                    Dim r As Integer = 0
                                    ' Finds the Cs entry whose numeric value is closest to the
                                    ' chosen factor. Non-numeric entries keep their position in r,
                                    ' so the index still matches the combo.
                                    For Each rw1 In _main.DBCircuitEditor1.ComboBoxCs.Items
                                        If rw1 IsNot Nothing AndAlso rw1.ToString.Length > 0 AndAlso IsNumeric(rw1) Then
                                            Dim dif = Math.Abs(CDbl(rw1) - factorvalue)
                                            If dif < closestDif Then
                                                closestDif = dif
                                                closest = r
                                            End If
                                        End If
                                        r += 1
                                    Next


                                    If closest >= 0 Then
                                        _main.DBCircuitEditor1.ComboBoxCs.SelectedIndex = closest
                                    End If
                                    _main.DBCircuitEditor1.Button1_Click(Nothing, Nothing)
                                    _main.DBCircuitEditor1.FromCableChange = False
                                Else
                                    _main.FinalCircuitEditorForGrid.FromCableChange = True
                                    _main.FinalCircuitEditorForGrid.this = element1
                                    _main.FinalCircuitEditorForGrid.Dialog1_Load()
                                    Dim factorvalue As Double = CDbl(f.ComboBoxValue.SelectedItem)
                                    Dim closest As Integer = -1
                                    Dim closestDif As Double = 99999
                                    Dim r As Integer = 0
                                    ' Same Cs nearest-match for final circuits. The first of two
                                    ' equal gaps wins.
                                    For Each rw1 In _main.FinalCircuitEditorForGrid.ComboBoxCs.Items
                                        If rw1 IsNot Nothing AndAlso rw1.ToString.Length > 0 AndAlso IsNumeric(rw1) Then
                                            Dim dif = Math.Abs(CDbl(rw1) - factorvalue)
                                            If dif < closestDif Then
                                                closestDif = dif
                                                closest = r
                                            End If
                                        End If
                                        r += 1
                                    Next
                                    If closest >= 0 Then
                                        _main.FinalCircuitEditorForGrid.ComboBoxCs.SelectedIndex = closest
                                    End If
                                    _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)

                                End If
                            ElseIf sender_header.ColumnIndex = 8 Then
                                ' Column 8: when no shortcut is chosen (index 0 or less) and the
                                ' typed value is empty or not numeric, this element's fire length
                                ' is not touched.
                                If f.ComboBoxLengthFireShortCuts.SelectedIndex <= 0 AndAlso (f.getValue(Nothing).ToString.Length <= 0 OrElse Not IsNumeric(f.getValue(Nothing))) Then
                                Else
                                    ' The element's full length is both the base for a percentage
                                    ' shortcut and the fallback result.
                                    Dim newLength As Double = element1.length
                                    If f.ComboBoxLengthFireShortCuts.SelectedIndex > 0 Then
                                        ' The shortcut's first space-separated word, with "%"
                                        ' removed, is read as a percentage of the length. An item
                                        ' starting with "50%" on a 40 length gives 20.
                                        newLength = CDbl(f.ComboBoxLengthFireShortCuts.SelectedItem.ToString.Split()(0).Replace("%", "")) * newLength / 100
                                    Else
                                        ' A typed length is used only if it is at least 0 and
                                        ' below the element's length. With a length of 40, 25
                                        ' gives 25, while 60 or -5 keeps 40.
                                        If CDbl(f.getValue(Nothing)) < newLength AndAlso CDbl(f.getValue(Nothing)) >= 0 Then newLength = CDbl(f.getValue(Nothing))
                                    End If
                                    ' Fire length is written directly to the element, without
                                    ' going through a circuit editor.
                                    element1.Lfire = newLength
                                End If
                            End If
                        End If
                    End If
                Next
                ' The undo step is closed once every row has been applied, before the
                ' recalculation.
                _main.EndUndo(currentIndex)
                ' BypasCircuitDetails stays true while calculations rerun and the tree selection
                ' handler runs again, and it is cleared right after.
                _main.BypasCircuitDetails = True
                _main.updatecalcs(False)
                _main.is_save()


                ' Runs the tree's AfterSelect handler again with the current node, so the views
                ' show the recalculated values.
                _main.TreeView1_AfterSelect(Me, New TreeViewEventArgs(_main.TreeView1.SelectedNode))
                _main.BypasCircuitDetails = False
                ' Layout then redraw are resumed with the tokens taken before the edit.
                _main.__schematics_control._ptr_root.EnableLayout(g_oReLayoutDocument)
                _main.__schematics_control._ptr_root.EnableRedraw(g_oReDrawMainForm, True)
                ' The wait form is closed only if it is still showing.
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                ' The saved indexes are selected again in this grid, so the edited rows stay
                ' highlighted after the refresh.
                For Each ndx In SelectedRows
                    .Rows(ndx).Selected = True
                Next
                ' Scrolls to the first selected row at most once. Short grids are skipped, and a
                ' failing scroll assignment is ignored.
                For Each row As DataGridViewRow In .SelectedRows
                    Dim rw = row.Index
                    If .Height <= 20 Then Exit For
                    Try
                        .FirstDisplayedScrollingRowIndex = rw
                        Exit For
                    Catch ex As Exception
                    End Try
                    Exit For
                Next


                ' A forced collection runs after the bulk edit, before the cursor is reset.
                _main._schematics_control._ptr_root._force_call_garbage_collector()

                ' The default cursor is restored only on the OK path. A canceled dialog never
                ' changed it.
                _main.Cursor = Cursors.Default


            End If
            ' A cell's list probes the selector without showing it (DialogResult stays None) and
            ' disposes it itself once it has read the entries.
            If f IsNot Nothing AndAlso f.DialogResult <> DialogResult.None Then f.Dispose()
        End With


    End Sub
End Class
