Imports System.IO

''' <summary>
''' A load schedule of the energy-efficiency optimisation: a name and, for each month m (1 to 12), the
''' percentage of a load in use that month, kept as attribute "T" &amp; m of the schedule's XElement
''' (EEOScenario.ApplySchedules reads T3 = 80 as 0.8 of the load in March). The schedules are kept in
''' one XML file in the stored-details folder; a load names its schedule by Guid
''' (element.EEO_Schedule_Guid).
''' </summary>
Public Class Schedule

    Public ReadOnly XElement As XElement

    Public Sub New(ByVal x As XElement)
        XElement = x
    End Sub

    ''' <summary>
    ''' The file that holds every schedule: &lt;Schedules&gt;&lt;Schedule Guid Name T1 .. T12/&gt;&lt;/Schedules&gt;.
    ''' </summary>
    Public Shared ReadOnly Property FileName As String
        Get
            Return ElectricalOMCommon.Directories.Dir.StoredDetailsDir.ToString & "eeo_schedules.xml"
        End Get
    End Property

    Public Property Name As String
        Get
            Return XElement.Attribute("Name").Value
        End Get
        Set(value As String)
            XElement.SetAttributeValue("Name", value)
        End Set
    End Property

    Public ReadOnly Property Guid As String
        Get
            Return XElement.Attribute("Guid").Value
        End Get
    End Property

    ''' <summary>
    ''' The percentage in use in month m (1 to 12).
    ''' </summary>
    Public Property Percentage(ByVal m As Integer) As Double
        Get
            Return Double.Parse(XElement.Attribute("T" & m).Value, Globalization.CultureInfo.InvariantCulture)
        End Get
        Set(value As Double)
            XElement.SetAttributeValue("T" & m, value.ToString(Globalization.CultureInfo.InvariantCulture))
        End Set
    End Property

    ''' <summary>
    ''' A new schedule with a new Guid, in use all year (100% each month).
    ''' </summary>
    Public Shared Function Create(ByVal name As String) As Schedule
        Dim s As New Schedule(New XElement("Schedule", New XAttribute("Guid", System.Guid.NewGuid.ToString), New XAttribute("Name", name)))
        For m As Integer = 1 To 12
            s.Percentage(m) = 100
        Next
        Return s
    End Function

    Public Overrides Function ToString() As String
        Return Name
    End Function

    ''' <summary>
    ''' Every stored schedule, in file order; none when the file does not exist yet.
    ''' </summary>
    Public Shared Function LoadAll() As List(Of Schedule)
        Dim list As New List(Of Schedule)
        If File.Exists(FileName) Then
            For Each x As XElement In XDocument.Load(FileName).Root.Elements("Schedule")
                list.Add(New Schedule(x))
            Next
        End If
        Return list
    End Function

    Public Shared Sub SaveAll(ByVal schedules As IEnumerable(Of Schedule))
        Dim root As New XElement("Schedules")
        For Each s As Schedule In schedules
            root.Add(New XElement(s.XElement))
        Next
        Call New XDocument(root).Save(FileName)
    End Sub

    ''' <summary>
    ''' The stored schedule with this Guid; Nothing when there is none.
    ''' </summary>
    Public Shared Function getByGuid(ByVal guid As String) As Schedule
        If String.IsNullOrEmpty(guid) Then Return Nothing
        Return LoadAll().FirstOrDefault(Function(s) s.Guid = guid)
    End Function
End Class
