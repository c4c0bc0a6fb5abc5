''' <summary>
''' Compares DBTest items by Status so that sorting puts the highest Status first.
''' </summary>
Public Class CompareDbTests
    Implements IComparer(Of DBTest)
    Public Function Compare(x As DBTest, y As DBTest) As Integer Implements IComparer(Of DBTest).Compare
        ' A Status of 3 against 1 returns -1, placing x first, and equal values return 0.
        If x.Status > y.Status Then
            Return -1
        ElseIf y.Status > x.Status Then
            Return 1
        Else
            Return 0
        End If
    End Function
End Class
