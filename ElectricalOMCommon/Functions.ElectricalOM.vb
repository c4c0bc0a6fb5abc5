Partial Public Module Functions

    ''' <summary>
    ''' Appends an error of the plan and form drawings, with its stack trace and the time, to
    ''' ErrorLogPlanDesign.txt in the data directory. A failure to write is ignored, so logging
    ''' never raises a second error.
    ''' </summary>
    Public Sub WriteToErrorLogPlanDesign(message As String, stackTrace As String)
        Try
            IO.File.AppendAllText(IO.Path.Combine(DataDirectory(), "ErrorLogPlanDesign.txt"),
                                  DateTime.Now.ToString("s") & " " & message & vbCrLf & stackTrace & vbCrLf)
        Catch
        End Try
    End Sub

End Module
