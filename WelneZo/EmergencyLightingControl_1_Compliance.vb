' Edits the compliance checklist of an EmergencyLighting1_Small certificate in a DevExpress grid,
' and builds the matching report. init binds the items and reads the lock and exclude-all state
' from the reference. The grid handlers then colour category rows, limit which cells open an
' editor, flag missing outcomes, and push a category's outcome down to its items. The buttons
' bulk-edit Exclude and Outcome, rebuild the list from the reference, and save or merge XML
' templates. The shared getReport turns an item list into category and item rows for the report.
' Call init before any handler that reads _items or _reference.
Imports ElectricalOMCommon
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors

Public Class EmergencyLightingControl_1_Compliance
    ''' <summary>
    ''' Becomes True only at the end of init. On the first init, setting CheckBoxExclude.Checked
    ''' therefore does not write back to the reference. Later inits write back the same value they
    ''' have just read.
    ''' </summary>
    Dim IsLoad As Boolean = False
    Private _items As List(Of InspectedItem)
    Private _reference As Object
    ''' <summary>
    ''' A button editor with its buttons removed and its text box disabled. init registers it with
    ''' the grid and Close releases it.
    ''' </summary>
    Private emptyEditor As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Private CertType As CertificateBase.EnumCertificateType
    ''' <summary>
    ''' When True, CustomDrawCell paints the description of every non-category row with an empty
    ''' outcome in red.
    ''' </summary>
    Public CheckEmpty As Boolean = False

    ''' <summary>
    ''' Unbinds the grid and drops the items, the reference and the editor, so the control keeps no
    ''' hold on the certificate's data.
    ''' </summary>
    Public Sub Close()
        _items = Nothing
        _reference = Nothing

        GridControl1.DataSource = Nothing

        emptyEditor = Nothing
    End Sub

    ''' <summary>
    ''' reference must be an EmergencyLighting1_Small, or the CType casts below throw
    ''' InvalidCastException. ButtonFix_Click calls this again to rebind a rebuilt list.
    ''' </summary>
    Public Sub init(ByVal items As List(Of InspectedItem), ByVal reference As Object)
        Me._items = items
        Me._reference = reference
        'grid control color dependent
        ItemNoColumn.FieldName = "No"
        DescriptionColumn.FieldName = "Description"
        OutcomeColumn.FieldName = "Outcome"
        EngineerColumn.FieldName = "Engineer"
        CommentColumn.FieldName = "Comment"
        ' The BindingList wraps an array copy of _items, so the list itself is not shared.
        ' InspectedItem is compared by reference elsewhere, so the rows are the same objects as in
        ' _items, and grid edits change them directly.
        GridControl1.DataSource = New BindingList(Of InspectedItem)(Me._items.ToArray)

        emptyEditor = New RepositoryItemButtonEdit()
        emptyEditor.Buttons.Clear()
        emptyEditor.TextEditStyle = TextEditStyles.DisableTextEditor

        GridControl1.RepositoryItems.Add(emptyEditor)

        ' A locked certificate disables both rebuilding the list and changing the exclude-all
        ' flag. setLock separately controls whether cells can be edited.
        ButtonFix.Enabled = Not CType(reference, EmergencyLighting1_Small).IsLocked

        CheckBoxExclude.Checked = CType(reference, EmergencyLighting1_Small).InspectionExcludeAll
        CheckBoxExclude.Enabled = Not CType(reference, EmergencyLighting1_Small).IsLocked

        ' With sorting and filtering off, rows always appear in the order of _items. The category
        ' rows keep the positions the list gives them.
        GridView1.OptionsCustomization.AllowSort = False
        GridView1.OptionsCustomization.AllowFilter = False
        Me.IsLoad = True
    End Sub

    ''' <summary>
    ''' Sets AllowEdit on every grid column, so lock = True makes the whole grid read-only. The
    ''' buttons are not affected.
    ''' </summary>
    Friend Sub setLock(ByVal lock As Boolean)
        For Each column As GridColumn In GridView1.Columns
            column.OptionsColumn.AllowEdit = Not lock
        Next
    End Sub

    Private Sub GridView1_CellValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        If e.Column Is OutcomeColumn Then
            Dim item As InspectedItem = GridView1.GetRow(e.RowHandle)
            If item IsNot Nothing Then
                If item.IsCategoryItem Then
                    'update children and break event
                    For Each check As InspectedItem In Me._items
                        If check IsNot item Then
                            If Not check.IsCategoryItem Then
                                If check.Category IsNot Nothing Then
                                    If check.Category Is item OrElse (check.Category.Category IsNot Nothing AndAlso check.Category.Category Is item) Then
                                        check.Outcome = item.Outcome
                                    End If
                                End If
                            End If
                        End If
                    Next
                    item.Outcome = Nothing
                    ' The children were changed through their properties rather than through the
                    ' grid. Rebinding to a fresh BindingList makes the grid show their new
                    ' outcomes.
                    GridControl1.DataSource = New BindingList(Of InspectedItem)(Me._items.ToArray)
                    GridControl1.RefreshDataSource()

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A top-level category (no parent Category) draws white on dark gray. A subcategory draws on
    ''' light gray. Ordinary items keep the default look.
    ''' </summary>
    Private Sub GridView1_RowCellStyle(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        Dim custom As InspectedItem = GridView1.GetRow(e.RowHandle)
        If custom IsNot Nothing Then
            If custom.IsCategoryItem Then
                If custom.Category IsNot Nothing Then
                    e.Appearance.BackColor = Color.LightGray
                Else
                    e.Appearance.BackColor = Color.Gray
                    e.Appearance.ForeColor = Color.White
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles ShowingEditor, so setting e.Cancel stops the cell editor from opening. No. never
    ''' opens. Description opens only for items with DescriptionEditable. Exclude is always allowed.
    ''' Comment is blocked on category rows. Outcome and Engineer are not restricted here.
    ''' </summary>
    Private Sub GridView1_ShownEditor(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridView1.ShowingEditor
        If GridView1.FocusedColumn Is ItemNoColumn Then
            e.Cancel = True
        ElseIf GridView1.FocusedColumn Is DescriptionColumn Then
            e.Cancel = True
            Dim clicked As InspectedItem = GridView1.GetRow(GridView1.FocusedRowHandle)
            If clicked IsNot Nothing Then
                If clicked.DescriptionEditable Then
                    e.Cancel = False
                End If
            End If
        ElseIf GridView1.FocusedColumn Is ExcludeColumn Then
        ElseIf GridView1.FocusedColumn Is CommentColumn Then
            ' With no row under focus, e.Cancel stays False and the comment editor opens.
            Dim clicked As InspectedItem = GridView1.GetRow(GridView1.FocusedRowHandle)
            If clicked IsNot Nothing Then
                e.Cancel = clicked.IsCategoryItem
            End If
        End If
    End Sub

    ''' <summary>
    ''' In the first visible column, the cell's button area is emptied, so no in-cell button is
    ''' drawn there.
    ''' </summary>
    Private Sub GridView1_CustomDrawCell(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        If e.Column.VisibleIndex = 0 Then
            CType(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).CellButtonRect = Rectangle.Empty
        End If
        If e.Column Is ExcludeColumn Then
            Exit Sub
        End If

        If e.Column Is DescriptionColumn Then
            Dim clicked As InspectedItem = GridView1.GetRow(e.RowHandle)

            If clicked IsNot Nothing Then
                'exit if category item
                If clicked.IsCategoryItem Then
                    Exit Sub
                End If
                If CheckEmpty Then
                    ' An Outcome that is Nothing or has zero length counts as missing.
                    If clicked.Outcome Is Nothing OrElse (clicked.Outcome IsNot Nothing AndAlso clicked.Outcome.Length = 0) Then
                        e.Appearance.ForeColor = Color.Red
                        Exit Sub
                    End If
                End If

                'reset
                e.Appearance.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each category that is not excluded, a Category row gets a new key, and IsMain is set
    ''' when the category has no parent. The whole list is then scanned for its items, so the work
    ''' grows with the square of the list length. An item belongs to the category if its Category is
    ''' that object or has the same No. It must also be non-category, not excluded, and have a
    ''' non-empty Description. An excluded category drops all its items from the report, even
    ''' included ones. Items under a subcategory attach to the subcategory's row only.
    ''' </summary>
    Shared Function getReport(ByVal _items As List(Of InspectedItem)) As EmergencyLighting1_Compliance
        Dim base As New InspectionItemsDataSet
        For Each item As InspectedItem In _items
            If item IsNot Nothing AndAlso item.IsCategoryItem AndAlso Not item.Exclude Then
                Dim row As InspectionItemsDataSet.CategoryRow = base.Category.NewRow()
                row.No = item.No
                row.Description = item.Description
                ' The key from Functions.getGUID is what links each item row to this category,
                ' through ParentKey.
                row.Key = Functions.getGUID(False)
                row.IsMain = item.Category Is Nothing
                row.Exclude = item.ExcludeForReport
                base.Category.AddCategoryRow(row)

                For Each child As InspectedItem In _items
                    ' Exclude decides whether an item is in the dataset at all, while
                    ' ExcludeForReport is only copied into the row.
                    If child IsNot Nothing AndAlso Not child.Exclude Then
                        If child IsNot item Then
                            If Not child.IsCategoryItem Then
                                If child.Category IsNot Nothing Then
                                    If child.Category Is item OrElse child.Category.No = item.No Then
                                        If child.Description IsNot Nothing AndAlso child.Description.Length > 0 Then
                                            Dim itemRow As InspectionItemsDataSet.ItemRow = base.Item.NewRow
                                            itemRow.ParentKey = row.Key
                                            itemRow.Key = Functions.getGUID(False)
                                            itemRow.No = child.No
                                            itemRow.Outcome = child.Outcome
                                            itemRow.Comment = child.Comment
                                            itemRow.Engineer = child.Engineer
                                            itemRow.Description = child.Description
                                            itemRow.Exclude = child.ExcludeForReport
                                            base.Item.AddItemRow(itemRow)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Next

        Return New EmergencyLighting1_Compliance With {.DataSource = base}
    End Function

    ''' <summary>
    ''' Writes the flag to the certificate only after init has finished.
    ''' </summary>
    Private Sub CheckBoxExclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxExclude.CheckedChanged
        If Me.IsLoad Then
            CType(_reference, EmergencyLighting1_Small).InspectionExcludeAll = CheckBoxExclude.Checked
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, empties the reference's _InspectionItems, then reads its
    ''' ComplianceItems. That list is rebound to the grid. Answering Yes to the second prompt
    ''' carries Outcome, Exclude, Description and Comment over from the old items. Engineer is never
    ''' carried over. Answering No discards all previous entries.
    ''' </summary>
    Private Sub ButtonFix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFix.Click
        If MessageBox.Show("Please confirm:" & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
            'init categories

            Dim old As List(Of InspectedItem) = Nothing
            Dim list As List(Of InspectedItem) = Nothing


            ' Keeps the old list before the reference's list is replaced, so its values can still
            ' be copied onto the new items.
            old = CType(Me._reference, EmergencyLighting1_Small)._InspectionItems

            CType(Me._reference, EmergencyLighting1_Small)._InspectionItems = New List(Of InspectedItem)
            list = CType(Me._reference, EmergencyLighting1_Small).ComplianceItems

            If MessageBox.Show("Keep outcome and exclude information?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                If list IsNot Nothing AndAlso old IsNot Nothing Then
                    For Each item As InspectedItem In old
                        For Each check As InspectedItem In list
                            ' Matching is by No, on non-category items only, and only when neither
                            ' side has an editable description. Example: old item "3.2" with a
                            ' tick and new item "3.2" with a fixed description; the tick is
                            ' copied. When several old items share a No, the last one in the list
                            ' wins.
                            If Not item.IsCategoryItem AndAlso Not check.IsCategoryItem AndAlso item.No = check.No Then
                                If Not item.DescriptionEditable AndAlso Not check.DescriptionEditable Then
                                    check.Outcome = item.Outcome
                                    check.Exclude = item.Exclude
                                    check.Description = item.Description
                                    check.Comment = item.Comment
                                End If
                            End If
                        Next
                    Next
                End If
            End If

            If list IsNot Nothing Then
                Me.init(list, Me._reference)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the current grid rows as a template. The root element carries the certificate
    ''' reference's ToString as CertificateType, and each row becomes a child element, also named
    ''' Compliance. Nothing values are written as empty strings, so that every attribute exists for
    ''' ButtonLoad_Click to read.
    ''' </summary>
    Private Sub ButtonTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        Try
            'output items
            Dim items As New List(Of InspectedItem)
            ' Reads from the grid's data source rather than _items, so the file matches what the
            ' grid shows.
            For Each item As Object In GridControl1.DataSource
                items.Add(CType(item, InspectedItem))
            Next

            Dim save As New SaveFileDialog
            save.Filter = "UK Forms Compliance|*.ukformscompliance"
            save.FileName = "Compliance template.ukformscompliance"
            If save.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim file As New System.Xml.Linq.XDocument
                Dim root As New System.Xml.Linq.XElement("Compliance")

                root.Add(New XAttribute("CertificateType", Me._reference.ToString))

                For Each item As InspectedItem In items
                    root.Add(New XElement("Compliance",
                    New XAttribute("No", item.No),
                    New XAttribute("IsCategoryItem", item.IsCategoryItem),
                    New XAttribute("IsCustom", item.IsCustom),
                    New XAttribute("Description", If(item.Description Is Nothing, "", item.Description)),
                    New XAttribute("DescriptionEditable", item.DescriptionEditable),
                    New XAttribute("Outcome", If(item.Outcome Is Nothing, "", item.Outcome)),
                    New XAttribute("Exclude", item.Exclude),
                    New XAttribute("Engineer", If(item.Engineer Is Nothing, "", item.Engineer)),
                    New XAttribute("Comment", If(item.Comment Is Nothing, "", item.Comment))))
                Next

                file.Add(root)
                file.Save(save.FileName)
                MessageBox.Show("Template saved", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If


        Catch ex As Exception
            ' Any failure, from the dialog, XML building or file writing, is shown to the user and
            ' not thrown on.
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Parses the whole file first, and only then merges it into the existing rows; a file that
    ''' fails to parse leaves the grid unchanged. A missing attribute makes Attribute(...) return
    ''' Nothing, so .Value throws and the error message appears. The string attributes are converted
    ''' to the Boolean properties by VB conversion, which accepts the true/false that XAttribute
    ''' writes. The CertificateType attribute is not checked.
    ''' </summary>
    Private Sub ButtonLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLoad.Click
        Try

            Dim open As New OpenFileDialog
            open.Filter = "UK Forms Compliance|*.ukformscompliance"

            If open.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim file As System.Xml.Linq.XDocument = XDocument.Load(open.FileName)
                Dim items As New List(Of InspectedItem)
                For Each element As XElement In file.Root.Elements
                    Dim item As New InspectedItem
                    item.No = element.Attribute("No").Value
                    item.IsCustom = element.Attribute("IsCustom").Value
                    item.IsCategoryItem = element.Attribute("IsCategoryItem").Value
                    item.Description = element.Attribute("Description").Value
                    item.DescriptionEditable = element.Attribute("DescriptionEditable").Value
                    item.Outcome = element.Attribute("Outcome").Value
                    item.Exclude = element.Attribute("Exclude").Value
                    item.Comment = element.Attribute("Comment").Value
                    item.Engineer = element.Attribute("Engineer").Value

                    items.Add(item)
                Next

                GridView1.BeginUpdate()

                'update items
                For Each row As InspectedItem In GridControl1.DataSource
                    ' Only non-category rows with the same No are updated, and no rows are added
                    ' or removed. A row with a fixed description takes values only when the
                    ' template's description matches exactly, so a differently worded item is
                    ' ignored. A row with an editable description takes the template's description
                    ' as well. When the template repeats a No, the later entry wins.
                    For Each item As InspectedItem In items
                        If Not row.IsCategoryItem AndAlso Not item.IsCategoryItem AndAlso row.No = item.No Then
                            If Not row.DescriptionEditable Then
                                If row.Description = item.Description Then
                                    row.Outcome = item.Outcome
                                    row.Exclude = item.Exclude
                                    row.Comment = item.Comment
                                    row.Engineer = item.Engineer
                                End If
                            Else
                                row.Description = item.Description
                                row.Outcome = item.Outcome
                                row.Exclude = item.Exclude
                                row.Comment = item.Comment
                                row.Engineer = item.Engineer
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

    Private Sub ButtonExcludeAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExcludeAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then

            ' CloseEditor posts any cell still being edited before the loop, so the open editor
            ' does not overwrite the new values. Exclude is set on every row, including
            ' categories. An excluded category removes all its items from getReport.
            GridView1.CloseEditor()
            GridView1.BeginUpdate()

            For Each item As InspectedItem In GridControl1.DataSource
                item.Exclude = True
            Next
            GridControl1.RefreshDataSource()
            GridView1.EndUpdate()
        End If
    End Sub

    Private Sub ButtonIncludeAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonIncludeAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then

            GridView1.CloseEditor()
            GridView1.BeginUpdate()

            ' Clears Exclude on every row, category rows included.
            For Each item As InspectedItem In GridControl1.DataSource
                item.Exclude = False
            Next

            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()


        End If
    End Sub

    Private Sub ButtonTickAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTickAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then

            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each item As InspectedItem In GridControl1.DataSource
                If Not item.IsCategoryItem Then
                    ' Only empty outcomes on non-category rows are filled with
                    ' Functions.TickSymbol. Outcomes already entered are kept.
                    If item.Outcome Is Nothing OrElse (item.Outcome IsNot Nothing AndAlso item.Outcome.Length = 0) Then
                        item.Outcome = Functions.TickSymbol
                    End If
                End If
            Next

            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()

        End If
    End Sub

    Private Sub ButtonNAEmpty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNAEmpty.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()

            For Each item As InspectedItem In GridControl1.DataSource
                If Not item.IsCategoryItem Then
                    ' As with the tick button, only empty outcomes on non-category rows change,
                    ' here to N/A.
                    If item.Outcome Is Nothing OrElse (item.Outcome IsNot Nothing AndAlso item.Outcome.Length = 0) Then
                        item.Outcome = "N/A"
                    End If
                End If
            Next
            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()

        End If
    End Sub

    Private Sub ButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClear.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()

            ' Clears Outcome and Observation on every non-category row. Exclude, Comment and
            ' Engineer are kept.
            For Each item As InspectedItem In GridControl1.DataSource
                If Not item.IsCategoryItem Then
                    item.Observation = Nothing 'keep this because belongs also to defect
                    item.Outcome = Nothing
                End If
            Next

            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()

        End If

    End Sub

End Class
