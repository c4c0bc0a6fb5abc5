' Writes edits from the cost grids back into the active cost list's XML and saves the file after
' each stored change. The customized and misc grids update their index-aligned in-memory lists and
' find their XML element through _find_guid_node, using a guid held in a grid cell. The other
' grids keep one element per name directly under ActiveXMLNode, and one is created when the name
' is missing. For those per-name grids, the shared CustomReportInitializer tables change only when
' the active list has isDefault "True".
Imports System.Xml

Partial Public Class MaterialCost

    ''' <summary>
    ''' Stores an edited cost or part number in the active list (and, for the default list, in the
    ''' shared cost tables), then saves the list file. Nothing is stored while the grids are being
    ''' filled (DontSaveCells) or before a list is active.
    ''' </summary>
    Private Sub DataGridCost_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridCables.CellValueChanged, DataGridConduitTrunking.CellValueChanged,
        DataGridDistributionCircuitUnits.CellValueChanged, DataGridFinalCircuitUnits.CellValueChanged, DataGridOtherDevices.CellValueChanged, DataGridProtectiveDevices.CellValueChanged,
        DataGridCustomized.CellValueChanged, DataGridMisc.CellValueChanged
        ' A negative row index means the change is not in a data row.
        If DontSaveCells OrElse Not isLoad OrElse ActiveXMLNode Is Nothing OrElse e.RowIndex < 0 Then Exit Sub
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        Dim row As DataGridViewRow = dgv.Rows(e.RowIndex)
        If sender Is DataGridCustomized Then
            ' CustomizedCosts is index-aligned with the grid rows, so this check keeps the update
            ' in range. A row past its count still has its XML element updated below.
            If e.RowIndex < CustomReportInitializer.CustomizedCosts.Count Then
                CustomReportInitializer.CustomizedCosts(e.RowIndex)("name") = row.Cells(0).Value
                CustomReportInitializer.CustomizedCosts(e.RowIndex)("cost") = row.Cells(1).Value
            End If
            ' Cell 2 holds the row's guid, so the element is found even after rows are reordered.
            Dim node As XmlElement = _find_guid_node(CustomizedTag, row.Cells(2).Value)
            If node IsNot Nothing Then
                node.SetAttribute("name", CStr(row.Cells(0).Value))
                node.SetAttribute("cost", CStr(row.Cells(1).Value))
            End If
        ElseIf sender Is DataGridMisc Then
            If e.RowIndex < CustomReportInitializer.MiscCosts.Count Then
                Dim h As Hashtable = CustomReportInitializer.MiscCosts(e.RowIndex)
                ' Column 3 maps to Nothing, so edits in it are not stored in MiscCosts. For
                ' example, an edit in column 5 sets h("price").
                Dim names() As String = {"name", "partno", "eqtype", Nothing, "unit", "price", "quantity", "report"}
                If e.ColumnIndex < names.Length AndAlso names(e.ColumnIndex) IsNot Nothing Then h(names(e.ColumnIndex)) = row.Cells(e.ColumnIndex).Value
            End If
            ' Project-local rows are not in the list file.
            If row.Tag IsNot Nothing AndAlso row.Tag.Equals(MISC_LOCAL_ROW_TAG) Then Exit Sub
            ' Cell 8 holds the guid of a misc row.
            Dim node As XmlElement = _find_guid_node(MiscTag, row.Cells(8).Value)
            If node IsNot Nothing Then
                ' All data columns except 3 are rewritten, not just the edited one. A Nothing cell
                ' is written as an empty string.
                For Each c As Integer In {0, 1, 2, 4, 5, 6, 7}
                    Dim attr As String = {"name", "partno", "eqtype", "", "unit", "price", "quantity", "report"}(c)
                    node.SetAttribute(attr, If(row.Cells(c).Value Is Nothing, "", row.Cells(c).Value.ToString))
                Next
            End If
        Else
            ' Only part number (column 1) and cost (column 2) edits are stored; column 0 is the
            ' name used as the key.
            If e.ColumnIndex <> 1 AndAlso e.ColumnIndex <> 2 Then Exit Sub
            Dim tag As String = Nothing
            Dim costHash As Hashtable = Nothing
            If sender Is DataGridCables Then
                tag = CableTag : costHash = CustomReportInitializer.CableLengths
            ElseIf sender Is DataGridFinalCircuitUnits Then
                tag = FinalCircuitUnitTag : costHash = CustomReportInitializer.FinalCircuitUnits
            ElseIf sender Is DataGridDistributionCircuitUnits Then
                tag = DistributionCircuitUnitTag : costHash = CustomReportInitializer.DistributionCircuitUnits
            ElseIf sender Is DataGridProtectiveDevices Then
                tag = ProtectiveDevicesTag : costHash = CustomReportInitializer.ProtectiveDevices
            ElseIf sender Is DataGridConduitTrunking Then
                tag = ConduitTrunkingTag : costHash = CustomReportInitializer.ConduitTrunkingLengths
            ElseIf sender Is DataGridOtherDevices Then
                tag = OtherDevicesTag : costHash = CustomReportInitializer.OtherDevices
            End If
            Dim key As String = If(row.Cells(0).Value Is Nothing, "", row.Cells(0).Value.ToString)
            ' A row with no name has no key, so nothing is stored.
            If key = "" Then Exit Sub
            ' An empty cost cell is stored as "0".
            Dim cost As String = If(row.Cells(2).Value Is Nothing, "0", row.Cells(2).Value.ToString)
            Dim partNo As String = If(row.Cells(1).Value Is Nothing, "", row.Cells(1).Value.ToString)
            Dim node As XmlElement = Nothing
            ' The first child with this grid's tag and a matching name attribute is reused.
            For Each n As XmlNode In ActiveXMLNode.ChildNodes
                If n.Name = tag AndAlso n.Attributes("name") IsNot Nothing AndAlso n.Attributes("name").Value = key Then node = n : Exit For
            Next
            If node Is Nothing Then
                node = XMLDoc.CreateElement(tag)
                node.SetAttribute("name", key)
                ActiveXMLNode.AppendChild(node)
            End If
            node.SetAttribute("cost", cost)
            node.SetAttribute("PartNo", partNo)
            ' Shared tables only change for names they already hold; new names go to the XML
            ' alone.
            If ActiveXMLNode.Attributes("isDefault") IsNot Nothing AndAlso ActiveXMLNode.Attributes("isDefault").Value = "True" AndAlso costHash.ContainsKey(key) Then
                costHash(key)("Cost") = cost
                costHash(key)("PartNo") = partNo
            End If
            If e.ColumnIndex = 2 Then SetCostPerFoot(row)
        End If
        XMLDoc.Save(path)
    End Sub

    ''' <summary>
    ''' Searches two levels: children of ActiveXMLNode named tag act as containers, and their
    ''' children are compared by guid attribute as text. Returns Nothing for a Nothing guid or when
    ''' nothing matches.
    ''' </summary>
    Private Function _find_guid_node(tag As String, guid As Object) As XmlElement
        If guid Is Nothing Then Return Nothing
        For Each n As XmlNode In ActiveXMLNode.ChildNodes
            If n.Name <> tag Then Continue For
            For Each c As XmlNode In n.ChildNodes
                If c.Attributes IsNot Nothing AndAlso c.Attributes("guid") IsNot Nothing AndAlso c.Attributes("guid").Value = guid.ToString Then Return c
            Next
        Next
        Return Nothing
    End Function

End Class
