' Holds the data of an electrical installation certificate as get/set properties grouped by form
' part, together with read-only properties that format values for a report: joined client text,
' dates shown as "N/A" when unset, signature images loaded as bytes, earthing ticks and a demand
' load with its unit. Setters only store what they are given and check nothing. Clone and
' ConvertToEICR copy every read/write property by reflection. They then reset the ID, lock and
' status and clone supplies, distribution board tests with their rows, observations and
' limitations against the new owner. The inspection checklist is built from Category on first read
' and kept in _InspectionItems, which the getter and Clone share.
Imports System.Drawing
Imports UKFormsShares
Imports UKFormsShares.UKFormsShares

''' <summary>
''' An electrical installation certificate. Category selects both the regulation edition and the
''' domestic or commercial form, and it drives CertificateType, the default inspection checklist and
''' the category chosen in ConvertToEICR. With &lt;Serializable&gt;, formatters that honour it store
''' the fields by name, so renaming a field changes the stored shape.
''' </summary>
<Serializable>
Public Class ElectricalInstallationCertificate
    Inherits CertificateBase

    ''' <summary>
    ''' This is a field, not a property, so the reflection copies skip it. Clone and ConvertToEICR
    ''' add a clone of each supply by hand.
    ''' </summary>
    Public ExtraSupplies As New List(Of SupplySettings)
    ''' <summary>
    ''' This is a public field, so the reflection loop in Clone never sees it. Clone assigns it by
    ''' hand and ConvertToEICR has no step for it, so the condition report never receives this
    ''' value.
    ''' </summary>
    Public InspectionExcludeAll As Boolean
    ''' <summary>
    ''' Has an empty body. The certificate's starting state comes from its field initialisers
    ''' instead: a new ExtraSupplies list, a new SupplySettings and an empty _InspectionItems list.
    ''' Nothing here resets those when Init is called.
    ''' </summary>
    Public Overrides Sub Init()

    End Sub

    ''' <summary>
    ''' Each of the eight EIC categories maps to one fixed label naming the form and the edition.
    ''' For example, EIC_Domestic_24 gives the domestic A3:2024 label and EIC_22 gives the
    ''' commercial A2:2022 label. The same category also picks the checklist in InspectrionItems and
    ''' the report category in ConvertToEICR. It is read-only, so neither copy loop writes it.
    ''' </summary>
    Public Overrides ReadOnly Property CertificateType() As String
        Get
            ' An unlisted category, including an unset one, falls through to "None".
            If Me.Category = EnumCertificateCategory.EIC_Domestic Then
                Return "Domestic EIC - BS7671:2018"
            ElseIf Me.Category = EnumCertificateCategory.EIC_Domestic_22 Then
                Return "Domestic EIC - BS7671:2018+A2:2022"
            ElseIf Me.Category = EnumCertificateCategory.EIC_Domestic_24 Then
                Return "Domestic EIC - BS7671:2018+A3:2024"
            ElseIf Me.Category = EnumCertificateCategory.EIC_Domestic_26 Then
                Return "Domestic EIC - BS7671:2018+A4:2026"
            ElseIf Me.Category = EnumCertificateCategory.EIC Then
                Return "Commercial/Industrial EIC - BS7671:2018"
            ElseIf Me.Category = EnumCertificateCategory.EIC_22 Then
                Return "Commercial/Industrial EIC - BS7671:2018+A2:2022"
            ElseIf Me.Category = EnumCertificateCategory.EIC_24 Then
                Return "Commercial/Industrial EIC - BS7671:2018+A3:2024"
            ElseIf Me.Category = EnumCertificateCategory.EIC_26 Then
                Return "Commercial/Industrial EIC - BS7671:2018+A4:2026"
            End If
            Return "None"
        End Get
    End Property


#Region "Part 1 - Client/Installation Details"

    ''' <summary>
    ''' Read-only with no setter, so both copy loops skip it. The two values it joins are still
    ''' carried over through P1_Client and P1_ClientAddress, and this text is rebuilt from them on
    ''' each read.
    ''' </summary>
    Public ReadOnly Property P1_ClientNameAddress As String
        Get
            ' VB's & treats Nothing as an empty string. A client "Smith" with no address gives
            ' "Smith / ", and with neither set the result is " / ".
            Return _P1_Client & " / " & _P1_ClientAddress
        End Get
    End Property
    Private _P1_Client As String
    ''' <summary>
    ''' A Property with no access modifier is Public in VB, so GetProperties returns it and both
    ''' Clone and ConvertToEICR copy it through this getter and setter. The same holds for every
    ''' unmarked property in this class.
    ''' </summary>
    Property P1_Client() As String
        Get
            Return _P1_Client
        End Get
        Set(ByVal Value As String)
            _P1_Client = Value
        End Set
    End Property
    Private _P1_ClientAddress As String
    Property P1_ClientAddress() As String
        Get
            Return _P1_ClientAddress
        End Get
        Set(ByVal Value As String)
            _P1_ClientAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' Not part of P1_ClientNameAddress, which joins only the client and the address. A report that
    ''' needs the postcode has to read this property on its own.
    ''' </summary>
    Private _P1_ClientPostCode As String
    Property P1_ClientPostCode() As String
        Get
            Return _P1_ClientPostCode
        End Get
        Set(ByVal Value As String)
            _P1_ClientPostCode = Value
        End Set
    End Property


    ''' <summary>
    ''' No As clause, so the property is typed Object. The reference line is added only when the
    ''' reference is non-empty. For example, "1 High St" with reference "A12" gives "1 High St", a
    ''' new line, then "Reference:A12", with no space after the colon.
    ''' </summary>
    Public ReadOnly Property P1_InstallationAddressForReport
        Get
            ' P1_InstallationAddress itself is not tested. If it is Nothing and the reference is
            ' "A12", the result starts with the line break and then reads "Reference:A12".
            ' vbNewLine is a carriage return followed by a line feed.
            Return P1_InstallationAddress & If(String.IsNullOrEmpty(_P1_InstallationAddressReference), "", vbNewLine & "Reference:" & _P1_InstallationAddressReference)

        End Get
    End Property

    ''' <summary>
    ''' P1_InstallationAddressForReport reads this through the property, not the field, so any
    ''' change to this getter also changes the report text.
    ''' </summary>
    Private _P1_InstallationAddress As String
    Property P1_InstallationAddress() As String
        Get
            Return _P1_InstallationAddress
        End Get
        Set(ByVal Value As String)
            _P1_InstallationAddress = Value
        End Set
    End Property


    ''' <summary>
    ''' Read by P1_InstallationAddressForReport through the field directly. An empty or Nothing
    ''' value there leaves out the whole reference line, so no stray "Reference:" label appears.
    ''' </summary>
    Private _P1_InstallationAddressReference As String
    Property P1_InstallationAddressReference() As String
        Get
            Return _P1_InstallationAddressReference
        End Get
        Set(ByVal Value As String)
            _P1_InstallationAddressReference = Value
        End Set
    End Property

    Private _P1_InstallationPostcode As String
    Property P1_InstallationPostcode() As String
        Get
            Return _P1_InstallationPostcode
        End Get
        Set(ByVal Value As String)
            _P1_InstallationPostcode = Value
        End Set
    End Property

    Private _P1_InstallationExtent As String
    Property P1_InstallationExtent() As String
        Get
            Return _P1_InstallationExtent
        End Get
        Set(ByVal Value As String)
            _P1_InstallationExtent = Value
        End Set
    End Property
    ''' <summary>
    ''' The new, existing, alteration and addition-and-alteration entries are stored as text, not as
    ''' Boolean flags. The class gives no meaning to their values, and the copies carry each one
    ''' over unchanged.
    ''' </summary>
    Private _P1_InstallationNew As String
    Property P1_InstallationNew() As String
        Get
            Return _P1_InstallationNew
        End Get
        Set(ByVal Value As String)
            _P1_InstallationNew = Value
        End Set
    End Property
    Private _P1_InstallationExisting As String
    Property P1_InstallationExisting() As String
        Get
            Return _P1_InstallationExisting
        End Get
        Set(ByVal Value As String)
            _P1_InstallationExisting = Value
        End Set
    End Property
    Private _P1_InstallationAlernation As String
    Property P1_InstallationAlernation() As String
        Get
            Return _P1_InstallationAlernation
        End Get
        Set(ByVal Value As String)
            _P1_InstallationAlernation = Value
        End Set
    End Property


    Private _P1_InstallationAdditionAndAlernation As String

    Public Property P1_InstallationAdditionAndAlernation As String
        Get
            Return Me._P1_InstallationAdditionAndAlernation
        End Get
        Set(value As String)
            Me._P1_InstallationAdditionAndAlernation = value
        End Set
    End Property


#End Region

#Region "Part 2 - Declaration"

    Private _P1_Design_Reg_120_133 As String
    Property P1_Design_Reg_120_133() As String
        Get
            Return _P1_Design_Reg_120_133
        End Get
        Set(ByVal Value As String)
            _P1_Design_Reg_120_133 = Value
        End Set
    End Property

    Private _P1_Design_Reg_411 As String
    Property P1_Design_Reg_411() As String
        Get
            Return _P1_Design_Reg_411
        End Get
        Set(ByVal Value As String)
            _P1_Design_Reg_411 = Value
        End Set
    End Property


    Private _RiskAssesment As String
    Public Property RiskAssesment As String
        Get
            Return Me._RiskAssesment
        End Get
        Set(value As String)
            Me._RiskAssesment = value
        End Set
    End Property

    Private _P1_Designer_1 As String
    Property P1_Designer_1() As String
        Get
            Return _P1_Designer_1
        End Get
        Set(ByVal Value As String)
            _P1_Designer_1 = Value
        End Set
    End Property

    Public ReadOnly Property P1_Designer_1_DateReport As String
        Get
            ' An unset Date is 01/01/0001, year 1, which is below the 1800 cutoff and prints as
            ' "N/A". A set date prints in the current culture's short format, for example
            ' 15/03/2024 under en-GB.
            If _P1_Designer_1_Date.Year >= 1800 Then
                Return _P1_Designer_1_Date.ToShortDateString
            End If
            Return "N/A"
        End Get

    End Property

    ''' <summary>
    ''' Date is a value type, so an unset designer date is 01/01/0001, not Nothing.
    ''' P1_Designer_1_DateReport depends on this to print "N/A" instead of a real-looking date.
    ''' </summary>
    Private _P1_Designer_1_Date As Date
    Property P1_Designer_1_Date() As Date
        Get
            Return _P1_Designer_1_Date
        End Get
        Set(ByVal Value As Date)
            _P1_Designer_1_Date = Value
        End Set
    End Property


#Region "Part1 designer 1"

    ''' <summary>
    ''' The getter returns getRelativeFilePath of the stored value, while the setter stores whatever
    ''' it is given. A value read back may therefore differ from the one written.
    ''' </summary>
    Public Property P1_Designer_1_Sign_File As String
        Get
            Return getRelativeFilePath(Me._P1_Designer_1_Sign_File)
        End Get
        Set(value As String)
            ' Nothing is checked on set. An empty, missing or non-image path is accepted and only
            ' shows up as a missing signature when P1_Designer_1_Sign is read.
            Me._P1_Designer_1_Sign_File = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the path exactly as it was set. Only the P1_Designer_1_Sign_File getter passes it
    ''' through getRelativeFilePath, so code that reads this field directly sees the untransformed
    ''' text.
    ''' </summary>
    Private _P1_Designer_1_Sign_File As String

    ''' <summary>
    ''' The _use flags start as False. A certificate therefore shows no signature until the flag is
    ''' set, even when a signature path is stored.
    ''' </summary>
    Public Property P1_Designer_1_Sign_use As Boolean
        Get
            Return Me._P1_Designer_1_Sign_use
        End Get
        Set(value As Boolean)
            Me._P1_Designer_1_Sign_use = value
        End Set
    End Property
    Private _P1_Designer_1_Sign_use As Boolean

    ''' <summary>
    ''' Returns Nothing when the flag is off or the file is missing. Any failure to open or decode
    ''' the image is caught, so the report simply shows no signature. The file is read again on
    ''' every access.
    ''' </summary>
    Public ReadOnly Property P1_Designer_1_Sign As Byte()
        Get
            ' Returning from inside the Using block still disposes the Bitmap before the bytes
            ' leave the getter. The file is therefore not held open between reads.
            Try
                ' The existence check and the Bitmap both use the path from the
                ' P1_Designer_1_Sign_File getter, that is, after getRelativeFilePath.
                If Me._P1_Designer_1_Sign_use AndAlso IO.File.Exists(P1_Designer_1_Sign_File) Then

                    Using sourceImage As New Bitmap(P1_Designer_1_Sign_File)
                        Return ImageToByte(sourceImage, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            ' Reached when the flag is off, when the file does not exist at the checked path, or
            ' when an exception was swallowed by the Catch above.
            Return Nothing
        End Get
    End Property
#End Region

    Private _P1_Designer_2 As String
    Property P1_Designer_2() As String
        Get
            Return _P1_Designer_2
        End Get
        Set(ByVal Value As String)
            _P1_Designer_2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same 1800 cutoff as the other *_DateReport properties. A default date prints "N/A",
    ''' and so does any date before 1800, for example one in 1799.
    ''' </summary>
    Public ReadOnly Property P1_Designer_2_DateReport As String
        Get
            If _P1_Designer_2_Date.Year >= 1800 Then
                Return _P1_Designer_2_Date.ToShortDateString
            End If
            Return "N/A"
        End Get

    End Property

    Private _P1_Designer_2_Date As Date
    Property P1_Designer_2_Date() As Date
        Get
            Return _P1_Designer_2_Date
        End Get
        Set(ByVal Value As Date)
            _P1_Designer_2_Date = Value
        End Set
    End Property

#Region "Part1 designer 2"

    Public Property P1_Designer_2_Sign_File As String
        Get
            Return getRelativeFilePath(Me._P1_Designer_2_Sign_File)
        End Get
        Set(value As String)
            Me._P1_Designer_2_Sign_File = value
        End Set
    End Property
    Private _P1_Designer_2_Sign_File As String

    Public Property P1_Designer_2_Sign_use As Boolean
        Get
            Return Me._P1_Designer_2_Sign_use
        End Get
        Set(value As Boolean)
            Me._P1_Designer_2_Sign_use = value
        End Set
    End Property
    Private _P1_Designer_2_Sign_use As Boolean

    ''' <summary>
    ''' Follows the same pattern as P1_Designer_1_Sign: it returns Nothing when the flag is off, the
    ''' file is missing or loading fails, and it reads the file again on every access.
    ''' </summary>
    Public ReadOnly Property P1_Designer_2_Sign As Byte()
        Get
            Try
                ' This one uses the stored field as it was set, not the path from the getter.
                If Me._P1_Designer_2_Sign_use AndAlso IO.File.Exists(Me._P1_Designer_2_Sign_File) Then

                    Using sourceImage As New Bitmap(Me._P1_Designer_2_Sign_File)
                        Return ImageToByte(sourceImage, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property
#End Region

#End Region

#Region "Part 3 - Extent and Limitations of Inspections"
    Private _P1_Construction_Reg_120_133 As String
    Property P1_Construction_Reg_120_133() As String
        Get
            Return _P1_Construction_Reg_120_133
        End Get
        Set(ByVal Value As String)
            _P1_Construction_Reg_120_133 = Value
        End Set
    End Property
    Private _P1_Construction_1 As String
    Property P1_Construction_1() As String
        Get
            Return _P1_Construction_1
        End Get
        Set(ByVal Value As String)
            _P1_Construction_1 = Value
        End Set
    End Property
    Public ReadOnly Property P1_Construction_1_DateReport As String
        Get
            ' The text comes straight from the date field, so it always follows
            ' P1_Construction_1_Date. It has no setter, so neither copy loop writes it; the copy
            ' rebuilds it from the copied date.
            If _P1_Construction_1_Date.Year >= 1800 Then
                Return _P1_Construction_1_Date.ToShortDateString
            End If
            Return "N/A"
        End Get

    End Property
    Private _P1_Construction_1_Date As Date
    Property P1_Construction_1_Date() As Date
        Get
            Return _P1_Construction_1_Date
        End Get
        Set(ByVal Value As Date)
            _P1_Construction_1_Date = Value
        End Set
    End Property

#Region "Part1 P1_Construction_1 "

    Public Property P1_Construction_1_Sign_use As Boolean
        Get
            Return Me._P1_Construction_1_Sign_use
        End Get
        Set(value As Boolean)
            Me._P1_Construction_1_Sign_use = value
        End Set
    End Property
    Private _P1_Construction_1_Sign_use As Boolean

    Public Property P1_Construction_1_Sign_File As String
        Get
            Return getRelativeFilePath(Me._P1_Construction_1_Sign_File)
        End Get
        Set(value As String)
            Me._P1_Construction_1_Sign_File = value
        End Set
    End Property
    Private _P1_Construction_1_Sign_File As String

    ''' <summary>
    ''' Returns the construction signatory's image as bytes, or Nothing. Loading errors are
    ''' swallowed, so building a report continues without the image instead of failing.
    ''' </summary>
    Public ReadOnly Property P1_Construction_1_Sign As Byte()
        Get
            Try

                ' Both the flag and the path are read through their properties, so the path is the
                ' one returned by getRelativeFilePath.
                If P1_Construction_1_Sign_use AndAlso IO.File.Exists(P1_Construction_1_Sign_File) Then

                    Using sourceImage As New Bitmap(P1_Construction_1_Sign_File)
                        Return ImageToByte(sourceImage, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property
#End Region

    Private _P1_Inspection_Reg_120_133 As String
    Property P1_Inspection_Reg_120_133() As String
        Get
            Return _P1_Inspection_Reg_120_133
        End Get
        Set(ByVal Value As String)
            _P1_Inspection_Reg_120_133 = Value
        End Set
    End Property
    Private _P1_Inspection_1 As String
    Property P1_Inspection_1() As String
        Get
            Return _P1_Inspection_1
        End Get
        Set(ByVal Value As String)
            _P1_Inspection_1 = Value
        End Set
    End Property
    Public ReadOnly Property P1_Inspection_1_DateReport As String
        Get
            If _P1_Inspection_1_Date.Year >= 1800 Then
                Return _P1_Inspection_1_Date.ToShortDateString
            End If
            Return "N/A"
        End Get

    End Property
    Private _P1_Inspection_1_Date As Date
    Property P1_Inspection_1_Date() As Date
        Get
            Return _P1_Inspection_1_Date
        End Get
        Set(ByVal Value As Date)
            _P1_Inspection_1_Date = Value
        End Set
    End Property

#Region "Part1 P1_Inspection_1 "

    Public Property P1_Inspection_1_Sign_use As Boolean
        Get
            Return Me._P1_Inspection_1_Sign_use
        End Get
        Set(value As Boolean)
            Me._P1_Inspection_1_Sign_use = value
        End Set
    End Property
    Private _P1_Inspection_1_Sign_use As Boolean

    Public Property P1_Inspection_1_Sign_File As String
        Get
            Return getRelativeFilePath(Me._P1_Inspection_1_Sign_File)
        End Get
        Set(value As String)
            Me._P1_Inspection_1_Sign_File = value
        End Set
    End Property
    Private _P1_Inspection_1_Sign_File As String

    ''' <summary>
    ''' Built the same way as P1_Construction_1_Sign: the flag and the path are both read through
    ''' their properties, so the path checked and opened is the one returned by getRelativeFilePath.
    ''' </summary>
    Public ReadOnly Property P1_Inspection_1_Sign As Byte()
        Get
            Try


                If Me.P1_Inspection_1_Sign_use AndAlso IO.File.Exists(P1_Inspection_1_Sign_File) Then

                    Using sourceImage As New Bitmap(P1_Inspection_1_Sign_File)
                        Return ImageToByte(sourceImage, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property
#End Region

    Private _P1_Inspection_2 As String
    Property P1_Inspection_2() As String
        Get
            Return _P1_Inspection_2
        End Get
        Set(ByVal Value As String)
            _P1_Inspection_2 = Value
        End Set
    End Property
    Public ReadOnly Property P1_Inspection_2_DateReport As String
        Get
            If _P1_Inspection_2_Date.Year >= 1800 Then
                Return _P1_Inspection_2_Date.ToShortDateString
            End If
            Return "N/A"
        End Get

    End Property
    Private _P1_Inspection_2_Date As Date
    Property P1_Inspection_2_Date() As Date
        Get
            Return _P1_Inspection_2_Date
        End Get
        Set(ByVal Value As Date)
            _P1_Inspection_2_Date = Value
        End Set
    End Property

#Region "Part1 P1_Inspection_2 "

    Public Property P1_Inspection_2_Sign_use As Boolean
        Get
            Return Me._P1_Inspection_2_Sign_use
        End Get
        Set(value As Boolean)
            Me._P1_Inspection_2_Sign_use = value
        End Set
    End Property
    Private _P1_Inspection_2_Sign_use As Boolean

    Public Property P1_Inspection_2_Sign_File As String
        Get
            Return getRelativeFilePath(Me._P1_Inspection_2_Sign_File)
        End Get
        Set(value As String)
            Me._P1_Inspection_2_Sign_File = value
        End Set
    End Property
    Private _P1_Inspection_2_Sign_File As String

    ''' <summary>
    ''' Same pattern as the first inspector's signature. Setting P1_Inspection_2_Sign_use to False
    ''' hides the image even when a valid file path is stored.
    ''' </summary>
    Public ReadOnly Property P1_Inspection_2_Sign As Byte()
        Get
            Try


                If Me.P1_Inspection_2_Sign_use AndAlso IO.File.Exists(P1_Inspection_2_Sign_File) Then

                    Using sourceImage As New Bitmap(P1_Inspection_2_Sign_File)
                        Return ImageToByte(sourceImage, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property

#End Region

    Private _P1_DesignConstructInspect_Reg_120_133 As String
    Property P1_DesignConstructInspect_Reg_120_133() As String
        Get
            Return _P1_DesignConstructInspect_Reg_120_133
        End Get
        Set(ByVal Value As String)
            _P1_DesignConstructInspect_Reg_120_133 = Value
        End Set
    End Property
    Private _P1_DesignConstructInspect_1 As String
    Property P1_DesignConstructInspect_1() As String
        Get
            Return _P1_DesignConstructInspect_1
        End Get
        Set(ByVal Value As String)
            _P1_DesignConstructInspect_1 = Value
        End Set
    End Property
    Public ReadOnly Property P1_DesignConstructInspect_1_DateReport As String
        Get
            If _P1_DesignConstructInspect_1_Date.Year >= 1800 Then
                Return _P1_DesignConstructInspect_1_Date.ToShortDateString
            End If
            Return "N/A"
        End Get

    End Property
    Private _P1_DesignConstructInspect_1_Date As Date
    Property P1_DesignConstructInspect_1_Date() As Date
        Get
            Return _P1_DesignConstructInspect_1_Date
        End Get
        Set(ByVal Value As Date)
            _P1_DesignConstructInspect_1_Date = Value
        End Set
    End Property
#Region "Part 3 "

    Public Property P1_DesignConstructInspect_1_Sign_use As Boolean
        Get
            Return Me._P1_DesignConstructInspect_1_Sign_use
        End Get
        Set(value As Boolean)
            Me._P1_DesignConstructInspect_1_Sign_use = value
        End Set
    End Property
    Private _P1_DesignConstructInspect_1_Sign_use As Boolean

    Public Property P1_DesignConstructInspect_1_Sign_File As String
        Get
            Return getRelativeFilePath(Me._P1_DesignConstructInspect_1_Sign_File)
        End Get
        Set(value As String)
            Me._P1_DesignConstructInspect_1_Sign_File = value
        End Set
    End Property
    Private _P1_DesignConstructInspect_1_Sign_File As String

    Public ReadOnly Property P1_DesignConstructInspect_1_Sign As Byte()
        Get
            Try

                ' This uses the stored field, not the path from the
                ' P1_DesignConstructInspect_1_Sign_File getter.
                If Me._P1_DesignConstructInspect_1_Sign_use AndAlso IO.File.Exists(_P1_DesignConstructInspect_1_Sign_File) Then

                    Using sourceImage As New Bitmap(_P1_DesignConstructInspect_1_Sign_File)
                        Return ImageToByte(sourceImage, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property
#End Region

    Private _P1_DesignConstructInspect_2 As String
    Property P1_DesignConstructInspect_2() As String
        Get
            Return _P1_DesignConstructInspect_2
        End Get
        Set(ByVal Value As String)
            _P1_DesignConstructInspect_2 = Value
        End Set
    End Property
    Public ReadOnly Property P1_DesignConstructInspect_2_DateReport As String
        Get
            If _P1_DesignConstructInspect_2_Date.Year >= 1800 Then
                Return _P1_DesignConstructInspect_2_Date.ToShortDateString
            End If
            Return "N/A"
        End Get

    End Property
    Private _P1_DesignConstructInspect_2_Date As Date
    Property P1_DesignConstructInspect_2_Date() As Date
        Get
            Return _P1_DesignConstructInspect_2_Date
        End Get
        Set(ByVal Value As Date)
            _P1_DesignConstructInspect_2_Date = Value
        End Set
    End Property
#Region "Part 3 "

    Public Property P1_DesignConstructInspect_2_Sign_use As Boolean
        Get
            Return Me._P1_DesignConstructInspect_2_Sign_use
        End Get
        Set(value As Boolean)
            Me._P1_DesignConstructInspect_2_Sign_use = value
        End Set
    End Property
    Private _P1_DesignConstructInspect_2_Sign_use As Boolean

    Public Property P1_DesignConstructInspect_2_Sign_File As String
        Get
            Return getRelativeFilePath(Me._P1_DesignConstructInspect_2_Sign_File)
        End Get
        Set(value As String)
            Me._P1_DesignConstructInspect_2_Sign_File = value
        End Set
    End Property
    Private _P1_DesignConstructInspect_2_Sign_File As String

    ''' <summary>
    ''' Like the first DesignConstructInspect signature, this checks and opens the stored field, not
    ''' the path returned by the P1_DesignConstructInspect_2_Sign_File getter.
    ''' </summary>
    Public ReadOnly Property P1_DesignConstructInspect_2_Sign As Byte()
        Get
            Try

                If Me._P1_DesignConstructInspect_2_Sign_use AndAlso IO.File.Exists(_P1_DesignConstructInspect_2_Sign_File) Then

                    Using sourceImage As New Bitmap(_P1_DesignConstructInspect_2_Sign_File)
                        Return ImageToByte(sourceImage, Nothing)
                    End Using
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property

#End Region

#End Region

    ''' <summary>
    ''' Stored as free text, not as a Date, so it has no DateReport counterpart and no "N/A"
    ''' fallback. It prints exactly as it was entered.
    ''' </summary>
    Private _P1_NextInspection As String
    Property P1_NextInspection() As String
        Get
            Return _P1_NextInspection
        End Get
        Set(ByVal Value As String)
            _P1_NextInspection = Value
        End Set
    End Property

    ''' <summary>
    ''' This is a public field, so the reflection copy does not reach it. Clone assigns it by hand,
    ''' and ConvertToEICR leaves the report's own value in place.
    ''' </summary>
    Public OneEngineer As Boolean

#Region "Part 2: Details of the person responsible for design, construction and inspection"

    ''' <summary>
    ''' Each Part 2 contact group (designer 1, designer 2, construction, inspection) holds a name,
    ''' address, postcode, registration and telephone as independent strings. Nothing here links a
    ''' group to the matching Part 1 signatory, so the two must be kept in step by whatever code
    ''' sets them.
    ''' </summary>
    Private _P2_Designer_1 As String
    Property P2_Designer_1() As String
        Get
            Return _P2_Designer_1
        End Get
        Set(ByVal Value As String)
            _P2_Designer_1 = Value
        End Set
    End Property
    Private _P2_Designer_1_address As String
    Property P2_Designer_1_address() As String
        Get
            Return _P2_Designer_1_address
        End Get
        Set(ByVal Value As String)
            _P2_Designer_1_address = Value
        End Set
    End Property
    Private _P2_Designer_1_postcode As String
    Property P2_Designer_1_postcode() As String
        Get
            Return _P2_Designer_1_postcode
        End Get
        Set(ByVal Value As String)
            _P2_Designer_1_postcode = Value
        End Set
    End Property
    Private _P2_Designer_1_reg As String
    Property P2_Designer_1_reg() As String
        Get
            Return _P2_Designer_1_reg
        End Get
        Set(ByVal Value As String)
            _P2_Designer_1_reg = Value
        End Set
    End Property
    Private _P2_Designer_1_tel As String
    Property P2_Designer_1_tel() As String
        Get
            Return _P2_Designer_1_tel
        End Get
        Set(ByVal Value As String)
            _P2_Designer_1_tel = Value
        End Set
    End Property


    Private _P2_Designer_2 As String
    Property P2_Designer_2() As String
        Get
            Return _P2_Designer_2
        End Get
        Set(ByVal Value As String)
            _P2_Designer_2 = Value
        End Set
    End Property
    Private _P2_Designer_2_address As String
    Property P2_Designer_2_address() As String
        Get
            Return _P2_Designer_2_address
        End Get
        Set(ByVal Value As String)
            _P2_Designer_2_address = Value
        End Set
    End Property
    Private _P2_Designer_2_postcode As String
    Property P2_Designer_2_postcode() As String
        Get
            Return _P2_Designer_2_postcode
        End Get
        Set(ByVal Value As String)
            _P2_Designer_2_postcode = Value
        End Set
    End Property
    Private _P2_Designer_2_reg As String
    Property P2_Designer_2_reg() As String
        Get
            Return _P2_Designer_2_reg
        End Get
        Set(ByVal Value As String)
            _P2_Designer_2_reg = Value
        End Set
    End Property
    Private _P2_Designer_2_tel As String
    Property P2_Designer_2_tel() As String
        Get
            Return _P2_Designer_2_tel
        End Get
        Set(ByVal Value As String)
            _P2_Designer_2_tel = Value
        End Set
    End Property


    Private _P2_Construction As String
    Property P2_Construction() As String
        Get
            Return _P2_Construction
        End Get
        Set(ByVal Value As String)
            _P2_Construction = Value
        End Set
    End Property
    Private _P2_Construction_address As String
    Property P2_Construction_address() As String
        Get
            Return _P2_Construction_address
        End Get
        Set(ByVal Value As String)
            _P2_Construction_address = Value
        End Set
    End Property
    Private _P2_Construction_postcode As String
    Property P2_Construction_postcode() As String
        Get
            Return _P2_Construction_postcode
        End Get
        Set(ByVal Value As String)
            _P2_Construction_postcode = Value
        End Set
    End Property
    Private _P2_Construction_reg As String
    Property P2_Construction_reg() As String
        Get
            Return _P2_Construction_reg
        End Get
        Set(ByVal Value As String)
            _P2_Construction_reg = Value
        End Set
    End Property
    Private _P2_Construction_tel As String
    Property P2_Construction_tel() As String
        Get
            Return _P2_Construction_tel
        End Get
        Set(ByVal Value As String)
            _P2_Construction_tel = Value
        End Set
    End Property


    Private _P2_Inspection As String
    Property P2_Inspection() As String
        Get
            Return _P2_Inspection
        End Get
        Set(ByVal Value As String)
            _P2_Inspection = Value
        End Set
    End Property
    Private _P2_Inspection_address As String
    Property P2_Inspection_address() As String
        Get
            Return _P2_Inspection_address
        End Get
        Set(ByVal Value As String)
            _P2_Inspection_address = Value
        End Set
    End Property
    Private _P2_Inspection_postcode As String
    Property P2_Inspection_postcode() As String
        Get
            Return _P2_Inspection_postcode
        End Get
        Set(ByVal Value As String)
            _P2_Inspection_postcode = Value
        End Set
    End Property
    Private _P2_Inspection_reg As String
    Property P2_Inspection_reg() As String
        Get
            Return _P2_Inspection_reg
        End Get
        Set(ByVal Value As String)
            _P2_Inspection_reg = Value
        End Set
    End Property
    Private _P2_Inspection_tel As String
    Property P2_Inspection_tel() As String
        Get
            Return _P2_Inspection_tel
        End Get
        Set(ByVal Value As String)
            _P2_Inspection_tel = Value
        End Set
    End Property

#End Region

#Region "Part3. Particulars of supply"

    ''' <summary>
    ''' Created along with the certificate, so the getter starts out returning an instance. Clone
    ''' and ConvertToEICR call Clone on it directly, so setting it to Nothing makes both of them
    ''' fail.
    ''' </summary>
    Private _SupplySettings As New SupplySettings
    Property SupplySettings() As SupplySettings
        Get
            Return _SupplySettings
        End Get
        Set(ByVal Value As SupplySettings)
            _SupplySettings = Value
        End Set
    End Property

    ''' <summary>
    ''' Only Distributor and EarthingElectrode produce a tick in the two result properties below.
    ''' Any other value prints "N/A" in both.
    ''' </summary>
    Private _P2_Particulars_MeansOfEarthing As MeansOfEarthing
    Property P2_Particulars_MeansOfEarthing() As MeansOfEarthing
        Get
            Return _P2_Particulars_MeansOfEarthing
        End Get
        Set(ByVal Value As MeansOfEarthing)
            _P2_Particulars_MeansOfEarthing = Value
        End Set
    End Property

    ''' <summary>
    ''' Shows a tick only for Distributor and "N/A" for every other means of earthing. With the
    ''' electrode property below, at most one of the two shows a tick.
    ''' </summary>
    Public ReadOnly Property P2_Particulars_MeansOfEarthing_Distributor_Result() As String
        Get
            Select Case _P2_Particulars_MeansOfEarthing
                Case MeansOfEarthing.Distributor
                    Return TickSymbol()
                Case Else
                    Return "N/A"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Applies the same rule as the distributor result, written as an If rather than a Select Case.
    ''' Editing one without the other can break the at-most-one-tick pairing.
    ''' </summary>
    Public ReadOnly Property P2_Particulars_MeansOfEarthing_EarthingElectrode_Result() As String
        Get
            If _P2_Particulars_MeansOfEarthing = MeansOfEarthing.EarthingElectrode Then
                Return TickSymbol()
            End If
            Return "N/A"
        End Get
    End Property
    Private _P2_EarthElectrodeType As String
    Property P2_EarthElectrodeType() As String
        Get
            Return _P2_EarthElectrodeType
        End Get
        Set(ByVal Value As String)
            _P2_EarthElectrodeType = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored as text with no unit and no parsing. A value such as "21" is printed as entered,
    ''' unlike the demand load, which gains a unit.
    ''' </summary>
    Private _P2_EarthElectrodeResistance As String
    Property P2_EarthElectrodeResistance() As String
        Get
            Return _P2_EarthElectrodeResistance
        End Get
        Set(ByVal Value As String)
            _P2_EarthElectrodeResistance = Value
        End Set
    End Property
    Private _P2_EarthElectrodeLocation As String
    Property P2_EarthElectrodeLocation() As String
        Get
            Return _P2_EarthElectrodeLocation
        End Get
        Set(ByVal Value As String)
            _P2_EarthElectrodeLocation = Value
        End Set
    End Property
    Private _P2_EarthElectrodeMeathodOfMeasurement As String
    Property P2_EarthElectrodeMeathodOfMeasurement() As String
        Get
            Return _P2_EarthElectrodeMeathodOfMeasurement
        End Get
        Set(ByVal Value As String)
            _P2_EarthElectrodeMeathodOfMeasurement = Value
        End Set
    End Property


    ''' <summary>
    ''' Free text. P2_Particulars_MaxDemandLoad_Result decides from this text alone whether a unit
    ''' is appended.
    ''' </summary>
    Private _P2_Particulars_MaxDemandLoad As String
    Property P2_Particulars_MaxDemandLoad() As String
        Get
            Return _P2_Particulars_MaxDemandLoad
        End Get
        Set(ByVal Value As String)
            _P2_Particulars_MaxDemandLoad = Value
        End Set
    End Property

    ''' <summary>
    ''' Picks the unit used by P2_Particulars_MaxDemandLoad_Result. True gives " A" and False, the
    ''' default, gives " kVA". It has no effect when the load text is not numeric.
    ''' </summary>
    Private _P2_Particulars_MaxDemandLoad_A As Boolean
    Property P2_Particulars_MaxDemandLoad_A() As Boolean
        Get
            Return _P2_Particulars_MaxDemandLoad_A
        End Get
        Set(ByVal Value As Boolean)
            _P2_Particulars_MaxDemandLoad_A = Value
        End Set
    End Property
    ''' <summary>
    ''' A unit is appended only when the text parses as a number in the current culture. For
    ''' example, "100" gives "100 A" when P2_Particulars_MaxDemandLoad_A is True and "100 kVA" when
    ''' it is False. Text such as "TBC", or Nothing, is returned unchanged.
    ''' </summary>
    Public ReadOnly Property P2_Particulars_MaxDemandLoad_Result As String
        Get
            Dim Res As String = Me.P2_Particulars_MaxDemandLoad

            Dim tempDouble As Double = 0
            ' The unit is added to the original text, not to a reformatted number. TryParse
            ' accepts surrounding white space, so " 100 " parses and gives " 100  A", keeping the
            ' spaces.
            If Double.TryParse(Res, tempDouble) Then
                If Me.P2_Particulars_MaxDemandLoad_A Then
                    Return Me.P2_Particulars_MaxDemandLoad & " A"
                Else
                    Return Me.P2_Particulars_MaxDemandLoad & " kVA"
                End If
            End If

            Return Me.P2_Particulars_MaxDemandLoad
        End Get
    End Property

    Private _P2_Particulars_ProtectiveMeasuresAgainstElectricShock As String
    Property P2_Particulars_ProtectiveMeasuresAgainstElectricShock() As String
        Get
            Return _P2_Particulars_ProtectiveMeasuresAgainstElectricShock
        End Get
        Set(ByVal Value As String)
            _P2_Particulars_ProtectiveMeasuresAgainstElectricShock = Value
        End Set
    End Property
    Private _P2_Particulars_MainBSEN As String
    Property P2_Particulars_MainBSEN() As String
        Get
            Return _P2_Particulars_MainBSEN
        End Get
        Set(ByVal Value As String)
            _P2_Particulars_MainBSEN = Value
        End Set
    End Property
    Private _P2_Particulars_MainPoles As String
    Property P2_Particulars_MainPoles() As String
        Get
            Return _P2_Particulars_MainPoles
        End Get
        Set(ByVal Value As String)
            _P2_Particulars_MainPoles = Value
        End Set
    End Property
    Private _P2_Particulars_MainCurrentRating As String
    Property P2_Particulars_MainCurrentRating() As String
        Get
            Return _P2_Particulars_MainCurrentRating
        End Get
        Set(ByVal Value As String)
            _P2_Particulars_MainCurrentRating = Value
        End Set
    End Property
    Private _P2_Particulars_MainFuseDeviceRating As String
    Property P2_Particulars_MainFuseDeviceRating() As String
        Get
            Return _P2_Particulars_MainFuseDeviceRating
        End Get
        Set(ByVal Value As String)
            _P2_Particulars_MainFuseDeviceRating = Value
        End Set
    End Property
    Private _P2_Particulars_MainFuseDeviceVoltageRating As String
    Property P2_Particulars_MainFuseDeviceVoltageRating() As String
        Get
            Return _P2_Particulars_MainFuseDeviceVoltageRating
        End Get
        Set(ByVal Value As String)
            _P2_Particulars_MainFuseDeviceVoltageRating = Value
        End Set
    End Property
    Private _P2_Particulars_SupplyCondtuctorsMaterial As String
    Property P2_Particulars_SupplyCondtuctorsMaterial() As String
        Get
            Return _P2_Particulars_SupplyCondtuctorsMaterial
        End Get
        Set(ByVal Value As String)
            _P2_Particulars_SupplyCondtuctorsMaterial = Value
        End Set
    End Property
    Private _P2_Particulars_SupplyCondtuctorsCSA As String
    Property P2_Particulars_SupplyCondtuctorsCSA() As String
        Get
            Return _P2_Particulars_SupplyCondtuctorsCSA
        End Get
        Set(ByVal Value As String)
            _P2_Particulars_SupplyCondtuctorsCSA = Value
        End Set
    End Property
    Private _P2_MainSwitchLocation As String
    Property P2_MainSwitchLocation() As String
        Get
            Return _P2_MainSwitchLocation
        End Get
        Set(ByVal Value As String)
            _P2_MainSwitchLocation = Value
        End Set
    End Property
    ''' <summary>
    ''' The field name carries _Main_ but the property does not. The reflection copies go by the
    ''' property name, P2_Particulars_RCD_Type.
    ''' </summary>
    Private _P2_Particulars_RCD_Main_Type As String
    Property P2_Particulars_RCD_Type() As String
        Get
            Return _P2_Particulars_RCD_Main_Type
        End Get
        Set(ByVal Value As String)
            _P2_Particulars_RCD_Main_Type = Value
        End Set
    End Property

    ''' <summary>
    ''' The RCD ratings are plain strings. "30" for mA, for example, is neither parsed nor given a
    ''' unit, and no *_Result property formats them.
    ''' </summary>
    Private _P2_Particulars_RCD_Main_mA As String
    Property P2_Particulars_RCD_Main_mA() As String
        Get
            Return _P2_Particulars_RCD_Main_mA
        End Get
        Set(ByVal Value As String)
            _P2_Particulars_RCD_Main_mA = Value
        End Set
    End Property
    Private _P2_Particulars_RCD_Main_Delay As String
    Property P2_Particulars_RCD_Main_Delay() As String
        Get
            Return _P2_Particulars_RCD_Main_Delay
        End Get
        Set(ByVal Value As String)
            _P2_Particulars_RCD_Main_Delay = Value
        End Set
    End Property
    Private _P2_Particulars_RCD_Main_Delay_at_IDN As String
    Property P2_Particulars_RCD_Main_Delay_at_IDN() As String
        Get
            Return _P2_Particulars_RCD_Main_Delay_at_IDN
        End Get
        Set(ByVal Value As String)
            _P2_Particulars_RCD_Main_Delay_at_IDN = Value
        End Set
    End Property
    Private _P2_Particulars_RCD_Main_kA As String
    Property P2_Particulars_RCD_Main_kA() As String
        Get
            Return _P2_Particulars_RCD_Main_kA
        End Get
        Set(ByVal Value As String)
            _P2_Particulars_RCD_Main_kA = Value
        End Set
    End Property
    ''' <summary>
    ''' Free text that is separate from the Comments collection, which is not declared in this class
    ''' and which Clone copies item by item. This string is copied by the reflection loops like any
    ''' other property.
    ''' </summary>
    Private _P2_Comments As String
    Property P2_Comments() As String
        Get
            Return _P2_Comments
        End Get
        Set(ByVal Value As String)
            _P2_Comments = Value
        End Set
    End Property

    Private _P2_Bonding_EarthingConductorMaterial As String
    Property P2_Bonding_EarthingConductorMaterial() As String
        Get
            Return _P2_Bonding_EarthingConductorMaterial
        End Get
        Set(ByVal Value As String)
            _P2_Bonding_EarthingConductorMaterial = Value
        End Set
    End Property

    Private _P2_Bonding_BondingConductorMaterial As String
    Property P2_Bonding_BondingConductorMaterial() As String
        Get
            Return _P2_Bonding_BondingConductorMaterial
        End Get
        Set(ByVal Value As String)
            _P2_Bonding_BondingConductorMaterial = Value
        End Set
    End Property

    Private _P2_Bonding_EarthingConductorCSA As String
    Property P2_Bonding_EarthingConductorCSA() As String
        Get
            Return _P2_Bonding_EarthingConductorCSA
        End Get
        Set(ByVal Value As String)
            _P2_Bonding_EarthingConductorCSA = Value
        End Set
    End Property

    Private _P2_Bonding_BondingConductorCSA As String
    Property P2_Bonding_BondingConductorCSA() As String
        Get
            Return _P2_Bonding_BondingConductorCSA
        End Get
        Set(ByVal Value As String)
            _P2_Bonding_BondingConductorCSA = Value
        End Set
    End Property

    Private _P2_Bonding_EarthingConductorContinuity As String
    Property P2_Bonding_EarthingConductorContinuity() As String
        Get
            Return _P2_Bonding_EarthingConductorContinuity
        End Get
        Set(ByVal Value As String)
            _P2_Bonding_EarthingConductorContinuity = Value
        End Set
    End Property
    Private _P2_Bonding_BondingConductorContinuity As String
    Property P2_Bonding_BondingConductorContinuity() As String
        Get
            Return _P2_Bonding_BondingConductorContinuity
        End Get
        Set(ByVal Value As String)
            _P2_Bonding_BondingConductorContinuity = Value
        End Set
    End Property
    ''' <summary>
    ''' Each bonding entry (water, oil, structural, gas, lighting, other) is a separate string
    ''' copied by both reflection loops. Unlike the earthing properties, none of them has a tick or
    ''' "N/A" result property.
    ''' </summary>
    Private _P2_Bonding_Water As String
    Property P2_Bonding_Water() As String
        Get
            Return _P2_Bonding_Water
        End Get
        Set(ByVal Value As String)
            _P2_Bonding_Water = Value
        End Set
    End Property
    Private _P2_Bonding_Oil As String
    Property P2_Bonding_Oil() As String
        Get
            Return _P2_Bonding_Oil
        End Get
        Set(ByVal Value As String)
            _P2_Bonding_Oil = Value
        End Set
    End Property
    Private _P2_Bonding_Stactural As String
    Property P2_Bonding_Stactural() As String
        Get
            Return _P2_Bonding_Stactural
        End Get
        Set(ByVal Value As String)
            _P2_Bonding_Stactural = Value
        End Set
    End Property
    Private _P2_Bonding_Gas As String
    Property P2_Bonding_Gas() As String
        Get
            Return _P2_Bonding_Gas
        End Get
        Set(ByVal Value As String)
            _P2_Bonding_Gas = Value
        End Set
    End Property
    Private _P2_Bonding_Lighting As String
    Property P2_Bonding_Lighting() As String
        Get
            Return _P2_Bonding_Lighting
        End Get
        Set(ByVal Value As String)
            _P2_Bonding_Lighting = Value
        End Set
    End Property
    Private _P2_Bonding_Other As String
    Property P2_Bonding_Other() As String
        Get
            Return _P2_Bonding_Other
        End Get
        Set(ByVal Value As String)
            _P2_Bonding_Other = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Returns an independent Draft, unlocked copy under a new ID. The properties are copied by
    ''' reflection, and the collections are cloned one by one so that each clone points at the new
    ''' certificate.
    ''' </summary>
    Public Overrides Function Clone() As CertificateBase

        ' The new certificate's field initialisers give it its own empty ExtraSupplies list,
        ' SupplySettings and _InspectionItems list before anything is copied into it.
        Dim newEICertificate As New ElectricalInstallationCertificate()
        ' set all properties
        Dim infos() As System.Reflection.PropertyInfo = Me.GetType().GetProperties()
        For Each pInfo In infos
            ' Only public properties with both a getter and a setter are copied. Public fields
            ' such as ExtraSupplies, InspectionExcludeAll and _InspectionItems are not reached
            ' here, so each one that must carry over is copied by hand below. Any property whose
            ' name merely contains "SupplySettings" is skipped too, because the test uses
            ' Contains.
            If pInfo.CanRead AndAlso pInfo.CanWrite AndAlso Not pInfo.Name.Contains("SupplySettings") AndAlso Not pInfo.Name.Contains("InspectrionItems") Then


                ' The value is read through the getter and written through the setter. So every
                ' *_Sign_File value arrives in the copy as getRelativeFilePath returned it, not as
                ' the raw stored field.
                newEICertificate.GetType().GetProperty(pInfo.Name).SetValue(newEICertificate, pInfo.GetValue(Me, Nothing), Nothing)

            End If
        Next

        ' Set after the loop, which may have copied the source's ID. The copy therefore never
        ' keeps the source's ID.
        newEICertificate.ID = getGUID(False)
        ' SupplySettings is excluded from the reflection loop and cloned here instead, so the copy
        ' gets its own instance.
        newEICertificate.SupplySettings = Me.SupplySettings.Clone()

        ' Public fields are not returned by GetProperties, so these two are assigned directly. Any
        ' new public field that must survive a clone needs a line like these.
        newEICertificate.InspectionExcludeAll = Me.InspectionExcludeAll
        newEICertificate.OneEngineer = Me.OneEngineer
        ' Replaced before the conditional so that the copy never shares this certificate's list.
        newEICertificate._InspectionItems = New List(Of InspectedItem)

        If Me._InspectionItems IsNot Nothing AndAlso Me._InspectionItems.Count > 0 Then
            ' The cloned items are attached to newEICertificate, not to this certificate. If the
            ' source list is empty, the copy keeps the empty list and builds its default checklist
            ' on first read of InspectrionItems.
            newEICertificate._InspectionItems = InspectedItem.CloneList(Me._InspectionItems, newEICertificate)
        End If

        ' The copy's list starts empty from its field initialiser. After this loop it holds one
        ' clone of each source supply, in the same order. The source ExtraSupplies must not be
        ' Nothing.
        For Each supp In ExtraSupplies
            newEICertificate.ExtraSupplies.Add(supp.Clone())
        Next

        ' Each test is cloned with the source test's db passed through unchanged and with
        ' newEICertificate as the new owner.
        For Each dbTest In getDBTests()
            ' The test is cloned against newEICertificate. Its row list is then emptied and
            ' refilled with rows cloned against newTest, so each row ends up in the new test
            ' exactly once.
            Dim newTest As DBTest = dbTest.Clone(dbTest.db, newEICertificate)
            newTest.DBRows.Clear()
            For Each row In dbTest.DBRows
                ' Rows are cloned with newTest as their test, so they belong to the copy.
                Dim newRow As DBRow = row.Clone(row.element, newTest, True)

                ' Each row is added through the new test's AddDBRow, in the same order as the
                ' source rows.
                newTest.AddDBRow(newRow)

            Next
            ' The rebuilt test is attached to the copy only after all of its rows are in place.
            newEICertificate.AddDBTest(newTest)
        Next

        ' Observations and limitations are cloned with the new certificate passed in, and they are
        ' appended to the copy's lists in source order.
        For Each observ In Observations
            newEICertificate.Observations.Add(observ.Clone(newEICertificate))
        Next

        For Each limit In Limitations
            newEICertificate.Limitations.Add(limit.Clone(newEICertificate))
        Next

        ' Set after the reflection loop so that any copied lock or status is overwritten. A clone
        ' always starts unlocked and in Draft.
        newEICertificate.IsLocked = False
        newEICertificate.Status = CertificateStatus.Draft


        ' The guard checks only the source list. The copy's SupportPDFs and Comments must already
        ' exist for Add to work, and the copy keeps them as they are when the source's lists are
        ' Nothing or empty.
        If Me.SupportPDFs IsNot Nothing AndAlso Me.SupportPDFs.Count > 0 Then
            For Each spdf In Me.SupportPDFs
                newEICertificate.SupportPDFs.Add(spdf.Clone())
            Next
        End If

        ' commentP.Clone takes no owner argument, unlike observations and limitations, so no
        ' certificate is passed to the comment clones.
        If Me.Comments IsNot Nothing AndAlso Me.Comments.Count > 0 Then
            For Each commentP In Me.Comments
                newEICertificate.Comments.Add(commentP.Clone)
            Next
        End If

        ' Returned as CertificateBase to match the override. The object is still an
        ' ElectricalInstallationCertificate.
        Return newEICertificate
    End Function

    ''' <summary>
    ''' Builds a new Draft, unlocked condition report from this certificate. It copies matching
    ''' properties, supplies, distribution board tests with their rows, observations and
    ''' limitations, and maps Category to the report edition of the same regulation.
    ''' </summary>
    Public Function ConvertToEICR() As CertificateBase

        ' The report's own defaults stay in place for every member that the copy below does not
        ' overwrite.
        Dim eicr As New ElectricalInstallationConditionReport
        ' set all properties
        Dim infos() As System.Reflection.PropertyInfo = Me.GetType().GetProperties()
        For Each pInfo In infos
            ' The report receives only properties that exist on it under the same name. Renaming a
            ' property here or on ElectricalInstallationConditionReport silently stops that value
            ' from carrying over.
            If pInfo.CanRead AndAlso pInfo.CanWrite AndAlso Not pInfo.Name.Contains("SupplySettings") AndAlso Not pInfo.Name.Contains("InspectrionItems") Then

                For Each eicrpinfo In eicr.GetType().GetProperties()
                    ' The property types must be the identical Type object. A same-named property
                    ' declared as, say, Object on one side and String on the other is skipped, not
                    ' converted.
                    If eicrpinfo.Name = pInfo.Name AndAlso eicrpinfo.PropertyType Is pInfo.PropertyType Then
                        ' For example, P1_Client is a String on both classes and is copied.
                        ' P1_InstallationAddressForReport is read-only, so it never reaches this
                        ' line. The value is written through the report's own setter.
                        eicr.GetType().GetProperty(pInfo.Name).SetValue(eicr, pInfo.GetValue(Me, Nothing), Nothing)

                    End If
                Next
            End If
        Next

        ' SupplySettings is excluded from the property copy, so the report gets its own clone
        ' here.
        eicr.SupplySettings = Me.SupplySettings.Clone()
        ' Set after the property copy so that the report's type and ID are never the values copied
        ' from this certificate.
        eicr.Type = EnumCertificateType.ElectricalInstallationConditionReport
        eicr.ID = getGUID(False)
        ' Supplies, distribution board tests, observations and limitations follow the same
        ' per-item cloning as in Clone, each with eicr as the new owner.
        For Each supp In Me.ExtraSupplies
            eicr.ExtraSupplies.Add(supp.Clone())
        Next

        For Each dbTest In getDBTests()
            ' Same rebuild as in Clone: the cleared row list is refilled with rows cloned against
            ' the new test, which is owned by the report.
            Dim newTest As DBTest = dbTest.Clone(dbTest.db, eicr)
            newTest.DBRows.Clear()
            For Each row In dbTest.DBRows
                Dim newRow As DBRow = row.Clone(row.element, newTest, True)

                newTest.AddDBRow(newRow)

            Next
            eicr.AddDBTest(newTest)
        Next

        For Each observ In Me.Observations
            eicr.Observations.Add(observ.Clone(eicr))
        Next

        For Each limit In Limitations
            eicr.Limitations.Add(limit.Clone(eicr))
        Next

        ' This method has no by-hand step for InspectionExcludeAll, OneEngineer, _InspectionItems,
        ' SupportPDFs or Comments. Any of these that are fields never reach the report. The lock
        ' and status are then reset, as in Clone.
        eicr.IsLocked = False
        eicr.Status = CertificateStatus.Draft

        ' Each EIC category maps to the report category of the same edition and the same domestic
        ' or commercial form. A category outside these eight leaves eicr.Category as the copy loop
        ' or the constructor left it.
        If Me.Category = EnumCertificateCategory.EIC Then
            ' For example, EIC becomes EICR, EIC_Domestic_22 becomes EICR_Domestic_22 and EIC_26
            ' becomes EICR_26.
            eicr.Category = EnumCertificateCategory.EICR
        ElseIf Me.Category = EnumCertificateCategory.EIC_Domestic Then
            eicr.Category = EnumCertificateCategory.EICR_Domestic
        ElseIf Me.Category = EnumCertificateCategory.EIC_22 Then
            eicr.Category = EnumCertificateCategory.EICR_22
        ElseIf Me.Category = EnumCertificateCategory.EIC_Domestic_22 Then
            eicr.Category = EnumCertificateCategory.EICR_Domestic_22
        ElseIf Me.Category = EnumCertificateCategory.EIC_24 Then
            eicr.Category = EnumCertificateCategory.EICR_24
        ElseIf Me.Category = EnumCertificateCategory.EIC_26 Then
            eicr.Category = EnumCertificateCategory.EICR_26
        ElseIf Me.Category = EnumCertificateCategory.EIC_Domestic_24 Then
            eicr.Category = EnumCertificateCategory.EICR_Domestic_24
        ElseIf Me.Category = EnumCertificateCategory.EIC_Domestic_26 Then
            eicr.Category = EnumCertificateCategory.EICR_Domestic_26
        End If

        ' Returned as CertificateBase. The object is an ElectricalInstallationConditionReport
        ' whose Type was set to match.
        Return eicr
    End Function

    ''' <summary>
    ''' Built lazily: an empty _InspectionItems means "not built yet", so the first read fills it
    ''' with the default checklist for Category. A list that was cleared is rebuilt with defaults on
    ''' the next read. _InspectionItems must not be Nothing, because Count is read without a check.
    ''' </summary>
    Public ReadOnly Property InspectrionItems As List(Of InspectedItem)
        Get
            If _InspectionItems.Count = 0 Then


                ' For the A3:2024 editions, ReducedEICInspectionItems chooses between the
                ' simplified list and the domestic initialiser.
                If Me.Category = EnumCertificateCategory.EIC_24 OrElse Me.Category = EnumCertificateCategory.EIC_Domestic_24 Then

                    ' The initialiser fills a local list, and CloneFromBaseList then turns it into
                    ' the certificate's own list. The initialisers never write into
                    ' _InspectionItems directly.
                    Dim Items As New List(Of InsepctionItemBase)
                    ' ReducedEICInspectionItems is read only while the list is being built.
                    ' Changing it later has no effect until the list is empty again.
                    If ReducedEICInspectionItems Then
                        InitSimplifiedItemsEIC(Items, True, Me)
                    Else
                        InitInspectionItemsEIC_Domestic(Items, True, Me)
                    End If

                    ' The base items are turned into InspectedItem entries owned by this
                    ' certificate.
                    _InspectionItems = InspectedItem.CloneFromBaseList(Items, Me)

                ElseIf Me.Category = EnumCertificateCategory.EIC_22 OrElse Me.Category = EnumCertificateCategory.EIC_Domestic_22 Then


                    ' As for A3:2024, both EIC_22 and EIC_Domestic_22 take
                    ' InitInspectionItemsEIC_Domestic when the reduced flag is off.
                    Dim Items As New List(Of InsepctionItemBase)
                    If ReducedEICInspectionItems Then
                        InitSimplifiedItemsEIC(Items, True, Me)
                    Else
                        InitInspectionItemsEIC_Domestic(Items, True, Me)
                    End If

                    _InspectionItems = InspectedItem.CloneFromBaseList(Items, Me)
                ElseIf Me.Category = EnumCertificateCategory.EIC_26 OrElse Me.Category = EnumCertificateCategory.EIC_Domestic_26 Then

                    ' Only the A4:2026 editions split the non-reduced path by form.
                    ' EIC_Domestic_26 gets the domestic initialiser and EIC_26 gets
                    ' InitInspectionItemsEIC.
                    Dim Items As New List(Of InsepctionItemBase)
                    If ReducedEICInspectionItems Then
                        InitSimplifiedItemsEIC(Items, True, Me)
                    Else
                        If Me.Category = EnumCertificateCategory.EIC_Domestic_26 Then
                            InitInspectionItemsEIC_Domestic(Items, True, Me)
                        Else
                            InitInspectionItemsEIC(Items, True, Me)
                        End If
                    End If

                    _InspectionItems = InspectedItem.CloneFromBaseList(Items, Me)
                Else

                    ' Reached for the base 2018 categories and for any other category, and
                    ' ReducedEICInspectionItems is not read on this path. Only EIC_Domestic takes
                    ' the domestic list, so EIC and any unlisted category both get
                    ' InitInspectionItemsEIC.
                    If Me.Category = EnumCertificateCategory.EIC_Domestic Then


                        Dim Items As New List(Of InsepctionItemBase)
                        InitInspectionItemsEIC_Domestic(Items, True, Me)
                        _InspectionItems = InspectedItem.CloneFromBaseList(Items, Me)
                    Else

                        Dim Items As New List(Of InsepctionItemBase)
                        InitInspectionItemsEIC(Items, True, Me)
                        _InspectionItems = InspectedItem.CloneFromBaseList(Items, Me)
                    End If
                End If

            End If

            ' Returns the live list, not a copy. Changes made by callers therefore stay on the
            ' certificate and are carried over by Clone.
            Return _InspectionItems
        End Get


    End Property

    ''' <summary>
    ''' Public so that Clone can assign another certificate's list. Code that writes this field must
    ''' leave a list here, not Nothing, or the InspectrionItems getter fails on Count.
    ''' </summary>
    Public _InspectionItems As New List(Of InspectedItem)


End Class
