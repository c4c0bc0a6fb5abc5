' Hosts a DevExpress grid that edits a certificate's schedule of inspection items, where category
' rows group ordinary items through each item's Category reference. init binds a copy of the item
' list and reads the lock and exclude-all state from the owning object, which may be one of
' several certificate types or a DBTest. Handlers then edit outcomes, pass a category's outcome
' down to its items, apply bulk actions, and exchange outcomes with template files and mobile XML.
' ButtonFix_Click rebuilds the owner's item list, can carry old entries over, and calls init
' again. getValidations lists empty outcomes, RowCellStyle highlights the entry under validation,
' and the shared getReport turns an item list into report data without using the grid.
Imports System.ComponentModel
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports ElectricalOMCommon
Imports UKFormsShares.Forms
Imports UKFormsShares.UKFormsShares
Imports UKFormsShares

Public Class ScheduleOfInspectionItems

    ''' <summary>
    ''' Stays False until init has finished loading state, so CheckBoxExclude_CheckedChanged does
    ''' not write back to the owner while init is setting the checkbox from it.
    ''' </summary>
    Dim IsLoad As Boolean = False
    ''' <summary>
    ''' The list passed to init. The grid is bound to a BindingList built from a copy of this list,
    ''' so both hold the same InspectedItem objects but are separate lists.
    ''' </summary>
    Dim _items As List(Of InspectedItem)
    ''' <summary>
    ''' The owning object, which is a certificate or a DBTest. Its runtime type decides which lock
    ''' flag, InspectionExcludeAll property and item list the handlers use.
    ''' </summary>
    Dim _reference As Object
    Dim emptyEditor As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Dim CertType As CertificateBase.EnumCertificateType
    Dim cert_from As CertificateForm

    ''' <summary>
    ''' Drops the references to the items, the owner and the form and unbinds the grid. The control
    ''' itself stays alive, and init must be called again before the grid is used.
    ''' </summary>
    Public Sub Close()
        _items = Nothing
        _reference = Nothing
        emptyEditor = Nothing
        GridControl1.DataSource = Nothing
        cert_from = Nothing
    End Sub

    ''' <summary>
    ''' Must be called before any handler can work, because _items and _reference start as Nothing.
    ''' It is also called again from ButtonFix_Click with the rebuilt list, which replaces the
    ''' grid's data source.
    ''' </summary>
    Public Sub init(ByVal items As List(Of InspectedItem), ByVal reference As Object, ByVal _cert_from As CertificateForm)
        _items = items
        _reference = reference
        cert_from = _cert_from
        ' Column field names are bound here, so each column reads the InspectedItem property of
        ' the same name.
        ItemNoColumn.FieldName = "No"
        DescriptionColumn.FieldName = "Description"
        OutcomeColumn.FieldName = "Outcome"
        ' ToArray copies the list, so the BindingList wraps that array and not _items itself. Rows
        ' edited in the grid are still the same objects that _items holds.
        GridControl1.DataSource = New BindingList(Of InspectedItem)(_items.ToArray())

        ' Builds a button editor with no buttons and a disabled text editor, and registers it in
        ' the grid's repository.
        emptyEditor = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        emptyEditor.Buttons.Clear()
        emptyEditor.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        GridControl1.RepositoryItems.Add(emptyEditor)

        ' The fix button follows the owner's lock. For a DBTest the lock is read from its parent
        ' Certificate. For any other owner type the button keeps whatever state it already had.
        If TypeOf reference Is CertificateBase Then
            ButtonFix.Enabled = Not CType(reference, CertificateBase).IsLocked
        ElseIf TypeOf reference Is DBTest Then
            ButtonFix.Enabled = Not CType(reference, DBTest).Certificate.IsLocked
        End If

        ' Setting Checked here raises CheckedChanged. On the first call IsLoad is still False, so
        ' nothing is written back. On a later call from ButtonFix_Click, IsLoad is already True,
        ' and the handler writes back the value that was just read.
        If TypeOf reference Is ElectricalInstallationConditionReport Then
            CheckBoxExclude.Checked = CType(reference, ElectricalInstallationConditionReport).InspectionExcludeAll
            CheckBoxExclude.Enabled = Not CType(reference, ElectricalInstallationConditionReport).IsLocked
        ElseIf TypeOf reference Is ElectricalInstallationCertificate Then
            CheckBoxExclude.Checked = CType(reference, ElectricalInstallationCertificate).InspectionExcludeAll
            CheckBoxExclude.Enabled = Not CType(reference, ElectricalInstallationCertificate).IsLocked
        ElseIf TypeOf reference Is DBTest Then
            CheckBoxExclude.Checked = CType(reference, DBTest).InspectionExcludeAll
            CheckBoxExclude.Enabled = Not CType(reference, DBTest).Certificate.IsLocked
        ElseIf TypeOf reference Is BS7909_G1 Then
            CheckBoxExclude.Checked = CType(reference, BS7909_G1).InspectionExcludeAll
            CheckBoxExclude.Enabled = Not CType(reference, BS7909_G1).IsLocked
        ElseIf TypeOf reference Is Solar_PV_System_Verification_Certificate Then
            CheckBoxExclude.Checked = CType(reference, Solar_PV_System_Verification_Certificate).InspectionExcludeAll
            CheckBoxExclude.Enabled = Not CType(reference, Solar_PV_System_Verification_Certificate).IsLocked
        End If

        ' Set last so that the checkbox changes made above are not treated as user edits.
        IsLoad = True
    End Sub

    ''' <summary>
    ''' Locks or unlocks the whole panel. Top-level controls are toggled directly. Inside a
    ''' SplitContainerControl, the loop goes down two levels (the panels, then their children) and
    ''' skips GridControl1, so the grid stays enabled and scrollable while setLock makes its columns
    ''' read-only.
    ''' </summary>
    Public Sub SetStatus(ByVal Lock As Boolean)
        For Each ctr As Control In Me.Controls
            If TypeOf ctr Is DevExpress.XtraEditors.SplitContainerControl Then
                For Each ctr2 As Control In ctr.Controls
                    For Each ctr3 As Control In ctr2.Controls
                        If ctr3 IsNot GridControl1 Then
                            ctr3.Enabled = Not Lock
                        End If

                    Next
                Next
            ElseIf ctr IsNot GridView1 Then
                ctr.Enabled = Not Lock
            End If
        Next

        setLock(Lock)
    End Sub

    ''' <summary>
    ''' Turns AllowEdit off or on for every column of GridView1. It does not change the enabled
    ''' state of any control.
    ''' </summary>
    Friend Sub setLock(ByVal lock As Boolean)
        For Each col As GridColumn In GridView1.Columns
            col.OptionsColumn.AllowEdit = Not lock
        Next
    End Sub

    ''' <summary>
    ''' Only edits to the Outcome column of a category row do anything here. The category outcome is
    ''' copied down to its items and then cleared from the category row itself.
    ''' </summary>
    Private Sub GridView1_CellValueChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        If e.Column Is OutcomeColumn Then
            Dim item As InspectedItem = GridView1.GetRow(e.RowHandle)
            If item IsNot Nothing Then
                If item.IsCategoryItem Then
                    For Each itm As InspectedItem In _items
                        If itm IsNot item Then
                            If Not itm.IsCategoryItem Then
                                If itm.Category IsNot Nothing Then
                                    ' Copies to direct children and to grandchildren. Example:
                                    ' setting category 1 to a tick sets items whose Category is 1
                                    ' and items under subcategory 1.1 whose Category.Category is
                                    ' 1. The subcategory row 1.1 is skipped by the IsCategoryItem
                                    ' test.
                                    If itm.Category Is item OrElse (itm.Category.Category IsNot Nothing AndAlso itm.Category.Category Is item) Then
                                        itm.Outcome = item.Outcome
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' The category row does not keep an outcome of its own, so after the change it
                    ' shows empty again.
                    item.Outcome = Nothing
                    ' Rebinding with a fresh copy of _items makes the grid show the outcomes
                    ' written to child rows, which the grid did not edit itself.
                    GridControl1.DataSource = New BindingList(Of InspectedItem)(_items.ToArray())
                    GridControl1.RefreshDataSource()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Colours category rows: a subcategory, which has a parent Category, gets light gray, and a
    ''' top-level category gets gray with white text. Ordinary item rows keep the default
    ''' appearance.
    ''' </summary>
    Private Sub GridView1_RowCellStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowCellStyleEventArgs) Handles GridView1.RowCellStyle
        Dim item As InspectedItem = GridView1.GetRow(e.RowHandle)

        If item IsNot Nothing Then
            If item.IsCategoryItem Then
                If item.Category IsNot Nothing Then
                    e.Appearance.BackColor = Color.LightGray
                Else
                    e.Appearance.BackColor = Color.Gray
                    e.Appearance.ForeColor = Color.White
                End If
            End If
        End If

        ' While a validation entry is being shown, the Outcome cell of the row stored in Field(3)
        ' of that entry is painted yellow. getValidations stores the row's InspectedItem in that
        ' slot.
        If _underValidation AndAlso e.Column Is OutcomeColumn Then
            If _underValidationEntry IsNot Nothing Then
                If _underValidationEntry.Field(3) Is item Then
                    e.Appearance.BackColor = Color.Yellow
                    e.Appearance.ForeColor = Color.Yellow
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decides per cell whether the editor may open. The No column is never editable. A Description
    ''' cell opens only if its row has DescriptionEditable set. Other columns are left to the column
    ''' options that setLock controls.
    ''' </summary>
    Private Sub GridView1_ShownEditor(ByVal sender As Object, ByVal e As CancelEventArgs) Handles GridView1.ShowingEditor
        If GridView1.FocusedColumn Is ItemNoColumn Then
            e.Cancel = True
        ElseIf GridView1.FocusedColumn Is DescriptionColumn Then
            e.Cancel = True
            Dim item As InspectedItem = GridView1.GetRow(GridView1.FocusedRowHandle)
            If item IsNot Nothing AndAlso item.DescriptionEditable Then
                e.Cancel = False
            End If
        End If
    End Sub

    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        If e.Column.VisibleIndex = 0 Then
            ' Clears the button rectangle of cells in the first visible column, so the grid
            ' reserves no button area in those cells.
            CType(e.Cell, GridCellInfo).CellButtonRect = Rectangle.Empty
        End If

        ' Only Description cells of ordinary item rows are recoloured. When CheckEmpty is True, an
        ' item whose Outcome is Nothing or "" is drawn red. An Outcome of " " has length 1, so it
        ' stays black here even though getValidations counts it as empty.
        If e.Column IsNot ExcludeColumn AndAlso e.Column Is DescriptionColumn Then
            Dim item As InspectedItem = GridView1.GetRow(e.RowHandle)

            If item IsNot Nothing Then
                If Not item.IsCategoryItem Then
                    If CheckEmpty Then
                        If item.Outcome Is Nothing OrElse (item.Outcome IsNot Nothing AndAlso item.Outcome.Length = 0) Then
                            e.Appearance.ForeColor = Color.Red
                            Return
                        End If
                    End If

                    e.Appearance.ForeColor = Color.Black
                    Return
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Shared, so it needs no grid. It builds a two-level dataset: one Category row per
    ''' non-excluded category item, and under it one Item row per non-excluded ordinary item that
    ''' belongs to that category. The result is a DomesticInspectionItemsReport bound to the
    ''' dataset.
    ''' </summary>
    Public Shared Function getReport(ByVal _items As List(Of InspectedItem), ByVal title As String) As DomesticInspectionItemsReport
        Dim ds As New InspectionItemsDataSet
        For Each item As InspectedItem In _items
            If Not item Is Nothing AndAlso item.IsCategoryItem AndAlso Not item.Exclude Then

                Dim row As InspectionItemsDataSet.CategoryRow = ds.Category.NewRow()

                row.No = item.No
                row.Description = item.Description
                ' Each category row gets a fresh GUID key, which its item rows store as ParentKey.
                ' Keys are made again on every call, so they are not stable between reports.
                row.Key = Functions.getGUID(False)
                ' A category with no parent is a main category. A subcategory such as 1.1 gets its
                ' own Category row with IsMain False, not a nested row under 1.
                row.IsMain = (item.Category Is Nothing)
                row.Exclude = item.ExcludeForReport

                ds.Category.AddCategoryRow(row)
                For Each itm As InspectedItem In _items
                    If Not itm Is Nothing AndAlso Not itm.Exclude AndAlso Not itm Is item AndAlso Not itm.IsCategoryItem AndAlso Not itm.Category Is Nothing Then
                        ' An item matches a category by object identity or by an equal No.
                        ' Example: an item whose Category is subcategory 1.1 is listed under the
                        ' 1.1 row only, not under category 1. An item whose Category has the same
                        ' No as another category row is listed under both rows.
                        If itm.Category Is item OrElse itm.Category.No = item.No Then

                            ' Items with an empty or missing description are left out of the
                            ' report, even when they have an outcome.
                            If itm.Description IsNot Nothing AndAlso itm.Description.Length > 0 Then
                                Dim item_row As InspectionItemsDataSet.ItemRow = ds.Item.NewRow()

                                item_row.ParentKey = row.Key
                                item_row.Key = Functions.getGUID(False)
                                item_row.No = itm.No
                                item_row.Outcome = itm.Outcome
                                item_row.Description = itm.Description
                                item_row.Exclude = itm.ExcludeForReport

                                ds.Item.AddItemRow(item_row)
                            End If
                        End If
                    End If
                Next
            End If
        Next

        Dim rep As New DomesticInspectionItemsReport() With {.DataSource = ds}
        ' The report must define a parameter named "Title". The indexer looks it up by name.
        rep.Parameters("Title").Value = title
        Return rep
    End Function

    ''' <summary>
    ''' Writes the checkbox state to the owner's InspectionExcludeAll once init has finished. For an
    ''' owner type not listed here, the change is not stored.
    ''' </summary>
    Private Sub CheckBoxExclude_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxExclude.CheckedChanged
        If IsLoad Then
            If TypeOf _reference Is ElectricalInstallationCertificate Then
                CType(_reference, ElectricalInstallationCertificate).InspectionExcludeAll = CheckBoxExclude.Checked
            ElseIf TypeOf _reference Is ElectricalInstallationConditionReport Then
                CType(_reference, ElectricalInstallationConditionReport).InspectionExcludeAll = CheckBoxExclude.Checked
            ElseIf TypeOf _reference Is DBTest Then
                CType(_reference, DBTest).InspectionExcludeAll = CheckBoxExclude.Checked
            ElseIf TypeOf _reference Is BS7909_G1 Then
                CType(_reference, BS7909_G1).InspectionExcludeAll = CheckBoxExclude.Checked
            ElseIf TypeOf _reference Is Solar_PV_System_Verification_Certificate Then
                CType(_reference, Solar_PV_System_Verification_Certificate).InspectionExcludeAll = CheckBoxExclude.Checked
            End If
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, replaces the owner's inspection items with a freshly built list. It can
    ''' then copy outcomes from the old list and rebinds the grid through init. sender.Text is
    ''' resolved by late binding, so the prompt shows the caption of the clicked control.
    ''' </summary>
    Private Sub ButtonFix_Click(sender As Object, e As EventArgs) Handles ButtonFix.Click
        If MessageBox.Show("Please confirm:" & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Dim orgItems As List(Of InspectedItem) = Nothing
            Dim refItems As List(Of InspectedItem) = Nothing
            Dim newItems As List(Of InsepctionItemBase)
            Dim refItemBase As List(Of InsepctionItemBase)

            If TypeOf _reference Is ElectricalInstallationCertificate Then
                ' The old list is kept in orgItems before _InspectionItems is set to an empty
                ' list. The new list is then read back through the InspectrionItems or
                ' InspectionItems property into refItems.
                orgItems = CType(_reference, ElectricalInstallationCertificate)._InspectionItems
                CType(_reference, ElectricalInstallationCertificate)._InspectionItems = New List(Of InspectedItem)
                refItems = CType(_reference, ElectricalInstallationCertificate).InspectrionItems
            ElseIf TypeOf _reference Is ElectricalInstallationConditionReport Then
                orgItems = CType(_reference, ElectricalInstallationConditionReport)._InspectionItems
                CType(_reference, ElectricalInstallationConditionReport)._InspectionItems = New List(Of InspectedItem)
                refItems = CType(_reference, ElectricalInstallationConditionReport).InspectrionItems
            ElseIf TypeOf _reference Is DBTest Then
                orgItems = CType(_reference, DBTest)._InspectionItems
                CType(_reference, DBTest)._InspectionItems = New List(Of InspectedItem)
                ' For a DBTest, the list is built explicitly from the parent certificate's type
                ' and category. The Init helpers fill a base-item list, and CloneFromBaseList
                ' turns it into InspectedItem objects tied to the owner.
                If CType(_reference, DBTest).Certificate.Type = CertificateBase.EnumCertificateType.ElectricalInstallation Then
                    refItemBase = New List(Of InsepctionItemBase)

                    ' Fire alarm and emergency lighting certificates use the simplified list when
                    ' ReducedEICInspectionItems is set, and the full list otherwise. DB
                    ' certificates without the reduced flag get the domestic variant. Bedroom and
                    ' all other categories get the full list.
                    If CType(_reference, DBTest).Certificate.Category = CertificateBase.EnumCertificateCategory.FIREALARM OrElse CType(_reference, DBTest).Certificate.Category = CertificateBase.EnumCertificateCategory.EMERGENCYLIGHTING Then
                        If CType(_reference, DBTest).Certificate.ReducedEICInspectionItems Then
                            InitSimplifiedItemsEIC(refItemBase, False, _reference)
                        Else
                            InitInspectionItemsEIC(refItemBase, False, _reference)
                        End If
                    ElseIf CType(_reference, DBTest).Certificate.Category = CertificateBase.EnumCertificateCategory.DB OrElse CType(_reference, DBTest).Certificate.Category = CertificateBase.EnumCertificateCategory.BEDROOM Then
                        If CType(_reference, DBTest).Certificate.ReducedEICInspectionItems Then
                            InitSimplifiedItemsEIC(refItemBase, False, _reference)
                        Else
                            If CType(_reference, DBTest).Certificate.Category = CertificateBase.EnumCertificateCategory.DB Then
                                InitInspectionItemsEIC_Domestic(refItemBase, False, _reference)
                            Else
                                InitInspectionItemsEIC(refItemBase, False, _reference)
                            End If
                        End If
                    Else
                        InitInspectionItemsEIC(refItemBase, False, _reference)
                    End If

                    CType(_reference, DBTest).InspectrionItems = InspectedItem.CloneFromBaseList(refItemBase, _reference)
                ElseIf CType(_reference, DBTest).Certificate.Type = CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport Then
                    newItems = New List(Of InsepctionItemBase)
                    InitInspectionItemsEICR_Domestic(newItems, False, _reference)
                    CType(_reference, DBTest).InspectrionItems = InspectedItem.CloneFromBaseList(newItems, _reference)
                End If

                refItems = CType(_reference, DBTest).InspectrionItems
            ElseIf TypeOf _reference Is BS7909_G1 Then
                orgItems = CType(_reference, BS7909_G1)._InspectionItems
                CType(_reference, BS7909_G1)._InspectionItems = New List(Of InspectedItem)
                refItems = CType(_reference, BS7909_G1).InspectionItems
            ElseIf TypeOf _reference Is Solar_PV_System_Verification_Certificate Then
                orgItems = CType(_reference, Solar_PV_System_Verification_Certificate)._InspectionItems
                CType(_reference, Solar_PV_System_Verification_Certificate)._InspectionItems = New List(Of InspectedItem)
                refItems = CType(_reference, Solar_PV_System_Verification_Certificate).InspectionItems
            End If

            ' Copies Outcome, Exclude, Description and Comment from old to new entries. Entries
            ' are paired when both are ordinary rows, have the same No, and neither has an
            ' editable description. The nested loops compare every old entry with every new one.
            ' If several old entries share a No, the last one in orgItems wins.
            If MessageBox.Show("Keep outcome and exclude information?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                If refItems IsNot Nothing AndAlso orgItems IsNot Nothing Then
                    For Each itm As InspectedItem In orgItems
                        For Each itm_ref As InspectedItem In refItems
                            If Not itm.IsCategoryItem AndAlso Not itm_ref.IsCategoryItem AndAlso itm.No = itm_ref.No Then
                                If Not itm.DescriptionEditable AndAlso Not itm_ref.DescriptionEditable Then
                                    itm_ref.Outcome = itm.Outcome
                                    itm_ref.Exclude = itm.Exclude
                                    itm_ref.Description = itm.Description
                                    itm_ref.Comment = itm.Comment
                                End If
                            End If
                        Next
                    Next
                End If
            End If

            ' If the owner type matched none of the branches, refItems stays Nothing and the grid
            ' keeps its current rows.
            If refItems IsNot Nothing Then
                init(refItems, _reference, cert_from)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the grid's current rows as an XML template. The root element Inspections carries the
    ''' owner's ToString as CertificateType, and there is one Inspection element per row. Null
    ''' strings are written as "", so on loading they come back as empty strings rather than
    ''' Nothing.
    ''' </summary>
    Private Sub ButtonTemplate_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        Try
            Dim itemsList As New List(Of InspectedItem)
            ' Reads from the bound data source rather than _items, so rows are saved in the order
            ' the data source holds them.
            For Each itm In GridControl1.DataSource
                itemsList.Add(CType(itm, InspectedItem))
            Next

            Dim sd As New SaveFileDialog
            sd.Filter = "UK Forms Inspections|*.ukformsinspections"
            sd.FileName = "Inspection template.ukformsinspections"
            If sd.ShowDialog = DialogResult.OK Then
                Dim xdoc As New XDocument
                Dim xelement As New XElement("Inspections")
                xelement.Add(New XAttribute("CertificateType", _reference.ToString))

                For Each itm As InspectedItem In itemsList
                    xelement.Add(New XElement("Inspection", New XAttribute("No", itm.No),
                                               New XAttribute("IsCategoryItem", itm.IsCategoryItem),
                                               New XAttribute("IsCustom", itm.IsCustom),
                                               New XAttribute("Description", If(itm.Description Is Nothing, "", itm.Description)),
                                               New XAttribute("DescriptionEditable", itm.DescriptionEditable),
                                               New XAttribute("Outcome", If(itm.Outcome Is Nothing, "", itm.Outcome)),
                                               New XAttribute("Exclude", itm.Exclude),
                                               New XAttribute("Comment", If(itm.Comment Is Nothing, "", itm.Comment))
                                               ))
                Next
                xdoc.Add(xelement)

                xdoc.Save(sd.FileName)
                MessageBox.Show("Template saved", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads a template file and merges it into the current rows. The CertificateType attribute is
    ''' not checked, so a template from another certificate type is merged by No and Description
    ''' alone.
    ''' </summary>
    Private Sub ButtonLoad_Click(sender As Object, e As EventArgs) Handles ButtonLoad.Click
        Try
            Dim od As New OpenFileDialog
            od.Filter = "UK Forms Inspections|*.ukformsinspections"
            If od.ShowDialog = DialogResult.OK Then
                Dim xdoc = XDocument.Load(od.FileName)
                Dim itemsList As New List(Of InspectedItem)
                ' Every child of the root is read, whatever its element name. If an attribute is
                ' missing, Attribute returns Nothing and .Value throws, which the Catch below
                ' reports. The Boolean conversions expect values such as "True" and "False".
                For Each item As XElement In xdoc.Root.Elements()
                    Dim itm As New InspectedItem
                    itm.No = item.Attribute("No").Value
                    itm.IsCustom = CType(item.Attribute("IsCustom").Value, Boolean)
                    itm.IsCategoryItem = CType(item.Attribute("IsCategoryItem").Value, Boolean)
                    itm.Description = item.Attribute("Description").Value
                    itm.DescriptionEditable = CType(item.Attribute("DescriptionEditable").Value, Boolean)
                    itm.Outcome = item.Attribute("Outcome").Value
                    itm.Exclude = CType(item.Attribute("Exclude").Value, Boolean)
                    itm.Comment = item.Attribute("Comment").Value
                    itemsList.Add(itm)
                Next

                GridView1.BeginUpdate()
                For Each itm As InspectedItem In GridControl1.DataSource
                    For Each itmDef As InspectedItem In itemsList
                        ' Rows pair up when both are ordinary rows with the same No. A
                        ' fixed-description row takes the template's outcome, exclude and comment
                        ' only if the descriptions are equal. An editable-description row also
                        ' takes the template's description. When several template entries share a
                        ' No, the last matching one wins.
                        If Not itm.IsCategoryItem AndAlso Not itmDef.IsCategoryItem AndAlso itm.No = itmDef.No Then
                            If Not itm.DescriptionEditable Then
                                If itm.Description = itmDef.Description Then
                                    itm.Outcome = itmDef.Outcome
                                    itm.Exclude = itmDef.Exclude
                                    itm.Comment = itmDef.Comment
                                End If
                            Else
                                itm.Description = itmDef.Description
                                itm.Outcome = itmDef.Outcome
                                itm.Exclude = itmDef.Exclude
                                itm.Comment = itmDef.Comment
                            End If

                        End If
                    Next
                Next
                ' Rows are changed in place on the bound objects. No RefreshDataSource follows, so
                ' the grid shows the values when it next repaints.
                GridView1.EndUpdate()
                MessageBox.Show("Template loaded", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Sets Exclude on every bound row, including category rows. CloseEditor first commits any open
    ''' cell edit, so that edit is not written over the bulk change afterwards.
    ''' </summary>
    Private Sub ButtonExcludeAll_Click(sender As Object, e As EventArgs) Handles ButtonExcludeAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each itm As InspectedItem In GridControl1.DataSource
                itm.Exclude = True
            Next
            GridControl1.RefreshDataSource()
            GridView1.EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Clears Exclude on every bound row, category rows included. It uses the same commit, update
    ''' and refresh order as the exclude-all handler.
    ''' </summary>
    Private Sub ButtonIncludeAll_Click(sender As Object, e As EventArgs) Handles ButtonIncludeAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each itm As InspectedItem In GridControl1.DataSource
                itm.Exclude = False
            Next
            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()
        End If
    End Sub

    ''' <summary>
    ''' Fills only ordinary rows whose Outcome is Nothing or "" with Functions.TickSymbol. Outcomes
    ''' already entered, including " ", are left as they are.
    ''' </summary>
    Private Sub ButtonTickAll_Click(sender As Object, e As EventArgs) Handles ButtonTickAll.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each itm As InspectedItem In GridControl1.DataSource
                If Not itm.IsCategoryItem Then
                    If itm.Outcome Is Nothing OrElse itm.Outcome.Length = 0 Then
                        itm.Outcome = Functions.TickSymbol
                    End If
                End If
            Next
            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()
        End If
    End Sub

    ''' <summary>
    ''' Same rule as tick-all, but the text written is "N/A". Example: rows with outcomes "",
    ''' Nothing and a tick become "N/A", "N/A" and the tick.
    ''' </summary>
    Private Sub ButtonNAEmpty_Click(sender As Object, e As EventArgs) Handles ButtonNAEmpty.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each itm As InspectedItem In GridControl1.DataSource
                If Not itm.IsCategoryItem Then
                    If itm.Outcome Is Nothing OrElse itm.Outcome.Length = 0 Then
                        itm.Outcome = "N/A"
                    End If
                End If
            Next
            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()
        End If
    End Sub

    ''' <summary>
    ''' Resets Observation, Outcome and Comment on ordinary rows only. Exclude flags and
    ''' descriptions are kept.
    ''' </summary>
    Private Sub ButtonClear_Click(sender As Object, e As EventArgs) Handles ButtonClear.Click
        If MessageBox.Show("Please confirm: " & sender.Text, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            GridView1.CloseEditor()
            GridView1.BeginUpdate()
            For Each itm As InspectedItem In GridControl1.DataSource
                If Not itm.IsCategoryItem Then
                    itm.Observation = Nothing
                    itm.Outcome = Nothing
                    itm.Comment = Nothing
                End If
            Next
            GridView1.EndUpdate()
            GridControl1.RefreshDataSource()
        End If
    End Sub

    ''' <summary>
    ''' When True, CustomDrawCell paints in red the descriptions of ordinary rows whose outcome is
    ''' empty.
    ''' </summary>
    Public CheckEmpty As Boolean = False

    ''' <summary>
    ''' Merges inspection results from mobile XML into the current rows. The node must have a Type
    ''' attribute, and its InspectionItems children must carry No, Description, Outcome, Comment,
    ''' Exclude, IsCategoryItem, DescriptionEditable and CategoryNo, or .Value throws. There is no
    ''' Catch in this method.
    ''' </summary>
    Public Sub FillMobileEOM(ByVal XMLNode As XElement)
        Dim itemsDict As New Dictionary(Of String, InspectedItem)
        Dim itemTODict As New Dictionary(Of InspectedItem, String)
        Dim itemsList As New List(Of InspectedItem)

        If XMLNode.Element("InspectionItems") IsNot Nothing Then
            For Each itemNode As XElement In XMLNode.Element("InspectionItems").Elements
                Dim itm As New InspectedItem
                itm.No = itemNode.Attribute("No").Value
                itm.Description = itemNode.Attribute("Description").Value
                itm.Outcome = itemNode.Attribute("Outcome").Value

                ' A single space from the mobile side means no outcome.
                If itm.Outcome = " " Then
                    itm.Outcome = ""
                End If

                ' PASS stays as text only when the node's Type is "EICR". For other types it
                ' becomes the tick symbol. FAIL always becomes Functions.XSymbol. Any other value
                ' is kept as it is.
                If itm.Outcome = "PASS" Then
                    If XMLNode.Attribute("Type").Value = "EICR" Then
                        itm.Outcome = "PASS"
                    Else
                        itm.Outcome = Functions.TickSymbol
                    End If
                ElseIf itm.Outcome = "FAIL" Then
                    itm.Outcome = Functions.XSymbol
                End If

                itm.Comment = itemNode.Attribute("Comment").Value
                itm.Exclude = CType(itemNode.Attribute("Exclude").Value, Boolean)
                itm.IsCategoryItem = CType(itemNode.Attribute("IsCategoryItem").Value, Boolean)
                itm.DescriptionEditable = CType(itemNode.Attribute("DescriptionEditable").Value, Boolean)

                If CType(itemNode.Attribute("IsCategoryItem").Value, Boolean) Then
                    If Not itemsDict.ContainsKey(itemNode.Attribute("No").Value) Then
                        itemsDict.Add(itemNode.Attribute("No").Value, itm)
                    End If
                End If

                itemTODict.Add(itm, itemNode.Attribute("CategoryNo").Value)
                itemsList.Add(itm)

            Next

            GridView1.BeginUpdate()
            For Each itm As InspectedItem In GridControl1.DataSource
                For Each itmDef As InspectedItem In itemsList
                    ' Pairs rows the same way as a template load: both ordinary, same No, and for
                    ' fixed-description rows an equal description.
                    If Not itm.IsCategoryItem AndAlso Not itmDef.IsCategoryItem AndAlso itm.No = itmDef.No Then
                        If Not itm.DescriptionEditable Then
                            If itm.Description = itmDef.Description Then
                                itm.Outcome = itmDef.Outcome
                                itm.Exclude = itmDef.Exclude
                                itm.Comment = itmDef.Comment

                                ' Items whose description asks "Yes or N/A" get "Yes" only when
                                ' the merged outcome is "PASS", which happens only for EICR input.
                                ' Any other outcome, including the tick written for other types,
                                ' becomes "N/A".
                                If itm.Description.Contains("Yes or N/A") Then
                                    If itm.Outcome = "PASS" Then
                                        itm.Outcome = "Yes"
                                    Else
                                        itm.Outcome = "N/A"
                                    End If
                                End If
                            End If
                        Else
                            itm.Description = itmDef.Description
                            itm.Outcome = itmDef.Outcome
                            itm.Exclude = itmDef.Exclude
                            itm.Comment = itmDef.Comment
                        End If

                    End If
                Next
            Next
            GridView1.EndUpdate()
            MessageBox.Show("Done", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Returns one entry per data row that is not excluded, is not a category, has a description,
    ''' and has an Outcome that is null, empty or whitespace. Rows with no description are never
    ''' reported.
    ''' </summary>
    Public Function getValidations() As List(Of ValidationEntry)
        Dim __validations As New List(Of ValidationEntry)

        ' The loop index is used as the row handle. Data row handles run from 0 to DataRowCount -
        ' 1, so every data row is visited once.
        For i = 0 To GridView1.DataRowCount - 1
            Dim __item As InspectedItem = GridView1.GetRow(i)

            If __item IsNot Nothing Then
                If Not __item.Exclude AndAlso
                    Not __item.IsCategoryItem AndAlso
                    String.IsNullOrWhiteSpace(__item.Outcome) AndAlso
                    __item.Description IsNot Nothing AndAlso __item.Description.Length > 0 Then

                    ' Page is the parent control of this grid, which the entry uses to locate the
                    ' page that holds the schedule.
                    Dim __validationEntry As New ValidationEntry() With {.Page = Me.Parent, .ScheduleEIC = Me, .__certform = cert_from}

                    ' The Field array holds the row handle, the Outcome column and the item
                    ' itself. RowCellStyle compares Field(3) against each row's item to highlight
                    ' it.
                    __validationEntry.Field = {Nothing, i, OutcomeColumn, __item}
                    __validationEntry.Type = "Empty/Not completed"

                    __validations.Add(__validationEntry)
                End If
            End If
        Next

        Return __validations
    End Function

    ''' <summary>
    ''' Set by other code while a validation entry is on display. RowCellStyle reads both fields to
    ''' paint the matching Outcome cell.
    ''' </summary>
    Friend _underValidation As Boolean
    Friend _underValidationEntry As ValidationEntry

End Class
