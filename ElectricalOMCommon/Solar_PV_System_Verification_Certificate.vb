' Holds the data of a solar PV system verification certificate as a serializable record that
' extends CertificateGeneral. Most members are plain string, Boolean and Date properties over
' private fields, alongside a list of PV string records and a list of inspected items. Clone
' copies every readable and writable property by reflection, then gives the copy cloned strings,
' support PDFs and comments, a new ID, draft status and an unlocked state. Each date is exposed
' twice: raw, and as report text that shows "N/A" when unset. Signature images are read on demand
' from files whose paths pass through getRelativeFilePath, and the inspection items are built
' lazily the first time they are read while the list is empty.
Imports System.Drawing

<Serializable>
Public Class Solar_PV_System_Verification_Certificate
    Inherits CertificateGeneral
    ''' <summary>
    ''' This is a public field, not a property, so the reflection loop in Clone never sees it; Clone
    ''' copies it by hand at the end instead.
    ''' </summary>
    Public InspectionExcludeAll As Boolean

    ''' <summary>
    ''' Both lists start empty rather than Nothing. InspectionItems tests Count on its list with no
    ''' null check, and that holds for every instance built through this constructor, including the
    ''' new record Clone creates.
    ''' </summary>
    Public Sub New()
        String_Array = New List(Of Solar_PV_Array)
        _InspectionItems = New List(Of InspectedItem)
    End Sub
    ''' <summary>
    ''' Returns an editable copy in three stages: properties are copied first, then the collections
    ''' are rebuilt or filled with element clones, and last the lock, status and ID are reset.
    ''' </summary>
    Public Overrides Function Clone() As CertificateBase
        Dim Newrecord As New Solar_PV_System_Verification_Certificate
        ' GetProperties with no arguments returns the public instance and static properties,
        ' inherited ones from CertificateGeneral included, so base-class properties are copied
        ' along with the ones declared here.
        Dim fields As Reflection.PropertyInfo() = Me.GetType.GetProperties()
        ' Each property is read from this record and written to the copy in the order reflection
        ' returns them. The setters declared in this class only store their value, so that order
        ' does not matter for them.
        For Each info As Reflection.PropertyInfo In fields
            ' Only public properties that can be both read and written are copied, so read-only
            ' ones like InspectionItems, the Sign images and the DateReport strings are skipped.
            ' Public fields such as _InspectionItems and InspectionExcludeAll are not returned by
            ' GetProperties; _InspectionItems keeps its constructor value in the copy.
            If info.CanRead AndAlso info.CanWrite AndAlso Not info.Name.Contains("SupplySettings") AndAlso Not info.Name.Contains("InspectrionItems") Then
                ' Values are assigned as the getters return them, so the Sign_File properties
                ' store the value that has already passed through getRelativeFilePath, not the
                ' raw stored field. String_Array is shared here and replaced below.
                Newrecord.GetType.GetProperty(info.Name).SetValue(Newrecord, info.GetValue(Me, Nothing), Nothing)
            End If

        Next
        ' When String_Array is Nothing, the loop above has already copied Nothing and the copy
        ' also has none. Otherwise the copy gets a new list, and each string's Clone is called
        ' with the new record as its argument.
        If Me.String_Array IsNot Nothing Then
            Newrecord.String_Array = New List(Of Solar_PV_Array)
            For Each sa In Me.String_Array
                Newrecord.String_Array.Add(sa.Clone(Newrecord))
            Next
        End If

        ' Support PDFs and comments are cloned one at a time and appended to the copy's lists. A
        ' source list that is Nothing or empty adds nothing.
        If Not Me.SupportPDFs Is Nothing AndAlso Me.SupportPDFs.Count > 0 Then
            For Each sp In Me.SupportPDFs
                Newrecord.SupportPDFs.Add(sp.Clone)
            Next
        End If
        If Not Me.Comments Is Nothing AndAlso Me.Comments.Count > 0 Then
            For Each sp In Me.Comments
                Newrecord.Comments.Add(sp.Clone)
            Next
        End If
        ' This runs after the reflection loop so that, where IsLocked, Status or ID are writable
        ' properties, the values copied from this record are overwritten. The result is always an
        ' unlocked draft with its own ID from getGUID(False).
        Newrecord.IsLocked = False
        Newrecord.Status = CertificateBase.CertificateStatus.Draft
        Newrecord.ID = Functions.getGUID(False)
        ' This must be copied explicitly because, as a field, the property loop skipped it.
        Newrecord.InspectionExcludeAll = Me.InspectionExcludeAll
        Return Newrecord
    End Function

    ' Define the overridden CertificateType property
    Public Overrides ReadOnly Property CertificateType As String
        Get
            ' The property is ReadOnly, so Clone's loop skips it. Every instance reports this same
            ' fixed text, and the leading space is part of the value callers receive.
            Return " Solar PV System Verification Certificate"
        End Get
    End Property
    ''' <summary>
    ''' These fields back the string properties below. Clone reaches them only through those public
    ''' properties, never directly.
    ''' </summary>
    Private _Installation_Details As String
    Private _Rated_Power As String
    Private _LocationPV As String
    Private _Performance As String
    Private _Circuits_Tested As String

    ''' <summary>
    ''' These are two independent flags. Nothing in this class stops both from being True, or both
    ''' False, at once.
    ''' </summary>
    Private _Initial_Verification As Boolean
    Private _Periodic_Verification As Boolean
    Private _Inspection_Report As String
    Private _Array_Inspection As String
    Private _Array_Test_Report As String
    Private _Test_Report As String

    ''' <summary>
    ''' This contact set and the one with the _C suffix further down are stored separately; setting
    ''' one leaves the other unchanged.
    ''' </summary>
    Private _Trading_Title As String
    Private _Address_Design As String
    Private _Town As String
    Private _Country As String
    Private _Postcode As String
    Private _Telephone_no As String
    Private _Mobile_Number As String
    Private _Enrolment_no As String
    Private _Company_email As String
    Private _Website As String

    ''' <summary>
    ''' Date_S and Date1_S are kept as strings, unlike the Date-typed fields below, so they get no
    ''' DateReport formatting and are stored as entered.
    ''' </summary>
    Private _Name_S As String
    Private _Name1_S As String
    Private _Position_S As String
    Private _Position1_S As String
    Private _Sigrature_S As String
    Private _Signature1_S As String
    Private _Date_S As String
    Private _Date1_S As String

    ''' <summary>
    ''' Each Date field in this class starts at the Date default, whose year is 1. The matching
    ''' DateReport properties treat any year below 1800 as unset.
    ''' </summary>
    Private _P1_Inspection_1 As String
    Private _P1_Inspection_1_Date As Date
    Private _P1_Inspection_1_Sign_use As Boolean
    ''' <summary>
    ''' Each Sign_File field holds the path exactly as it was set. The public getter returns it
    ''' after getRelativeFilePath, and that converted path is the one the Sign property opens.
    ''' </summary>
    Private _P1_Inspection_1_Sign_File As String
    Private _P1_Inspection_2 As String
    Private _P1_Inspection_2_Date As Date
    Private _P1_Inspection_2_Sign_use As Boolean
    Private _P1_Inspection_2_Sign_File As String
    ''' <summary>
    ''' The setter replaces the list wholesale, so after an assignment this record uses that exact
    ''' list object.
    ''' </summary>
    Private _String_Array As List(Of Solar_PV_Array)
    Private _Comments_Array As String

    Private _Multifunction As String
    Private _Continuity As String
    Private _Insulation_Resistance As String
    Private _Irradiance As String
    Private _Rcd_tester As String
    Private _Tested_by As String
    ''' <summary>
    ''' The ETS signature follows the same flag-plus-path pattern as the two inspection signatures:
    ''' the flag and a readable file must both be present before any image is produced.
    ''' </summary>
    Private _Signature_ETS_use As Boolean
    Private _Signature_ETS_File As String
    Private _Date_ETS As Date


    Private _Client_name_Detail As String
    Private _Town_Detail As String
    Private _Postcode_Detail As String
    Private _Address_Detail As String
    Private _Country_Detail As String
    Private _Telephone_Detail As String
    Private _Mobile_Detail As String
    Private _Email_Detail As String


    Private _Occupier_name_Installation As String
    Private _Town_Installation As String
    Private _Postcode_Installation As String
    Private _Address_Installation As String
    Private _Country_Installation As String
    Private _Telephone_Installation As String
    Private _Mobile_Installation As String
    Private _Email_Installation As String
    Private _Customer_Supply_Number_Installation As String

    Private _Capacities As String
    Private _Phase1 As String
    Private _Phase2 As String
    Private _Phase3 As String
    Private _Type_Test As String
    Private _Primary_Energy As String


    ''' <summary>
    ''' This contact set is independent of the unsuffixed one above; nothing in this class copies
    ''' one into the other.
    ''' </summary>
    Private _Trading_Title_C As String
    Private _Address_Design_C As String
    Private _Town_C As String
    Private _Country_C As String
    Private _Postcode_C As String
    Private _Telephone_no_C As String
    Private _Mobile_Number_C As String
    Private _Enrolment_no_C As String
    Private _Company_email_C As String
    Private _Website_C As String

    Private _Name_C As String
    Private _Signature_C As String
    ''' <summary>
    ''' _Date_C is a Date with a DateReport companion, while its neighbouring signature and name
    ''' fields are plain strings.
    ''' </summary>
    Private _Date_C As Date
    Private _Signature_Commissioning_use As Boolean
    ''' <summary>
    ''' This path is resolved through getRelativeFilePath on read, like the other signature file
    ''' fields.
    ''' </summary>
    Private _Signature_Commissioning_File As String

    Public Property Installation_Details() As String
        Get
            Return _Installation_Details
        End Get
        Set(ByVal value As String)
            _Installation_Details = value
        End Set
    End Property

    Public Property Rated_Power() As String
        Get
            Return _Rated_Power
        End Get
        Set(ByVal value As String)
            _Rated_Power = value
        End Set
    End Property

    Public Property LocationPV() As String
        Get
            Return _LocationPV
        End Get
        Set(ByVal value As String)
            _LocationPV = value
        End Set
    End Property

    Public Property Performance() As String
        Get
            Return _Performance
        End Get
        Set(ByVal value As String)
            _Performance = value
        End Set
    End Property

    Public Property Circuits_Tested() As String
        Get
            Return _Circuits_Tested
        End Get
        Set(ByVal value As String)
            _Circuits_Tested = value
        End Set
    End Property

    Public Property Initial_Verification() As Boolean
        Get
            Return _Initial_Verification
        End Get
        Set(ByVal value As Boolean)
            _Initial_Verification = value
        End Set
    End Property

    Public Property Periodic_Verification() As Boolean
        Get
            Return _Periodic_Verification
        End Get
        Set(ByVal value As Boolean)
            _Periodic_Verification = value
        End Set
    End Property
    Public Property Inspection_Report() As String
        Get
            Return _Inspection_Report
        End Get
        Set(ByVal value As String)
            _Inspection_Report = value
        End Set
    End Property

    Public Property Array_Inspection() As String
        Get
            Return _Array_Inspection
        End Get
        Set(ByVal value As String)
            _Array_Inspection = value
        End Set
    End Property

    Public Property Array_Test_Report() As String
        Get
            Return _Array_Test_Report
        End Get
        Set(ByVal value As String)
            _Array_Test_Report = value
        End Set
    End Property
    Public Property Test_Report() As String
        Get
            Return _Test_Report
        End Get
        Set(ByVal value As String)
            _Test_Report = value
        End Set
    End Property
    Public Property Trading_Title() As String
        Get
            Return _Trading_Title
        End Get
        Set(ByVal value As String)
            _Trading_Title = value
        End Set
    End Property

    Public Property Address_Design() As String
        Get
            Return _Address_Design
        End Get
        Set(ByVal value As String)
            _Address_Design = value
        End Set
    End Property

    Public Property Town() As String
        Get
            Return _Town
        End Get
        Set(ByVal value As String)
            _Town = value
        End Set
    End Property

    Public Property Country() As String
        Get
            Return _Country
        End Get
        Set(ByVal value As String)
            _Country = value
        End Set
    End Property

    Public Property Postcode() As String
        Get
            Return _Postcode
        End Get
        Set(ByVal value As String)
            _Postcode = value
        End Set
    End Property

    Public Property Telephone_no() As String
        Get
            Return _Telephone_no
        End Get
        Set(ByVal value As String)
            _Telephone_no = value
        End Set
    End Property

    Public Property Mobile_Number() As String
        Get
            Return _Mobile_Number
        End Get
        Set(ByVal value As String)
            _Mobile_Number = value
        End Set
    End Property

    Public Property Enrolment_no() As String
        Get
            Return _Enrolment_no
        End Get
        Set(ByVal value As String)
            _Enrolment_no = value
        End Set
    End Property

    Public Property Company_email() As String
        Get
            Return _Company_email
        End Get
        Set(ByVal value As String)
            _Company_email = value
        End Set
    End Property

    Public Property Website() As String
        Get
            Return _Website
        End Get
        Set(ByVal value As String)
            _Website = value
        End Set
    End Property
    Public Property Name_S() As String
        Get
            Return _Name_S
        End Get
        Set(ByVal value As String)
            _Name_S = value
        End Set
    End Property

    Public Property Name1_S() As String
        Get
            Return _Name1_S
        End Get
        Set(ByVal value As String)
            _Name1_S = value
        End Set
    End Property
    Public Property Position_S() As String
        Get
            Return _Position_S
        End Get
        Set(ByVal value As String)
            _Position_S = value
        End Set
    End Property
    Public Property Position1_S() As String
        Get
            Return _Position1_S
        End Get
        Set(ByVal value As String)
            _Position1_S = value
        End Set
    End Property

    Public Property Sigrature_S() As String
        Get
            Return _Sigrature_S
        End Get
        Set(ByVal value As String)
            _Sigrature_S = value
        End Set
    End Property
    Public Property Signature1_S() As String
        Get
            Return _Signature1_S
        End Get
        Set(ByVal value As String)
            _Signature1_S = value
        End Set
    End Property
    Public Property Date_S() As String
        Get
            Return _Date_S
        End Get
        Set(ByVal value As String)
            _Date_S = value
        End Set
    End Property
    Public Property Date1_S() As String
        Get
            Return _Date1_S
        End Get
        Set(ByVal value As String)
            _Date1_S = value
        End Set
    End Property

    Public Property P1_Inspection_1() As String
        Get
            Return _P1_Inspection_1
        End Get
        Set(ByVal value As String)
            _P1_Inspection_1 = value
        End Set
    End Property
    ''' <summary>
    ''' Uses a cut-off at year 1800. An unset field, whose year is 1, gives "N/A". A date in year
    ''' 1800 or later is rendered by ToShortDateString, which follows the current thread's culture.
    ''' Reporting code can read this instead of formatting the raw Date.
    ''' </summary>
    Public ReadOnly Property P1_Inspection_1_DateReport() As String
        Get
            If _P1_Inspection_1_Date.Year >= 1800 Then
                Return _P1_Inspection_1_Date.ToShortDateString
            End If
            Return "N/A"
        End Get
    End Property
    Public Property P1_Inspection_1_Date() As Date
        Get
            Return _P1_Inspection_1_Date
        End Get
        Set(ByVal value As Date)
            _P1_Inspection_1_Date = value
        End Set
    End Property
    Public Property P1_Inspection_1_Sign_use() As Boolean
        Get
            Return _P1_Inspection_1_Sign_use
        End Get
        Set(ByVal value As Boolean)
            _P1_Inspection_1_Sign_use = value
        End Set
    End Property
    ''' <summary>
    ''' Reading this returns getRelativeFilePath applied to the stored text, not the text itself, so
    ''' a value written and then read back may differ.
    ''' </summary>
    Public Property P1_Inspection_1_Sign_File() As String
        Get
            Return getRelativeFilePath(_P1_Inspection_1_Sign_File)
        End Get
        Set(ByVal value As String)
            _P1_Inspection_1_Sign_File = value
        End Set
    End Property

    ''' <summary>
    ''' Returns image bytes only when the use flag is set and a file exists at the resolved path. A
    ''' missing file, an unreadable image or a failed conversion all give Nothing, because any
    ''' exception is caught and ignored.
    ''' </summary>
    Public ReadOnly Property P1_Inspection_1_Sign() As Byte()
        Get
            Try
                ' AndAlso short-circuits, so the file system is not checked at all when the flag
                ' is off.
                If P1_Inspection_1_Sign_use AndAlso System.IO.File.Exists(P1_Inspection_1_Sign_File) Then
                    ' The Using block disposes the Bitmap, which releases the file that GDI+ keeps
                    ' open while an image loaded from it is alive.
                    Using bmp As New Bitmap(P1_Inspection_1_Sign_File)
                        ' ImageToByte receives Nothing as its second argument. Returning from
                        ' inside Using still disposes the Bitmap before the bytes reach the
                        ' caller.
                        Return ImageToByte(bmp, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property

    Public Property P1_Inspection_2() As String
        Get
            Return _P1_Inspection_2
        End Get
        Set(ByVal value As String)
            _P1_Inspection_2 = value
        End Set
    End Property
    ''' <summary>
    ''' Applies the same year-1800 rule as P1_Inspection_1_DateReport, here to the second inspection
    ''' date.
    ''' </summary>
    Public ReadOnly Property P1_Inspection_2_DateReport() As String
        Get
            If _P1_Inspection_2_Date.Year >= 1800 Then
                Return _P1_Inspection_2_Date.ToShortDateString
            End If
            Return "N/A"
        End Get
    End Property
    Public Property P1_Inspection_2_Date() As Date
        Get
            Return _P1_Inspection_2_Date
        End Get
        Set(ByVal value As Date)
            _P1_Inspection_2_Date = value
        End Set
    End Property
    Public Property P1_Inspection_2_Sign_use() As Boolean
        Get
            Return _P1_Inspection_2_Sign_use
        End Get
        Set(ByVal value As Boolean)
            _P1_Inspection_2_Sign_use = value
        End Set
    End Property
    ''' <summary>
    ''' Resolves through getRelativeFilePath on read, exactly like the first inspection's file path.
    ''' </summary>
    Public Property P1_Inspection_2_Sign_File() As String
        Get
            Return getRelativeFilePath(_P1_Inspection_2_Sign_File)
        End Get
        Set(ByVal value As String)
            _P1_Inspection_2_Sign_File = value
        End Set
    End Property
    ''' <summary>
    ''' Follows the same loading rule as P1_Inspection_1_Sign, using the second inspection's flag
    ''' and path. Any failure yields Nothing rather than an exception.
    ''' </summary>
    Public ReadOnly Property P1_Inspection_2_Sign() As Byte()
        Get
            Try
                If P1_Inspection_2_Sign_use AndAlso System.IO.File.Exists(P1_Inspection_2_Sign_File) Then
                    Using bmp As New Bitmap(P1_Inspection_2_Sign_File)
                        Return ImageToByte(bmp, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Clone gives the copy its own list of cloned strings, so editing a copy leaves the record it
    ''' was cloned from unchanged.
    ''' </summary>
    Public Property String_Array() As List(Of Solar_PV_Array)
        Get
            Return _String_Array
        End Get
        Set(ByVal value As List(Of Solar_PV_Array))
            _String_Array = value
        End Set
    End Property
    Public Property Comments_Array() As String
        Get
            Return _Comments_Array
        End Get
        Set(ByVal value As String)
            _Comments_Array = value
        End Set
    End Property
    Public Property Multifunction() As String
        Get
            Return _Multifunction
        End Get
        Set(ByVal value As String)
            _Multifunction = value
        End Set
    End Property
    Public Property Continuity() As String
        Get
            Return _Continuity
        End Get
        Set(ByVal value As String)
            _Continuity = value
        End Set
    End Property

    Public Property Insulation_Resistance() As String
        Get
            Return _Insulation_Resistance
        End Get
        Set(ByVal value As String)
            _Insulation_Resistance = value
        End Set
    End Property
    Public Property Irradiance() As String
        Get
            Return _Irradiance
        End Get
        Set(ByVal value As String)
            _Irradiance = value
        End Set
    End Property

    Public Property Rcd_tester() As String
        Get
            Return _Rcd_tester
        End Get
        Set(ByVal value As String)
            _Rcd_tester = value
        End Set
    End Property

    Public Property Tested_by() As String
        Get
            Return _Tested_by
        End Get
        Set(ByVal value As String)
            _Tested_by = value
        End Set
    End Property
    Public Property Signature_ETS_use() As Boolean
        Get
            Return _Signature_ETS_use
        End Get
        Set(ByVal value As Boolean)
            _Signature_ETS_use = value
        End Set
    End Property


    ''' <summary>
    ''' The getter converts the stored path with getRelativeFilePath. Signature_ETS_Sign checks for
    ''' the file and opens it using this converted value.
    ''' </summary>
    Public Property Signature_ETS_File() As String
        Get
            Return getRelativeFilePath(_Signature_ETS_File)
        End Get
        Set(ByVal value As String)
            _Signature_ETS_File = value
        End Set
    End Property
    ''' <summary>
    ''' Produces bytes only when Signature_ETS_use is True and the resolved file exists. Any error
    ''' while loading or converting the image is swallowed and gives Nothing.
    ''' </summary>
    Public ReadOnly Property Signature_ETS_Sign() As Byte()
        Get
            Try
                If Signature_ETS_use AndAlso System.IO.File.Exists(Signature_ETS_File) Then
                    Using bmp As New Bitmap(Signature_ETS_File)
                        Return ImageToByte(bmp, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Applies the same year-1800 cut-off to the test date, so an unset _Date_ETS shows "N/A".
    ''' </summary>
    Public ReadOnly Property Date_ETS_DateReport() As String
        Get
            If _Date_ETS.Year >= 1800 Then
                Return _Date_ETS.ToShortDateString
            End If
            Return "N/A"
        End Get
    End Property

    Public Property Date_ETS() As Date
        Get
            Return _Date_ETS
        End Get
        Set(ByVal value As Date)
            _Date_ETS = value
        End Set
    End Property
    Public Property Client_name_Detail() As String
        Get
            Return _Client_name_Detail
        End Get
        Set(ByVal value As String)
            _Client_name_Detail = value
        End Set
    End Property

    Public Property Town_Detail() As String
        Get
            Return _Town_Detail
        End Get
        Set(ByVal value As String)
            _Town_Detail = value
        End Set
    End Property

    Public Property Postcode_Detail() As String
        Get
            Return _Postcode_Detail
        End Get
        Set(ByVal value As String)
            _Postcode_Detail = value
        End Set
    End Property
    Public Property Address_Detail() As String
        Get
            Return _Address_Detail
        End Get
        Set(ByVal value As String)
            _Address_Detail = value
        End Set
    End Property

    Public Property Country_Detail() As String
        Get
            Return _Country_Detail
        End Get
        Set(ByVal value As String)
            _Country_Detail = value
        End Set
    End Property

    Public Property Telephone_Detail() As String
        Get
            Return _Telephone_Detail
        End Get
        Set(ByVal value As String)
            _Telephone_Detail = value
        End Set
    End Property
    Public Property Mobile_Detail() As String
        Get
            Return _Mobile_Detail
        End Get
        Set(ByVal value As String)
            _Mobile_Detail = value
        End Set
    End Property

    Public Property Email_Detail() As String
        Get
            Return _Email_Detail
        End Get
        Set(ByVal value As String)
            _Email_Detail = value
        End Set
    End Property
    Public Property Occupier_name_Installation() As String
        Get
            Return _Occupier_name_Installation
        End Get
        Set(ByVal value As String)
            _Occupier_name_Installation = value
        End Set
    End Property

    Public Property Town_Installation() As String
        Get
            Return _Town_Installation
        End Get
        Set(ByVal value As String)
            _Town_Installation = value
        End Set
    End Property

    Public Property Postcode_Installation() As String
        Get
            Return _Postcode_Installation
        End Get
        Set(ByVal value As String)
            _Postcode_Installation = value
        End Set
    End Property
    Public Property Address_Installation() As String
        Get
            Return _Address_Installation
        End Get
        Set(ByVal value As String)
            _Address_Installation = value
        End Set
    End Property

    Public Property Country_Installation() As String
        Get
            Return _Country_Installation
        End Get
        Set(ByVal value As String)
            _Country_Installation = value
        End Set
    End Property

    Public Property Telephone_Installation() As String
        Get
            Return _Telephone_Installation
        End Get
        Set(ByVal value As String)
            _Telephone_Installation = value
        End Set
    End Property
    Public Property Mobile_Installation() As String
        Get
            Return _Mobile_Installation
        End Get
        Set(ByVal value As String)
            _Mobile_Installation = value
        End Set
    End Property

    Public Property Email_Installation() As String
        Get
            Return _Email_Installation
        End Get
        Set(ByVal value As String)
            _Email_Installation = value
        End Set
    End Property
    Public Property Customer_Supply_Number_Installation() As String
        Get
            Return _Customer_Supply_Number_Installation
        End Get
        Set(ByVal value As String)
            _Customer_Supply_Number_Installation = value
        End Set
    End Property
    Public Property Capacities() As String
        Get
            Return _Capacities
        End Get
        Set(ByVal value As String)
            _Capacities = value
        End Set
    End Property
    Public Property Phase1() As String
        Get
            Return _Phase1
        End Get
        Set(ByVal value As String)
            _Phase1 = value
        End Set
    End Property
    Public Property Phase2() As String
        Get
            Return _Phase2
        End Get
        Set(ByVal value As String)
            _Phase2 = value
        End Set
    End Property
    Public Property Phase3() As String
        Get
            Return _Phase3
        End Get
        Set(ByVal value As String)
            _Phase3 = value
        End Set
    End Property
    Public Property Type_Test() As String
        Get
            Return _Type_Test
        End Get
        Set(ByVal value As String)
            _Type_Test = value
        End Set
    End Property
    Public Property Primary_Energy() As String
        Get
            Return _Primary_Energy
        End Get
        Set(ByVal value As String)
            _Primary_Energy = value
        End Set
    End Property
    Public Property Trading_Title_C() As String
        Get
            Return _Trading_Title_C
        End Get
        Set(ByVal value As String)
            _Trading_Title_C = value
        End Set
    End Property

    Public Property Address_Design_C() As String
        Get
            Return _Address_Design_C
        End Get
        Set(ByVal value As String)
            _Address_Design_C = value
        End Set
    End Property

    Public Property Town_C() As String
        Get
            Return _Town_C
        End Get
        Set(ByVal value As String)
            _Town_C = value
        End Set
    End Property

    Public Property Country_C() As String
        Get
            Return _Country_C
        End Get
        Set(ByVal value As String)
            _Country_C = value
        End Set
    End Property

    Public Property Postcode_C() As String
        Get
            Return _Postcode_C
        End Get
        Set(ByVal value As String)
            _Postcode_C = value
        End Set
    End Property

    Public Property Telephone_no_C() As String
        Get
            Return _Telephone_no_C
        End Get
        Set(ByVal value As String)
            _Telephone_no_C = value
        End Set
    End Property

    Public Property Mobile_Number_C() As String
        Get
            Return _Mobile_Number_C
        End Get
        Set(ByVal value As String)
            _Mobile_Number_C = value
        End Set
    End Property

    Public Property Enrolment_no_C() As String
        Get
            Return _Enrolment_no_C
        End Get
        Set(ByVal value As String)
            _Enrolment_no_C = value
        End Set
    End Property

    Public Property Company_email_C() As String
        Get
            Return _Company_email_C
        End Get
        Set(ByVal value As String)
            _Company_email_C = value
        End Set
    End Property

    Public Property Website_C() As String
        Get
            Return _Website_C
        End Get
        Set(ByVal value As String)
            _Website_C = value
        End Set
    End Property
    Public Property Name_C() As String
        Get
            Return _Name_C
        End Get
        Set(ByVal value As String)
            _Name_C = value
        End Set
    End Property
    ''' <summary>
    ''' This is plain stored text. The commissioning signature image comes from
    ''' Signature_Commissioning_File instead, not from this value.
    ''' </summary>
    Public Property Signature_C() As String
        Get
            Return _Signature_C
        End Get
        Set(ByVal value As String)
            _Signature_C = value
        End Set
    End Property
    ''' <summary>
    ''' Applies the same year-1800 rule as the other DateReport properties, here to _Date_C.
    ''' </summary>
    Public ReadOnly Property Date_C_DateReport() As String
        Get
            If _Date_C.Year >= 1800 Then
                Return _Date_C.ToShortDateString
            End If
            Return "N/A"
        End Get
    End Property
    Public Property Date_C() As Date
        Get
            Return _Date_C
        End Get
        Set(ByVal value As Date)
            _Date_C = value
        End Set
    End Property
    Public Property Signature_Commissioning_use() As Boolean
        Get
            Return _Signature_Commissioning_use
        End Get
        Set(ByVal value As Boolean)
            _Signature_Commissioning_use = value
        End Set
    End Property


    Public Property Signature_Commissioning_File() As String
        Get
            Return getRelativeFilePath(_Signature_Commissioning_File)
        End Get
        Set(ByVal value As String)
            _Signature_Commissioning_File = value
        End Set
    End Property
    ''' <summary>
    ''' Follows the same rule as the other Sign properties: bytes only when
    ''' Signature_Commissioning_use is True and the resolved file exists, and Nothing otherwise or
    ''' on any error. Because it is ReadOnly, Clone's property loop skips it.
    ''' </summary>
    Public ReadOnly Property _Signature_Commissioning_Sign() As Byte()
        Get
            Try
                If Signature_Commissioning_use AndAlso System.IO.File.Exists(Signature_Commissioning_File) Then
                    Using bmp As New Bitmap(Signature_Commissioning_File)
                        Return ImageToByte(bmp, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' This is public and writable but a field, so GetProperties in Clone never returns it. A copy
    ''' therefore builds its own items on first read rather than sharing these.
    ''' </summary>
    Public _InspectionItems As List(Of InspectedItem)
    ''' <summary>
    ''' Built lazily: while the list is empty, a read fills a list of base items through
    ''' InitMaintainanceSchedulePV and converts them with CloneFromBaseList, replacing the field.
    ''' Once the list is non-empty, every read returns that same list, so edits made through it
    ''' persist.
    ''' </summary>
    Public ReadOnly Property InspectionItems As List(Of InspectedItem)
        Get
            ' If the schedule produces no items, the list stays empty and the build runs again on
            ' the next read.
            If _InspectionItems.Count = 0 Then
                ' inisialize
                Dim items As New List(Of UKFormsShares.InsepctionItemBase)
                ' True and this record are passed to the shared initialiser, which fills the list
                ' in place; this record is then passed again to CloneFromBaseList when the base
                ' items are turned into InspectedItem objects.
                UKFormsShares.UKFormsShares.InitMaintainanceSchedulePV(items, True, Me)
                _InspectionItems = InspectedItem.CloneFromBaseList(items, Me)
            End If
            Return _InspectionItems
        End Get
    End Property
End Class
