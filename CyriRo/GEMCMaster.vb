Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Reflection
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Renci.SshNet

''' <summary>
''' A Multicube master device: the gateway that holds the meters of one installation, serves their
''' live readings and posts its fast logs and energy logs to an FTP or SFTP server.
''' Every address comes from the device's own settings: the live readings are read from
''' http://IP:Port/outputs.json (Basic authentication with Username and Password), and the logs
''' from the files the device posted in FTP_Directory on FTP_IP:FTP_Port, one file a day named
''' &lt;serial&gt;_FastLog_yyyyMMdd.csv or &lt;serial&gt;_EnergyLog_yyyyMMdd.csv.
''' </summary>
<Serializable>
Public Class GEMCMaster

#Region "Types"

    ''' <summary>
    ''' The phase a meter entry measures. L1L2L3 is the whole three-phase system.
    ''' </summary>
    Public Enum Phase
        L1
        L2
        L3
        L1L2L3
    End Enum

    ''' <summary>
    ''' One meter entry of a master: its settings and its last live readings.
    ''' </summary>
    <Serializable>
    Public Class GEMCMeter
        Public Property Parent As GEMCMaster
        Public Property M_Index As Integer
        Public Property M_Name As String
        Public Property M_System_Name As String
        ''' <summary>"0" or "2" three-phase, "1" single-phase.</summary>
        Public Property M_Type As String
        Public Property M_Phase As Phase = Phase.L1L2L3
        Public Property M_Ct_Prim As Double
        Public Property M_3ph_V_Ph1 As Double
        Public Property M_3ph_V_Ph2 As Double
        Public Property M_3ph_V_Ph3 As Double
        Public Property M_3ph_A_Ph1 As Double
        Public Property M_3ph_A_Ph2 As Double
        Public Property M_3ph_A_Ph3 As Double
        Public Property M_3ph_Kw_Ph1 As Double
        Public Property M_3ph_Kw_Ph2 As Double
        Public Property M_3ph_Kw_Ph3 As Double
        Public Property M_3ph_Kw_Sys As Double
        Public Property M_3ph_Kvar_Ph1 As Double
        Public Property M_3ph_Kvar_Ph2 As Double
        Public Property M_3ph_Kvar_Ph3 As Double
        Public Property M_3ph_Kvar_Sys As Double
        Public Property M_3ph_Pf_Ph1 As Double
        Public Property M_3ph_Pf_Ph2 As Double
        Public Property M_3ph_Pf_Ph3 As Double
        Public Property M_3ph_Pf_Sys As Double
        Public Property M_3ph_Kwh_Sys As Double
        Public Property M_3ph_Kvarh_Sys As Double

        ''' <summary>Alert level in amps; 0 sets no alert.</summary>
        Public Property ThresholdAmps As Double
        Public Property ShowOnSchematics As Boolean = True

        ''' <summary>
        ''' The highest current on the phases this entry measures.
        ''' </summary>
        Public ReadOnly Property maxAmps As Double
            Get
                Select Case M_Phase
                    Case Phase.L1
                        Return M_3ph_A_Ph1
                    Case Phase.L2
                        Return M_3ph_A_Ph2
                    Case Phase.L3
                        Return M_3ph_A_Ph3
                    Case Else
                        Return Math.Max(M_3ph_A_Ph1, Math.Max(M_3ph_A_Ph2, M_3ph_A_Ph3))
                End Select
            End Get
        End Property

        Public ReadOnly Property ThresholdAmpsReached As Boolean
            Get
                Return ThresholdAmps > 0 AndAlso maxAmps > ThresholdAmps
            End Get
        End Property

        ''' <summary>
        ''' The active power of the phase this entry measures, or of the whole system.
        ''' </summary>
        Public ReadOnly Property kW As Double
            Get
                Select Case M_Phase
                    Case Phase.L1
                        Return M_3ph_Kw_Ph1
                    Case Phase.L2
                        Return M_3ph_Kw_Ph2
                    Case Phase.L3
                        Return M_3ph_Kw_Ph3
                    Case Else
                        Return M_3ph_Kw_Sys
                End Select
            End Get
        End Property

        ''' <summary>
        ''' The text drawn beside the reader on the schematics, e.g. "Lighting L1: 12.5 A, 2.8 kW".
        ''' </summary>
        Public ReadOnly Property LabelOnSchematics As String
            Get
                Dim ph As String = If(M_Phase = Phase.L1L2L3, "", " " & M_Phase.ToString())
                Return String.Format(CultureInfo.InvariantCulture, "{0}{1}: {2:0.#} A, {3:0.##} kW", M_Name, ph, maxAmps, kW)
            End Get
        End Property

        Public Function Clone() As GEMCMeter
            Return CType(MemberwiseClone(), GEMCMeter)
        End Function

        Public Overrides Function ToString() As String
            Return String.Format("{0} ({1})", M_Name, M_Phase)
        End Function
    End Class

    ''' <summary>
    ''' One fast-log reading of one meter phase. PhaseIndex is 1 to 3, or -1 for the system values.
    ''' </summary>
    <Serializable>
    Public Class GEMCMeasurements
        Public Property DateTimeValue As Date
        Public Property DateValue As Date
        Public Property MeterIndex As Integer
        Public Property PhaseIndex As Integer
        Public Property PhaseVolts As Double
        Public Property LineVolts As Double
        Public Property Amps As Double
        Public Property kW As Double
        Public Property kVA As Double
        Public Property kVAr As Double
        Public Property AmpsDemand As Double
        Public Property VoltsDemand As Double
        Public Property PeakAmps As Double
        Public Property PeakVolts As Double
        Public Property Frequency As Double
        Public Property PowerFactor As Double
        Public Property System_kW As Double
        Public Property System_kVA As Double
        Public Property System_kVAr As Double
        Public Property System_kWDemand As Double
        Public Property System_kVADemand As Double
        Public Property System_kVArDemand As Double
        Public Property System_PeakHoldkWDemand As Double
        Public Property System_PeakHoldkVADemand As Double
        Public Property System_PeakHoldkVArDemand As Double
        Public Property System_PowerFactor As Double
        Public Property System_NeutralCurrent As Double
        Public Property System_Frequency As Double
    End Class

    ''' <summary>
    ''' One energy-log value: the energy of the meter in column ColumnIndex (zero-based, the order
    ''' of Meters) for the period ending at DateTimeValue.
    ''' </summary>
    <Serializable>
    Public Class GEMCEnergyReading
        Public Property DateTimeValue As Date
        Public Property DateValue As Date
        Public Property ColumnIndex As Integer
        Public Property Value As Double
    End Class

#End Region

#Region "Settings"

    Public Property IP As String
    Public Property Port As String = "80"
    Public Property Username As String
    Public Property Password As String
    Public Property Status_Mac As String

    Public Property FTP_PostingMethod As String = "FTP"
    Public Property FTP_IP As String
    Public Property FTP_Port As String
    Public Property FTP_Username As String
    Public Property FTP_Password As String
    Public Property FTP_Directory As String

#End Region

#Region "Device data"

    Public Property Metcfg_Name As String
    Public Property Metcfg_Model As String
    Public Property Metcfg_Serial_Num As String
    Public Property MeterTime As String
    Public Property LastRefresh As String
    Public Property HasError As Boolean
    Public Property ErrorMessage As String
    Public Property Meters As List(Of GEMCMeter)
    Public Property FastLogs As List(Of GEMCMeasurements)
    Public Property EnergyLogs As List(Of GEMCEnergyReading)

    ''' <summary>
    ''' The address of the device's own web page, e.g. "http://192.0.2.10:80/".
    ''' </summary>
    Public ReadOnly Property Main_url As String
        Get
            If String.IsNullOrWhiteSpace(IP) Then Return Nothing
            Return "http://" & IP.Trim() & ":" & If(String.IsNullOrWhiteSpace(Port), "80", Port.Trim()) & "/"
        End Get
    End Property

#End Region

    Public Sub New()
    End Sub

    Public Sub New(_ip As String, _port As String, _username As String, _password As String)
        IP = _ip
        Port = _port
        Username = _username
        Password = _password
    End Sub

    Public Overrides Function ToString() As String
        Dim name As String = If(String.IsNullOrWhiteSpace(Metcfg_Name), IP, Metcfg_Name)
        If String.IsNullOrWhiteSpace(Metcfg_Serial_Num) Then Return name
        Return name & " (" & Metcfg_Serial_Num & ")"
    End Function

#Region "Live readings"

    ''' <summary>
    ''' Reads the device's configuration and the live readings of its meters.
    ''' </summary>
    Public Async Function ReadOutputsAsync() As Task
        If String.IsNullOrWhiteSpace(IP) Then Throw New InvalidOperationException("The master device has no IP address.")
        Using client As New HttpClient()
            client.Timeout = TimeSpan.FromSeconds(20)
            If Not String.IsNullOrEmpty(Username) Then
                Dim token As String = Convert.ToBase64String(Encoding.UTF8.GetBytes(Username & ":" & Password))
                client.DefaultRequestHeaders.Authorization = New AuthenticationHeaderValue("Basic", token)
            End If
            Dim url As String = Main_url & "outputs.json"
            Dim json As String = Await client.GetStringAsync(url).ConfigureAwait(False)
            LoadOutputs(json)
        End Using
    End Function

    ''' <summary>
    ''' Takes the device's configuration and meters from its outputs document. The alert level and
    ''' the schematics setting of a meter stay with the meter of the same index and phase.
    ''' </summary>
    Public Sub LoadOutputs(json As String)
        Dim doc As JObject = JObject.Parse(json)
        Metcfg_Name = CStr(doc("Metcfg_Name"))
        Metcfg_Model = CStr(doc("Metcfg_Model"))
        Metcfg_Serial_Num = CStr(doc("Metcfg_Serial_Num"))
        If doc("Status_Mac") IsNot Nothing Then Status_Mac = CStr(doc("Status_Mac"))
        MeterTime = CStr(doc("MeterTime"))

        Dim newMeters As New List(Of GEMCMeter)
        Dim items As JArray = TryCast(doc("Meters"), JArray)
        If items IsNot Nothing Then
            For Each item As JObject In items
                Dim mtr As New GEMCMeter
                JsonConvert.PopulateObject(item.ToString(), mtr)
                mtr.Parent = Me
                If Meters IsNot Nothing Then
                    Dim old As GEMCMeter = Meters.Find(Function(x) x IsNot Nothing AndAlso x.M_Index = mtr.M_Index AndAlso x.M_Phase = mtr.M_Phase)
                    If old IsNot Nothing Then
                        mtr.ThresholdAmps = old.ThresholdAmps
                        mtr.ShowOnSchematics = old.ShowOnSchematics
                    End If
                End If
                newMeters.Add(mtr)
            Next
        End If
        Meters = newMeters
    End Sub

#End Region

#Region "Logs"

    ''' <summary>
    ''' Fills FastLogs with the readings from startDate to endDate, both included.
    ''' </summary>
    Public Sub ProcessFastLog(startDate As Date, endDate As Date)
        Dim logs As New List(Of GEMCMeasurements)
        For Each text As String In ReadPostedLogs("FastLog", startDate, endDate)
            logs.AddRange(ParseFastLog(text).Where(Function(x) x.DateTimeValue >= startDate AndAlso x.DateTimeValue <= endDate))
        Next
        FastLogs = logs
    End Sub

    ''' <summary>
    ''' Fills EnergyLogs with the values from startDate to endDate, both included.
    ''' </summary>
    Public Sub ProcessEnergyLog(startDate As Date, endDate As Date)
        Dim logs As New List(Of GEMCEnergyReading)
        For Each text As String In ReadPostedLogs("EnergyLog", startDate, endDate)
            logs.AddRange(ParseEnergyLog(text).Where(Function(x) x.DateTimeValue >= startDate AndAlso x.DateTimeValue <= endDate))
        Next
        EnergyLogs = logs
    End Sub

    ''' <summary>
    ''' A fast-log file: a header line naming the columns (DateTimeValue, MeterIndex, PhaseIndex and
    ''' the measured quantities, as named in GEMCMeasurements), then one line per reading.
    ''' </summary>
    Public Shared Function ParseFastLog(text As String) As List(Of GEMCMeasurements)
        Dim result As New List(Of GEMCMeasurements)
        Dim lines As String() = text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        If lines.Length < 2 Then Return result
        Dim columns As PropertyInfo() = lines(0).Split(","c).Select(Function(h) GetType(GEMCMeasurements).GetProperty(h.Trim(), BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)).ToArray()
        For i As Integer = 1 To lines.Length - 1
            Dim fields As String() = lines(i).Split(","c)
            Dim m As New GEMCMeasurements
            For c As Integer = 0 To Math.Min(fields.Length, columns.Length) - 1
                Dim p As PropertyInfo = columns(c)
                Dim f As String = fields(c).Trim()
                If p Is Nothing OrElse f = "" Then Continue For
                If p.PropertyType Is GetType(Date) Then
                    p.SetValue(m, Date.Parse(f, CultureInfo.InvariantCulture))
                ElseIf p.PropertyType Is GetType(Integer) Then
                    p.SetValue(m, Integer.Parse(f, CultureInfo.InvariantCulture))
                Else
                    p.SetValue(m, Double.Parse(f, CultureInfo.InvariantCulture))
                End If
            Next
            m.DateValue = m.DateTimeValue.Date
            result.Add(m)
        Next
        Return result
    End Function

    ''' <summary>
    ''' An energy-log file: a header line (the timestamp column, then one column per meter), then one
    ''' line per period with its timestamp and the energy of each meter. Empty fields are skipped.
    ''' </summary>
    Public Shared Function ParseEnergyLog(text As String) As List(Of GEMCEnergyReading)
        Dim result As New List(Of GEMCEnergyReading)
        Dim lines As String() = text.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        For i As Integer = 1 To lines.Length - 1
            Dim fields As String() = lines(i).Split(","c)
            Dim t As Date = Date.Parse(fields(0).Trim(), CultureInfo.InvariantCulture)
            For c As Integer = 1 To fields.Length - 1
                If fields(c).Trim() = "" Then Continue For
                result.Add(New GEMCEnergyReading With {
                    .DateTimeValue = t,
                    .DateValue = t.Date,
                    .ColumnIndex = c - 1,
                    .Value = Double.Parse(fields(c).Trim(), CultureInfo.InvariantCulture)})
            Next
        Next
        Return result
    End Function

    Private ReadOnly Property IsSftp As Boolean
        Get
            Return String.Equals(If(FTP_PostingMethod, "").Trim(), "SFTP", StringComparison.OrdinalIgnoreCase)
        End Get
    End Property

    Private Function PostingPort() As Integer
        Dim p As Integer
        If Integer.TryParse(If(FTP_Port, "").Trim(), p) AndAlso p > 0 Then Return p
        Return If(IsSftp, 22, 21)
    End Function

    ''' <summary>
    ''' The texts of the log files of the given kind that the device posted for the days from
    ''' startDate to endDate, in date order.
    ''' </summary>
    Private Function ReadPostedLogs(kind As String, startDate As Date, endDate As Date) As List(Of String)
        If String.IsNullOrWhiteSpace(FTP_IP) Then Throw New InvalidOperationException("The master device has no FTP/SFTP posting settings.")
        Dim prefix As String = Metcfg_Serial_Num & "_" & kind & "_"
        Dim wanted As New List(Of String)
        Dim dir As String = If(FTP_Directory, "").Trim().TrimEnd("/"c)
        Dim texts As New List(Of String)
        If IsSftp Then
            Using client As New SftpClient(FTP_IP.Trim(), PostingPort(), FTP_Username, FTP_Password)
                client.Connect()
                Dim names As IEnumerable(Of String) = client.ListDirectory(If(dir = "", ".", dir)).Select(Function(f) f.Name)
                For Each name As String In SelectLogFiles(names, prefix, startDate, endDate)
                    texts.Add(client.ReadAllText(If(dir = "", name, dir & "/" & name)))
                Next
                client.Disconnect()
            End Using
        Else
            Dim baseUrl As String = "ftp://" & FTP_IP.Trim() & ":" & PostingPort() & If(dir = "" OrElse dir.StartsWith("/"), dir, "/" & dir) & "/"
            Dim listing As String = FtpRequest(baseUrl, WebRequestMethods.Ftp.ListDirectory)
            Dim names As IEnumerable(Of String) = listing.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(n) Path.GetFileName(n.Trim()))
            For Each name As String In SelectLogFiles(names, prefix, startDate, endDate)
                texts.Add(FtpRequest(baseUrl & name, WebRequestMethods.Ftp.DownloadFile))
            Next
        End If
        Return texts
    End Function

    Private Shared Function SelectLogFiles(names As IEnumerable(Of String), prefix As String, startDate As Date, endDate As Date) As List(Of String)
        Dim result As New List(Of KeyValuePair(Of Date, String))
        For Each name As String In names
            If Not name.StartsWith(prefix, StringComparison.OrdinalIgnoreCase) OrElse Not name.EndsWith(".csv", StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim day As Date
            If Date.TryParseExact(name.Substring(prefix.Length, name.Length - prefix.Length - 4), "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, day) AndAlso
                day >= startDate.Date AndAlso day <= endDate.Date Then
                result.Add(New KeyValuePair(Of Date, String)(day, name))
            End If
        Next
        Return result.OrderBy(Function(x) x.Key).Select(Function(x) x.Value).ToList()
    End Function

    Private Function FtpRequest(url As String, method As String) As String
        Dim req As FtpWebRequest = CType(WebRequest.Create(url), FtpWebRequest)
        req.Method = method
        req.Credentials = New NetworkCredential(FTP_Username, FTP_Password)
        req.UsePassive = True
        req.Timeout = 20000
        Using resp As WebResponse = req.GetResponse(), reader As New StreamReader(resp.GetResponseStream())
            Return reader.ReadToEnd()
        End Using
    End Function

#End Region

End Class
