''' <summary>
''' Stand-in for the network-seat licence client (a licence server on the local network, reached
''' over UDP). That server is not here: the client never connects, so it holds no seat and no seat
''' information, and every seat check goes the way of an unconnected client.
''' </summary>
Friend NotInheritable Class ConnectionLicense

    ''' <summary>The add-on modules of the seat held ("REVIT", "ARC", ...); Nothing without a seat.</summary>
    Friend Shared seat_info As String = Nothing

    ''' <summary>The UDP link to the seat server.</summary>
    Friend ReadOnly m_UDP As New UdpLink

    ''' <summary>Whether a seat server answered. Always False: the server is not here.</summary>
    Friend ReadOnly Property isConnectedToSERVER As Boolean
        Get
            Return m_UDP.Listening
        End Get
    End Property

    Friend NotInheritable Class UdpLink
        Private _listening As Boolean = False

        Friend ReadOnly Property Listening As Boolean
            Get
                Return _listening
            End Get
        End Property

        ''' <summary>Stops listening for the seat server, which gives the seat back.</summary>
        Friend Sub StopListen()
            _listening = False
            seat_info = Nothing
        End Sub
    End Class
End Class
