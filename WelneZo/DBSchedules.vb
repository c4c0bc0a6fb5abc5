''' <summary>
''' Shows the grid of the ScheduleOfInspectionItemsCondition held in Ref and, when ForSelection is
''' set, turns it into a pick list. Load makes the grid fill the form, hides the outcome, comment,
''' exclusion and circuit columns, and wires a grid double-click to close with OK. Shown then
''' scrolls FocusRow into view, and closing ends any open cell edit. Ref and ForSelection must be
''' set before Load runs.
''' </summary>
Public Class DBSchedules

    Friend Ref As Object
    Friend ForSelection As Boolean = False
    Friend FocusRow As Integer

    Private Sub DBSchedules_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Any other type of Ref is left alone; CloseEditor ends a cell edit still in progress
        ' before the form goes away.
        If TypeOf Ref Is ScheduleOfInspectionItemsCondition Then
            CType(Ref, ScheduleOfInspectionItemsCondition).GridView1.CloseEditor
        End If
    End Sub

    Private Sub DBSchedules_Load(sender As Object, e As EventArgs) Handles Me.Load

        If ForSelection And TypeOf Ref Is ScheduleOfInspectionItemsCondition Then
            CType(Ref, ScheduleOfInspectionItemsCondition).GridControl1.Dock = DockStyle.Fill
            CType(Ref, ScheduleOfInspectionItemsCondition).GridControl1.BringToFront()
            CType(Ref, ScheduleOfInspectionItemsCondition).OutcomeColumn.Visible = False
            CType(Ref, ScheduleOfInspectionItemsCondition).CommentsColumn.Visible = False
            CType(Ref, ScheduleOfInspectionItemsCondition).ExcludeColumn.Visible = False
            CType(Ref, ScheduleOfInspectionItemsCondition).ObservationsFromCircuits.Visible = False
            CType(Ref, ScheduleOfInspectionItemsCondition).OutcomeFromCircuits.Visible = False
            CType(Ref, ScheduleOfInspectionItemsCondition).FinalOutcome.Visible = False


            AddHandler CType(Ref, ScheduleOfInspectionItemsCondition).GridView1.DoubleClick, AddressOf DoubleClickGrid
        End If
    End Sub
    Sub DoubleClickGrid(sender As Object, e As EventArgs)
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub DBSchedules_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' FocusRow starts at 0, so unless a caller sets it below zero the first row is scrolled
        ' into view.
        If ForSelection = True AndAlso FocusRow >= 0 AndAlso TypeOf Ref Is ScheduleOfInspectionItemsCondition Then
            CType(Ref, ScheduleOfInspectionItemsCondition).GridView1.MakeRowVisible(FocusRow)
        End If
    End Sub

End Class
