' Holds the data for an emergency lighting log book: system contacts, mode of operation, a
' competent person's signature image, and three lists of modification, test and fault entries. The
' shared FiveYearSchedule builds blank test rows that callers can place in TestRecords. Clone
' produces an independent copy whose lists and entries can be edited without touching the source.
' The signature bytes are read from disk on each access of CompetentPersonSign, driven by the
' stored file path and use flag.
Imports System.Drawing
Imports System.IO
Imports System.Runtime.Serialization

''' <summary>
''' Represents Emergency Lighting Cert records
''' </summary>
<Serializable>
Public Class EmergencyLightingRecords2025
    ''' <summary>
    ''' These are the actual options in BS 5266-1:2023
    ''' </summary>
    Public Shared ReadOnly ModesOfOperation As String() = {"Non-maintained",
                                            "Non-maintained luminaires, maintained signs",
                                            "Maintained",
                                            "Other"}

    ''' <summary>
    ''' Five-year schedule of tests
    ''' </summary>
    Public Shared Function FiveYearSchedule() As List(Of EmergencyLightingTestRecord)
        ' Builds 61 rows in order: one commissioning row "C", then for each of five years eleven
        ' monthly rows followed by one annual row. For example, year 1 yields "M - 1st month"
        ' through "M - 11th month" and then "A - 1st year".
        Dim testRecords As New List(Of EmergencyLightingTestRecord)
        testRecords.Add(New EmergencyLightingTestRecord With {.TestType = "C"})

        ' The same ordinal table serves months (index 0 to 10) and years (index year - 1, so 0 to
        ' 4).
        Dim nthmonth As String() = {"1st", "2nd", "3rd", "4th", "5th", "6th", "7th", "8th", "9th", "10th", "11th"}

        For year As Integer = 1 To 5
            For monthIndex As Integer = 0 To 10
                testRecords.Add(New EmergencyLightingTestRecord With {.TestType = $"M - {nthmonth(monthIndex)} month"})
            Next
            testRecords.Add(New EmergencyLightingTestRecord With {.TestType = $"A - {nthmonth(year - 1)} year"})
        Next

        Return testRecords
    End Function

    Public Function Clone() As EmergencyLightingRecords2025
        ' MemberwiseClone copies the strings and booleans, which are immutable, but would leave
        ' both records sharing the same lists. The three lines below therefore replace each list
        ' with a new list of cloned entries.
        Dim copy As EmergencyLightingRecords2025 = MemberwiseClone()
        copy.Modifications = Modifications.Select(Function(m) m.Clone).ToList()
        copy.TestRecords = TestRecords.Select(Function(t) t.Clone).ToList()
        copy.FaultRecords = FaultRecords.Select(Function(f) f.Clone).ToList()
        Return copy
    End Function

#Region "Public properties - not bound to collections (Section 1)"

    Public Property SystemManufacturer As String
    Public Property SystemManufacturerPhone As String
    Public Property SystemInstaller As String
    Public Property SystemInstallerPhone As String

    Public Property CompetentPersonName As String
    Public Property CompetentPersonPhone As String
    ''' <summary>
    ''' OptionalField lets serialized data written without these fields still deserialize, leaving
    ''' the path Nothing and the flag False.
    ''' </summary>
    <OptionalField>
    Private _CompetentPersonSign_File As String
    <OptionalField>
    Private _CompetentPersonSign_use As Boolean

    Public Property CompetentPersonSign_File As String
        Get
            Return _CompetentPersonSign_File
        End Get
        Set(value As String)
            _CompetentPersonSign_File = value
        End Set
    End Property

    Public Property CompetentPersonSign_use As Boolean
        Get
            Return _CompetentPersonSign_use
        End Get
        Set(value As Boolean)
            _CompetentPersonSign_use = value
        End Set
    End Property

    Public ReadOnly Property CompetentPersonSign As Byte()
        Get
            Try
                ' Bytes are produced only when the flag is set and the file is present.
                ' File.Exists returns False for a Nothing or empty path, so no load is attempted
                ' in that case.
                If _CompetentPersonSign_use AndAlso IO.File.Exists(_CompetentPersonSign_File) Then
                    ' The bitmap is disposed once converted, which releases the file. Any
                    ' exception while loading or converting falls to the empty Catch, and the
                    ' property yields Nothing.
                    Using ppeTestingSign As New Bitmap(_CompetentPersonSign_File)
                        Return Functions.ImageToByte(ppeTestingSign, Nothing)
                    End Using
                End If
            Catch ex As Exception
            End Try
            Return Nothing
        End Get
    End Property

    Public Property ResponsiblePerson As String

    Public Property DateCommissioned As String
    ''' <summary>
    ''' e.g. "Non-maintained", "Maintained"
    ''' </summary>
    Public Property ModeOfOperation As String
    Public Property ModeOfOperationOther As String

    Public Property DurationHours As String

    Public Property AutomaticTestSystem As String

    Public Property ExcludeModifications As Boolean
    Public Property ExcludeTestRecord As Boolean
    Public Property ExcludeFaultRecord As Boolean

    Public ReadOnly Property ModeOfOperationReport As String
        Get
            ' With ModeOfOperation "Other" and ModeOfOperationOther "Mixed", the result is "Other:
            ' Mixed". If the detail is blank, or another mode is chosen, the mode is returned
            ' unchanged.
            If ModeOfOperation = "Other" AndAlso Not String.IsNullOrWhiteSpace(ModeOfOperationOther) Then
                Return "Other: " & ModeOfOperationOther
            Else
                Return ModeOfOperation
            End If
        End Get
    End Property

    Public Property EquipmentSupplierName As String
    Public Property EquipmentSupplierPhone As String
    Public Property MaintenanceEngineerName As String
    Public Property MaintenanceEngineerPhone As String
    Public Property ResponsiblePersonContactName As String
    Public Property ResponsiblePersonContactPhone As String

#End Region

#Region "Collections"

    ''' <summary>
    ''' These initializers give a new record empty lists, and Clone depends on that, since it calls
    ''' Select on each list and a Nothing list would throw there.
    ''' </summary>
    Public Property Modifications As New List(Of EmergencyLightingModification)
    Public Property TestRecords As New List(Of EmergencyLightingTestRecord)
    Public Property FaultRecords As New List(Of EmergencyLightingFaultRecord)

#End Region

End Class

''' <summary>
''' Represents a modification to the system record
''' </summary>
<Serializable>
Public Class EmergencyLightingModification
    ''' <summary>
    ''' DisplayName supplies the caption that component-model consumers, such as a bound grid, show
    ''' in place of the property name.
    ''' </summary>
    <ComponentModel.DisplayName("Date")>
    Public Property DateDone As String
    <ComponentModel.DisplayName("Addition or modification")>
    Public Property Description As String
    <ComponentModel.DisplayName("Details")>
    Public Property Details As String
    <ComponentModel.DisplayName("Carried out by")>
    Public Property CarriedOutBy As String

    Public Function Clone() As EmergencyLightingModification
        ' A shallow copy is complete here because every property is a String.
        Return MemberwiseClone()
    End Function
End Class

''' <summary>
''' Represents a test record within the system record
''' </summary>
<Serializable>
Public Class EmergencyLightingTestRecord
    <ComponentModel.DisplayName("Date of test")>
    Public Property DateOfTest As String
    <ComponentModel.DisplayName("Test type")>
    Public Property TestType As String ' eg. 1st Monthly, 2nd Monthly, etc.. 5th Annual, etc..

    <ComponentModel.DisplayName("Test passed, no action needed (name)")>
    Public Property PassedName As String
    <ComponentModel.DisplayName("Test failed, need for repair of system notified (name)")>
    Public Property RepairNotifiedName As String
    <ComponentModel.DisplayName("Test failed, need for safeguarding of premises notified (name)")>
    Public Property SafeguardingNotifiedName As String

    Public Function Clone() As EmergencyLightingTestRecord
        ' As with the modification entry, a shallow copy is enough because every property is a
        ' String.
        Return MemberwiseClone()
    End Function
End Class

''' <summary>
''' Represents a fault record within the system record
''' </summary>
<Serializable>
Public Class EmergencyLightingFaultRecord
    <ComponentModel.DisplayName("Date of failure")>
    Public Property DateOfFailure As String
    <ComponentModel.DisplayName("Action taken to safeguard the premises (details and signature)")>
    Public Property SafeguardAction As String
    <ComponentModel.DisplayName("Action taken to rectify the system (details and signature)")>
    Public Property RectifyAction As String

    <ComponentModel.DisplayName("Date system repaired")>
    Public Property DateRepaired As String

    Public Function Clone() As EmergencyLightingFaultRecord
        ' Every property here is a String too, so the shallow copy gives the clone its own
        ' independent values.
        Return MemberwiseClone()
    End Function
End Class
