' Handles row selection and bulk conductor edits for the circuit details grids. SetSelections
' selects the grid rows that belong to given tree elements, using the per-grid map from element to
' row index, and scrolls them into view. Each of the three header-button handlers collects the
' elements of the selected conductor-grid rows and asks for a value, a cable or installation
' methods in a dialog. It then writes the choice into each element, mostly by loading the element
' into the grid's circuit editor (or the board editor for a db) and applying it. Except for cable
' IDs, which go to ApplyCellEdit, each bulk edit runs with a wait form shown, redraw and layout
' disabled and one undo step open, then recalculates, calls is_save, re-runs the tree's
' after-select handler and reselects the edited rows through SetSelections.
Imports General
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports SchematicsVDF.MiviTro.Generics
Imports System.ComponentModel
Imports PelmeRa.Primitives
Imports ElectricalOMTools.Functions
Imports DevExpress.Spreadsheet
Imports SchematicsVDF.General

Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Selects the rows of the given elements in dg and scrolls the topmost into view; the assign
    ''' parameter is not read. Rows come from ElemetsRows, which maps each grid to an
    ''' element-to-row-index map, and elements missing from it are skipped silently, so an empty or
    ''' unmatched list just clears the selection.
    ''' </summary>
    Public Sub SetSelections(elements As List(Of TreeNode), dg As DataGridView, Optional assign As Boolean = False)
        ' underFirstVisit is True only while the tabs are being cycled below, so any call to this
        ' method made in that span returns at once without touching the selection.
        If underFirstVisit = True Then
            Return
        End If

        ' Only the first call selects every tab page in turn, with painting of the tab control's
        ' parent suspended, then restores the tab that was selected; firstVisit is never reset, so
        ' later calls skip this block.
        If firstVisit = False Then
            firstVisit = True
            underFirstVisit = True
            Dim st As TabPage = TabControlDetails.SelectedTab
            ControlSuspendLayout.SuspendPaint(TabControlDetails.Parent)

            For Each t As TabPage In TabControlDetails.TabPages

                TabControlDetails.SelectedTab = t

            Next

            TabControlDetails.SelectedTab = st
            ControlSuspendLayout.ResumePaint(TabControlDetails.Parent, True)
            underFirstVisit = False
        End If
        ' under_set_selection marks the span in which this method changes the grid's selection; it
        ' is reset only at the end of the method.
        under_set_selection = True

        ' Clearing first makes the selection exactly the given elements, not a union with what was
        ' selected before.
        dg.ClearSelection()

        For Each el As TreeNode In elements

            If ElemetsRows.ContainsKey(dg) AndAlso ElemetsRows(dg).ContainsKey(el) Then
                dg.Rows.Item(ElemetsRows(dg)(el)).Selected = True

            End If

        Next

        ' The grid becomes the active one only when at least one row was selected, so an empty
        ' result leaves the previous active grid in place.
        If dg.SelectedRows.Count > 0 Then
            ActiveDataGridForPreservingSelections = dg
        End If

        ' Scrolling is skipped for grids 20 pixels tall or less, and any exception from setting
        ' the first displayed row is swallowed so a failed scroll never stops the method.
        If dg.SelectedRows.Count > 0 AndAlso dg.Height > 20 Then
            Try

                If dg.SelectedRows.Count > 1 Then
                    ' The smaller index of the first and last SelectedRows entries is used as the
                    ' top row; with entries at rows 9, 7 and 3 in that order, the grid scrolls to
                    ' row 3.
                    dg.FirstDisplayedScrollingRowIndex = Math.Min(dg.SelectedRows(0).Index, dg.SelectedRows(dg.SelectedRows.Count - 1).Index)
                Else
                    dg.FirstDisplayedScrollingRowIndex = dg.SelectedRows(0).Index
                End If

            Catch ex As Exception

            End Try

        End If
        under_set_selection = False

    End Sub

    ''' <summary>
    ''' Header button handler for the value columns of the conductor grid (Length, Phase CSA, CPC
    ''' installation, Sepr.CPC, Cable ID, Display Scheme, Max.temp, Extra cores, Cable class). It
    ''' asks for one value for the clicked column and applies it to every selected row as one undo
    ''' step. Each value is set on the element; sizes, CPC installation and extra cores are then
    ''' applied through the circuit editor, which works out the cable from them.
    ''' </summary>
    Private Sub SetConductor(sender As Object, e As DataGridViewButtonHeaderCellEventArgs)

        Dim dgv As DataGridView = Me.DataGridViewConductor
        Dim header As DatagridViewButtonHeaderCell = sender
        Dim col As Integer = header.ColumnIndex

        ' TryCast drops row items that are not elements, and rows with index -1 are excluded.
        Dim elements As New List(Of element)
        For Each row As DataGridViewRow In dgv.SelectedRows
            If row.Index >= 0 Then
                Dim ele As element = TryCast(getElementFromRow(row.Index, dgv), element)
                If ele IsNot Nothing Then elements.Add(ele)
            End If
        Next

        ' Under the NEC regulation the size selectors use the NEC size list, otherwise the
        ' standard CSA list; the same choice serves both the phase size (column 6) and the CPC
        ' size (column 8).
        Dim isNEC As Boolean = GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC
        Dim csaType = If(isNEC, ValueSelectorForCircuitDetails.ValueTypeEnum.CSA_NEC, ValueSelectorForCircuitDetails.ValueTypeEnum.CSA)
        Dim f As ValueSelectorForCircuitDetails = Nothing
        ' The clicked column picks the selector kind, and columns not listed leave f as Nothing.
        ' Column 8 reuses the size list with isCPCCSA set, and the cable ID column and column 20
        ' both get plain text entry.
        Select Case col
            Case ColLength : f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Length, _main)
            Case 6 : f = New ValueSelectorForCircuitDetails(csaType, _main)
            Case 7 : f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.CPCConfig, _main)
            Case 8 : f = New ValueSelectorForCircuitDetails(csaType, _main) With {.isCPCCSA = True}
            Case ColCableID, 20 : f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Text, _main)
            Case 11 : f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.CableDisplayScheme, _main)
            Case 16 : f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.Temp, _main)
            Case 18 : f = New ValueSelectorForCircuitDetails(ValueSelectorForCircuitDetails.ValueTypeEnum.ExtraCores, _main)
        End Select
        ' Nothing changes when the column has no selector, no element is selected or the dialog is
        ' cancelled; with no selected element the dialog is not shown at all.
        If f Is Nothing OrElse elements.Count = 0 OrElse f.ShowDialog(Me) <> DialogResult.OK Then Return

        Dim value As Object = f.getValue()
        ' The cable ID goes the way a typed cable ID cell goes, with its duplicate check.
        If col = ColCableID Then
            ApplyCellEdit(CellEditKind.CableID, CStr(value), elements)
            Return
        End If
        ' The parallel count matters only for columns 6 and 8. With the same-amps box ticked and 3
        ' chosen, parallel is 3 and parallel use is switched on; unticked or with nothing chosen
        ' it is 1, which switches parallel use off.
        Dim parallel As Integer = If(f.CheckBoxSameAmps.Checked AndAlso f.ComboBoxParallel.SelectedItem IsNot Nothing, CInt(f.ComboBoxParallel.SelectedItem), 1)

        ' Any visible wait form is closed before a new one is shown, so only one is open while
        ' elements are applied.
        If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
        Functions._MainForm.SplashScreenManager1.ShowWaitForm()
        Me._main.Cursor = Cursors.WaitCursor
        ' DisableRedraw and DisableLayout each return a token that must be handed back to
        ' EnableRedraw and EnableLayout; layout is re-enabled first and redraw last, the reverse
        ' of the order they were turned off.
        Dim redrawGuid As Guid = Me._main.__schematics_control._ptr_root.DisableRedraw()
        Dim layoutGuid As Guid = Me._main.__schematics_control._ptr_root.DisableLayout
        ' Every element change until EndUndo joins this one undo step, so a single undo reverts
        ' the whole bulk edit.
        Dim undoIndex As Integer = Me._main.BeginUndo("Circuit details conductor edit", True, False)

        ' Each element gets the value on the property of the clicked column. Phase size, CPC
        ' installation, CPC size and extra cores are then pushed through the editor, which works
        ' out the cable from them, while length, display scheme, maximum temperature and cable
        ' class are only set on the element.
        For Each ele As element In elements
            PDimportFunctions.SetWaitFormText("Applying:" & ele.Description)
            Select Case col
                Case ColLength
                    ele.length = CDbl(value)
                Case 6
                    ' Busbars are left unchanged for the phase size, CPC installation and CPC size
                    ' columns.
                    If Not ele.IsBusbar Then
                        ele.useParallelCables = parallel > 1
                        ele.ParallelCables = parallel
                        ele.s1 = CDbl(value)
                        ApplyConductorThroughEditor(ele, -1)
                    End If
                Case 7
                    If Not ele.IsBusbar Then
                        ele.CPC_Installation = CStr(value)
                        ' An unselected CPC entry (index -1) is stored as 0.
                        ele.cpc_config = Math.Max(0, f.ComboBoxCPCSelection.SelectedIndex)
                        ApplyConductorThroughEditor(ele, -1)
                    End If
                Case 8
                    If Not ele.IsBusbar Then
                        ele.UseParallelCPC = parallel > 1
                        ele.ParallelCPC = parallel
                        ' "Selection" takes the chosen size; the other entries size the CPC by their rule.
                        If f.ComboBoxCPCSelection.SelectedIndex <= 0 Then ele.s2 = CDbl(value)
                        ' The entry index minus one becomes the editor's CPC rule. Entry 0
                        ' ("Selection") and no entry give a negative rule, so no rule is applied
                        ' and s2 keeps the chosen size; entry 1 gives rule 0 (table) and entry 3
                        ' gives rule 2 (50% of the phase conductor).
                        ApplyConductorThroughEditor(ele, f.ComboBoxCPCSelection.SelectedIndex - 1)
                    End If
                Case 11
                    ' The selector's value is an integer code cast straight to the display scheme
                    ' enumeration.
                    ele.CableDisplayShceme = CType(CInt(value), element.EnumCableDisplayShceme)
                Case 16
                    ' An empty value goes back to the conductor's own maximum temperature.
                    ele.UseUserMaxTemp = Not (TypeOf value Is String)
                    ' Any non-string value is converted with CDbl and becomes the user maximum
                    ' temperature.
                    If ele.UseUserMaxTemp Then ele.UserMaxTemp = CDbl(value)
                Case 18
                    ele.EC = CInt(value)
                    ApplyConductorThroughEditor(ele, -1)
                Case 20
                    ele.CableClass = CStr(value)
            End Select
            ' Whatever the column, a db element then has its device and cable properties matched
            ' for parallel cables.
            If TypeOf ele Is db Then CType(ele, db).MatchDeviceAndCablePropertiesForParallel()
        Next

        ' Layout is re-enabled and the undo step closed before the recalculation, which runs after
        ' EndUndo.
        Me._main.__schematics_control._ptr_root.EnableLayout(layoutGuid)
        Me._main.EndUndo(undoIndex)
        ' BypasCircuitDetails is raised only around the recalculation, is_save and the re-run of
        ' the tree's after-select handler for the current node, and is lowered before redraw
        ' resumes.
        Me._main.BypasCircuitDetails = True
        Me._main.updatecalcs(False)
        Me._main.is_save()
        Me._main.TreeView1_AfterSelect(Me, New TreeViewEventArgs(Me._main.TreeView1.SelectedNode))
        Me._main.BypasCircuitDetails = False
        Me._main.__schematics_control._ptr_root.EnableRedraw(redrawGuid, True)
        If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
        ' After the main window has been refreshed, the edited elements' rows are reselected
        ' through the element-to-row map.
        SetSelections(elements.Cast(Of TreeNode).ToList, dgv, False)
        Me._main.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Loads the element into its circuit editor (the board editor for a db), so the editor takes
    ''' the values just set on the element, sizes the CPC by rule when one is given (0 table, 1
    ''' 100%, 2 50%, 3 25% of the phase conductor), and applies.
    ''' </summary>
    Private Sub ApplyConductorThroughEditor(ele As element, cpcRule As Integer)
        ' A db goes to the board editor and every other element to the grid's circuit editor; both
        ' branches run the same steps.
        If TypeOf ele Is db Then
            With Me._main.DBCircuitEditor1
                ' FromCableChange is True only while the editor loads and applies this element,
                ' and is reset afterward.
                .FromCableChange = True
                ' this is assigned before Dialog1_Load so the load reads the values just set on
                ' the element.
                .this = ele
                .Dialog1_Load()
                ' The rule is applied after the load so it replaces the loaded CPC size; a
                ' negative rule keeps the size already set on the element.
                If cpcRule >= 0 Then .ImportSizeCPCByRule(cpcRule)
                ' Button1_Click is called with no sender or event arguments to apply the editor's
                ' values to the element.
                .Button1_Click(Nothing, Nothing)
                .FromCableChange = False
            End With
        Else
            With Me._main.FinalCircuitEditorForGrid
                .FromCableChange = True
                .this = ele
                .Dialog1_Load()
                If cpcRule >= 0 Then .ImportSizeCPCByRule(cpcRule)
                .Button1_Click(Nothing, Nothing)
                .FromCableChange = False
            End With
        End If
    End Sub

    ''' <summary>
    ''' Header button handler that applies one catalogue cable, chosen with standard, material,
    ''' insulation and armour filters, to the selected cable and db rows as a single undo step. Each
    ''' element is loaded into its editor, the same filters are set there, and the cable is applied
    ''' only if the editor's filtered list holds the same catalogue entry.
    ''' </summary>
    Private Sub SetConductorButtonChecked(sender As Object, e As DataGridViewButtonHeaderCellEventArgs)

        Dim dgv As DataGridView = Me.DataGridViewConductor
        ' With no selected row the cable dialog is not shown.
        If dgv.SelectedRows.Count = 0 Then Return
        Dim header As DatagridViewButtonHeaderCell = sender

        Dim elements As New List(Of TreeNode)

        Dim f As New CircuitDetailsSelectCable
        ' The dialog's cable list is set up for this control's phase and DC setting.
        f.CableDetailsSelectionControl1.init(_phase, _IsDC)
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                _MainForm.SplashScreenManager1.CloseWaitForm()
            End If
            _MainForm.SplashScreenManager1.ShowWaitForm()

            Me._main.Cursor = Cursors.WaitCursor

            ' These fresh GUIDs are overwritten at once by the tokens from DisableRedraw and
            ' DisableLayout, which must reach EnableRedraw and EnableLayout.
            Dim guid As Guid = Guid.NewGuid
            Dim layoutExpandCancelToken As Guid = Guid.NewGuid

            guid = Me._main.__schematics_control._ptr_root.DisableRedraw
            layoutExpandCancelToken = Me._main.__schematics_control._ptr_root.DisableLayout

            ' All editor applications between BeginUndo and EndUndo form one undo step, and undoIndex
            ' must reach EndUndo.
            Dim undoIndex As Integer = _main.BeginUndo("Circuit details conductor edit", True, False)

            Dim layoutList As New List(Of LayoutOM)

            ' Every non-null element of a selected row is added to the list for reselection
            ' whatever its type, but only cable and db elements are edited.
            For Each row As DataGridViewRow In dgv.SelectedRows

                If row.Index >= 0 Then
                    Dim element As element = getElementFromRow(row.Index, dgv)
                    If Not element Is Nothing Then
                        elements.Add(element)
                        PDimportFunctions.SetWaitFormText("Applying:" & element.Description)
                        ' Each parent's ExtendedTag is added once.
                        If Not element.Parent Is Nothing AndAlso Not layoutList.Contains(element.Parent.ExtendedTag) Then
                            layoutList.Add(element.Parent.ExtendedTag)
                        End If

                        If element.TreeNodeType = TreeNode.EnumTreeNodeType.cable Then


                            ' Loading the element first fills the editor with its current
                            ' settings, so only the filter criteria copied below and the chosen
                            ' cable change.
                            Me._main.FinalCircuitEditorForGrid.FromCableChange = True
                            Me._main.FinalCircuitEditorForGrid.this = element
                            Me._main.FinalCircuitEditorForGrid.Dialog1_Load()

                            ' SkipFilterCables is raised while the standard, material, insulation
                            ' and armour are copied from the dialog and lowered afterward.
                            ' FilterCables2 is then called once, with the armour combo as sender,
                            ' to rebuild the editor's cable list from all of them.
                            Me._main.FinalCircuitEditorForGrid.SkipFilterCables = True
                            Me._main.FinalCircuitEditorForGrid.ComboBoxStandard.SelectedItem = f.CableDetailsSelectionControl1.ComboBoxStandard.SelectedItem
                            Me._main.FinalCircuitEditorForGrid.RadioButtonCu.Checked = f.CableDetailsSelectionControl1.RadioButtonCu.Checked
                            Me._main.FinalCircuitEditorForGrid.RadioButtonAl.Checked = f.CableDetailsSelectionControl1.RadioButtonAl.Checked
                            Me._main.FinalCircuitEditorForGrid.ComboBoxInsulation.SelectedIndex = f.CableDetailsSelectionControl1.ComboBoxInsulation.SelectedIndex
                            Me._main.FinalCircuitEditorForGrid.ComboBoxArmourKind.SelectedIndex = f.CableDetailsSelectionControl1.ComboBoxArmourKind.SelectedIndex
                            Me._main.FinalCircuitEditorForGrid.SkipFilterCables = False
                            Me._main.FinalCircuitEditorForGrid.FilterCables2(Me._main.FinalCircuitEditorForGrid.ComboBoxArmourKind, Nothing)

                            ' cableIndexes maps a combo position to a catalogue index. If the
                            ' dialog's list holds entries 4, 9 and 12 and the second is picked,
                            ' indC is 9; if the editor's filtered list holds 2 and 9, indA is 1
                            ' and the editor's ComboBox3 is set to position 1.
                            Dim indC As Integer = f.CableDetailsSelectionControl1.cableIndexes(f.CableDetailsSelectionControl1.ComboBox3.SelectedIndex)
                            Dim indA As Integer = Me._main.FinalCircuitEditorForGrid.cableIndexes.IndexOf(indC)

                            ' When the chosen cable is not in the editor's list or lies past the
                            ' combo's items, the element is not applied and no message is shown.
                            If indA >= 0 AndAlso Me._main.FinalCircuitEditorForGrid.ComboBox3.Items.Count > indA Then

                                Dim selectedCable As Hashtable = f.CableDetailsSelectionControl1.getSelectedCable
                                Dim currentCable As Hashtable = cables(Me._main.FinalCircuitEditorForGrid.cableIndexes(indA))
                                ' The reference comparison confirms that the dialog's selection
                                ' and the editor's entry are the same catalogue hashtable before
                                ' the cable is applied.
                                If selectedCable Is currentCable Then
                                    Me._main.FinalCircuitEditorForGrid.ComboBox3.SelectedIndex = indA
                                    Me._main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
                                End If

                            End If

                        ElseIf element.TreeNodeType = TreeNode.EnumTreeNodeType.db Then

                            ' The db branch repeats the cable steps on the board editor, and its
                            ' FromCableChange is reset at the end.
                            Me._main.DBCircuitEditor1.FromCableChange = True
                            Me._main.DBCircuitEditor1.this = element
                            Me._main.DBCircuitEditor1.Dialog1_Load()

                            Me._main.DBCircuitEditor1.SkipFilterCables = True
                            Me._main.DBCircuitEditor1.ComboBoxStandard.SelectedItem = f.CableDetailsSelectionControl1.ComboBoxStandard.SelectedItem
                            Me._main.DBCircuitEditor1.RadioButtonCu.Checked = f.CableDetailsSelectionControl1.RadioButtonCu.Checked
                            Me._main.DBCircuitEditor1.RadioButtonAl.Checked = f.CableDetailsSelectionControl1.RadioButtonAl.Checked
                            Me._main.DBCircuitEditor1.ComboBoxInsulation.SelectedIndex = f.CableDetailsSelectionControl1.ComboBoxInsulation.SelectedIndex
                            Me._main.DBCircuitEditor1.ComboBoxArmourKind.SelectedIndex = f.CableDetailsSelectionControl1.ComboBoxArmourKind.SelectedIndex
                            Me._main.DBCircuitEditor1.SkipFilterCables = False

                            Me._main._DBCircuitEditor1.FilterCables2(Me._main.DBCircuitEditor1.ComboBoxArmourKind, Nothing)

                            Dim indC As Integer = f.CableDetailsSelectionControl1.cableIndexes(f.CableDetailsSelectionControl1.ComboBox3.SelectedIndex)
                            Dim indA As Integer = Me._main.DBCircuitEditor1.cableIndexes.IndexOf(indC)

                            If indA >= 0 AndAlso Me._main.DBCircuitEditor1.ComboBox3.Items.Count > indA Then

                                Dim selectedCable As Hashtable = f.CableDetailsSelectionControl1.getSelectedCable
                                Dim currentCable As Hashtable = cables(Me._main.DBCircuitEditor1.cableIndexes(indA))
                                If selectedCable Is currentCable Then
                                    Me._main.DBCircuitEditor1.ComboBox3.SelectedIndex = indA
                                    Me._main.DBCircuitEditor1.Button1_Click(Nothing, Nothing)
                                End If

                            End If

                            Me._main.DBCircuitEditor1.FromCableChange = False

                        End If
                    End If

                End If

            Next

            ' The closing steps match the value handler: layout re-enabled, undo step closed,
            ' recalculation with BypasCircuitDetails raised, redraw resumed, wait form closed and
            ' rows reselected.
            Me._main.__schematics_control._ptr_root.EnableLayout(layoutExpandCancelToken)
            Me._main.EndUndo(undoIndex)

            Me._main.BypasCircuitDetails = True
            Me._main.updatecalcs(False)
            Me._main.is_save()

            Me._main.TreeView1_AfterSelect(Me, New TreeViewEventArgs(Me._main.TreeView1.SelectedNode))

            Me._main.BypasCircuitDetails = False
            Me._main.__schematics_control._ptr_root.EnableRedraw(guid, True)

            If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                _MainForm.SplashScreenManager1.CloseWaitForm()
            End If
            SetSelections(elements, dgv, False)
            ' Garbage collection is forced through the schematics root only after the rows are
            ' reselected.
            Me._main._schematics_control._ptr_root._force_call_garbage_collector()

            Me._main.Cursor = Cursors.Default


        End If
        ' The dialog is disposed whether it was confirmed or cancelled.
        f.Dispose()

    End Sub

    ''' <summary>
    ''' Header button handler that sets installation methods on the selected conductor rows in one
    ''' undo step. The dialog gets the distinct cable codes of the selected elements and returns a
    ''' method per code in Selection. Each cable or db element whose code has a method is loaded
    ''' into its editor, given the category, the method and any conduit or trunking details, and
    ''' applied.
    ''' </summary>
    Private Sub SetConductorInstallationMethodButtonChecked(sender As Object, e As DataGridViewButtonHeaderCellEventArgs)

        Dim dgv As DataGridView = Me.DataGridViewConductor
        Dim header As DatagridViewButtonHeaderCell = sender

        Dim elements As New List(Of TreeNode)
        Dim form As New CircuitDetailsInstallationMethodSelector
        form.Phase = _phase


        ' Codes are gathered without duplicates, so circuits that share a cable code get a single
        ' choice in the dialog.
        Dim codes As New List(Of String)

        For Each row As DataGridViewRow In dgv.SelectedRows

            If row.Index >= 0 Then
                Dim element As element = getElementFromRow(row.Index, dgv)
                If Not element Is Nothing Then
                    elements.Add(element)
                End If

                If Not element Is Nothing AndAlso Not codes.Contains(element.CableActualCode) Then
                    codes.Add(element.CableActualCode)
                End If
            End If

        Next

        ' When no element was found among the selected rows no code is collected, so the dialog is
        ' not shown and nothing changes.
        If codes.Count > 0 Then

            form.InstallationMethodSelector1.Init(codes, _phase)

            If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    _MainForm.SplashScreenManager1.CloseWaitForm()
                End If
                _MainForm.SplashScreenManager1.ShowWaitForm()

                Me._main.Cursor = Cursors.WaitCursor

                Dim layoutList As New List(Of LayoutOM)

                Dim guid As Guid = Guid.NewGuid
                Dim layoutExpandCancelToken As Guid = Guid.NewGuid

                guid = Me._main.__schematics_control._ptr_root.DisableRedraw
                layoutExpandCancelToken = Me._main.__schematics_control._ptr_root.DisableLayout

                Dim undoIndex As Integer = _main.BeginUndo("Circuit details installation methods edit", True, False)

                ' Descriptions of elements that get no method are gathered here one per line and
                ' shown in a single warning after the loop.
                Dim applyErrorList As String = ""

                For Each element As element In elements

                    If Not element Is Nothing Then
                        PDimportFunctions.SetWaitFormText("Applying:" & element.Description)
                        If Not element.Parent Is Nothing AndAlso Not layoutList.Contains(element.Parent.ExtendedTag) Then
                            layoutList.Add(element.Parent.ExtendedTag)
                        End If

                        If element.TreeNodeType = TreeNode.EnumTreeNodeType.cable Then


                            ' Selection holds only the codes the dialog gave a method; an element
                            ' whose code is missing is listed in the warning instead of being
                            ' edited.
                            If form.Selection.ContainsKey(element.CableActualCode) Then

                                Me._main.FinalCircuitEditorForGrid.FromCableChange = True
                                Me._main.FinalCircuitEditorForGrid.this = element
                                Me._main.FinalCircuitEditorForGrid.Dialog1_Load()
                                ' Category 0 picks the editor's first category; any other value is
                                ' looked up in the editor's Categories and falls back to the first
                                ' entry when absent.
                                If form.Category = 0 Then
                                    Me._main.FinalCircuitEditorForGrid.ComboBoxMethodCategory.SelectedIndex = 0
                                Else
                                    Dim categoryIndex As Integer = Me._main.FinalCircuitEditorForGrid.Categories.IndexOf(form.Category)
                                    If categoryIndex = -1 Then categoryIndex = 0
                                    Me._main.FinalCircuitEditorForGrid.ComboBoxMethodCategory.SelectedIndex = categoryIndex
                                End If

                                ' The chosen method and the editor's methods are matched by
                                ' info_code, so an editor entry with a different key but the same
                                ' info_code counts. If the editor's MethodCodes are A, B and C and
                                ' only B shares the chosen info_code, ComboBox2 is set to 1; with
                                ' no match ComboBox2 keeps the loaded method.
                                Dim m As String = form.Selection(element.CableActualCode)
                                Dim info_code = methods(m)("info_code")

                                Dim methodIndex As Integer = 0
                                For Each mm As String In Me._main.FinalCircuitEditorForGrid.MethodCodes
                                    Dim info_code2 = methods(mm)("info_code")

                                    If info_code = info_code2 Then
                                        Me._main.FinalCircuitEditorForGrid.ComboBox2.SelectedIndex = methodIndex
                                        Exit For
                                    End If

                                    methodIndex += 1

                                Next

                                ' Conduit or trunking details are copied only when the
                                ' define-details box is ticked and the method has conduit or
                                ' trunking; conduit wins when both are set.
                                If form.InstallationMethodSelector1.CheckBoxDefineDetails.Checked Then


                                    If form.InstallationMethodSelector1.hasConduit OrElse
                                form.InstallationMethodSelector1.hasTrunking Then
                                        Me._main.FinalCircuitEditorForGrid.InstallationSettingsCombo.SelectedIndex = form.InstallationMethodSelector1.InstallationSettingsCombo.SelectedIndex
                                        If form.InstallationMethodSelector1.hasConduit Then
                                            ' A size index is copied only when the chosen size
                                            ' item is present in the editor's list, while the
                                            ' light/heavy and bends choices are copied without
                                            ' that check.
                                            If Me._main.FinalCircuitEditorForGrid.ComboBox16.Items.IndexOf(form.InstallationMethodSelector1.ComboBox16.SelectedItem) >= 0 Then
                                                Me._main.FinalCircuitEditorForGrid.ComboBox16.SelectedIndex = form.InstallationMethodSelector1.ComboBox16.SelectedIndex
                                            End If

                                            Me._main.FinalCircuitEditorForGrid.ComboBox19.SelectedIndex = form.InstallationMethodSelector1.ComboboxLightHeavy.SelectedIndex
                                            Me._main.FinalCircuitEditorForGrid.ComboBox17.SelectedIndex = form.InstallationMethodSelector1.ComboboxBends.SelectedIndex
                                        ElseIf form.InstallationMethodSelector1.hasTrunking Then

                                            If Me._main.FinalCircuitEditorForGrid.ComboBox18.Items.IndexOf(form.InstallationMethodSelector1.ComboBox18.SelectedItem) >= 0 Then
                                                Me._main.FinalCircuitEditorForGrid.ComboBox18.SelectedIndex = form.InstallationMethodSelector1.ComboBox18.SelectedIndex
                                            End If

                                        End If
                                    End If
                                End If

                                Me._main.FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
                            Else
                                applyErrorList &= element.GetDescriptionWithParent(False) & vbNewLine

                            End If

                        ElseIf element.TreeNodeType = TreeNode.EnumTreeNodeType.db Then

                            ' The db branch repeats these steps on the board editor, where the
                            ' conduit size list is ComboBox11 rather than ComboBox16.
                            If form.Selection.ContainsKey(element.CableActualCode) Then
                                Me._main.DBCircuitEditor1.FromCableChange = True
                                Me._main.DBCircuitEditor1.this = element
                                Me._main.DBCircuitEditor1.Dialog1_Load()

                                If form.Category = 0 Then
                                    Me._main.DBCircuitEditor1.ComboBoxMethodCategory.SelectedIndex = 0
                                Else
                                    Dim categoryIndex As Integer = Me._main.DBCircuitEditor1.Categories.IndexOf(form.Category)
                                    If categoryIndex = -1 Then categoryIndex = 0
                                    Me._main.DBCircuitEditor1.ComboBoxMethodCategory.SelectedIndex = categoryIndex
                                End If

                                Dim m As String = form.Selection(element.CableActualCode)
                                Dim info_code = methods(m)("info_code")

                                Dim methodIndex As Integer = 0
                                For Each mm As String In Me._main.DBCircuitEditor1.MethodCodes
                                    Dim info_code2 = methods(mm)("info_code")

                                    If info_code = info_code2 Then
                                        Me._main.DBCircuitEditor1.ComboBox2.SelectedIndex = methodIndex
                                        Exit For
                                    End If

                                    methodIndex += 1

                                Next
                                If form.InstallationMethodSelector1.CheckBoxDefineDetails.Checked Then
                                    If form.InstallationMethodSelector1.hasConduit OrElse
                                form.InstallationMethodSelector1.hasTrunking Then
                                        Me._main.DBCircuitEditor1.InstallationSettingsCombo.SelectedIndex = form.InstallationMethodSelector1.InstallationSettingsCombo.SelectedIndex
                                        If form.InstallationMethodSelector1.hasConduit Then
                                            If Me._main.DBCircuitEditor1.ComboBox11.Items.IndexOf(form.InstallationMethodSelector1.ComboBox16.SelectedItem) >= 0 Then
                                                Me._main.DBCircuitEditor1.ComboBox11.SelectedIndex = form.InstallationMethodSelector1.ComboBox16.SelectedIndex
                                            End If

                                            Me._main.DBCircuitEditor1.ComboBox19.SelectedIndex = form.InstallationMethodSelector1.ComboboxLightHeavy.SelectedIndex
                                            Me._main.DBCircuitEditor1.ComboBox17.SelectedIndex = form.InstallationMethodSelector1.ComboboxBends.SelectedIndex
                                        ElseIf form.InstallationMethodSelector1.hasTrunking Then
                                            If Me._main.DBCircuitEditor1.ComboBox18.Items.IndexOf(form.InstallationMethodSelector1.ComboBox18.SelectedItem) >= 0 Then
                                                Me._main.DBCircuitEditor1.ComboBox18.SelectedIndex = form.InstallationMethodSelector1.ComboBox18.SelectedIndex
                                            End If

                                        End If
                                    End If
                                End If


                                Me._main.DBCircuitEditor1.Button1_Click(Nothing, Nothing)
                                Me._main.DBCircuitEditor1.FromCableChange = False

                            Else
                                applyErrorList &= element.GetDescriptionWithParent(False) & vbNewLine
                            End If

                        End If
                    End If


                Next


                ' The warning is shown once, before layout and redraw are re-enabled and the undo
                ' step is closed; edits to the other elements stay in the step.
                If Not applyErrorList Is Nothing AndAlso applyErrorList.Length > 0 Then
                    MessageBox.Show("The changes cannot be applied to the circuits below: " & vbNewLine & applyErrorList,
                                    "Warning",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If


                Me._main.__schematics_control._ptr_root.EnableLayout(layoutExpandCancelToken)
                Me._main.EndUndo(undoIndex)

                Me._main.BypasCircuitDetails = True
                Me._main.updatecalcs(False)
                Me._main.is_save()

                Me._main.TreeView1_AfterSelect(Me, New TreeViewEventArgs(Me._main.TreeView1.SelectedNode))

                Me._main.BypasCircuitDetails = False
                Me._main.__schematics_control._ptr_root.EnableRedraw(guid, True)

                ' Here the rows are reselected before the wait form is closed, then garbage
                ' collection is forced through the schematics root.
                SetSelections(elements, dgv, False)

                If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    _MainForm.SplashScreenManager1.CloseWaitForm()
                End If
                Me._main._schematics_control._ptr_root._force_call_garbage_collector()

                Me._main.Cursor = Cursors.Default


            End If
        End If
        ' The form is disposed whether its dialog was confirmed, cancelled or never shown.
        form.Dispose()


    End Sub

End Class
