Public Class sO

    Public Function OS(ByVal sInput As String) As String
        Return ObfuscateString(sInput)
    End Function

    Public Function US(ByVal sInput As String) As String
        Return UnObfuscateString(sInput)
    End Function

    Public Function ObfuscateString(ByVal sInput As String) As String
        Dim sOutput As String = ""
        Dim x As Integer

        Dim lLen As Integer = sInput.Length
        For x = lLen To 1 Step -2
            sOutput = sOutput & Mid(sInput, x, 1)
        Next

        For x = lLen - 1 To 1 Step -2
            sOutput = sOutput & Mid(sInput, x, 1)
        Next

        Return sOutput
    End Function

    Public Function UnObfuscateString(ByVal sInput As String) As String
        Dim sOutput As String = ""
        Dim x As Integer

        Dim lLen As Integer = sInput.Length
        ' This is 1 for odd lengths. For "dbca", lMid is 2: x=2 appends "a" then "b", and x=1
        ' appends "c" then "d".
        Dim lEven As Integer = lLen Mod 2
        Dim lMid As Integer = lLen \ 2

        For x = lMid + lEven To 1 Step -1
            If lEven = 0 Then sOutput = sOutput & Mid(sInput, x + lMid, 1)
            sOutput = sOutput & Mid(sInput, x, 1)
            If lEven = 1 And Not x = 1 Then sOutput = sOutput & Mid(sInput, x + lMid, 1)
        Next

        Return sOutput
    End Function
End Class
