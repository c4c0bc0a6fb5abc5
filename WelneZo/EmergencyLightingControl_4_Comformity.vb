' Provides a DevExpress grid editor for one page of inspection items on an
' EmergencyLighting4_Large certificate, plus a shared builder that turns such items into a report.
' The host calls init with the item list, the certificate object and a page number (2 design, 3
' install, 4 verification), and can then call setLock and Close. Grid events propagate category
' outcomes to their children, style category rows and limit which cells can be edited. The buttons
' edit the bound items in bulk, save or load them as an XML template, or rebuild the page from the
' certificate's compliance list.
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports ElectricalOMCommon

Public Class EmergencyLightingControl_4_Comformity

    ''' <summary>
    ''' Stays False until the first init finishes, so setting CheckBoxExclude.Checked during that
    ''' first load does not write back to the certificate.
    ''' </summary>
    Private IsLoad As Boolean = False
    Private _items As List(Of InspectedItem)
    Private _reference As Object
    Private _page As Integer
    Private emptyEditor As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Private CertType As ElectricalOMCommon.CertificateBase.EnumCertificateType

    ''' <summary>
    ''' When set, CustomDrawCell paints the description of every non-category item with an empty
    ''' outcome in red.
    ''' </summary>
    Public CheckEmpty As Boolean = False

    ''' <summary>
    ''' Drops the references to the items and the certificate and unbinds the grid; _page becomes 0
    ''' because Nothing is the default for Integer.
    ''' </summary>
    Public Sub Close()
        _items = Nothing
        _reference = Nothing
        _page = Nothing
        emptyEditor = Nothing
        GridControl1.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Can run more than once (ButtonFix_Click calls it again), so each call rebinds the grid and
    ''' adds a new empty editor to the repository.
    ''' </summary>
    Public Sub init(ByVal items As List(Of InspectedItem), ByVal reference As Object, ByVal page As Integer)

        _items = items
        _reference = reference
        _page = page

        ItemNoColumn.FieldName = "No"
        DescriptionColumn.FieldName = "Description"
        OutcomeColumn.FieldName = "Outcome"
        CommentColumn.FieldName = "Comment"

        ' The grid is bound to a BindingList over a copy of the list, so rows added or removed in
        ' the grid do not change _items, but edits to an item's properties reach the same objects
        ' held in _items.
        GridControl1.DataSource = New System.ComponentModel.BindingList(Of InspectedItem)(_items.ToArray)
        emptyEditor = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
        emptyEditor.Buttons.Clear()
        emptyEditor.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        GridControl1.RepositoryItems.Add(emptyEditor)

        ' The reference is always cast to EmergencyLighting4_Large, so init throws if any other
        ' object is passed.
        ButtonFix.Enabled = Not DirectCast(_reference, EmergencyLighting4_Large).IsLocked

        ' The page number selects which exclude-all flag the checkbox shows; any page other than
        ' 2, 3 or 4 leaves the checkbox as it was.
        If _page = 2 Then
            CheckBoxExclude.Checked = DirectCast(_reference, EmergencyLighting4_Large).DesignInspectionExcludeAll
        ElseIf _page = 3 Then
            CheckBoxExclude.Checked = DirectCast(_reference, EmergencyLighting4_Large).InstallInspectionExcludeAll
        ElseIf _page = 4 Then
            CheckBoxExclude.Checked = DirectCast(_reference, EmergencyLighting4_Large).VerificationInspectionExcludeAll
        End If

        CheckBoxExclude.Enabled = Not DirectCast(_reference, EmergencyLighting4_Large).IsLocked

        GridView1.OptionsCustomization.AllowSort = False
        GridView1.OptionsCustomization.AllowFilter = False
        IsLoad = True
    End Sub

    ''' <summary>
    ''' Turns editing on or off for every column at once; it does not touch the buttons or the
    ''' checkbox.
    ''' </summary>
    Friend Sub setLock(ByVal lock As Boolean)
        For Each col As DevExpress.XtraGrid.Columns.GridColumn In GridView1.Columns
            col.OptionsColumn.AllowEdit = Not lock
        Next
    End Sub

    ''' <summary>
    ''' Setting an outcome on a category row acts as a bulk fill rather than a value of its own. For
    ''' example, choosing a tick on category 1 copies it to item 1.2, whose Category is 1, and to
    ''' item 1.2.3, whose Category.Category is 1. Deeper levels are not reached.
    ''' </summary>
    Private Sub GridView1_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        If e.Column Is OutcomeColumn Then
            Dim Item As InspectedItem = GridView1.GetRow(e.RowHandle)
            If Item IsNot Nothing Then
                If Item.IsCategoryItem Then
                    ' Loops over _items rather than the grid rows, so the change reaches the
                    ' shared objects that the certificate holds.
                    For Each Item1 In _items
                        If Item1 IsNot Item AndAlso Not Item1.IsCategoryItem AndAlso Item1.Category IsNot Nothing Then
                            If Item1.Category Is Item OrElse (Item1.Category.Category IsNot Nothing AndAlso Item1.Category.Category Is Item) Then
                                Item1.Outcome = Item.Outcome
                            End If
                        End If
                    Next
                    ' The category keeps no outcome; the grid is then rebound with a fresh copy so
                    ' the children's new values are shown.
                    Item.Outcome = Nothing
                    GridControl1.DataSource = New System.ComponentModel.BindingList(Of InspectedItem)(_items.ToArray)
                    GridControl1.RefreshDataSource()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Top-level categories, which have no parent Category, get a gray background with white text,
    ''' and subcategories get light gray; other rows keep the default look.
    ''' </summary>
    Private Sub GridView1_RowCellStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        Dim Item As InspectedItem = GridView1.GetRow(e.RowHandle)
        If Item IsNot Nothing Then
            If Item.IsCategoryItem Then
                If Item.Category Is Nothing Then
                    e.Appearance.BackColor = Color.Gray
                    e.Appearance.ForeColor = Color.White
                Else
                    e.Appearance.BackColor = Color.LightGray
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Despite its name this handles ShowingEditor: the No column can never be edited, and the
    ''' Description column only for rows whose DescriptionEditable is True. Other columns are left
    ''' to the grid's own rules.
    ''' </summary>
    Private Sub GridView1_ShownEditor(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles GridView1.ShowingEditor
        If GridView1.FocusedColumn Is ItemNoColumn Then
            e.Cancel = True
        ElseIf GridView1.FocusedColumn Is DescriptionColumn Then
            e.Cancel = True
            Dim Item As InspectedItem = GridView1.GetRow(GridView1.FocusedRowHandle)
            If Item IsNot Nothing AndAlso Item.DescriptionEditable Then
                e.Cancel = False
            End If
        End If
    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        ' Clears the cell button area in the first visible column, so no button is drawn there.
        If e.Column.VisibleIndex = 0 Then
            CType(e.Cell, GridCellInfo).CellButtonRect = Nothing
        End If
        If e.Column IsNot ExcludeColumn Then
            If e.Column Is DescriptionColumn Then
                Dim Item As InspectedItem = GridView1.GetRow(e.RowHandle)
                If Item IsNot Nothing AndAlso Not Item.IsCategoryItem Then
                    ' With CheckEmpty set, a null or zero-length outcome turns the description
                    ' red, and the method exits so the black colour below is not applied.
                    If CheckEmpty Then
                        If Item.Outcome Is Nothing OrElse (Item.Outcome IsNot Nothing AndAlso Item.Outcome.Length = 0) Then
                            e.Appearance.ForeColor = Color.Red
                            Exit Sub
                        End If
                    End If
                    e.Appearance.ForeColor = Color.Black
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a two-table dataset of categories and items and returns a new report bound to it.
    ''' Each category row and item row gets a fresh key from Functions.getGUID, and item rows point
    ''' back to their category through ParentKey.
    ''' </summary>
    Public Shared Function getReport(_Items As List(Of InspectedItem)) As EmergencyLighting4_InspectionResults

        Dim dataSource As New InspectionItemsDataSet

        For Each item In _Items
            ' Only category items that are not excluded produce a category row; their excluded
            ' children are also skipped below.
            If item IsNot Nothing AndAlso item.IsCategoryItem AndAlso Not item.Exclude Then
                Dim tblcategory2 As InspectionItemsDataSet.CategoryRow = dataSource.Category.NewRow()
                tblcategory2.No = item.No
                tblcategory2.Description = item.Description
                tblcategory2.Key = Functions.getGUID(False)
                ' IsMain marks a top-level category, one that has no parent Category.
                tblcategory2.IsMain = item.Category Is Nothing
                tblcategory2.Exclude = item.ExcludeForReport
                dataSource.Category.AddCategoryRow(tblcategory2)
                ' Rescans the whole list for each category, so the work grows with categories
                ' times items.
                For Each itemi In _Items
                    If itemi IsNot Nothing AndAlso Not itemi.Exclude Then
                        If itemi IsNot item AndAlso Not itemi.IsCategoryItem AndAlso itemi.Category IsNot Nothing Then
                            ' An item belongs to a category if its Category is that object or just
                            ' has the same No. Items with a matching No under another object can
                            ' therefore be listed under more than one category.
                            If itemi.Category Is item OrElse itemi.Category.No = item.No Then
                                ' Items with a null or empty description produce no row in the
                                ' report.
                                If itemi.Description IsNot Nothing AndAlso itemi.Description.Length > 0 Then
                                    Dim tblitem As InspectionItemsDataSet.ItemRow = dataSource.Item.NewRow()
                                    tblitem.ParentKey = tblcategory2.Key
                                    tblitem.Key = Functions.getGUID(False)
                                    tblitem.No = itemi.No
                                    tblitem.Outcome = itemi.Outcome
                                    tblitem.Comment = itemi.Comment
                                    tblitem.Engineer = itemi.Engineer
                                    tblitem.Description = itemi.Description
                                    tblitem.Exclude = itemi.ExcludeForReport
                                    dataSource.Item.AddItemRow(tblitem)
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        Next

        Dim repor As New EmergencyLighting4_InspectionResults
        repor.DataSource = dataSource

        Return repor
    End Function

    ''' <summary>
    ''' Writes the checkbox state to the exclude-all flag for the current page; page numbers other
    ''' than 2, 3 or 4 are ignored.
    ''' </summary>
    Private Sub CheckBoxExclude_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxExclude.CheckedChanged
        If IsLoad Then
            If _page = 2 Then
                DirectCast(_reference, EmergencyLighting4_Large).DesignInspectionExcludeAll = CheckBoxExclude.Checked
            ElseIf _page = 3 Then
                DirectCast(_reference, EmergencyLighting4_Large).InstallInspectionExcludeAll = CheckBoxExclude.Checked
            ElseIf _page = 4 Then
                DirectCast(_reference, EmergencyLighting4_Large).VerificationInspectionExcludeAll = CheckBoxExclude.Checked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds this page from the certificate's compliance items. The current inspection list is
    ''' kept in SourceItems while the certificate's field is replaced with a new empty list, so
    ''' values can still be copied from it afterwards.
    ''' </summary>
    Private Sub ButtonFix_Click(sender As Object, e As EventArgs) Handles ButtonFix.Click
        If MessageBox.Show("Please confirm:" & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Dim SourceItems As List(Of InspectedItem) = Nothing
            Dim DestItems As List(Of InspectedItem) = Nothing

            ' The certificate fields are read and replaced before the second question is asked, so
            ' answering No still empties the inspection list.
            If _page = 2 Then
                SourceItems = DirectCast(_reference, EmergencyLighting4_Large)._DesignInspectionItems
                DirectCast(_reference, EmergencyLighting4_Large)._DesignInspectionItems = New List(Of InspectedItem)
                DestItems = DirectCast(_reference, EmergencyLighting4_Large).DesignComplianceItems
            ElseIf _page = 3 Then
                SourceItems = DirectCast(_reference, EmergencyLighting4_Large)._InstallInspectionItems
                DirectCast(_reference, EmergencyLighting4_Large)._InstallInspectionItems = New List(Of InspectedItem)
                DestItems = DirectCast(_reference, EmergencyLighting4_Large).InstallComplianceItems
            ElseIf _page = 4 Then
                SourceItems = DirectCast(_reference, EmergencyLighting4_Large)._VerificationInspectionItems
                DirectCast(_reference, EmergencyLighting4_Large)._VerificationInspectionItems = New List(Of InspectedItem)
                DestItems = DirectCast(_reference, EmergencyLighting4_Large).VerificationComplianceItems
            End If

            ' Copying matches non-category items by No, and only where both items have a fixed
            ' description. For example, source item "4.1" with outcome N/A passes N/A, its exclude
            ' flag, description and comment to destination item "4.1".
            If MessageBox.Show("Keep outcome and exclude information?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                If DestItems IsNot Nothing AndAlso SourceItems IsNot Nothing Then
                    For Each item In SourceItems
                        For Each desitem In DestItems
                            If Not item.IsCategoryItem AndAlso Not desitem.IsCategoryItem AndAlso item.No = desitem.No Then
                                If Not item.DescriptionEditable AndAlso Not desitem.DescriptionEditable Then
                                    desitem.Outcome = item.Outcome
                                    desitem.Exclude = item.Exclude
                                    desitem.Description = item.Description
                                    desitem.Comment = item.Comment
                                End If
                            End If
                        Next
                    Next
                End If
            End If

            ' The grid is reloaded with the destination list, so this page now edits the
            ' compliance items; for a page outside 2 to 4 both lists stay Nothing and nothing
            ' changes.
            If DestItems IsNot Nothing Then
                init(DestItems, _reference, _page)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the rows currently bound to the grid as an XML template; any error, including a failed
    ''' write, is shown in a message box.
    ''' </summary>
    Private Sub ButtonTemplate_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        Try
            Dim Items As New List(Of InspectedItem)
            ' Copies the bound rows first, so the file reflects the grid contents, including edits
            ' not yet seen elsewhere.
            For Each l In GridControl1.DataSource
                Items.Add(l)
            Next
            Dim ofd As New SaveFileDialog
            ofd.Filter = "UK Forms Compliance|*.ukformscompliance"
            ofd.FileName = "Compliance template.ukformscompliance"
            If ofd.ShowDialog = DialogResult.OK Then
                Dim doc As New System.Xml.Linq.XDocument
                Dim Root = New System.Xml.Linq.XElement("Compliance")
                ' The root element and each row element are both named "Compliance"; the root also
                ' records the certificate object's ToString value. Null strings are written as
                ' empty attributes.
                Root.Add(New System.Xml.Linq.XAttribute("CertificateType", _reference.ToString))
                For Each item In Items
                    Root.Add(New System.Xml.Linq.XElement("Compliance", New System.Xml.Linq.XAttribute("No", item.No),
                                                          New System.Xml.Linq.XAttribute("IsCategoryItem", item.IsCategoryItem),
                                                          New System.Xml.Linq.XAttribute("IsCustom", item.IsCustom),
                                                          New System.Xml.Linq.XAttribute("Description", If(item.Description Is Nothing, "", item.Description)),
                                                          New System.Xml.Linq.XAttribute("DescriptionEditable", item.DescriptionEditable),
                                                          New System.Xml.Linq.XAttribute("Outcome", If(item.Outcome Is Nothing, "", item.Outcome)),
                                                          New System.Xml.Linq.XAttribute("Exclude", item.Exclude),
                                                          New System.Xml.Linq.XAttribute("Engineer", If(item.Engineer Is Nothing, "", item.Engineer)),
                                                          New System.Xml.Linq.XAttribute("Comment", If(item.Comment Is Nothing, "", item.Comment))))
                Next
                doc.Add(Root)
                doc.Save(ofd.FileName)
                MessageBox.Show("Template saved", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a template saved by the handler above and merges it into the bound rows. Any missing
    ''' attribute or value that cannot be converted throws, and the error is shown in a message box.
    ''' </summary>
    Private Sub ButtonLoad_Click(sender As Object, e As EventArgs) Handles ButtonLoad.Click
        Try
            Dim ofd As New OpenFileDialog
            ofd.Filter = "UK Forms Compliance|*.ukformscompliance"
            If ofd.ShowDialog = DialogResult.OK Then
                Dim doc As System.Xml.Linq.XDocument = System.Xml.Linq.XDocument.Load(ofd.FileName)
                Dim Items As New List(Of InspectedItem)
                ' Attribute strings are converted to each property's type by Visual Basic's
                ' implicit conversion, so "True" and "False" become Booleans.
                For Each itm In doc.Root.Elements
                    Dim tmpltItem As New InspectedItem
                    tmpltItem.No = itm.Attribute("No").Value
                    tmpltItem.IsCustom = itm.Attribute("IsCustom").Value
                    tmpltItem.IsCategoryItem = itm.Attribute("IsCategoryItem").Value
                    tmpltItem.Description = itm.Attribute("Description").Value
                    tmpltItem.DescriptionEditable = itm.Attribute("DescriptionEditable").Value
                    tmpltItem.Outcome = itm.Attribute("Outcome").Value
                    tmpltItem.Exclude = itm.Attribute("Exclude").Value
                    tmpltItem.Comment = itm.Attribute("Comment").Value
                    tmpltItem.Engineer = itm.Attribute("Engineer").Value
                    Items.Add(tmpltItem)
                Next
                ' Rows match template entries by No, and category rows are skipped on both sides.
                ' For example, a fixed-description row "2.3" takes the template's outcome, exclude
                ' flag, comment and engineer only if its description matches exactly. An editable
                ' row takes the template's description as well.
                GridView1.BeginUpdate()
                For Each item As InspectedItem In GridControl1.DataSource
                    For Each l In Items
                        If Not item.IsCategoryItem AndAlso Not l.IsCategoryItem AndAlso item.No = l.No Then
                            ' If several template entries share a No, each match is applied in
                            ' turn, so the last one wins.
                            If item.DescriptionEditable = False Then
                                If item.Description = l.Description Then
                                    item.Outcome = l.Outcome
                                    item.Exclude = l.Exclude
                                    item.Comment = l.Comment
                                    item.Engineer = l.Engineer
                                End If
                            Else
                                item.Description = l.Description
                                item.Outcome = l.Outcome
                                item.Exclude = l.Exclude
                                item.Comment = l.Comment
                                item.Engineer = l.Engineer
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
    ''' Marks every bound row, categories included, as excluded. CloseEditor commits any open cell
    ''' edit first, so it is not lost when the grid refreshes.
    ''' </summary>
    Private Sub ButtonExcludeAll_Click(sender As Object, e As EventArgs) Handles ButtonExcludeAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each item As InspectedItem In GridControl1.DataSource
                item.Exclude = True
            Next
            GridControl1.RefreshDataSource()
            GridView1.EndUpdate()
        End If
    End Sub

    Private Sub ButtonIncludeAll_Click(sender As Object, e As EventArgs) Handles ButtonIncludeAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each item As InspectedItem In GridControl1.DataSource
                item.Exclude = False
            Next
            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()
        End If
    End Sub

    ''' <summary>
    ''' Fills only empty outcomes of non-category rows with the value from Functions.TickSymbol;
    ''' existing outcomes are kept.
    ''' </summary>
    Private Sub ButtonTickAll_Click(sender As Object, e As EventArgs) Handles ButtonTickAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each item As InspectedItem In GridControl1.DataSource
                If item.IsCategoryItem = False Then
                    If item.Outcome Is Nothing OrElse (item.Outcome IsNot Nothing AndAlso item.Outcome.Length = 0) Then
                        item.Outcome = Functions.TickSymbol()
                    End If
                End If
            Next
            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()
        End If
    End Sub

    ''' <summary>
    ''' Same as tick-all, but empty outcomes of non-category rows become "N/A".
    ''' </summary>
    Private Sub ButtonNAEmpty_Click(sender As Object, e As EventArgs) Handles ButtonNAEmpty.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each item As InspectedItem In GridControl1.DataSource
                If item.IsCategoryItem = False Then
                    If item.Outcome Is Nothing OrElse (item.Outcome IsNot Nothing AndAlso item.Outcome.Length = 0) Then
                        item.Outcome = "N/A"
                    End If
                End If
            Next
            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()
        End If
    End Sub

    ''' <summary>
    ''' Clears both observation and outcome on every non-category row; comments, engineer and
    ''' exclude flags are kept.
    ''' </summary>
    Private Sub ButtonClear_Click(sender As Object, e As EventArgs) Handles ButtonClear.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each item As InspectedItem In GridControl1.DataSource
                If item.IsCategoryItem = False Then
                    item.Observation = Nothing
                    item.Outcome = Nothing
                End If
            Next
            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()
        End If
    End Sub

End Class
