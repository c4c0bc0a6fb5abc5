' Responds to header checkbox toggles on three circuit-details grids by writing the toggled state
' into a property of the elements selected in that grid, with the header cell's column index
' picking the property. Each handler first walks the selected rows, collects their elements and
' decides from the column and the element types whether to act at all. When it acts, it locks
' schematic redraw and layout and opens an undo step. It then writes each element, closes the undo
' step, recalculates, calls is_save, refreshes the tree selection with BypasCircuitDetails raised,
' unlocks layout and redraw, and reselects the edited rows. The SPD header also asks for settings
' in a dialog before anything changes.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.Utils.Win
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraEditors.Drawing
Imports DevExpress.Spreadsheet
Imports System
Imports System.Linq
Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.Services.Internal
Imports DevExpress.Data.Browsing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraSpreadsheet.Menu
Imports System.Collections.Generic
Imports DevExpress.XtraEditors.Repository
Imports System.Math
Imports DevExpress.Office.Model
Imports DevExpress.XtraPrinting
Imports Schematic = ElectricalOMCommon.Tree.Schematic

Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Applies a Correction Factors header checkbox to the selected rows: columns 7, 8 and 9 write
    ''' CgSimultaneous, CgFixed and CuvProperty. Work starts only when at least one selected element
    ''' is a PowerCircuit or ChildLoad and the clicked column is one of those three. Once it starts,
    ''' every non-null selected element is written, whatever its type.
    ''' </summary>
    Private Sub SetSimOverloadCheckBoxChecked(ByVal sender As Object, ByVal e As DataGridViewCheckBoxHeaderCellEventArgs)

        With Me.DataGridViewCorrectionFactors

            ' The sender is the header cell itself; its ColumnIndex selects which property the
            ' write loop sets.
            Dim tsCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell = DirectCast(sender, DataGridViewColumnHeaderCheckBoxCell)

            Dim proceed As Boolean = False
            ' Holds every element found in the selected rows, not only the ones that qualify the
            ' edit, so the write loop reaches all of them.
            Dim SelectedElements As New List(Of ElectricalOMCommon.Tree.TreeNode)

            For Each dr As DataGridViewRow In .SelectedRows()

                ' Rows with a negative index are skipped, so only rows with a real grid position
                ' are looked up.
                If dr.Index >= 0 Then

                    Dim el = getElementFromRow(dr.Index, Me.DataGridViewCorrectionFactors)

                    If el IsNot Nothing Then

                        SelectedElements.Add(el)

                        ' The three checks share one type test and differ only in column; Continue
                        ' For skips the remaining checks once proceed is set. For example, a
                        ' ChildLoad row with the header at column 8 fails the first block and sets
                        ' proceed in the second.
                        If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.PowerCircuit OrElse el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ChildLoad Then
                            If tsCheckBoxCell.ColumnIndex = 7 Then
                                proceed = True
                                Continue For
                            End If
                        End If

                        If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.PowerCircuit OrElse el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ChildLoad Then
                            If tsCheckBoxCell.ColumnIndex = 8 Then
                                proceed = True
                                Continue For
                            End If
                        End If

                        If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.PowerCircuit OrElse el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ChildLoad Then
                            If tsCheckBoxCell.ColumnIndex = 9 Then
                                proceed = True
                            End If
                        End If

                    End If

                End If

            Next

            ' When no selected row qualified, the handler ends with no wait form, undo step or
            ' recalculation.
            If proceed Then

                ' A wait form that is already visible is closed first, so only one is open for
                ' this edit.
                If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
                _MainForm.SplashScreenManager1.ShowWaitForm()

                _main.Cursor = Cursors.WaitCursor

                ' The new Guids are replaced at once by the tokens that DisableRedraw and
                ' DisableLayout return; those same tokens are what EnableLayout and EnableRedraw
                ' receive at the end.
                Dim g As Guid = Guid.NewGuid
                Dim layoutGuid As Guid = Guid.NewGuid
                g = _main.__schematics_control._ptr_root.DisableRedraw
                layoutGuid = _main.__schematics_control._ptr_root.DisableLayout

                ' Every property write below falls between this BeginUndo and the EndUndo that
                ' receives the returned id.
                Dim _unid As Integer = _main.BeginUndo("Circuit details edit", True, False)


                For Each selel As ElectricalOMCommon.element In SelectedElements

                    If selel IsNot Nothing Then

                        ' Shows in the wait form which element is being changed.
                        PDimportFunctions.SetWaitFormText("Applying:" & selel.Description)

                        If tsCheckBoxCell.ColumnIndex = 7 Then
                            selel.CgSimultaneous = e.Checked

                        ElseIf tsCheckBoxCell.ColumnIndex = 8 Then
                            selel.CgFixed = e.Checked

                        ElseIf tsCheckBoxCell.ColumnIndex = 9 Then
                            selel.CuvProperty = e.Checked

                        End If

                    End If

                Next

                ' The undo id is closed only after all elements are written; recalculation and
                ' is_save then run on the updated values.
                _main.EndUndo(_unid)

                ' BypasCircuitDetails is true only around the TreeView1_AfterSelect call that
                ' refreshes views for the current tree node, and is reset straight after it.
                _main.BypasCircuitDetails = True

                _main.updatecalcs(False)
                _main.is_save()


                _main.TreeView1_AfterSelect(Me, New TreeViewEventArgs(_main.TreeView1.SelectedNode))

                _main.BypasCircuitDetails = False

                ' Layout is enabled before redraw, the reverse of the order they were disabled in,
                ' using the tokens kept above.
                _main.__schematics_control._ptr_root.EnableLayout(layoutGuid)
                _main.__schematics_control._ptr_root.EnableRedraw(g, True)

                ' Reselects the edited elements in this grid once the refresh is done.
                SetSelections(SelectedElements, DataGridViewCorrectionFactors, False)

                If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()

                _main._schematics_control._ptr_root._force_call_garbage_collector()
                _main.Cursor = Cursors.Default

            End If

        End With

    End Sub

    ''' <summary>
    ''' Applies a Protective Devices header checkbox to the selected rows. The SPD header cell
    ''' collects only db elements and may open an SPD settings dialog before any change. The other
    ''' headers collect every non-null element and qualify on PowerCircuit or ChildLoad for columns
    ''' 6, 7, 8, 9, 11 and 12, and on ChildLoad alone for column 18.
    ''' </summary>
    Private Sub SetRCDAdditionalProtectionCheckBoxChecked(ByVal sender As Object, ByVal e As DataGridViewCheckBoxHeaderCellEventArgs)

        With Me.DataGridViewPD

            Dim tsCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell = DirectCast(sender, DataGridViewColumnHeaderCheckBoxCell)

            Dim proceed As Boolean = False
            Dim SelectedElements As New List(Of ElectricalOMCommon.Tree.TreeNode)

            'Find from which row the header was  clicked
            If sender Is SPDCheckBoxCell Then

                For Each dr As DataGridViewRow In .SelectedRows()

                    If dr.Index >= 0 Then

                        Dim el = getElementFromRow(dr.Index, Me.DataGridViewPD)

                        If el IsNot Nothing Then

                            ' For the SPD header, non-db elements are neither collected nor
                            ' counted, so a selection without db rows changes nothing.
                            If TypeOf el Is ElectricalOMCommon.db Then

                                SelectedElements.Add(el)

                                proceed = True

                            End If

                        End If

                    End If

                Next

            Else

                For Each dr As DataGridViewRow In .SelectedRows()

                    If dr.Index >= 0 Then

                        Dim el = getElementFromRow(dr.Index, Me.DataGridViewPD)

                        If el IsNot Nothing Then

                            ' Every non-null element is collected here, even when its type does
                            ' not match the clicked column.
                            SelectedElements.Add(el)

                            If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.PowerCircuit OrElse el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ChildLoad Then
                                If tsCheckBoxCell.ColumnIndex = 6 Then
                                    proceed = True
                                    Continue For
                                End If
                            End If

                            If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.PowerCircuit OrElse el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ChildLoad Then
                                If tsCheckBoxCell.ColumnIndex = 7 Then
                                    proceed = True
                                    Continue For
                                End If
                            End If

                            If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.PowerCircuit OrElse el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ChildLoad Then
                                If tsCheckBoxCell.ColumnIndex = 8 Then
                                    proceed = True
                                    Continue For
                                End If
                            End If

                            If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.PowerCircuit OrElse el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ChildLoad Then
                                If tsCheckBoxCell.ColumnIndex = 9 Then
                                    proceed = True
                                    Continue For
                                End If
                            End If

                            If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.PowerCircuit OrElse el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ChildLoad Then
                                If tsCheckBoxCell.ColumnIndex = 11 Then
                                    proceed = True
                                    Continue For
                                End If
                            End If

                            If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.PowerCircuit OrElse el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ChildLoad Then
                                If tsCheckBoxCell.ColumnIndex = 12 Then
                                    proceed = True
                                    Continue For
                                End If
                            End If

                            ' Column 18 qualifies ChildLoad rows only; a PowerCircuit row does not
                            ' start it on its own.
                            If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.ChildLoad Then

                                If tsCheckBoxCell.ColumnIndex = 18 Then
                                    proceed = True

                                End If

                            End If

                        End If

                    End If

                Next

            End If

            If proceed Then

                Dim dialog As SPDDialogEditor = Nothing

                ' The dialog is built only when the SPD header is being checked, seeded from the
                ' first collected element's SPDSettings and type. Cancel clears its setting,
                ' disposes it and leaves before the wait form, redraw lock or undo step exist, so
                ' there is nothing to restore.
                If e.Checked AndAlso sender Is SPDCheckBoxCell Then

                    If SelectedElements.Count > 0 Then
                        dialog = New SPDDialogEditor
                        dialog.SpdEditor1.Init(DirectCast(SelectedElements.Item(0), ElectricalOMCommon.db).SPDSettings, DirectCast(SelectedElements.Item(0), ElectricalOMCommon.db).type, True, DirectCast(SelectedElements.Item(0), ElectricalOMCommon.db))
                        If dialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then
                            dialog.SpdEditor1._setting = Nothing
                            dialog.Dispose()
                            Exit Sub
                        End If

                    End If

                End If

                ' From here the steps match the correction factors handler: wait form, redraw and
                ' layout lock, then one undo step around the writes.
                If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
                _MainForm.SplashScreenManager1.ShowWaitForm()

                _main.Cursor = Cursors.WaitCursor

                Dim g As Guid = Guid.NewGuid
                Dim layoutGuid As Guid = Guid.NewGuid
                g = _main.__schematics_control._ptr_root.DisableRedraw
                layoutGuid = _main.__schematics_control._ptr_root.DisableLayout

                Dim _unid As Integer = _main.BeginUndo("Circuit details edit", True, False)


                For Each selel As ElectricalOMCommon.element In SelectedElements

                    If selel IsNot Nothing Then

                        Dim proceed_x As Boolean = True

                        ' AFDD and AFDDNotRequired, columns 7 and 8, are written only to elements
                        ' whose AllowAFDD is true; other elements are passed over without wait
                        ' form text.
                        If tsCheckBoxCell.ColumnIndex = 7 OrElse tsCheckBoxCell.ColumnIndex = 8 Then

                            proceed_x = selel.AllowAFDD

                        End If

                        If proceed_x Then

                            PDimportFunctions.SetWaitFormText("Applying:" & selel.Description)

                            If tsCheckBoxCell.ColumnIndex = 6 Then
                                selel.RCD_Backup = e.Checked

                            ElseIf tsCheckBoxCell.ColumnIndex = 7 Then
                                selel.AFDD = e.Checked

                            ElseIf tsCheckBoxCell.ColumnIndex = 8 Then
                                selel.AFDDNotRequired = e.Checked

                            ElseIf tsCheckBoxCell.ColumnIndex = 9 Then
                                selel.UseRCDNotRequiredProp = e.Checked

                            ElseIf tsCheckBoxCell.ColumnIndex = 11 Then
                                selel.HideKA = e.Checked

                            ElseIf tsCheckBoxCell.ColumnIndex = 12 Then
                                selel.PDHideProp = e.Checked

                            ElseIf tsCheckBoxCell.ColumnIndex = 18 Then

                                ' Checking column 18 gives each element the dialog's settings with
                                ' that element's own DC value put in before assignment; unchecking
                                ' leaves SPDSettings as it is and only clears useIncomerSPD.
                                If e.Checked Then
                                    Dim s = dialog.SpdEditor1.getSettings
                                    s.DC = selel.DC
                                    DirectCast(selel, ElectricalOMCommon.db).SPDSettings = s
                                End If

                                DirectCast(selel, ElectricalOMCommon.db).useIncomerSPD = e.Checked

                            End If

                        End If

                    End If

                Next

                ' The dialog stays open through the loop because column 18 reads getSettings from
                ' it for each element; it is cleared and disposed only afterwards.
                If dialog IsNot Nothing Then
                    dialog.SpdEditor1._setting = Nothing
                    dialog.Dispose()
                End If

                ' Same closing order as the other handlers: end undo, recalculate, is_save,
                ' bypassed tree refresh, unlock layout and redraw, reselect.
                _main.EndUndo(_unid)

                _main.BypasCircuitDetails = True

                _main.updatecalcs(False)
                _main.is_save()


                _main.TreeView1_AfterSelect(Me, New TreeViewEventArgs(_main.TreeView1.SelectedNode))

                _main.BypasCircuitDetails = False

                _main.__schematics_control._ptr_root.EnableLayout(layoutGuid)
                _main.__schematics_control._ptr_root.EnableRedraw(g, True)

                SetSelections(SelectedElements, DataGridViewPD, False)

                If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()

                _main._schematics_control._ptr_root._force_call_garbage_collector()
                _main.Cursor = Cursors.Default

            End If

        End With

    End Sub


    ''' <summary>
    ''' Applies a Load grid header checkbox. Column 2 writes IsActiveSaved and qualifies for any
    ''' element; ColCableID writes TotalCircuitLoad and column 11 writes NECContLoadProp, both
    ''' qualifying on PowerCircuit rows. CableIDIconSize writes ExcludeFromChecksProperty and
    ''' qualifies on any type except Schematic. No wait form is shown in this handler.
    ''' </summary>
    Private Sub SetActiveCheckBoxChecked(ByVal sender As Object, ByVal e As DataGridViewCheckBoxHeaderCellEventArgs)

        With Me.DataGridViewLoad

            Dim tsCheckBoxCell As DataGridViewColumnHeaderCheckBoxCell = DirectCast(sender, DataGridViewColumnHeaderCheckBoxCell)

            Dim proceed As Boolean = False

            Dim SelectedElements As New List(Of ElectricalOMCommon.Tree.TreeNode)

            'Find from which row the header was  clicked
            For Each dr As DataGridViewRow In .SelectedRows()

                If dr.Index >= 0 Then

                    Dim el = getElementFromRow(dr.Index, Me.DataGridViewLoad)

                    If el IsNot Nothing Then

                        SelectedElements.Add(el)

                        If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.PowerCircuit Then
                            ' ColCableID and 11 start the edit only from a PowerCircuit row;
                            ' Continue For then skips the general checks below.
                            If tsCheckBoxCell.ColumnIndex = ColCableID OrElse tsCheckBoxCell.ColumnIndex = 11 Then
                                proceed = True
                                Continue For
                            End If
                        End If

                        ' Example, when CableIDIconSize differs from 2, ColCableID and 11:
                        ' selecting a Schematic row and a PowerCircuit row and clicking the
                        ' CableIDIconSize header sets proceed from the PowerCircuit row, and both
                        ' elements, the Schematic one included, then get
                        ' ExcludeFromChecksProperty.
                        If tsCheckBoxCell.ColumnIndex = 2 Then
                            proceed = True
                        ElseIf tsCheckBoxCell.ColumnIndex = CableIDIconSize AndAlso el.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Schematic Then
                            proceed = True
                        End If

                    End If

                End If

            Next

            If proceed Then

                _main.Cursor = Cursors.WaitCursor

                Dim g As Guid = Guid.NewGuid
                Dim layoutGuid As Guid = Guid.NewGuid
                g = _main.__schematics_control._ptr_root.DisableRedraw
                layoutGuid = _main.__schematics_control._ptr_root.DisableLayout

                Dim _unid As Integer = _main.BeginUndo("Circuit details edit", True, False)

                ' Where one index matches more than one branch, the first match in the order 2,
                ' ColCableID, 11, CableIDIconSize decides which property is written.
                For Each selel As ElectricalOMCommon.element In SelectedElements

                    If selel IsNot Nothing Then

                        If tsCheckBoxCell.ColumnIndex = 2 Then
                            selel.IsActiveSaved = e.Checked

                        ElseIf tsCheckBoxCell.ColumnIndex = ColCableID Then
                            selel.TotalCircuitLoad = e.Checked

                        ElseIf tsCheckBoxCell.ColumnIndex = 11 Then
                            selel.NECContLoadProp = e.Checked

                        ElseIf tsCheckBoxCell.ColumnIndex = CableIDIconSize Then
                            selel.ExcludeFromChecksProperty = e.Checked

                        End If

                    End If

                Next

                _main.EndUndo(_unid)

                _main.BypasCircuitDetails = True

                _main.updatecalcs(False)
                _main.is_save()


                _main.TreeView1_AfterSelect(Me, New TreeViewEventArgs(_main.TreeView1.SelectedNode))

                _main.BypasCircuitDetails = False

                _main.__schematics_control._ptr_root.EnableLayout(layoutGuid)
                _main.__schematics_control._ptr_root.EnableRedraw(g, True)

                SetSelections(SelectedElements, DataGridViewLoad, False)

                ' Garbage collection is forced before the cursor returns to default, so the wait
                ' cursor stays up until it finishes.
                _main._schematics_control._ptr_root._force_call_garbage_collector()
                _main.Cursor = Cursors.Default

            End If

        End With

    End Sub


End Class
