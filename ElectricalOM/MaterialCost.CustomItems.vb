' Template editor for material costs, kept as elements under the root of the loaded XML document
' and shown in ListBox1, where exactly one entry carries the "[Active] " prefix and
' isDefault="True". XMLNodesListItems maps each plain template name to its element, and
' ActiveXMLNode is the element the grids edit. Custom, other-device and miscellaneous rows are
' written to three places at once: the grid, a child element of ActiveXMLNode and a list in
' CustomReportInitializer (or the project data). Removals depend on the grid rows and those lists
' staying in the same order. Most handlers save the document to path straight after changing it.
Imports System.IO
Imports System.Xml
Imports ElectricalOMCommon

Partial Public Class MaterialCost
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Makes the selected template the active one: the display text and isDefault flag of every
    ''' template are reset, then only the chosen one is marked and prefixed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If ListBox1.SelectedItem Is Nothing Then
            MessageBox.Show("Please choose a record first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim node As String
        ' Dictionary keys are used to find list entries, so each key must equal the element's name
        ' attribute and the list text without its prefix; otherwise IndexOf returns -1 and the
        ' assignment fails.
        For Each node In XMLNodesListItems.Keys
            If XMLNodesListItems(node).Attributes("isDefault").Value = "True" Then
                ListBox1.Items.Item(ListBox1.Items.IndexOf("[Active] " & node)) = XMLNodesListItems(node).Attributes("name").Value
            Else
                ListBox1.Items.Item(ListBox1.Items.IndexOf(node)) = XMLNodesListItems(node).Attributes("name").Value
            End If
            XMLNodesListItems(node).Attributes("isDefault").Value = "False"
        Next

        ' The loop may already have rewritten the selected entry, but if it still has the prefix,
        ' the 9 characters of "[Active] " are removed so that it matches a dictionary key.
        If ListBox1.SelectedItem.ToString.StartsWith("[Active] ") = True Then
            ListBox1.Items(ListBox1.SelectedIndex) = ListBox1.SelectedItem.ToString.Remove(0, 9)
        End If

        '===
        ActiveXMLNode = XMLNodesListItems(ListBox1.SelectedItem)
        ActiveXMLNode.Attributes("isDefault").Value = "True"
        ' A failed save is only reported, so the in-memory flags and the list still show the new
        ' active template.
        Try
            XMLDoc.Save(path)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The entry is found again by its plain name and gets the prefix back, leaving one
        ' "[Active] " entry in the list.
        ListBox1.Items.Item(ListBox1.Items.IndexOf(ActiveXMLNode.Attributes("name").Value)) = "[Active] " & ActiveXMLNode.Attributes("name").Value
    End Sub

    ''' <summary>
    ''' Creates a new template named by TextBox1 that copies the current cost, part number and name
    ''' of every item in the six CustomReportInitializer category tables.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        ' The prefix is reserved for marking the active entry, so a name that begins with it would
        ' be confused with the marker when it is stripped.
        If TextBox1.Text.StartsWith("[Active] ") = True Then
            MessageBox.Show("Incorrect description! Please give a different description", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If TextBox1.Text.Length = 0 Then
            MessageBox.Show("Please add a description", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        '===
        Dim node As XmlNode
        ' Names are compared in upper case, so "Site A" is rejected when "site a" already exists.
        For Each node In XMLDoc.DocumentElement.ChildNodes
            If node.Attributes("name").Value.ToUpper = TextBox1.Text.ToUpper Then
                MessageBox.Show("A record exist with the same description! Please give a different description", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Next

        'Create the new node that stores the contents
        Dim newNode As XmlNode
        ' New templates start inactive; only Button1 sets isDefault to True.
        newNode = XMLDoc.CreateNode(XmlNodeType.Element, "MaterialCost", "")
        Dim attribute As XmlAttribute = XMLDoc.CreateAttribute("name")
        attribute.Value = TextBox1.Text
        newNode.Attributes.Append(attribute)
        attribute = XMLDoc.CreateAttribute("isDefault")
        attribute.Value = "False"
        newNode.Attributes.Append(attribute)

        '=== CABLE ===
        Dim myHashTable As Hashtable = CustomReportInitializer.CableLengths
        ' Each table entry becomes one child element named by the category tag, holding the key as
        ' name and the entry's "Cost" and "PartNo" values as cost and PartNo. The five blocks
        ' below repeat this for the other categories.
        Dim tagName As String = CableTag
        For Each key As String In myHashTable.Keys
            Dim keyNode As XmlNode = XMLDoc.CreateNode(XmlNodeType.Element, tagName, "")
            attribute = XMLDoc.CreateAttribute("name")
            attribute.Value = key
            keyNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("cost")
            attribute.Value = myHashTable(key)("Cost")
            keyNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("PartNo")
            attribute.Value = myHashTable(key)("PartNo")
            keyNode.Attributes.Append(attribute)
            newNode.AppendChild(keyNode)
        Next

        '===  FINAL CIRCUIT UNITS ===
        myHashTable = CustomReportInitializer.FinalCircuitUnits
        tagName = FinalCircuitUnitTag
        For Each key As String In myHashTable.Keys
            Dim keyNode As XmlNode = XMLDoc.CreateNode(XmlNodeType.Element, tagName, "")
            attribute = XMLDoc.CreateAttribute("name")
            attribute.Value = key
            keyNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("cost")
            attribute.Value = myHashTable(key)("Cost")
            keyNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("PartNo")
            attribute.Value = myHashTable(key)("PartNo")
            keyNode.Attributes.Append(attribute)
            newNode.AppendChild(keyNode)
        Next

        '=== DISTRIBUTION CIRCUIT UNITS ===
        myHashTable = CustomReportInitializer.DistributionCircuitUnits
        tagName = DistributionCircuitUnitTag
        For Each key As String In myHashTable.Keys
            Dim keyNode As XmlNode = XMLDoc.CreateNode(XmlNodeType.Element, tagName, "")
            attribute = XMLDoc.CreateAttribute("name")
            attribute.Value = key
            keyNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("cost")
            attribute.Value = myHashTable(key)("Cost")
            keyNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("PartNo")
            attribute.Value = myHashTable(key)("PartNo")
            keyNode.Attributes.Append(attribute)
            newNode.AppendChild(keyNode)
        Next

        '=== PROTECTIVE DEVICES ===
        myHashTable = CustomReportInitializer.ProtectiveDevices
        tagName = ProtectiveDevicesTag
        For Each key As String In myHashTable.Keys
            Dim keyNode As XmlNode = XMLDoc.CreateNode(XmlNodeType.Element, tagName, "")
            attribute = XMLDoc.CreateAttribute("name")
            attribute.Value = key
            keyNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("cost")
            attribute.Value = myHashTable(key)("Cost")
            keyNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("PartNo")
            attribute.Value = myHashTable(key)("PartNo")
            keyNode.Attributes.Append(attribute)
            newNode.AppendChild(keyNode)
        Next

        '=== CONDUIT TRUNKING ===
        myHashTable = CustomReportInitializer.ConduitTrunkingLengths
        tagName = ConduitTrunkingTag
        For Each key As String In myHashTable.Keys
            Dim keyNode As XmlNode = XMLDoc.CreateNode(XmlNodeType.Element, tagName, "")
            attribute = XMLDoc.CreateAttribute("name")
            attribute.Value = key
            keyNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("cost")
            attribute.Value = myHashTable(key)("Cost")
            keyNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("PartNo")
            attribute.Value = myHashTable(key)("PartNo")
            keyNode.Attributes.Append(attribute)
            newNode.AppendChild(keyNode)
        Next

        '=== OTHER DEVICES ===
        myHashTable = CustomReportInitializer.OtherDevices
        tagName = OtherDevicesTag
        For Each key As String In myHashTable.Keys
            Dim keyNode As XmlNode = XMLDoc.CreateNode(XmlNodeType.Element, tagName, "")
            attribute = XMLDoc.CreateAttribute("name")
            attribute.Value = key
            keyNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("cost")
            attribute.Value = myHashTable(key)("Cost")
            keyNode.Attributes.Append(attribute)
            attribute = XMLDoc.CreateAttribute("PartNo")
            attribute.Value = myHashTable(key)("PartNo")
            keyNode.Attributes.Append(attribute)
            newNode.AppendChild(keyNode)
        Next

        '===
        XMLDoc.DocumentElement.AppendChild(newNode)
        ' The new template is registered under its plain name, with no prefix, and selected as the
        ' last list entry before the text box is cleared.
        XMLNodesListItems.Add(TextBox1.Text, newNode)
        ListBox1.Items.Add(TextBox1.Text)
        ListBox1.SelectedIndex = ListBox1.Items.Count - 1
        TextBox1.Text = ""
        Try
            XMLDoc.Save(path)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the template held in ActiveXMLNode after confirmation, refusing when only one list
    ''' entry remains.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If ListBox1.Items.Count = 1 Then
            MessageBox.Show("The last recored cannot be deleted!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If ListBox1.SelectedItem Is Nothing Then
            MessageBox.Show("Please choose a record first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Any answer other than No goes ahead with the deletion.
        If MessageBox.Show("Please confirm the deletion", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> Windows.Forms.DialogResult.No Then
            Dim bIsActive As Boolean = False
            Dim sString As String = ""
            If ActiveXMLNode.Attributes("isDefault").Value = "True" Then bIsActive = True
            ' The dictionary key is found by reference identity with ActiveXMLNode, because the
            ' list text may carry the prefix.
            For Each key As String In XMLNodesListItems.Keys
                If XMLNodesListItems(key) Is ActiveXMLNode Then
                    sString = key
                    Exit For
                End If
            Next
            XMLNodesListItems.Remove(sString)
            If bIsActive = True Then
                ListBox1.Items.Remove("[Active] " & sString)
            Else
                ListBox1.Items.Remove(sString)
            End If
            XMLDoc.DocumentElement.RemoveChild(ActiveXMLNode)
            ' The save here is not wrapped in Try, unlike the other template handlers.
            XMLDoc.Save(path)
            ListBox1.BeginUpdate()
            If ListBox1.Items.Count > 0 Then
                ListBox1.SelectedIndex = 0
                ' When the deleted template was the active one, the first remaining entry is made
                ' active through Button1's handler, so the list keeps an active template.
                If bIsActive = True Then Button1.PerformClick()
            End If
            ListBox1.EndUpdate()
        End If
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        MessageBox.Show("The active materials cost template will be used in the bill of quantities report.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Adds one custom cost row and keeps the grid, the XML and CustomizedCosts at the same
    ''' position, which Button4 depends on when it removes by index.
    ''' </summary>
    Private Sub AddCustomItem(ByVal description As String, ByVal icount As Integer)
        Dim values(2) As Object
        values(0) = description
        values(1) = icount
        values(2) = Functions.getGUID(False)
        DataGridCustomized.Rows.Add(values)

        ' GUID is used for sorting and migration aims
        Dim newNode As XmlNode = XMLDoc.CreateNode(XmlNodeType.Element, "Custom", "")
        Dim attribute As XmlAttribute = XMLDoc.CreateAttribute("index")
        ' The index is taken from the row count after the add, so it is the last row position.
        attribute.Value = DataGridCustomized.Rows.Count - 1
        newNode.Attributes.Append(attribute)
        attribute = XMLDoc.CreateAttribute("name")
        attribute.Value = description
        newNode.Attributes.Append(attribute)
        attribute = XMLDoc.CreateAttribute("cost")
        attribute.Value = icount
        newNode.Attributes.Append(attribute)
        attribute = XMLDoc.CreateAttribute("guid") : attribute.Value = CStr(values(2)) : newNode.Attributes.Append(attribute)

        ' (9715) define if the customized tag exists
        Dim CustomizedTagExists As Boolean = False
        ' Items go under the first CustomizedTag child of the active template; that container is
        ' created, with its own name attribute, only when none exists.
        For Each tmpNode As XmlNode In ActiveXMLNode.ChildNodes
            If tmpNode.Name = CustomizedTag Then
                tmpNode.AppendChild(newNode)
                CustomizedTagExists = True
                Exit For
            End If
        Next
        If CustomizedTagExists = False Then
            Dim CustomizedNode As XmlNode = XMLDoc.CreateNode(XmlNodeType.Element, CustomizedTag, "")
            attribute = XMLDoc.CreateAttribute("name")
            attribute.Value = CustomizedTag
            CustomizedNode.Attributes.Append(attribute)
            CustomizedNode.AppendChild(newNode)
            ActiveXMLNode.AppendChild(CustomizedNode)
        End If
        XMLDoc.Save(path)

        ' The report list entry holds only name and cost; the guid is kept in the grid's third
        ' column and in the XML element.
        Dim hTable As New Hashtable
        hTable.Add("name", description)
        hTable.Add("cost", icount)
        CustomReportInitializer.CustomizedCosts.Add(hTable)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        AddCustomItem("item", 0)
    End Sub

    ''' <summary>
    ''' Removes the selected custom row by finding its XML element through the guid in cell 2, then
    ''' removing the CustomizedCosts entry at the same index as the grid row.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If DataGridCustomized.SelectedRows.Count > 0 Then
            Dim selInd As Integer = DataGridCustomized.SelectedRows(0).Index
            Dim selRow As DataGridViewRow = DataGridCustomized.SelectedRows(0)

            Dim SelectedNode As XmlNode = Nothing
            For Each tmpNode As XmlNode In ActiveXMLNode.ChildNodes
                If tmpNode.Name = CustomizedTag Then
                    For Each tmpNode2 As XmlNode In tmpNode.ChildNodes
                        ' The inner loop does not stop on a match, so if guids repeat, the last
                        ' matching element is removed.
                        If tmpNode2.Attributes("guid").Value = selRow.Cells(2).Value Then SelectedNode = tmpNode2
                    Next
                    If SelectedNode IsNot Nothing Then
                        tmpNode.RemoveChild(SelectedNode)
                        Exit For
                    End If
                End If
            Next

            ' If no element matches, nothing is saved or removed, so the grid and the report list
            ' stay as they were.
            If SelectedNode IsNot Nothing Then
                XMLDoc.Save(path)
                DataGridCustomized.Rows.Remove(DataGridCustomized.SelectedRows(0))
                CustomReportInitializer.CustomizedCosts.RemoveAt(selInd)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns on the shared DisableAutoSave flag and removes TabPage6 from the tab control every
    ''' time the form loads.
    ''' </summary>
    Private Sub MaterialCost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ElectricalOMCommon.Functions.DisableAutoSave = True

        TabControl1.TabPages.Remove(TabPage6)
    End Sub

    ''' <summary>
    ''' Pastes one value per line into the description column, starting at the current row.
    ''' </summary>
    Private Sub btnPasteMulti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasteMulti.Click
        Dim Msg As String = "You can paste multiple values from Excel or any text editor. Copy the values and click OK to paste them starting from the selected row."
        If MessageBox.Show(Msg, "Information", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
            Dim ClipboardContent As String = Clipboard.GetText()
            If String.IsNullOrEmpty(ClipboardContent) = False Then
                ' Lines are split on CRLF or LF and blank lines are dropped, and each whole line,
                ' including any tabs, becomes one description.
                Dim Rows As String() = ClipboardContent.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                ' Example: three lines pasted with current row 4 in a grid of 6 rows overwrite the
                ' descriptions of rows 4 and 5, and the third line is added through AddCustomItem
                ' with cost 0.
                Dim FirstRowIndex As Integer = If(DataGridCustomized.CurrentCell IsNot Nothing, DataGridCustomized.CurrentCell.RowIndex, 0)
                For i As Integer = 0 To Rows.Length - 1
                    Dim TargetRowIndex As Integer = FirstRowIndex + i

                    If TargetRowIndex < DataGridCustomized.Rows.Count Then
                        DataGridCustomized.Rows(TargetRowIndex).Cells(0).Value = Rows(i)
                    Else
                        AddCustomItem(Rows(i), 0)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' After a Yes, empties the custom grid and CustomizedCosts and removes the whole CustomizedTag
    ''' container from the active template; the next AddCustomItem creates a new one.
    ''' </summary>
    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
        If MessageBox.Show("You are about to delete all items from the list. Proceed?.", "Delete all items?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            DataGridCustomized.Rows.Clear()
            CustomReportInitializer.CustomizedCosts.Clear()
            For Each tmpNode As XmlNode In ActiveXMLNode.ChildNodes
                If tmpNode.Name = CustomizedTag Then
                    ' Exit For follows the removal because it changes the ChildNodes collection
                    ' being enumerated.
                    ActiveXMLNode.RemoveChild(tmpNode)
                    Exit For
                End If
            Next
            XMLDoc.Save(path)
        End If
    End Sub

    ''' <summary>
    ''' Adds an "Item" row with part number "-" and cost 0 to the other-devices grid and a matching
    ''' OtherDevice element under the OtherDevicesTag container of the active template.
    ''' </summary>
    Private Sub btnAddOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddOther.Click
        Dim values(3) As Object
        values(0) = "Item"
        values(1) = "-"
        values(2) = 0
        values(3) = Functions.getGUID(False)
        DataGridOtherDevices.Rows.Add(values)

        ' GUID is used for sorting and migration aims
        Dim newNode As XmlNode = XMLDoc.CreateNode(XmlNodeType.Element, "OtherDevice", "")
        Dim attribute As XmlAttribute = XMLDoc.CreateAttribute("index")
        attribute.Value = DataGridOtherDevices.Rows.Count - 1
        newNode.Attributes.Append(attribute)
        attribute = XMLDoc.CreateAttribute("name") : attribute.Value = values(0) : newNode.Attributes.Append(attribute)
        ' Part number and cost attributes here are spelled "partno" and "cost", while the template
        ' snapshot in Button5 writes "PartNo".
        attribute = XMLDoc.CreateAttribute("partno") : attribute.Value = values(1) : newNode.Attributes.Append(attribute)
        attribute = XMLDoc.CreateAttribute("cost") : attribute.Value = values(2) : newNode.Attributes.Append(attribute)
        attribute = XMLDoc.CreateAttribute("guid") : attribute.Value = values(3) : newNode.Attributes.Append(attribute)

        ' (9715) define if the custom tag exists
        Dim CustomizedTagExists As Boolean = False
        ' Same lookup-or-create pattern as AddCustomItem, but the container is named
        ' OtherDevicesTag.
        For Each tmpNode As XmlNode In ActiveXMLNode.ChildNodes
            If tmpNode.Name = OtherDevicesTag Then
                tmpNode.AppendChild(newNode)
                CustomizedTagExists = True
                Exit For
            End If
        Next
        If CustomizedTagExists = False Then
            Dim CustomizedNode As XmlNode = XMLDoc.CreateNode(XmlNodeType.Element, OtherDevicesTag, "")
            attribute = XMLDoc.CreateAttribute("name")
            attribute.Value = OtherDevicesTag
            CustomizedNode.Attributes.Append(attribute)
            CustomizedNode.AppendChild(newNode)
            ActiveXMLNode.AppendChild(CustomizedNode)
        End If
        XMLDoc.Save(path)

        Dim hTable As New Hashtable
        hTable.Add("name", values(0))
        hTable.Add("partno", values(1))
        hTable.Add("cost", values(2))
    End Sub

#Region " Miscellaneous items "
    ''' <summary>
    ''' Adds an empty local miscellaneous row with part number "-", no type or unit, zero price and
    ''' quantity, and reporting off.
    ''' </summary>
    Private Sub btnAddMisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMisc.Click
        AddLocalMiscItem("item", "-", "", "", 0, 0, False)
    End Sub

    ''' <summary>
    ''' Adds a misc row to DataGridMisc, to CustomReportInitializer.MiscCosts and, when a project is
    ''' loaded, to its local misc item list, and returns the grid row index.
    ''' </summary>
    Private Function AddLocalMiscItem(ByVal description As String, ByVal partno As String,
            ByVal eqtype As String, ByVal unit As String, ByVal price As Decimal, ByVal quantity As Decimal, ByVal report As Boolean,
            Optional ByVal guid As String = Nothing, Optional ByVal indx As Integer? = Nothing) As Integer

        Dim iRowIndex As Integer
        Dim values(8) As Object
        values(0) = description
        values(1) = partno
        values(2) = eqtype
        ' Column 3 always gets the fixed text "..."; it is not copied into either hashtable.
        values(3) = "..."
        values(4) = unit
        values(5) = price
        values(6) = quantity
        values(7) = report
        ' An existing guid is kept, so a row recreated from stored data keeps its identity, and a
        ' new one is generated only when none is passed.
        values(8) = If(guid Is Nothing, Functions.getGUID(False), guid)
        ' With indx, for example 2, the row is inserted at position 2 and MiscCosts gets the entry
        ' at 2 as well, which keeps the two aligned; without it, both are appended and Rows.Add
        ' supplies the new index.
        If indx.HasValue Then
            DataGridMisc.Rows.Insert(indx.Value, values)
            iRowIndex = indx.Value
        Else
            iRowIndex = DataGridMisc.Rows.Add(values)
        End If
        ' The row tag marks this row as a local misc item.
        DataGridMisc.Rows(iRowIndex).Tag = MISC_LOCAL_ROW_TAG

        Dim hTable As New Hashtable
        hTable.Add("name", values(0))
        hTable.Add("partno", values(1))
        hTable.Add("eqtype", values(2))
        hTable.Add("unit", values(4))
        hTable.Add("price", values(5))
        hTable.Add("quantity", values(6))
        hTable.Add("report", values(7))

        If indx.HasValue Then
            CustomReportInitializer.MiscCosts.Insert(iRowIndex, hTable)
        Else
            CustomReportInitializer.MiscCosts.Add(hTable)
        End If

        ' Update the ProjectData immediately so that we are sure that the items are saved
        If CurrentProjectData IsNot Nothing Then
            ' The project-data entry also stores the guid, unlike the MiscCosts entry, and it is
            ' always appended, even when the grid row was inserted at indx.
            Dim LocalHTable As New Hashtable
            LocalHTable.Item("guid") = values(8)
            LocalHTable.Item("name") = values(0)
            LocalHTable.Item("partno") = values(1)
            LocalHTable.Item("eqtype") = values(2)
            LocalHTable.Item("unit") = values(4)
            LocalHTable.Item("price") = values(5)
            LocalHTable.Item("quantity") = values(6)
            LocalHTable.Item("report") = values(7)
            CurrentProjectData.GetMiscCostLocalItems().Add(LocalHTable)
        End If

        Return iRowIndex
    End Function
#End Region

End Class
