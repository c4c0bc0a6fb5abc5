Imports System.Security.Cryptography
Imports System.IO
Imports System.Net.Sockets
Imports System.Net.Http

Public Class Daytime
    ' This class reads the current date from the internet.

    ' Windows API declarations.
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)> Structure SYSTEMTIME
        Public wYear As Short
        Public wMonth As Short
        Public wDayOfWeek As Short
        Public wDay As Short
        Public wHour As Short
        Public wMinute As Short
        Public wSecond As Short
        Public wMilliseconds As Short
    End Structure
    Private Declare Function GetSystemTime Lib "kernel32.dll" (ByRef stru As SYSTEMTIME) As Integer
    Private Declare Function SetSystemTime Lib "kernel32.dll" (ByRef stru As SYSTEMTIME) As Integer

    Private Const THRESHOLD_SECONDS As Integer = 10000
    Public Delegate Sub ThreadCompleteEventHandler(ByVal DateTime As Date)
    Public Event ThreadComplete As ThreadCompleteEventHandler

    ' NIST daytime server IP addresses.
    Private Shared Servers() As String = {"128.138.140.44", "131.107.1.10", "129.6.15.29", "132.163.4.101", "132.163.4.102", "132.163.4.103", "129.6.15.28", "192.43.244.18", "131.107.1.10", "66.243.43.21", "216.200.93.8", "208.184.49.9", "207.126.98.204", "205.188.185.33"}


    Public Shared LastHost As String = ""
    Public Shared LastSysTime As DateTime


    ' This gets the daytime and raises ThreadComplete with it.
    Public Sub ThreadGetTime()
        RaiseEvent ThreadComplete(GetTime)
    End Sub
    Public Shared Function GetTime() As DateTime
        Try
            Dim talnerelDate = ""
            If ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc = False Then
                talnerelDate = "https://www.vendor.example/Applications/Electrical_Eng/ELECTRICAL2OMEdition/Scripts/getdate.php"
            Else
                talnerelDate = "http://www.calcvendor.example/admin/Scripts/getdate.php"


            End If

            Dim server_time = ""
            server_time = EasyHttp.Send(talnerelDate)
            If server_time.Split("/").Length = 3 Then
                Console.WriteLine("modecdate: " + server_time)

                Return New Date(server_time.Split("/")(2), server_time.Split("/")(1), server_time.Split("/")(0))
            End If
        Catch ex As Exception
            Return Nothing
        End Try

        Return Nothing

    End Function


    ' Return the number of seconds between two dates.
    Public Shared Function SecondsDifference(ByVal dt1 As DateTime, ByVal dt2 As DateTime) As Integer
        Dim delta As TimeSpan = dt1.Subtract(dt2)
        Return delta.Seconds + delta.Minutes * 60 + delta.Hours * 60 * 60
    End Function
    Private Shared Function GetNISTTime(ByVal host As String) As DateTime
        ' Open a TCP client and connect to the server.

        ' Get a stream for reading.
        Dim data As String
        Try

            Using client As New TcpClient()
            client.Connect(host, 13)
            Dim reader As New IO.StreamReader(client.GetStream())
            LastSysTime = DateTime.UtcNow
            ' Read the data from the stream.
            data = reader.ReadToEnd()

            ' Close the stream.
            reader.Close()
            End Using
        Catch ex As SocketException
            Return New Date(1, 1, 1)
        Catch ex As Exception
            Return New Date(1, 1, 1)
        End Try
        ' Validate that we can use this server.
        Try

            ' Be sure this server is producing UTC time.
            If data.Substring(38, 9) <> "UTC(NIST)" Then
                Return New Date(1, 1, 1)
            End If

            ' Make sure the daylight saving time warning isn't in effect.
            If data.Substring(30, 1) <> "0" Then
                Return New Date(1, 1, 1)
            End If


            ' Get the Julian day, year, month, day, hour, minute, and second.
            Dim julianDay As Integer = Integer.Parse(data.Substring(1, 5))
            Dim year As Integer = Integer.Parse(data.Substring(7, 2))
            Dim month As Integer = Integer.Parse(data.Substring(10, 2))
            Dim day As Integer = Integer.Parse(data.Substring(13, 2))
            Dim hours As Integer = Integer.Parse(data.Substring(16, 2))
            Dim minutes As Integer = Integer.Parse(data.Substring(19, 2))
            Dim seconds As Integer = Integer.Parse(data.Substring(22, 2))

            If julianDay < 15020 Then
                Return New Date(1, 1, 1)
            End If

            If julianDay > 51544 Then
                year += 2000
            Else
                year += 1900
            End If

            ' Set the time. The time is UTC.
            Dim dt As New DateTime(year, month, day, hours, minutes, seconds)

            ' Give the calling code the time.
            Return dt
        Catch ex As Exception
            Return New Date(1, 1, 1)
        End Try


    End Function
    Public Shared Sub SetWindowsClock(ByVal dt As DateTime)
        Dim st As SYSTEMTIME
        st.wYear = dt.Year
        st.wMonth = dt.Month
        st.wDay = dt.Day
        st.wDayOfWeek = dt.DayOfWeek
        st.wHour = dt.Hour
        st.wMinute = dt.Minute
        st.wSecond = dt.Second
        st.wMilliseconds = dt.Millisecond
        SetSystemTime(st)
    End Sub

End Class
