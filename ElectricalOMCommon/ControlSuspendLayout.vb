''' <summary>
''' Holds back the layout of a control and its children while many of them change (a project
''' loading, a tab being filled), and lays them out and repaints them once afterwards. Calls nest:
''' only the last ResumePaint of a control lays it out again.
''' </summary>
Public NotInheritable Class ControlSuspendLayout

    Private Shared ReadOnly _suspended As New Dictionary(Of Control, Integer)

    Private Sub New()
    End Sub

    Public Shared Sub SuspendPaint(control As Control)
        If control Is Nothing Then Return
        SyncLock _suspended
            Dim n As Integer
            _suspended.TryGetValue(control, n)
            _suspended(control) = n + 1
        End SyncLock
        control.SuspendLayout()
    End Sub

    ''' <summary>Ends one SuspendPaint; the last one lays the control out again and, with refresh, repaints it.</summary>
    Public Shared Sub ResumePaint(control As Control, refresh As Boolean)
        If control Is Nothing Then Return
        Dim last As Boolean = True
        SyncLock _suspended
            Dim n As Integer
            If _suspended.TryGetValue(control, n) Then
                If n > 1 Then
                    _suspended(control) = n - 1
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
