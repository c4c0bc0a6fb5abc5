' Sets up a shared as-you-type spell checker with one en-GB OpenOffice dictionary, and turns short
' duration text such as "2 years" into a date offset from a start date. GetDateFromString asks
' YearsMonthsFromString for a count in years, then months, then weeks, and applies the first
' positive count it gets. If no unit gives a positive count, it returns the start date unchanged.
Imports System.Runtime.CompilerServices
Imports DevExpress.Pdf.Native
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout
Imports DevExpress.XtraPrinting.BarCode.Native
Imports DevExpress.XtraRichEdit.Layout
Imports DevExpress.XtraRichEdit.Model
Imports DevExpress.XtraSpellChecker
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports System.Globalization
Imports System.Net.Mail


Public Module General

    Public WithEvents SpellChecker1 As New DevExpress.XtraSpellChecker.SpellChecker

    Public Sub SetDictionaries()
        SpellChecker1.SpellCheckMode = DevExpress.XtraSpellChecker.SpellCheckMode.AsYouType
        SpellChecker1.CheckAsYouTypeOptions.Color = Color.Red
        ' Clearing first keeps repeated calls from stacking duplicate dictionaries. WORKING_PATH
        ' is joined directly to the file names, so it must end with a path separator.
        SpellChecker1.Dictionaries.Clear()

        Dim dictionaryEnGb As New DevExpress.XtraSpellChecker.SpellCheckerOpenOfficeDictionary
        dictionaryEnGb.DictionaryPath = WORKING_PATH & "en-GB.dic"
        dictionaryEnGb.GrammarPath = WORKING_PATH & "en-GB.aff"
        dictionaryEnGb.Culture = New CultureInfo("en-GB")
        SpellChecker1.Dictionaries.Add(dictionaryEnGb)

    End Sub

    ''' <summary>
    ''' Example: "3 months" gives 0 for years, then 3 for months, so the result is start_date plus
    ''' three months. "0 years" counts as absent and falls through to months and weeks.
    ''' </summary>
    Public Function GetDateFromString(Str As String, start_date As Date)

        Dim v As Integer = YearsMonthsFromString(Str, DateInterval.Year)
        Dim dt As Date = start_date

        If v > 0 Then

            dt = DateAdd(DateInterval.Year, v, start_date)

        Else

            v = YearsMonthsFromString(Str, DateInterval.Month)

            If v > 0 Then

                dt = DateAdd(DateInterval.Month, v, start_date)

            Else

                v = YearsMonthsFromString(Str, DateInterval.WeekOfYear)

                If v > 0 Then

                    dt = DateAdd(DateInterval.WeekOfYear, v, start_date)

                End If

            End If
        End If

        Return dt
    End Function

    Public Function YearsMonthsFromString(Str As String, interval As DateInterval) As Integer
        Try
            Dim year As String = "year"
            ' Any interval other than Month or WeekOfYear searches for "year".
            Select Case interval
                Case DateInterval.Month
                    year = "month"
                Case DateInterval.WeekOfYear
                    year = "week"
            End Select
            If Str IsNot Nothing AndAlso Str.Length > 0 AndAlso Str.ToLower.Contains(year) Then
                ' Split() with no arguments splits on whitespace, and only the first token is
                ' read. "12 months" gives 12, but "about 2 years" gives 0 because "about" isn't
                ' numeric. A CInt failure, such as an overflowing number, is swallowed and also
                ' yields 0.
                Dim arr() As String = Str.Split()
                If arr.Length > 0 AndAlso IsNumeric(arr(0)) Then
                    Return CInt(arr(0))
                End If
            End If
        Catch ex As Exception

        End Try

        Return 0
    End Function

End Module
