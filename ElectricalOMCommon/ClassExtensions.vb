Imports System.Runtime.CompilerServices

''' <summary>
''' Represents the status of an electrical element in an observation activity.
''' </summary>
<Serializable>
Public Class ElementStatus
    ''' <summary>
    ''' Unique ID of the status as stored in the data base.
    ''' </summary>
    Public Id As Integer

    ''' <summary>
    ''' Name as in the description/translated text of the status.
    ''' </summary>
    Public Name As String

    ''' <summary>
    ''' Indicates whether the status color is the standard color of the element.
    ''' </summary>
    Public Standard As Boolean

    ''' <summary>
    ''' The color associated with the status.
    ''' </summary>
    Public StatusColor As Color

    ''' <summary>
    ''' Initializes a <see cref="ElementStatus"/> with the specified id, name, color and standard color flag.
    ''' </summary>
    Public Sub New(_id As Integer, _name As String, _color As Color, Optional _standard As Boolean = False)
        Id = _id
        Name = _name
        StatusColor = _color
        Standard = _standard
    End Sub

    ''' <summary>
    ''' Default draw color for the element status.
    ''' </summary>
    Public Function DrawColor() As Drawing.Color
        ' A standard status returns Color.Empty instead of its stored colour, so the element keeps
        ' its own default colour when drawn.
        If Standard Then
            Return Drawing.Color.Empty
        End If
        Return StatusColor
    End Function

    ''' <summary>
    ''' Creates a copy of the <see cref="ElementStatus"/> object, preserving id, name, color and standard evaluation.
    ''' </summary>
    Public Function Clone() As ElementStatus
        Return New ElementStatus(Id, Name, StatusColor, Standard)
    End Function

    ''' <summary>
    ''' Provides the element status name by default
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function

    ''' <summary>
    ''' Creates a list of default statuses.
    ''' </summary>
    Public Shared Function Defaults() As List(Of ElementStatus)
        ' Only the exact value "_en" selects English; any other language value gives the Greek
        ' names.
        Dim en = (Electrical2OMeditionFunctions.lang = "_en")
        Return New List(Of ElementStatus) From {
            New ElementStatus(1, If(en, "Complete", "Ολοκληρωμένο"), Color.Black, True),
            New ElementStatus(2, If(en, "Incomplete", "Ελλιπές"), Color.Red, False),
            New ElementStatus(3, If(en, "Estimated", "Εκτιμώμενο"), Color.Orange, False)
        }
    End Function

    ''' <summary>
    ''' Get the name of the undefined status
    ''' </summary>
    Public Shared Function UndefinedName() As String
        If (Electrical2OMeditionFunctions.lang = "_en") Then
            Return "Undefined"
        Else
            Return "Απροσδιόριστο"
        End If
    End Function

    ''' <summary>
    ''' Creates an XML fragment containing the statuses of a list.
    ''' </summary>
    Public Shared Function ToData(list As List(Of ElementStatus)) As String
        Dim all = New XElement("ElementStatuses")
        For Each status In list
            all.Add(
            New XElement("Status",
                New XAttribute("Id", status.Id),
                New XAttribute("Name", (If(status.Name, ""))),
                New XAttribute("Color", status.StatusColor.ToArgb),
                New XAttribute("Standard", status.Standard)
            ))
        Next
        ' Written as one unformatted line so the fragment can be stored as a single string value.
        Return all.ToString(SaveOptions.DisableFormatting)
    End Function

    ''' <summary>
    ''' Creates a list from a fragment.
    ''' </summary>
    Public Shared Function FromData(data As String) As List(Of ElementStatus)
        ' Malformed XML or any other failure returns Nothing, not an empty list, so callers must
        ' test for Nothing separately.
        Try
            Dim all As XElement = XElement.Parse(data)
            Dim list As New List(Of ElementStatus)
            For Each node In all.Elements("Status")
                Dim idStr = node.Attribute("Id")?.Value
                Dim nameStr = node.Attribute("Name")?.Value
                Dim colorStr = node.Attribute("Color")?.Value
                Dim standardStr = node.Attribute("Standard")?.Value
                Dim statusId As Integer
                If Integer.TryParse(idStr, statusId) Then
                    ' Entries with a missing, non-numeric, zero or negative Id are skipped.
                    If statusId > 0 Then
                        Dim icolor As Integer
                        ' Color is stored by ToArgb, e.g. Color.Red is -65536. An unreadable value
                        ' stays 0, which loads as transparent black.
                        Integer.TryParse(colorStr, icolor)
                        Dim istandard As Boolean
                        ' A missing or unreadable Standard flag loads as False.
                        Boolean.TryParse(standardStr, istandard)
                        list.Add(New ElementStatus(statusId, If(nameStr, ""), Color.FromArgb(icolor), istandard))
                    End If
                End If
            Next
            Return list
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Exports a status list to an XML file
    ''' </summary>
    Public Shared Sub ExportList(list As List(Of ElementStatus), path As String)
        ' The exported file carries no Id, so statuses can be moved between data sets without
        ' clashing ids.
        Dim all = New XElement("ElementStatuses")
        For Each status In list
            all.Add(
            New XElement("Status",
                New XAttribute("Name", (If(status.Name, ""))),
                New XAttribute("Color", status.StatusColor.ToArgb),
                New XAttribute("Standard", status.Standard)
            ))
        Next
        all.Save(path)
    End Sub

    ''' <summary>
    ''' Reads an exported statuses list from an XML file
    ''' </summary>
    Public Shared Function ReadList(path As String) As List(Of ElementStatus)
        ' Unlike FromData, a missing file or invalid XML is not caught here and throws to the
        ' caller.
        Dim all As XElement = XElement.Load(path)
        ' Any other root element returns Nothing rather than an empty list.
        If all.Name.LocalName <> "ElementStatuses" Then Return Nothing
        Dim list As New List(Of ElementStatus)
        For Each node In all.Elements("Status")
            Dim statusName = If(node.Attribute("Name")?.Value, "").Trim
            ' Entries whose name is missing or only whitespace are skipped.
            If (statusName.Length = 0) Then Continue For
            Dim colorValue = 0
            Integer.TryParse(node.Attribute("Color")?.Value, colorValue)
            Dim isStandard = False
            Boolean.TryParse(node.Attribute("Standard")?.Value, isStandard)
            ' Imported statuses get Id 0. FromData drops ids of 0 or less, so they must get a real
            ' id before being saved with ToData.
            list.Add(New ElementStatus(0, statusName, Color.FromArgb(colorValue), isStandard))
        Next
        Return list
    End Function
End Class

''' <summary>
''' This is a class for the current item Observations data in E.M.S
''' </summary>
<Serializable()>
Public Class EMSObservations

    Public Comment As String
    Public Code As String
End Class

''' <summary>
''' Holds a VALVANIX load type description
''' </summary>
Public Class VALVANIXLoadType
    Public Property ID As String
    Public Property Phase As Integer
    Public Property Abbreviation As String
    Public Property Description As String
    Public Property EOM As String
    Public Property System As Boolean
    Public Property Visible As Boolean
    Public Property Type As Integer
    Public Property Watts As Double
    Public Property PF As Double

    Public ReadOnly Property IsSpare
        Get
            ' A load type counts as spare only when EOM is exactly the string "1000".
            Return EOM = "1000"
        End Get
    End Property
    Public ReadOnly Property TreeText
        Get
            ' With an abbreviation this gives text such as "3PH - Description", otherwise only the
            ' description.
            If Abbreviation IsNot Nothing AndAlso Abbreviation.Length > 0 Then
                Return Abbreviation + " - " + Description
            Else
                Return Description
            End If
        End Get
    End Property
    Public Sub New(phaseNumber As Integer)
        Me.Phase = phaseNumber
        Visible = True
        Type = 0
        Watts = 100.0
        PF = 1.0
        System = False
        ID = Functions.getGUID(False)
        Description = "Description"
        ' A phase number of 3 gives "3PH".
        Abbreviation = phaseNumber & "PH"
        ' Only phase 1 gets EOM "25". Every other phase number, including 0 or 2, gets "7".
        If phaseNumber = 1 Then
            EOM = "25"
        Else
            EOM = "7"
        End If
    End Sub
    Public Sub New(xe As XElement)
        ' All ten attributes must be present; a missing one throws a NullReferenceException and a
        ' non-numeric one throws an InvalidCastException or a FormatException.
        Phase = CInt(xe.Attribute("Phase").Value)
        System = CBool(xe.Attribute("System").Value)
        ID = CStr(xe.Attribute("ID").Value)
        EOM = CStr(xe.Attribute("EOM").Value)
        Description = CStr(xe.Attribute("Description").Value)
        Abbreviation = CStr(xe.Attribute("Abbreviation").Value)
        Visible = CBool(xe.Attribute("Visible").Value)
        Type = CInt(xe.Attribute("Type").Value)
        Watts = Double.Parse(xe.Attribute("Watts").Value, Globalization.CultureInfo.InvariantCulture)
        PF = Double.Parse(xe.Attribute("PF").Value, Globalization.CultureInfo.InvariantCulture)
    End Sub
    Public Function XElement() As XElement
        ' These attribute names must stay the same as the ones read by the XElement constructor,
        ' or saved load types will not load again.
        Return New XElement("VALVANIXLoadType",
                     New XAttribute("Phase", Phase),
                     New XAttribute("System", System),
                     New XAttribute("ID", ID),
                     New XAttribute("EOM", EOM),
                     New XAttribute("Description", Description),
                     New XAttribute("Abbreviation", Abbreviation),
                     New XAttribute("Visible", Visible),
                     New XAttribute("Type", Type),
                     New XAttribute("Watts", Watts),
                     New XAttribute("PF", PF)
                    )
    End Function

    Public Overrides Function ToString() As String
        Return TreeText
    End Function
End Class
