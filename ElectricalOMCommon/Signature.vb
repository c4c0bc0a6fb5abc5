' Holds one signer's name, position, signature image path and date, with read-only properties that
' format the date for reports and load the image as bytes when its use flag is set.
Imports System.IO

<Serializable>
Public Class Signature
    Public Property Name As String
    Public Property Position As String
    Public Property Sign_File As String
    Public Property Sign_use As Boolean
    Public Property Sign_Date As Date
    Public ReadOnly Property Sign_DateReport As String
        Get
            ' Dates before year 1800, including the default Date, print as empty text.
            If Me.Sign_Date.Year >= 1800 Then
                Return Me.Sign_Date.ToShortDateString
            End If
            Return ""
        End Get
    End Property
    Public ReadOnly Property Sign As Byte()
        Get
            Try
                If Sign_use AndAlso IO.File.Exists(Sign_File) Then
                    Using bmp As New Bitmap(Sign_File)
                        Return Functions.ImageToByte(bmp, Nothing)
                    End Using
                End If
            Catch ex As Exception
                'No sign file
            End Try
            Return Nothing
        End Get
    End Property

    Public Function Clone() As Signature
        Dim res As New Signature

        ' Only readable and writable properties are copied, so the two computed properties are
        ' skipped and are worked out again from the copied fields.
        For Each prop As System.Reflection.PropertyInfo In Me.GetType.GetProperties
            If prop.CanRead AndAlso prop.CanWrite Then
                res.GetType.GetProperty(prop.Name).SetValue(res, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next

        Return res
    End Function
End Class
