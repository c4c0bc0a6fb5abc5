' Posts the name/value pairs as a URL-encoded form through WebClient and returns the response body
' decoded as UTF-8 text.
Imports System.Net

Public NotInheritable Class HttpV2
    ''' <summary>
    ''' The private constructor prevents instances, so callers use only the shared method.
    ''' </summary>
    Private Sub New()
    End Sub

    'form post to url
    Public Shared Function Post(ByVal uri As String, ByVal pairs As Specialized.NameValueCollection) As String
        ' Failures propagate to the caller as exceptions.
        Try
            Dim responseBytes As Byte() = Nothing
            Using webClient As New WebClient()
                responseBytes = webClient.UploadValues(uri, pairs)
            End Using
            Post = System.Text.Encoding.UTF8.GetString(responseBytes)
        Catch
            Throw
        End Try
    End Function
End Class
