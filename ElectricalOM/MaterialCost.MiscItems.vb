' Keeps the miscellaneous-cost grid (DataGridMisc) in step with a "Misc" section of the XML
' document XMLDoc under ActiveXMLNode, with the CustomReportInitializer.MiscCosts list and with
' the local-item, excluded-guid and override collections of CurrentProjectData. AddMiscItem
' appends a row and writes one XML node, or, for an insert, hands off to RearrangeXmlMiscNodes,
' which rebuilds the whole section and MiscCosts from the grid in row order. Rows whose Tag equals
' MISC_LOCAL_ROW_TAG are local to the project: they are never written to the XML section and are
' kept in CurrentProjectData instead. The delete buttons only record exclusions and never touch
' the XML catalog. Import, export, reordering and the equipment-type picker all work on the same
' nine-column row layout, with the guid in column 8.
Imports System.Xml
Imports ElectricalOMCommon

Partial Public Class MaterialCost
    Inherits Form

    ''' <summary>
    ''' Add item to DataGridMisc.
    ''' If indx is null, item is added at the end of the list.
    ''' If indx is not null, items is inserted at the index specified.
    ''' </summary>
    Private Function AddMiscItem(ByVal description As String, ByVal partno As String, ByVal eqtype As String, ByVal unit As String, ByVal price As Decimal, ByVal quantity As Decimal, ByVal report As Boolean, Optional ByVal guid As String = Nothing, Optional indx As Integer? = Nothing) As Integer

        ' Cell layout shared by every method here: 0 name, 1 part number, 2 equipment type, 3 the
        ' "..." picker cell, 4 unit, 5 price, 6 quantity, 7 report flag, 8 guid. A guid is
        ' generated only when the argument is Nothing, so an empty string is kept as it is.
        Dim values() As Object = {description, partno, eqtype, "...", unit, price, quantity, report, If(guid Is Nothing, Functions.getGUID(False), guid)}

        'Add item in the datagrid
        If indx IsNot Nothing Then
            ' Insert path: the row is placed at indx and the whole XML section is rebuilt, so
            ' every node's index attribute follows the new grid order.
            DataGridMisc.Rows.Insert(indx, values)
            ' The rebuild also refills MiscCosts from the grid, so this path adds no report row of
            ' its own.
            RearrangeXmlMiscNodes()
            Return indx
        Else
            ' Append path: Rows.Add returns the position of the new row, and that position is what
            ' the method returns.
            Dim idx As Integer = DataGridMisc.Rows.Add(values)

            'Create Xml Node
            Dim AdditionalNode As XmlNode = XMLDoc.CreateNode(XmlNodeType.Element, "Misc", "")
            Dim attribute As XmlAttribute = XMLDoc.CreateAttribute("index")
            ' indx is always Nothing in this branch, so the index attribute is the last row
            ' position, e.g. 3 when the grid now holds four rows.
            attribute.Value = If(indx Is Nothing, DataGridMisc.Rows.Count - 1, indx)
            AdditionalNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("name")
            attribute.Value = values(0)
            AdditionalNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("partno")
            attribute.Value = values(1)
            AdditionalNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("eqtype")
            attribute.Value = values(2)
            AdditionalNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("unit")
            attribute.Value = values(4)
            AdditionalNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("price")
            attribute.Value = values(5)
            AdditionalNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("quantity")
            attribute.Value = values(6)
            AdditionalNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("report")
            attribute.Value = values(7)
            AdditionalNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("guid")
            attribute.Value = values(8)
            AdditionalNode.Attributes.Append(attribute)

            'Add Item in existing List
            Dim flagExisting As Boolean = False
            ' Only the first child named MiscTag receives the node, which matches the single
            ' section that RearrangeXmlMiscNodes keeps.
            For Each tagItem As XmlNode In ActiveXMLNode.ChildNodes
                If tagItem.Name = MiscTag Then
                    tagItem.AppendChild(AdditionalNode)
                    flagExisting = True
                    Exit For
                End If
            Next
            ' With no section yet, one is created with a name attribute equal to MiscTag and
            ' appended to the end of ActiveXMLNode.
            If Not flagExisting Then
                'Create node if doesnt exist
                Dim TagTitleAdditional As XmlNode = XMLDoc.CreateNode(XmlNodeType.Element, MiscTag, "")
                attribute = XMLDoc.CreateAttribute("name")
                attribute.Value = MiscTag
                TagTitleAdditional.Attributes.Append(attribute)
                TagTitleAdditional.AppendChild(AdditionalNode)
                ActiveXMLNode.AppendChild(TagTitleAdditional)
            End If

            'Save Xml
            XMLDoc.Save(path)


            'Add item in recovery report database
            Dim newRow As New Hashtable From {
                {"name", values(0)},
                {"partno", values(1)},
                {"eqtype", values(2)},
                {"unit", values(4)},
                {"price", values(5)},
                {"quantity", values(6)},
                {"report", values(7)}
            }
            ' MiscCosts is kept in grid row order, because btnDeleteMisc_Click removes from it by
            ' the row's index.
            CustomReportInitializer.MiscCosts.Add(newRow)
            Return idx
        End If
    End Function

    ''' <summary>
    ''' Rebuild the Misc XML section base on the current grid rows.
    ''' </summary>

    Private Sub RearrangeXmlMiscNodes()

        'Add item in recovery report database
        CustomReportInitializer.MiscCosts.Clear()

        'Save all overridden guids before we clear the app document
        'There is an issue where two equipments have the same part number, if the 2nd has been changed
        'When saving again the node replaces the values with the original and next time the program is reloading the data,
        'it will not load the updated values

        Dim nodesToDeleteMisc As New Dictionary(Of String, XmlNode)
        ' Old nodes are kept by guid before the section is removed, so their quantity and report
        ' values can be carried into the rebuilt nodes. Nodes without a guid attribute are
        ' dropped.
        For Each tagItem As XmlNode In ActiveXMLNode.ChildNodes
            If tagItem.Name = MiscTag Then
                For Each additionalNode As XmlNode In tagItem.ChildNodes
                    If additionalNode.Attributes("guid") IsNot Nothing Then
                        ' If two old nodes share a guid, the one that comes later in the document
                        ' wins.
                        nodesToDeleteMisc(additionalNode.Attributes("guid").Value) = additionalNode
                    End If
                Next
                'Delete existing nodes
                ActiveXMLNode.RemoveChild(tagItem)
                ' Leaving the loop right after RemoveChild avoids further iteration over the
                ' collection just changed; only the first MiscTag section is removed.
                Exit For
            End If
        Next

        'Create node again
        Dim TagTitleAdded As XmlNode = XMLDoc.CreateNode(XmlNodeType.Element, MiscTag, "")
        Dim attribute As XmlAttribute = XMLDoc.CreateAttribute("name")
        attribute.Value = MiscTag
        TagTitleAdded.Attributes.Append(attribute)
        ' The rebuilt section is appended as the last child of ActiveXMLNode, so its place among
        ' sibling sections can move.
        ActiveXMLNode.AppendChild(TagTitleAdded)

        ' Collects the local rows, which replace CurrentProjectData.MiscCostLocalItems once the
        ' loop ends.
        Dim miscLocalItems As New List(Of Hashtable)

        Dim itemCount As Integer = 0
        ' Each row, local or catalog, gets one MiscCosts entry in grid order, keeping that list
        ' index-aligned with the grid.
        For Each row As DataGridViewRow In DataGridMisc.Rows

            Dim ht As New Hashtable
            ht.Add("name", row.Cells(0).Value)
            ht.Add("partno", row.Cells(1).Value)
            ht.Add("eqtype", row.Cells(2).Value)
            ht.Add("unit", row.Cells(4).Value)
            ht.Add("price", row.Cells(5).Value)
            ht.Add("quantity", row.Cells(6).Value)
            ht.Add("report", row.Cells(7).Value)
            CustomReportInitializer.MiscCosts.Add(ht)

            ' A null guid cell becomes an empty string, so lookups and comparisons never see
            ' Nothing.
            Dim rowGuid As String = If(row.Cells(8).Value, "").ToString()
            Dim isMiscLocal As Boolean = row.Tag IsNot Nothing AndAlso
                                          row.Tag.ToString() = MISC_LOCAL_ROW_TAG

            ' Local rows carry their guid in the hashtable, because they have no XML node to hold
            ' it.
            If isMiscLocal Then
                'Local items do not go in the XML catalog
                Dim localHt As New Hashtable()
                localHt("guid") = rowGuid
                localHt("name") = row.Cells(0).Value
                localHt("partno") = row.Cells(1).Value
                localHt("eqtype") = row.Cells(2).Value
                localHt("unit") = row.Cells(4).Value
                localHt("price") = row.Cells(5).Value
                localHt("quantity") = row.Cells(6).Value
                localHt("report") = row.Cells(7).Value
                miscLocalItems.Add(localHt)
            Else
                'Create grid XmlNode
                Dim AdditionalNode As XmlNode = XMLDoc.CreateNode(XmlNodeType.Element, "Misc", "")
                ' The index counts only catalog rows. For grid rows catalog, local, catalog, the
                ' two nodes get index 0 and 1.
                attribute = XMLDoc.CreateAttribute("index")
                attribute.Value = itemCount
                AdditionalNode.Attributes.Append(attribute)
                itemCount += 1

                attribute = XMLDoc.CreateAttribute("name")
                attribute.Value = row.Cells(0).Value
                AdditionalNode.Attributes.Append(attribute)
                attribute = XMLDoc.CreateAttribute("partno")
                attribute.Value = row.Cells(1).Value
                AdditionalNode.Attributes.Append(attribute)
                attribute = XMLDoc.CreateAttribute("eqtype")
                attribute.Value = row.Cells(2).Value
                AdditionalNode.Attributes.Append(attribute)
                attribute = XMLDoc.CreateAttribute("unit")
                attribute.Value = row.Cells(4).Value
                AdditionalNode.Attributes.Append(attribute)
                attribute = XMLDoc.CreateAttribute("price")
                attribute.Value = row.Cells(5).Value
                AdditionalNode.Attributes.Append(attribute)

                Dim rowQty As Object = row.Cells(6).Value
                Dim rowReport As Object = row.Cells(7).Value
                Dim existingNode As XmlNode = Nothing
                ' When an old node with this guid exists, its quantity and report values replace
                ' the grid values. Example: a grid quantity of 5 is written as 2 if the old node
                ' had quantity="2".
                If nodesToDeleteMisc.TryGetValue(rowGuid, existingNode) Then
                    If existingNode.Attributes("quantity") IsNot Nothing Then
                        rowQty = existingNode.Attributes("quantity").Value
                    End If
                    If existingNode.Attributes("report") IsNot Nothing Then
                        rowReport = existingNode.Attributes("report").Value
                    End If
                End If
                attribute = XMLDoc.CreateAttribute("quantity")
                attribute.Value = rowQty
                AdditionalNode.Attributes.Append(attribute)
                attribute = XMLDoc.CreateAttribute("report")
                attribute.Value = rowReport
                AdditionalNode.Attributes.Append(attribute)
                attribute = XMLDoc.CreateAttribute("guid")
                attribute.Value = rowGuid
                AdditionalNode.Attributes.Append(attribute)
                TagTitleAdded.AppendChild(AdditionalNode)
            End If
        Next

        ' The section is saved on every rebuild, so moves and inserts reach disk at once.
        XMLDoc.Save(path)

        'Sync local misc items into ProjectData
        If CurrentProjectData IsNot Nothing Then
            ' Without project data, local rows are still left out of the XML, but no list of them
            ' is stored.
            CurrentProjectData.MiscCostLocalItems = miscLocalItems
        End If

    End Sub

    Private Sub btnDeleteMisc_Click(sender As Object, e As EventArgs) Handles btnDeleteMisc.Click

        ' Only the first selected row is acted on.
        If DataGridMisc.SelectedRows.Count > 0 Then

            'Save index for user data fix
            Dim index As Integer = DataGridMisc.SelectedRows(0).Index
            ' The row's index is read before removal. MiscCosts.RemoveAt uses it later and depends
            ' on that list mirroring grid order.
            Dim row As DataGridViewRow = DataGridMisc.SelectedRows(0)
            Dim rowGuid As String = If(row.Cells(8).Value, "").ToString()
            Dim isMiscLocal As Boolean = row.Tag IsNot Nothing AndAlso
                                         row.Tag.ToString() = MISC_LOCAL_ROW_TAG
            If isMiscLocal Then
                'Remove from MiscCostLocalItems
                If CurrentProjectData IsNot Nothing Then
                    Dim localItems As List(Of Hashtable) =
                        CurrentProjectData.GetMiscCostLocalItems()
                    ' The scan runs from the end and stops at the first hit, so with duplicate
                    ' guids only the last matching local item is removed.
                    For i As Integer = localItems.Count - 1 To 0 Step -1
                        If localItems(i)("guid").ToString() = rowGuid Then
                            localItems.RemoveAt(i)
                            Exit For
                        End If
                    Next
                End If
            Else
                'Add guid to MiscCostExcludedGuids
                If CurrentProjectData IsNot Nothing Then
                    ' Catalog rows are hidden through the excluded-guid list rather than removed
                    ' from XMLDoc. The guid is added at most once, and any override for it is
                    ' dropped.
                    Dim excludedGuids As List(Of String) =
                        CurrentProjectData.GetMiscCostExcludedGuids()
                    If Not excludedGuids.Contains(rowGuid) Then
                        excludedGuids.Add(rowGuid)
                    End If
                    'Remove any overrides for this guid
                    Dim [overrides] As Dictionary(Of String, Hashtable) =
                        CurrentProjectData.GetMiscCostOverrides()
                    [overrides].Remove(rowGuid)
                End If
            End If

            'Delete current Grid row
            DataGridMisc.Rows.Remove(row)

            'Delete User Data
            CustomReportInitializer.MiscCosts.RemoveAt(index)

        End If

    End Sub

    Private Sub btnExportMisc_Click(sender As Object, e As EventArgs) Handles btnExportMisc.Click

        'Validate entries
        DataGridMisc.EndEdit()

        ' Only the committed grid content is exported. EndEdit above pushes any cell still being
        ' edited into its value first.
        If DataGridMisc.Rows.Count < 1 Then
            MessageBox.Show("Nothing to export...", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Using saveDialog As New SaveFileDialog()
        saveDialog.Title = "Export Items"
        saveDialog.Filter = "XML Files (*.xml)|*.xml"

        ' Cancelling the dialog writes nothing.
        If saveDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim filePath As String = saveDialog.FileName

            Dim exportDoc As New XmlDocument()
            Dim rootElement As XmlElement = exportDoc.CreateElement("MaterialCost")
            exportDoc.AppendChild(rootElement)

            Dim tagElement As XmlElement = exportDoc.CreateElement(MiscTag)
            rootElement.AppendChild(tagElement)

            For Each row As DataGridViewRow In DataGridMisc.Rows

                Dim miscNode As XmlNode = exportDoc.CreateElement("Misc")
                tagElement.AppendChild(miscNode)

                Dim attribute As XmlAttribute = exportDoc.CreateAttribute("index")
                ' Grid position is exported as index. Import sorts on it, so a round trip keeps
                ' row order.
                attribute.Value = row.Index
                miscNode.Attributes.Append(attribute)
                attribute = exportDoc.CreateAttribute("name")
                attribute.Value = row.Cells(0).Value
                miscNode.Attributes.Append(attribute)
                attribute = exportDoc.CreateAttribute("partno")
                attribute.Value = row.Cells(1).Value
                miscNode.Attributes.Append(attribute)
                attribute = exportDoc.CreateAttribute("eqtype")
                attribute.Value = row.Cells(2).Value
                miscNode.Attributes.Append(attribute)
                attribute = exportDoc.CreateAttribute("unit")
                attribute.Value = row.Cells(4).Value
                miscNode.Attributes.Append(attribute)
                attribute = exportDoc.CreateAttribute("price")
                ' Price and quantity are written with the invariant culture, matching the
                ' invariant parsing in btnImportMisc_Click, so a value like 1234.5 reads back the
                ' same under any regional setting.
                attribute.Value = Convert.ToString(row.Cells(5).Value, Globalization.CultureInfo.InvariantCulture)
                miscNode.Attributes.Append(attribute)
                attribute = exportDoc.CreateAttribute("quantity")
                attribute.Value = Convert.ToString(row.Cells(6).Value, Globalization.CultureInfo.InvariantCulture)
                miscNode.Attributes.Append(attribute)
                attribute = exportDoc.CreateAttribute("report")
                attribute.Value = row.Cells(7).Value
                miscNode.Attributes.Append(attribute)
                attribute = exportDoc.CreateAttribute("guid")
                ' Local rows are exported like catalog rows, with no marker telling them apart.
                attribute.Value = row.Cells(8).Value
                miscNode.Attributes.Append(attribute)
            Next

            exportDoc.Save(filePath)
        End If
        End Using

    End Sub

    ''' <summary>
    ''' Imported items update grid rows that share a guid and are appended otherwise. Any exception
    ''' aborts the rest of the import, and rows already added stay in place.
    ''' </summary>
    Private Sub btnImportMisc_Click(sender As Object, e As EventArgs) Handles btnImportMisc.Click

        Dim openDialog As New OpenFileDialog With {
            .Title = "Import Items",
            .Filter = "XML Files (*.xml)|*.xml"
        }

        Using dialog = openDialog
            If dialog.ShowDialog() <> DialogResult.OK Then Exit Sub

            Try
                ' XDocument is used here, unlike the XmlDocument API used elsewhere in this file.
                Dim root = System.Xml.Linq.XDocument.Load(dialog.FileName).Root
                If root Is Nothing Then
                    MessageBox.Show("Invalid XML: missing root element.", "Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' Prefer the configured tag; fall back to generic search
                Dim miscList As System.Xml.Linq.XElement = Nothing
                ' The section named MiscTag is used first. Failing that, the first child of the
                ' root that holds Misc elements is used.
                If Not String.IsNullOrEmpty(MiscTag) Then
                    miscList = root.Element(MiscTag)
                End If
                If miscList Is Nothing Then
                    miscList = root.Elements().FirstOrDefault(Function(el) el.Elements("Misc").Any())
                End If

                If miscList Is Nothing Then
                    MessageBox.Show("No 'Misc' items found in XML.", "Import", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Build lookup of existing rows by guid to support updates instead of duplicates
                Dim existingByGuid As New Dictionary(Of String, DataGridViewRow)(StringComparer.OrdinalIgnoreCase)
                ' The lookup matches guids case-insensitively and skips the grid's new-row
                ' placeholder. The first row seen for a guid wins, and cells whose value is not a
                ' string are ignored.
                For Each row As DataGridViewRow In DataGridMisc.Rows
                    If row.IsNewRow Then Continue For
                    Dim guid As String = TryCast(row.Cells(8).Value, String)
                    If Not String.IsNullOrEmpty(guid) AndAlso Not existingByGuid.ContainsKey(guid) Then
                        existingByGuid.Add(guid, row)
                    End If
                Next


                Dim ci = System.Globalization.CultureInfo.InvariantCulture
                ' Elements are sorted by their index attribute, and a missing or non-numeric index
                ' sorts last as Integer.MaxValue. OrderBy is stable, so index values "2", none,
                ' "0" come out as 0, 2, then the one with no index.
                Dim mapped = miscList.Elements("Misc").
                     Select(Function(m) New With {.m = m, .idxText = CStr(m.Attribute("index"))}).
                     Select(Function(a) New With {
                         .a = a,
                         .sortIdx = If(Integer.TryParse(a.idxText, Nothing), Integer.Parse(a.idxText), Integer.MaxValue)
                     }).
                     OrderBy(Function(a) a.sortIdx).
                     Select(Function(a) New With {
                         .name = CStr(a.a.m.Attribute("name")),
                         .partno = CStr(a.a.m.Attribute("partno")),
                         .eqtype = CStr(a.a.m.Attribute("eqtype")),
                         .unit = CStr(a.a.m.Attribute("unit")),
                         .price = CStr(a.a.m.Attribute("price")),
                         .qty = CStr(a.a.m.Attribute("quantity")),
                         .report = CStr(a.a.m.Attribute("report")),
                         .guid = CStr(a.a.m.Attribute("guid"))
                     })

                Dim hasUpdates As Boolean = False

                For Each r In mapped
                    Dim price As Decimal
                    ' A missing attribute is read as "0", and text that fails to parse also leaves
                    ' 0.
                    Decimal.TryParse(If(r.price, "0"), Globalization.NumberStyles.Any, ci, price)

                    Dim qty As Decimal
                    Decimal.TryParse(If(r.qty, "0"), Globalization.NumberStyles.Any, ci, qty)

                    Dim report As Boolean
                    ' Only text Boolean.TryParse accepts, such as "True" or "false", sets the
                    ' flag. Anything else, or a missing value, gives False.
                    Boolean.TryParse(r.report, report)

                    Dim existingRow As DataGridViewRow = Nothing
                    If Not String.IsNullOrEmpty(r.guid) Then
                        existingByGuid.TryGetValue(r.guid, existingRow)
                    End If

                    ' A matched row is changed only in its cells. Its XML node and MiscCosts entry
                    ' are not rewritten here.
                    If Not existingRow Is Nothing Then
                        'Update existing row
                        hasUpdates = True

                        existingRow.Cells(0).Value = r.name
                        existingRow.Cells(1).Value = r.partno
                        existingRow.Cells(2).Value = r.eqtype
                        existingRow.Cells(4).Value = r.unit
                        existingRow.Cells(5).Value = price
                        existingRow.Cells(6).Value = qty
                        existingRow.Cells(7).Value = report
                    Else
                        ' Passing no index takes the append path, which writes the node, saves
                        ' XMLDoc and adds a MiscCosts entry. Only a missing guid attribute gets a
                        ' generated guid.
                        Dim newIndx As Integer = AddMiscItem(r.name, r.partno, r.eqtype, r.unit, price, qty, report, r.guid)
                        If Not String.IsNullOrEmpty(r.guid) Then
                            ' The new row is registered, so a later element in the same file with
                            ' this guid updates it instead of adding a duplicate.
                            existingByGuid(r.guid) = DataGridMisc.Rows(newIndx)
                        End If
                    End If

                Next
                ' The extra sentence appears if at least one existing row was updated.
                MessageBox.Show("Import completed." + If(hasUpdates, " Matching records where updated", ""), "Import", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ' Parse and file errors end up here. Rows added before the failure remain.
                MessageBox.Show("Failed to import XML:" & Environment.NewLine & ex.Message, "Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using

    End Sub

    Private Sub btnDeleteAllMisc_Click(sender As Object, e As EventArgs) Handles btnDeleteAllMisc.Click

        ' Only the project's view is cleared: catalog guids are excluded, and the XML catalog is
        ' left as it is.
        If MessageBox.Show("You are about to remove all items from this project's list. The shared catalog is not affected. Proceed?.", "Delete all items?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then

            'Route all catalog guids to excluded, clear all local items
            If CurrentProjectData IsNot Nothing Then
                Dim excludedGuids As List(Of String) = CurrentProjectData.GetMiscCostExcludedGuids()
                Dim [overrides] As Dictionary(Of String, Hashtable) = CurrentProjectData.GetMiscCostOverrides()
                ' Each catalog row's guid is excluded at most once, and any override for it is
                ' removed. Local rows are dropped by resetting their list below.
                For Each row As DataGridViewRow In DataGridMisc.Rows
                    Dim isMiscLocal As Boolean = row.Tag IsNot Nothing AndAlso
                                         row.Tag.ToString() = MISC_LOCAL_ROW_TAG
                    If Not isMiscLocal Then
                        Dim rowGuid As String = If(row.Cells(8).Value, "").ToString()
                        If Not excludedGuids.Contains(rowGuid) Then
                            excludedGuids.Add(rowGuid)
                        End If
                        [overrides].Remove(rowGuid)
                    End If
                Next
                ' All local items are discarded together by replacing the list with an empty one.
                CurrentProjectData.MiscCostLocalItems = New List(Of Hashtable)
            End If

            ' The grid and MiscCosts are cleared together, so they stay aligned with each other.
            DataGridMisc.Rows.Clear()

            CustomReportInitializer.MiscCosts.Clear()
        End If

    End Sub

    Private Sub DataGridMisc_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridMisc.CellContentClick

        ' Column 3 holds the "..." cell, and RowIndex -1 is the header row, which is ignored.
        If e.ColumnIndex = 3 AndAlso e.RowIndex >= 0 Then

            Using tempForm As New EquipmentTagTemplates

            If tempForm.ShowDialog(Me) = DialogResult.OK Then

                If tempForm.TreeView1.SelectedNode Is Nothing Then
                    DataGridMisc.Rows(e.RowIndex).Cells(2).Value = ""
                Else
                    ' The selected tree node's Tag is accessed late-bound for its Name attribute,
                    ' and that name goes into the equipment-type cell. OK with no selection clears
                    ' the cell.
                    DataGridMisc.Rows(e.RowIndex).Cells(2).Value = tempForm.TreeView1.SelectedNode.Tag.Attribute("Name").Value 'this is the node name
                End If
            End If
            End Using
        End If

    End Sub

    Private Sub btnUpMisc_Click(sender As Object, e As EventArgs) Handles btnUpMisc.Click

        ' Nothing to do without a selection or when the row is already at the top.
        If DataGridMisc.SelectedRows.Count = 0 Then Exit Sub
        If DataGridMisc.SelectedRows(0).Index = 0 Then Exit Sub

        'save index for user data fix
        Dim index As Integer = DataGridMisc.SelectedRows(0).Index
        'Save existing values
        Dim existingRow As DataGridViewRow = DataGridMisc.Rows(index)
        Dim newIndex As Integer = index - 1
        ' The nine saved values let the loop swap every cell with the row above, which assumes the
        ' grid has exactly nine columns.
        Dim currentRow() As Object = New Object() {existingRow.Cells(0).Value, existingRow.Cells(1).Value, existingRow.Cells(2).Value, existingRow.Cells(3).Value, existingRow.Cells(4).Value, existingRow.Cells(5).Value, existingRow.Cells(6).Value, existingRow.Cells(7).Value, existingRow.Cells(8).Value}
        'Update current row
        For i As Integer = 0 To existingRow.Cells.Count - 1
            existingRow.Cells(i).Value = DataGridMisc.Rows(newIndex).Cells(i).Value
            'Update Event Index
            DataGridMisc.Rows(newIndex).Cells(i).Value = currentRow(i)
        Next

        ' Swapping the Tag too keeps the local marker with the row it belongs to.
        Dim existingTag As Object = existingRow.Tag
        existingRow.Tag = DataGridMisc.Rows(newIndex).Tag
        DataGridMisc.Rows(newIndex).Tag = existingTag

        'Fix guid index problem for data collection
        RearrangeXmlMiscNodes()

        'Update selection
        DataGridMisc.ClearSelection()
        ' Selection and the current cell follow the moved row, so repeated clicks keep moving the
        ' same item upward.
        DataGridMisc.Rows(newIndex).Selected = True
        DataGridMisc.CurrentCell = DataGridMisc.Rows(newIndex).Cells(0)

    End Sub

End Class
