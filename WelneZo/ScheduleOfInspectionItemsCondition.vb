' Presents a list of InspectedItem objects in a DevExpress grid, where category rows group items
' up to two levels deep, and keeps each item's Outcome tied to the observation or limitation
' record attached to it. init binds the grid to the items and stores the reference object, an EIC,
' EICR or DBTest that is checked by type at run time and read by later handlers and buttons, so
' init must run before any of them. Editing an Outcome creates or replaces the item's record, and
' a category row pushes its outcome down to its items. Buttons bulk-edit outcomes and excludes,
' save and load XML templates, and rebuild the list from the UKFormsShares initializers while
' carrying old answers across. FillMobileEOM merges items from an XML node, and getValidations
' lists rows that still lack a final outcome.
Imports UKFormsShares
Imports DevExpress.XtraEditors.Repository
Imports ElectricalOMCommon
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports System.ComponentModel
Imports CBase = ElectricalOMCommon.CertificateBase

Public Class ScheduleOfInspectionItemsCondition


    ''' <summary>
    ''' Becomes True at the end of init, so the Checked assignment init makes on CheckBoxExclude is
    ''' not written back to the reference object by CheckBoxExclude_CheckedChanged.
    ''' </summary>
    Dim IsLoad As Boolean = False
    ''' <summary>
    ''' The list init received. The grid is bound to a BindingList over an array copy of it, so the
    ''' rows and this list share the same InspectedItem objects but not the same collection.
    ''' </summary>
    Dim _items As List(Of InspectedItem)
    ''' <summary>
    ''' The EIC, EICR or DBTest object that owns the items. Every handler tests its type before
    ''' casting it, and any other type falls through each branch.
    ''' </summary>
    Dim _reference As Object
    ''' <summary>
    ''' Held late-bound. init reads its _parent member to find the CertificateForm, and RowCellClick
    ''' passes it to the observations dialog as its certificate form.
    ''' </summary>
    Dim _EICR_TabPages As Object
    ''' <summary>
    ''' A button editor with its buttons removed and text entry disabled. CustomRowCellEdit puts it
    ''' on the Comments cells of category rows so those cells cannot be typed into.
    ''' </summary>
    Dim emptyEditor As RepositoryItemButtonEdit
    ''' <summary>
    ''' Offers only Yes and N/A. ShowingEditor swaps it onto the Outcome column for item 1.1.7 and
    ''' for the ". . ." category row in the listed report categories.
    ''' </summary>
    Dim riCombo As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    ''' <summary>
    ''' Offers PASS, X and N/A. ShowingEditor uses it for items 1.1.1 to 1.1.6 and for the 1.1
    ''' category row.
    ''' </summary>
    Dim xCombo As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    ''' <summary>
    ''' The Outcome column editor as set up in the designer, captured on the first init so that
    ''' ShowingEditor can restore it after a swap. It also acts as the flag showing that the two
    ''' combos already exist.
    ''' </summary>
    Dim defaultCombo As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    ''' <summary>
    ''' The CertificateForm found through the tab pages object. getValidations copies it into each
    ''' entry it creates.
    ''' </summary>
    Dim cert_from As CertificateForm
    ''' <summary>
    ''' When True, CustomDrawCell paints in red the description of every non-category row whose
    ''' Outcome is empty, which marks the rows still to fill in.
    ''' </summary>
    Public CheckEmpty As Boolean

    Public Sub New()

        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Drops the references this control holds and unbinds the grid. The combos and defaultCombo
    ''' are kept, so a later init reuses them instead of creating them again.
    ''' </summary>
    Public Sub Close()
        _items = Nothing
        _reference = Nothing
        _EICR_TabPages = Nothing
        emptyEditor = Nothing
        GridControl1.DataSource = Nothing
        cert_from = Nothing
    End Sub
    ''' <summary>
    ''' Can be called again on a live control, as ButtonFix does, to rebind it to a new list and
    ''' reference.
    ''' </summary>
    Public Sub init(items As List(Of InspectedItem), reference As Object, EICR_TabPages As Object)

        ' The combo editors are built only on the first call. After that defaultCombo is non-null,
        ' so repeated calls do not add more copies of them to RepositoryItems.
        If defaultCombo Is Nothing Then
            defaultCombo = OutcomeColumn.ColumnEdit
            riCombo = New RepositoryItemComboBox()
            riCombo.Items.AddRange(New Object() {"Yes", "N/A"})


            GridControl1.RepositoryItems.Add(riCombo)

            xCombo = New RepositoryItemComboBox()
            xCombo.Items.AddRange(New Object() {"PASS", "X", "N/A"})

            GridControl1.RepositoryItems.Add(xCombo)
        End If

        ' Without tab pages, cert_from keeps whatever an earlier call set. The _parent member is
        ' resolved at run time on the Object-typed argument.
        If EICR_TabPages IsNot Nothing Then
            cert_from = CType(EICR_TabPages._parent, WelneZo.CertificateForm)
        End If

        _items = items
        _reference = reference
        _EICR_TabPages = EICR_TabPages
        ' Binds each column to the InspectedItem property of the same name.
        ItemNoColumn.FieldName = "No"
        DescriptionColumn.FieldName = "Description"
        OutcomeColumn.FieldName = "Outcome"
        CommentsColumn.FieldName = "Comment"
        ObservationsFromCircuits.FieldName = "ObservationsFromCircuits"
        OutcomeFromCircuits.FieldName = "OutcomeFromCircuits"
        FinalOutcome.FieldName = "FinalOutcome"

        ' The grid gets its own BindingList, so code that changes the contents of _items must
        ' rebind, as the category branch of CellValueChanged does.
        GridControl1.DataSource = New BindingList(Of ElectricalOMCommon.InspectedItem)(_items.ToArray)

        ' A fresh empty editor is created and added to the repository on each call, and it
        ' replaces the field that CustomRowCellEdit reads.
        emptyEditor = New RepositoryItemButtonEdit()
        emptyEditor.Buttons.Clear()
        emptyEditor.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        GridControl1.RepositoryItems.Add(emptyEditor)
        ' The checkbox mirrors InspectionExcludeAll and is enabled only while the owning
        ' certificate is unlocked. For any other reference type neither branch runs, and the
        ' checkbox keeps its current state.
        If TypeOf reference Is ElectricalInstallationConditionReport Then
            CheckBoxExclude.Checked = CType(reference, ElectricalInstallationConditionReport).InspectionExcludeAll
            CheckBoxExclude.Enabled = Not CType(reference, CertificateBase).IsLocked
        ElseIf TypeOf reference Is DBTest Then
            CheckBoxExclude.Checked = CType(reference, DBTest).InspectionExcludeAll
            CheckBoxExclude.Enabled = Not CType(reference, DBTest).Certificate.IsLocked
        End If
        ' Set last so that its CheckedChanged handler ignores the checkbox assignment made above.
        IsLoad = True

    End Sub
    ''' <summary>
    ''' Enables or disables the control's children for the given lock state, then locks the grid
    ''' columns through setLock.
    ''' </summary>
    Public Sub SetStatus(Lock As Boolean)
        For Each control As Control In Me.Controls
            ' Inside the split container, only the controls two levels down (within its panels)
            ' are toggled. GridControl1 is skipped there, so the grid stays enabled for scrolling
            ' and selection while setLock blocks editing column by column.
            If TypeOf control Is DevExpress.XtraEditors.SplitContainerControl Then
                For Each panel As Control In control.Controls
                    For Each childcontrol As Control In panel.Controls
                        If childcontrol IsNot GridControl1 Then
                            childcontrol.Enabled = Not Lock
                        End If
                    Next
                Next

            Else
                ' Top-level controls outside the split container are toggled directly.
                If control IsNot GridView1 Then
                    control.Enabled = Not Lock
                End If
            End If

        Next
        setLock(Lock)
    End Sub
    ''' <summary>
    ''' A column becomes editable only when the control is unlocked and the column is not marked
    ''' ReadOnly in its options, so unlocking never opens a column the designer made read-only.
    ''' </summary>
    Friend Sub setLock(lock As Boolean)
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridView1.Columns
            col.OptionsColumn.AllowEdit = Not lock AndAlso Not col.OptionsColumn.ReadOnly
        Next

        ' Stored so that RowCellClick can pass the same lock state to the observations dialog.
        IsLocked = lock
    End Sub
    ''' <summary>
    ''' Reacts only to edits in the Outcome column and keeps each item's Observation or Limitation
    ''' in step with its outcome text.
    ''' </summary>
    Private Sub GridView1_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged


        If e.Column Is OutcomeColumn Then
            Dim lims As Integer = 0
            Dim obs As Integer = 0
            ' GetRow yields the bound InspectedItem for the edited row handle. When it yields
            ' Nothing, the handler does nothing.
            Dim it As InspectedItem = GridView1.GetRow(e.RowHandle)
            If it IsNot Nothing Then
                ' A category row acts as a one-shot command. Its outcome is copied to every
                ' non-category item whose parent, or whose parent's parent, is this row, and is
                ' then cleared from the row itself.
                If it.IsCategoryItem Then
                    GridControl1.BeginUpdate()
                    For Each i As InspectedItem In _items
                        If i IsNot it AndAlso Not i.IsCategoryItem Then
                            If i.Category Is it OrElse (i.Category.Category IsNot Nothing AndAlso i.Category.Category Is it) Then
                                ' Each child loses its previous observation and limitation before
                                ' a new record is built from the new outcome, so setting a
                                ' category to PASS removes the records that earlier outcomes
                                ' created. String = treats Nothing as empty text, so a Nothing
                                ' outcome matches none of the codes below.
                                i.Outcome = it.Outcome
                                i.Observation = Nothing
                                i.Limitation = Nothing
                                ' An X outcome, in either case, is recorded as a Note by
                                ' the branch below.
                                If i.Outcome = "C1" Or
                                    i.Outcome = "C2" Or
                                    i.Outcome = "C3" Or
                                    i.Outcome = "FI" Then
                                    ' Example: setting a category row to C2 with three items
                                    ' beneath it gives each item an observation coded C2 with
                                    ' empty text. obs ends at 3, and the message reports 3
                                    ' Observation items.
                                    i.Observation = New DBObservation
                                    i.Observation._Ref = i
                                    i.Observation.Observation = ""
                                    ' The classification code is the outcome text itself, so the
                                    ' observation's code always matches the item's outcome.
                                    i.Observation.ClassificationCode = i.Outcome
                                    obs += 1
                                ElseIf i.Outcome IsNot Nothing AndAlso i.Outcome.ToUpper = "X" Then
                                    i.Observation = New DBObservation
                                    i.Observation._Ref = i
                                    i.Observation.Observation = i.Comment
                                    i.Observation.ClassificationCode = "Note"
                                    obs += 1
                                ElseIf i.Outcome IsNot Nothing AndAlso i.Outcome.ToLower = "lim" Then
                                    ' Unlike a single-item edit, the cascade creates limitations
                                    ' without the AutoLim dialog: every affected item gets empty
                                    ' text and type Agreed.
                                    i.Limitation = New Limitation
                                    i.Limitation._Ref = i
                                    i.Limitation.asr = ""
                                    i.Limitation.Type = "Agreed"
                                    lims += 1
                                End If

                            End If
                        End If
                    Next
                    ' Clearing the category's own outcome keeps category rows free of a stored
                    ' result. The rebind that follows makes the grid show this cleared value
                    ' together with the children's new values.
                    it.Outcome = Nothing
                    GridControl1.DataSource = New BindingList(Of ElectricalOMCommon.InspectedItem)(_items.ToArray)
                    GridControl1.EndUpdate()
                    GridControl1.RefreshDataSource()
                    GridControl1.Refresh()
                    ' Every child receives the same outcome, so a cascade creates only one kind of
                    ' record and at most one of the two counters is non-zero.
                    If lims > 0 Then
                        MessageBox.Show(lims & " LIMitation items have been created. To edit them go to the Certificate LIMitations", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf obs > 0 Then
                        MessageBox.Show(obs & " Observation items have been created. To edit them go to the Certificate Observations", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Else
                    ' For a single item the old records are also dropped first, so changing C2 to
                    ' PASS removes the observation that C2 created.
                    it.Observation = Nothing
                    it.Limitation = Nothing
                    If it.Outcome = "C1" Or
                        it.Outcome = "C2" Or
                        it.Outcome = "C3" Or
                        it.Outcome = "FI" Then
                        it.Observation = New DBObservation
                        it.Observation._Ref = it
                        it.Observation.Observation = ""
                        it.Observation.ClassificationCode = it.Outcome
                    ElseIf it.Outcome IsNot Nothing AndAlso it.Outcome.ToUpper = "X" Then
                        it.Observation = New DBObservation
                        it.Observation._Ref = it
                        it.Observation.Observation = it.Comment
                        it.Observation.ClassificationCode = "Note"

                    ElseIf it.Outcome IsNot Nothing AndAlso it.Outcome.ToLower = "lim" Then
                        ' A lim outcome asks for the limitation details. On OK, the text box gives
                        ' the limitation text and RadioButton1 chooses Agreed rather than
                        ' Operational. On Cancel, the item keeps the lim outcome with no
                        ' limitation attached.
                        Dim autolim As New AutoLim
                        If autolim.ShowDialog = Windows.Forms.DialogResult.OK Then

                            Dim lim As New Limitation
                            lim._Ref = it
                            lim.asr = autolim.TextBoxEx1.Text
                            If autolim.RadioButton1.Checked Then
                                lim.Type = "Agreed"
                            Else
                                lim.Type = "Operational"
                            End If
                            it.Limitation = lim
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub GridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        If e.Column.VisibleIndex = 0 Then
            ' Clearing CellButtonRect stops the first visible column from drawing a cell button.
            CType(e.Cell, GridCellInfo).CellButtonRect = Nothing
        End If
        If e.Column Is ExcludeColumn Then

            Dim it As ElectricalOMCommon.InspectedItem = GridView1.GetRow(e.RowHandle)
            If it IsNot Nothing Then
                Dim isEditable = it.IsCategoryItem


            End If

        ElseIf e.Column Is DescriptionColumn Then

            Dim it As ElectricalOMCommon.InspectedItem = GridView1.GetRow(e.RowHandle)
            If it IsNot Nothing Then
                ' Category rows keep the colours set in RowCellStyle; only item descriptions are
                ' switched between red and black here.
                If Not it.IsCategoryItem Then
                    If CheckEmpty = True Then
                        If it.Outcome Is Nothing OrElse (it.Outcome IsNot Nothing AndAlso it.Outcome.Length = 0) Then
                            e.Appearance.ForeColor = Color.Red
                        Else
                            e.Appearance.ForeColor = Color.Black
                        End If
                    Else
                        e.Appearance.ForeColor = Color.Black
                    End If

                End If
            End If

        ElseIf e.Column Is FinalOutcome Then
            Dim it As ElectricalOMCommon.InspectedItem = GridView1.GetRow(e.RowHandle)
            If it IsNot Nothing Then
                If Not it.IsCategoryItem Then
                    ' Any non-empty final outcome gets the background colour that
                    ' DBObservation.getCodeColor returns for it. The four codes C1, C2, C3 and FI
                    ' also get white bold text on top of that colour.
                    If it.FinalOutcome IsNot Nothing Then
                        If it.FinalOutcome Is Nothing OrElse (it.FinalOutcome IsNot Nothing AndAlso it.FinalOutcome.Length = 0) Then

                        Else
                            Dim important As Boolean = False
                            If it.FinalOutcome = "C1" Then
                                important = True
                            ElseIf it.FinalOutcome = "C2" Then
                                important = True
                            ElseIf it.FinalOutcome = "C3" Then
                                important = True
                            ElseIf it.FinalOutcome = "FI" Then
                                important = True
                            End If


                            e.Appearance.BackColor = ElectricalOMCommon.DBObservation.getCodeColor(it.FinalOutcome)
                            If important Then
                                e.Appearance.ForeColor = Color.White
                                e.Appearance.FontStyleDelta = FontStyle.Bold
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Category rows get the inert emptyEditor in the Comments column, while item rows keep the
    ''' column's own editor.
    ''' </summary>
    Private Sub GridView1_CustomRowCellEdit(sender As Object, e As CustomRowCellEditEventArgs) Handles GridView1.CustomRowCellEdit

        If e.Column Is CommentsColumn Then
            Dim it As InspectedItem = GridView1.GetRow(e.RowHandle)
            If it IsNot Nothing Then

                If it.IsCategoryItem Then
                    e.RepositoryItem = emptyEditor
                End If

            End If
        End If

    End Sub
    ''' <summary>
    ''' Category rows are shaded by depth. A subcategory, which has a parent category, is light
    ''' gray; a top-level category is gray with white text.
    ''' </summary>
    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        Dim it As InspectedItem = GridView1.GetRow(e.RowHandle)

        If it IsNot Nothing Then
            If it.IsCategoryItem Then
                If it.Category IsNot Nothing Then
                    e.Appearance.BackColor = Color.LightGray
                Else
                    e.Appearance.BackColor = Color.Gray
                    e.Appearance.ForeColor = Color.White
                End If
            End If
        End If
        ' While validation is under way, the Outcome cell is painted yellow on the row whose item
        ' is stored at index 3 of the current entry's Field array; getValidations puts the item at
        ' that index.
        If _underValidation AndAlso e.Column Is OutcomeColumn Then
            If _underValidationEntry IsNot Nothing Then
                If _underValidationEntry.Field(3) Is it Then
                    e.Appearance.BackColor = Color.Yellow
                    e.Appearance.ForeColor = Color.Yellow
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Set from outside this class while the user steps through validation results. RowCellStyle
    ''' reads both fields.
    ''' </summary>
    Friend _underValidation As Boolean
    Friend _underValidationEntry As ValidationEntry
    ''' <summary>
    ''' Builds the domestic report data. Each non-excluded category item, at any depth, becomes one
    ''' Category row, followed by the non-excluded items whose direct parent it is and whose
    ''' description is not empty. Outcome, not FinalOutcome, is printed, and a category with no
    ''' qualifying items still gets its row. The report must define a Title parameter.
    ''' </summary>
    Public Shared Function getReport(_items As List(Of InspectedItem), title As String) As DomesticInspectionItemsReport
        Dim ds As New InspectionItemsDataSet
        For Each it In _items
            If it IsNot Nothing AndAlso Not it.Exclude AndAlso it.IsCategoryItem Then
                Dim cat As InspectionItemsDataSet.CategoryRow = ds.Category.NewRow
                cat.No = it.No
                cat.Description = it.Description
                cat.Key = Functions.getGUID(False)
                ' IsMain marks top-level categories, meaning those without a parent.
                cat.IsMain = it.Category Is Nothing
                ds.Category.AddCategoryRow(cat)
                For Each item In _items
                    ' Items are linked to their category through a fresh GUID key, so an item
                    ' under a subcategory appears under that subcategory only. The whole list is
                    ' scanned again for each category, so the work grows with the square of the
                    ' list length.
                    If item IsNot Nothing AndAlso Not item.Exclude AndAlso item IsNot it AndAlso Not item.IsCategoryItem AndAlso item.Category Is it AndAlso item.Description IsNot Nothing AndAlso item.Description.Length > 0 Then
                        Dim row As InspectionItemsDataSet.ItemRow = ds.Item.NewRow
                        row.ParentKey = cat.Key
                        row.Key = Functions.getGUID(False)
                        row.No = item.No
                        row.Outcome = item.Outcome
                        row.Description = item.Description
                        row.Comment = item.Comment
                        ds.Item.AddItemRow(row)
                    End If
                Next

            End If
        Next

        Dim report As New DomesticInspectionItemsReport
        report.DataSource = ds
        report.Parameters("Title").Value = title


        Return report
    End Function
    ''' <summary>
    ''' Builds the EICR report data from top-level items only. Each one becomes a Category row and
    ''' collects its children and grandchildren, including subcategory rows flagged by IsCategory,
    ''' as flat Item rows in list order. The top level is filtered by ExcludeForReport and the rows
    ''' beneath it by Exclude, and FinalOutcome is printed as the outcome.
    ''' </summary>
    Public Shared Function getReportEICR(_items As List(Of InspectedItem), title As String) As EICR_InspectionItemsReport
        Dim DataSource As New InspectionItemsDataSet
        For Each it In _items
            If it IsNot Nothing AndAlso Not it.ExcludeForReport Then
                If it.Category Is Nothing Then
                    Dim cat As InspectionItemsDataSet.CategoryRow = DataSource.Category.NewRow
                    cat.No = it.No
                    cat.Description = it.Description
                    cat.Key = Functions.getGUID(False)
                    ' Every row reaching this point has no parent, so IsMain is True. The check
                    ' further down therefore adds each top-level row even when no item landed
                    ' under it.
                    cat.IsMain = it.Category Is Nothing
                    cat.Exclude = it.ExcludeForReport
                    Dim catWithContent As Boolean = False
                    For Each item In _items
                        If item IsNot Nothing AndAlso Not item.Exclude AndAlso item IsNot it AndAlso (item.Category Is it OrElse (item.Category IsNot Nothing AndAlso item.Category.Category Is it)) Then

                            If item.Description IsNot Nothing AndAlso item.Description.Length > 0 Then
                                Dim row As InspectionItemsDataSet.ItemRow = DataSource.Item.NewRow
                                row.ParentKey = cat.Key
                                row.Key = Functions.getGUID(False)
                                row.No = item.No
                                row.Outcome = item.FinalOutcome
                                row.Description = item.Description
                                row.Comment = item.Comment
                                row.IsCategory = item.IsCategoryItem
                                row.Exclude = item.ExcludeForReport
                                DataSource.Item.AddItemRow(row)
                                catWithContent = True
                            End If
                        End If
                    Next

                    If cat.IsMain OrElse catWithContent Then
                        DataSource.Category.AddCategoryRow(cat)
                    End If
                End If
            End If
        Next

        Dim report As New EICR_InspectionItemsReport
        report.DataSource = DataSource
        report.Parameters("Title").Value = title
        ' CreateDocument builds the pages before the report is returned; getReport leaves that
        ' step to its caller.
        report.CreateDocument()

        Return report

    End Function

    ''' <summary>
    ''' Runs before an editor opens and decides, by the focused column, whether the editor may open;
    ''' setting e.Cancel blocks the edit.
    ''' </summary>
    Private Sub GridView1_ShownEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles GridView1.ShowingEditor
        ' The item number is never edited in the grid, and the description is editable only on
        ' rows that allow it.
        If GridView1.FocusedColumn Is ItemNoColumn Then

            e.Cancel = True
        ElseIf GridView1.FocusedColumn Is DescriptionColumn Then
            e.Cancel = True
            Dim it As InspectedItem = GridView1.GetRow(GridView1.FocusedRowHandle)
            If it IsNot Nothing AndAlso it.DescriptionEditable Then
                e.Cancel = False
            End If

        ElseIf GridView1.FocusedColumn Is OutcomeColumn Then

        ElseIf GridView1.FocusedColumn Is ExcludeColumn Then

        ElseIf GridView1.FocusedColumn Is ObservationsFromCircuits Then
            e.Cancel = True
        End If

        ' The per-row choice of Outcome editor applies only to EICR references in the six
        ' categories listed below.
        Dim specialConditions As Boolean = False
        If GridView1.FocusedColumn Is OutcomeColumn AndAlso TypeOf _reference Is ElectricalInstallationConditionReport Then

            Dim cr As ElectricalInstallationConditionReport = _reference
            If cr.Category = CBase.EnumCertificateCategory.eEICR_DB Then
                specialConditions = True
            ElseIf cr.Category = CBase.EnumCertificateCategory.eEICR_Domestic_DB Then
                specialConditions = True
            ElseIf cr.Category = CBase.EnumCertificateCategory.eEIRC_Islands_Sub Then
                specialConditions = True
            ElseIf cr.Category = CBase.EnumCertificateCategory.eEIRC_Sub Then
                specialConditions = True
            ElseIf cr.Category = CBase.EnumCertificateCategory.eSWIR_Domestic_DB Then
                specialConditions = True
            ElseIf cr.Category = CBase.EnumCertificateCategory.eSWIR_NonDomestic_DB Then
                specialConditions = True
            End If

        End If
        ' ColumnEdit belongs to the whole column, so the default editor is restored first and then
        ' replaced for the focused row. Example: focusing item 1.1.3 of an eEICR_DB report
        ' restores defaultCombo and then sets xCombo, so the drop-down offers PASS, X and N/A;
        ' moving to 1.2.1 leaves defaultCombo in place.
        If specialConditions Then
            If Not e.Cancel Then
                If TypeOf GridView1.GetRow(GridView1.FocusedRowHandle) Is InspectedItem Then

                    If OutcomeColumn.ColumnEdit IsNot defaultCombo Then
                        OutcomeColumn.ColumnEdit = defaultCombo
                    End If

                    Dim it As InspectedItem = GridView1.GetRow(GridView1.FocusedRowHandle)
                    If Not it.IsCategoryItem Then
                        If it.No = "1.1.7" Then
                            OutcomeColumn.ColumnEdit = riCombo
                        ElseIf it.No = "1.1.1" OrElse
                                it.No = "1.1.2" OrElse
                                it.No = "1.1.3" OrElse
                                it.No = "1.1.4" OrElse
                                it.No = "1.1.5" OrElse
                                it.No = "1.1.6" Then
                            OutcomeColumn.ColumnEdit = xCombo
                        End If

                    Else
                        If it.No = "1.1" Then
                            OutcomeColumn.ColumnEdit = xCombo
                        ElseIf it.No = ". . ." Then
                            OutcomeColumn.ColumnEdit = riCombo
                        ElseIf it.No = "1.0" Then
                            e.Cancel = True
                        End If

                    End If
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Writes the checkbox state back to the reference only after init has finished. Other
    ''' reference types are not updated.
    ''' </summary>
    Private Sub CheckBoxExclude_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxExclude.CheckedChanged
        If IsLoad Then
            If TypeOf _reference Is ElectricalInstallationConditionReport Then
                CType(_reference, ElectricalInstallationConditionReport).InspectionExcludeAll = CheckBoxExclude.Checked

            ElseIf TypeOf _reference Is DBTest Then
                CType(_reference, DBTest).InspectionExcludeAll = CheckBoxExclude.Checked
            End If
        End If
    End Sub
    ''' <summary>
    ''' After confirmation, replaces the item list with a freshly generated one and offers to carry
    ''' descriptions, comments, outcomes, excludes, observations and limitations across from the old
    ''' list.
    ''' </summary>
    Private Sub ButtonFix_Click(sender As Object, e As EventArgs) Handles ButtonFix.Click
        If MessageBox.Show("Please confirm", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then

            Dim oldItems As List(Of InspectedItem) = Nothing
            Dim newItems As List(Of InspectedItem) = Nothing
            Dim limsobs As New Dictionary(Of String, Object)

            ' For EIC and EICR references the backing list is emptied, and newItems is whatever
            ' the InspectrionItems property returns after that.
            If TypeOf _reference Is ElectricalInstallationCertificate Then

                oldItems = CType(_reference, ElectricalInstallationCertificate)._InspectionItems
                CType(_reference, ElectricalInstallationCertificate)._InspectionItems = New List(Of InspectedItem)
                newItems = CType(_reference, ElectricalInstallationCertificate).InspectrionItems

            ElseIf TypeOf _reference Is ElectricalInstallationConditionReport Then

                oldItems = CType(_reference, ElectricalInstallationConditionReport)._InspectionItems
                CType(_reference, ElectricalInstallationConditionReport)._InspectionItems = New List(Of InspectedItem)
                newItems = CType(_reference, ElectricalInstallationConditionReport).InspectrionItems

            ElseIf TypeOf _reference Is DBTest Then

                ' For a DBTest the items are generated from scratch. The UKFormsShares initializer
                ' is chosen by certificate type and category, using the reduced set when
                ' ReducedEICInspectionItems is set. Other certificate types leave newItems as
                ' Nothing, so the grid is not rebound at the end.
                If CType(_reference, DBTest).Certificate.Type = CBase.EnumCertificateType.MinorWork Then
                    oldItems = CType(_reference, DBTest)._InspectionItems
                    Dim list As New List(Of InsepctionItemBase)
                    If CType(_reference, DBTest).Certificate.Category = CBase.EnumCertificateCategory.eEIC_ChargingStation_Domestic OrElse CType(_reference, DBTest).Certificate.Category = CBase.EnumCertificateCategory.eEIC_ChargingStation_NonDomestic OrElse CType(_reference, DBTest).Certificate.Category = CBase.EnumCertificateCategory.eEIC_PV_DB OrElse CType(_reference, DBTest).Certificate.Category = CBase.EnumCertificateCategory.eEIC_PV_Sub Then
                        If CType(_reference, DBTest).Certificate.ReducedEICInspectionItems Then
                            UKFormsShares.UKFormsShares.InitSimplifiedItemsEIC(list, False, _reference)
                        Else
                            UKFormsShares.UKFormsShares.InitInspectionItemsEIC_Domestic(list, False, _reference)
                        End If
                    ElseIf CType(_reference, DBTest).Certificate.Category = CBase.EnumCertificateCategory.eEIC_Sub_Deisolation OrElse CType(_reference, DBTest).Certificate.Category = CBase.EnumCertificateCategory.eEIC_Sub_NewConnection Then
                        If CType(_reference, DBTest).Certificate.ReducedEICInspectionItems Then
                            UKFormsShares.UKFormsShares.InitSimplifiedItemsEIC(list, False, _reference)
                        Else
                            UKFormsShares.UKFormsShares.InitInspectionItemsEIC_Domestic(list, False, _reference)
                        End If
                    ElseIf CType(_reference, DBTest).Certificate.Category = CBase.EnumCertificateCategory.eEIC_Domestic Then
                        UKFormsShares.UKFormsShares.InitInspectionItemsEIC_Domestic(list, False, _reference)
                    Else
                        UKFormsShares.UKFormsShares.InitInspectionItemsEIC(list, False, _reference)
                    End If

                    ' CloneFromBaseList turns the generated base items into InspectedItem objects
                    ' tied to the reference. The result is assigned first and then read back
                    ' through the property.
                    CType(_reference, DBTest).InspectrionItems = InspectedItem.CloneFromBaseList(list, _reference)
                    newItems = CType(_reference, DBTest).InspectrionItems
                ElseIf CType(_reference, DBTest).Certificate.Type = CBase.EnumCertificateType.ElectricalInstallationConditionReport Then
                    oldItems = CType(_reference, DBTest)._InspectionItems
                    Dim list As New List(Of InsepctionItemBase)
                    If CType(_reference, DBTest).Certificate.Category = CBase.EnumCertificateCategory.eEICR_Domestic Then
                        UKFormsShares.UKFormsShares.InitInspectionItemsEICR_Domestic(list, False, _reference)
                    Else
                        UKFormsShares.UKFormsShares.InitInspectionItemsEICR(list, False, _reference)
                    End If

                    CType(_reference, DBTest).InspectrionItems = InspectedItem.CloneFromBaseList(list, _reference)
                    newItems = CType(_reference, DBTest).InspectrionItems
                End If
            End If
            ' Both questions are always asked, and copying happens when either answer is Yes.
            Dim keepOutcomeAnswer = DialogResult.No
            Dim keepExcludesAnswer = DialogResult.No
            keepOutcomeAnswer = MessageBox.Show("Keep general outcome ?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            keepExcludesAnswer = MessageBox.Show("Keep excludes ?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If keepOutcomeAnswer = DialogResult.Yes OrElse keepExcludesAnswer = DialogResult.Yes Then
                If newItems IsNot Nothing AndAlso oldItems IsNot Nothing Then
                    For Each it In oldItems

                        For Each nit In newItems
                            ' Items are matched by number, and only between non-category rows
                            ' whose descriptions are fixed on both sides. A matched item always
                            ' takes the old description and comment. It takes the old outcome and
                            ' exclude flag only if the user chose to keep them; otherwise both are
                            ' reset.
                            If Not it.IsCategoryItem AndAlso Not nit.IsCategoryItem AndAlso it.No = nit.No AndAlso Not it.DescriptionEditable AndAlso Not nit.DescriptionEditable Then
                                If keepOutcomeAnswer = DialogResult.Yes Then
                                    nit.Outcome = it.Outcome
                                Else
                                    nit.Outcome = Nothing
                                End If
                                If keepExcludesAnswer = DialogResult.Yes Then
                                    nit.Exclude = it.Exclude
                                Else
                                    nit.Exclude = False
                                End If
                                nit.Description = it.Description
                                nit.Comment = it.Comment
                                ' limsobs keeps, for each number, the first old item's limitation
                                ' if its outcome was lim, or otherwise its observation, so that
                                ' record can be reused when the records are rebuilt below.
                                If Not limsobs.ContainsKey(it.No) Then
                                    If it.Outcome IsNot Nothing AndAlso it.Outcome.ToLower = "lim" AndAlso it.Limitation IsNot Nothing Then
                                        limsobs.Add(it.No, it.Limitation)
                                    ElseIf it.Outcome IsNot Nothing AndAlso it.Observation IsNot Nothing Then
                                        limsobs.Add(it.No, it.Observation)
                                    End If
                                End If
                            End If
                        Next
                    Next
                End If
            End If

            ' Circuit observations on old items are detached from their inspection item. With Yes,
            ' each is passed to AttempToFix with the reference; with No, it is removed from its
            ' owner's Observations list. A failed removal is ignored so the loop continues.
            Dim result = MessageBox.Show("Keep observations from circuits?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            For Each it In If(oldItems, New List(Of InspectedItem))
                If it.Observations IsNot Nothing AndAlso it.Observations.Count > 0 Then
                    For Each obs As DBObservation In it.Observations
                        obs.InspectionRef = Nothing
                        If result = DialogResult.Yes Then
                            obs.AttempToFix(_reference, True)
                        Else
                            Try
                                obs._Ref.Observations.Remove(obs)
                            Catch ex As Exception

                            End Try
                        End If
                    Next

                End If
            Next

            ' Each non-category new item's record is rebuilt from its outcome. Example: an old 4.3
            ' with outcome C2 and observation text, kept with Yes, gives the new 4.3 a clone of
            ' that observation bound to the new item. Without a saved record, a blank one is made
            ' as in CellValueChanged.
            For Each it As InspectedItem In If(newItems, New List(Of InspectedItem))

                If Not it.IsCategoryItem Then

                    it.Observation = Nothing
                    it.Limitation = Nothing
                    If it.Outcome IsNot Nothing Then

                        If it.Outcome = "C1" Or
                            it.Outcome = "C2" Or
                            it.Outcome = "C3" Or
                            it.Outcome = "FI" Then
                            ' A saved record is reused only when it is of the matching kind. A
                            ' limitation saved under a number is ignored when the new outcome is a
                            ' code, and a fresh observation is made instead.
                            If limsobs.ContainsKey(it.No) AndAlso TypeOf limsobs(it.No) Is DBObservation Then
                                Dim obs As DBObservation = limsobs(it.No)
                                it.Observation = obs.Clone(it)
                            Else
                                it.Observation = New DBObservation
                                it.Observation._Ref = it
                                it.Observation.Observation = ""
                                it.Observation.ClassificationCode = it.Outcome
                            End If

                        ElseIf it.Outcome.ToUpper = "X" Then
                            If limsobs.ContainsKey(it.No) AndAlso TypeOf limsobs(it.No) Is DBObservation Then
                                Dim obs As DBObservation = limsobs(it.No)
                                it.Observation = obs.Clone(it)
                            Else
                                it.Observation = New DBObservation
                                it.Observation._Ref = it
                                it.Observation.Observation = it.Comment
                                it.Observation.ClassificationCode = "Note"
                            End If

                        ElseIf it.Outcome.ToLower = "lim" Then
                            ' A limitation with no saved match gets empty text and type Agreed,
                            ' without the AutoLim dialog.
                            If limsobs.ContainsKey(it.No) AndAlso TypeOf limsobs(it.No) Is Limitation Then
                                Dim lim As Limitation = limsobs(it.No)
                                it.Limitation = lim.Clone(it)
                            Else
                                Dim lim As New Limitation
                                lim._Ref = it
                                lim.asr = ""
                                lim.Type = "Agreed"
                                it.Limitation = lim

                            End If
                        End If
                    End If
                End If
            Next
            ' Rebinding passes the stored tab pages again, so cert_from is refreshed along with
            ' the new items.
            If newItems IsNot Nothing Then
                init(newItems, _reference, _EICR_TabPages)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Writes the grid rows to an XML template: an Inspections root tagged with the reference's
    ''' ToString value and one Inspection element per row, with null strings written as empty text.
    ''' Failures are reported in a message box rather than thrown.
    ''' </summary>
    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        Try
            Dim items As New List(Of InspectedItem)
            For Each it In GridControl1.DataSource
                items.Add(it)
            Next
            Dim Dialog As New SaveFileDialog
            Dialog.Filter = "UK Forms Inspections|*.ukformsinspections"
            Dialog.FileName = "Inspection template.ukformsinspections"
            If Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim doc As New XDocument

                Dim docroot As New XElement("Inspections")

                docroot.Add(New XAttribute("CertificateType", _reference.ToString))
                For Each it In items
                    docroot.Add(New XElement("Inspection",
                                         New XAttribute("No", it.No),
                                         New XAttribute("IsCategoryItem", it.IsCategoryItem),
                                         New XAttribute("IsCustom", it.IsCustom),
                                         New XAttribute("Description", If(it.Description Is Nothing, "", it.Description)),
                                         New XAttribute("DescriptionEditable", it.DescriptionEditable),
                                         New XAttribute("Outcome", If(it.Outcome Is Nothing, "", it.Outcome)),
                                         New XAttribute("Exclude", it.Exclude),
                                         New XAttribute("Comment", If(it.Comment Is Nothing, "", it.Comment))))
                Next

                doc.Add(docroot)
                doc.Save(Dialog.FileName)
                MessageBox.Show("Template saved", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Merges a saved template into the rows already shown. No rows are added or removed, and
    ''' template rows that match nothing are ignored.
    ''' </summary>
    Private Sub ButtonLoad_Click(sender As Object, e As EventArgs) Handles ButtonLoad.Click
        Try
            ' Commits any pending cell edit before the loaded values are applied, so the open
            ' editor cannot write its old text back over them.
            GridView1.CloseEditor()
            Dim dialog As New OpenFileDialog
            dialog.Filter = "UK Forms Inspections|*.ukformsinspections"
            If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim doc = XDocument.Load(dialog.FileName)

                Dim newItems As New List(Of InspectedItem)
                For Each it In doc.Root.Elements
                    Dim item As New InspectedItem

                    item.No = it.Attribute("No").Value
                    ' Boolean attributes are converted from their text at run time. A missing
                    ' attribute makes .Value fail, and the load then stops in the Catch block
                    ' below before anything is merged.
                    item.IsCustom = it.Attribute("IsCustom").Value
                    item.IsCategoryItem = it.Attribute("IsCategoryItem").Value
                    item.Description = it.Attribute("Description").Value
                    item.DescriptionEditable = it.Attribute("DescriptionEditable").Value
                    item.Outcome = it.Attribute("Outcome").Value
                    item.Exclude = it.Attribute("Exclude").Value
                    item.Comment = it.Attribute("Comment").Value
                    newItems.Add(item)
                Next
                GridView1.BeginUpdate()
                For Each c As InspectedItem In GridControl1.DataSource
                    For Each it In newItems

                        ' Only non-category rows matching by number change. A fixed description
                        ' must match exactly before outcome, exclude flag and comment are copied;
                        ' an editable row takes the template's description as well. Values are set
                        ' on the objects directly, so CellValueChanged builds no observations or
                        ' limitations for them.
                        If Not c.IsCategoryItem AndAlso Not it.IsCategoryItem AndAlso c.No = it.No Then
                            If Not c.DescriptionEditable Then
                                If c.Description = it.Description Then
                                    c.Outcome = it.Outcome
                                    c.Exclude = it.Exclude
                                    c.Comment = it.Comment
                                End If
                            Else
                                c.Description = it.Description
                                c.Outcome = it.Outcome
                                c.Exclude = it.Exclude
                                c.Comment = it.Comment
                            End If
                        End If

                    Next
                Next
                GridView1.EndUpdate()
                MessageBox.Show("Template loaded", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, marks every row as excluded, category rows included. The prompt reads
    ''' the button text from sender at run time.
    ''' </summary>
    Private Sub ButtonExcludeAll_Click(sender As Object, e As EventArgs) Handles ButtonExcludeAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each it As InspectedItem In GridControl1.DataSource
                it.Exclude = True
            Next
            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()
            GridControl1.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' After the same confirmation, clears the exclude flag on every row, category rows included.
    ''' </summary>
    Private Sub ButtonIncludeAll_Click(sender As Object, e As EventArgs) Handles ButtonIncludeAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each it As InspectedItem In GridControl1.DataSource
                it.Exclude = False
            Next
            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()
            GridControl1.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Fills only the empty outcomes of item rows with PASS. Filled outcomes and category rows are
    ''' untouched, and no observation or limitation records are created or removed.
    ''' </summary>
    Private Sub ButtonTickAll_Click(sender As Object, e As EventArgs) Handles ButtonTickAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each it As InspectedItem In GridControl1.DataSource
                If Not it.IsCategoryItem Then
                    If it.Outcome Is Nothing OrElse (it.Outcome IsNot Nothing AndAlso it.Outcome.Length = 0) Then
                        it.Outcome = "PASS"
                    End If

                End If
            Next
            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()
            GridControl1.Refresh()
        End If
    End Sub


    ''' <summary>
    ''' Works like TickAll, but fills empty item outcomes with N/A.
    ''' </summary>
    Private Sub ButtonNAEmpty_Click(sender As Object, e As EventArgs) Handles ButtonNAEmpty.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each it As InspectedItem In GridControl1.DataSource
                If Not it.IsCategoryItem Then
                    If it.Outcome Is Nothing OrElse (it.Outcome IsNot Nothing AndAlso it.Outcome.Length = 0) Then
                        it.Outcome = "N/A"
                    End If
                End If
            Next
            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()
            GridControl1.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Resets outcome, comment, observation and limitation on every item row. Exclude flags and
    ''' category rows stay as they are.
    ''' </summary>
    Private Sub ButtonClear_Click(sender As Object, e As EventArgs) Handles ButtonClear.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each it As InspectedItem In GridControl1.DataSource
                If Not it.IsCategoryItem Then
                    it.Observation = Nothing
                    it.Limitation = Nothing
                    it.Outcome = Nothing
                    it.Comment = Nothing
                End If
            Next
            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()
            GridControl1.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' A click in the ObservationsFromCircuits cell opens a stripped-down DBObservations dialog for
    ''' the focused row, but only when that row has circuit observations. The dialog follows the
    ''' grid's lock state, and the grid refreshes after it closes so edits show at once.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick


        If e.Column Is ObservationsFromCircuits Then
            Using observations As New DBObservations
            observations.ToolStripButtonPrint.Visible = False
            observations.ToolStrip1.Visible = False
            observations.Observations1.GridControl1.ContextMenuStrip = Nothing
            observations.Observations1.ContextMenuStrip1.Visible = False

            Dim it As InspectedItem = GridView1.GetRow(GridView1.FocusedRowHandle)
            If it.Observations IsNot Nothing AndAlso it.Observations.Count > 0 Then
                observations.Observations1.init(it)
                observations.Observations1._CertificateForm = _EICR_TabPages
                observations.LockUnlock(IsLocked)
                observations.ShowDialog()
                GridControl1.RefreshDataSource()
                GridControl1.Refresh()
            End If
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Kept up to date by setLock and read when the observations dialog is opened.
    ''' </summary>
    Dim IsLocked As Boolean = False

    ''' <summary>
    ''' Merges inspection results from an XML node into the rows shown, matching rows the same way
    ''' ButtonLoad does. If the node has no InspectionItems element, nothing changes and no message
    ''' appears.
    ''' </summary>
    Public Sub FillMobileEOM(XMLNode As XElement)

        Dim nodes As New Dictionary(Of String, InspectedItem)
        Dim catmap As New Dictionary(Of ElectricalOMCommon.InspectedItem, String)
        Dim allitems As New List(Of InspectedItem)
        If XMLNode.Element("InspectionItems") IsNot Nothing Then

            For Each it In XMLNode.Element("InspectionItems").Elements
                Dim item As New InspectedItem
                item.No = it.Attribute("No").Value
                item.Description = it.Attribute("Description").Value
                item.Outcome = it.Attribute("Outcome").Value
                ' Outcomes are normalised before matching. A single space becomes empty, FAIL
                ' becomes the X symbol, and PASS stays PASS only when the node's Type attribute is
                ' EICR; otherwise it becomes the tick symbol.
                If item.Outcome = " " Then
                    item.Outcome = ""
                End If
                If item.Outcome = "PASS" Then
                    If XMLNode.Attribute("Type").Value = "EICR" Then
                        item.Outcome = "PASS"
                    Else
                        item.Outcome = ElectricalOMCommon.Functions.TickSymbol
                    End If
                ElseIf item.Outcome = "FAIL" Then
                    item.Outcome = ElectricalOMCommon.Functions.XSymbol
                End If
                item.Comment = it.Attribute("Comment").Value
                ' Exclude, IsCategoryItem and DescriptionEditable are converted from attribute
                ' text at run time. These attributes and CategoryNo must be present, because a
                ' missing one fails on .Value.
                item.Exclude = it.Attribute("Exclude").Value
                item.IsCategoryItem = it.Attribute("IsCategoryItem").Value
                item.DescriptionEditable = it.Attribute("DescriptionEditable").Value
                If it.Attribute("IsCategoryItem").Value AndAlso Not nodes.ContainsKey(it.Attribute("No").Value) Then
                    nodes.Add(it.Attribute("No").Value, item)
                End If
                catmap.Add(item, it.Attribute("CategoryNo").Value)
                allitems.Add(item)
            Next

            GridView1.BeginUpdate()
            ' Every shown row is compared with every incoming item. An incoming number that
            ' appears more than once is applied in turn, so the last match wins.
            For Each c As InspectedItem In GridControl1.DataSource
                For Each it In allitems

                    If Not c.IsCategoryItem AndAlso Not it.IsCategoryItem AndAlso c.No = it.No Then
                        If Not c.DescriptionEditable Then
                            If c.Description = it.Description Then
                                c.Outcome = it.Outcome
                                c.Exclude = it.Exclude
                                c.Comment = it.Comment
                                ' For fixed descriptions containing "Yes or N/A", the outcome
                                ' becomes Yes when the incoming value is PASS and N/A for anything
                                ' else, empty included. Example: in an EICR node, PASS on such a
                                ' row is stored as Yes.
                                If c.Description.Contains("Yes or N/A") Then
                                    If c.Outcome = "PASS" Then
                                        c.Outcome = "Yes"
                                    Else
                                        c.Outcome = "N/A"
                                    End If

                                End If
                            End If
                        Else
                            c.Description = it.Description
                            c.Outcome = it.Outcome
                            c.Exclude = it.Exclude
                            c.Comment = it.Comment
                        End If
                    End If

                Next
            Next
            GridView1.EndUpdate()
            MessageBox.Show("Done", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Returns one entry for each included item row that has a description but no final outcome.
    ''' Inclusion is judged by Exclude, not ExcludeForReport.
    ''' </summary>
    Public Function getValidations() As List(Of ValidationEntry)
        Dim errors As New List(Of ValidationEntry)
        ' Rows are visited by index from 0 to DataRowCount - 1, and the index goes into each entry
        ' so the row can be found again.
        For i = 0 To GridView1.DataRowCount - 1
            Dim it As InspectedItem = GridView1.GetRow(i)
            If it IsNot Nothing AndAlso Not it.Exclude AndAlso Not it.IsCategoryItem AndAlso String.IsNullOrWhiteSpace(it.FinalOutcome) AndAlso it.Description IsNot Nothing AndAlso it.Description.Length > 0 Then

                Dim entry As New ValidationEntry
                entry.Page = Parent
                entry.ScheduleEICR = Me
                entry.__certform = cert_from
                ' Field holds, in order, Nothing, the row index, the FinalOutcome column and the
                ' item. RowCellStyle reads the item back from index 3 to highlight the row.
                entry.Field = {Nothing, i, FinalOutcome, it}
                entry.Type = "Empty/Not completed"
                errors.Add(entry)

            End If
        Next
        Return errors
    End Function
End Class
