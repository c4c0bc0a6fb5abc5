''' <summary>
''' Orders tab pages by Tag converted to Integer, in ascending order.
''' </summary>
Public Class TabPageComparer
    Implements IComparer(Of TabPage)

    Public Function Compare(x As TabPage, y As TabPage) As Integer Implements IComparer(Of TabPage).Compare
        Return CInt(x.Tag).CompareTo(CInt(y.Tag))
    End Function
End Class
