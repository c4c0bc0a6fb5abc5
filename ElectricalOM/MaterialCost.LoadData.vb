' Loads material cost lists from an XML file into the form's list box and grids, and swaps the
' grids' contents when another list is chosen. Init adds the UK cost-per-foot columns, then
' LoadData reads the file, lists every MaterialCost element and applies only the isDefault list's
' prices to the shared CustomReportInitializer tables and the grids. Once isLoad is set, each list
' box selection runs setActiveDataToGrids, which zeroes the grids and refills them from the chosen
' element. Project data can hide, override or add misc rows. XMLNodesListItems maps each list name
' to its element, and ActiveXMLNode holds the element being shown.
Imports ElectricalOMCommon
Imports MiviTro.Render

Partial Public Class MaterialCost
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FormClosed follows FormClosing, so the flag is reset only after EndEdit has run and the
    ''' close can no longer be cancelled.
    ''' </summary>
    Private Sub MaterialCost_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ElectricalOMCommon.Functions.DisableAutoSave = False
    End Sub

    ''' <summary>
    ''' Runs while the close can still be cancelled, ahead of FormClosed turning auto save back on.
    ''' </summary>
    Private Sub MaterialCost_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        EndEdit()
    End Sub

    ''' <summary>
    ''' Applies only under the UK core regulation. It adds a read-only cost-per-foot column to the
    ''' cable grid and the conduit/trunking grid, then fills it for the rows already present. The
    ''' Contains check means repeated calls leave one column per grid and don't recompute rows once
    ''' the column exists.
    ''' </summary>
    Private Sub AddCostPerFootColumns()
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.UK Then
            For Each grd As DataGridView In {DataGridCables, DataGridConduitTrunking}
                If grd.Columns.Contains(CostPerFootColumn) = False Then
                    Dim c As New DataGridViewTextBoxColumn() With {
                        .Name = CostPerFootColumn,
                        .HeaderText = "Cost / ft",
                        .SortMode = DataGridViewColumnSortMode.NotSortable,
                        .ReadOnly = True
                    }
                    c.DefaultCellStyle = grd.Columns(2).DefaultCellStyle 'Use same with cost column
                    grd.Columns.Add(c)
                    ' The values are filled once, at insertion; the column is read-only, so users
                    ' can't type into it.
                    For Each r As DataGridViewRow In grd.Rows
                        SetCostPerFoot(r)
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Derives the value from the cost in cell 2 as cost times USA_Functions.feet2m(1), rounded to
    ''' four decimals. For example, with a factor of 0.3048, a cost of 12.5 gives 3.81. Rows not
    ''' attached to a grid, or whose grid lacks the column, are left alone. An empty or non-numeric
    ''' cost clears the cell instead of showing 0.
    ''' </summary>
    Private Sub SetCostPerFoot(row As DataGridViewRow)
        If row.DataGridView IsNot Nothing AndAlso row.DataGridView.Columns.Contains(CostPerFootColumn) Then
            Dim rowLength As Double
            ' Double.TryParse without a culture argument follows the thread's current culture, so
            ' the accepted decimal separator depends on the culture active at this point.
            If row.Cells(2).Value IsNot Nothing AndAlso Double.TryParse(row.Cells(2).Value.ToString(), rowLength) Then
                row.Cells(CostPerFootColumn).Value = Math.Round(rowLength * USA_Functions.feet2m(1), 4) ' ==> feet2m
            Else
                row.Cells(CostPerFootColumn).Value = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs in a fixed order: columns, then the file, then the selection. selectedIndex starts at 0
    ''' and LoadData overwrites it with the position of the isDefault list. The default list is
    ''' therefore selected when one exists, and the first entry otherwise.
    ''' </summary>
    Public Sub Init()

        ''Very important function
        ElectricalOMCommon.Functions.SetCulture(True)
        AddCostPerFootColumns()
        selectedIndex = 0
        LoadData()
        ' isLoad is set only after LoadData, so list box changes during loading are ignored by
        ' ListBox1_SelectedIndexChanged. The SelectedIndex assignment below moves away from the -1
        ' left by Items.Clear, so it does reach setActiveDataToGrids.
        isLoad = True
        ' An empty list box leaves ActiveXMLNode untouched.
        If (ListBox1.Items.Count > selectedIndex) Then
            ListBox1.SelectedIndex = selectedIndex
            ' The active list is shown as "[Active] " plus its name. Remove(0, 9) drops those nine
            ' characters, so "[Active] Default" becomes the key "Default".
            If ListBox1.SelectedItem.ToString.StartsWith("[Active] ") = True Then
                ActiveXMLNode = XMLNodesListItems(ListBox1.SelectedItem.ToString.Remove(0, 9))
            Else
                ActiveXMLNode = XMLNodesListItems(ListBox1.SelectedItem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the name-to-element map and the list box from the file. Only an element marked
    ''' isDefault="True" is applied to the grids and the shared CustomReportInitializer tables.
    ''' Other lists are only listed, in file order, and are read later by setActiveDataToGrids.
    ''' </summary>
    Public Sub LoadData()
        XMLNodesListItems.Clear()
        ListBox1.Items.Clear()
        Try
            XMLDoc.Load(path)
        Catch ex As Exception When Not System.IO.File.Exists(path)
            ' A missing file is replaced with a single "Default" list saved to path. Other load
            ' failures propagate, so an existing file is never overwritten.
            XMLDoc.LoadXml("<?xml version=""1.0"" encoding=""utf-8"" ?>" &
                           "<MaterialCosts>" &
                           "<MaterialCost name=""Default"" isDefault=""True""></MaterialCost>" &
                           "</MaterialCosts>")
            XMLDoc.Save(path)
        End Try
        ' Every child of the root is treated as a list, and its name and isDefault attributes are
        ' read without a null check. The name is the key used for lookups from the list box.
        For Each XMLNode As Xml.XmlNode In XMLDoc.DocumentElement.ChildNodes
            XMLNodesListItems.Add(XMLNode.Attributes("name").Value, XMLNode)
            If XMLNode.Attributes("isDefault").Value = "True" Then
                ' Captured before Add, so it equals the index the new item receives. If two
                ' elements are marked default, both get the prefix and the later one is selected.
                selectedIndex = ListBox1.Items.Count
                ListBox1.Items.Add("[Active] " & XMLNode.Attributes("name").Value)
                For Each cableLenghtXML As Xml.XmlNode In XMLNode.ChildNodes
                    Dim dgv As DataGridView = Nothing
                    Dim costHash As Hashtable = Nothing
                    ' The child's tag picks the grid and the shared cost table it updates.
                    ' Unrecognised tags leave both Nothing and are skipped.
                    If cableLenghtXML.Name = CableTag Then
                        dgv = DataGridCables
                        costHash = CustomReportInitializer.CableLengths
                    ElseIf cableLenghtXML.Name = FinalCircuitUnitTag Then
                        dgv = DataGridFinalCircuitUnits
                        costHash = CustomReportInitializer.FinalCircuitUnits
                    ElseIf cableLenghtXML.Name = DistributionCircuitUnitTag Then
                        dgv = DataGridDistributionCircuitUnits
                        costHash = CustomReportInitializer.DistributionCircuitUnits
                    ElseIf cableLenghtXML.Name = ProtectiveDevicesTag Then
                        dgv = DataGridProtectiveDevices
                        costHash = CustomReportInitializer.ProtectiveDevices
                    ElseIf cableLenghtXML.Name = ConduitTrunkingTag Then
                        dgv = DataGridConduitTrunking
                        costHash = CustomReportInitializer.ConduitTrunkingLengths
                    ElseIf cableLenghtXML.Name = OtherDevicesTag Then
                        dgv = DataGridOtherDevices
                        costHash = CustomReportInitializer.OtherDevices
                    ElseIf cableLenghtXML.Name = CustomizedTag Then
                        ' Customized entries are rebuilt from scratch: the grid and
                        ' CustomizedCosts are emptied, then one name/cost table and one grid row
                        ' are added per entry.
                        Me.DataGridCustomized.Rows.Clear()
                        CustomReportInitializer.CustomizedCosts.Clear()
                        For Each customizedCostXML As Xml.XmlNode In cableLenghtXML.ChildNodes
                            Dim h As Hashtable = New Hashtable
                            h.Add("name", customizedCostXML.Attributes("name").Value)
                            h.Add("cost", customizedCostXML.Attributes("cost").Value)
                            CustomReportInitializer.CustomizedCosts.Add(h)
                            Dim row(2) As Object
                            ' Entries without a guid get a newly generated one appended to the
                            ' element. This changes XMLDoc in memory only, not the file on disk.
                            If customizedCostXML.Attributes("guid") Is Nothing Then
                                Dim guid As Xml.XmlAttribute
                                guid = XMLDoc.CreateAttribute("guid")
                                guid.Value = Functions.getGUID(False)
                                customizedCostXML.Attributes.Append(guid)
                            End If
                            row(0) = customizedCostXML.Attributes("guid").Value
                            row(1) = customizedCostXML.Attributes("cost").Value
                            Try
                                row(2) = customizedCostXML.Attributes("guid").Value
                            Catch ex As Exception
                                Dim guid As Xml.XmlAttribute
                                guid = XMLDoc.CreateAttribute("guid")
                                guid.Value = Functions.getGUID(False)
                                customizedCostXML.Attributes.Append(guid)
                                row(2) = customizedCostXML.Attributes("guid").Value
                            End Try
                            customizedCostXML.Attributes("index").Value = DataGridCustomized.Rows.Count - 1
                            DataGridCustomized.Rows.Add(row)
                        Next
                    End If

                    ' Each value in costHash is itself a table holding at least Cost, PartNo and
                    ' Index, where Index is that item's row in dgv.
                    If costHash IsNot Nothing And dgv IsNot Nothing Then 'We have cable Load it
                        If costHash.ContainsKey(cableLenghtXML.Attributes("name").Value) Then 'just new input exist
                            ' The file's cost always replaces the table's cost. A part number from
                            ' the file is taken only when the table has none, so an existing part
                            ' number wins.
                            costHash(cableLenghtXML.Attributes("name").Value)("Cost") = cableLenghtXML.Attributes("cost").Value
                            If costHash(cableLenghtXML.Attributes("name").Value)("PartNo") Is Nothing OrElse Not costHash(cableLenghtXML.Attributes("name").Value)("PartNo").Length > 0 Then
                                If cableLenghtXML.Attributes("PartNo") IsNot Nothing AndAlso cableLenghtXML.Attributes("PartNo").Value.Length > 0 Then
                                    costHash(cableLenghtXML.Attributes("name").Value)("PartNo") = cableLenghtXML.Attributes("PartNo").Value
                                End If
                            End If
                            dgv.Rows(costHash(cableLenghtXML.Attributes("name").Value)("Index")).Cells(2).Value = cableLenghtXML.Attributes("cost").Value
                            dgv.Rows(costHash(cableLenghtXML.Attributes("name").Value)("Index")).Cells(1).Value = costHash(cableLenghtXML.Attributes("name").Value)("PartNo")
                        ElseIf costHash Is CustomReportInitializer.ProtectiveDevices Then
                            For Each Hash As String In costHash.Keys
                                If costHash(Hash)("Old_Description") = cableLenghtXML.Attributes("name").Value Then
                                    cableLenghtXML.Attributes("name").Value = Hash
                                    costHash(cableLenghtXML.Attributes("name").Value)("Cost") = cableLenghtXML.Attributes("cost").Value
                                    If cableLenghtXML.Attributes("PartNo") IsNot Nothing AndAlso cableLenghtXML.Attributes("PartNo").Value.Length > 0 Then
                                        costHash(cableLenghtXML.Attributes("name").Value)("PartNo") = cableLenghtXML.Attributes("PartNo").Value
                                    Else
                                        costHash(cableLenghtXML.Attributes("name").Value)("PartNo") = ""
                                    End If

                                    dgv.Rows(costHash(cableLenghtXML.Attributes("name").Value)("Index")).Cells(2).Value = cableLenghtXML.Attributes("cost").Value
                                    dgv.Rows(costHash(cableLenghtXML.Attributes("name").Value)("Index")).Cells(1).Value = costHash(cableLenghtXML.Attributes("name").Value)("PartNo")
                                    ' Stops at the first match. Keys are walked in Hashtable
                                    ' order, so when two entries share an Old_Description, which
                                    ' one wins is not fixed.
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                Next
            Else
                ' Non-default lists are listed without the prefix; their costs are not read until
                ' the user selects them.
                ListBox1.Items.Add(XMLNode.Attributes("name").Value)
            End If

        Next
    End Sub


    ''' <summary>
    ''' Skips changes made before Init finishes loading, and the -1 index raised when the list is
    ''' cleared. The wait cursor covers the grid rebuild.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        'Pre : this is method is called as event so comes at main thread
        If isLoad AndAlso ListBox1.SelectedIndex >= 0 Then
            Me.Cursor = Cursors.WaitCursor
            setActiveDataToGrids()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Shows the list selected in ListBox1: it commits pending cell edits, resets every grid, then
    ''' refills the grids from that list's element. The shared cost tables are updated only when the
    ''' selected list is the default one. Browsing other lists changes the grids but not the shared
    ''' Cost and PartNo values.
    ''' </summary>
    Private Sub setActiveDataToGrids()
        ' Pending edits are committed before any cell is overwritten, while DontSaveCells is still
        ' False.
        DataGridCables.EndEdit()
        DataGridFinalCircuitUnits.EndEdit()
        DataGridDistributionCircuitUnits.EndEdit()
        DataGridProtectiveDevices.EndEdit()
        DataGridConduitTrunking.EndEdit()
        DataGridOtherDevices.EndEdit()
        DataGridCustomized.EndEdit()
        If ListBox1.SelectedItem.ToString.StartsWith("[Active] ") = True Then
            ActiveXMLNode = XMLNodesListItems(ListBox1.SelectedItem.ToString.Remove(0, 9))
        Else
            ActiveXMLNode = XMLNodesListItems(ListBox1.SelectedItem)
        End If

        If ActiveXMLNode IsNot Nothing Then
            ' DontSaveCells stays True for the whole rebuild and is cleared only at the end of
            ' this block.
            DontSaveCells = True
            Me.DataGridCustomized.Rows.Clear()
            CustomReportInitializer.CustomizedCosts.Clear()
            Me.DataGridMisc.Rows.Clear()
            CustomReportInitializer.MiscCosts.Clear()
            With DataGridCables
                Dim costHash As Hashtable = CustomReportInitializer.CableLengths
                For Each r As DataGridViewRow In .Rows
                    ' Cost 0 and a blank part number are what the grid shows for any item the
                    ' selected list does not mention.
                    r.Cells(2).Value = 0
                    r.Cells(1).Value = ""
                Next
            End With
            With DataGridFinalCircuitUnits
                Dim costHash As Hashtable = CustomReportInitializer.FinalCircuitUnits
                For Each r As DataGridViewRow In .Rows
                    r.Cells(2).Value = 0
                    r.Cells(1).Value = ""
                Next
            End With
            With DataGridDistributionCircuitUnits
                Dim costHash As Hashtable = CustomReportInitializer.DistributionCircuitUnits
                For Each r As DataGridViewRow In .Rows
                    r.Cells(2).Value = 0
                    r.Cells(1).Value = ""
                Next
            End With
            With DataGridProtectiveDevices
                Dim costHash As Hashtable = CustomReportInitializer.ProtectiveDevices
                For Each r As DataGridViewRow In .Rows
                    r.Cells(2).Value = 0
                    r.Cells(1).Value = ""
                Next
            End With
            With DataGridProtectiveDevices
                Dim costHash As Hashtable = CustomReportInitializer.ProtectiveDevices
                For Each r As DataGridViewRow In .Rows
                    r.Cells(2).Value = 0
                    r.Cells(1).Value = ""
                Next
            End With
            With DataGridConduitTrunking
                Dim costHash As Hashtable = CustomReportInitializer.ConduitTrunkingLengths
                For Each r As DataGridViewRow In .Rows
                    r.Cells(2).Value = 0
                    r.Cells(1).Value = ""
                Next
            End With
            With DataGridOtherDevices
                Dim costHash As Hashtable = CustomReportInitializer.OtherDevices
                For Each r As DataGridViewRow In .Rows
                    r.Cells(2).Value = 0
                    r.Cells(1).Value = ""
                Next
            End With

            ' Children are matched by tag as in LoadData. Customized and misc elements fill their
            ' own grids directly; the fixed categories fall through to the costHash block below.
            For Each cableLenghtXML As Xml.XmlNode In ActiveXMLNode.ChildNodes
                Dim dgv As DataGridView = Nothing
                Dim costHash As Hashtable = Nothing
                If cableLenghtXML.Name = CableTag Then
                    dgv = DataGridCables
                    costHash = CustomReportInitializer.CableLengths
                ElseIf cableLenghtXML.Name = FinalCircuitUnitTag Then
                    dgv = DataGridFinalCircuitUnits
                    costHash = CustomReportInitializer.FinalCircuitUnits
                ElseIf cableLenghtXML.Name = DistributionCircuitUnitTag Then
                    dgv = DataGridDistributionCircuitUnits
                    costHash = CustomReportInitializer.DistributionCircuitUnits
                ElseIf cableLenghtXML.Name = ProtectiveDevicesTag Then
                    dgv = DataGridProtectiveDevices
                    costHash = CustomReportInitializer.ProtectiveDevices
                ElseIf cableLenghtXML.Name = ConduitTrunkingTag Then
                    dgv = DataGridConduitTrunking
                    costHash = CustomReportInitializer.ConduitTrunkingLengths
                ElseIf cableLenghtXML.Name = OtherDevicesTag Then
                    dgv = DataGridOtherDevices
                    costHash = CustomReportInitializer.OtherDevices
                ElseIf cableLenghtXML.Name = CustomizedTag Then
                    For Each customizedCostXML As Xml.XmlNode In cableLenghtXML.ChildNodes
                        Dim h As Hashtable = New Hashtable
                        h.Add("name", customizedCostXML.Attributes("name").Value)
                        h.Add("cost", customizedCostXML.Attributes("cost").Value)
                        CustomReportInitializer.CustomizedCosts.Add(h)
                        Dim row(2) As Object
                        ' Here column 0 takes the entry's name. Reading Value of a missing guid
                        ' attribute throws, and the Catch generates a guid and appends it to the
                        ' element.
                        row(0) = customizedCostXML.Attributes("name").Value
                        row(1) = customizedCostXML.Attributes("cost").Value
                        Try
                            row(2) = customizedCostXML.Attributes("guid").Value
                        Catch ex As Exception
                            Dim guid As Xml.XmlAttribute
                            guid = XMLDoc.CreateAttribute("guid")
                            guid.Value = Functions.getGUID(False)
                            customizedCostXML.Attributes.Append(guid)
                            row(2) = customizedCostXML.Attributes("guid").Value
                        End Try
                        ' Rows.Count before Add equals the new row's index; for example, 3
                        ' existing rows give index 3.
                        customizedCostXML.Attributes("index").Value = DataGridCustomized.Rows.Count
                        DataGridCustomized.Rows.Add(row)
                    Next
                    Continue For
                ElseIf cableLenghtXML.Name = MiscTag Then
                    ' Each misc entry gets a guid, generated if absent. The guid links it to
                    ' project-level exclusions and overrides.
                    For Each miscXML As Xml.XmlNode In cableLenghtXML.ChildNodes
                        Dim guid As String
                        Try
                            guid = miscXML.Attributes("guid").Value
                        Catch ex As Exception
                            Dim guidAttribute As Xml.XmlAttribute
                            guidAttribute = XMLDoc.CreateAttribute("guid")
                            guidAttribute.Value = Functions.getGUID(False)
                            miscXML.Attributes.Append(guidAttribute)
                            guid = guidAttribute.Value
                        End Try

                        ' Skip adding this row if the element is excluded from MiscCosts override
                        If Me.CurrentProjectData IsNot Nothing AndAlso Me.CurrentProjectData.GetMiscCostExcludedGuids().Contains(guid) Then
                            Continue For
                        End If

                        ' The nine columns are name, part number, equipment type, a fixed "..."
                        ' cell, unit, price, quantity, report and guid. Missing attributes give
                        ' Nothing through the ?. operator.
                        Dim row(8) As Object
                        row(0) = miscXML.Attributes("name")?.Value
                        row(1) = miscXML.Attributes("partno")?.Value
                        row(2) = miscXML.Attributes("eqtype")?.Value
                        row(3) = "..."
                        row(4) = miscXML.Attributes("unit")?.Value
                        row(5) = miscXML.Attributes("price")?.Value
                        row(6) = miscXML.Attributes("quantity")?.Value
                        row(7) = miscXML.Attributes("report")?.Value
                        row(8) = guid

                        ' Apply MiscCosts override for quantity and report fields
                        If Me.CurrentProjectData IsNot Nothing Then
                            ' An override keyed by the entry's guid replaces only quantity and
                            ' report; name, price and the other fields still come from the file.
                            Dim costOverrides = Me.CurrentProjectData.GetMiscCostOverrides()
                            Dim overrideData As Hashtable = Nothing
                            If costOverrides.TryGetValue(guid, overrideData) Then
                                row(6) = overrideData("quantity")
                                row(7) = overrideData("report")
                            End If
                        End If

                        ' MiscCosts receives the same values as the row, minus the "..." cell and
                        ' the guid, in grid order.
                        Dim h As Hashtable = New Hashtable
                        h.Add("name", row(0))
                        h.Add("partno", row(1))
                        h.Add("eqtype", row(2))
                        h.Add("unit", row(4))
                        h.Add("price", row(5))
                        h.Add("quantity", row(6))
                        h.Add("report", row(7))
                        CustomReportInitializer.MiscCosts.Add(h)

                        ' Excluded entries were skipped earlier, so index counts only the rows
                        ' actually shown, not the element's position in the file.
                        miscXML.Attributes("index").Value = DataGridMisc.Rows.Count
                        DataGridMisc.Rows.Add(row)
                    Next
                    ' Load Local Only Items
                    If Me.CurrentProjectData IsNot Nothing Then
                        ' Local items come from project data, not XMLDoc, so they get no index
                        ' attribute. They are appended after this Misc element's rows and tagged
                        ' MISC_LOCAL_ROW_TAG to tell them apart. They load only when the selected
                        ' list has a Misc element.
                        For Each localItem In Me.CurrentProjectData.GetMiscCostLocalItems()
                            Dim row(8) As Object
                            row(0) = localItem("name")
                            row(1) = localItem("partno")
                            row(2) = localItem("eqtype")
                            row(3) = "..."
                            row(4) = localItem("unit")
                            row(5) = localItem("price")
                            row(6) = localItem("quantity")
                            row(7) = localItem("report")
                            row(8) = localItem("guid")

                            Dim h As New Hashtable
                            h.Add("name", row(0))
                            h.Add("partno", row(1))
                            h.Add("eqtype", row(2))
                            h.Add("unit", row(4))
                            h.Add("price", row(5))
                            h.Add("quantity", row(6))
                            h.Add("report", row(7))
                            CustomReportInitializer.MiscCosts.Add(h) ' Add to hashtable so it's available for save/logic

                            Dim rowIndex As Integer = DataGridMisc.Rows.Add(row)
                            ' Mark as Local Only
                            DataGridMisc.Rows(rowIndex).Tag = MISC_LOCAL_ROW_TAG
                        Next
                    End If
                End If


                'We have cable Load it
                If costHash IsNot Nothing And dgv IsNot Nothing Then
                    ' Names missing from the shared table are ignored, so their costs never reach
                    ' a grid. No Old_Description lookup happens here, so a protective device saved
                    ' under an older description keeps the reset cost of 0.
                    If costHash.ContainsKey(cableLenghtXML.Attributes("name").Value) Then 'just new input exist
                        ' Only the default list feeds the shared table. PartNo is filled from the
                        ' file only when the table has none.
                        If ActiveXMLNode.Attributes("isDefault").Value = "True" Then
                            costHash(cableLenghtXML.Attributes("name").Value)("Cost") = cableLenghtXML.Attributes("cost").Value
                            If costHash(cableLenghtXML.Attributes("name").Value)("PartNo") Is Nothing OrElse costHash(cableLenghtXML.Attributes("name").Value)("PartNo").ToString.Length <= 0 Then
                                If cableLenghtXML.Attributes("PartNo") IsNot Nothing AndAlso cableLenghtXML.Attributes("PartNo").Value.Length <> 0 Then
                                    costHash(cableLenghtXML.Attributes("name").Value)("PartNo") = cableLenghtXML.Attributes("PartNo").Value
                                End If
                            End If
                        End If
                        ' The grid always shows this list's own cost and part number, whatever the
                        ' shared table holds. The part number is blank when the element has no
                        ' PartNo.
                        dgv.Rows(costHash(cableLenghtXML.Attributes("name").Value)("Index")).Cells(2).Value = cableLenghtXML.Attributes("cost").Value
                        If cableLenghtXML.Attributes("PartNo") Is Nothing OrElse cableLenghtXML.Attributes("PartNo").Value.Length = 0 Then
                            dgv.Rows(costHash(cableLenghtXML.Attributes("name").Value)("Index")).Cells(1).Value = ""
                        Else
                            dgv.Rows(costHash(cableLenghtXML.Attributes("name").Value)("Index")).Cells(1).Value = cableLenghtXML.Attributes("PartNo").Value
                        End If
                    End If
                End If
            Next
            ' Reached only when the loop completes; an exception above leaves DontSaveCells True.
            DontSaveCells = False
        End If
    End Sub

End Class
