Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects

''' <summary>
''' Lists the stored load schedules and edits them: name and the percentage in use for each month.
''' OK stores them all. With MustSelect, OK also needs a schedule picked, which Selected then gives.
''' </summary>
Public Class EditSchedules

    Public MustSelect As Boolean = False
    Public Selected As Schedule

    Private UnderSelect As Boolean = False

    Private Sub EditSchedules_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each s As Schedule In Schedule.LoadAll()
            ListBoxSchedules.Items.Add(s)
        Next
        If ListBoxSchedules.Items.Count > 0 Then ListBoxSchedules.SelectedIndex = 0
        ShowSelected()
    End Sub

    ''' <summary>
    ''' Fills the name and month boxes from the selected schedule, or empties and disables them.
    ''' </summary>
    Private Sub ShowSelected()
        Dim s As Schedule = TryCast(ListBoxSchedules.SelectedItem, Schedule)
        UnderSelect = True
        TextBoxName.Enabled = s IsNot Nothing
        TextBoxName.Text = If(s Is Nothing, "", s.Name)
        For m As Integer = 1 To 12
            Months(m - 1).Enabled = s IsNot Nothing
            Months(m - 1).Value = If(s Is Nothing, 0, CDec(s.Percentage(m)))
        Next
        UnderSelect = False
    End Sub

    Private Sub ListBoxSchedules_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxSchedules.SelectedIndexChanged
        ShowSelected()
    End Sub

    Private Sub TextBoxName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxName.TextChanged
        Dim s As Schedule = TryCast(ListBoxSchedules.SelectedItem, Schedule)
        If UnderSelect OrElse s Is Nothing Then Return
        s.Name = TextBoxName.Text
        ' Setting the item again makes the list show the new name.
        ListBoxSchedules.Items(ListBoxSchedules.SelectedIndex) = s
    End Sub

    Private Sub Month_ValueChanged(sender As Object, e As EventArgs)
        Dim s As Schedule = TryCast(ListBoxSchedules.SelectedItem, Schedule)
        If UnderSelect OrElse s Is Nothing Then Return
        s.Percentage(Array.IndexOf(Months, sender) + 1) = CDbl(CType(sender, NumericUpDown).Value)
    End Sub

    Private Sub ButtonNew_Click(sender As Object, e As EventArgs) Handles ButtonNew.Click
        Dim s As Schedule = Schedule.Create("Schedule " & (ListBoxSchedules.Items.Count + 1))
        ListBoxSchedules.Items.Add(s)
        ListBoxSchedules.SelectedItem = s
    End Sub

    Private Sub ButtonDelete_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click
        If ListBoxSchedules.SelectedItem Is Nothing Then Return
        ListBoxSchedules.Items.Remove(ListBoxSchedules.SelectedItem)
        ShowSelected()
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        If MustSelect AndAlso ListBoxSchedules.SelectedItem Is Nothing Then
            MessageBox.Show("Select a schedule first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Schedule.SaveAll(ListBoxSchedules.Items.Cast(Of Schedule)())
        Selected = TryCast(ListBoxSchedules.SelectedItem, Schedule)
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Draws the schedule in doc in place of what it held: the monthly percentages as a line over
    ''' twelve months (one unit a month, one unit per 10%), with the month numbers under it.
    ''' </summary>
    Public Shared Sub BuildScheduleLine(ByVal doc As vdDocument, ByVal s As Schedule)
        doc.Model.Entities.RemoveAll()
        doc.Model.Entities.AddItem(New vdLine(doc, New gPoint(0, 0), New gPoint(12, 0)))
        doc.Model.Entities.AddItem(New vdLine(doc, New gPoint(0, 0), New gPoint(0, 10)))
        Dim points As New gPoints
        For m As Integer = 1 To 12
            points.Add(New gPoint(m - 0.5, s.Percentage(m) / 10))
            doc.Model.Entities.AddItem(New vdMText(doc, m.ToString, New gPoint(m - 0.5, -0.6), 0.3))
        Next
        doc.Model.Entities.AddItem(New vdPolyline(doc, points))
        doc.Model.Entities.AddItem(New vdMText(doc, s.Name, New gPoint(0, 10.8), 0.4))
        doc.ZoomExtents()
        doc.Redraw(True)
    End Sub
End Class
