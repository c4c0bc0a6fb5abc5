' Edits the sections of a cable route in a grid, with one row per section holding a name,
' cross-section, length in metres, multiplier, description and prefix, plus an optional feet
' column. init loads the target length, the cross-section and any existing routes. The paths that
' add or change rows recompute the feet cell with SetFeetFromMetres and then call RefreshLength.
' RefreshLength totals the lengths, colours the labels against the target, and updates the
' selection label through refreshDescr. Copy and paste pass rows through a list held on the main
' form, so rows can move between instances of this control.
Imports ElectricalOMCommon

Public Class CableRoutingControl
    Private _length As Double
    Private _csa As Double
    Private _feet As Boolean
    Public Sub init(length As Double, csa As Double, routes As List(Of CableRoute), Optional feet As Boolean = False)
        ' The rounded target length is the reference for the colour check in RefreshLength.
        _length = Math.Round(length, 3)
        _csa = csa
        _feet = feet
        ColumnFeet.Visible = feet
        ' Puts the feet column directly after Column2 in display order, even when it is hidden.
        ColumnFeet.DisplayIndex = Column2.DisplayIndex + 1
        With LabelCSA
            ' Appends the cross-section to whatever caption the label already has.
            .Text &= " " & _csa
        End With
        If Not routes Is Nothing Then
            dg.SuspendLayout()
            For Each r In routes
                dg.Rows.Add(r.Section, r.S1, r.Length, r.Multiplier, r.Description, r.Prefix)
                ' Each loaded row gets its feet cell computed from its metre cell.
                SetFeetFromMetres(dg.Rows(dg.Rows.Count - 1))
            Next
            dg.ResumeLayout()
        End If
        RefreshLength()
    End Sub
    ''' <summary>
    ''' Reads metres from cell 2 and writes feet rounded to two decimals, or blanks the feet cell
    ''' when the metre value is missing or not numeric.
    ''' </summary>
    Public Sub SetFeetFromMetres(r As DataGridViewRow)
        Dim _m As Double
        If Not r.Cells(2).Value Is Nothing AndAlso Double.TryParse(r.Cells(2).Value.ToString, _m) Then
            r.Cells(ColumnFeet.Index).Value = Math.Round(USA_Functions.m2feet(_m), 2)
        Else
            r.Cells(ColumnFeet.Index).Value = ""
        End If
    End Sub
    Private Sub ButtonAdd_Click(sender As Object, e As EventArgs) Handles ButtonAdd.Click
        Dim f As New CableRuteSelector
        f.csa = _csa
        f.TextBoxSectionName.Text = "Section"
        f.NumericUpDownLength.Value = 1
        If f.ShowDialog(Me) = DialogResult.OK Then
            ' A new row always takes the control's own cross-section and a multiplier of 1.
            dg.Rows.Add(f.TextBoxSectionName.Text, _csa, f.NumericUpDownLength.Value, 1, f.TextBoxDescription.Text, f.TextBoxPrefix.Text)
            SetFeetFromMetres(dg.Rows(dg.Rows.Count - 1))
            dg.Rows(dg.Rows.Count - 1).Selected = True
            RefreshLength()
        End If
    End Sub
    Private Sub ButtonRemove_Click(sender As Object, e As EventArgs) Handles ButtonRemove.Click
        If dg.SelectedRows.Count > 0 AndAlso MessageBox.Show("Please confirm!", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
            ' Only the first selected row is removed, even if several are selected.
            dg.Rows.RemoveAt(dg.SelectedRows(0).Index)
            RefreshLength()
        End If
    End Sub
    ''' <summary>
    ''' Sums length times multiplier over all rows, so rows of 10 m ×2 and 5 m ×1 give 25. A row
    ''' counts as having the wrong cross-section only if both its length and multiplier parse as
    ''' positive and cell 1 differs from the control's value. Rows that fail to parse leave _Od and
    ''' _c at 0, so they neither add length nor raise the flag.
    ''' </summary>
    Public Sub Refreshlength()
        Dim l As Double = 0
        Dim isWrongCSA As Boolean = False
        For Each r As DataGridViewRow In dg.Rows
            If r.Index >= 0 Then
                Dim _Od As Double = 0
                Dim _c As Double = 0
                If Not r.Cells(2).Value Is Nothing AndAlso Not r.Cells(3).Value Is Nothing AndAlso Double.TryParse(r.Cells(2).Value, _Od) AndAlso Double.TryParse(r.Cells(3).Value, _c) Then
                    l += _Od * _c
                End If
                If Not isWrongCSA AndAlso _csa <> r.Cells(1).Value AndAlso _Od > 0 AndAlso _c > 0 Then isWrongCSA = True
            End If
        Next
        If _feet Then
            ' In feet mode both figures are converted for display only, while the colour check
            ' below still compares metres.
            LabelLength.Text = "Total length (ft): " & Math.Round(USA_Functions.m2feet(l), 2) & "/" & Math.Round(USA_Functions.m2feet(_length), 2)
        Else
            LabelLength.Text = "Total length (m): " & l & "/" & _length
        End If

        ' The total is green only from the target up to 15.1% over it. For a 100 m target, 100 to
        ' 115.1 m is green, while 99 m or 116 m is red.
        Dim _max As Double = _length * 1.151
        If _length > l OrElse _max < l Then
            LabelLength.ForeColor = Color.Red
        Else
            LabelLength.ForeColor = Color.Green
        End If

        If isWrongCSA Then
            LabelCSA.ForeColor = Color.Red
        Else
            LabelCSA.ForeColor = Color.Green
        End If
        refreshDescr()
    End Sub

    Private Sub dg_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellEndEdit
        ' Editing the multiplier column only recomputes totals. Editing the feet column writes
        ' metres back at four decimals. The local _feet here shadows the field of the same name.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 3 Then
            RefreshLength()
        ElseIf e.RowIndex >= 0 AndAlso e.ColumnIndex = ColumnFeet.Index Then
            Dim r As DataGridViewRow = dg.Rows(e.RowIndex)
            Dim _feet As Double
            If Not r.Cells(e.ColumnIndex).Value Is Nothing AndAlso Double.TryParse(r.Cells(e.ColumnIndex).Value.ToString, _feet) AndAlso _feet > 0 Then
                r.Cells(2).Value = Math.Round(USA_Functions.feet2m(_feet), 4)
            Else
                ' A non-numeric or non-positive feet entry is undone by recomputing feet from the
                ' stored metres.
                SetFeetFromMetres(r)
            End If
            RefreshLength()
        End If
    End Sub

    Private Sub dg_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = 0 Then
            Dim f As New CableRuteSelector
            f.csa = _csa
            ' The section name is carried into the dialog only when the row's cross-section
            ' matches the control's value. Otherwise it restarts as "Section".
            If dg.Rows(e.RowIndex).Cells(1).Value = _csa Then
                f.TextBoxSectionName.Text = dg.Rows(e.RowIndex).Cells(0).Value
            Else
                f.TextBoxSectionName.Text = "Section"
            End If
            ' NumericUpDown rejects values outside its Minimum and Maximum, so the range is
            ' widened to take the stored length.
            Dim _len As Decimal = CDec(dg.Rows(e.RowIndex).Cells(2).Value)
            If _len < f.NumericUpDownLength.Minimum Then f.NumericUpDownLength.Minimum = _len
            If _len > f.NumericUpDownLength.Maximum Then f.NumericUpDownLength.Maximum = _len
            f.NumericUpDownLength.Value = _len
            f.TextBoxDescription.Text = dg.Rows(e.RowIndex).Cells(4).Value
            f.TextBoxPrefix.Text = dg.Rows(e.RowIndex).Cells(5).Value
            If f.ShowDialog(Me) = DialogResult.OK Then
                dg.Rows(e.RowIndex).Cells(0).Value = f.TextBoxSectionName.Text
                ' Saving overwrites the row's cross-section with the control's value, which clears
                ' that row's wrong cross-section flag.
                dg.Rows(e.RowIndex).Cells(1).Value = _csa
                dg.Rows(e.RowIndex).Cells(2).Value = f.NumericUpDownLength.Value
                SetFeetFromMetres(dg.Rows(e.RowIndex))
                dg.Rows(e.RowIndex).Cells(4).Value = f.TextBoxDescription.Text
                dg.Rows(e.RowIndex).Cells(5).Value = f.TextBoxPrefix.Text
                RefreshLength()
                refreshDescr()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Swaps the selected row with the one above by removing both rows and reinserting them. The
    ''' index is captured before removal, so a row at 3 goes to 2 and its neighbour to 3.
    ''' </summary>
    Private Sub ButtonUp_Click(sender As Object, e As EventArgs) Handles ButtonUp.Click
        If dg.SelectedRows.Count > 0 AndAlso dg.SelectedRows(0).Index > 0 Then
            Dim i As Integer = dg.SelectedRows(0).Index
            Dim movedRow As DataGridViewRow = dg.SelectedRows(0)
            Dim neighbourRow As DataGridViewRow = dg.Rows(dg.SelectedRows(0).Index - 1)
            dg.Rows.Remove(movedRow)
            dg.Rows.Remove(neighbourRow)
            dg.Rows.Insert(i - 1, movedRow)
            dg.Rows.Insert(i, neighbourRow)
            dg.ClearSelection()
            movedRow.Selected = True
        End If
    End Sub

    Private Sub ButtonDown_Click(sender As Object, e As EventArgs) Handles ButtonDown.Click
        ' Moving down needs a selected row that is not already the last one.
        If dg.SelectedRows.Count > 0 AndAlso dg.SelectedRows(0).Index >= 0 AndAlso dg.SelectedRows(0).Index < dg.Rows.Count - 1 Then
            Dim i As Integer = dg.SelectedRows(0).Index
            Dim movedRow As DataGridViewRow = dg.SelectedRows(0)
            Dim neighbourRow As DataGridViewRow = dg.Rows(dg.SelectedRows(0).Index + 1)
            dg.Rows.Remove(movedRow)
            dg.Rows.Remove(neighbourRow)
            dg.Rows.Insert(i, neighbourRow)
            dg.Rows.Insert(i + 1, movedRow)
            dg.ClearSelection()
            movedRow.Selected = True
        End If
    End Sub
    Public Sub refreshDescr()
        If dg.SelectedRows.Count = 0 Then
            LabelSelection.Text = ""
        Else
            ' Shows the description and prefix of the first selected row.
            LabelSelection.Text = "Description: " & dg.SelectedRows(0).Cells(4).Value & vbCrLf & "Prefix: " & dg.SelectedRows(0).Cells(5).Value
        End If
    End Sub

    Private Sub dg_SelectionChanged(sender As Object, e As EventArgs) Handles dg.SelectionChanged
        refreshDescr()
    End Sub

    ''' <summary>
    ''' Copies every cell of every row as text in column order, including the feet column.
    ''' </summary>
    Private Sub ButtonCopy_Click(sender As Object, e As EventArgs) Handles ButtonCopy.Click
        Dim l As New List(Of List(Of String))
        For Each r As DataGridViewRow In dg.Rows
            Dim sl As New List(Of String)
            For i As Integer = 0 To dg.ColumnCount - 1
                sl.Add(Convert.ToString(r.Cells(i).Value))
            Next
            l.Add(sl)
        Next
        Functions._MainForm._paste_cable_compositions = l
        MessageBox.Show("Done!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ButtonPaste_Click(sender As Object, e As EventArgs) Handles ButtonPaste.Click
        ' Pastes without asking when no row is selected; otherwise the user must confirm. Either
        ' way, all current rows are replaced.
        If Not Functions._MainForm._paste_cable_compositions Is Nothing AndAlso (dg.SelectedRows.Count = 0 OrElse MessageBox.Show("Please confirm! All existing rows will be removed!", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK) Then
            dg.SuspendLayout()
            dg.Rows.Clear()
            For Each sl As List(Of String) In Functions._MainForm._paste_cable_compositions
                If Not sl Is Nothing Then
                    ' The string array fills cells by column index, matching the order used by
                    ' copy, and the feet cell is then recomputed from the pasted metres.
                    dg.Rows.Add(sl.ToArray)
                    SetFeetFromMetres(dg.Rows(dg.Rows.Count - 1))
                End If
            Next
            dg.ResumeLayout()
            RefreshLength()
        End If
    End Sub

End Class
