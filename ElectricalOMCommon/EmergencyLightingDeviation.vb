''' <summary>
''' Holds one deviation entry made of declaration, clause number, details and comment text. Clone
''' returns a new instance with every read/write property copied by reflection, and because all four
''' are strings the copy shares no mutable state.
''' </summary>
<Serializable>
Public Class EmergencyLightingDeviation
    Property Declaration As String
    Property ClauseNo As String
    Property Details As String
    Property Comment As String
    Function Clone(_ref As Object) As EmergencyLightingDeviation
        Dim res As New EmergencyLightingDeviation
        Dim props = Me.GetType.GetProperties
        For Each propInfo As Reflection.PropertyInfo In props
            If propInfo.CanRead AndAlso propInfo.CanWrite Then
                res.GetType.GetProperty(propInfo.Name).SetValue(res, propInfo.GetValue(Me, Nothing), Nothing)
            End If
        Next
        Return res
    End Function
End Class
