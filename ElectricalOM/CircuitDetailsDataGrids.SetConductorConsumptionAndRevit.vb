' Handlers for header clicks on three circuit-details grids: conductor check boxes, consumption
' buttons and Revit sync buttons. Each one gathers the tree nodes behind the selected rows, shows
' the wait form, and suspends schematic redraw (and usually layout). It then opens one undo group,
' writes the new value to every matching element and closes the undo group. Finally it refreshes
' the main form through TreeView1_AfterSelect while BypasCircuitDetails is set, resumes drawing
' with the tokens it got when suspending, and reselects the captured rows.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting.Caching
Imports ElectricalOMCommon
Imports MiviTro.Professional.vdObjects

Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Runs when a check-box header cell of DataGridViewConductor is clicked. The column index of
    ''' the sender picks which element property gets e.Checked, and the value goes to every selected
    ''' row at once.
    ''' </summary>
    Private Sub SetConductorChecked(ByVal sender As Object, ByVal e As DataGridViewCheckBoxHeaderCellEventArgs)

        With Me.DataGridViewConductor

            Dim clickedColumn As DataGridViewColumnHeaderCheckBoxCell = CType(sender, DataGridViewColumnHeaderCheckBoxCell)


            ' The nodes are captured before any edit because the refresh at the end rebuilds the
            ' grid. SetSelections uses this list to put the same rows back in the selection.
            Dim lst As New List(Of Tree.TreeNode)

            For Each row As DataGridViewRow In Me.DataGridViewConductor.SelectedRows
                If row.Index >= 0 Then
                    Dim tmpNode As Tree.TreeNode = getElementFromRow(row.Index, Me.DataGridViewConductor)
                    If tmpNode IsNot Nothing Then
                        lst.Add(tmpNode)
                    End If
                End If
            Next

            Me._main.Cursor = Cursors.WaitCursor

            ' Any wait form still open is closed first, so only one is shown at a time.
            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                Functions._MainForm.SplashScreenManager1.CloseWaitForm()
            End If
            Functions._MainForm.SplashScreenManager1.ShowWaitForm()

            ' The new Guid values are replaced at once by the tokens from DisableRedraw and
            ' DisableLayout. Those tokens must be handed back to EnableLayout and EnableRedraw at
            ' the end, or drawing stays suspended.
            Dim redrawGuid As Guid = Guid.NewGuid
            Dim layoutGuid As Guid = Guid.NewGuid
            redrawGuid = Me._main.__schematics_control._ptr_root.DisableRedraw()
            layoutGuid = Me._main.__schematics_control._ptr_root.DisableLayout

            ' The integer from BeginUndo is passed to EndUndo after the loop, so every per-row
            ' edit below becomes one undo step.
            Dim UndoRedoGuid As Integer = Me._main.BeginUndo("Coductor details edit", True, False)

            For Each row As DataGridViewRow In Me.DataGridViewConductor.SelectedRows
                If row.Index >= 0 Then
                    Dim ele As element = getElementFromRow(row.Index, Me.DataGridViewConductor)
                    If ele IsNot Nothing Then
                        PDimportFunctions.SetWaitFormText("Applying:" + ele.Description)
                        ' Column 5 toggles length display. For a db, the parallel device and cable
                        ' properties are matched again after the change.
                        If clickedColumn.ColumnIndex = 5 Then
                            ele.ShowLength = e.Checked
                            If TypeOf ele Is db Then
                                CType(ele, db).MatchDeviceAndCablePropertiesForParallel()
                            End If
                        ElseIf clickedColumn.ColumnIndex = CircuitDetailsDataGrids.ColCableID Then
                            ele.CableDisplayShceme = ElectricalOMCommon.element.EnumCableDisplayShceme.CableID
                            If TypeOf ele Is db Then
                                CType(ele, db).MatchDeviceAndCablePropertiesForParallel()
                            End If
                        ElseIf clickedColumn.ColumnIndex = 12 Then
                            ' LSF and LSZH exclude each other: turning LSF on clears LSZH.
                            ' DisableCableSymbolizationRaise is held True only while the flags
                            ' change and is reset before the description is rebuilt.
                            If ele.AllowLSF Then
                                ele.DisableCableSymbolizationRaise = True
                                ele.IsLSF = e.Checked
                                If ele.IsLSZH Then
                                    ele.IsLSZH = False
                                End If
                                ele.DisableCableSymbolizationRaise = False

                                ' The short description is rebuilt from the cable's base text plus
                                ' one suffix per active flag. For example, base "X" with LSF and
                                ' FP set becomes "X,LSF,FR".
                                Dim shortDescription As String = ElectricalOMCommon.Electrical2OMeditionFunctions.getCableShortDescription(ele.cable)

                                If ele.IsLSF Then
                                    shortDescription += ",LSF"
                                End If
                                If ele.IsLSZH Then
                                    shortDescription += ",LSZH"
                                End If
                                If ele.IsFP Then
                                    shortDescription += ",FR"
                                End If

                                ele.CableShortDiscription = shortDescription

                            End If
                        ElseIf clickedColumn.ColumnIndex = 13 Then
                            ' Mirror of the LSF column: setting LSZH clears LSF, then the same
                            ' suffix rebuild follows.
                            If ele.AllowLSZH Then
                                ele.DisableCableSymbolizationRaise = True
                                ele.IsLSZH = e.Checked
                                If ele.IsLSF Then
                                    ele.IsLSF = False
                                End If
                                ele.DisableCableSymbolizationRaise = False

                                Dim shortDescription As String = ElectricalOMCommon.Electrical2OMeditionFunctions.getCableShortDescription(ele.cable)

                                If ele.IsLSF Then
                                    shortDescription += ",LSF"
                                End If
                                If ele.IsLSZH Then
                                    shortDescription += ",LSZH"
                                End If
                                If ele.IsFP Then
                                    shortDescription += ",FR"
                                End If

                                ele.CableShortDiscription = shortDescription

                            End If
                        ElseIf clickedColumn.ColumnIndex = 14 Then
                            ' The FP flag is written only when both AllowLSZH and AllowFP hold.
                            ' LSF and LSZH are left as they are and only appear in the rebuilt
                            ' suffixes.
                            If ele.AllowLSZH AndAlso ele.AllowFP Then
                                ele.DisableCableSymbolizationRaise = True
                                ele.IsFP = e.Checked
                                ele.DisableCableSymbolizationRaise = False

                                Dim shortDescription As String = ElectricalOMCommon.Electrical2OMeditionFunctions.getCableShortDescription(ele.cable)

                                If ele.IsLSF Then
                                    shortDescription += ",LSF"
                                End If
                                If ele.IsLSZH Then
                                    shortDescription += ",LSZH"
                                End If
                                If ele.IsFP Then
                                    shortDescription += ",FR"
                                End If

                                ele.CableShortDiscription = shortDescription

                            End If
                        ElseIf clickedColumn.ColumnIndex = 15 Then
                            If ele.AllowRun70 Then
                                If ele.AllowRun70() Then
                                    ' Acts only when the state really changes. It goes through the
                                    ' matching circuit editor rather than setting IsRunTo70
                                    ' directly: load the element into the editor, tick its check
                                    ' box, then apply through Button1_Click.
                                    If ele.IsRunTo70 <> e.Checked Then

                                        ' Distribution boards use DBCircuitEditor1 and every other
                                        ' node type uses FinalCircuitEditorForGrid.
                                        ' FromCableChange is raised before Dialog1_Load and
                                        ' lowered after the apply in the board branch.
                                        If ele.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.distribution_board Then
                                            Me._main.DBCircuitEditor1.FromCableChange = True
                                            Me._main.DBCircuitEditor1.this = ele
                                            Me._main.DBCircuitEditor1.Dialog1_Load()

                                            Me._main.DBCircuitEditor1.CheckBoxIsRun70.Checked = e.Checked

                                            Me._main.DBCircuitEditor1.Button1_Click(Nothing, Nothing)
                                            Me._main.DBCircuitEditor1.FromCableChange = False

                                        Else
                                            Me._main.FinalCircuitEditorForGrid.FromCableChange = True
                                            Me._main.FinalCircuitEditorForGrid.this = ele
                                            Me._main.FinalCircuitEditorForGrid.Dialog1_Load()

                                            Me._main.FinalCircuitEditorForGrid.CheckBoxIsRun70.Checked = e.Checked

                                            Me._main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
                                        End If


                                    End If
                                End If
                            End If
                        ElseIf clickedColumn.ColumnIndex = CircuitDetailsDataGrids.ListButtonWidth Then
                            ' The column whose index equals ListButtonWidth sets
                            ' HideCableDescription from the header state.
                            ele.HideCableDescription = e.Checked
                        ElseIf clickedColumn.ColumnIndex = 18 Then
                            ' Column 18 changes no value itself. It loads each element into the
                            ' matching editor and applies it, so the editor's own apply logic runs
                            ' again for every selected row.
                            If ele.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.distribution_board Then
                                Me._main.DBCircuitEditor1.FromCableChange = True
                                Me._main.DBCircuitEditor1.this = ele
                                Me._main.DBCircuitEditor1.Dialog1_Load()

                                Me._main.DBCircuitEditor1.Button1_Click(Nothing, Nothing)
                                Me._main.DBCircuitEditor1.FromCableChange = False
                            Else
                                Me._main.FinalCircuitEditorForGrid.FromCableChange = True
                                Me._main.FinalCircuitEditorForGrid.this = ele
                                Me._main.FinalCircuitEditorForGrid.Dialog1_Load()

                                Me._main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
                            End If
                        ElseIf clickedColumn.ColumnIndex = 19 Then
                            ' Column 19 sets ShowMethod from the header state.
                            ele.ShowMethod = e.Checked
                        End If
                    End If
                End If
            Next

            ' The undo group is closed before recalculation. BypasCircuitDetails stays True
            ' through updatecalcs and the AfterSelect refresh and is cleared just after.
            Me._main.EndUndo(UndoRedoGuid)
            Me._main.BypasCircuitDetails = True
            Me._main.updatecalcs(False)

            Me._main.is_save()

            ' Raising AfterSelect for the node that is already selected makes the main form
            ' rebuild its views from the edited data.
            Me._main.TreeView1_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(Me._main.TreeView1.SelectedNode))
            Me._main.BypasCircuitDetails = False

            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                Functions._MainForm.SplashScreenManager1.CloseWaitForm()
            End If

            ' Layout and redraw resume with the tokens saved earlier, in the reverse order to how
            ' they were suspended.
            Me._main.__schematics_control._ptr_root.EnableLayout(layoutGuid)
            Me._main.__schematics_control._ptr_root.EnableRedraw(redrawGuid, True)


            ' Selects the captured nodes again in the rebuilt conductor grid.
            SetSelections(lst, Me.DataGridViewConductor, False)

            Me._main._schematics_control._ptr_root._force_call_garbage_collector()

            Me._main.Cursor = Cursors.Default

        End With
    End Sub

    ''' <summary>
    ''' Runs when a button header cell of DataGridViewConsumption is clicked. Column 4 asks for
    ''' hours per day and column 5 asks for a consumption profile; the result goes to every selected
    ''' cable.
    ''' </summary>
    Private Sub SetConsumption(ByVal sender As Object, ByVal e As DataGridViewButtonHeaderCellEventArgs)
        With Me.DataGridViewConsumption
            Dim clickedColumn As DatagridViewButtonHeaderCell = CType(sender, DatagridViewButtonHeaderCell)

            Dim lst As New List(Of Tree.TreeNode)
            ' Becomes True when at least one selected node is a cable. If none is, the handler
            ' returns before any dialog is shown.
            Dim OnlyForCables As Boolean = False
            For Each row As DataGridViewRow In Me.DataGridViewConsumption.SelectedRows
                If row.Index >= 0 Then
                    Dim tmpNode As Tree.TreeNode = getElementFromRow(row.Index, Me.DataGridViewConsumption)
                    If tmpNode IsNot Nothing Then
                        lst.Add(tmpNode)
                        If tmpNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.cable Then
                            OnlyForCables = True
                        End If
                    End If
                End If
            Next

            If Not OnlyForCables Then Exit Sub

            Dim x As ConsumptionProfile = Nothing
            ' h = -1 means the hours are left unchanged. It is set only when the user accepts
            ' updating hours from the chosen profile.
            Dim h As Double = -1
            Dim SetValues As ValueSelectorForCircuitDetails = Nothing

            If clickedColumn.ColumnIndex = 4 Then
                SetValues = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Hours, Nothing)

            ElseIf clickedColumn.ColumnIndex = 5 Then
                Dim profSel As New ConsumptionProfileTemplates
                profSel._main = Me._main
                ' The profile picker opens on the kWh profile of the first selected node, when
                ' that node is an element and has one.
                If lst.Count > 0 AndAlso TypeOf lst(0) Is element AndAlso CType(lst(0), element).kWhProf IsNot Nothing Then
                    profSel.SelectID = CType(lst(0), element).kWhProf
                End If

                If profSel.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    ' A profile is taken only when OK is pressed and the selected tree node's Name
                    ' is "T"; otherwise x stays Nothing and nothing is applied.
                    If profSel.TreeView1.SelectedNode IsNot Nothing AndAlso profSel.TreeView1.SelectedNode.Name = "T" Then
                        x = profSel.result
                        If MessageBox.Show("Update the hours used per day too, according to the selected profile?", "Messasge", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                            h = profSel.ResultHours
                        End If
                    End If
                End If
                ' The picker is disposed on every path through column 5, whether or not a profile
                ' was chosen.
                profSel.Dispose()
            End If

            ' For column 5 only x matters, because SetValues is Nothing. For column 4 x is
            ' Nothing, so the value dialog is shown here. Any other column meets neither condition
            ' and changes nothing.
            If (x IsNot Nothing) OrElse (lst.Count > 0 AndAlso SetValues IsNot Nothing AndAlso SetValues.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK) Then

                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                End If
                Functions._MainForm.SplashScreenManager1.ShowWaitForm()

                Me._main.Cursor = Cursors.WaitCursor

                Dim redrawGuid As Guid = Guid.NewGuid
                Dim layoutGuid As Guid = Guid.NewGuid
                redrawGuid = Me._main.__schematics_control._ptr_root.DisableRedraw()
                ' Layout is suspended only for columns other than 5. The same test guards
                ' EnableLayout further down, so the calls always pair up.
                If clickedColumn.ColumnIndex <> 5 Then
                    layoutGuid = Me._main.__schematics_control._ptr_root.DisableLayout
                End If


                Dim UndoRedoGuid As Integer = Me._main.BeginUndo("Circuit details consumption edit", True, False)

                ' Each captured node is taken as an element. Only cables are written, so non-cable
                ' rows in a mixed selection are skipped.
                For Each ele As element In lst
                    If ele IsNot Nothing Then
                        PDimportFunctions.SetWaitFormText("Applying:" + ele.Description)
                        If ele.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.cable Then
                            If clickedColumn.ColumnIndex = 4 Then
                                ele.hDayProperty = SetValues.getValue
                            ElseIf clickedColumn.ColumnIndex = 5 Then
                                ele.kWhProfProperty = x.ID
                                ' The hours from the profile are written only when the user
                                ' agreed, which leaves h at 0 or above.
                                If h >= 0 Then
                                    ele.hDayProperty = h
                                End If

                            End If
                        End If
                    End If
                Next

                Me._main.EndUndo(UndoRedoGuid)
                Me._main.BypasCircuitDetails = True
                Me._main.updatecalcs(False)

                Me._main.is_save()

                Me._main.TreeView1_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(Me._main.TreeView1.SelectedNode))
                Me._main.BypasCircuitDetails = False

                If clickedColumn.ColumnIndex <> 5 Then
                    Me._main.__schematics_control._ptr_root.EnableLayout(layoutGuid)
                End If

                Me._main.__schematics_control._ptr_root.EnableRedraw(redrawGuid, True)
                ' Selects the captured nodes again in the rebuilt consumption grid.
                SetSelections(lst, Me.DataGridViewConsumption, False)

                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                End If
                Me._main._schematics_control._ptr_root._force_call_garbage_collector()

                Me._main.Cursor = Cursors.Default
            End If
            ' The value dialog, when one was created for column 4, is disposed whether or not it
            ' was accepted.
            If SetValues IsNot Nothing Then SetValues.Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Runs when a button header cell of DataGridViewRevit is clicked. Columns 4 and up assign
    ''' Revit sync options from a dialog to the selected cables and distribution boards.
    ''' </summary>
    Private Sub SetRevitSync(ByVal sender As Object, ByVal e As DataGridViewButtonHeaderCellEventArgs)
        With Me.DataGridViewRevit
            Dim clickedColumn As DatagridViewButtonHeaderCell = CType(sender, DatagridViewButtonHeaderCell)

            Dim lst As New List(Of Tree.TreeNode)
            ' Becomes True when any selected node is a cable or a distribution board. Otherwise
            ' the handler returns at once.
            Dim OnlyForCables As Boolean = False
            For Each row As DataGridViewRow In Me.DataGridViewRevit.SelectedRows
                If row.Index >= 0 Then
                    Dim tmpNode As Tree.TreeNode = getElementFromRow(row.Index, Me.DataGridViewRevit)
                    If tmpNode IsNot Nothing Then
                        lst.Add(tmpNode)
                        If tmpNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.cable Then
                            OnlyForCables = True
                        ElseIf tmpNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.distribution_board Then
                            OnlyForCables = True
                        End If
                    End If
                End If
            Next

            If Not OnlyForCables Then Exit Sub

            ' sendValues is filled only when the dialog's enable box is ticked. If it is not
            ' ticked, every element is given the variable's default value.
            Dim sendValues As element.rvt_options
            ' Cancelling the options dialog returns before the wait form, the drawing suspension
            ' or the undo group starts, so nothing needs undoing.
            If clickedColumn.ColumnIndex >= 4 Then

                Dim setValues As RevitSyncLocalOptions = New RevitSyncLocalOptions
                If setValues.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    If setValues.RevitSynciDs1.CheckBoxEnable.Checked Then
                        sendValues = setValues.RevitSynciDs1.getSyncOptions
                    End If
                    setValues.Dispose()
                Else
                    setValues.Dispose()
                    Exit Sub
                End If

            End If

            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                Functions._MainForm.SplashScreenManager1.CloseWaitForm()
            End If
            Functions._MainForm.SplashScreenManager1.ShowWaitForm()

            Me._main.Cursor = Cursors.WaitCursor

            Dim redrawGuid As Guid = Guid.NewGuid
            Dim layoutGuid As Guid = Guid.NewGuid
            redrawGuid = Me._main.__schematics_control._ptr_root.DisableRedraw()
            If clickedColumn.ColumnIndex <> 5 Then
                layoutGuid = Me._main.__schematics_control._ptr_root.DisableLayout
            End If


            ' Same undo grouping as the other handlers, except BeginUndo is called here with False
            ' as its second argument.
            Dim UndoRedoGuid As Integer = Me._main.BeginUndo("Circuit details Revit sync", False, False)

            For Each ele As element In lst
                If ele IsNot Nothing Then
                    PDimportFunctions.SetWaitFormText("Applying:" + ele.Description)

                    ' Columns below 4 change nothing, although the refresh below still runs.
                    If clickedColumn.ColumnIndex >= 4 Then
                        ele.rvt_opt = sendValues
                    End If

                End If

            Next

            Me._main.EndUndo(UndoRedoGuid)
            ' No recalculation runs here, unlike the other two handlers. The refresh still runs
            ' with BypasCircuitDetails set.
            Me._main.BypasCircuitDetails = True

            Me._main.is_save()

            Me._main.TreeView1_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(Me._main.TreeView1.SelectedNode))
            Me._main.BypasCircuitDetails = False

            ' EnableLayout runs only when layout was suspended above, using the same column-5
            ' test.
            If clickedColumn.ColumnIndex <> 5 Then
                Me._main.__schematics_control._ptr_root.EnableLayout(layoutGuid)
            End If

            Me._main.__schematics_control._ptr_root.EnableRedraw(redrawGuid, True)
            ' Selects the captured nodes again in the rebuilt Revit grid, then closes the wait
            ' form and restores the cursor.
            SetSelections(lst, Me.DataGridViewRevit, False)

            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                Functions._MainForm.SplashScreenManager1.CloseWaitForm()
            End If
            Me._main._schematics_control._ptr_root._force_call_garbage_collector()

            Me._main.Cursor = Cursors.Default

        End With
    End Sub

End Class
