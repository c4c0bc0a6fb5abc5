''' <summary>
''' Reference texts of the program's messages, reports and screens are written for BS 7671. When
''' the project follows AS/NZS 3000 the standard's name is given as AS/NZS 3000 instead; texts
''' stay as they are under every other regulation.
''' </summary>
Public Module ASNZS_References

    Private ReadOnly _names As String() = {"BS 7671:2018+A2:2022", "BS 7671:2018", "BS7671:2018", "BS 7671:2024", "BS7671:2024", "BS 7671", "BS7671"}

    Private Function IsASNZS() As Boolean
        Return GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.AS_NZS3000
    End Function

    Public Function RegRef(text As String) As String
        If text Is Nothing OrElse Not IsASNZS() Then Return text
        For Each n In _names
            text = text.Replace(n, "AS/NZS 3000:2018")
        Next
        Return text
    End Function

    ''' <summary>Each text item of the list, in place.</summary>
    Public Sub RegRefList(list As IList)
        If list Is Nothing OrElse Not IsASNZS() Then Return
        For i = 0 To list.Count - 1
            If TypeOf list(i) Is String Then list(i) = RegRef(CStr(list(i)))
        Next
    End Sub

    ''' <summary>The texts and tooltips-free captions of a control and every control inside it.</summary>
    Public Sub RegRefControls(c As Control)
        If c Is Nothing OrElse Not IsASNZS() Then Return
        c.Text = RegRef(c.Text)
        For Each child As Control In c.Controls
            RegRefControls(child)
        Next
    End Sub
End Module
