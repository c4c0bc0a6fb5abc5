' Lets the user pick upstream and downstream device families of one manufacturer, build a grid
' with one column per upstream family and one row per downstream family, and save the positive
' cells into an XML cascading table. Load fills both pick lists and Famelies in one loop, so an
' index in either list is the same position in Famelies. The add and remove buttons keep Ups and
' Downs parallel to ListBoxUp and ListBoxDown, and the table button snapshots them into FameliesUp
' and FameliesDown, which the save walks against the grid by index. Button1 reads the saved XML
' back into a second grid for one upstream family, and Button2 merges missing downstream entries
' from a second XML file into it. Manufacture must be set before the form loads, because Load
' reads its elements.
Imports System.IO

Public Class CascadingGroupEditor
    ''' <summary>
    ''' Upstream families in the same order as the ListBoxUp entries, so index n in one is index n
    ''' in the other.
    ''' </summary>
    Friend Ups As New List(Of DeviceFamelyXBinder)
    Friend UpsIns As New List(Of DeviceInXBinder)
    Friend Downs As New List(Of DeviceFamelyXBinder)
    ''' <summary>
    ''' Every family of Manufacture, in the order Load adds them to both add lists.
    ''' </summary>
    Friend Famelies As New List(Of DeviceFamelyXBinder) ' Tutti
    Friend DeviceIns As New List(Of DeviceInXBinder)
    ''' <summary>
    ''' Must be set by the caller before Load; its Name selects the M element in the XML file.
    ''' </summary>
    Friend Manufacture As ManufactureXBinder


    ''' <summary>
    ''' Snapshots taken when the table is built; the save pairs grid columns and rows with these, so
    ''' editing Ups or Downs afterwards does not shift the saved pairs.
    ''' </summary>
    Friend FameliesUp As New List(Of DeviceFamelyXBinder)
    Friend FameliesDown As New List(Of DeviceFamelyXBinder)

    ''' <summary>
    ''' Row index of the context-menu copy source; -1 means nothing has been copied yet.
    ''' </summary>
    Private indexCopy As Integer = -1
    ''' <summary>
    ''' -1 means a whole row was copied; 0 or more means one cell, whose value is pasted into every
    ''' column.
    ''' </summary>
    Private indexColumnCopy As Integer = -1
    Public Sub New()
        InitializeComponent()
        DataGridViewControlHelper.CreateTopLeftHeaderCells(Me)
    End Sub

    Private Sub CascadingGroupEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetCulture(True)
        ' Each child of the manufacturer element is wrapped as a device type, and each of its
        ' families adds the same "Type - Name" text to both lists and the binder to Famelies,
        ' keeping the three in step.
        For Each dtx In Manufacture.x.Elements
            Dim dt As New DeviceTypeXBinder(dtx)
            For Each ams In dt.DeviceFamelyXBinders
                ListBoxUpAdd.Items.Add(ams.Type.ToString + " - " + ams.Name)
                ListBoxDownAdd.Items.Add(ams.Type.ToString + " - " + ams.Name)
                Famelies.Add(ams)
            Next
        Next

        ' Both lists are filled by the same loop, so they are empty together; the form then closes
        ' with Cancel.
        If ListBoxUpAdd.Items.Count = 0 Or ListBoxDownAdd.Items.Count = 0 Then
            MessageBox.Show("No items")
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Appends the Famelies instance itself, not a copy, at the same position as the new list
    ''' entry; selecting a family twice adds it twice and later gives two columns.
    ''' </summary>
    Private Sub ButtonAddUp_Click(sender As Object, e As EventArgs) Handles ButtonAddUp.Click
        For Each index As Integer In ListBoxUpAdd.SelectedIndices
            ListBoxUp.Items.Add(ListBoxUpAdd.Items(index))
            Ups.Add(Famelies.Item(index))
        Next
    End Sub


    ''' <summary>
    ''' Texts and binders are collected before anything is removed, because removing inside the
    ''' SelectedIndices loop would shift the indices still to be read. Example: items A, B, C with 0
    ''' and 2 selected collect A and C, leaving B at index 0 in both the list and Ups.
    ''' </summary>
    Private Sub ButtonRemoveUp_Click(sender As Object, e As EventArgs) Handles ButtonRemoveUp.Click
        Dim l As New List(Of String)
        Dim lFameley As New List(Of DeviceFamelyXBinder)
        Dim index As Integer

        For Each index In ListBoxUp.SelectedIndices
            l.Add(ListBoxUp.Items(index))
            lFameley.Add(Ups(index))
        Next


        For Each s As String In l
            ListBoxUp.Items.Remove(s)
        Next
        For Each fameley In lFameley
            Ups.Remove(fameley)
        Next
    End Sub
    ''' <summary>
    ''' Unlike the upstream side, each Downs entry gets a fresh binder over the same element, so
    ''' range settings made later are held on this entry rather than on the Famelies instance.
    ''' </summary>
    Private Sub ButtonAddDown_Click(sender As Object, e As EventArgs) Handles ButtonAddDown.Click
        For Each index As Integer In ListBoxDownAdd.SelectedIndices
            ListBoxDown.Items.Add(ListBoxDownAdd.Items.Item(index).ToString)
            Downs.Add(New DeviceFamelyXBinder(Famelies(index).x))
        Next
    End Sub

    ''' <summary>
    ''' Same collect-then-remove pattern as the upstream remove, so ListBoxDown and Downs stay
    ''' index-aligned.
    ''' </summary>
    Private Sub ButtonRemDown_Click(sender As Object, e As EventArgs) Handles ButtonRemDown.Click
        Dim l As New List(Of String)
        Dim lFameley As New List(Of DeviceFamelyXBinder)
        Dim index As Integer

        For Each index In ListBoxDown.SelectedIndices
            l.Add(ListBoxDown.Items(index))
            lFameley.Add(Downs(index))
        Next


        For Each s As String In l
            ListBoxDown.Items.Remove(s)
        Next
        For Each fameley In lFameley
            Downs.Remove(fameley)
        Next
    End Sub

    ''' <summary>
    ''' Columns follow Ups and rows follow Downs. The save reads cell (iDown, iUp) using the
    ''' copies of both lists taken when the table was built.
    ''' </summary>
    Private Sub ButtonCreateTable_Click(sender As Object, e As EventArgs) Handles ButtonCreateTable.Click
        ' Copies are taken so the save later reads the same order the grid was built from.
        FameliesUp.Clear()
        FameliesDown.Clear()
        For Each d In Ups
            FameliesUp.Add(d)
        Next
        For Each d In Downs
            FameliesDown.Add(d)
        Next

        dg.Rows.Clear()
        dg.Columns.Clear()

        Dim iCu As New List(Of Double)
        For Each column In FameliesUp
            ' The column key is the family Id and the header text is its Name.
            dg.Columns.Add(column.Id, column.Name)
            ' With CheckBoxUpkA checked, every cell of a column starts at the ICU of that family's
            ' first DeviceIn; otherwise at 0, which the save skips. Example: upstream families
            ' with ICU 6 and 10 give every row the values 6 and 10.
            If CheckBoxUpkA.Checked Then
                iCu.Add(column.DeviceInXBinders.Item(0).getICU)
            Else
                iCu.Add(0)
            End If
        Next

        For Each row In FameliesDown
            ' VB array bounds are upper bounds, so this holds Columns.Count + 1 slots; only the
            ' first Columns.Count are filled.
            Dim values(dg.Columns.Count) As Object

            For i As Integer = 0 To dg.Columns.Count - 1
                values(i) = iCu.Item(i)
            Next

            Dim index As Integer = dg.Rows.Add(values)
            dg.Rows(index).HeaderCell.Value = row.NameForCascading
        Next
    End Sub

    ''' <summary>
    ''' Resets the column index so the paste copies column by column; when no row is selected,
    ''' indexCopy keeps its earlier value.
    ''' </summary>
    Private Sub CopyToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem1.Click
        indexColumnCopy = -1
        If dg.SelectedRows.Count > 0 Then
            indexCopy = (dg.SelectedRows(0).Index)
        End If

    End Sub

    Private Sub CopyCellToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyCellToolStripMenuItem.Click
        If dg.SelectedCells.Count > 0 Then
            indexCopy = (dg.SelectedCells(0).RowIndex)
            indexColumnCopy = (dg.SelectedCells(0).ColumnIndex)
        End If
    End Sub
    ''' <summary>
    ''' The bound check covers a table rebuilt smaller after the copy. Example: copying cell (row 2,
    ''' column 1) holding 16 and pasting into rows 0 and 3 sets every cell of those rows to 16.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        If (indexCopy >= 0) AndAlso (indexCopy < dg.Rows.Count) Then
            For Each row As DataGridViewRow In dg.SelectedRows
                For i As Integer = 0 To dg.Columns.Count - 1
                    If indexColumnCopy >= 0 Then
                        row.Cells(i).Value = dg.Rows(indexCopy).Cells(indexColumnCopy).Value
                    Else
                        row.Cells(i).Value = dg.Rows(indexCopy).Cells(i).Value
                    End If

                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' The grid is found through the context menu's SourceControl, so the same item clears
    ''' whichever grid opened the menu; only rows are removed and columns stay.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem1.Click
        Dim menuItem = DirectCast(sender, ToolStripMenuItem)
        Dim menuStrip = DirectCast(menuItem.Owner, ContextMenuStrip)
        Dim grid = DirectCast(menuStrip.SourceControl, DataGridView)

        grid.Rows.Clear()
    End Sub

    Private Sub CopyClipboard(dgData As DataGridView)
        Dim content As DataObject = dgData.GetClipboardContent

        If content IsNot Nothing Then
            Clipboard.SetDataObject(content)
        End If

    End Sub

    Private Sub KeyPaste(sender As Object, e As KeyEventArgs) Handles dg.KeyDown
        ' Modifiers must equal Control exactly, so Ctrl+Shift+V does not paste.
        If e.KeyCode = Keys.V And e.Modifiers = Keys.Control Then
            PasteClipboardValue()
        End If

    End Sub

    Private Sub CopyToClipboard()
        Dim content As DataObject = dg.GetClipboardContent

        If content IsNot Nothing Then
            Clipboard.SetDataObject(content)
        End If

    End Sub

    ''' <summary>
    ''' Lays the clipboard text out from the top-left corner of the selection; cells past the grid
    ''' edge or not selected are skipped, but the row and column counters still advance. Example:
    ''' text "1&lt;Tab&gt;2&lt;LF&gt;3&lt;Tab&gt;4" starting at (row 1, column 1) targets (1,1),
    ''' (1,2), (2,1) and (2,2).
    ''' </summary>
    Private Sub PasteClipboardValue()
        If dg.SelectedCells.Count = 0 Then
            MessageBox.Show("Please select a cell", "Paste", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Cannot be Nothing here, since an empty selection has already returned.
        Dim startCell As DataGridViewCell = GetStartCell(dg)
        Dim dict As Dictionary(Of Integer, Dictionary(Of Integer, String)) = ClipBoardValues(Clipboard.GetText())

        Dim iRowIndex As Integer = startCell.RowIndex
        For Each rowKey As Integer In dict.Keys
            Dim icolIndex As Integer = startCell.ColumnIndex
            For Each cellKey As Integer In dict(rowKey).Keys
                If (icolIndex <= dg.Columns.Count - 1 AndAlso iRowIndex <= dg.Rows.Count - 1) Then
                    Dim cell As DataGridViewCell = dg(icolIndex, iRowIndex)
                    If cell.Selected = True Then
                        cell.Value = dict(rowKey)(cellKey)
                    End If
                End If
                icolIndex = icolIndex + 1
            Next
            iRowIndex = iRowIndex + 1
        Next
    End Sub
    ''' <summary>
    ''' Takes the lowest row and the lowest column independently, so the result need not be a
    ''' selected cell. Example: a selection of (row 2, column 0) and (row 0, column 3) yields (row
    ''' 0, column 0).
    ''' </summary>
    Private Function GetStartCell(dgView As DataGridView) As DataGridViewCell
        If dgView.SelectedCells.Count = 0 Then
            Return Nothing
        End If

        Dim rowIndex As Integer = dgView.Rows.Count - 1
        Dim colIndex As Integer = dgView.Columns.Count - 1

        For Each dgvCell As DataGridViewCell In dgView.SelectedCells
            If dgvCell.RowIndex < rowIndex Then
                rowIndex = dgvCell.RowIndex
            End If
            If dgvCell.ColumnIndex < colIndex Then
                colIndex = dgvCell.ColumnIndex
            End If
        Next

        Return dgView(colIndex, rowIndex)
    End Function

    Private Function ClipBoardValues(clipboardValue As String) As Dictionary(Of Integer, Dictionary(Of Integer, String))

        Dim copyValues As New Dictionary(Of Integer, Dictionary(Of Integer, String))
        ' Lines are split on LF only, so a CR before each LF stays on the last cell of its line,
        ' and a trailing LF adds a final line with one empty cell.
        Dim lines As String() = clipboardValue.Split(CType(ControlChars.Lf, Char))

        For ln As Integer = 0 To lines.Length - 1
            copyValues(ln) = New Dictionary(Of Integer, String)
            Dim lineContent As String() = lines(ln).Split(CType(ControlChars.Tab, Char))

            If lineContent.Length = 0 Then
                copyValues(ln)(0) = String.Empty
            Else
                For cl As Integer = 0 To lineContent.Length - 1
                    copyValues(ln)(cl) = lineContent(cl)
                Next
            End If
        Next

        Return copyValues
    End Function

    Private Sub dg_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellEndEdit
        If e.ColumnIndex < 0 Then Exit Sub

    End Sub

    ''' <summary>
    ''' Loads the XML file or starts a new one with a Cs root, then finds or creates the M element
    ''' for this manufacturer and a C element for each upstream family. Each positive cell writes a
    ''' CV element for the downstream family, with an R attribute saying whether it holds a range.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim filePath As String = "c:\tmp\c.xml"
        Dim d As XDocument
        If File.Exists(filePath) Then
            d = XDocument.Load(filePath)
        Else
            d = New XDocument
            d.Add(New XElement("Cs"))
        End If
        ' for each manufacture
        Dim xManufacture As XElement = Nothing
        For Each m In d.Root.Elements
            ' Every child of the root must carry an M attribute; a child without one throws here.
            If m.Attribute("M").Value = Manufacture.Name Then
                xManufacture = m
                Exit For
            End If
        Next
        If IsNothing(xManufacture) Then
            xManufacture = New XElement("M", New XAttribute("M", Manufacture.Name))
            d.Root.Add(xManufacture)
        End If

        ' loop up
        Dim iUp As Integer = 0
        For Each up In FameliesUp
            ' do we have the current up type
            ' if null create
            Dim xUpDevice As XElement = Nothing
            For Each c In xManufacture.Elements
                If c.Attribute("ID").Value = up.Id Then
                    xUpDevice = c
                    Exit For
                End If
            Next
            If IsNothing(xUpDevice) Then
                xUpDevice = New XElement("C", New XAttribute("ID", up.Id))
                xManufacture.Add(xUpDevice)
            End If
            ' for each down
            Dim iDown As Integer = 0
            ' Dichiarato dentro il for Next del ciclo degli 'up', prima e' al di fuori
            Dim h As New Dictionary(Of String, Boolean)
            For Each down In FameliesDown
                ' Only non-empty numeric values above zero are written; a blank or zero cell
                ' leaves any existing CV entry for that pair untouched.
                If Not IsNothing(dg.Rows.Item(iDown).Cells.Item(iUp).Value) _
                    AndAlso dg.Rows.Item(iDown).Cells.Item(iUp).Value.ToString.Length > 0 _
                        AndAlso IsNumeric(dg.Rows.Item(iDown).Cells.Item(iUp).Value) _
                            AndAlso CDbl(dg.Rows.Item(iDown).Cells.Item(iUp).Value) > 0 Then
                    Dim xDownDevice As XElement = Nothing
                    For Each c In xUpDevice.Elements
                        If c.Attribute("ID").Value = down.Id Then
                            xDownDevice = c
                            Exit For
                        End If
                    Next

                    If IsNothing(xDownDevice) Then 'test if null
                        xDownDevice = New XElement("CV", New XAttribute("ID", down.Id), New XAttribute("R", down.Cascading_HasRatingRage.ToString))
                        xUpDevice.Add(xDownDevice)
                    Else
                        ' A stored range entry that is still a range is kept, and its old R
                        ' children are cleared only the first time its Id is met in this upstream
                        ' column. Example: Downs holding family X twice with ranges 0–16A and
                        ' 16–32A clears X once, then adds two R children.
                        If xDownDevice.Attribute("R").Value = "True" AndAlso down.Cascading_HasRatingRage Then
                            If Not h.ContainsKey(down.Id) Then h.Add(down.Id, True)
                            If h.Item(down.Id) Then
                                xDownDevice.RemoveNodes()
                                h.Item(down.Id) = False
                            End If

                        Else
                            ' A non-range entry, or an entry now saved without a range, is replaced
                            ' whole, so its V and R attributes are rewritten rather than added to
                            ' the old element.
                            xDownDevice.Remove()
                            xDownDevice = New XElement("CV", New XAttribute("ID", down.Id), New XAttribute("R", down.Cascading_HasRatingRage.ToString))
                            xUpDevice.Add(xDownDevice)
                        End If
                    End If
                    ' Marks the Id as already cleared, including a newly created CV, so a later
                    ' duplicate Downs entry appends instead of wiping.
                    h(down.Id) = False
                    If down.Cascading_HasRatingRage Then
                        ' Range entries get one R child per saved cell, holding the value V with
                        ' the From and To limits F and T.
                        xDownDevice.Add(New XElement("R", New XAttribute("V", dg.Rows.Item(iDown).Cells.Item(iUp).Value), New XAttribute("F", down.Cascading_RatingRageFrom), New XAttribute("T", down.Cascading_RatingRageTo)))
                    Else
                        ' Every non-range path reaches here with a freshly created CV, so the V
                        ' attribute is never added twice.
                        xDownDevice.Add(New XAttribute("V", dg.Rows.Item(iDown).Cells.Item(iUp).Value))
                    End If

                End If
                ' what if we don't find the i column i.e. the down. If user deletes the downs
                ' then a lot of cascading values are missing. We should figurer out.
                iDown = iDown + 1
            Next
            iUp = iUp + 1
        Next
        ' Runs before saving, so entries with no positive value, whether older or new, are dropped
        ' from the file.
        CleanZeros(d.Root)
        d.Save(filePath)
        MessageBox.Show("Saved!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    ''' <summary>
    ''' Walks root, manufacturer, upstream and downstream elements. A range entry is removed when
    ''' none of its R children has a V above zero, including when it has none; a non-range entry is
    ''' removed when its own V is not above zero. Removals are collected first, because removing
    ''' while enumerating Elements would disturb the walk.
    ''' </summary>
    Public Sub CleanZeros(x As XElement)
        Dim l As New List(Of XElement)
        For Each manifacture As XElement In x.Elements
            For Each AvailableInUps In manifacture.Elements
                For Each AvailableInDown In AvailableInUps.Elements

                    ' The R attribute text ("True" or "False") is converted to Boolean implicitly;
                    ' a non-range entry without a V attribute throws below.
                    If AvailableInDown.Attribute("R").Value Then
                        Dim OneOrMoreGraterThanZero As Boolean = False
                        For Each rr In AvailableInDown.Elements
                            If IsNumberGraterThanZero(rr.Attribute("V").Value) Then OneOrMoreGraterThanZero = True
                        Next
                        If Not OneOrMoreGraterThanZero Then l.Add(AvailableInDown)
                    Else
                        If Not IsNumberGraterThanZero(AvailableInDown.Attribute("V").Value) Then l.Add(AvailableInDown)
                    End If
                Next
            Next
        Next
        For Each xx In l
            xx.Remove()
        Next
    End Sub
    ''' <summary>
    ''' The return type is Object because no As clause is given. After IsNumeric passes, the string
    ''' is compared numerically with 0. Example: "0.5" gives True, while "0" and "abc" give False.
    ''' </summary>
    Public Function IsNumberGraterThanZero(value As String)
        If Not IsNothing(value) AndAlso value.Length > 0 AndAlso IsNumeric(value) AndAlso value > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub ButtonSetRangeDown_Click(sender As Object, e As EventArgs) Handles ButtonSetRangeDown.Click
        ListBoxDown.BeginUpdate()
        Dim l As New List(Of Integer)
        ' Indices are copied first so the loop does not enumerate SelectedIndices while the items
        ' it refers to are being replaced.
        For Each ix As Integer In ListBoxDown.SelectedIndices
            l.Add(ix)
        Next

        For Each selected In l
            ' Settings go to the Downs entry at the same index as the list item. From and To are
            ' stored even when the box is unchecked, but the save writes them only for range
            ' entries.
            Downs.Item(selected).Cascading_HasRatingRage = CheckBoxRangeDown.Checked
            Downs.Item(selected).Cascading_RatingRageFrom = NumericUpDownDownFrom.Value
            Downs.Item(selected).Cascading_RatingRageTo = NumericUpDownDownTo.Value
            ListBoxDown.Items(selected) = Downs.Item(selected).Type.ToString + " - " + Downs.Item(selected).Name
            If CheckBoxRangeDown.Checked Then
                ' Example suffix with limits 0 and 16: " Range: 0A - 16A".
                ListBoxDown.Items(selected) &= " Range: " & NumericUpDownDownFrom.Value & "A - " & NumericUpDownDownTo.Value & "A"
            End If
        Next
        ListBoxDown.EndUpdate()
        ListBoxDown.Refresh()


    End Sub

    ''' <summary>
    ''' Shows the saved table for the selected upstream family in the second grid. With nothing
    ''' selected, the grid is only cleared.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' We must have only one upstream device selected from the add list
        If ListBoxUpAdd.SelectedIndices.Count > 1 Then
            MessageBox.Show("Select only one upstream device")
            Exit Sub
        End If

        dgv.Rows.Clear()
        dgv.Columns.Clear()
        dgv.RowHeadersWidth = 400
        'Select all down devices from xDataSet.
        Dim selectedUp As New Dictionary(Of String, DeviceFamelyXBinder)
        Dim selectedDowns As New Dictionary(Of String, DeviceFamelyXBinder)
        ' Counts families across all types in Load's order, so i matches the ListBoxUpAdd index.
        Dim i As Integer = 0
        For Each x As XElement In Manufacture.x.Elements
            Dim t = New DeviceTypeXBinder(x)
            For Each ams In t.DeviceFamelyXBinders
                If ListBoxUpAdd.SelectedIndices.Contains(i) Then
                    selectedUp.Add(ams.Id, New DeviceFamelyXBinder(ams.x))
                End If
                ' Every family is indexed by Id; two families sharing an Id make Add throw.
                selectedDowns.Add(ams.Id, New DeviceFamelyXBinder(ams.x))

                i = i + 1
            Next
        Next

        'check if one uo more item was found in discrim for upstream
        If selectedUp.Count > 0 Then
            Dim filePath As String = "c:\tmp\c.xml"
            If File.Exists(filePath) Then
                Dim d As XDocument = XDocument.Load(filePath)

                ' for each manufacture
                For Each m In d.Root.Elements
                    If m.Attribute("M").Value = Manufacture.Name Then
                        ' loop up
                        For Each up In m.Elements
                            Dim upId As String = up.Attribute("ID").Value
                            If selectedUp.ContainsKey(upId) Then
                                dgv.Columns.Add(selectedUp(upId).Id, selectedUp(upId).Name)

                                ' for each down
                                For Each down In up.Elements
                                    Dim downId As String = down.Attribute("ID").Value
                                    If selectedDowns.ContainsKey(downId) Then
                                        ' A non-range entry gives one row from its V attribute. A
                                        ' range entry gives one row per R child, for example two
                                        ' rows for children with F=0, T=16 and F=16, T=32.
                                        If Not CBool(down.Attribute("R").Value) Then
                                            Dim values(dgv.Columns.Count) As Object

                                            For i1 As Integer = 0 To dgv.Columns.Count - 1
                                                values(i1) = down.Attribute("V").Value
                                            Next
                                            Dim index As Integer = dgv.Rows.Add(values)

                                            Dim row = dgv.Rows.Item(index)
                                            selectedDowns.Item(downId).Cascading_HasRatingRage = False
                                            row.HeaderCell.Value = selectedDowns.Item(downId).NameForCascading

                                        Else
                                            For Each t In down.Elements
                                                Dim values(dgv.Columns.Count) As Object

                                                For i1 As Integer = 0 To dgv.Columns.Count - 1
                                                    values(i1) = t.Attribute("V").Value
                                                Next
                                                Dim index As Integer = dgv.Rows.Add(values)

                                                Dim row = dgv.Rows.Item(index)
                                                selectedDowns.Item(downId).Cascading_HasRatingRage = True
                                                ' The F and T attribute strings are converted
                                                ' implicitly; limits are set before NameForCascading
                                                ' is read for the row header.
                                                selectedDowns.Item(downId).Cascading_RatingRageFrom = t.Attribute("F").Value
                                                selectedDowns.Item(downId).Cascading_RatingRageTo = t.Attribute("T").Value

                                                row.HeaderCell.Value = selectedDowns.Item(downId).NameForCascading

                                            Next
                                        End If

                                    End If
                                Next
                                Exit Sub
                            End If
                        Next
                        Exit Sub
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' For the one manufacturer named in the code, any CV in the second file whose Id is absent
    ''' from the matching C in the first file is deep-copied into that C, and the first file is
    ''' saved over itself.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If MessageBox.Show("Confirm fix", "", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Dim templateDoc As XDocument = XDocument.Load("c:\tmp\c.xml")
            Dim actualDoc As XDocument = XDocument.Load("c:\tmp\c.dat")
            ' New elements are gathered here and added only after the loops, so the template is
            ' not changed while its elements are enumerated; two upstream elements matching the
            ' same template C make Add throw on the duplicate key.
            Dim data As New Dictionary(Of XElement, List(Of XElement))
            For Each mACT As XElement In actualDoc.Root.Elements
                If mACT.Attribute("M").Value = "ABB" Then
                    For Each mTemplate As XElement In templateDoc.Root.Elements
                        If mTemplate.Attribute("M").Value = mACT.Attribute("M").Value Then
                            For Each up As XElement In mACT.Elements
                                For Each upT As XElement In mTemplate.Elements
                                    Dim templateItems As New List(Of XElement)
                                    If upT.Attribute("ID").Value = up.Attribute("ID").Value Then
                                        For Each down As XElement In up.Elements
                                            Dim found As Boolean = False
                                            For Each downT As XElement In upT.Elements

                                                If down.Attribute("ID").Value = downT.Attribute("ID").Value Then
                                                    found = True
                                                    Exit For
                                                End If
                                            Next
                                            If Not found Then templateItems.Add(New XElement(down))

                                        Next
                                    End If
                                    ' Example: a C with Id U1 holding D1 and D2 in the second
                                    ' file, against U1 holding only D1 in the first, queues a copy
                                    ' of D2 for U1.
                                    If templateItems.Count > 0 Then data.Add(upT, templateItems)
                                Next
                            Next
                        End If
                    Next
                End If

            Next
            'Poi ho i da aggiungere e li aggiungo

            For Each k As XElement In data.Keys
                Dim vs As List(Of XElement) = data.Item(k)
                For Each v As XElement In vs
                    k.Add(v)
                Next
            Next
            templateDoc.Save("c:\tmp\c.xml")
            MessageBox.Show("Saved!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
