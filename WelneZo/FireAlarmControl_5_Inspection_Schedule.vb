' Edits a fire alarm inspection checklist in a DevExpress grid, backed by a list of InspectedItem
' rows and a reference object that every cast treats as a FireAlarm5_Inspection. init must run
' first, because it binds the grid to a BindingList built from the items and reads lock and
' exclude-all state from the reference. The grid rows and _items hold the same item objects, so
' bulk buttons, template loading and outcome cascading all change the caller's items. The grid
' event handlers limit editing, shade category rows and push a category's outcome down to its
' sub-items. The shared getReport turns a list into a dataset-backed report.
Imports System.ComponentModel
Imports System.Xml
Imports DevExpress.XtraEditors.Repository
Imports System.Linq
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraGrid.Views.Grid

Public Class FireAlarmControl_5_Inspection_Schedule

    ''' <summary>
    ''' Stays False until the first init finishes, so setting CheckBoxExclude.Checked inside init
    ''' does not write back to the reference through CheckBoxExclude_CheckedChanged.
    ''' </summary>
    Private IsLoad As Boolean = False
    ''' <summary>
    ''' The list given to init; the cascade in GridView1_CellValueChanged walks this list rather
    ''' than the grid's BindingList.
    ''' </summary>
    Private _items As List(Of ElectricalOMCommon.InspectedItem)
    ''' <summary>
    ''' Cast to FireAlarm5_Inspection by init, the exclude checkbox and ButtonFix; the save-template
    ''' button writes its ToString as the CertificateType attribute.
    ''' </summary>
    Private _reference As Object
    Private emptyEditor As RepositoryItemButtonEdit
    Private CertType As ElectricalOMCommon.CertificateBase.EnumCertificateType
    ''' <summary>
    ''' When True, GridView1_CustomDrawCell paints the description of any non-category row with an
    ''' empty or Nothing outcome in red.
    ''' </summary>
    Public CheckEmpty As Boolean = False

    ''' <summary>
    ''' Drops the references to the items and the reference object and unbinds the grid.
    ''' </summary>
    Public Sub Close()
        _items = Nothing
        _reference = Nothing
        emptyEditor = Nothing
        GridControl1.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Can run more than once: ButtonFix_Click calls it again with a rebuilt list, and each call
    ''' rebinds the grid and adds another editor to the repository.
    ''' </summary>
    Public Sub init(items As List(Of ElectricalOMCommon.InspectedItem), reference As Object)
        _items = items
        _reference = reference

        ItemNoColumn.FieldName = "No"
        DescriptionColumn.FieldName = "Description"
        OutcomeColumn.FieldName = "Outcome"

        ' The BindingList wraps an array snapshot, so adding to or removing from _items later does
        ' not show in the grid, though edits to the shared item objects do.
        GridControl1.DataSource = New BindingList(Of ElectricalOMCommon.InspectedItem)(_items.ToArray)

        emptyEditor = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
        emptyEditor.Buttons.Clear()
        emptyEditor.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor

        Me.GridControl1.RepositoryItems.Add(emptyEditor)

        ' A locked inspection disables the rebuild button and the exclude-all checkbox, but
        ' setLock is what stops cell editing.
        ButtonFix.Enabled = Not DirectCast(reference, ElectricalOMCommon.FireAlarm5_Inspection).IsLocked
        CheckBoxExclude.Checked = DirectCast(reference, ElectricalOMCommon.FireAlarm5_Inspection).InspectionExcludeAll
        CheckBoxExclude.Enabled = Not DirectCast(reference, ElectricalOMCommon.FireAlarm5_Inspection).IsLocked
        IsLoad = True

    End Sub

    ''' <summary>
    ''' Sets AllowEdit on every grid column; buttons are not affected.
    ''' </summary>
    Friend Sub setLock(lock As Boolean)

        For Each c As DevExpress.XtraGrid.Columns.GridColumn In GridView1.Columns
            c.OptionsColumn.AllowEdit = Not lock
        Next

    End Sub

    ''' <summary>
    ''' Only a change to the Outcome of a category row goes on; other edits are left as entered.
    ''' </summary>
    Private Sub GridView1_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged

        If e.Column Is OutcomeColumn Then
        Else
            Exit Sub
        End If
        'Only categories can be applied to the sub items
        Dim category As ElectricalOMCommon.InspectedItem = GridView1.GetRow(e.RowHandle)


        If Not category Is Nothing AndAlso category.IsCategoryItem Then
        Else
            Exit Sub
        End If

        'set all subitems to category outcome
        For Each item As ElectricalOMCommon.InspectedItem In _items
            ' Skips the edited row itself, any other category row, and items that belong to no
            ' category.
            If item Is category OrElse item.IsCategoryItem OrElse (item.Category Is Nothing) Then
                Continue For
            End If
            ' An item takes the outcome if its parent is the edited row, or its parent's parent
            ' is. Example: main category A, sub-category B with Category A, item C with Category
            ' B; setting A's outcome fills C, and setting B's fills C too. B is never filled,
            ' since category rows are skipped.
            If Not item.Category Is category AndAlso Not (Not item.Category.Category Is Nothing AndAlso item.Category.Category Is category) Then
                Continue For
            End If

            item.Outcome = category.Outcome
        Next

        'clear outcome for category
        category.Outcome = Nothing
        ' The outcomes were changed on the objects and not through the view, so the grid is
        ' rebound to a fresh BindingList to show the cleared category and the filled sub-items.
        GridControl1.DataSource = New BindingList(Of ElectricalOMCommon.InspectedItem)(_items.ToArray)
        GridControl1.RefreshDataSource()
    End Sub

    ''' <summary>
    ''' Only category rows are restyled: a top-level category with no parent gets gray with white
    ''' text, and a nested category gets light gray.
    ''' </summary>
    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        Dim item As ElectricalOMCommon.InspectedItem = GridView1.GetRow(e.RowHandle)

        If item Is Nothing OrElse Not item.IsCategoryItem Then
            Exit Sub
        End If

        If Not item.Category Is Nothing Then
            e.Appearance.BackColor = Color.LightGray
        Else
            e.Appearance.BackColor = Color.Gray
            e.Appearance.ForeColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Runs before an editor opens. The number column is never editable, the description column
    ''' opens only for rows with DescriptionEditable set, and any other column opens as usual.
    ''' </summary>
    Private Sub GridView1_ShownEditor(sender As Object, e As ComponentModel.CancelEventArgs) Handles GridView1.ShowingEditor
        If Me.GridView1.FocusedColumn Is Me.ItemNoColumn Then
            e.Cancel = True
            Return
        End If

        If Me.GridView1.FocusedColumn Is Me.DescriptionColumn Then
            e.Cancel = True
            Dim item As ElectricalOMCommon.InspectedItem = GridView1.GetRow(Me.GridView1.FocusedRowHandle)
            If Not (item Is Nothing) AndAlso item.DescriptionEditable Then
                e.Cancel = False
            End If
        ElseIf Me.GridView1.FocusedColumn Is Me.ExcludeColumn Then
        Else
        End If
    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        ' Emptying the cell button rectangle in the first visible column stops a button from being
        ' drawn there.
        If e.Column.VisibleIndex = 0 Then
            CType(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).CellButtonRect = Rectangle.Empty
        End If

        If e.Column Is Me.ExcludeColumn Then
        ElseIf e.Column Is Me.DescriptionColumn Then
            Dim item As ElectricalOMCommon.InspectedItem = GridView1.GetRow(e.RowHandle)
            If item IsNot Nothing AndAlso Not item.IsCategoryItem Then
                If CheckEmpty Then
                    ' Nothing and an empty string both count as no outcome here, as they do in the
                    ' tick and N/A buttons.
                    If item.Outcome Is Nothing OrElse (Not item.Outcome Is Nothing AndAlso item.Outcome.Length = 0) Then
                        e.Appearance.ForeColor = Color.Red
                        Exit Sub
                    End If
                End If
                e.Appearance.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one Category row for each non-excluded category, then an Item row under it for each
    ''' matching non-excluded item. Each pass rescans the whole list, so the work grows with the
    ''' square of the list length.
    ''' </summary>
    Public Shared Function getReport(_items As List(Of ElectricalOMCommon.InspectedItem), title As String) As DomesticInspectionItemsReport

        Dim ds As New InspectionItemsDataSet

        For Each category As ElectricalOMCommon.InspectedItem In _items
            If category Is Nothing OrElse Not category.IsCategoryItem OrElse category.Exclude Then
                Continue For
            End If

            Dim _category As InspectionItemsDataSet.CategoryRow = CType(ds.Category.NewRow, InspectionItemsDataSet.CategoryRow)
            _category.No = category.No
            _category.Description = category.Description
            ' Rows are linked by a fresh key made for this report, not by item number; ParentKey
            ' on each item row points here.
            _category.Key = ElectricalOMCommon.Functions.getGUID(False)
            _category.IsMain = category.Category Is Nothing
            _category.Exclude = category.ExcludeForReport
            ds.Category.AddCategoryRow(_category)

            For Each item As ElectricalOMCommon.InspectedItem In _items
                If item Is Nothing OrElse item.Exclude OrElse item Is category OrElse item.IsCategoryItem OrElse (item.Category Is Nothing) Then
                    Continue For
                End If
                ' An item matches if its parent is this category or its parent has the same No.
                ' Only the direct parent is checked, so an item under a sub-category is listed
                ' under that sub-category and not under the main one.
                If Not item.Category Is category AndAlso Not item.Category.No = category.No Then
                    Continue For
                End If

                ' Items with an empty or Nothing description get no report row.
                If Not item.Description Is Nothing AndAlso item.Description.Length > 0 Then
                    Dim _item As InspectionItemsDataSet.ItemRow = CType(ds.Item.NewRow, InspectionItemsDataSet.ItemRow)
                    _item.ParentKey = _category.Key
                    _item.Key = ElectricalOMCommon.Functions.getGUID(False)
                    _item.No = item.No
                    _item.Outcome = item.Outcome
                    _item.Description = item.Description
                    _item.Exclude = item.ExcludeForReport
                    ds.Item.AddItemRow(_item)
                End If
            Next
        Next

        Dim rep As New DomesticInspectionItemsReport
        rep.DataSource = ds
        rep.Parameters("Title").Value = title

        Return rep
    End Function

    ''' <summary>
    ''' Mirrors the checkbox into the reference's InspectionExcludeAll once init has finished.
    ''' </summary>
    Private Sub CheckBoxExclude_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxExclude.CheckedChanged
        If IsLoad Then
            DirectCast(_reference, ElectricalOMCommon.FireAlarm5_Inspection).InspectionExcludeAll = Me.CheckBoxExclude.Checked
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, swaps the reference's backing _InspectionItems for an empty list and
    ''' rebinds the grid to whatever the InspectionItems property then returns.
    ''' </summary>
    Private Sub ButtonFix_Click(sender As Object, e As EventArgs) Handles ButtonFix.Click

        Dim result = MessageBox.Show("Please confirm:" & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
        If result = DialogResult.Cancel Then
            Exit Sub
        End If

        Dim oldList As List(Of ElectricalOMCommon.InspectedItem) = Nothing
        Dim newList As List(Of ElectricalOMCommon.InspectedItem) = Nothing

        ' The old list is kept before the swap so its values can be copied across below.
        oldList = DirectCast(_reference, ElectricalOMCommon.FireAlarm5_Inspection)._InspectionItems
        DirectCast(_reference, ElectricalOMCommon.FireAlarm5_Inspection)._InspectionItems = New List(Of ElectricalOMCommon.InspectedItem)
        newList = DirectCast(_reference, ElectricalOMCommon.FireAlarm5_Inspection).InspectionItems


        ' The old list has already been replaced at this point, so answering No leaves the new
        ' items with their own values.
        Dim keepOutcome As DialogResult = MessageBox.Show("Keep outcome and exclude information?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If keepOutcome = DialogResult.Yes AndAlso Not newList Is Nothing AndAlso Not oldList Is Nothing Then
            For Each old_item As ElectricalOMCommon.InspectedItem In oldList
                For Each new_item As ElectricalOMCommon.InspectedItem In newList
                    ' Values carry over only between non-category items with equal No whose
                    ' descriptions are both fixed; rows with editable descriptions always start
                    ' with the new list's values.
                    If old_item.IsCategoryItem OrElse new_item.IsCategoryItem OrElse Not old_item.No = new_item.No OrElse old_item.DescriptionEditable OrElse new_item.DescriptionEditable Then
                        Continue For
                    End If
                    new_item.Outcome = old_item.Outcome
                    new_item.Exclude = old_item.Exclude
                    new_item.Description = old_item.Description
                    new_item.Comment = old_item.Comment
                Next
            Next
        End If

        If Not newList Is Nothing Then
            init(newList, _reference)
        End If

    End Sub

    ''' <summary>
    ''' Writes every grid row to an XML template with one Inspection element per row; Nothing
    ''' strings are written as empty attributes, and any failure is reported in a message box.
    ''' </summary>
    Private Sub ButtonTemplate_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click

        Try
            Dim _List As New List(Of ElectricalOMCommon.InspectedItem)
            ' The rows are read from the grid's data source, so they reflect the current
            ' BindingList and not _items.
            For Each item In Me.GridControl1.DataSource
                _List.Add(CType(item, ElectricalOMCommon.InspectedItem))
            Next

            Dim sfd As New System.Windows.Forms.SaveFileDialog
            sfd.Filter = "UK Forms Inspections|*.ukformsinspections"
            sfd.FileName = "Inspection template.ukformsinspections"
            If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Dim xDoc As New System.Xml.Linq.XDocument
                Dim xRoot As New XElement("Inspections")
                xRoot.Add(New XAttribute("CertificateType", _reference.ToString))

                For Each item In _List
                    xRoot.Add(New XElement("Inspection", New XAttribute("No", item.No),
                    New XAttribute("IsCategoryItem", item.IsCategoryItem),
                    New XAttribute("IsCustom", item.IsCustom),
                    New XAttribute("Description", If(item.Description Is Nothing, "", item.Description)),
                    New XAttribute("DescriptionEditable", item.DescriptionEditable),
                    New XAttribute("Outcome", If(item.Outcome Is Nothing, "", item.Outcome)),
                    New XAttribute("Exclude", item.Exclude),
                    New XAttribute("Comment", If(item.Comment Is Nothing, "", item.Comment))))
                Next
                xDoc.Add(xRoot)
                xDoc.Save(sfd.FileName)

                MessageBox.Show("Template saved", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reads a template and merges its values into the existing rows. It never adds or removes
    ''' rows, and a missing attribute or a bad Boolean text ends up in the error message box.
    ''' </summary>
    Private Sub ButtonLoad_Click(sender As Object, e As EventArgs) Handles ButtonLoad.Click

        Try

            Dim ofd As New System.Windows.Forms.OpenFileDialog
            ofd.Filter = "UK Forms Inspections|*.ukformsinspections"

            If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim xDoc As XDocument = System.Xml.Linq.XDocument.Load(ofd.FileName)
                Dim _items = New List(Of ElectricalOMCommon.InspectedItem)

                For Each elem As XElement In xDoc.Root.Elements
                    Dim _item As New ElectricalOMCommon.InspectedItem
                    _item.No = elem.Attribute("No").Value
                    ' The attribute text is converted implicitly to the Boolean properties; the
                    ' save button writes these values as true or false.
                    _item.IsCustom = elem.Attribute("IsCustom").Value
                    _item.IsCategoryItem = elem.Attribute("IsCategoryItem").Value
                    _item.Description = elem.Attribute("Description").Value
                    _item.DescriptionEditable = elem.Attribute("DescriptionEditable").Value
                    _item.Outcome = elem.Attribute("Outcome").Value
                    _item.Exclude = elem.Attribute("Exclude").Value
                    _item.Comment = elem.Attribute("Comment").Value

                    _items.Add(_item)
                Next

                Me.GridView1.BeginUpdate()
                For Each item As ElectricalOMCommon.InspectedItem In CType(Me.GridControl1.DataSource, System.Collections.IEnumerable)
                    For Each _item As ElectricalOMCommon.InspectedItem In _items
                        ' A template item applies only to a non-category row with the same No, and
                        ' only when the template item is itself not a category.
                        If item.IsCategoryItem OrElse _item.IsCategoryItem OrElse item.No <> _item.No Then
                            Continue For
                        End If
                        ' A fixed-description row takes values only if its description matches
                        ' exactly. For example, row 1.2 with a changed description is skipped,
                        ' while a row with an editable description also takes the template's
                        ' description.
                        If Not item.DescriptionEditable Then
                            If item.Description = _item.Description Then
                                item.Outcome = _item.Outcome
                                item.Exclude = _item.Exclude
                                item.Comment = _item.Comment
                            End If
                        Else
                            item.Description = _item.Description
                            item.Outcome = _item.Outcome
                            item.Exclude = _item.Exclude
                            item.Comment = _item.Comment
                        End If
                    Next
                Next
                Me.GridView1.EndUpdate()
                MessageBox.Show("Template loaded", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Sets Exclude on every row, category rows included.
    ''' </summary>
    Private Sub ButtonExcludeAll_Click(sender As Object, e As EventArgs) Handles ButtonExcludeAll.Click

        Dim result = MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)

        If result = DialogResult.Cancel Then
            Exit Sub
        End If

        ' Commits any open cell editor first, so a pending edit is not written over the bulk
        ' change.
        Me.GridView1.CloseEditor

        Me.GridView1.BeginUpdate()
        For Each item As ElectricalOMCommon.InspectedItem In CType(Me.GridControl1.DataSource, System.Collections.IEnumerable)
            item.Exclude = True
        Next
        Me.GridControl1.RefreshDataSource()
        Me.GridView1.EndUpdate()

    End Sub

    ''' <summary>
    ''' Clears Exclude on every row, category rows included, after committing any open editor.
    ''' </summary>
    Private Sub ButtonIncludeAll_Click(sender As Object, e As EventArgs) Handles ButtonIncludeAll.Click

        Dim result = MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)

        If result = DialogResult.Cancel Then
            Exit Sub
        End If

        Me.GridView1.CloseEditor

        Me.GridView1.BeginUpdate()
        For Each item As ElectricalOMCommon.InspectedItem In CType(Me.GridControl1.DataSource, System.Collections.IEnumerable)
            item.Exclude = False
        Next

        Me.GridView1.EndUpdate()

        Me.GridControl1.RefreshDataSource()

    End Sub

    ''' <summary>
    ''' Fills the tick symbol into non-category rows that have no outcome; rows that already have an
    ''' outcome keep it.
    ''' </summary>
    Private Sub ButtonTickAll_Click(sender As Object, e As EventArgs) Handles ButtonTickAll.Click

        Dim result = MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)

        If result = DialogResult.Cancel Then
            Exit Sub
        End If

        Me.GridView1.CloseEditor

        Me.GridView1.BeginUpdate()
        For Each item As ElectricalOMCommon.InspectedItem In CType(Me.GridControl1.DataSource, System.Collections.IEnumerable)

            If item.IsCategoryItem Then
                Continue For
            End If

            If item.Outcome Is Nothing OrElse (Not item.Outcome Is Nothing AndAlso item.Outcome.Length = 0) Then
                item.Outcome = ElectricalOMCommon.Functions.TickSymbol
            End If
        Next
        Me.GridView1.EndUpdate()

        Me.GridControl1.RefreshDataSource()

    End Sub

    ''' <summary>
    ''' Same as the tick button, but writes "N/A" into the empty outcomes.
    ''' </summary>
    Private Sub ButtonNAEmpty_Click(sender As Object, e As EventArgs) Handles ButtonNAEmpty.Click

        Dim result = MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)

        If result = DialogResult.Cancel Then
            Exit Sub
        End If

        Me.GridView1.CloseEditor

        Me.GridView1.BeginUpdate()
        For Each item As ElectricalOMCommon.InspectedItem In CType(Me.GridControl1.DataSource, System.Collections.IEnumerable)

            If item.IsCategoryItem Then
                Continue For
            End If

            If item.Outcome Is Nothing OrElse (Not item.Outcome Is Nothing AndAlso item.Outcome.Length = 0) Then
                item.Outcome = "N/A"
            End If
        Next
        Me.GridView1.EndUpdate()

        Me.GridControl1.RefreshDataSource()

    End Sub

    ''' <summary>
    ''' Clears the observation, outcome and comment of each non-category row; Exclude and
    ''' description are left as they are.
    ''' </summary>
    Private Sub ButtonClear_Click(sender As Object, e As EventArgs) Handles ButtonClear.Click

        Dim result = MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)

        If result = DialogResult.Cancel Then
            Exit Sub
        End If


        Me.GridView1.CloseEditor

        Me.GridView1.BeginUpdate()
        For Each item As ElectricalOMCommon.InspectedItem In CType(Me.GridControl1.DataSource, System.Collections.IEnumerable)

            If item.IsCategoryItem Then
                Continue For
            End If

            item.Observation = Nothing
            item.Outcome = Nothing
            item.Comment = Nothing

        Next
        Me.GridView1.EndUpdate()

        Me.GridControl1.RefreshDataSource()

    End Sub

End Class
