Imports System.Runtime.CompilerServices

''' <summary>
''' Compares objects by identity (the same instance), whatever their Equals and GetHashCode say: the
''' comparer that .NET 5 has in System.Collections.Generic, which net48 does not.
''' </summary>
Public NotInheritable Class ReferenceEqualityComparer
    Implements IEqualityComparer(Of Object), IEqualityComparer

    Public Shared ReadOnly Property Instance As New ReferenceEqualityComparer

    Private Sub New()
    End Sub

    Public Shadows Function Equals(x As Object, y As Object) As Boolean Implements IEqualityComparer(Of Object).Equals, IEqualityComparer.Equals
        Return x Is y
    End Function

    Public Shadows Function GetHashCode(obj As Object) As Integer Implements IEqualityComparer(Of Object).GetHashCode, IEqualityComparer.GetHashCode
        Return RuntimeHelpers.GetHashCode(obj)
    End Function
End Class
