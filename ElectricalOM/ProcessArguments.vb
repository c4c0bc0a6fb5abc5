''' <summary>
''' Builds a process command line from separate arguments, quoted so that the started program reads
''' back each argument as given (the rules of the C runtime's command-line parser).
''' </summary>
Friend Module ProcessArguments
    Friend Function Join(ParamArray args As String()) As String
        Return String.Join(" ", args.Select(AddressOf Quote))
    End Function

    Private Function Quote(arg As String) As String
        If arg Is Nothing Then arg = ""
        If arg.Length > 0 AndAlso arg.IndexOfAny({" "c, ControlChars.Tab, ControlChars.Lf, """"c}) < 0 Then Return arg
        Dim quoted As New System.Text.StringBuilder("""")
        Dim backslashes As Integer = 0
        For Each c As Char In arg
            If c = "\"c Then
                backslashes += 1
            ElseIf c = """"c Then
                quoted.Append("\"c, backslashes * 2 + 1).Append(c)
                backslashes = 0
            Else
                quoted.Append("\"c, backslashes).Append(c)
                backslashes = 0
            End If
        Next
        quoted.Append("\"c, backslashes * 2).Append(""""c)
        Return quoted.ToString()
    End Function
End Module
