Imports System.Net

''' <summary>
''' Stand-in for the licence, activation and demo servers that the licence code names. Those servers
''' are not here: every request to them is refused at once, as by an unreachable host, so the licence
''' code goes on as it does when the server cannot be reached. No request leaves this machine.
''' </summary>
Friend NotInheritable Class LicenseServerStandIn
    Implements IWebRequestCreate

    Private Shared ReadOnly Hosts As String() = {
        "www.licensing-vendor.example", "www.vendor-licensing.example", "www.product-portal.example",
        "www.calc-licensing.example", "www.electricalcalc.example", "www.calcvendor.example", "www.calc-vendor.example"}

    Private Shared _registered As Boolean

    Friend Shared Sub Register()
        If _registered Then Return
        _registered = True
        Dim creator As New LicenseServerStandIn
        For Each host As String In Hosts
            WebRequest.RegisterPrefix("http://" & host & "/", creator)
            WebRequest.RegisterPrefix("https://" & host & "/", creator)
        Next
    End Sub

    Private Function Create(uri As Uri) As WebRequest Implements IWebRequestCreate.Create
        Return New RefusedRequest(uri)
    End Function

    ''' <summary>A request whose every answer is a refused connection.</summary>
    Private NotInheritable Class RefusedRequest
        Inherits WebRequest

        Private ReadOnly _uri As Uri
        Private _method As String = "GET"
        Private _headers As New WebHeaderCollection

        Friend Sub New(uri As Uri)
            _uri = uri
        End Sub

        Public Overrides ReadOnly Property RequestUri As Uri
            Get
                Return _uri
            End Get
        End Property
        Public Overrides Property Method As String
            Get
                Return _method
            End Get
            Set(value As String)
                _method = value
            End Set
        End Property
        Public Overrides Property Headers As WebHeaderCollection
            Get
                Return _headers
            End Get
            Set(value As WebHeaderCollection)
                _headers = value
            End Set
        End Property
        Public Overrides Property ContentType As String
        Public Overrides Property ContentLength As Long
        Public Overrides Property Proxy As IWebProxy = New WebProxy()
        Public Overrides Property Credentials As ICredentials
        Public Overrides Property Timeout As Integer = 100000

        Private Function Refused() As WebException
            Return New WebException("The licence server " & _uri.Host & " refused the connection.", WebExceptionStatus.ConnectFailure)
        End Function
        Public Overrides Function GetRequestStream() As IO.Stream
            Throw Refused()
        End Function
        Public Overrides Function GetResponse() As WebResponse
            Throw Refused()
        End Function
    End Class
End Class
