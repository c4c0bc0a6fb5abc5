' Handles clicks on the button header cells of three circuit-detail grids (voltage drop,
' protective devices and load densities): each asks for one value, picked by the clicked column
' index, and writes it to every selected row. Each handler runs the same steps. It collects the
' selected row indices, shows a selector dialog, and on OK suspends schematic redraw and layout
' and brackets the edits in one BeginUndo/EndUndo pair. It then calls updatecalcs and is_save,
' refreshes through TreeView1_AfterSelect while BypasCircuitDetails is True, restores redraw and
' layout, re-selects the rows and scrolls to them. The Guid tokens returned by DisableRedraw and
' DisableLayout must be handed back to the matching Enable calls. The load-density handler edits
' clones of SpaceRow objects and swaps in a rebuilt SpaceRows list for each affected db, instead
' of changing elements in place.
Imports System.ComponentModel
Imports DevExpress.Spreadsheet
Imports ElectricalOMCommon

Partial Public Class CircuitDetailsDataGrids
    Inherits UserControl




    ''' <summary>
    ''' Only header column 7 (Lfire) creates a selector, so a click on any other column shows no
    ''' dialog and changes nothing. Rows whose index has no element from getElementFromRow are left
    ''' out, and if no selected row has one, the dialog is not shown.
    ''' </summary>
    Private Sub SetVD(sender As Object, e As DataGridViewButtonHeaderCellEventArgs)
        Dim dgv As DataGridView = DataGridViewVD
        Dim dgvbhc As DatagridViewButtonHeaderCell = DirectCast(sender, DatagridViewButtonHeaderCell)
        Dim templist_index As New List(Of Integer)
        Dim templist_row As New List(Of element)
        For Each row As DataGridViewRow In dgv.SelectedRows
            If row.Index >= 0 Then
                Dim test = getElementFromRow(row.Index, dgv)
                If test IsNot Nothing Then
                    templist_index.Add(row.Index)
                    templist_row.Add(test)
                End If
            End If
        Next row
        Dim form As ValueSelectorForCircuitDetails = Nothing
        If dgvbhc.ColumnIndex = 7 Then
            form = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.LengthInFire, Nothing)
        End If

        If templist_index.Count > 0 AndAlso form IsNot Nothing Then
            If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible = True Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                Functions._MainForm.SplashScreenManager1.ShowWaitForm()
                _main.Cursor = Cursors.WaitCursor
                ' The NewGuid values are placeholders that are overwritten at once by the tokens
                ' from DisableRedraw and DisableLayout; those tokens must reach EnableLayout and
                ' EnableRedraw at the end, or the schematic stays frozen.
                Dim rdPointer As Guid = Guid.NewGuid
                Dim rlPointer As Guid = Guid.NewGuid
                rdPointer = _main._schematics_control._ptr_root.DisableRedraw()
                rlPointer = _main._schematics_control._ptr_root.DisableLayout()


                ' Every element edit in the loop below falls between BeginUndo and EndUndo, so all
                ' selected rows change in one undo step.
                Dim NewUndo As Integer = _main.BeginUndo("Circuit voltage drop edit", True)
                ' The selection is walked again and each element is fetched afresh, so the
                ' collected templist_row list is not used here.
                For Each row As DataGridViewRow In dgv.SelectedRows
                    If row.Index >= 0 Then
                        Dim _element As Object = getElementFromRow(row.Index, dgv)
                        If _element IsNot Nothing Then
                            ' _element is typed Object, so Description, length, Lfire and the rest
                            ' are late-bound and resolved at run time.
                            PDimportFunctions.SetWaitFormText("Applying:" & _element.Description)

                            If dgvbhc.ColumnIndex = 7 Then 'lfire
                                ' When no shortcut is chosen (SelectedIndex 0 or -1), the typed
                                ' value must be non-empty and numeric, otherwise this row is
                                ' skipped and its Lfire is left as it was.
                                If form.ComboBoxLengthFireShortCuts.SelectedIndex <= 0 Then
                                    If (form.getValue.ToString.Length > 0) Then
                                        If Not IsNumeric(form.getValue) Then
                                            Continue For
                                        End If
                                    Else
                                        Continue For
                                    End If
                                End If

                                Dim tempLfire As Double = _element.length
                                If form.ComboBoxLengthFireShortCuts.SelectedIndex > 0 Then
                                    ' A shortcut item is read as a percentage of the element
                                    ' length: its first space-separated token, with "%" removed,
                                    ' is the factor. For example, an item starting "50%" on a
                                    ' length of 40 gives 20.
                                    tempLfire = CDbl(form.ComboBoxLengthFireShortCuts.SelectedItem.ToString.Split()(0).Replace("%", "")) * tempLfire / 100.0
                                Else
                                    ' A typed value is accepted only when it is at least 0 and
                                    ' below the element length; anything else leaves Lfire equal
                                    ' to the full length. For example, with a length of 30,
                                    ' 12.3456 becomes 12.35 after rounding, while 45 or -5 give
                                    ' 30.
                                    If CDbl(form.getValue) < tempLfire Then
                                        If CDbl(form.getValue) >= 0 Then tempLfire = CDbl(form.getValue)
                                    End If
                                End If
                                _element.Lfire = Math.Round(tempLfire, 2)
                            End If
                        End If
                    End If
                Next

                _main.EndUndo(NewUndo)
                ' BypasCircuitDetails is True only while updatecalcs, is_save and the forced
                ' AfterSelect refresh run, and is reset right after them.
                _main.BypasCircuitDetails = True
                _main.updatecalcs()
                _main.is_save()
                _main.TreeView1_AfterSelect(Me, New TreeViewEventArgs(_main.TreeView1.SelectedNode))
                _main.BypasCircuitDetails = False

                ' Layout is re-enabled before redraw, the reverse of the order in which they were
                ' disabled.
                _main._schematics_control._ptr_root.EnableLayout(rlPointer)
                _main._schematics_control._ptr_root.EnableRedraw(rdPointer, True)


                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible = True Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                ' The stored indices are selected again after the refresh; each one must still
                ' exist in the grid, or Rows(row) throws.
                For Each row As Integer In templist_index
                    dgv.Rows(row).Selected = True
                Next

                'edw valto kai gia pd
                For Each row As DataGridViewRow In dgv.SelectedRows
                    ' At most one selected row is looked at: every path exits the loop, so this
                    ' only scrolls to the first selected row. Grids 20 pixels tall or shorter are
                    ' not scrolled, and any exception from setting FirstDisplayedScrollingRowIndex
                    ' is swallowed.
                    If dgv.Height <= 20 Then
                        Exit For
                    End If
                    Try
                        dgv.FirstDisplayedScrollingRowIndex = row.Index
                        Exit For
                    Catch ex As Exception
                        Exit For
                    End Try
                Next row
                _main._schematics_control._ptr_root._force_call_garbage_collector()
                _main.Cursor = Cursors.Default
            End If
        End If
        ' The selector is disposed whether or not it was shown or confirmed.
        If form IsNot Nothing Then form.Dispose()
    End Sub

    ''' <summary>
    ''' Picks the selector by column: 4 gives poles (the TPN list when _phase is 3, otherwise SPN),
    ''' 5 gives RCD type, ColCableID gives the disconnection-time picker, and 15 gives RDF. Any
    ''' other column creates neither dialog.
    ''' </summary>
    Private Sub SetPDOtherButtonChecked(sender As Object, e As DataGridViewButtonHeaderCellEventArgs)
        Dim dgv As DataGridView = DataGridViewPD
        Dim dgvbhc As DatagridViewButtonHeaderCell = DirectCast(sender, DatagridViewButtonHeaderCell)
        Dim templist_index As New List(Of Integer)
        Dim templist_row As New List(Of element)
        For Each row As DataGridViewRow In dgv.SelectedRows
            If row.Index >= 0 Then
                Dim test = getElementFromRow(row.Index, dgv)
                If test IsNot Nothing Then
                    templist_index.Add(row.Index)
                    templist_row.Add(test)
                End If
            End If
        Next row

        Dim form As ValueSelectorForCircuitDetails = Nothing
        Dim formTis As MaxPermitedDisconnectionTimePicker = Nothing
        If dgvbhc.ColumnIndex = 4 Then
            If _phase = 3 Then
                form = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.PolesTPN, Nothing)
            Else
                form = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.PolesSPN, Nothing)
            End If
        ElseIf dgvbhc.ColumnIndex = 5 Then
            form = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.RCDType, Nothing)
        ElseIf dgvbhc.ColumnIndex = ColCableID Then
            formTis = New MaxPermitedDisconnectionTimePicker()
        ElseIf dgvbhc.ColumnIndex = 15 Then
            form = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.RDF, Nothing)
        End If

        If templist_index.Count > 0 Then
            ' Only one of form and formTis is created for a given column, so only one dialog is
            ' shown. If no selected row has an element, neither dialog is shown, because the
            ' row-count check comes first.
            If (form IsNot Nothing AndAlso form.ShowDialog(Me) = Windows.Forms.DialogResult.OK) OrElse
                (formTis IsNot Nothing AndAlso formTis.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible = True Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                Functions._MainForm.SplashScreenManager1.ShowWaitForm()
                _main.Cursor = Cursors.WaitCursor
                Dim rdPointer As Guid = Guid.NewGuid
                Dim rlPointer As Guid = Guid.NewGuid
                rdPointer = _main._schematics_control._ptr_root.DisableRedraw()
                rlPointer = _main._schematics_control._ptr_root.DisableLayout()


                Dim NewUndo As Integer = _main.BeginUndo("Protective device details", True)
                For Each row As DataGridViewRow In dgv.SelectedRows
                    If row.Index >= 0 Then
                        Dim _element As Object = getElementFromRow(row.Index, dgv)
                        If _element IsNot Nothing Then
                            PDimportFunctions.SetWaitFormText("Applying:" & _element.Description)

                            If dgvbhc.ColumnIndex = 4 Then 'Npoles
                                ' Phase-to-phase elements always get 2 poles, whatever was chosen.
                                ' RaiseCPD runs after every pole change, and a db also has its
                                ' parallel device and cable properties matched again.
                                If _element.IsPhPh Then
                                    _element.CPDPoles = 2
                                Else
                                    _element.CPDPoles = CInt(form.getValue())
                                End If
                                _element.RaiseCPD()
                                If TypeOf _element Is db Then
                                    CType(_element, db).MatchDeviceAndCablePropertiesForParallel()
                                End If
                            ElseIf dgvbhc.ColumnIndex = 5 Then
                                ' An element that uses a CPD whose device family is rcbo gets the
                                ' value as rcbo_type. Otherwise, if it uses an RCD, the value goes
                                ' to rcd_classification_type. An element with neither keeps its
                                ' settings, but a db is still re-matched below.
                                If _element.useCPD AndAlso _element.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.rcbo Then
                                    _element.rcbo_type = form.getValue()
                                ElseIf _element.use_rcd Then
                                    _element.rcd_classification_type = form.getValue()
                                End If
                                If TypeOf _element Is db Then
                                    CType(_element, db).MatchDeviceAndCablePropertiesForParallel()
                                End If
                            ElseIf dgvbhc.ColumnIndex = ColCableID Then
                                ' The Auto radio button stores 1, and anything else stores 2.
                                ' tProp is taken from NumericUpDownT only when timer_for_maxZs is
                                ' not 1.
                                _element.timer_for_maxZs_Prop = If(formTis.RadioButtonAuto.Checked, 1, 2)
                                If _element.timer_for_maxZs <> 1 Then _element.tProp = Convert.ToDouble(formTis.NumericUpDownT.Value)
                            ElseIf dgvbhc.ColumnIndex = 15 Then
                                ' The RDF value is written through RDFForUndo, which is the
                                ' property this code uses for RDF edits made under the undo step.
                                _element.RDFForUndo = form.getValue()
                            End If
                        End If
                    End If
                Next

                _main.EndUndo(NewUndo)
                _main.BypasCircuitDetails = True
                _main.updatecalcs()
                _main.is_save()
                _main.TreeView1_AfterSelect(Me, New TreeViewEventArgs(_main.TreeView1.SelectedNode))
                _main.BypasCircuitDetails = False

                _main._schematics_control._ptr_root.EnableLayout(rlPointer)
                _main._schematics_control._ptr_root.EnableRedraw(rdPointer, True)

                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible = True Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                For Each row As Integer In templist_index
                    dgv.Rows(row).Selected = True
                Next

                For Each row As DataGridViewRow In dgv.SelectedRows
                    If dgv.Height <= 20 Then
                        Exit For
                    End If
                    Try
                        dgv.FirstDisplayedScrollingRowIndex = row.Index
                        Exit For
                    Catch ex As Exception
                        Exit For
                    End Try
                Next row
                _main._schematics_control._ptr_root._force_call_garbage_collector()
                _main.Cursor = Cursors.Default
            End If
        End If
        ' A cell's list probes the selector without showing it (DialogResult stays None) and
        ' disposes it itself once it has read the entries.
        If form IsNot Nothing AndAlso form.DialogResult <> DialogResult.None Then form.Dispose()
        ' The disconnection-time picker is always disposed here, unlike the selector above.
        If formTis IsNot Nothing Then formTis.Dispose()
    End Sub

    ''' <summary>
    ''' Column 4 opens the template dialog at once, before any check of the selected rows. Every
    ''' other column shows its selector only when at least one row is selected. A Nothing valObjRet
    ''' means a cancelled dialog or an unhandled column, and nothing is applied.
    ''' </summary>
    Private Sub SetLoadDensities(sender As Object, e As DataGridViewButtonHeaderCellEventArgs)
        Dim dgv As DataGridView = DataGridViewLoadDensities
        Dim dgvbhc As DatagridViewButtonHeaderCell = DirectCast(sender, DatagridViewButtonHeaderCell)
        Dim templist_index As New List(Of Integer)

        For Each row As DataGridViewRow In dgv.SelectedRows
            If row.Index >= 0 Then templist_index.Add(row.Index)
        Next row
        Dim canChangeBool As Boolean = True

        If canChangeBool Then
            Dim form As ValueSelectorForCircuitDetails = CType(Nothing, ValueSelectorForCircuitDetails)
            Dim formTemplate As LoadDensityTemplates = Nothing
            Dim valObjRet As Object = Nothing

            If dgvbhc.ColumnIndex = 2 Then 'name
                form = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Text, Nothing)
            ElseIf dgvbhc.ColumnIndex = 3 Then 'level
                form = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Text, Nothing)
            ElseIf dgvbhc.ColumnIndex = 4 Then 'type
                formTemplate = New LoadDensityTemplates()
                ' The node text only marks that a template was chosen; the values actually applied
                ' come from the attributes on the selected node's Tag.
                If formTemplate.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then valObjRet = formTemplate.TreeView1.SelectedNode.Text
            ElseIf dgvbhc.ColumnIndex = 5 Then
                form = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.LoadingDensity, Nothing)
            ElseIf dgvbhc.ColumnIndex = 7 Then 'area
                form = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.AreaUnit, Nothing)
            ElseIf dgvbhc.ColumnIndex = 8 Then 'diversity
                form = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Diversity, Nothing)
                ' The diversity selector is given a lower bound of 0.01.
                form.DiversityMinimum = 0.01
            ElseIf dgvbhc.ColumnIndex = 9 Then 'harmonics
                form = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Harmonic, Nothing)
            ElseIf dgvbhc.ColumnIndex = ColCableID Then 'pf
                form = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Cosφ, Nothing)
            End If

            If templist_index.Count > 0 AndAlso form IsNot Nothing Then
                If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then valObjRet = form.getValue()
            End If

            ' Unlike the other two handlers, no wait form is shown during this edit.
            If valObjRet IsNot Nothing Then
                _main.Cursor = Cursors.WaitCursor
                Dim rdPointer As Guid = Guid.NewGuid
                Dim rlPointer As Guid = Guid.NewGuid
                rdPointer = _main._schematics_control._ptr_root.DisableRedraw()
                rlPointer = _main._schematics_control._ptr_root.DisableLayout()


                Dim NewUndo As Integer = _main.BeginUndo("Load densities edit", True)

                ' Each db that owns an edited SpaceRow appears once in GetBDsWithEditedSpaces.
                ' Each edited SpaceRow maps to a clone that takes the change, so the original
                ' object is left untouched.
                Dim GetBDsWithEditedSpaces As New List(Of db)
                Dim EditedSpacesDic As New Dictionary(Of SpaceRow, SpaceRow)
                For Each row As DataGridViewRow In dgv.SelectedRows
                    If row.Index >= 0 Then
                        Dim _spaceRow As SpaceRow = DicRowIndexSpaceRow(row.Index)
                        If Not GetBDsWithEditedSpaces.Contains(_spaceRow.DB) Then GetBDsWithEditedSpaces.Add(_spaceRow.DB)
                        ' Every selected row must map to a distinct SpaceRow, because
                        ' Dictionary.Add throws on a repeated key.
                        EditedSpacesDic.Add(_spaceRow, _spaceRow.Clone(_spaceRow.DB))
                        If dgvbhc.ColumnIndex = 2 Then 'name
                            EditedSpacesDic(_spaceRow).Name = valObjRet
                        ElseIf dgvbhc.ColumnIndex = 3 Then 'level
                            EditedSpacesDic(_spaceRow).Level = valObjRet
                        ElseIf dgvbhc.ColumnIndex = 4 Then 'type
                            With EditedSpacesDic(_spaceRow)
                                ' All six template attributes are copied together, so choosing a
                                ' type overwrites density, method, diversity, harmonics and pf as
                                ' well. The method text is converted through
                                ' SpaceRow.StringToDensityMethod.
                                .Type = formTemplate.TreeView1.SelectedNode.Tag.Attribute("Name").Value()
                                .Density = formTemplate.TreeView1.SelectedNode.Tag.Attribute("Density").Value()
                                .DensityMethod = SpaceRow.StringToDensityMethod(formTemplate.TreeView1.SelectedNode.Tag.Attribute("Method").Value())
                                .Diversity = formTemplate.TreeView1.SelectedNode.Tag.Attribute("Diversity").Value()
                                .HarmonicPer = formTemplate.TreeView1.SelectedNode.Tag.Attribute("Harmonics").Value()
                                .pf = formTemplate.TreeView1.SelectedNode.Tag.Attribute("pf").Value()

                            End With
                        ElseIf dgvbhc.ColumnIndex = 5 Then 'load density
                            ' Density, name and level take the returned object unchanged, while
                            ' area, diversity, harmonics and pf are converted with CDbl first.
                            EditedSpacesDic(_spaceRow).Density = valObjRet
                        ElseIf dgvbhc.ColumnIndex = 7 Then 'area
                            EditedSpacesDic(_spaceRow).AreaOrUnits = CDbl(valObjRet)
                        ElseIf dgvbhc.ColumnIndex = 8 Then 'diversity
                            EditedSpacesDic(_spaceRow).Diversity = CDbl(valObjRet)
                        ElseIf dgvbhc.ColumnIndex = 9 Then 'harmonics
                            EditedSpacesDic(_spaceRow).HarmonicPer = CDbl(valObjRet)
                        ElseIf dgvbhc.ColumnIndex = ColCableID Then 'pf
                            EditedSpacesDic(_spaceRow).pf = CDbl(valObjRet)
                        End If
                    End If
                Next
                ' Each affected db gets a new list in its original order, with edited rows
                ' replaced by their clones and untouched rows cloned as well. For example, rows A,
                ' B, C with B edited become clone A, edited B, clone C.
                For Each _db As db In GetBDsWithEditedSpaces
                    Dim tempList As New List(Of SpaceRow)
                    For Each kvp In _db.SpaceRows
                        ' The lookup uses the original SpaceRow instances still held in
                        ' _db.SpaceRows as keys, with the dictionary's default key equality.
                        If EditedSpacesDic.ContainsKey(kvp) Then
                            tempList.Add(EditedSpacesDic(kvp))
                        Else
                            tempList.Add(kvp.Clone(kvp.DB))
                        End If
                    Next
                    _db.SpaceRows = tempList
                Next

                _main.EndUndo(NewUndo)
                _main.BypasCircuitDetails = True
                _main.updatecalcs()
                _main.is_save()
                _main.TreeView1_AfterSelect(Me, New TreeViewEventArgs(_main.TreeView1.SelectedNode))
                _main.BypasCircuitDetails = False


                _main._schematics_control._ptr_root.EnableLayout(rlPointer)
                _main._schematics_control._ptr_root.EnableRedraw(rdPointer, True)


                ' The originally selected indices are selected again after the refresh, and each
                ' must still exist in the grid.
                For Each row As Integer In templist_index
                    dgv.Rows(row).Selected = True
                Next

                'edw valto kai gia pd
                For Each row As DataGridViewRow In dgv.SelectedRows
                    If dgv.Height <= 20 Then
                        Exit For
                    End If
                    Try
                        dgv.FirstDisplayedScrollingRowIndex = row.Index
                        Exit For
                    Catch ex As Exception
                        Exit For
                    End Try
                Next row
                _main._schematics_control._ptr_root._force_call_garbage_collector()
                _main.Cursor = Cursors.Default
            End If
            ' Only the template dialog is disposed here, and only when the type column created it.
            If formTemplate IsNot Nothing Then formTemplate.Dispose()
        End If
    End Sub

End Class
