Imports System.IO
Imports System.Runtime.Serialization
Imports System.Xml.Linq
Imports ElectricalOMCommon.Data.FinalCircuits

''' <summary>
''' A named set of diversity factors for the distribution circuits - a
''' three-factor triplet for every combination of phase count, circuit kind and
''' lift.
''' </summary>
<Serializable()>
Public Class DiversityTemplate

#Region "Constructors"

    Public Sub New()

        ' Format "N" gives 32 hex digits without hyphens. SaveLibrary gives an ID in the same form
        ' to a template that has none.
        ID = Guid.NewGuid.ToString("N")

    End Sub

    Public Sub New(name As String)

        Me.New()

        Me.Name = name

    End Sub

#End Region 'Constructors

#Region "Properties"

    ''' <summary>
    ''' The identifier of the template. Unique, so a template can always be recognised
    ''' even after it has been renamed.
    ''' </summary>
    <OptionalField>
    Public ID As String

    Public Name As String = ""

    Public Rows As List(Of DiversityTemplateRow) = New List(Of DiversityTemplateRow)

    ''' <summary>
    ''' The premises types that Table H2 gives factors for.
    ''' </summary>
    Public Shared ReadOnly TableH2PremisesTypes As PremisesSettings.EnumPremisesType() = {
        PremisesSettings.EnumPremisesType.Domestic,
        PremisesSettings.EnumPremisesType.Offices,
        PremisesSettings.EnumPremisesType.Hotels}

#End Region 'Properties

#Region "Methods"

    ''' <summary>
    ''' Whether another template is the very same template - identified by its id
    ''' when both carry one, by its name otherwise.
    ''' </summary>
    Public Function IsSameTemplate(other As DiversityTemplate) As Boolean

        ' Both IDs are needed. A template without an ID is matched by name, ignoring case, so
        ' "Offices" and "offices" count as the same template.
        If Not String.IsNullOrEmpty(ID) AndAlso Not String.IsNullOrEmpty(other.ID) Then
            Return ID = other.ID
        End If

        Return String.Equals(Name, other.Name, StringComparison.OrdinalIgnoreCase)

    End Function

    ''' <summary>
    ''' Whether two templates apply the same factors to every circuit kind, no
    ''' matter the ID or the name.
    ''' </summary>
    Public Function SameFactors(other As DiversityTemplate) As Boolean

        ' The rows of both templates are walked, so a row only the other template has is still
        ' compared, against the all-one factors that Factors gives for a missing row. A row of {1,
        ' 1, 1} and no row at all count as equal.
        For Each myRow In Rows.Concat(other.Rows)
            Dim myFactors = Factors(myRow.Phase, myRow.KindID, myRow.Lift)
            Dim otherFactors = other.Factors(myRow.Phase, myRow.KindID, myRow.Lift)
            ' The factors are compared exactly, with no tolerance.
            If myFactors(0) <> otherFactors(0) OrElse myFactors(1) <> otherFactors(1) OrElse myFactors(2) <> otherFactors(2) Then Return False
        Next

        Return True

    End Function

    ''' <summary>
    ''' The row for a phase count, circuit kind and lift. Null if there is none.
    ''' </summary>
    Public Function FindRow(phase As Integer, kindID As String, lift As Boolean) As DiversityTemplateRow

        Return Rows.Find(Function(r) r.Phase = phase AndAlso r.KindID = kindID AndAlso r.Lift = lift)

    End Function

    ''' <summary>
    ''' The three factors for a circuit kind - all one for a kind without a row of this template.
    ''' </summary>
    Public Function Factors(phase As Integer, kindID As String, lift As Boolean) As Double()

        Dim myRow = FindRow(phase, kindID, lift)
        ' This is the row's own array, so changing its items changes the row.
        If myRow IsNot Nothing Then Return myRow.Factors

        ' A new array on every call, so editing it changes no template.
        Return {1.0, 1.0, 1.0}

    End Function

    Public Function Clone() As DiversityTemplate

        ' The ID is kept, so the copy still passes IsSameTemplate with the original.
        Dim myTemplate As New DiversityTemplate(Name) With {.ID = ID}
        For Each myRow In Rows
            myTemplate.Rows.Add(myRow.Clone)
        Next

        Return myTemplate

    End Function

    ''' <summary>
    ''' Takes over the rows of another template.
    ''' </summary>
    Public Sub LoadFrom(other As DiversityTemplate)

        ' ID and Name stay. Only the rows are replaced, each by a copy, so later edits to either
        ' template do not reach the other.
        Rows.Clear()
        For Each myRow In other.Rows
            Rows.Add(myRow.Clone)
        Next

    End Sub

    ''' <summary>
    ''' Adds the missing circuit kinds. A kind that has a row keeps all the factors
    ''' given to it, but its description is refreshed.
    ''' </summary>
    Public Sub AddMissingRows(kinds As IEnumerable(Of FinalCircuitType))

        For Each myKind In kinds
            ' New Boolean(0) {} is a one-element array holding False. A kind that is not a motor
            ' gets one row with Lift False, and a motor kind gets two rows, one for each value of
            ' Lift.
            For Each lift In If(myKind.IsMotor, {False, True}, New Boolean(0) {})
                Dim myRow = FindRow(myKind.Phase, myKind.ID, lift)
                If myRow Is Nothing Then
                    myRow = New DiversityTemplateRow With {.Phase = myKind.Phase, .KindID = myKind.ID, .Lift = lift}
                    Rows.Add(myRow)
                End If
                ' This is set on existing rows too, so the stored name follows the kind's current
                ' English description.
                myRow.Description = myKind.DescriptionEn
            Next
        Next

    End Sub

    ''' <summary>
    ''' All the circuit kinds - the system ones and the custom ones - a row belongs to.
    ''' </summary>
    Public Shared Function Kinds() As List(Of FinalCircuitType)

        Dim result As New List(Of FinalCircuitType)
        ' The system libraries come before the custom ones. When both hold a kind with the same
        ' phase and ID, the system kind is kept.
        For Each myLibrary In New List(Of FinalCircuitType)() {
                GlobalData.FinalCircuitTypes.SinglePhaseFinalCircuitTypes,
                GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes,
                GlobalData.FinalCircuitTypes.ThreePhaseFinalCircuitTypes,
                GlobalData.CustomFinalCircuitTypes.ThreePhaseFinalCircuitTypes}
            For Each kind In myLibrary
                ' Kinds flagged IsPFC, IsSpare or IsPVPanel never get a row.
                If Not kind.IsPFC AndAlso Not kind.IsSpare AndAlso Not kind.IsPVPanel AndAlso Not result.Exists(Function(k) k.Phase = kind.Phase AndAlso k.ID = kind.ID) Then result.Add(kind)
            Next
        Next

        Return result

    End Function

    ''' <summary>
    ''' The name of a Table H2 premises type - the official factors the template is filled with.
    ''' </summary>
    Public Shared Function TableH2Name(premisesType As PremisesSettings.EnumPremisesType) As String

        Return "Table H2 - " & PremisesSettings.getPremiseTypeDescription(premisesType)

    End Function

    ''' <summary>
    ''' The official Table H2 factors of a premises type, one line for each H2Row.
    ''' </summary>
    Public Shared Function TableH2(premisesType As PremisesSettings.EnumPremisesType) As Double()()

        ' Only the types in TableH2PremisesTypes have a table. Any other premises type gives
        ' Nothing.
        Select Case premisesType
            Case PremisesSettings.EnumPremisesType.Domestic
                ' Each inner array is one H2Row line in enum order, with the factors for the
                ' largest, the second and the remaining circuits. For example, HeatingAndPower for
                ' Domestic is {1.0, 1.0, 0.5}.
                Return {
                    ({0.66, 0.66, 0.66}), ({1.0, 1.0, 0.5}), ({0.3, 0.3, 0.3}), ({0.3, 0.3, 0.3}), ({1.0, 1.0, 1.0}), ({1.0, 1.0, 1.0}),
                    ({1.0, 1.0, 0.25}), ({1.0, 1.0, 1.0}), ({1.0, 1.0, 1.0}), ({1.0, 1.0, 1.0}), ({1.0, 0.4, 0.4})}
            Case PremisesSettings.EnumPremisesType.Offices
                Return {
                    ({0.9, 0.9, 0.9}), ({1.0, 0.75, 0.75}), ({1.0, 0.8, 0.6}), ({1.0, 0.8, 0.6}), ({1.0, 0.8, 0.6}), ({1.0, 0.8, 0.6}),
                    ({1.0, 1.0, 0.25}), ({1.0, 1.0, 1.0}), ({1.0, 1.0, 1.0}), ({1.0, 1.0, 1.0}), ({1.0, 0.75, 0.75})}
            Case PremisesSettings.EnumPremisesType.Hotels
                Return {
                    ({0.75, 0.75, 0.75}), ({1.0, 0.8, 0.6}), ({1.0, 0.8, 0.6}), ({1.0, 0.8, 0.6}), ({1.0, 0.5, 0.5}), ({1.0, 0.5, 0.5}),
                    ({1.0, 1.0, 0.25}), ({1.0, 1.0, 1.0}), ({1.0, 1.0, 1.0}), ({1.0, 1.0, 1.0}), ({1.0, 0.75, 0.75})}
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' The Table H2 line an actual circuit kind is rated with - motors have a line
    ''' of their own, and a kind of no other listed category comes under Socket
    ''' outlets and other final circuits.
    ''' </summary>
    Public Enum H2Row

        ''' <summary>
        ''' The member order is the index into the lines of TableH2. Inserting or moving a member
        ''' shifts every premises type's factors onto the wrong line.
        ''' </summary>
        Lighting
        HeatingAndPower
        CookingAppliance
        CookingApplianceWithSocket
        Motors
        LiftMotors
        WaterHeatersInstantaneous
        WaterHeatersThermostaticallyControlled
        FloorWarmingInstallations
        StorageSpaceHeaters
        SocketOutletsAndOtherFinalCircuits

    End Enum

    Public Shared Function H2RowOf(kind As FinalCircuitType, lift As Boolean) As H2Row

        ' The motor test comes before the category, so a motor is rated as Motors or LiftMotors
        ' whatever its DiversityCategory says.
        If kind.IsMotor Then Return If(lift, H2Row.LiftMotors, H2Row.Motors)

        Select Case kind.DiversityCategory
            Case FinalCircuitType.EnumDiversityCategories.Lighting
                Return H2Row.Lighting
            Case FinalCircuitType.EnumDiversityCategories.HeatingAndPower
                Return H2Row.HeatingAndPower
            Case FinalCircuitType.EnumDiversityCategories.CookingAppliance
                Return H2Row.CookingAppliance
            Case FinalCircuitType.EnumDiversityCategories.CookingApplianceWithSocket
                Return H2Row.CookingApplianceWithSocket
            Case FinalCircuitType.EnumDiversityCategories.WaterHeatersInstantaneous
                Return H2Row.WaterHeatersInstantaneous
            Case FinalCircuitType.EnumDiversityCategories.WaterHeatersThermostaticallyControlled
                Return H2Row.WaterHeatersThermostaticallyControlled
            Case FinalCircuitType.EnumDiversityCategories.FloorWarmingInstallations
                Return H2Row.FloorWarmingInstallations
            Case FinalCircuitType.EnumDiversityCategories.StorageSpaceHeaters
                Return H2Row.StorageSpaceHeaters
        End Select

        ' Any category not listed above, including one added later, lands here.
        Return H2Row.SocketOutletsAndOtherFinalCircuits

    End Function

    ''' <summary>
    ''' Replaces the rows of the template with the official Table H2 factors of a
    ''' premises type. Every actual circuit kind is rated by the H2 line it comes under.
    ''' </summary>
    Public Sub LoadTableH2(premisesType As PremisesSettings.EnumPremisesType, kinds As IEnumerable(Of FinalCircuitType))

        Dim myFactors = TableH2(premisesType)

        ' Clearing first drops rows for kinds not in the list and any factors set by hand, so only
        ' the table values remain.
        Rows.Clear()
        AddMissingRows(kinds)
        For Each myRow In Rows
            ' The kind is always found, because every row was just made from kinds.
            Dim myKind = kinds.First(Function(k) k.Phase = myRow.Phase AndAlso k.ID = myRow.KindID)
            ' The array is copied because kinds on the same H2 line would otherwise share one
            ' array, and editing one kind's factors would change the others.
            myRow.Factors = DirectCast(myFactors(H2RowOf(myKind, myRow.Lift)).Clone, Double())
        Next

    End Sub

#End Region 'Methods

#Region "Library"

    Private Const RootName As String = "DiversityTemplates"

    Public Shared ReadOnly Property LibraryFile() As String

        Get

            Return Functions.DataDirectory() & "DiversityTemplates.xml"

        End Get

    End Property

    Public Function ToXElement() As XElement

        ' A null ID is written as an empty id, which FromXElement reads back as Nothing.
        Dim result As New XElement("Template",
                                   New XAttribute("id", If(ID, "")),
                                   New XAttribute("name", Name))

        For Each myRow In Rows
            result.Add(New XElement("Row",
                                    New XAttribute("phase", myRow.Phase),
                                    New XAttribute("kind", myRow.KindID),
                                    New XAttribute("lift", myRow.Lift),
                                    New XAttribute("description", If(myRow.Description, "")),
                                    New XAttribute("largest", myRow.Factors(0).ToString("R", Globalization.CultureInfo.InvariantCulture)),
                                    New XAttribute("second", myRow.Factors(1).ToString("R", Globalization.CultureInfo.InvariantCulture)),
                                    New XAttribute("remaining", myRow.Factors(2).ToString("R", Globalization.CultureInfo.InvariantCulture))))
        Next

        Return result

    End Function

    Public Shared Function FromXElement(x As XElement) As DiversityTemplate

        ' The name is trimmed, and a missing or blank name fails the whole template.
        Dim myName = If(x.Attribute("name")?.Value, "").Trim
        If myName.Length = 0 Then Throw New FormatException("A diversity template has no name.")
        Dim result As New DiversityTemplate(myName)

        Dim myID = x.Attribute("id")?.Value
        result.ID = If(String.IsNullOrEmpty(myID), Nothing, myID)

        For Each e In x.Elements("Row")
            Dim myPhase As Integer
            Dim myKind As String = e.Attribute("kind")?.Value
            ' A row with an unreadable phase, a phase other than 1 or 3, or no kind is skipped
            ' without error. Bad factors throw instead.
            If Not Integer.TryParse(e.Attribute("phase")?.Value, myPhase) Then Continue For
            If myPhase <> 1 AndAlso myPhase <> 3 Then Continue For
            If String.IsNullOrEmpty(myKind) Then Continue For

            Dim myRow As New DiversityTemplateRow With {
                .Phase = myPhase,
                .KindID = myKind,
                .Lift = String.Equals(e.Attribute("lift")?.Value, "true", StringComparison.OrdinalIgnoreCase),
                .Description = If(e.Attribute("description")?.Value, "")}
            Dim myNames = {"largest", "second", "remaining"}
            For myIndex = 0 To 2
                Dim myText = e.Attribute(myNames(myIndex))?.Value
                ' TryParse writes straight into the row's factors. A missing value, or one outside
                ' 0 to 1 such as 1.2, fails the template. The error names the row by its
                ' description, or by kind and phase when the description is empty.
                If myText Is Nothing OrElse Not Double.TryParse(myText, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, myRow.Factors(myIndex)) OrElse myRow.Factors(myIndex) < 0 OrElse myRow.Factors(myIndex) > 1 Then _
                    Throw New FormatException("Diversity template """ & myName & """, " & If(myRow.Description.Length > 0, myRow.Description, "circuit kind " & myRow.KindID & " (" & CStr(myRow.Phase) & "Ph)") & ": the factors must be numbers from 0 to 1.")
            Next
            ' For a repeated phase, kind and lift, the first row is kept.
            If result.FindRow(myRow.Phase, myRow.KindID, myRow.Lift) Is Nothing Then result.Rows.Add(myRow)
        Next

        Return result

    End Function

    Public Shared Function ToXDocument(templates As IEnumerable(Of DiversityTemplate)) As XDocument

        Dim root As New XElement(RootName, New XAttribute("version", "1"))
        For Each myTemplate In templates
            root.Add(myTemplate.ToXElement)
        Next

        Return New XDocument(New XDeclaration("1.0", "utf-8", Nothing), root)

    End Function

    Public Shared Function ReadFile(file As String) As List(Of DiversityTemplate)

        Dim myDocument = XDocument.Load(file)
        If myDocument.Root Is Nothing OrElse myDocument.Root.Name.LocalName <> RootName Then Throw New FormatException("""" & Path.GetFileName(file) & """ is not a diversity templates file.")

        ' ToList reads every template at once, so one bad template fails the whole file.
        Return myDocument.Root.Elements("Template").Select(Function(x) FromXElement(x)).ToList

    End Function

    Public Shared Sub WriteFile(file As String, templates As IEnumerable(Of DiversityTemplate))

        ToXDocument(templates).Save(file)

    End Sub

    Public Shared Function LoadLibrary() As List(Of DiversityTemplate)

        If Not File.Exists(LibraryFile) Then Return New List(Of DiversityTemplate)

        Dim result = ReadFile(LibraryFile)
        ' Templates without an ID get one in SaveLibrary and the file is rewritten at once, so
        ' each template keeps the same ID on later loads.
        If result.Exists(Function(t) String.IsNullOrEmpty(t.ID)) Then SaveLibrary(result)

        Return result

    End Function

    Public Shared Sub SaveLibrary(templates As IEnumerable(Of DiversityTemplate))

        For Each myTemplate In templates
            If String.IsNullOrEmpty(myTemplate.ID) Then myTemplate.ID = Guid.NewGuid.ToString("N")
        Next

        ' Writing to a temporary file and then moving it over the library means a failed write
        ' leaves the previous library unchanged.
        Dim fileNew = LibraryFile() & ".tmp"
        WriteFile(fileNew, templates)
        File.Copy(fileNew, LibraryFile, True) : File.Delete(fileNew)

    End Sub

#End Region 'Library

End Class

''' <summary>
''' One row of factors of a diversity template.
''' </summary>
<Serializable()>
Public Class DiversityTemplateRow

    Public Phase As Integer

    ''' <summary>
    ''' The ID of the circuit kind the row takes its factors from.
    ''' </summary>
    Public KindID As String

    ''' <summary>
    ''' For the motor kinds only - a lift motor and the other motors are two different situations.
    ''' </summary>
    Public Lift As Boolean

    ''' <summary>
    ''' The name the circuit kind shows in English at the time of the template.
    ''' </summary>
    Public Description As String = ""

    ''' <summary>
    ''' The three diversity factors - largest, second and the other circuits.
    ''' </summary>
    Public Factors As Double() = {1.0, 1.0, 1.0}

    Public Function Clone() As DiversityTemplateRow

        Return New DiversityTemplateRow With {.Phase = Phase, .KindID = KindID, .Lift = Lift, .Description = Description, .Factors = DirectCast(Factors.Clone, Double())}

    End Function

End Class
