' Sends one HTTP GET or POST request with HttpWebRequest and returns the response body as a
' string. Send first sets process-wide ServicePointManager options, then builds the request,
' writes a body for POST only, and reads the reply. An HTTP error is rethrown as a plain Exception
' whose message is the server's error body.
Imports System.IO
Imports System.Net

Public Class EasyHttp
    Public Enum HTTPMethod As Short
        HTTP_GET = 0
        HTTP_POST = 1
    End Enum

    Public Shared Function Send(ByVal URL As String, Optional ByVal PostData As String = "", Optional ByVal Method As HTTPMethod = HTTPMethod.HTTP_GET, Optional ByVal ContentType As String = "") As Object
        ServicePointManager.DefaultConnectionLimit = 100
        ServicePointManager.MaxServicePointIdleTime = 5000
        Dim Response As HttpWebResponse
        Dim strResponse As String = ""
        ServicePointManager.Expect100Continue = True
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls13
        Dim Request As HttpWebRequest = WebRequest.Create(URL)
        ' Drops the five-character enum prefix, so HTTP_GET gives "GET" and HTTP_POST gives
        ' "POST"; renaming the enum members changes the verb that is sent.
        Request.Method = Method.ToString().Substring(5)
        Request.Proxy.Credentials = CredentialCache.DefaultCredentials
        Request.KeepAlive = False

        If Method = HTTPMethod.HTTP_POST AndAlso PostData <> "" AndAlso ContentType = "" Then
            ContentType = "application/x-www-form-urlencoded"
        End If

        If ContentType <> "" Then
            Request.ContentType = ContentType
            ' The length is counted in UTF-8 bytes to match StreamWriter's default encoding, so
            ' "a=é" gives 4, not 3.
            Request.ContentLength = System.Text.Encoding.UTF8.GetByteCount(PostData)
        End If

        ' A GET never sends PostData.
        If Method = HTTPMethod.HTTP_POST Then
            Try
                Dim RequestStream As New StreamWriter(Request.GetRequestStream())
                RequestStream.Write(PostData)
                RequestStream.Close()
            Catch ex As Exception
                Throw ex
            End Try
        End If

        Try
            Response = Request.GetResponse()
            Dim ResponseStream As New StreamReader(Response.GetResponseStream())
            strResponse = ResponseStream.ReadToEnd()
            ResponseStream.Close()
        Catch ex As WebException
            ' When there is no response, such as a failed connection, the WebException message is
            ' used instead.
            If ex.Response IsNot Nothing Then
                Using ErrorReader As New StreamReader(ex.Response.GetResponseStream())
                    strResponse = ErrorReader.ReadToEnd()
                End Using
                ex.Response.Close()
            Else
                strResponse = ex.Message
            End If
            Throw New Exception(strResponse)
        End Try

        Return strResponse
    End Function
End Class
