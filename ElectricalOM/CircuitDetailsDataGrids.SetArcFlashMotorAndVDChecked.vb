' Applies a grid column's header checkbox to every selected row in the arc flash, motor and
' voltage drop grids. Each handler first saves the selection and suspends schematic redraw and
' layout. It then wraps all row edits in one named undo step and edits each row's element.
' Afterwards it closes the undo step, marks the project for saving, resumes layout and redraw, and
' restores the selection. Arc flash rows are edited by swapping clones into the element's ArcCalc
' slots. Motor rows are pushed through FinalCircuitEditorForGrid as if the user ticked a box and
' confirmed. Voltage drop rows switch a db between calculated and input values.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.XtraReports.UI
Imports ElectricalOMCommon
Imports ElectricalOMCommon.DataAccess
Imports ElectricalOMCommon.standards
Imports ElectricalOMCommon.Tree
Imports JalnoRix
Imports CyriRo
Imports MathNet.Numerics
Imports MathNet.Numerics.Distributions
Imports Microsoft.VisualBasic.Devices
Imports Microsoft.VisualBasic.Logging

Imports ElectricalOMCommon.FaultCurrentCalc



Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl


#Region "Arc Flash"

    ''' <summary>
    ''' Column 2 turns calculations on or off through Deactivated, and column 8 sets
    ''' ShowInSchematic. Which ArcCalc slot is edited depends on the element's type and on the scope
    ''' stored for the row in rowArcCalcIncomerDic.
    ''' </summary>
    Private Sub SetArcFlashChecked(sender As Object, e As DataGridViewCheckBoxHeaderCellEventArgs)
        ' Returns at once while _under_pop_arcflash is set, before any cursor change, redraw
        ' suspension or undo step.
        If _under_pop_arcflash Then Exit Sub

        Dim dat = DataGridViewArcFlash


        Dim HeaderCheckBox As DataGridViewColumnHeaderCheckBoxCell = sender

        ' Stores row positions, not elements, because popArcFlashCircuits rebuilds the grid below
        ' and the same positions are selected again afterwards.
        Dim CurSelections = New List(Of Integer)
        For Each curRow As DataGridViewRow In dat.SelectedRows
            If curRow.Index >= 0 Then CurSelections.Add(curRow.Index)
        Next

        _main.Cursor = Cursors.WaitCursor

        Dim sgRedrawGuid As Guid = Guid.NewGuid
        Dim slayoutGuid As Guid = Guid.NewGuid

        ' The tokens returned here must be passed back to EnableLayout and EnableRedraw at the
        ' end. Until then, the per-row edits do not repaint or re-layout the schematic one by one.
        sgRedrawGuid = _main.__schematics_control._ptr_root.DisableRedraw
        slayoutGuid = _main.__schematics_control._ptr_root.DisableLayout

        ' One undo step covers every selected row, so a single undo reverts the whole header
        ' click.
        Dim sUndo = _main.BeginUndo("Arc flash edit", True, False)

        ' Collects each distinct element touched, so ArcFlashSchematic runs once over all of them
        ' instead of once per row.
        Dim CircuitList = New List(Of TreeNode)

        For Each curRow As DataGridViewRow In dat.SelectedRows

            If curRow.Index < 0 Then Continue For


            Dim elm As TreeNode = Me.getElementFromRow(curRow.Index, dat)
            Dim arcCalc As ArcCalc = Me.getArcCalcFromRow(curRow.Index, dat)

            ' Every selected row index needs an entry here, because indexing a Dictionary with a
            ' missing key throws. The scope picks the slot: Incomer or Isolator on a db, LoadEnd
            ' on an element, otherwise the general element or supply slot.
            Dim arcCalcScope As ArcCalc.enumDeviceScope = rowArcCalcIncomerDic(curRow.Index)

            If elm Is Nothing Then Continue For

            If HeaderCheckBox.ColumnIndex = 2 Then
                If Not CircuitList.Contains(elm) Then CircuitList.Add(elm)

                If e.Checked Then
                    ' When checking a row that has no calculation yet, a new ArcCalc is bound to
                    ' the supply or element. It takes the row's scope and is initialised from the
                    ' project's short-circuit scenarios before it is stored.
                    If arcCalc Is Nothing Then
                        arcCalc = New ArcCalc
                        If TypeOf elm Is supply Then
                            arcCalc.supply = elm
                        Else
                            arcCalc.element = elm
                        End If

                        arcCalc.DeviceScope = arcCalcScope
                        arcCalc.InitElement(_main.ProjectData.ShortCircuitSchenarios)
                    End If

                    ' The db branches come first, so a db row with Incomer or Isolator scope
                    ' reaches those slots before the general element tests below can claim it.
                    If TypeOf elm Is db AndAlso arcCalcScope = ArcCalc.enumDeviceScope.Incomer Then
                        ' An empty slot is filled first so there is something to clone. The stored
                        ' object is then replaced by a reactivated clone rather than changed in
                        ' place, and the same pattern repeats in every branch.
                        If CType(elm, db).ArcCalcIncomer Is Nothing Then CType(elm, db).ArcCalcIncomer = arcCalc

                        Dim arcCalcNew As ArcCalc = CType(elm, db).ArcCalcIncomer.Clone(elm, ArcCalc.enumDeviceScope.Incomer)
                        arcCalcNew.Deactivated = False

                        CType(elm, db).ArcCalcIncomer = arcCalcNew
                    ElseIf TypeOf elm Is db AndAlso arcCalcScope = ArcCalc.enumDeviceScope.Isolator Then
                        If CType(elm, db).ArcCalcIsolator Is Nothing Then CType(elm, db).ArcCalcIsolator = arcCalc

                        Dim arcCalcNew As ArcCalc = CType(elm, db).ArcCalcIsolator.Clone(elm, ArcCalc.enumDeviceScope.Isolator)
                        arcCalcNew.Deactivated = False

                        CType(elm, db).ArcCalcIsolator = arcCalcNew
                    ElseIf TypeOf elm Is element AndAlso arcCalcScope = ArcCalc.enumDeviceScope.LoadEnd Then
                        If CType(elm, element).ArcCalcLoadEnd Is Nothing Then CType(elm, element).ArcCalcLoadEnd = arcCalc

                        Dim arcCalcNew = CType(elm, element).ArcCalcLoadEnd.Clone(elm, ArcCalc.enumDeviceScope.LoadEnd)
                        arcCalcNew.Deactivated = False

                        CType(elm, element).ArcCalcLoadEnd = arcCalcNew
                    ElseIf TypeOf elm Is element Then
                        If CType(elm, element).ArcCalc Is Nothing Then CType(elm, element).ArcCalc = arcCalc

                        Dim arcCalcNew = CType(elm, element).ArcCalc.Clone(elm, ArcCalc.enumDeviceScope.Toggle)
                        arcCalcNew.Deactivated = False

                        CType(elm, element).ArcCalc = arcCalcNew
                    ElseIf TypeOf elm Is supply Then
                        If CType(elm, supply).ArcCalcMV Is Nothing Then CType(elm, supply).ArcCalcMV = arcCalc

                        Dim arcCalcNew = CType(elm, supply).ArcCalcMV.Clone(elm, ArcCalc.enumDeviceScope.Supply)
                        arcCalcNew.Deactivated = False

                        CType(elm, supply).ArcCalcMV = arcCalcNew
                    End If
                Else
                    ' Unchecking only touches rows that already have a calculation and never
                    ' creates one. The clone is both deactivated and hidden from the schematic, so
                    ' a switched-off calculation does not stay drawn.
                    If TypeOf elm Is db AndAlso arcCalcScope = ArcCalc.enumDeviceScope.Incomer Then
                        If CType(elm, db).ArcCalcIncomer IsNot Nothing Then
                            Dim ArcCalcNew = CType(elm, db).ArcCalcIncomer.Clone(elm, ArcCalc.enumDeviceScope.Incomer)
                            ArcCalcNew.Deactivated = True
                            ArcCalcNew.ShowInSchematic = False

                            CType(elm, db).ArcCalcIncomer = ArcCalcNew
                        End If
                    ElseIf TypeOf elm Is db AndAlso arcCalcScope = ArcCalc.enumDeviceScope.Isolator Then
                        If CType(elm, db).ArcCalcIsolator IsNot Nothing Then
                            Dim ArcCalcNew = CType(elm, db).ArcCalcIsolator.Clone(elm, ArcCalc.enumDeviceScope.Isolator)
                            ArcCalcNew.Deactivated = True
                            ArcCalcNew.ShowInSchematic = False

                            CType(elm, db).ArcCalcIsolator = ArcCalcNew
                        End If
                    ElseIf TypeOf elm Is element AndAlso arcCalcScope = ArcCalc.enumDeviceScope.LoadEnd Then
                        If CType(elm, element).ArcCalcLoadEnd IsNot Nothing Then
                            Dim ArcCalcNew = CType(elm, element).ArcCalcLoadEnd.Clone(elm, ArcCalc.enumDeviceScope.LoadEnd)
                            ArcCalcNew.Deactivated = True
                            ArcCalcNew.ShowInSchematic = False

                            CType(elm, element).ArcCalcLoadEnd = ArcCalcNew
                        End If
                    ElseIf TypeOf elm Is element Then
                        If CType(elm, element).ArcCalc IsNot Nothing Then
                            Dim ArcCalcNew = CType(elm, element).ArcCalc.Clone(elm, ArcCalc.enumDeviceScope.Toggle)
                            ArcCalcNew.Deactivated = True
                            ArcCalcNew.ShowInSchematic = False

                            CType(elm, element).ArcCalc = ArcCalcNew
                        End If
                    ElseIf TypeOf elm Is supply Then
                        If CType(elm, supply).ArcCalcMV IsNot Nothing Then
                            Dim ArcCalcNew = CType(elm, supply).ArcCalcMV.Clone(elm, ArcCalc.enumDeviceScope.Supply)
                            ArcCalcNew.Deactivated = True
                            ArcCalcNew.ShowInSchematic = False

                            CType(elm, supply).ArcCalcMV = ArcCalcNew
                        End If
                    End If
                End If

            ElseIf HeaderCheckBox.ColumnIndex = 8 Then
                If Not CircuitList.Contains(elm) Then CircuitList.Add(elm)

                ' Column 8 copies the header state into ShowInSchematic only, on existing
                ' calculations only. It neither creates calculations nor changes Deactivated, so a
                ' deactivated calculation can be marked as shown here.
                If TypeOf elm Is db AndAlso arcCalcScope = ArcCalc.enumDeviceScope.Incomer Then
                    If CType(elm, db).ArcCalcIncomer IsNot Nothing Then
                        Dim arcCalcNew = CType(elm, db).ArcCalcIncomer.Clone(elm, ArcCalc.enumDeviceScope.Incomer)
                        arcCalcNew.ShowInSchematic = e.Checked

                        CType(elm, db).ArcCalcIncomer = arcCalcNew
                    End If
                ElseIf TypeOf elm Is db AndAlso arcCalcScope = ArcCalc.enumDeviceScope.Isolator Then
                    If CType(elm, db).ArcCalcIsolator IsNot Nothing Then
                        Dim arcCalcNew = CType(elm, db).ArcCalcIsolator.Clone(elm, ArcCalc.enumDeviceScope.Isolator)
                        arcCalcNew.ShowInSchematic = e.Checked

                        CType(elm, db).ArcCalcIsolator = arcCalcNew
                    End If
                ElseIf TypeOf elm Is element AndAlso arcCalcScope = ArcCalc.enumDeviceScope.LoadEnd Then
                    If CType(elm, element).ArcCalcLoadEnd IsNot Nothing Then
                        Dim arcCalcNew = CType(elm, element).ArcCalcLoadEnd.Clone(elm, ArcCalc.enumDeviceScope.LoadEnd)
                        arcCalcNew.ShowInSchematic = e.Checked

                        CType(elm, element).ArcCalcLoadEnd = arcCalcNew
                    End If
                ElseIf TypeOf elm Is element Then
                    If CType(elm, element).ArcCalc IsNot Nothing Then
                        Dim arcCalcNew = CType(elm, element).ArcCalc.Clone(elm, ArcCalc.enumDeviceScope.Toggle)
                        arcCalcNew.ShowInSchematic = e.Checked

                        CType(elm, element).ArcCalc = arcCalcNew
                    End If
                ElseIf TypeOf elm Is supply Then
                    If CType(elm, supply).ArcCalcMV IsNot Nothing Then
                        Dim ArcCalcNew = CType(elm, supply).ArcCalcMV.Clone(elm, ArcCalc.enumDeviceScope.Supply)
                        ArcCalcNew.ShowInSchematic = e.Checked

                        CType(elm, supply).ArcCalcMV = ArcCalcNew
                    End If
                End If
            End If

        Next

        ' The list stays empty when no selected row yields an element, or when the header belongs
        ' to neither column 2 nor 8. In that case ArcFlashSchematic is not called.
        If CircuitList.Count > 0 Then _main.ArcFlashSchematic(CircuitList)

        ' The undo step is closed before saving state and before redraw resumes, so it holds only
        ' the edits made in the loop.
        _main.EndUndo(sUndo)

        _main.is_save()

        _main.__schematics_control._ptr_root.EnableLayout(slayoutGuid)
        _main.__schematics_control._ptr_root.EnableRedraw(sgRedrawGuid, True)


        ' Rebuilding the grid discards its selection, which is why the saved positions are
        ' reapplied next.
        popArcFlashCircuits()
    
        ' For example, with saved positions 3 and 7 and a rebuilt grid of 5 rows, only row 3 is
        ' selected again and 7 is skipped.
        For Each c As Integer In CurSelections
            If dat.Rows.Count > c Then dat.Rows(c).Selected = True
        Next

        ' Scrolls the first selected row into view, unless the grid is 20 pixels tall or less. Any
        ' exception from setting the scroll index is swallowed, and the loop stops after one
        ' attempt either way.
        For Each curcell As DataGridViewRow In dat.SelectedRows
            If dat.Height <= 20 Then Exit For

            Try
                dat.FirstDisplayedScrollingRowIndex = curcell.Index
                Exit For
            Catch ex As Exception
                Exit For
            End Try


        Next

        _main._Schematics_Control._ptr_root._FORCE_CALL_GARBAGE_COLLECTOR()

        _main.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Motors"

    ''' <summary>
    ''' Column 7 sets the motor starting voltage option and column 9 sets motor contribution. Other
    ''' columns still open and close the undo step and rerun the calculations, but change nothing.
    ''' </summary>
    Private Sub SetMotorChecked(sender As Object, e As DataGridViewCheckBoxHeaderCellEventArgs)
        Dim dat = DataGridViewMotor


        Dim HeaderCheckBox As DataGridViewColumnHeaderCheckBoxCell = sender


        ' Saves the selection as elements rather than row positions and hands it to SetSelections
        ' once the views have been refreshed.
        Dim CurSelections = New List(Of TreeNode)
        For Each curRow As DataGridViewRow In dat.SelectedRows
            If curRow.Index >= 0 Then
                Dim elm As TreeNode = Me.getElementFromRow(curRow.Index, dat)
                If elm IsNot Nothing Then CurSelections.Add(elm)
            End If
        Next

        ' Closes any wait form that is already showing before opening a new one, so ShowWaitForm
        ' is not called while one is visible.
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
        _MainForm.SplashScreenManager1.ShowWaitForm()

        _main.Cursor = Cursors.WaitCursor

        Dim sgRedrawGuid As Guid = Guid.NewGuid
        Dim slayoutGuid As Guid = Guid.NewGuid

        sgRedrawGuid = _main.__schematics_control._ptr_root.DisableRedraw
        slayoutGuid = _main.__schematics_control._ptr_root.DisableLayout

        Dim sUndo = _main.BeginUndo("Motor details edit", True, False)

        For Each curRow As DataGridViewRow In dat.SelectedRows

            If curRow.Index < 0 Then Continue For


            Dim elm As element = Me.getElementFromRow(curRow.Index, dat)

            If elm Is Nothing Then Continue For

            ' Shows which element is being processed, including rows whose column matches neither
            ' branch below.
            SetWaitFormText("Applying:" & elm.Description)

            If HeaderCheckBox.ColumnIndex = 7 Then ' Motor column

                ' Each element goes through the same form sequence. FromCableChange is set, the
                ' element is assigned to this, Dialog1_Load runs, one checkbox takes the header
                ' state, and Button1_Click applies it. The checkbox is set after loading and
                ' before applying.
                _main.FinalCircuitEditorForGrid.FromCableChange = True

                _main.FinalCircuitEditorForGrid.this = elm
                _main.FinalCircuitEditorForGrid.Dialog1_Load()

                _main.FinalCircuitEditorForGrid.CheckBoxMotorStartingVoltage.Checked = e.Checked

                _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
            ElseIf HeaderCheckBox.ColumnIndex = 9 Then ' Motor column
                _main.FinalCircuitEditorForGrid.FromCableChange = True

                _main.FinalCircuitEditorForGrid.this = elm
                _main.FinalCircuitEditorForGrid.Dialog1_Load()

                _main.FinalCircuitEditorForGrid.CheckBoxMotorContrubution.Checked = e.Checked

                _main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
            End If

        Next

        ' The undo step closes before the recalculation, so the step records only the per-element
        ' form edits.
        _main.EndUndo(sUndo)

        ' BypasCircuitDetails stays true only while the calculations rerun, the project is marked
        ' for saving and the tree's current selection is replayed through TreeView1_AfterSelect.
        ' It is cleared straight after.
        _main.BypasCircuitDetails = True
        _main.updatecalcs(False)
        _main.is_save()
        _main.TreeView1_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(_main.TreeView1.SelectedNode))
        _main.BypasCircuitDetails = False

        ' The wait form is closed before layout and redraw resume.
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()

        _main.__schematics_control._ptr_root.EnableLayout(slayoutGuid)
        _main.__schematics_control._ptr_root.EnableRedraw(sgRedrawGuid, True)

        ' Reselects the saved elements in the grid now that it has been refreshed.
        SetSelections(CurSelections, dat, False)

        _main._Schematics_Control._ptr_root._FORCE_CALL_GARBAGE_COLLECTOR()

        _main.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Voltage Drop"

    ''' <summary>
    ''' Only column 6 acts, and only on db elements. A checked header sets the voltage drop setting
    ''' to Calculate, and an unchecked one sets it to Input. Other selected rows are skipped after
    ''' the wait text shows them.
    ''' </summary>
    Private Sub SetVDChecked(sender As Object, e As DataGridViewCheckBoxHeaderCellEventArgs)
        Dim dat = DataGridViewVD


        Dim HeaderCheckBox As DataGridViewColumnHeaderCheckBoxCell = sender


        Dim CurSelections = New List(Of TreeNode)
        For Each curRow As DataGridViewRow In dat.SelectedRows
            If curRow.Index >= 0 Then
                Dim elm As TreeNode = Me.getElementFromRow(curRow.Index, dat)
                If elm IsNot Nothing Then CurSelections.Add(elm)
            End If
        Next

        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
        _MainForm.SplashScreenManager1.ShowWaitForm()

        _main.Cursor = Cursors.WaitCursor

        Dim sgRedrawGuid As Guid = Guid.NewGuid
        Dim slayoutGuid As Guid = Guid.NewGuid

        sgRedrawGuid = _main.__schematics_control._ptr_root.DisableRedraw
        slayoutGuid = _main.__schematics_control._ptr_root.DisableLayout

        Dim sUndo = _main.BeginUndo("Voltage drop details edit", True, False)

        For Each curRow As DataGridViewRow In dat.SelectedRows

            If curRow.Index < 0 Then Continue For

            Dim elm As element = Me.getElementFromRow(curRow.Index, dat)

            If elm Is Nothing Then Continue For

            SetWaitFormText("Applying:" & elm.Description)

            If HeaderCheckBox.ColumnIndex = 6 AndAlso TypeOf elm Is db Then ' Voltage drop edit dilaog
                Dim db = CType(elm, db)

                If e.Checked Then
                    ' The setting is assigned directly on the db; unlike the motor handler, no
                    ' editor form is involved.
                    db.VoltDropSettingProperty = db.EnumVoltDropSetting.Calculate
                Else
                    db.VoltDropSettingProperty = db.EnumVoltDropSetting.Input
                End If
            End If
        Next

        _main.EndUndo(sUndo)

        _main.BypasCircuitDetails = True
        ' Repeats the motor handler's refresh sequence, so the new Calculate or Input setting is
        ' taken into the recalculated values before the grid is reselected.
        _main.updatecalcs(False)
        _main.is_save()
        _main.TreeView1_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(_main.TreeView1.SelectedNode))
        _main.BypasCircuitDetails = False

        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()

        _main.__schematics_control._ptr_root.EnableLayout(slayoutGuid)
        _main.__schematics_control._ptr_root.EnableRedraw(sgRedrawGuid, True)

        ' Restores the saved elements as the selection once the refresh has run.
        SetSelections(CurSelections, dat, False)

        _main._Schematics_Control._ptr_root._FORCE_CALL_GARBAGE_COLLECTOR()

        _main.Cursor = Cursors.Default
    End Sub

#End Region


End Class
