''' <summary>
''' Reorders a string's characters and restores them. The forward pass takes characters from the
''' last position backward in steps of two, then from the second-to-last backward in steps of two.
''' The inverse walks the first half backward, interleaving it with the second half. For "abcde" the
''' forward pass gives "ecadb" and the inverse returns "abcde"; OS and US just forward to these two
''' passes.
''' </summary>
Public Class sO

    Public Sub New()

    End Sub


#Region "Strings obfuscation"

    Public Function OS(sInput As String) As String
        Return ObfuscateString(sInput)
    End Function

    Public Function US(sInput As String) As String
        Return UnObfuscateString(sInput)
    End Function

    Public Function ObfuscateString(sInput As String) As String

        Dim ret As String
        Dim i As Integer
        Dim iLen As Integer

        ret = ""
        iLen = sInput.Length
        i = iLen
        Do While i >= 1
            ret = ret & Mid(sInput, i, 1)
            i = i - 2
        Loop
        i = iLen - 1
        Do While i >= 1
            ret = ret & Mid(sInput, i, 1)
            i = i - 2
        Loop
        ObfuscateString = ret

    End Function

    Public Function UnObfuscateString(sInput As String) As String

        Dim sRet As String
        Dim lPos As Integer
        Dim lMod As Integer
        Dim lDiv As Integer
        Dim lLen As Integer

        sRet = ""
        lLen = sInput.Length
        lMod = sInput.Length Mod 2
        lDiv = sInput.Length \ 2
        For lPos = lDiv + lMod To 1 Step -1
            If lMod = 0 Then sRet = sRet & Mid(sInput, lPos + lDiv, 1)
            sRet = sRet & Mid(sInput, lPos, 1)
            If lMod = 1 And lPos <> 1 Then sRet = sRet & Mid(sInput, lPos + lDiv, 1)
        Next lPos

        UnObfuscateString = sRet

    End Function

#End Region

End Class
