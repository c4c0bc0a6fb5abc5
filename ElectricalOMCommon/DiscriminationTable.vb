' Edits a grid of discrimination values between an upstream protection device and a downstream
' device family. The grid has one column per upstream rating and one row per downstream rating,
' and each numeric cell is stored as a "D_{upstream}_{downstream}" attribute on the XElement that
' the upstream family's getDiscriminationTable returns. The upstream side is either a whole family
' (Init with DeviceFamelyXBinder) or one device (Init with DeviceInXBinder, whose Id is passed to
' every lookup), and each Init clears the other field. Init must run first, then InitDownStream to
' create a new table or SetDownStream to load an existing one. Cell edits, pastes and the option
' controls write back to that same element through SetDiscriminationValue and the three
' properties, while grid zeros that were never edited are not stored.
Imports System.Windows.Forms

Public Class DiscriminationTable

    ''' <summary>
    ''' Upstream side when the table applies to a whole family; Init with a device sets it to
    ''' Nothing, so at most one of this and _devfUpStreamDeviceIn is set after an Init.
    ''' </summary>
    Friend _devfUpStream As DeviceFamelyXBinder
    Friend _devfDownStream As DeviceFamelyXBinder
    ''' <summary>
    ''' Upstream side when the table applies to one device; its DeviceFamelyXBinder owns the table
    ''' and its Id selects it.
    ''' </summary>
    Friend _devfUpStreamDeviceIn As DeviceInXBinder
    Friend _devfDownStreamDeviceIn As DeviceInXBinder
    ''' <summary>
    ''' Upstream rating for each grid column by column index; columns are added or inserted together
    ''' with their rating at the same position so that index i names column i.
    ''' </summary>
    Friend _RatingsUpstream As New List(Of Double)
    ''' <summary>
    ''' Downstream rating for each grid row by row index; SetDiscriminationValue uses it to name the
    ''' attribute of an edited row.
    ''' </summary>
    Friend _RatingsDownStream As New List(Of Double)


    Public Sub New()

        InitializeComponent()
        DataGridViewControlHelper.CreateTopLeftHeaderCells(Me)

    End Sub
    ''' <summary>
    ''' Starts a table for a whole upstream family. It clears both rating lists and the whole grid,
    ''' then adds one column per device in family order, named "In_" plus the rating so that
    ''' ButtonAddColumn_Click can spot duplicates. Rows come later from InitDownStream or
    ''' SetDownStream.
    ''' </summary>
    Public Sub Init(devfUpStream As DeviceFamelyXBinder)

        _devfUpStreamDeviceIn = Nothing
        _devfUpStream = devfUpStream
        Label1.Text = devfUpStream.Name
        _RatingsDownStream.Clear()
        _RatingsUpstream.Clear()
        dg.Rows.Clear()
        dg.Columns.Clear()

        For Each devIn In devfUpStream.DeviceInXBinders

            dg.Columns.Add("In_" & CStr(devIn.Rating), CStr(devIn.Rating))
            _RatingsUpstream.Add(devIn.Rating)

        Next
 
    End Sub
    ''' <summary>
    ''' Works like the family overload but for one device: the grid gets the single column for its
    ''' rating, and later lookups pass its Id.
    ''' </summary>
    Public Sub Init(devfUpStreamDeviceIn As DeviceInXBinder)

        _devfUpStream = Nothing
        _devfUpStreamDeviceIn = devfUpStreamDeviceIn
        Label1.Text = devfUpStreamDeviceIn.DeviceFamelyXBinder.Name & " " & devfUpStreamDeviceIn.Rating & "A"
        _RatingsDownStream.Clear()
        _RatingsUpstream.Clear()
        dg.Rows.Clear()
        dg.Columns.Clear()


        dg.Columns.Add("In_" & CStr(devfUpStreamDeviceIn.Rating), CStr(devfUpStreamDeviceIn.Rating))
        _RatingsUpstream.Add(devfUpStreamDeviceIn.Rating)


    End Sub
    ''' <summary>
    ''' Registers a new table for this downstream family on the upstream family through
    ''' AddDiscriminationTable, passing the upstream device Id when the upstream is a single device,
    ''' then builds one zero row per downstream device. Columns from Init are kept, so Init must
    ''' come first.
    ''' </summary>
    Public Sub InitDownStream(devfDownStream As DeviceFamelyXBinder)

        _devfDownStreamDeviceIn = Nothing
        _devfDownStream = devfDownStream
        Label2.Text = devfDownStream.Name

        dg.Rows.Clear()
        _RatingsDownStream.Clear()

        If _devfUpStream IsNot Nothing Then

            _devfUpStream.AddDiscriminationTable(devfDownStream, False, Nothing)

        ElseIf _devfUpStreamDeviceIn IsNot Nothing Then

            _devfUpStreamDeviceIn.DeviceFamelyXBinder.AddDiscriminationTable(devfDownStream, False, _devfUpStreamDeviceIn.Id)

        End If

        For Each devIn In devfDownStream.DeviceInXBinders
            ' Each row starts at zero in every column; nothing here writes attributes, so these
            ' zeros exist only in the grid until a cell is edited or pasted.
            Dim Values(dg.Columns.Count) As Object
            For i = 0 To dg.Columns.Count - 1
                Values(i) = 0
            Next
            dg.Rows.Add(Values)
            ' The row header shows the rating, and the matching entry added to _RatingsDownStream
            ' keeps this row index usable for attribute names.
            dg.Rows(dg.Rows.Count - 1).HeaderCell.Value = devIn.Rating

            _RatingsDownStream.Add(devIn.Rating)

        Next

 
    End Sub
    ''' <summary>
    ''' Records a single downstream device and clears rows and ratings, but adds no table and no
    ''' rows; _devfDownStream becomes Nothing, so later lookups pass Nothing as the downstream
    ''' family.
    ''' </summary>
    Public Sub InitDownStream(devfDownStreamDeviceIn As DeviceInXBinder)

        _devfDownStream = Nothing
        _devfDownStreamDeviceIn = devfDownStreamDeviceIn
        Label2.Text = devfDownStreamDeviceIn.DeviceFamelyXBinder.Name & " " & devfDownStreamDeviceIn.Rating & "A"

        dg.Rows.Clear()
        _RatingsDownStream.Clear()

    End Sub
    ''' <summary>
    ''' Removes the stored table for the current downstream family, using the upstream device Id
    ''' when one is set, and clears the rows. It does nothing when no downstream family is set, for
    ''' example after InitDownStream with a single device.
    ''' </summary>
    Friend Sub RemoveDownStream()

        If _devfDownStream IsNot Nothing Then

            If _devfUpStreamDeviceIn IsNot Nothing Then

                _devfUpStreamDeviceIn.DeviceFamelyXBinder.RemoveDiscriminationTable(_devfDownStream, _devfUpStreamDeviceIn.Id)

            Else

                _devfUpStream.RemoveDiscriminationTable(_devfDownStream, Nothing)

            End If

            _devfDownStream = Nothing

            dg.Rows.Clear()

        End If

    End Sub
    ''' <summary>
    ''' Loads an existing table for this downstream family into the grid and returns True. It
    ''' returns False when the upstream holds no such table, or when a family-level upstream finds a
    ''' table with a non-empty UpId attribute.
    ''' </summary>
    Friend Function SetDownStream(devfDownStream As DeviceFamelyXBinder) As Boolean

        _RatingsDownStream.Clear()
        ' Set before the lookup because the three option properties read it when their controls
        ' are refreshed near the end.
        _devfDownStream = devfDownStream
        dg.Rows.Clear()
        Dim Id As String = Nothing
        ' A null Id selects the family-level table; a device Id selects that device's table.
        If _devfUpStreamDeviceIn IsNot Nothing Then Id = _devfUpStreamDeviceIn.Id
        Dim elem As XElement
        If _devfUpStream IsNot Nothing Then
            elem = _devfUpStream.getDiscriminationTable(_devfDownStream, Id)
        Else
            elem = _devfUpStreamDeviceIn.DeviceFamelyXBinder.getDiscriminationTable(_devfDownStream, Id)
        End If
        If elem IsNot Nothing Then

            ' For a single upstream device the columns are rebuilt from the stored attribute
            ' names, so ratings added earlier with ButtonAddColumn_Click come back.
            If Id IsNot Nothing Then

                'for each attribute
                Dim UpstreamRatings As New List(Of Double)
                UpstreamRatings.Add(_devfUpStreamDeviceIn.Rating)
                For Each Att In elem.Attributes
                    If Att.Name.ToString.StartsWith("D_") Then
                        ' Attribute names are "D_{up}_{down}", so part 1 of the split is the
                        ' upstream rating; "D_16_10" gives 16. The device's own rating is kept
                        ' even when it has no stored value.
                        Dim rating As Double = Double.Parse(Att.Name.ToString.Split("_")(1))
                        If Not UpstreamRatings.Contains(rating) Then UpstreamRatings.Add(rating)
                    End If
                Next

                ' Sorted ascending and then walked from the end, because each added column goes to
                ' position 0: for 10, 16 and 25 the inserts give [25], then [16, 25], then [10,
                ' 16, 25].
                UpstreamRatings.Sort()

                dg.Columns.Clear()
                _RatingsUpstream.Clear()
                For i = UpstreamRatings.Count - 1 To 0 Step -1

                    ' TextBox1 carries the rating into ButtonAddColumn_Click, which also fills
                    ' _RatingsUpstream and skips non-positive or duplicate ratings; the box is
                    ' emptied afterwards.
                    TextBox1.Text = CStr(UpstreamRatings(i))
                    ButtonAddColumn_Click(Nothing, Nothing)

                    TextBox1.Text = ""

                Next



            Else

                ' For a family-level upstream the columns from Init stay as they are, and only
                ' stored attributes whose upstream rating matches one of them are shown.
                If elem.Attribute("UpId") IsNot Nothing AndAlso elem.Attribute("UpId").Value.Length > 0 Then

                    'discrimination table is not for this generic upstream device, it is for specific device
                    Return False

                End If

            End If

            _devfDownStream = devfDownStream
            Label2.Text = devfDownStream.Name

            dg.Rows.Clear()

            ' Each cell takes its stored value, or 0 when no attribute exists for that rating
            ' pair; loading writes nothing back.
            For Each devIn In devfDownStream.DeviceInXBinders
                Dim Values(dg.Columns.Count) As Object
                For i = 0 To _RatingsUpstream.Count - 1

                    If elem.Attribute("D_" & _RatingsUpstream(i) & "_" & devIn.Rating) IsNot Nothing Then

                        Values(i) = elem.Attribute("D_" & _RatingsUpstream(i) & "_" & devIn.Rating).Value

                    Else

                        Values(i) = 0

                    End If

                Next
                dg.Rows.Add(Values)
                dg.Rows(dg.Rows.Count - 1).HeaderCell.Value = devIn.Rating
                _RatingsDownStream.Add(devIn.Rating)

            Next

            ' Setting these controls raises their change handlers when the value differs, and
            ' those handlers write the value back through the property setters, creating the
            ' attribute if it was missing. NumericUpDown1 throws if the stored limit lies outside
            ' its Minimum and Maximum.
            CheckBox1.Checked = DiscriminationValuesInKA
            CheckBoxUseThreshold.Checked = DiscriminationUseLimit
            NumericUpDown1.Value = CDec(Up_Down_In_Limit)

            Return True

        End If


        ' No table for this pair: the grid is left without rows, but _devfDownStream stays set to
        ' the requested family.
        Return False

    End Function

    ''' <summary>
    ''' Reads and writes a flag on the table element for the current upstream and downstream. Get
    ''' gives False when there is no upstream, no table or no attribute, and Set does nothing
    ''' without a table. The value round-trips as the text CStr writes and CBool reads back.
    ''' </summary>
    Public Property DiscriminationValuesInKA As Boolean
        Get

            ' Lookup shared by all three properties: the family owns the table, and a device
            ' upstream adds its Id.
            Dim tmpdevf As DeviceFamelyXBinder = _devfUpStream
            Dim tmpIdUpStreamDeviceIn As String = Nothing
            If _devfUpStreamDeviceIn IsNot Nothing Then
                tmpdevf = _devfUpStreamDeviceIn.DeviceFamelyXBinder
                tmpIdUpStreamDeviceIn = _devfUpStreamDeviceIn.Id
            End If
            If tmpdevf IsNot Nothing Then
                Dim elem As XElement = tmpdevf.getDiscriminationTable(_devfDownStream, tmpIdUpStreamDeviceIn)
                If elem IsNot Nothing Then
                    If elem.Attribute("DiscriminationValuesInKA") Is Nothing Then
                        Return False
                    Else
                        Return CBool(elem.Attribute("DiscriminationValuesInKA").Value)
                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)

            Dim tmpdevf As DeviceFamelyXBinder = _devfUpStream
            Dim tmpIdUpStreamDeviceIn As String = Nothing
            If _devfUpStreamDeviceIn IsNot Nothing Then
                tmpdevf = _devfUpStreamDeviceIn.DeviceFamelyXBinder
                tmpIdUpStreamDeviceIn = _devfUpStreamDeviceIn.Id
            End If
            If tmpdevf IsNot Nothing Then
                Dim elem As XElement = tmpdevf.getDiscriminationTable(_devfDownStream, tmpIdUpStreamDeviceIn)
                If elem IsNot Nothing Then
                    ' A missing attribute is created first so that the next line can assign its
                    ' value.
                    If elem.Attribute("DiscriminationValuesInKA") Is Nothing Then elem.Add(New XAttribute("DiscriminationValuesInKA", False))
                    elem.Attribute("DiscriminationValuesInKA").Value = CStr(value)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Follows the same storage rules as DiscriminationValuesInKA, for the flag shown by
    ''' CheckBoxUseThreshold.
    ''' </summary>
    Public Property DiscriminationUseLimit As Boolean
        Get

            Dim tmpdevf As DeviceFamelyXBinder = _devfUpStream
            Dim tmpIdUpStreamDeviceIn As String = Nothing
            If _devfUpStreamDeviceIn IsNot Nothing Then
                tmpdevf = _devfUpStreamDeviceIn.DeviceFamelyXBinder
                tmpIdUpStreamDeviceIn = _devfUpStreamDeviceIn.Id
            End If
            If tmpdevf IsNot Nothing Then
                Dim elem As XElement = tmpdevf.getDiscriminationTable(_devfDownStream, tmpIdUpStreamDeviceIn)
                If elem IsNot Nothing Then
                    If elem.Attribute("DiscriminationUseLimit") Is Nothing Then
                        Return False
                    Else
                        Return CBool(elem.Attribute("DiscriminationUseLimit").Value)
                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End Get
        Set(value As Boolean)

            Dim tmpdevf As DeviceFamelyXBinder = _devfUpStream
            Dim tmpIdUpStreamDeviceIn As String = Nothing
            If _devfUpStreamDeviceIn IsNot Nothing Then
                tmpdevf = _devfUpStreamDeviceIn.DeviceFamelyXBinder
                tmpIdUpStreamDeviceIn = _devfUpStreamDeviceIn.Id
            End If
            If tmpdevf IsNot Nothing Then
                Dim elem As XElement = tmpdevf.getDiscriminationTable(_devfDownStream, tmpIdUpStreamDeviceIn)
                If elem IsNot Nothing Then
                    If elem.Attribute("DiscriminationUseLimit") Is Nothing Then elem.Add(New XAttribute("DiscriminationUseLimit", False))
                    elem.Attribute("DiscriminationUseLimit").Value = CStr(value)
                End If
            End If

        End Set
    End Property
    ''' <summary>
    ''' Numeric limit stored on the table. 1.3 is returned whenever there is no upstream, table or
    ''' attribute, and it is also the placeholder value when Set creates the attribute before
    ''' overwriting it.
    ''' </summary>
    Public Property Up_Down_In_Limit As Double
        Get

            Dim tmpdevf As DeviceFamelyXBinder = _devfUpStream
            Dim tmpIdUpStreamDeviceIn As String = Nothing
            If _devfUpStreamDeviceIn IsNot Nothing Then
                tmpdevf = _devfUpStreamDeviceIn.DeviceFamelyXBinder
                tmpIdUpStreamDeviceIn = _devfUpStreamDeviceIn.Id
            End If
            If tmpdevf IsNot Nothing Then
                Dim elem As XElement = tmpdevf.getDiscriminationTable(_devfDownStream, tmpIdUpStreamDeviceIn)
                If elem IsNot Nothing Then
                    If elem.Attribute("Up_Down_In_Limit") Is Nothing Then
                        Return 1.3
                    Else
                        Return CDbl(elem.Attribute("Up_Down_In_Limit").Value)
                    End If
                Else
                    Return 1.3
                End If
            Else
                Return 1.3
            End If
        End Get
        Set(value As Double)

            Dim tmpdevf As DeviceFamelyXBinder = _devfUpStream
            Dim tmpIdUpStreamDeviceIn As String = Nothing
            If _devfUpStreamDeviceIn IsNot Nothing Then
                tmpdevf = _devfUpStreamDeviceIn.DeviceFamelyXBinder
                tmpIdUpStreamDeviceIn = _devfUpStreamDeviceIn.Id
            End If
            If tmpdevf IsNot Nothing Then
                Dim elem As XElement = tmpdevf.getDiscriminationTable(_devfDownStream, tmpIdUpStreamDeviceIn)
                If elem IsNot Nothing Then
                    If elem.Attribute("Up_Down_In_Limit") Is Nothing Then elem.Add(New XAttribute("Up_Down_In_Limit", 1.3))
                    elem.Attribute("Up_Down_In_Limit").Value = CStr(value)
                End If
            End If

        End Set
    End Property


    ''' <summary>
    ''' Finds the grid through the context menu's SourceControl rather than using dg directly.
    ''' </summary>
    Private Sub CopyToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CopyToolStripMenuItem1.Click
        Dim clickedItem = CType(sender, ToolStripMenuItem)
        Dim strip = CType(clickedItem.Owner, ContextMenuStrip)
        Dim dgData As DataGridView
        dgData = CType(strip.SourceControl, DataGridView)

        CopyClipboard(dgData)
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PasteToolStripMenuItem.Click
        Dim clickedItem = CType(sender, ToolStripMenuItem)
        PasteClipboardValue()
    End Sub

    ''' <summary>
    ''' Clears only the grid rows; _RatingsDownStream and the stored attributes are not touched.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteToolStripMenuItem1.Click
        Dim strip = CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip)
        Dim dgData = CType(strip.SourceControl, DataGridView)
        dgData.Rows.Clear()
    End Sub
    ''' <summary>
    ''' The clipboard is changed only when the grid returns content to copy.
    ''' </summary>
    Private Sub CopyClipboard(ByVal dgData As DataGridView)
        Dim dataObj = dgData.GetClipboardContent()
        If dataObj IsNot Nothing Then
            Clipboard.SetDataObject(dataObj)
        End If
    End Sub

    ''' <summary>
    ''' Ctrl+V on the grid pastes the same way as the menu item.
    ''' </summary>
    Private Sub KeyPaste(sender As Object, e As KeyEventArgs) Handles dg.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.V Then
            PasteClipboardValue()
        End If
    End Sub
    Private Sub CopyToClipboard()

        Dim dataObj = dg.GetClipboardContent()
        If dataObj IsNot Nothing Then
            Windows.Forms.Clipboard.SetDataObject(dataObj)

        End If

    End Sub
    ''' <summary>
    ''' Pastes tab-separated clipboard text starting at the top-left corner of the selection. A
    ''' value lands only in a cell that is inside the grid and selected, and each such cell is
    ''' stored at once through SetDiscriminationValue. For example, "1&lt;tab&gt;2" pasted with
    ''' cells (0,0) and (0,1) selected fills both, while values past the last column are dropped.
    ''' </summary>
    Private Sub PasteClipboardValue()

        If dg.SelectedCells.Count = 0 Then

            MessageBox.Show("Please select a cell", "Paste", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return

        End If

        Dim startCell As DataGridViewCell = GetStartCell(dg)

        Dim dcItem As Dictionary(Of Integer, Dictionary(Of Integer, String)) = ClipBoardValues(Clipboard.GetText())

        Dim iRowindex As Integer = startCell.RowIndex
        For Each rItem As Integer In dcItem.Keys

            Dim iColIndex As Integer = startCell.ColumnIndex
            For Each cItem As Integer In dcItem.Item(rItem).Keys
                ' Indices advance even for skipped cells, so the clipboard layout keeps its shape
                ' relative to the start cell.
                If iColIndex <= dg.Columns.Count - 1 AndAlso iRowindex <= dg.Rows.Count - 1 Then

                    Dim cell As DataGridViewCell = dg(iColIndex, iRowindex)

                    If cell.Selected Then
                        cell.Value = dcItem.Item(rItem).Item(cItem)
                        SetDiscriminationValue(cell.RowIndex, cell.ColumnIndex)
                    End If

                End If
                iColIndex += 1

            Next
            iRowindex += 1

        Next
    End Sub

    ''' <summary>
    ''' Takes the smallest row and the smallest column of the selection separately, so the result
    ''' may not itself be selected. Cells at row 2 column 1 and row 0 column 3 give row 0 column 1,
    ''' which the paste then skips.
    ''' </summary>
    Private Function GetStartCell(ByVal dgView As DataGridView) As DataGridViewCell

        If dgView.SelectedCells.Count = 0 Then
            Return Nothing
        End If

        Dim rowIndex As Integer = dgView.Rows.Count - 1
        Dim colIndex As Integer = dgView.Columns.Count - 1

        For Each dataGridViewCell As DataGridViewCell In dgView.SelectedCells

            If dataGridViewCell.RowIndex < rowIndex Then
                rowIndex = dataGridViewCell.RowIndex
            End If

            If dataGridViewCell.ColumnIndex < colIndex Then
                colIndex = dataGridViewCell.ColumnIndex
            End If

        Next

        ' The grid indexer takes the column first, then the row.
        Return dgView(colIndex, rowIndex)

    End Function

    ''' <summary>
    ''' Splits the text into lines on line feeds and each line on tabs, keyed first by line index
    ''' and then by column index, both counted from 0.
    ''' </summary>
    Private Function ClipBoardValues(ByVal clipboardValue As String) As Dictionary(Of Integer, Dictionary(Of Integer, String))

        Dim copyValues As New Dictionary(Of Integer, Dictionary(Of Integer, String))

        Dim lines() As String = clipboardValue.Split(Microsoft.VisualBasic.ChrW(Keys.LineFeed))

        For i As Integer = 0 To lines.Length - 1

            copyValues(i) = New Dictionary(Of Integer, String)

            Dim values() As String = lines(i).Split(ControlChars.Tab)

            If values.Length = 0 Then
                copyValues(i)(0) = String.Empty
                Continue For
            End If

            For j As Integer = 0 To values.Length - 1
                copyValues(i)(j) = values(j)
            Next


        Next

        Return copyValues

    End Function
    ''' <summary>
    ''' Negative indices mean a header cell, which has no attribute to store.
    ''' </summary>
    Private Sub dg_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellEndEdit
        If e.ColumnIndex >= 0 AndAlso e.RowIndex >= 0 Then
            SetDiscriminationValue(e.RowIndex, e.ColumnIndex)
        End If
    End Sub

    ''' <summary>
    ''' Stores one cell as attribute "D_{upstream}_{downstream}" on the table element; a column
    ''' rating of 16 and a row rating of 10 give "D_16_10". Empty or non-numeric values are ignored
    ''' and leave any earlier stored value in place. Nothing is stored when no table exists.
    ''' </summary>
    Public Sub SetDiscriminationValue(RowIndex As Integer, ColumnIndex As Integer)

        Dim elem As XElement = Nothing
        If _devfUpStream IsNot Nothing Then
            elem = _devfUpStream.getDiscriminationTable(_devfDownStream, Nothing)
        ElseIf _devfUpStreamDeviceIn IsNot Nothing Then
            elem = _devfUpStreamDeviceIn.DeviceFamelyXBinder.getDiscriminationTable(_devfDownStream, _devfUpStreamDeviceIn.Id)
        End If
        If elem IsNot Nothing Then

            If dg.Rows(RowIndex).Cells(ColumnIndex).Value IsNot Nothing Then
                If dg.Rows(RowIndex).Cells(ColumnIndex).Value.ToString.Length > 0 AndAlso IsNumeric(dg.Rows(RowIndex).Cells(ColumnIndex).Value) Then

                    ' Both indices must be in range of the rating lists, which is why every added
                    ' column or row also gets its rating at the same position.
                    Dim attname As String = "D_" & _RatingsUpstream(ColumnIndex) & "_" & _RatingsDownStream(RowIndex)
                    If elem.Attribute(attname) Is Nothing Then
                        elem.Add(New XAttribute(attname, dg.Rows(RowIndex).Cells(ColumnIndex).Value))
                    Else
                        elem.Attribute(attname).Value = CStr(dg.Rows(RowIndex).Cells(ColumnIndex).Value)
                    End If

                End If
            End If

        End If

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

        DiscriminationValuesInKA = CheckBox1.Checked

    End Sub
    Private Sub CheckBoxUseThreshold_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUseThreshold.CheckedChanged

        DiscriminationUseLimit = CheckBoxUseThreshold.Checked

    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged

        Up_Down_In_Limit = CDbl(NumericUpDown1.Value)

    End Sub

    ''' <summary>
    ''' Adds an upstream rating column from TextBox1 at position 0 of both the grid and
    ''' _RatingsUpstream, keeping the two in step. Blank, non-numeric, zero, negative or duplicate
    ''' entries are rejected, and a duplicate also shows a message. Existing rows get 0 in the new
    ''' column, which is not stored until edited.
    ''' </summary>
    Private Sub ButtonAddColumn_Click(sender As Object, e As EventArgs) Handles ButtonAddColumn.Click

        If TextBox1.Text.Length > 0 AndAlso IsNumeric(TextBox1.Text) Then

            If CDbl(TextBox1.Text) > 0 Then

                Dim newRating As Double = CDbl(TextBox1.Text)

                For Each col1 As DataGridViewColumn In dg.Columns
                    If col1.Name = "In_" & newRating Then
                        MessageBox.Show("Setting exist!")
                        Return
                    End If
                Next

                Dim col As New DataGridViewColumn(New DataGridViewTextBoxCell)
                col.Name = "In_" & newRating
                col.HeaderText = CStr(newRating)
                dg.Columns.Insert(0, col)

                _RatingsUpstream.Insert(0, newRating)

                For Each row As DataGridViewRow In dg.Rows
                    row.Cells(0).Value = 0
                Next


            End If
        End If


    End Sub

    ''' <summary>
    ''' Appends a downstream rating row from TextBox1 with zeros in every column and adds the rating
    ''' at the end of _RatingsDownStream to match the new row index; unlike columns, duplicate
    ''' ratings are not checked.
    ''' </summary>
    Private Sub ButtonAddRow_Click(sender As Object, e As EventArgs) Handles ButtonAddRow.Click

        If TextBox1.Text.Length > 0 AndAlso IsNumeric(TextBox1.Text) Then

            If CDbl(TextBox1.Text) > 0 Then

                Dim NewDownst As Double = CDbl(TextBox1.Text)
                Dim Values(dg.Columns.Count) As Object
                For i = 0 To Values.Length - 1
                    Values(i) = 0
                Next
                dg.Rows.Add(Values)
                dg.Rows(dg.Rows.Count - 1).HeaderCell.Value = NewDownst
                _RatingsDownStream.Add(NewDownst)


            End If
        End If


    End Sub


End Class
