' Holds an electrical assessment certificate with inspection, test and sign-off fields, plus a row
' type for per-circuit test results. BS7909_6kVA extends CertificateGeneral, and its Clone copies
' public read/write properties by reflection. Clone then rebuilds the support PDF and comment
' lists item by item and resets the copy to an unlocked draft with a new ID. The signature image
' is turned into bytes on demand from a stored file path. BS7909_Array extends DBRow and clones
' itself by the same reflective copy, with no names excluded.
Imports System.IO
Imports ElectricalOMCommon.BS7909_6kVA

Imports CustomVDFObjects
Imports MiviTro.Geometry

Public Class BS7909_6kVA
    Inherits CertificateGeneral


#Region "Clone Function"
    ''' <summary>
    ''' Builds a duplicate in three stages. First the reflective property copy runs, then the two
    ''' child collections are cloned element by element, and last the lock, status and identity are
    ''' reset.
    ''' </summary>
    Public Overrides Function Clone() As CertificateBase
        Dim copy As New BS7909_6kVA

        ' GetProperties returns the public instance properties, inherited ones included, so
        ' base-class properties are copied as well as those declared here.
        Dim props() = Me.GetType().GetProperties()

        For Each prop In props
            ' The CanWrite test drops read-only members such as CertificateType, Part3_DateReport
            ' and _Use_Sign. The name test uses substring matching, so any property whose name
            ' merely contains SupplySettings or InspectrionItems is skipped too.
            If prop.CanRead AndAlso prop.CanWrite AndAlso Not (prop.Name.Contains("SupplySettings") OrElse prop.Name.Contains("InspectrionItems")) Then

                ' The value goes through each property's getter and setter, not its backing field.
                ' Use_Signature_File therefore reaches the copy in the form its getter returns
                ' after getRelativeFilePath, not as originally stored.
                copy.GetType().GetProperty(prop.Name).SetValue(copy, prop.GetValue(Me, Nothing), Nothing)

            End If
        Next

        ' Guards against a null or empty list. Only a list with items is walked, and each item is
        ' added through its own Clone.
        If Not SupportPDFs Is Nothing AndAlso SupportPDFs.Count > 0 Then
            For Each pdf In SupportPDFs
                ' Requires copy.SupportPDFs to be non-null on a freshly constructed certificate;
                ' otherwise this Add would throw.
                copy.SupportPDFs.Add(pdf.Clone)
            Next
        End If

        If Not Comments Is Nothing AndAlso Comments.Count > 0 Then
            For Each comp In Comments
                ' Comments here is the certificate's inherited collection, not the string Comments
                ' of BS7909_Array.
                copy.Comments.Add(comp.Clone)
            Next
        End If

        ' These assignments run after the reflective loop, so they override whatever it copied.
        ' The duplicate comes out editable, in draft, with its own ID.
        copy.IsLocked = False
        copy.Status = CertificateStatus.Draft
        copy.ID = Functions.getGUID(False)


        Return copy
    End Function

#End Region

#Region "Base Certificate Inheritance"

    Public Overrides ReadOnly Property CertificateType() As String
        Get
            ' The leading space is part of the returned title.
            Return " Electrical Assessment Certificate"
        End Get
    End Property
#End Region

#Region "Part 1"
    Private _BS7909_6kVA_Event As String
    Public Property BS7909_6kVA_Event() As String
        Get
            Return _BS7909_6kVA_Event
        End Get
        Set(ByVal value As String)
            _BS7909_6kVA_Event = value
        End Set
    End Property

    Private _Date_Of_Inspection As String
    Public Property Date_Of_Inspection() As String
        Get
            Return _Date_Of_Inspection
        End Get
        Set(ByVal value As String)
            _Date_Of_Inspection = value
        End Set
    End Property

    Private _Location As String
    Public Property Location() As String
        Get
            Return _Location
        End Get
        Set(ByVal value As String)
            _Location = value
        End Set
    End Property

    Private _Supply_Other As String
    Public Property Supply_Other() As String
        Get
            Return _Supply_Other
        End Get
        Set(ByVal value As String)
            _Supply_Other = value
        End Set
    End Property

    Private _Max_Load As String
    Public Property Max_Load() As String
        Get
            Return _Max_Load
        End Get
        Set(ByVal value As String)
            _Max_Load = value
        End Set
    End Property

    Private _Supply_Ring As Boolean
    Public Property Supply_Ring() As Boolean
        Get
            Return _Supply_Ring
        End Get
        Set(ByVal value As Boolean)
            _Supply_Ring = value
        End Set
    End Property

    Private _ifSupply_Other As Boolean
    Public Property ifSupply_Other() As Boolean
        Get
            Return _ifSupply_Other
        End Get
        Set(ByVal value As Boolean)
            _ifSupply_Other = value
        End Set
    End Property

    ''' <summary>
    ''' WattsChecked and AmpsChecked are independent flags; nothing in this class keeps them
    ''' mutually exclusive.
    ''' </summary>
    Private _WattsChecked As Boolean
    Public Property WattsChecked() As Boolean
        Get
            Return _WattsChecked
        End Get
        Set(ByVal value As Boolean)
            _WattsChecked = value
        End Set
    End Property

    Private _AmpsChecked As Boolean
    Public Property AmpsChecked() As Boolean
        Get
            Return _AmpsChecked
        End Get
        Set(ByVal value As Boolean)
            _AmpsChecked = value
        End Set
    End Property

    ''' <summary>
    ''' The four equipment-type flags below can each be set on its own. More than one, or none, may
    ''' be true at once.
    ''' </summary>
    Private _isPortable As Boolean
    Public Property isPortable() As Boolean
        Get
            Return _isPortable
        End Get
        Set(ByVal value As Boolean)
            _isPortable = value
        End Set
    End Property

    Private _isCables As Boolean
    Public Property isCables() As Boolean
        Get
            Return _isCables
        End Get
        Set(ByVal value As Boolean)
            _isCables = value
        End Set
    End Property

    Private _isMobileUnit As Boolean
    Public Property isMobileUnit() As Boolean
        Get
            Return _isMobileUnit
        End Get
        Set(ByVal value As Boolean)
            _isMobileUnit = value
        End Set
    End Property

    Private _isOther As Boolean
    Public Property isOther() As Boolean
        Get
            Return _isOther
        End Get
        Set(ByVal value As Boolean)
            _isOther = value
        End Set
    End Property

    Private _Equip_supplied As String
    Public Property Equip_supplied() As String
        Get
            Return _Equip_supplied
        End Get
        Set(ByVal value As String)
            _Equip_supplied = value
        End Set
    End Property

#End Region

#Region "Part 2"

    Private _isRCD As Boolean
    Public Property isRCD() As Boolean
        Get
            Return _isRCD
        End Get
        Set(ByVal value As Boolean)
            _isRCD = value
        End Set
    End Property

    Private _Final_RCD As Boolean
    Public Property Final_RCD() As Boolean
        Get
            Return _Final_RCD
        End Get
        Set(ByVal value As Boolean)
            _Final_RCD = value
        End Set
    End Property

    Private _Correct_Polarity As Boolean
    Public Property Correct_Polarity() As Boolean
        Get
            Return _Correct_Polarity
        End Get
        Set(ByVal value As Boolean)
            _Correct_Polarity = value
        End Set
    End Property

    Private _Visual_Inspection As Boolean
    Public Property Visual_Inspection() As Boolean
        Get
            Return _Visual_Inspection
        End Get
        Set(ByVal value As Boolean)
            _Visual_Inspection = value
        End Set
    End Property

    Private _Final_Circuits As Boolean
    Public Property Final_Circuits() As Boolean
        Get
            Return _Final_Circuits
        End Get
        Set(ByVal value As Boolean)
            _Final_Circuits = value
        End Set
    End Property

    ''' <summary>
    ''' Free text with no validation; null is returned until something is assigned.
    ''' </summary>
    Private _Deviations As String
    Public Property Deviations() As String
        Get
            Return _Deviations
        End Get
        Set(ByVal value As String)
            _Deviations = value
        End Set
    End Property
#End Region

#Region "Part 3"
    Private _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Private _For_And_Behalf_Of As String
    Public Property For_And_Behalf_Of() As String
        Get
            Return _For_And_Behalf_Of
        End Get
        Set(ByVal value As String)
            _For_And_Behalf_Of = value
        End Set
    End Property

    Private _Responsibility As String
    Public Property Responsibility() As String
        Get
            Return _Responsibility
        End Get
        Set(ByVal value As String)
            _Responsibility = value
        End Set
    End Property

    ''' <summary>
    ''' Derived for display, so Clone skips it. An unset Date has year 1, which fails the 1800 test
    ''' and reports N/A. Any year from 1800 on is formatted with the current culture's short date
    ''' pattern.
    ''' </summary>
    Public ReadOnly Property Part3_DateReport As String
        Get
            If _6kVA_Part3_Date.Year >= 1800 Then
                Return _6kVA_Part3_Date.ToShortDateString
            Else
                Return "N/A"
            End If
        End Get
    End Property

    ''' <summary>
    ''' The field name begins with _6kVA and the property is kVA_Part3_Date; Part3_DateReport reads
    ''' this field.
    ''' </summary>
    Private _6kVA_Part3_Date As Date
    Public Property kVA_Part3_Date() As Date
        Get
            Return _6kVA_Part3_Date
        End Get
        Set(ByVal value As Date)
            _6kVA_Part3_Date = value
        End Set
    End Property
    Private _Use_Signature As Boolean
    Public Property Use_Signature() As Boolean
        Get
            Return _Use_Signature
        End Get
        Set(ByVal value As Boolean)
            _Use_Signature = value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the path unchanged, but every read passes it through getRelativeFilePath.
    ''' Callers, Clone and _Use_Sign therefore all see the converted form.
    ''' </summary>
    Private _Use_Signature_File As String
    Public Property Use_Signature_File() As String
        Get
            Return getRelativeFilePath(_Use_Signature_File)
        End Get
        Set(ByVal value As String)
            _Use_Signature_File = value
        End Set
    End Property

    ''' <summary>
    ''' Produces signature image bytes only when Use_Signature is true and the converted path names
    ''' an existing file. It returns Nothing when signing is off, when the file is absent, or when
    ''' loading or encoding throws.
    ''' </summary>
    Public ReadOnly Property _Use_Sign As Byte()
        Get
            Try
                If Me.Use_Signature AndAlso File.Exists(Me.Use_Signature_File) Then
                    ' The Using block disposes the Bitmap once the bytes are produced, which
                    ' releases the handle GDI+ keeps open on the source file.
                    Using bmp As New Bitmap(Me.Use_Signature_File)
                        Return Functions.ImageToByte(bmp, Nothing)
                    End Using
                Else
                    Return Nothing
                End If
            Catch ex As Exception

            End Try
            ' Reached only after an exception is caught and discarded, so a failed load yields
            ' Nothing instead of an error.
            Return Nothing
        End Get
    End Property

#End Region

End Class

''' <summary>
''' Lets the runtime serialize the fields of this row type.
''' </summary>
<Serializable()>
Public Class BS7909_Array
    Inherits DBRow
    Private _Ref As String
    Public Property Ref() As String
        Get
            Return _Ref
        End Get
        Set(ByVal value As String)
            _Ref = value
        End Set
    End Property

    Private _Circuit_Description As String
    Public Property Circuit_Description() As String
        Get
            Return _Circuit_Description
        End Get
        Set(ByVal value As String)
            _Circuit_Description = value
        End Set
    End Property

    Private _Final_Circuit As String
    Public Property Final_Circuit() As String
        Get
            Return _Final_Circuit
        End Get
        Set(ByVal value As String)
            _Final_Circuit = value
        End Set
    End Property

    Private _Type As String
    Public Property Type() As String
        Get
            Return _Type
        End Get
        Set(ByVal value As String)
            _Type = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other test readings in this row, the rating is kept as text. No numeric parsing,
    ''' range check or unit is applied, and whatever is entered is stored.
    ''' </summary>
    Private _Rating_A As String
    Public Property Rating_A() As String
        Get
            Return _Rating_A
        End Get
        Set(ByVal value As String)
            _Rating_A = value
        End Set
    End Property

    Private _Fixed As String
    Public Property Fixed() As String
        Get
            Return _Fixed
        End Get
        Set(ByVal value As String)
            _Fixed = value
        End Set
    End Property

    Private _Adjust_delay As String
    Public Property Adjust_delay() As String
        Get
            Return _Adjust_delay
        End Get
        Set(ByVal value As String)
            _Adjust_delay = value
        End Set
    End Property

    Private _Operating_Current As String
    Public Property Operating_Current() As String
        Get
            Return _Operating_Current
        End Get
        Set(ByVal value As String)
            _Operating_Current = value
        End Set
    End Property

    Private _Test_Button As String
    Public Property Test_Button() As String
        Get
            Return _Test_Button
        End Get
        Set(ByVal value As String)
            _Test_Button = value
        End Set
    End Property

    ''' <summary>
    ''' Disconnection_x1 and Disconnction_x5 are separate text readings. They are not tied together
    ''' or compared anywhere in this class.
    ''' </summary>
    Private _Disconnection_x1 As String
    Public Property Disconnection_x1() As String
        Get
            Return _Disconnection_x1
        End Get
        Set(ByVal value As String)
            _Disconnection_x1 = value
        End Set
    End Property

    Private _Disconnction_x5 As String
    Public Property Disconnction_x5() As String
        Get
            Return _Disconnction_x5
        End Get
        Set(ByVal value As String)
            _Disconnction_x5 = value
        End Set
    End Property

    Private _Polarity As String
    Public Property Polarity() As String
        Get
            Return _Polarity
        End Get
        Set(ByVal value As String)
            _Polarity = value
        End Set
    End Property

    Private _Phase_Rotation As String
    Public Property Phase_Rotation() As String
        Get
            Return _Phase_Rotation
        End Get
        Set(ByVal value As String)
            _Phase_Rotation = value
        End Set
    End Property

    Private _EFLI As String
    Public Property EFLI() As String
        Get
            Return _EFLI
        End Get
        Set(ByVal value As String)
            _EFLI = value
        End Set
    End Property

    Private _PSCC As String
    Public Property PSCC() As String
        Get
            Return _PSCC
        End Get
        Set(ByVal value As String)
            _PSCC = value
        End Set
    End Property

    Private _Min_Pscc As String
    Public Property Min_Pscc() As String
        Get
            Return _Min_Pscc
        End Get
        Set(ByVal value As String)
            _Min_Pscc = value
        End Set
    End Property

    ''' <summary>
    ''' A single free-text note for this row, unlike the certificate's Comments collection of
    ''' cloneable items.
    ''' </summary>
    Private _Comments As String
    Public Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal value As String)
            _Comments = value
        End Set
    End Property

    ''' <summary>
    ''' Not an override; it returns the concrete row type. Unlike the certificate's Clone, it
    ''' excludes no property names and resets nothing afterwards.
    ''' </summary>
    Public Function Clone() As BS7909_Array
        Dim copy As New BS7909_Array
        Dim props() = Me.GetType().GetProperties()

        For Each prop In props
            ' Every public property with both a getter and a setter is copied, inherited DBRow
            ' ones included.
            If prop.CanRead AndAlso prop.CanWrite Then

                ' Each property declared here is a String, so the copy receives identical text
                ' values without any per-field handling.
                copy.GetType().GetProperty(prop.Name).SetValue(copy, prop.GetValue(Me, Nothing), Nothing)

            End If
        Next

        Return copy
    End Function

End Class
