''' <summary>
''' Holds four text fields for a system record and copies them by reflection: Clone sets every
''' public readable and writable property's value on a new instance, and the _ref argument is never
''' read.
''' </summary>
<Serializable> Public Class BS7909_G3_Array
    Public Property System_Name As String
    Public Property Person_Responsible As String
    Public Property Organisation As String
    Public Property Certificate_Ref As String

    Public Function Clone(_ref As Object) As BS7909_G3_Array
        Dim res As New BS7909_G3_Array

        For Each prop As System.Reflection.PropertyInfo In Me.GetType.GetProperties
            If prop.CanRead AndAlso prop.CanWrite Then
                res.GetType.GetProperty(prop.Name).SetValue(res, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next

        Return res
    End Function
End Class
