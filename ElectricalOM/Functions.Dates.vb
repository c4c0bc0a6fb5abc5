Partial Module Functions
    ''' <summary>
    ''' Compares two dates given as text (the "yyyy-M-d" of stateVars("MyToday") or the
    ''' "d/M/yyyy" the activation check builds): 0 when equal, 1 when the second is later than the
    ''' first, -1 when the second is earlier, as the licence and support checks read it.
    ''' </summary>
    Public Function compareDates(ByVal first As String, ByVal second As String) As Integer
        Return Math.Sign(DateDiff(DateInterval.Day, _parse_check_date(first), _parse_check_date(second)))
    End Function

    Private Function _parse_check_date(ByVal text As String) As Date
        Dim d As Date
        If Date.TryParseExact(CStr(text).Trim(), {"yyyy-M-d", "d/M/yyyy", "d/M/yy", "yyyy/M/d"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
        Return CDate(text)
    End Function
End Module
