' Final-circuit load types are kept per phase, stored as XML, and merged from another file into
' the shared load-type file. ASNZSLoadType holds one entry and converts to and from an XML
' element. ASNZSLoadTypes keeps, for each phase, a dictionary keyed by ID alongside an ordered
' list, and fills both only through Add so they stay in step. ASNZSExtraPoint packs arrays of ID,
' points and watts triples into one delimited string and back. A circuit's type is found by its
' stored ID when that type's EOM still matches, otherwise by the first type in the phase list with
' that EOM.
Imports System.Globalization

Namespace Data.FinalCircuits
Public Class ASNZSLoadType

    Property ID As String

    Property Phase As Integer

    Property Description As String

    Property Kind As Integer

    Property SocketRating As Double

    Property EOM As String

    Property Watts As Double

    Property PF As Double

    Property System As Boolean

    Property Visible As Boolean

    ''' <summary>
    ''' Only Kind 2 counts as a socket outlet, so a new instance with the default Kind of 21 is not
    ''' one.
    ''' </summary>
    ReadOnly Property IsSocketOutlet As Boolean
        Get
            Return Me.Kind = 2
        End Get
    End Property

    ''' <summary>
    ''' The default EOM depends on phase: "25" when phase is 1 and "7" for any other phase.
    ''' </summary>
    Public Sub New(phase As Integer)
        Me.Phase = phase
        ID = Functions.getGUID(False)
        Description = "Description"
        Kind = 21
        SocketRating = 10
        EOM = If(phase = 1, "25", "7")
        Watts = 1000
        PF = 1
        System = False
        Visible = True
    End Sub

    ''' <summary>
    ''' ID, Phase, Description, Kind, EOM, System and Visible must be present, or reading .Value on
    ''' a missing attribute throws; the numeric attributes fall back to defaults through Number.
    ''' </summary>
    Public Sub New(xe As Xml.Linq.XElement)
        ID = xe.Attribute("ID").Value
        Phase = CInt(xe.Attribute("Phase").Value)
        Description = xe.Attribute("Description").Value
        Kind = CInt(xe.Attribute("Kind").Value)
        SocketRating = Number(xe, "SocketRating", 10)
        EOM = xe.Attribute("EOM").Value
        Watts = Number(xe, "Watts", 0)
        PF = Number(xe, "PF", 1)
        System = CBool(xe.Attribute("System").Value)
        Visible = CBool(xe.Attribute("Visible").Value)
    End Sub

    ''' <summary>
    ''' Returns def when the attribute is absent or not an invariant-culture number, e.g. PF="0,9"
    ''' fails to parse and gives 1.
    ''' </summary>
    Private Shared Function Number(xe As Xml.Linq.XElement, name As String, def As Double) As Double

        Dim d As Double
        If Not xe.Attribute(name) Is Nothing AndAlso Double.TryParse(xe.Attribute(name).Value, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
            Return d
        Else
            Return def
        End If

    End Function

    ''' <summary>
    ''' Numbers are written with the invariant culture so Number reads them back on any machine;
    ''' booleans are written as "true"/"false", which CBool accepts.
    ''' </summary>
    Function XElement() As XElement
        Return New XElement("ASNZSLoadType", {
                            New XAttribute("ID", ID),
                            New XAttribute("Phase", Phase),
                            New XAttribute("Description", Description),
                            New XAttribute("Kind", Kind),
                            New XAttribute("SocketRating", SocketRating.ToString(CultureInfo.InvariantCulture)),
                            New XAttribute("EOM", EOM),
                            New XAttribute("Watts", Watts.ToString(CultureInfo.InvariantCulture)),
                            New XAttribute("PF", PF.ToString(CultureInfo.InvariantCulture)),
                            New XAttribute("System", System),
                            New XAttribute("Visible", Visible)
                           })
    End Function

    ''' <summary>
    ''' Anything that displays the object through ToString, such as a list entry, shows its
    ''' description.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Description
    End Function

End Class

<Serializable>
Public Class ASNZSExtraPoint
    Public ID As String

    Public Points As Double
    Public Watts As Double

    ''' <summary>
    ''' Each point becomes "ID|Points|Watts" and points are joined with ";". The ID is
    ''' percent-escaped so it cannot break FromText's splits, and "R" keeps the doubles exact; e.g.
    ''' ID "a;b", 2 points, 150 W gives "a%3Bb|2|150".
    ''' </summary>
    Public Shared Function ToText(points As ASNZSExtraPoint()) As String
        If points Is Nothing OrElse points.Length = 0 Then Return ""

        Dim ci As CultureInfo = CultureInfo.InvariantCulture
        Return String.Join(";", points.Select(Function(p) $"{Uri.EscapeDataString(If(p.ID, ""))}|{p.Points.ToString("R", ci)}|{p.Watts.ToString("R", ci)}"))
    End Function

    ''' <summary>
    ''' Null or empty text gives Nothing, not an empty array. Segments without exactly three fields
    ''' or with unparseable numbers are dropped silently, and if none survive the result is Nothing.
    ''' A null ID written by ToText comes back as "".
    ''' </summary>
    Public Shared Function FromText(text As String) As ASNZSExtraPoint()
        If String.IsNullOrEmpty(text) Then Return Nothing

        Dim ci As CultureInfo = CultureInfo.InvariantCulture
        Dim result As New List(Of ASNZSExtraPoint)

        For Each part In text.Split(";"c)
            Dim seg() As String = part.Split("|"c)
            If seg.Length <> 3 Then Continue For
            Dim _pts, _watts As Double
            If Not Double.TryParse(seg(1), NumberStyles.Float, ci, _pts) Then Continue For
            If Not Double.TryParse(seg(2), NumberStyles.Float, ci, _watts) Then Continue For
            result.Add(New ASNZSExtraPoint With _
                {.ID = Uri.UnescapeDataString(seg(0)), .Points = _pts, .Watts = _watts})
        Next

        Return If(result.Count = 0, Nothing, result.ToArray())
    End Function

    Public Function Clone() As ASNZSExtraPoint
        Return New ASNZSExtraPoint With {.ID = Me.ID, .Points = Me.Points, .Watts = Me.Watts}
    End Function
End Class

Public Class ASNZSLoadTypes

    ''' <summary>
    ''' Key "1" holds single-phase types and "3" every other phase, each mapping ID to type. These
    ''' dictionaries serve ID lookup and duplicate checks, while the lists keep insertion order for
    ''' enumeration and EOM searches.
    ''' </summary>
    Private _data As Generic.Dictionary(Of String, Generic.Dictionary(Of String, ASNZSLoadType))

    Private _SinglePhaseTypes As Generic.List(Of ASNZSLoadType)
    ReadOnly Property SinglePhaseTypes As Generic.List(Of ASNZSLoadType)
        Get
            Return _SinglePhaseTypes
        End Get
    End Property

    Private _ThreePhaseTypes As Generic.List(Of ASNZSLoadType)
    ReadOnly Property ThreePhaseTypes As Generic.List(Of ASNZSLoadType)
        Get
            Return _ThreePhaseTypes
        End Get
    End Property

    ''' <summary>
    ''' Any phase other than 1, including 0 or 2, selects the three-phase list, matching the "1"/"3"
    ''' key rule.
    ''' </summary>
    Function Types(phase As Integer) As Generic.List(Of ASNZSLoadType)
        If phase = 1 Then
            Return SinglePhaseTypes
        Else
            Return ThreePhaseTypes
        End If
    End Function

    ''' <summary>
    ''' Empty IDs and non-positive phases return Nothing before the dictionary is touched.
    ''' </summary>
    Function GetLoadType(ID As String, phase As Integer) As ASNZSLoadType
        If String.IsNullOrEmpty(ID) OrElse phase <= 0 Then Return Nothing
        Dim t As ASNZSLoadType = Nothing
        _data(If(phase = 1, "1", "3")).TryGetValue(ID, t)
        Return t
    End Function

    ''' <summary>
    ''' The first match in insertion order wins when several types share an EOM.
    ''' </summary>
    Function GetLoadTypeFromEOMID(EOM_Kind_ID As String, phase As Integer) As ASNZSLoadType

        For Each t As ASNZSLoadType In Types(phase)
            If t.EOM = EOM_Kind_ID Then
                Return t
            End If
        Next
        Return Nothing

    End Function

    ''' <summary>
    ''' The stored ID is kept only while its EOM agrees. If ID X exists with EOM "7" but "25" is
    ''' asked for, the first type with EOM "25" is returned instead.
    ''' </summary>
    Function GetCircuitLoadType(loadTypeID As String, EOM_Kind_ID As String, phase As Integer) As ASNZSLoadType

        Dim t As ASNZSLoadType = GetLoadType(loadTypeID, phase)
        If Not t Is Nothing AndAlso t.EOM = EOM_Kind_ID Then

            Return t

        Else

            Return GetLoadTypeFromEOMID(EOM_Kind_ID, phase)

        End If

    End Function

    ''' <summary>
    ''' Both phase keys are created up front so GetLoadType and Add can index _data without checks.
    ''' </summary>
    Public Sub New()

        _data = New Generic.Dictionary(Of String, Generic.Dictionary(Of String, ASNZSLoadType))() From {
            {"1", New Generic.Dictionary(Of String, ASNZSLoadType)},
            {"3", New Generic.Dictionary(Of String, ASNZSLoadType)}}
        _SinglePhaseTypes = New Generic.List(Of ASNZSLoadType)
        _ThreePhaseTypes = New Generic.List(Of ASNZSLoadType)

    End Sub

    Public Sub New(SourceFile As String)

        _data = New Generic.Dictionary(Of String, Generic.Dictionary(Of String, ASNZSLoadType))() From {
            {"1", New Generic.Dictionary(Of String, ASNZSLoadType)},
            {"3", New Generic.Dictionary(Of String, ASNZSLoadType)}}
        _SinglePhaseTypes = New Generic.List(Of ASNZSLoadType)
        _ThreePhaseTypes = New Generic.List(Of ASNZSLoadType)

        ' A missing file leaves the collection empty.
        If IO.File.Exists(SourceFile) Then

            Dim sx As XElement = Xml.Linq.XElement.Load(SourceFile)

            For Each e As XElement In sx.Elements()

                Try
                    ' Elements with missing or unconvertible required attributes are skipped, and
                    ' the rest still load.
                    Add(New ASNZSLoadType(e))
                Catch ex As Exception

                End Try

            Next

        End If

    End Sub

    ''' <summary>
    ''' The first type with a given ID in a phase wins and later duplicates are ignored. The same ID
    ''' may still exist once in each phase.
    ''' </summary>
    Public Sub Add(t As ASNZSLoadType)
        Dim key As String = If(t.Phase = 1, "1", "3")
        If Not _data(key).ContainsKey(t.ID) Then
            _data(key).Add(t.ID, t)
            Types(t.Phase).Add(t)
        End If
    End Sub

    ''' <summary>
    ''' Single-phase types are written before three-phase ones, and each keeps its insertion order.
    ''' </summary>
    Function XElement() As XElement
        Dim e As New XElement("ASNZSLoadTypes")
        For Each t As ASNZSLoadType In SinglePhaseTypes.Concat(ThreePhaseTypes)
            e.Add(t.XElement())
        Next
        Return e
    End Function

    ''' <summary>
    ''' Non-system types whose ID is new for their phase are copied into the global file. The file
    ''' is rewritten and ResetASNZSLoadTypes called only when at least one type was added.
    ''' </summary>
    Shared Sub ImportTypesFromOpen(SourceFile As String)

        If IO.File.Exists(SourceFile) Then
            Dim source As New ASNZSLoadTypes(SourceFile)
            Dim dest As New ASNZSLoadTypes(GlobalData.FileASNZSLoadTypes)
            Dim update As Boolean = False
            For Each t As ASNZSLoadType In source.SinglePhaseTypes.Concat(source.ThreePhaseTypes)
                If Not t.System AndAlso dest.GetLoadType(t.ID, t.Phase) Is Nothing Then
                    dest.Add(t)
                    update = True
                End If
            Next
            If update Then
                dest.XElement.Save(GlobalData.FileASNZSLoadTypes)
                GlobalData.ResetASNZSLoadTypes()
            End If
        End If

    End Sub

End Class
End Namespace
