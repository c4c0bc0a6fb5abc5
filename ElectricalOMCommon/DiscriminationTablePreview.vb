''' <summary>
''' Fills a grid that sets upstream ratings (columns) against downstream ratings (rows) and shows
''' whether each pair discriminates, then highlights the cell for the pair actually selected. Init
''' reads the pair's record from the upstream family's DTDs dictionary, while Init_OBS reads the
''' same kind of data from the global Totals and Tables collections; both then follow one of two
''' paths. For a total record, the columns and rows come from the rating lists in
''' _PotectiveDeviceSelector.manufactureIndex, and a cell reads T when the downstream rating is
''' lower than the upstream one. Otherwise each cell shows a stored value under a key of the form
''' "D_&lt;up&gt;_&lt;down&gt;". Both methods add columns and rows without clearing the grid, and
''' they address columns by index from 0, so they expect a grid with no columns yet.
''' </summary>
Public Class DiscriminationTablePreview
    ''' <summary>
    ''' UpInn and DownInn are the selected ratings, and maxIsc is compared against the stored limit
    ''' of the highlighted cell. If no record or no usable key is found, the method returns early
    ''' and adds no columns or rows.
    ''' </summary>
    Friend Sub Init(Device_Up As DeviceIn, UpInn As Double, Device_Down As DeviceIn, DownInn As Double, maxIsc As Double)


        ' Distinct upstream ratings parsed from the record's keys, sorted later so the columns run
        ' in ascending order.
        Dim inns_up As New List(Of Double)

        Dim inns_down As New List(Of Double)

        ' Map each parsed rating back to the exact text it had in its key, so lookup keys are
        ' rebuilt character for character rather than from how the Double formats itself.
        Dim Innors_up As New Dictionary(Of Double, String)
        Dim Innors_down As New Dictionary(Of Double, String)

        Dim fam_down As String = Device_Down.DeviceFamelyKey
        ' Set only when the record is found under the device-specific key; only then may a missing
        ' key fall back to the nearest upstream rating.
        Dim downexact As Boolean = False


        Dim tabs As Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, Double))) = GlobalData.DiscriminationTablesRecords.Tables
        ' Keeps the caller's rating before any rounding down, so the total grid can restore it.
        Dim UpInn_curr = UpInn
        Dim is_thernonag As Boolean = False
        ' Exact, case-sensitive match on one manufacturer key: only such devices with settings
        ' keep the requested rating (possibly rounded down); every other upstream device is looked
        ' up at its nominal Rating.
        If String.Compare(Device_Up.DeviceFamelyParent.DeviceType.ManufactureKey, "Schneider Electric") = 0 Then

            If Device_Up.HasSettings Then
                is_thernonag = True
                If UpInn <> Device_Up.Rating Then
                    ' A requested rating that is not itself in NSXTableRatings is replaced by the
                    ' largest table rating below it.
                    If Not DiscriminationTablesRecords.NSXTableRatings.Contains(UpInn) Then
                        ' The scan starts at the second-to-last entry, so the last entry is never
                        ' chosen. Example with ratings 100, 160, 250 and UpInn 200: it starts at
                        ' index 1, and since 200 > 160, UpInn becomes 160. If UpInn is below every
                        ' entry it checks, it stays unchanged.
                        For i = DiscriminationTablesRecords.NSXTableRatings.Count - 2 To 0 Step -1
                            If UpInn > DiscriminationTablesRecords.NSXTableRatings(i) Then
                                UpInn = DiscriminationTablesRecords.NSXTableRatings(i)
                                Exit For
                            End If
                        Next
                    End If
                End If

            End If
        Else
            UpInn = Device_Up.Rating
        End If

        Dim DTD_REC As DTD = Nothing
        ' The record is looked up first by "upFamily_downFamily" and then by
        ' "upFamily_upId_downFamily", so a device-specific record is used only when no family-wide
        ' record exists.
        Dim strDTD = Device_Up.DeviceFamelyKey & "_" & Device_Down.DeviceFamelyKey
        If Device_Up.DeviceFamelyParent.DTDs IsNot Nothing AndAlso Device_Up.DeviceFamelyParent.DTDs.ContainsKey(strDTD) Then
            DTD_REC = Device_Up.DeviceFamelyParent.DTDs(strDTD)
        Else
            strDTD = Device_Up.DeviceFamelyKey & "_" & Device_Up.Id & "_" & Device_Down.DeviceFamelyKey
            If Device_Up.DeviceFamelyParent.DTDs IsNot Nothing AndAlso Device_Up.DeviceFamelyParent.DTDs.ContainsKey(strDTD) Then
                DTD_REC = Device_Up.DeviceFamelyParent.DTDs(strDTD)
                downexact = True
            End If
        End If

        If DTD_REC IsNot Nothing Then
            ' A total record stores no per-pair values; the grid is built only from the two
            ' devices' rating lists.
            If DTD_REC.Total = True Then
                d.Label1.Text = Device_Up.DeviceFamelyParent.Name
                d.Label2.Text = Device_Down.DeviceFamelyParent.Name
                Dim cbs As New List(Of String)

                ' The index is loaded on first use, and both lists below read from it.
                If _PotectiveDeviceSelector.manufactureIndex.Count = 0 Then _PotectiveDeviceSelector.Init()
                ' Walks manufacturer (attribute N) → device type (I) → family (I) and collects
                ' each child's R attribute as text, in document order, giving the upstream
                ' ratings.
                For Each man_id In _PotectiveDeviceSelector.manufactureIndex
                    If man_id.Attribute("N").Value = Device_Up.DeviceFamelyParent.DeviceType.ManufactureKey Then
                        For Each tsd_id In man_id.Elements
                            If tsd_id.Attribute("I").Value = Device_Up.DeviceFamelyParent.DeviceType.Id Then
                                For Each fam In tsd_id.Elements
                                    If fam.Attribute("I").Value = Device_Up.DeviceFamelyParent.Id Then
                                        For Each inn In fam.Elements
                                            cbs.Add(inn.Attribute("R").Value)
                                        Next
                                    End If
                                Next
                            End If
                        Next
                    End If
                Next


                If is_thernonag Then
                    ' The total grid is matched against the caller's rating, not the rounded-down
                    ' table rating.
                    UpInn = UpInn_curr
                    ' For a 250-rated device set to 200, "200" is inserted before the first larger
                    ' entry when it is missing. Example: with cbs 100, 160, 250 the backward loop
                    ' ends with inspos = 2, giving 100, 160, 200, 250. If the first entry is
                    ' already larger than 200, inspos stays 0 and nothing is inserted.
                    If Device_Up.Rating = 250 AndAlso UpInn_curr = 200 Then
                        If Not cbs.Contains(UpInn_curr.ToString) Then
                            Dim inspos As Integer = 0
                            For i = cbs.Count - 1 To 0 Step -1
                                If CType(cbs(i), Double) > UpInn_curr Then
                                    inspos = i
                                End If
                            Next
                            If inspos > 0 Then
                                cbs.Insert(inspos, UpInn_curr.ToString)
                            End If
                        End If
                    End If
                End If

                ' Same walk, but for the downstream device's family; these entries become the
                ' rows.
                Dim cbs2 As New List(Of String)
                For Each man_id In _PotectiveDeviceSelector.manufactureIndex
                    If man_id.Attribute("N").Value = Device_Down.DeviceFamelyParent.DeviceType.ManufactureKey Then
                        For Each tsd_id In man_id.Elements
                            If tsd_id.Attribute("I").Value = Device_Down.DeviceFamelyParent.DeviceType.Id Then
                                For Each fam In tsd_id.Elements
                                    If fam.Attribute("I").Value = Device_Down.DeviceFamelyParent.Id Then
                                        For Each inn In fam.Elements
                                            cbs2.Add(inn.Attribute("R").Value)
                                        Next
                                    End If
                                Next
                            End If
                        Next
                    End If
                Next

                Dim col_i As Integer = 0
                For Each inn In cbs
                    ' Column index matches the position in cbs, which the row loop relies on
                    ' through j.
                    d.DataGridView1.Columns.Add("up_" & col_i, inn & "A")
                    d.DataGridView1.Columns(col_i).SortMode = DataGridViewColumnSortMode.NotSortable
                    col_i += 1
                Next
                For Each inn In cbs2
                    Dim values(cbs2.Count) As Object
                    ' The row is added blank and its cells are then filled one by one.
                    Dim row_i = d.DataGridView1.Rows.Add(values)
                    Dim row As DataGridViewRow = d.DataGridView1.Rows.Item(row_i)
                    row.HeaderCell.Value = inn & "A"
                    For j As Integer = 0 To cbs.Count - 1
                        ' Total discrimination here is decided by ratings alone. Example:
                        ' downstream 63 against upstream 100 gives T; 100 against 100 gives No.
                        If CType(inn, Double) < CType(cbs(j), Double) Then
                            row.Cells(j).Style.ForeColor = Drawing.Color.Green
                            row.Cells(j).Value = "T"
                        Else
                            row.Cells(j).Value = "No"
                        End If
                        row.Cells(j).Style.Font = New Font(d.DataGridView1.DefaultCellStyle.Font.FontFamily.Name, d.DataGridView1.DefaultCellStyle.Font.Size, Drawing.FontStyle.Bold)
                        ' The rating text is compared with the number, and so is the row text with
                        ' Device_Down.Rating. Only the selected pair gets white text on lime (T)
                        ' or red (No).
                        If cbs(j) = UpInn AndAlso inn = Device_Down.Rating Then
                            row.Cells(j).Style.ForeColor = Drawing.Color.White
                            If row.Cells(j).Value = "T" Then
                                row.Cells(j).Style.BackColor = Drawing.Color.Lime
                            Else
                                row.Cells(j).Style.BackColor = Drawing.Color.Red
                            End If
                        End If
                    Next
                Next
            Else


                ' If the selected downstream rating has no key, the nominal downstream Rating is
                ' tried instead; DownInn_curr records which rating ended up being used, so the
                ' right row gets highlighted.
                Dim DownInn_curr = DownInn
                Dim search As String = "D_" & UpInn & "_" & DownInn
                If Not DTD_REC.dic_values.ContainsKey(search) Then
                    search = "D_" & UpInn & "_" & Device_Down.Rating
                    DownInn_curr = Device_Down.Rating
                End If

                ' UpInn_match is the upstream rating whose column gets highlighted; it changes
                ' only when the nearest-rating fallback runs.
                Dim UpInn_match = UpInn
                If Not DTD_REC.dic_values.ContainsKey(search) Then
                    ' With a family-wide record, a missing key just leaves the grid empty.
                    If Not downexact Then Exit Sub
                    If tabs.ContainsKey(Device_Up.DeviceFamelyKey) Then
                        If tabs(Device_Up.DeviceFamelyKey).ContainsKey(fam_down) Then
                            Dim bestKey = ""
                            UpInn_match = 0
                            ' Picks the key whose upstream part is closest to UpInn; because the
                            ' comparison is strict, ties keep the earlier key. Example: with keys
                            ' for 160 and 250 and UpInn 200, the distances are 40 and 50, so 160
                            ' wins. The key list comes from Tables, but the result must also exist
                            ' in the record's dic_values.
                            For Each k In tabs(Device_Up.DeviceFamelyKey)(fam_down).Keys
                                Dim up = CDbl(k.Split("_"c)(1))
                                If bestKey = "" OrElse (Math.Abs(up - UpInn)) < (Math.Abs(UpInn_match - UpInn)) Then
                                    bestKey = k
                                    UpInn_match = up
                                End If
                            Next
                            search = bestKey
                            If Not DTD_REC.dic_values.ContainsKey(search) Then
                                Exit Sub
                            End If

                        End If
                    End If
                End If

                ' Only keys starting with "D_" describe a rating pair; part 1 is the upstream
                ' rating and part 2 the downstream rating.
                For Each ikey In DTD_REC.dic_values.Keys
                    If ikey.StartsWith("D_") Then
                        Dim inns = ikey.Split("_"c)(1)
                        Dim innd As Double = CDbl(inns)
                        ' Keeps the first text seen for each numeric value, so keys that differ
                        ' only in formatting share one column or row.
                        If Not inns_up.Contains(innd) Then
                            Innors_up.Add(innd, inns)
                            inns_up.Add(innd)
                        End If
                        inns = ikey.Split("_"c)(2)
                        innd = CDbl(inns)
                        If Not inns_down.Contains(innd) Then
                            Innors_down.Add(innd, inns)
                            inns_down.Add(innd)
                        End If
                    End If
                Next

                ' Sorting the values sets the column and row order; the original texts are still
                ' reached through Innors_up and Innors_down.
                inns_up.Sort()
                inns_down.Sort()

                d.Label1.Text = Device_Up.DeviceFamelyParent.Name
                d.Label2.Text = Device_Down.DeviceFamelyParent.Name
                For i As Integer = 0 To inns_up.Count - 1
                    d.DataGridView1.Columns.Add("up_" & i, inns_up(i) & "A")
                    d.DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                For Each inn In inns_down
                    Dim values(inns_up.Count) As Object
                    Dim j As Integer = 0
                    Dim UpInnPos As Integer = -1
                    Dim curractua As Double = -1
                    Dim tPos As New List(Of Integer)

                    ' j advances for every column, even when the pair has no key, so values stay
                    ' aligned with the headers and missing pairs stay empty.
                    For Each inn_up_def In inns_up
                        search = "D_" & Innors_up(inn_up_def) & "_" & Innors_down(inn)
                        If DTD_REC.dic_values.ContainsKey(search) Then
                            Dim act = DTD_REC.dic_values(search)
                            ' A stored 999, or any value above 999000, counts as total (T); zero
                            ' or a negative value means no discrimination; anything else is shown
                            ' divided by 1000. Example: 1000000 gives T, and 12500 is shown as
                            ' 12.5.
                            If act = 999 OrElse act / 1000 > 999 Then
                                values(j) = "T"
                                tPos.Add(j)
                            ElseIf act <= 0 Then
                                values(j) = "No"
                            Else
                                values(j) = Math.Round(act / 1000, 2)
                            End If
                            ' Marks the cell for the pair in use, remembering its column and its
                            ' raw stored value.
                            If inn_up_def = UpInn_match AndAlso DownInn_curr = inn Then
                                UpInnPos = j
                                curractua = act
                            End If
                        End If
                        j += 1
                    Next

                    Dim row_i = d.DataGridView1.Rows.Add(values)
                    Dim row As DataGridViewRow = d.DataGridView1.Rows.Item(row_i)
                    row.HeaderCell.Value = inn & "A"
                    ' T cells are shown in bold green.
                    For Each act_n In tPos
                        row.Cells(act_n).Style.ForeColor = Drawing.Color.Green
                        row.Cells(act_n).Style.Font = New Font(d.DataGridView1.DefaultCellStyle.Font.FontFamily.Name, d.DataGridView1.DefaultCellStyle.Font.Size, Drawing.FontStyle.Bold)
                    Next
                    If UpInnPos >= 0 Then
                        row.Cells(UpInnPos).Style.Font = New Font(d.DataGridView1.DefaultCellStyle.Font.FontFamily.Name, d.DataGridView1.DefaultCellStyle.Font.Size, Drawing.FontStyle.Bold)
                        ' The selected cell is red for No and lime for T. For a limited value it
                        ' shows "maxIsc < limit", both divided by 1000, and turns lime only if
                        ' maxIsc is strictly below the limit. Example: maxIsc 6000 against 10000
                        ' shows "6 < 10" in lime; 12000 against 10000 is red.
                        If curractua <= 0 Then
                            row.Cells(UpInnPos).Style.BackColor = Drawing.Color.Red
                        ElseIf curractua = 999 OrElse curractua / 1000 > 999 Then
                            row.Cells(UpInnPos).Style.BackColor = Drawing.Color.Lime
                        Else
                            row.Cells(UpInnPos).Value = Math.Round(maxIsc / 1000, 2) & " < " & Math.Round(curractua / 1000, 2)
                            If maxIsc < curractua Then
                                row.Cells(UpInnPos).Style.BackColor = Drawing.Color.Lime
                            Else
                                row.Cells(UpInnPos).Style.BackColor = Drawing.Color.Red
                            End If
                        End If
                    End If

                Next

            End If

        End If
    End Sub
    ''' <summary>
    ''' Works like Init, but decides the total case from the global Totals lists and reads the pair
    ''' values from the global Tables dictionary instead of a record on the upstream family.
    ''' </summary>
    Friend Sub Init_OBS(Device_Up As DeviceIn, UpInn As Double, Device_Down As DeviceIn, DownInn As Double, maxIsc As Double)


        Dim inns_up As New List(Of Double)

        Dim inns_down As New List(Of Double)

        Dim Innors_up As New Dictionary(Of Double, String)
        Dim Innors_down As New Dictionary(Of Double, String)

        Dim fam_down As String = Device_Down.DeviceFamelyKey
        Dim downexact As Boolean = False


        Dim tabs As Dictionary(Of String, Dictionary(Of String, Dictionary(Of String, Double))) = GlobalData.DiscriminationTablesRecords.Tables
        Dim UpInn_curr = UpInn
        Dim is_thernonag As Boolean = False
        If String.Compare(Device_Up.DeviceFamelyParent.DeviceType.ManufactureKey, "Schneider Electric") = 0 Then

            If Device_Up.HasSettings Then
                is_thernonag = True
                If UpInn <> Device_Up.Rating Then
                    If Not DiscriminationTablesRecords.NSXTableRatings.Contains(UpInn) Then
                        For i = DiscriminationTablesRecords.NSXTableRatings.Count - 2 To 0 Step -1
                            If UpInn > DiscriminationTablesRecords.NSXTableRatings(i) Then
                                UpInn = DiscriminationTablesRecords.NSXTableRatings(i)
                                Exit For
                            End If
                        Next
                    End If
                End If

            End If
        Else
            UpInn = Device_Up.Rating
        End If

        ' The pair is total when Totals holds the upstream family and its list contains the
        ' downstream family; the grid is then built from ratings alone, as in Init.
        If GlobalData.DiscriminationTablesRecords.Totals.ContainsKey(Device_Up.DeviceFamelyKey) AndAlso
                GlobalData.DiscriminationTablesRecords.Totals(Device_Up.DeviceFamelyKey).Contains(Device_Down.DeviceFamelyKey) Then

            d.Label1.Text = Device_Up.DeviceFamelyParent.Name
            d.Label2.Text = Device_Down.DeviceFamelyParent.Name
            Dim cbs As New List(Of String)

            If _PotectiveDeviceSelector.manufactureIndex.Count = 0 Then _PotectiveDeviceSelector.Init()
            For Each man_id In _PotectiveDeviceSelector.manufactureIndex
                If man_id.Attribute("N").Value = Device_Up.DeviceFamelyParent.DeviceType.ManufactureKey Then
                    For Each tsd_id In man_id.Elements
                        If tsd_id.Attribute("I").Value = Device_Up.DeviceFamelyParent.DeviceType.Id Then
                            For Each fam In tsd_id.Elements
                                If fam.Attribute("I").Value = Device_Up.DeviceFamelyParent.Id Then
                                    For Each inn In fam.Elements
                                        cbs.Add(inn.Attribute("R").Value)
                                    Next
                                End If
                            Next
                        End If
                    Next
                End If
            Next


            ' The caller's rating is restored, and "200" is inserted for a 250-rated device, as in
            ' Init.
            If is_thernonag Then
                UpInn = UpInn_curr
                If Device_Up.Rating = 250 AndAlso UpInn_curr = 200 Then
                    If Not cbs.Contains(UpInn_curr.ToString) Then
                        Dim inspos As Integer = 0
                        For i = cbs.Count - 1 To 0 Step -1
                            If CType(cbs(i), Double) > UpInn_curr Then
                                inspos = i
                            End If
                        Next
                        If inspos > 0 Then
                            cbs.Insert(inspos, UpInn_curr.ToString)
                        End If
                    End If
                End If
            End If

            Dim cbs2 As New List(Of String)
            For Each man_id In _PotectiveDeviceSelector.manufactureIndex
                If man_id.Attribute("N").Value = Device_Down.DeviceFamelyParent.DeviceType.ManufactureKey Then
                    For Each tsd_id In man_id.Elements
                        If tsd_id.Attribute("I").Value = Device_Down.DeviceFamelyParent.DeviceType.Id Then
                            For Each fam In tsd_id.Elements
                                If fam.Attribute("I").Value = Device_Down.DeviceFamelyParent.Id Then
                                    For Each inn In fam.Elements
                                        cbs2.Add(inn.Attribute("R").Value)
                                    Next
                                End If
                            Next
                        End If
                    Next
                End If
            Next

            Dim col_i As Integer = 0
            For Each inn In cbs
                d.DataGridView1.Columns.Add("up_" & col_i, inn & "A")
                d.DataGridView1.Columns(col_i).SortMode = DataGridViewColumnSortMode.NotSortable
                col_i += 1
            Next
            For Each inn In cbs2
                Dim values(cbs2.Count) As Object
                Dim row_i = d.DataGridView1.Rows.Add(values)
                Dim row As DataGridViewRow = d.DataGridView1.Rows.Item(row_i)
                row.HeaderCell.Value = inn & "A"
                For j As Integer = 0 To cbs.Count - 1
                    If CType(inn, Double) < CType(cbs(j), Double) Then
                        row.Cells(j).Style.ForeColor = Drawing.Color.Green
                        row.Cells(j).Value = "T"
                    Else
                        row.Cells(j).Value = "No"
                    End If
                    row.Cells(j).Style.Font = New Font(d.DataGridView1.DefaultCellStyle.Font.FontFamily.Name, d.DataGridView1.DefaultCellStyle.Font.Size, Drawing.FontStyle.Bold)
                    If cbs(j) = UpInn AndAlso inn = Device_Down.Rating Then
                        row.Cells(j).Style.ForeColor = Drawing.Color.White
                        If row.Cells(j).Value = "T" Then
                            row.Cells(j).Style.BackColor = Drawing.Color.Lime
                        Else
                            row.Cells(j).Style.BackColor = Drawing.Color.Red
                        End If
                    End If
                Next
            Next
        Else

            ' An upstream family with no entry in Tables leaves the grid empty.
            If Not tabs.ContainsKey(Device_Up.DeviceFamelyKey) Then Exit Sub
            ' The family-wide table is tried first; if it is missing, the key "upId_downFamily" is
            ' used and marked exact, which allows the nearest-rating fallback below.
            If Not tabs(Device_Up.DeviceFamelyKey).ContainsKey(fam_down) Then
                If Not tabs(Device_Up.DeviceFamelyKey).ContainsKey(Device_Up.Id & "_" & fam_down) Then
                    Exit Sub
                Else
                    fam_down = Device_Up.Id & "_" & fam_down
                    downexact = True
                End If

            End If
            Dim DownInn_curr = DownInn
            Dim search As String = "D_" & UpInn & "_" & DownInn
            ' If the selected downstream rating has no key, the nominal downstream Rating is tried
            ' instead, and DownInn_curr follows it for highlighting.
            If Not tabs(Device_Up.DeviceFamelyKey)(fam_down).ContainsKey(search) Then
                search = "D_" & UpInn & "_" & Device_Down.Rating
                DownInn_curr = Device_Down.Rating
            End If

            Dim UpInn_match = UpInn
            If Not tabs(Device_Up.DeviceFamelyKey)(fam_down).ContainsKey(search) Then
                ' The nearest-upstream fallback runs only for a device-specific table. Ties keep
                ' the earlier key, and an empty table leaves bestKey empty, which the check below
                ' rejects.
                If Not downexact Then Exit Sub
                Dim bestKey = ""
                UpInn_match = 0
                For Each k In tabs(Device_Up.DeviceFamelyKey)(fam_down).Keys
                    Dim up = CDbl(k.Split("_"c)(1))
                    If bestKey = "" OrElse (Math.Abs(up - UpInn)) < (Math.Abs(UpInn_match - UpInn)) Then
                        bestKey = k
                        UpInn_match = up
                    End If
                Next
                search = bestKey
                If Not tabs(Device_Up.DeviceFamelyKey)(fam_down).ContainsKey(search) Then
                    Exit Sub
                End If

            End If

            ' Collects the distinct upstream and downstream ratings from the chosen table's "D_"
            ' keys, keeping each value's original text for rebuilding keys.
            For Each ikey In GlobalData.DiscriminationTablesRecords.Tables(Device_Up.DeviceFamelyKey)(fam_down).Keys
                If ikey.StartsWith("D_") Then
                    Dim inns = ikey.Split("_"c)(1)
                    Dim innd As Double = CDbl(inns)
                    If Not inns_up.Contains(innd) Then
                        Innors_up.Add(innd, inns)
                        inns_up.Add(innd)
                    End If
                    inns = ikey.Split("_"c)(2)
                    innd = CDbl(inns)
                    If Not inns_down.Contains(innd) Then
                        Innors_down.Add(innd, inns)
                        inns_down.Add(innd)
                    End If
                End If
            Next

            inns_up.Sort()
            inns_down.Sort()

            d.Label1.Text = Device_Up.DeviceFamelyParent.Name
            d.Label2.Text = Device_Down.DeviceFamelyParent.Name
            For i As Integer = 0 To inns_up.Count - 1
                d.DataGridView1.Columns.Add("up_" & i, inns_up(i) & "A")
                d.DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            For Each inn In inns_down
                Dim values(inns_up.Count) As Object
                Dim j As Integer = 0
                Dim UpInnPos As Integer = -1
                Dim curractua As Double = -1
                Dim tPos As New List(Of Integer)

                For Each inn_up_def In inns_up
                    search = "D_" & Innors_up(inn_up_def) & "_" & Innors_down(inn)
                    If GlobalData.DiscriminationTablesRecords.Tables(Device_Up.DeviceFamelyKey)(fam_down).ContainsKey(search) Then
                        Dim act = GlobalData.DiscriminationTablesRecords.Tables(Device_Up.DeviceFamelyKey)(fam_down).Item(search)
                        ' The same classification as Init: 999 or more than 999000 gives T, zero
                        ' or below gives No, and anything else is divided by 1000 and rounded to 2
                        ' places.
                        If act = 999 OrElse act / 1000 > 999 Then
                            values(j) = "T"
                            tPos.Add(j)
                        ElseIf act <= 0 Then
                            values(j) = "No"
                        Else
                            values(j) = Math.Round(act / 1000, 2)
                        End If
                        If inn_up_def = UpInn_match AndAlso DownInn_curr = inn Then
                            UpInnPos = j
                            curractua = act
                        End If
                    End If
                    j += 1
                Next

                Dim row_i = d.DataGridView1.Rows.Add(values)
                Dim row As DataGridViewRow = d.DataGridView1.Rows.Item(row_i)
                row.HeaderCell.Value = inn & "A"
                For Each act_n In tPos
                    row.Cells(act_n).Style.ForeColor = Drawing.Color.Green
                    row.Cells(act_n).Style.Font = New Font(d.DataGridView1.DefaultCellStyle.Font.FontFamily.Name, d.DataGridView1.DefaultCellStyle.Font.Size, Drawing.FontStyle.Bold)
                Next
                ' Highlighting follows the same rules as Init: red for No, lime for T, and for a
                ' limit the "maxIsc < limit" text, lime only when maxIsc is strictly lower.
                If UpInnPos >= 0 Then
                    row.Cells(UpInnPos).Style.Font = New Font(d.DataGridView1.DefaultCellStyle.Font.FontFamily.Name, d.DataGridView1.DefaultCellStyle.Font.Size, Drawing.FontStyle.Bold)
                    If curractua <= 0 Then
                        row.Cells(UpInnPos).Style.BackColor = Drawing.Color.Red
                    ElseIf curractua = 999 OrElse curractua / 1000 > 999 Then
                        row.Cells(UpInnPos).Style.BackColor = Drawing.Color.Lime
                    Else
                        row.Cells(UpInnPos).Value = Math.Round(maxIsc / 1000, 2) & " < " & Math.Round(curractua / 1000, 2)
                        If maxIsc < curractua Then
                            row.Cells(UpInnPos).Style.BackColor = Drawing.Color.Lime
                        Else
                            row.Cells(UpInnPos).Style.BackColor = Drawing.Color.Red
                        End If
                    End If
                End If

            Next


        End If

    End Sub

    Private Sub DiscriminationTablePreview_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Opens the window maximized, as the grid can hold many columns.
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Shows the report from d.Report in a modal viewer whose print permission is copied from
        ' the active main view, then disposes the viewer after it closes.
        Dim rep = d.Report
        Dim aprep As New ReportViewerPdf With {._allowprint = Functions._ActiveMain.Reportview1.allowprint, .reportFile = rep}
        aprep.ShowDialog()
        aprep.Dispose()
    End Sub

End Class
