''' <summary>
''' Holds the layout of a control and its children while many of them change (a project loading, a
''' tab being filled), and lays them out and repaints them once afterwards.
''' </summary>
Friend NotInheritable Class ControlSuspendLayout

    Private Shared ReadOnly _suspended As New Dictionary(Of Control, Integer)

    Friend Shared Sub SuspendPaint(ByVal control As Control)
        If control Is Nothing Then Return
        SyncLock _suspended
            Dim count As Integer = 0
            _suspended.TryGetValue(control, count)
            _suspended(control) = count + 1
        End SyncLock
        control.SuspendLayout()
    End Sub

    ''' <summary>Ends one SuspendPaint; the last one lays the control out again and, with refresh, repaints it.</summary>
    Friend Shared Sub ResumePaint(ByVal control As Control, ByVal refresh As Boolean)
        If control Is Nothing Then Return
        Dim last As Boolean = True
        SyncLock _suspended
            Dim count As Integer = 0
            If _suspended.TryGetValue(control, count) Then
                If count > 1 Then
                    _suspended(control) = count - 1
                    last = False
                Else
                    _suspended.Remove(control)
                End If
            End If
        End SyncLock
        control.ResumeLayout(last)
        If last AndAlso refresh Then control.Refresh()
    End Sub
End Class
