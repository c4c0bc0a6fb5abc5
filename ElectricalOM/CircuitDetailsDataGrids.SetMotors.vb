' Handles a click on a motor grid's button header by choosing a value selector from the column,
' then, if the user confirms, applying the chosen value to every selected motor circuit. It does
' this by driving the shared circuit editor form as a user would, one row at a time. All row edits
' share one undo group while schematic redraw and layout are suspended. Afterwards it
' recalculates, calls is_save, re-raises the tree selection event and restores the row selection
' and scroll position.
Imports ElectricalOMCommon

Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl

#Region "Private Variables"

#End Region

#Region "Motor DataGridView"
    ''' <summary>
    ''' The sender must be a DatagridViewButtonHeaderCell, since CType throws for anything else. Its
    ''' column picks the property: 2 motor type, 3 use type, 4 efficiency, 5 starting current, 6
    ''' starting duration, 8 starting voltage drop limit. Any other column leaves Selector as
    ''' Nothing, so nothing is edited.
    ''' </summary>
    Private Sub SetMotors(sender As Object, e As DataGridViewButtonHeaderCellEventArgs)
        Dim DGV As DataGridView = Me.DataGridViewMotor
        Dim DGVbutton As DatagridViewButtonHeaderCell = CType(sender, DatagridViewButtonHeaderCell)

        Dim Selector As ValueSelectorForCircuitDetails = Nothing

        ' Indices are taken before any edit so the same rows can be selected again by index once
        ' the views are refreshed.
        Dim selected_element_index As New List(Of Integer)
        Dim do_action As Boolean = True

        For Each row As DataGridViewRow In DGV.SelectedRows
            ' Rows with a negative index are skipped, here and again in the edit loop.
            If row.Index >= 0 Then
                selected_element_index.Add(row.Index)
            End If
        Next


        If do_action Then


            If DGVbutton.ColumnIndex = 2 Then
                ' A _phase of 1 lists single-phase motor types; any other value lists three-phase
                ' types.
                If _phase = 1 Then
                    Selector = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.MotorType1ph, Nothing)
                Else
                    Selector = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.MotorType3ph, Nothing)
                End If

            ElseIf DGVbutton.ColumnIndex = 3 Then
                Selector = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.MotorUseType, Nothing)
            ElseIf DGVbutton.ColumnIndex = 4 Then
                Selector = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.MotorEfficiency, Nothing)
            ElseIf DGVbutton.ColumnIndex = 5 Then
                Selector = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.MotorStartingCurrent, Nothing)
            ElseIf DGVbutton.ColumnIndex = 6 Then
                Selector = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.MotorStartingDuration, Nothing)
            ElseIf DGVbutton.ColumnIndex = 8 Then
                Selector = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.MotorStartingVD, Nothing)
            End If

            ' Short-circuiting means no dialog appears when no row is selected or the column has
            ' no selector.
            If selected_element_index.Count > 0 AndAlso Selector IsNot Nothing AndAlso Selector.ShowDialog(Me) = DialogResult.OK Then


                _main.Cursor = Cursors.WaitCursor

                Dim _dis_id As Guid = Guid.NewGuid
                Dim _dis_layout As Guid = Guid.NewGuid

                ' The tokens returned here, not the NewGuid values, are what EnableRedraw and
                ' EnableLayout need later; both the error path and the normal path hand them back.
                _dis_id = _main.__schematics_control._ptr_root.DisableRedraw()
                _dis_layout = _main.__schematics_control._ptr_root.DisableLayout()

                ' EndUndo with this key closes the group, so edits on several rows undo as a
                ' single step.
                Dim _key As Integer = _main.BeginUndo("Motor circuits edit", True, False)

                Try
                For Each row As DataGridViewRow In DGV.SelectedRows

                    If row.Index >= 0 Then
                        ' Rows whose element lookup gives Nothing are skipped without error.
                        Dim ckt As element = DirectCast(getElementFromRow(row.Index, DGV), element)

                        If ckt IsNot Nothing Then
                            If DGVbutton.ColumnIndex = 2 Then ' Motor type
                                ' The order matters: the element is assigned before Dialog1_Load
                                ' so the editor's controls show that circuit. Then one control is
                                ' overwritten and Button1_Click commits it, keeping the loaded
                                ' values for the rest. The same editor instance is reused for
                                ' every row.
                                _main.FinalCircuitEditorForGrid.FromCableChange = True
                                _main.FinalCircuitEditorForGrid.this = ckt
                                _main.FinalCircuitEditorForGrid.Dialog1_Load()

                                _main.FinalCircuitEditorForGrid.ComboBoxMotorType.SelectedIndex = Selector.ComboBoxValue.SelectedIndex

                                _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
                            ElseIf DGVbutton.ColumnIndex = 3 Then ' Motor use type
                                _main.FinalCircuitEditorForGrid.FromCableChange = True
                                _main.FinalCircuitEditorForGrid.this = ckt
                                _main.FinalCircuitEditorForGrid.Dialog1_Load()

                                _main.FinalCircuitEditorForGrid.ComboBoxMotorUseType.SelectedIndex = Selector.ComboBoxValue.SelectedIndex

                                _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)


                            ElseIf DGVbutton.ColumnIndex = 4 Then  ' motor efficiency
                                _main.FinalCircuitEditorForGrid.FromCableChange = True
                                _main.FinalCircuitEditorForGrid.this = ckt
                                _main.FinalCircuitEditorForGrid.Dialog1_Load()

                                ' The selector's value goes through Double to Decimal. A
                                ' NumericUpDown throws if the value lies outside its Minimum to
                                ' Maximum, which sends control to the Catch below.
                                _main.FinalCircuitEditorForGrid.NumericUpDown11.Value = CDec(CDbl(Selector.getValue()))


                                _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)

                            ElseIf DGVbutton.ColumnIndex = 5 Then  ' Motor starting Current
                                _main.FinalCircuitEditorForGrid.FromCableChange = True
                                _main.FinalCircuitEditorForGrid.this = ckt
                                _main.FinalCircuitEditorForGrid.Dialog1_Load()

                                _main.FinalCircuitEditorForGrid.NumericUpDown8.Value = CDec(CDbl(Selector.getValue()))


                                _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)

                            ElseIf DGVbutton.ColumnIndex = 6 Then  ' Motor Starting duration
                                _main.FinalCircuitEditorForGrid.FromCableChange = True
                                _main.FinalCircuitEditorForGrid.this = ckt
                                _main.FinalCircuitEditorForGrid.Dialog1_Load()

                                _main.FinalCircuitEditorForGrid.NumericUpDown19.Value = CDec(CDbl(Selector.getValue()))


                                _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)

                            ElseIf DGVbutton.ColumnIndex = 8 Then  ' Motor Starting voltage drop limit
                                _main.FinalCircuitEditorForGrid.FromCableChange = True
                                _main.FinalCircuitEditorForGrid.this = ckt
                                _main.FinalCircuitEditorForGrid.Dialog1_Load()

                                _main.FinalCircuitEditorForGrid.NumericUpDownMotorStartingVoltageDropLimit.Value = CDec(CDbl(Selector.getValue()))


                                _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
                            End If
                        End If
                    End If
                Next
                Catch ex As Exception
                    ' On failure the undo group is closed, layout and redraw are restored and the
                    ' cursor is reset before the exception is rethrown unchanged. Recalculation
                    ' and the selection restore are skipped.
                    _main.EndUndo(_key)
                    _main.__schematics_control._ptr_root.EnableLayout(_dis_layout)
                    _main.__schematics_control._ptr_root.EnableRedraw(_dis_id, True)
                    _main.Cursor = Cursors.Default
                    Throw
                End Try

                _main.EndUndo(_key)

                ' BypasCircuitDetails is held True only around the recalculation and the re-raised
                ' tree selection, then reset.
                _main.BypasCircuitDetails = True
                _main.updatecalcs(False)
                _main.is_save()
                ' Re-raising AfterSelect with the current node refreshes the views for the same
                ' node.
                _main.TreeView1_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(_main.TreeView1.SelectedNode))
                _main.BypasCircuitDetails = False

                _main.__schematics_control._ptr_root.EnableLayout(_dis_layout)
                _main.__schematics_control._ptr_root.EnableRedraw(_dis_id, True)

                ' These indices refer to rows as they were before the refresh, so row i is
                ' selected again at the same position. For example, rows 2 and 5 are marked
                ' selected again.
                For Each i As Integer In selected_element_index
                    DGV.Rows(i).Selected = True
                Next

                ' Only the first row in SelectedRows is used, because of Exit For. The grid
                ' scrolls to it unless the grid is 20 pixels tall or less, and any exception from
                ' setting the scroll index is ignored.
                For Each row As DataGridViewRow In DGV.SelectedRows
                    If DGV.Height > 20 Then
                        Try
                            DGV.FirstDisplayedScrollingRowIndex = row.Index

                        Catch ex As Exception

                        End Try
                    End If

                    Exit For
                Next

                ' Called once after the whole batch, not per row.
                _main._schematics_control._ptr_root._force_call_garbage_collector()

                _main.Cursor = Cursors.Default
            End If
            ' A cell's list probes the selector without showing it (DialogResult stays None) and
            ' disposes it itself once it has read the entries.
            If Selector IsNot Nothing AndAlso Selector.DialogResult <> DialogResult.None Then Selector.Dispose()
        End If
    End Sub

#End Region


End Class
