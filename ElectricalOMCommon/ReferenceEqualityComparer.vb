''' <summary>
''' Compares objects by reference (the framework's own comparer of this name is not public on
''' .NET Framework).
''' </summary>
Public NotInheritable Class ReferenceEqualityComparer
    Implements IEqualityComparer(Of Object)

    Public Shared ReadOnly Property Instance As New ReferenceEqualityComparer()

    Private Sub New()
    End Sub

    Public Shadows Function Equals(x As Object, y As Object) As Boolean Implements IEqualityComparer(Of Object).Equals
        Return x Is y
    End Function

    Public Shadows Function GetHashCode(obj As Object) As Integer Implements IEqualityComparer(Of Object).GetHashCode
        Return Runtime.CompilerServices.RuntimeHelpers.GetHashCode(obj)
    End Function
End Class
