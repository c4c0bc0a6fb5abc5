Partial Friend Module BoqOrder

    ''' <summary>
    ''' The comparison the Windows shell's StrCmpLogicalW makes, which Mono has no shlwapi.dll for:
    ''' letters without regard to case, and runs of digits by their number, so "Outdoor 2" sorts
    ''' before "Outdoor 10".
    ''' </summary>
    Private Function StrCmpLogical(x As String, y As String) As Integer
        Dim i As Integer = 0, j As Integer = 0
        While i < x.Length AndAlso j < y.Length
            If Char.IsDigit(x(i)) AndAlso Char.IsDigit(y(j)) Then
                Dim si As Integer = i, sj As Integer = j
                While i < x.Length AndAlso Char.IsDigit(x(i)) : i += 1 : End While
                While j < y.Length AndAlso Char.IsDigit(y(j)) : j += 1 : End While
                Dim a As String = x.Substring(si, i - si).TrimStart("0"c), b As String = y.Substring(sj, j - sj).TrimStart("0"c)
                ' The longer number is the larger; numbers of one length compare digit by digit.
                If a.Length <> b.Length Then Return If(a.Length < b.Length, -1, 1)
                Dim r As Integer = String.CompareOrdinal(a, b)
                If r <> 0 Then Return Math.Sign(r)
            Else
                Dim r As Integer = String.Compare(x(i).ToString(), y(j).ToString(), StringComparison.CurrentCultureIgnoreCase)
                If r <> 0 Then Return Math.Sign(r)
                i += 1
                j += 1
            End If
        End While
        Return (x.Length - i).CompareTo(y.Length - j)
    End Function

End Module
