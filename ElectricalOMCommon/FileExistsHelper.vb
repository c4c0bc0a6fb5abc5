Public Class FileExistsHelper

    Private Shared m_Thread As Threading.Thread

    ''' <summary>
    ''' Checks for file existence, but stops checking after timeOut milliseconds.
    ''' </summary>
    Public Shared Function FileExists(ByVal file As String, Optional timeOut As Integer = 2000) As Boolean

        ' Each call keeps its own result, so concurrent or abandoned checks do not mix paths.
        Dim exists As Boolean = False

        ' The token cancels itself after timeOut milliseconds (2000 by default). Wait then throws
        ' OperationCanceledException and False is returned.
        Using ts As New Threading.CancellationTokenSource(timeOut)
            Try
                Dim t = Threading.Tasks.Task.Run(Function() My.Computer.FileSystem.FileExists(file), ts.Token)
                t.Wait(ts.Token)
                exists = t.Result
            Catch ex As OperationCanceledException
                exists = False
            Catch ex As AggregateException
                ' Errors from the check are only printed, and the result stays False.
                For Each exception In ex.InnerExceptions
                    Debug.Print(exception.Message)
                Next
            End Try
        End Using
        Return exists
    End Function

End Class
