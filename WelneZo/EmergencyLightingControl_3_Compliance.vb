' Hosts an editable grid of inspected compliance items for an emergency-lighting inspection, and
' produces the matching report data. `init` binds the item list and reads lock and exclude-all
' state from the inspection object passed as `reference`. Grid events then keep that list
' consistent: a category's outcome is pushed down to its items, and category rows are styled and
' protected from editing. Toolbar buttons bulk-edit the bound rows, save or reload them as an XML
' template, or rebuild the list from the inspection's compliance items. The shared `getReport`
' turns a list into a two-table dataset of categories and their items.
Imports ElectricalOMCommon
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.Controls
Public Class EmergencyLightingControl_3_Compliance
    ''' <summary>
    ''' Set True only at the end of `init`. Assigning `CheckBoxExclude.Checked` during setup
    ''' therefore does not write back into the inspection through `CheckBoxExclude_CheckedChanged`.
    ''' </summary>
    Private IsLoad As Boolean = False
    ''' <summary>
    ''' Holds the same item objects that the grid rows show, so edits made in the grid are visible
    ''' here. Rows are never added to or removed from this list through the grid.
    ''' </summary>
    Private _items As List(Of InspectedItem)
    ''' <summary>
    ''' Each use except the template save casts this to `EmergencyLighting3_Inspection`, so `init`
    ''' expects that type here.
    ''' </summary>
    Private _reference As Object
    ''' <summary>
    ''' Drops the item list, the inspection reference, the empty editor and the grid binding.
    ''' </summary>
    Public Sub Close()
        _items = Nothing
        _reference = Nothing
        emptyEditor = Nothing
        Me.GridControl1.DataSource = Nothing
    End Sub
    ''' <summary>
    ''' Must run before the other members: it sets `_items` and `_reference`, which the grid events
    ''' and buttons use. `ButtonFix_Click` calls it again to rebind a rebuilt list.
    ''' </summary>
    Public Sub init(items As List(Of InspectedItem), reference As Object)
        _items = items
        _reference = reference
        ItemNoColumn.FieldName = "No"
        DescriptionColumn.FieldName = "Description"
        OutcomeColumn.FieldName = "Outcome"
        CommentColumn.FieldName = "Comment"
        ' The BindingList wraps a copy of the array, not `_items` itself. It shares the item
        ' objects, but row membership is fixed at bind time.
        Me.GridControl1.DataSource = New BindingList(Of InspectedItem)(_items.ToArray)
        ' A button editor with no buttons and text entry disabled, registered with the grid's
        ' repository.
        emptyEditor = New RepositoryItemButtonEdit()
        emptyEditor.Buttons.Clear()
        emptyEditor.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.GridControl1.RepositoryItems.Add(emptyEditor)
        ' A locked inspection disables both the rebuild button and the exclude-all checkbox.
        Me.ButtonFix.Enabled = Not CType(reference, EmergencyLighting3_Inspection).IsLocked
        Me.CheckBoxExclude.Checked = CType(reference, EmergencyLighting3_Inspection).InspectionExcludeAll
        Me.CheckBoxExclude.Enabled = Not CType(reference, EmergencyLighting3_Inspection).IsLocked

        Me.GridView1.OptionsCustomization.AllowSort = False
        Me.GridView1.OptionsCustomization.AllowFilter = False
        ' Set last, so the checkbox assignment above does not fire a write-back.
        IsLoad = True
    End Sub
    ''' <summary>
    ''' Locks or unlocks editing of every column at once. `GridView1_ShownEditor` adds its own
    ''' per-cell rules on top of this.
    ''' </summary>
    Friend Sub setLock(lock As Boolean)
        For Each col As GridColumn In Me.GridView1.Columns
            col.OptionsColumn.AllowEdit = Not lock
        Next
    End Sub
    ''' <summary>
    ''' Editing the outcome of a category row sets that outcome on every non-category item whose
    ''' category is that row or whose category's own category is that row. The category row itself
    ''' is then left blank. For example, setting a tick on a main category reaches an item whose
    ''' parent subcategory belongs to it, but not an item nested three levels down.
    ''' </summary>
    Private Sub GridView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        If e.Column Is Me.OutcomeColumn Then
            Dim category As InspectedItem = Me.GridView1.GetRow(e.RowHandle)
            If Not category Is Nothing AndAlso category.IsCategoryItem Then
                For Each item In _items
                    If Not item Is category AndAlso Not item.IsCategoryItem AndAlso Not item.Category Is Nothing Then
                        If item.Category Is category OrElse (Not item.Category.Category Is Nothing AndAlso item.Category.Category Is category) Then
                            item.Outcome = category.Outcome
                        End If
                    End If
                Next
                ' Category rows never keep an outcome of their own; the value only acts as a
                ' broadcast.
                category.Outcome = Nothing
                ' The changed items are other rows, not the edited one. Rebinding and refreshing
                ' makes the grid redraw their new outcomes.
                Me.GridControl1.DataSource = New BindingList(Of InspectedItem)(_items.ToArray)
                Me.GridControl1.RefreshDataSource()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Category rows with no parent are drawn dark gray with white text; subcategories (those with
    ''' a parent) are drawn light gray. Item rows keep the default look.
    ''' </summary>
    Private Sub GridView1_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        Dim item As InspectedItem = Me.GridView1.GetRow(e.RowHandle)
        If Not item Is Nothing AndAlso item.IsCategoryItem Then
            If Not item.Category Is Nothing Then
                e.Appearance.BackColor = Color.LightGray
            Else
                e.Appearance.BackColor = Color.Gray
                e.Appearance.ForeColor = Color.White
            End If
        End If
    End Sub
    ''' <summary>
    ''' Decides per focused cell whether an editor may open; `e.Cancel = True` blocks it. Item
    ''' numbers are never editable, descriptions only where the row allows it, and comments only on
    ''' non-category rows. Exclude cells keep the default and stay editable.
    ''' </summary>
    Private Sub GridView1_ShownEditor(sender As Object, e As CancelEventArgs) Handles GridView1.ShowingEditor
        If Me.GridView1.FocusedColumn Is Me.ItemNoColumn Then
            e.Cancel = True
        ElseIf Me.GridView1.FocusedColumn Is Me.DescriptionColumn Then
            ' Blocked by default and reopened only for rows flagged as having editable
            ' descriptions.
            e.Cancel = True
            Dim inspectItem As InspectedItem = Me.GridView1.GetRow(Me.GridView1.FocusedRowHandle)
            If Not inspectItem Is Nothing AndAlso inspectItem.DescriptionEditable Then
                e.Cancel = False
            End If
        ElseIf Me.GridView1.FocusedColumn Is Me.ExcludeColumn Then
        ElseIf Me.GridView1.FocusedColumn Is Me.CommentColumn Then
            Dim inspectItem As InspectedItem = Me.GridView1.GetRow(Me.GridView1.FocusedRowHandle)
            If Not inspectItem Is Nothing Then
                If inspectItem.IsCategoryItem Then
                    e.Cancel = True
                Else
                    e.Cancel = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Created in `init` and released in `Close`.
    ''' </summary>
    Private emptyEditor As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    ''' <summary>
    ''' Custom painting hides the cell button area in the first visible column. When `CheckEmpty` is
    ''' on, it also colours the description of each item row red if its outcome is missing or empty,
    ''' and black otherwise.
    ''' </summary>
    Private Sub GridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        If e.Column.VisibleIndex = 0 Then
            CType(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).CellButtonRect = System.Drawing.Rectangle.Empty
        End If
        If e.Column Is Me.ExcludeColumn Then
        ElseIf e.Column Is Me.DescriptionColumn Then
            Dim inspectItem As InspectedItem = Me.GridView1.GetRow(e.RowHandle)
            If Not inspectItem Is Nothing AndAlso Not inspectItem.IsCategoryItem Then
                If CheckEmpty Then
                    ' Nothing and zero-length outcomes are both treated as empty, e.g. an outcome
                    ' of "" paints red just as an unset one does.
                    If (inspectItem.Outcome Is Nothing OrElse (Not inspectItem.Outcome Is Nothing AndAlso inspectItem.Outcome.Length = 0)) Then
                        e.Appearance.ForeColor = Color.Red
                        ' Returning here keeps the red colour; otherwise the black assignment
                        ' below would replace it.
                        Return
                    End If
                End If
                e.Appearance.ForeColor = Color.Black
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shared, so it works on any item list without a control instance. Each non-excluded category
    ''' becomes a Category row with a fresh key. Then every item is scanned again for that
    ''' category's non-excluded children with a non-empty description, which become Item rows keyed
    ''' to the category. The nested scan makes the cost grow with the square of the list size.
    ''' </summary>
    Public Shared Function getReport(_items As List(Of InspectedItem)) As EmergencyLighting3_InspectionResults
        Dim ds As New InspectionItemsDataSet()
        For Each item In _items
            If Not item Is Nothing AndAlso item.IsCategoryItem AndAlso Not item.Exclude Then
                Dim category As InspectionItemsDataSet.CategoryRow = ds.Category.NewRow
                category.No = item.No
                category.Description = item.Description
                category.Key = getGUID(False)
                ' Top-level categories are the ones without a parent category.
                category.IsMain = item.Category Is Nothing
                ' `Exclude` decides whether a row is written at all, while `ExcludeForReport` is
                ' only copied into the row.
                category.Exclude = item.ExcludeForReport
                ds.Category.AddCategoryRow(category)
                For Each _item In _items
                    If Not _item Is Nothing AndAlso Not _item.Exclude AndAlso Not _item Is item AndAlso Not _item.IsCategoryItem AndAlso Not _item.Category Is Nothing Then
                        ' A child matches by object identity or by equal category number. An item
                        ' whose parent is a subcategory is listed under that subcategory, not
                        ' under the main category.
                        If _item.Category Is item OrElse _item.Category.No = item.No Then
                            If _item.Description IsNot Nothing AndAlso _item.Description.Length > 0 Then
                                Dim row As InspectionItemsDataSet.ItemRow = ds.Item.NewRow
                                ' Links the item row to the category row just added, through the
                                ' generated key.
                                row.ParentKey = category.Key
                                row.Key = getGUID(False)
                                row.No = _item.No
                                row.Outcome = _item.Outcome
                                row.Comment = _item.Comment
                                row.Engineer = _item.Engineer
                                row.Description = _item.Description
                                row.Exclude = _item.ExcludeForReport
                                ds.Item.AddItemRow(row)
                            End If
                        End If
                    End If
                Next
            End If
        Next
        Dim report As New EmergencyLighting3_InspectionResults
        report.DataSource = ds
        Return report
    End Function
    ''' <summary>
    ''' Writes the checkbox state back to the inspection's exclude-all flag, but only after `init`
    ''' has finished.
    ''' </summary>
    Private Sub CheckBoxExclude_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxExclude.CheckedChanged
        If Me.IsLoad Then
            CType(_reference, EmergencyLighting3_Inspection).InspectionExcludeAll = Me.CheckBoxExclude.Checked
        End If
    End Sub
    ''' <summary>
    ''' After confirmation, this takes the inspection's current items, replaces them with an empty
    ''' list, and reads `ComplianceItems` to get the list to show next. If the user agrees to keep
    ''' data, old values are copied onto the new list before it is rebound through `init`.
    ''' </summary>
    Private Sub ButtonFix_Click(sender As Object, e As EventArgs) Handles ButtonFix.Click
        If MessageBox.Show("Please confirm:" & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Dim list As List(Of InspectedItem) = Nothing
            Dim confirm As List(Of InspectedItem) = Nothing
            list = CType(_reference, EmergencyLighting3_Inspection)._InspectionItems
            CType(_reference, EmergencyLighting3_Inspection)._InspectionItems = New List(Of InspectedItem)()
            confirm = CType(_reference, EmergencyLighting3_Inspection).ComplianceItems
            If MessageBox.Show("Keep outcome and exclude information?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                If Not confirm Is Nothing AndAlso Not list Is Nothing Then
                    For Each item In list
                        For Each new_item In confirm
                            ' Only non-category rows with the same number are paired, and only
                            ' where both sides have fixed descriptions. Custom rows with editable
                            ' descriptions are not carried over, and `Engineer` is not copied.
                            If item.IsCategoryItem = False AndAlso new_item.IsCategoryItem = False AndAlso item.No = new_item.No AndAlso item.DescriptionEditable = False AndAlso new_item.DescriptionEditable = False Then
                                new_item.Outcome = item.Outcome
                                new_item.Exclude = item.Exclude
                                new_item.Description = item.Description
                                new_item.Comment = item.Comment
                            End If
                        Next
                    Next
                End If
            End If
            ' Rebinding happens only when `ComplianceItems` returned a list.
            If Not confirm Is Nothing Then init(confirm, _reference)
        End If
    End Sub
    ''' <summary>
    ''' Writes every bound row to an XML file with root element `Compliance`, which carries the
    ''' inspection's `ToString` as `CertificateType`, plus one child element per row. Null strings
    ''' are written as empty attributes so the loader always finds each attribute. Any failure is
    ''' reported in a message box.
    ''' </summary>
    Private Sub ButtonTemplate_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        Try
            Dim items As New List(Of InspectedItem)
            For Each item In Me.GridControl1.DataSource
                items.Add(item)
            Next
            Dim dialog As New SaveFileDialog
            dialog.Filter = "UK Forms Compliance|*.ukformscompliance"
            dialog.FileName = "Compliance template.ukformscompliance"
            If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim xmldoc As New XDocument
                Dim el As New XElement("Compliance")
                el.Add(New XAttribute("CertificateType", _reference.ToString))
                For Each item In items
                    el.Add(New XElement("Compliance", _
                                        New XAttribute("No", item.No), _
                                        New XAttribute("IsCategoryItem", item.IsCategoryItem), _
                                        New XAttribute("IsCustom", item.IsCustom), _
                                        New XAttribute("Description", If(item.Description Is Nothing, "", item.Description)), _
                                        New XAttribute("DescriptionEditable", item.DescriptionEditable), _
                                        New XAttribute("Outcome", If(item.Outcome Is Nothing, "", item.Outcome)), _
                                        New XAttribute("Exclude", item.Exclude), _
                                        New XAttribute("Engineer", If(item.Engineer Is Nothing, "", item.Engineer)), _
                                        New XAttribute("Comment", If(item.Comment Is Nothing, "", item.Comment))))
                Next
                xmldoc.Add(el)
                xmldoc.Save(dialog.FileName)
                MessageBox.Show("Template saved", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reads every child element of the file's root into new items, then copies values onto bound
    ''' rows that have the same number. Fixed-description rows accept values only when the
    ''' descriptions are identical; editable rows also take the file's description. Any error ends
    ''' in a message box.
    ''' </summary>
    Private Sub ButtonLoad_Click(sender As Object, e As EventArgs) Handles ButtonLoad.Click
        Try
            Dim dialog As New OpenFileDialog()
            dialog.Filter = "UK Forms Compliance|*.ukformscompliance"
            If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim xmldoc As XDocument = XDocument.Load(dialog.FileName)
                Dim list As New List(Of InspectedItem)
                For Each item In xmldoc.Root.Elements
                    Dim _item As New InspectedItem
                    ' Attribute values are strings assigned straight to the item properties,
                    ' relying on Visual Basic's implicit conversion for the Boolean flags. A
                    ' missing attribute makes `Attribute` return Nothing, so `.Value` throws and
                    ' the catch below reports it. `CertificateType` is not checked.
                    _item.No = item.Attribute("No").Value
                    _item.IsCustom = item.Attribute("IsCustom").Value
                    _item.IsCategoryItem = item.Attribute("IsCategoryItem").Value
                    _item.Description = item.Attribute("Description").Value
                    _item.DescriptionEditable = item.Attribute("DescriptionEditable").Value
                    _item.Outcome = item.Attribute("Outcome").Value
                    _item.Exclude = item.Attribute("Exclude").Value
                    _item.Comment = item.Attribute("Comment").Value
                    _item.Engineer = item.Attribute("Engineer").Value
                    list.Add(_item)
                Next
                ' The rows are updated in place without rebinding; `BeginUpdate` and `EndUpdate`
                ' batch the repaint.
                Me.GridView1.BeginUpdate()
                For Each item As InspectedItem In Me.GridControl1.DataSource
                    For Each _item In list
                        If item.IsCategoryItem = False AndAlso _item.IsCategoryItem = False AndAlso item.No = _item.No Then
                            If item.DescriptionEditable = False Then
                                ' For example, a saved row numbered the same as a grid row but
                                ' with different fixed wording is skipped, so the grid row keeps
                                ' its values.
                                If item.Description = _item.Description Then
                                    item.Outcome = _item.Outcome
                                    item.Exclude = _item.Exclude
                                    item.Comment = _item.Comment
                                    item.Engineer = _item.Engineer
                                End If
                            Else
                                item.Description = _item.Description
                                item.Outcome = _item.Outcome
                                item.Exclude = _item.Exclude
                                item.Comment = _item.Comment
                                item.Engineer = _item.Engineer
                            End If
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
    ''' Marks every bound row excluded, category rows included. `CloseEditor` first commits any cell
    ''' still being edited, so that pending value is not written over the loop's result afterwards.
    ''' </summary>
    Private Sub ButtonExcludeAll_Click(sender As Object, e As EventArgs) Handles ButtonExcludeAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Me.GridView1.CloseEditor()
            Me.GridView1.BeginUpdate()
            For Each item As InspectedItem In Me.GridControl1.DataSource
                item.Exclude = True
            Next
            Me.GridControl1.RefreshDataSource()
            Me.GridView1.EndUpdate()
        End If
    End Sub
    ''' <summary>
    ''' The reverse of `ButtonExcludeAll_Click`: every row, category rows included, becomes included
    ''' again.
    ''' </summary>
    Private Sub ButtonIncludeAll_Click(sender As Object, e As EventArgs) Handles ButtonIncludeAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Me.GridView1.CloseEditor()
            Me.GridView1.BeginUpdate()
            For Each item As InspectedItem In Me.GridControl1.DataSource
                item.Exclude = False
            Next
            Me.GridView1.EndUpdate()
            Me.GridControl1.RefreshDataSource()
        End If
    End Sub
    ''' <summary>
    ''' Fills only empty outcomes of item rows with `TickSymbol()`; outcomes that already hold any
    ''' value stay as they are.
    ''' </summary>
    Private Sub ButtonTickAll_Click(sender As Object, e As EventArgs) Handles ButtonTickAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Me.GridView1.CloseEditor()
            Me.GridView1.BeginUpdate()
            For Each item As InspectedItem In Me.GridControl1.DataSource
                If Not item.IsCategoryItem Then
                    If item.Outcome Is Nothing OrElse item.Outcome.Length = 0 Then
                        item.Outcome = TickSymbol()
                    End If
                End If
            Next
            Me.GridView1.EndUpdate()
            Me.GridControl1.RefreshDataSource()
        End If
    End Sub
    ''' <summary>
    ''' Same rule as tick-all, but the empty outcomes become "N/A".
    ''' </summary>
    Private Sub ButtonNAEmpty_Click(sender As Object, e As EventArgs) Handles ButtonNAEmpty.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Me.GridView1.CloseEditor()
            Me.GridView1.BeginUpdate()
            For Each item As InspectedItem In Me.GridControl1.DataSource
                If Not item.IsCategoryItem Then
                    If item.Outcome Is Nothing OrElse item.Outcome.Length = 0 Then
                        item.Outcome = "N/A"
                    End If
                End If
            Next
            Me.GridView1.EndUpdate()
            Me.GridControl1.RefreshDataSource()
        End If
    End Sub
    ''' <summary>
    ''' Clears observation and outcome on every item row, and leaves comments, exclusion and
    ''' category rows untouched.
    ''' </summary>
    Private Sub ButtonClear_Click(sender As Object, e As EventArgs) Handles ButtonClear.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Me.GridView1.CloseEditor()
            Me.GridView1.BeginUpdate()
            For Each item As InspectedItem In Me.GridControl1.DataSource
                If Not item.IsCategoryItem Then
                    item.Observation = Nothing
                    item.Outcome = Nothing
                End If
            Next
            Me.GridView1.EndUpdate()
            Me.GridControl1.RefreshDataSource()
        End If
    End Sub
    Dim CertType As CertificateBase.EnumCertificateType
    ''' <summary>
    ''' Public switch read by `GridView1_CustomDrawCell`; when True, item descriptions with empty
    ''' outcomes are painted red.
    ''' </summary>
    Public CheckEmpty As Boolean = False
End Class
