''' <summary>
''' Edits a list of areas, each tagged with a use taken from
''' ElectricalOMCommon.ASNZS_MaxDemand.ASNZSEnergyDemand, and shows the kVA for each row and in
''' total. The caller passes three parallel arrays (use index, area, VA figure), and the Load
''' handler turns them into grid rows. On OK the arrays are rebuilt from the grid and the form
''' closes with DialogResult.OK, so the caller reads Uses, Areas and VAPerArea after the dialog
''' returns. Each row stores its use as display text, which UseOf maps back to a table index, so
''' UseNames must be filled before any row is looked up. The Loading flag stops the grid handlers
''' from recalculating while the form writes cells itself.
''' </summary>
Public Class ASNZSEnergyAreasForm
    Public Uses() As Integer
    Public Areas() As Double
    Public VAPerArea() As Double
    Private UseNames As New List(Of String)

    ''' <summary>
    ''' True while the form fills the grid or writes a VA cell itself, so CellValueChanged and
    ''' RowsRemoved skip their work.
    ''' </summary>
    Private Loading As Boolean

    Public Sub New(ByVal uses() As Integer, ByVal areas() As Double, ByVal vaPerArea() As Double)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Uses = uses
        Me.Areas = areas
        Me.VAPerArea = vaPerArea
    End Sub

    Private Sub ASNZSEnergyAreasForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Loading = True

        ' Builds the combo texts in table order, so a position in UseNames is also the index into
        ' ASNZSEnergyDemand.
        For Each entry In ElectricalOMCommon.ASNZS_MaxDemand.ASNZSEnergyDemand
            UseNames.Add(entry.Item1 & " - " & entry.Item2)
        Next

        ColumnUse.Items.AddRange(UseNames.ToArray)

        If Uses IsNot Nothing AndAlso Areas IsNot Nothing AndAlso VAPerArea IsNot Nothing Then
            ' Only as many rows are loaded as the shortest array holds, and a row whose use index
            ' falls outside the table is skipped.
            For i = 0 To Math.Min(Uses.Length, Math.Min(Areas.Length, VAPerArea.Length)) - 1
                If Uses(i) >= 0 AndAlso Uses(i) < UseNames.Count Then
                    Dim rowIndex = Me.DataGridViewAreas.Rows.Add(New Object() {UseNames(Uses(i)), Areas(i).ToString, VAPerArea(i).ToString})

                    SetRowInfo(Me.DataGridViewAreas.Rows(rowIndex))
                End If
            Next
        End If

        Loading = False

        SetTotal()
    End Sub

    ''' <summary>
    ''' IndexOf gives -1 when the text matches no entry, so both an empty cell and an unknown text
    ''' yield -1.
    ''' </summary>
    Private Function UseOf(ByVal row As DataGridViewRow) As Integer

        If row.Cells(Me.ColumnUse.Index).Value IsNot Nothing Then
            Return UseNames.IndexOf(row.Cells(Me.ColumnUse.Index).Value.ToString)
        End If

        Return -1
    End Function

    ''' <summary>
    ''' Empty, non-numeric, zero or negative text all count as 0, so such a row adds nothing to any
    ''' kVA figure.
    ''' </summary>
    Private Shared Function NumberOf(ByVal cell As DataGridViewCell) As Double
        Dim value As Double

        If cell.Value IsNot Nothing AndAlso Double.TryParse(cell.Value.ToString, value) AndAlso value > 0 Then
            Return value
        End If

        Return 0
    End Function

    Private Sub SetRowInfo(ByVal row As DataGridViewRow)
        Dim useIndex = UseOf(row)

        If useIndex >= 0 Then
            Dim entry = ElectricalOMCommon.ASNZS_MaxDemand.ASNZSEnergyDemand(useIndex)

            ' Equal bounds show as one number, for example 5 and 5 give "5", while 3 and 8 give "3
            ' - 8".
            row.Cells(Me.ColumnRange.Index).Value = If(entry.Item3 = entry.Item4, entry.Item3.ToString, entry.Item3 & " - " & entry.Item4)
        Else
            row.Cells(Me.ColumnRange.Index).Value = Nothing
        End If

        ' The area is multiplied by the VA figure and divided by 1000, then rounded to two places;
        ' for example 120 and 25 give 3 kVA.
        row.Cells(Me.ColumnKVA.Index).Value = Math.Round(NumberOf(row.Cells(Me.ColumnArea.Index)) * NumberOf(row.Cells(Me.ColumnVA.Index)) / 1000, 2)
    End Sub

    Private Sub SetTotal()
        Dim total As Double = 0

        For Each row As DataGridViewRow In Me.DataGridViewAreas.Rows
            If Not row.IsNewRow Then
                ' The unrounded products are summed and rounded once at the end, so the total can
                ' differ slightly from the sum of the rounded row values.
                total += NumberOf(row.Cells(Me.ColumnArea.Index)) * NumberOf(row.Cells(Me.ColumnVA.Index))
            End If
        Next

        Me.LabelTotal.Text = "Total: " & Math.Round(total / 1000, 2) & " kVA"
    End Sub

    Private Sub DataGridViewAreas_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridViewAreas.CurrentCellDirtyStateChanged
        ' A combo cell's choice otherwise stays pending until the cell loses focus, and committing
        ' it here raises CellValueChanged as soon as a use is picked.
        If Me.DataGridViewAreas.IsCurrentCellDirty AndAlso Me.DataGridViewAreas.CurrentCell.ColumnIndex = Me.ColumnUse.Index Then
            Me.DataGridViewAreas.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub DataGridViewAreas_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewAreas.CellValueChanged
        If Not Loading AndAlso e.RowIndex >= 0 Then
            Dim row = Me.DataGridViewAreas.Rows(e.RowIndex)

            If e.ColumnIndex = Me.ColumnUse.Index Then
                Dim useIndex = UseOf(row)

                If useIndex >= 0 Then
                    ' Writing the VA cell would otherwise re-enter this handler, so the flag lets
                    ' the row be recomputed only once below; picking a use replaces any VA typed
                    ' earlier.
                    Loading = True

                    row.Cells(Me.ColumnVA.Index).Value = ElectricalOMCommon.ASNZS_MaxDemand.ASNZSEnergyDemand(useIndex).Item5.ToString

                    Loading = False
                End If
            End If

            If e.ColumnIndex = Me.ColumnUse.Index OrElse e.ColumnIndex = Me.ColumnArea.Index OrElse e.ColumnIndex = Me.ColumnVA.Index Then
                SetRowInfo(row)

                SetTotal()
            End If
        End If
    End Sub

    Private Sub DataGridViewAreas_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridViewAreas.RowsRemoved
        If Not Loading Then
            ' Deleted rows change the total, except during loading.
            SetTotal()
        End If
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Dim useList As New List(Of Integer)
        Dim areaList As New List(Of Double)
        Dim vaList As New List(Of Double)

        For Each row As DataGridViewRow In Me.DataGridViewAreas.Rows
            If Not row.IsNewRow Then
                Dim useIndex = UseOf(row)
                Dim areaValue = NumberOf(row.Cells(Me.ColumnArea.Index))

                ' Rows with no known use or with no positive area are dropped, so the arrays can
                ' be shorter than the grid but always match each other in length.
                If useIndex >= 0 AndAlso areaValue > 0 Then
                    useList.Add(useIndex)
                    areaList.Add(areaValue)
                    vaList.Add(NumberOf(row.Cells(Me.ColumnVA.Index)))
                End If
            End If
        Next

        Me.Uses = useList.ToArray
        Me.Areas = areaList.ToArray
        Me.VAPerArea = vaList.ToArray
        Me.DialogResult = DialogResult.OK

        Me.Close()
    End Sub

End Class
