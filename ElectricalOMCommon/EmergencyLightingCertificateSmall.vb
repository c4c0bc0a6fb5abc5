' Holds the data for an emergency lighting completion certificate for small new installations:
' client, installation, declaration and contractor fields, a list of deviations and a checklist of
' compliance questions. Init copies the base CertificateDate into DeclarationDate and then fills
' EmergencyLightingCompliances with a fixed list of 27 question rows. The first five rows have no
' group, and every later row points through Category to a header object flagged IsCategory. The
' header objects are never added to the list themselves, so a flat list still carries the
' grouping. The declaration signature is not stored; it is read from disk as bytes each time it is
' requested.
Imports System.IO
Imports System.Drawing
<Serializable> Public Class EmergencyLightingCertificateSmall
    Inherits CertificateBase
    Public Overrides Sub Init()
        ' Date is a value type, so this copies the certificate date once, and later edits to
        ' either date do not affect the other.
        DeclarationDate = CertificateDate

        ' Rows are appended without clearing the list first, so running Init twice on one object
        ' would duplicate every checklist row.
        Call InitEmergencyLigtingComplianceSmall()

    End Sub
    Public Overrides ReadOnly Property CertificateType As String
        Get
            Return "Emergency Lighting Completion Certificate For Small New Installation"
        End Get
    End Property
    Public Property Client As String
    Public Property Address As String
    Public Property InstallationAddress As String
    Public Property ExtentOfInstallation As String

    Public Property NewInstallation As String
    Public Property AnAdditionInstallation As String
    Public Property AnAlternationInstallation As String

    Public Property EmergencyLightingDeviations As New List(Of EmergencyLightingDeviation)

    ' Acceptance and Declaration
    Public Property EssentialDocuments As String
    Public Property NextInspections As String
    Public Property DeclarationName As String
    Public Property DeclarationPosition As String
    Public Property DeclarationDate As Date
    Public Property DeclarationSignatureFile As String
    Public Property DeclarationSignatureUse As Boolean

    ''' <summary>
    ''' Returns the image bytes only when DeclarationSignatureUse is True and the file exists. Any
    ''' exception while loading or converting is swallowed and gives Nothing, so callers must handle
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property DeclarationSignature() As Byte()
        Get

            Try
                ' File.Exists returns False for an empty or Nothing path, so an unset signature
                ' path falls through to Nothing without throwing.
                If DeclarationSignatureUse AndAlso File.Exists(DeclarationSignatureFile) Then
                    Using bmp As New Bitmap(DeclarationSignatureFile)
                        ' Returning inside Using still disposes the bitmap after ImageToByte has
                        ' produced its result, which releases the file handle.
                        Return ImageToByte(bmp, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property

    ' Contractor Details
    Public Property ContractorTitle As String
    Public Property ContractorAddress As String
    Public Property ContractorPostCode As String
    Public Property ContractorRegNo As String
    Public Property ContractorTel As String

    ' Checklist Data
    Public Property EmergencyLightingCompliances As New List(Of EmergencyLigtingCompliance)
    Public Property Actions As String

    Public Overrides Function Clone() As CertificateBase

    End Function

    ''' <summary>
    ''' Builds the checklist in display order: five ungrouped rows, then four groups of 9, 5, 5 and
    ''' 3 rows. Each group shares a single header instance.
    ''' </summary>
    Public Sub InitEmergencyLigtingComplianceSmall()
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("4.2", "D, V", "Are plans of the system available and correct?"))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("6.7", "D, V", "Has the system been designed for the correct mode of operation category?"))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("6.7", "D, V", "Has the system been designed for the correct emergency duration period?"))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("Clause 11", "D, V", "Is a completion certificate available with photometric design data?"))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("Clause 11", "D, I, V", "Is a test log book available and are the entries up to date?"))

        ' This header is only passed as Category and never added to the list, so consumers find
        ' groups by comparing Category references.
        Dim plCat As New EmergencyLigtingCompliance("", "", "Check of design", True)
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("4.1; 5.2.8", "D, I, V", "Are the correct areas of the premises covered to meet the risk assessment?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("5.2.8", "D, I, V", "Are all hazards identified by the risk assessment covered?", False, plCat))
        ' Doubled quotes inside the literal produce literal quote marks around points of emphasis
        ' in the title.
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("5.2.8", "D, I, V", "Are there luminaires sited at the ""points of emphasis""?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("5.2.2", "D, I, V", "Is the spacing between luminaires compliant with authenticated spacing or design data?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("5.2.9", "D, I, V", "Are the emergency exit signs and escape route direction signs correct and the locations of other safety signs to be illuminated under emergency conditions identified?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("6.1", "D, I, V", "Do all non-maintained luminaires operate on local final circuit failure?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("6.3", "D, V", "Is there illumination from at least two luminaires in each section of the escape route?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("6.4", "I, V", "Are luminaires at least 2 m above floor and avoiding smoke reservoirs?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("5.2.8.5; 5.2.8.6", "D, V", "Are additional luminaires located to cover toilets, lifts, plant rooms, etc.?", False, plCat))

        ' Reassigning plCat does not change rows already added; they keep the previous header, so
        ' each group has its own header instance.
        plCat = New EmergencyLigtingCompliance("", "", "Check of the quality of the system components and installation", True)
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("6.7", "D, I, V", "Do the luminaires conform to BS EN 60598-2-22?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("6.7", "D, I, V", "Do any converted luminaires conform to BS EN 60598-2-22?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("6.7", "D, I, V", "Do luminaires have a suitable degree of protection for their location?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("Clause 8", "I, V", "Does the installation conform to the good practice defined in BS 7671?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("8.2.12", "D, I, V", "Are any plugs or sockets protected against unauthorized use?", False, plCat))

        plCat = New EmergencyLigtingCompliance("", "", "Test facilities", True)
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("8.3.3", "D, I, V", "Are the test facilities suitable to test function and duration?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("8.3.3", "D, I, V", "Are the test facilities safe to operate and do not isolate a required service?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("8.3.3", "D, I, V", "Are the test facilities clearly marked with their function?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("8.3.3", "D, I, V", "If an automatic test system is installed, does it conform to BS EN 62034?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("10.7", "D, V", "Is the responsible person trained and able to operate the test facilities and record the test results correctly?", False, plCat))

        plCat = New EmergencyLigtingCompliance("", "", "Final acceptance to be conducted at completion", True)
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("Clause 12", "D, I, V", "Does the system operate correctly when tested?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("10.7", "D, I, V", "Has adequate documentation been provided to the user?", False, plCat))
        Me.EmergencyLightingCompliances.Add(New EmergencyLigtingCompliance("10.7", "D, I, V", "Is the user aware of action they should take in the event of a test failure?", False, plCat))

    End Sub

End Class

''' <summary>
''' Represents either one checklist question or a group header. For a header, IsCategory is True and
''' Clause and EngineerFunction are empty. For a question, Category references its header, or is
''' Nothing when the question has no group.
''' </summary>
<Serializable> Public Class EmergencyLigtingCompliance

    Public Property Clause As String
    Public Property EngineerFunction As String
    Public Property Title As String
    ''' <summary>
    ''' The constructor does not set this, so every new row starts with no answer (Nothing) until it
    ''' is filled in.
    ''' </summary>
    Public Property SystemConforms As String
    Public Property IsCategory As Boolean
    Public Property Category As EmergencyLigtingCompliance

    ''' <summary>
    ''' With the optional arguments left out, the constructor makes a plain question row with no
    ''' group, which matches the first five rows of the small checklist.
    ''' </summary>
    Public Sub New(ByVal _cl As String, ByVal _ef As String, ByVal _tit As String, Optional ByVal _is_cat As Boolean = False, Optional ByVal _cat As EmergencyLigtingCompliance = Nothing)

        Clause = _cl
        EngineerFunction = _ef
        Title = _tit
        IsCategory = _is_cat
        Category = _cat

    End Sub
End Class
