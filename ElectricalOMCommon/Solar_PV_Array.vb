''' <summary>
''' Holds one set of solar PV array details and readings as a serializable record in which every
''' value is a string in a private backing field, with no parsing, validation or defaults. Callers
''' fill it through the properties after the empty constructor. Clone then builds a second instance
''' by reflecting over the public properties and copying each readable and writable one across.
''' Because the class is marked Serializable, binary serialization writes the private backing
''' fields, so a new property with its own field is picked up by both serialization and Clone with
''' no other change.
''' </summary>
<Serializable()>
Public Class Solar_PV_Array
    ''' <summary>
    ''' Assigns nothing, so every property reads back Nothing until it is set; Clone depends on this
    ''' parameterless constructor to create its target.
    ''' </summary>
    Public Sub New()

    End Sub
    Private _No As String
    Public Property No As String
        Get
            Return _No
        End Get
        Set(ByVal value As String)
            _No = value
        End Set
    End Property
    Private _Module_Array As String
    Public Property Module_Array As String
        Get
            Return _Module_Array
        End Get
        Set(ByVal value As String)
            _Module_Array = value
        End Set
    End Property
    ''' <summary>
    ''' Quantity and the measurement-style properties after it hold raw text, so a value such as
    ''' "12" is never checked or converted here; code that sums or compares them must parse them
    ''' itself and handle Nothing or empty strings.
    ''' </summary>
    Private _Quantity As String
    Public Property Quantity As String
        Get
            Return _Quantity
        End Get
        Set(ByVal value As String)
            _Quantity = value
        End Set
    End Property
    Private _Voc_stc As String
    Public Property Voc_stc As String
        Get
            Return _Voc_stc
        End Get
        Set(ByVal value As String)
            _Voc_stc = value
        End Set
    End Property
    Private _Isc_stc As String
    Public Property Isc_stc As String
        Get
            Return _Isc_stc
        End Get
        Set(ByVal value As String)
            _Isc_stc = value
        End Set
    End Property
    Private _Type As String
    Public Property Type As String
        Get
            Return _Type
        End Get
        Set(ByVal value As String)
            _Type = value
        End Set
    End Property
    Private _A_Rating As String
    Public Property A_Rating As String
        Get
            Return _A_Rating
        End Get
        Set(ByVal value As String)
            _A_Rating = value
        End Set
    End Property
    Private _D_Rating As String
    Public Property D_Rating As String
        Get
            Return _D_Rating
        End Get
        Set(ByVal value As String)
            _D_Rating = value
        End Set
    End Property
    Private _Capacity As String
    Public Property Capacity As String
        Get
            Return _Capacity
        End Get
        Set(ByVal value As String)
            _Capacity = value
        End Set
    End Property
    Private _Type_W As String
    Public Property Type_W As String
        Get
            Return _Type_W
        End Get
        Set(ByVal value As String)
            _Type_W = value
        End Set
    End Property
    Private _P_mm2 As String
    Public Property P_mm2 As String
        Get
            Return _P_mm2
        End Get
        Set(ByVal value As String)
            _P_mm2 = value
        End Set
    End Property
    Private _E_mm2 As String
    Public Property E_mm2 As String
        Get
            Return _E_mm2
        End Get
        Set(ByVal value As String)
            _E_mm2 = value
        End Set
    End Property
    Private _Voc_V As String
    Public Property Voc_V As String
        Get
            Return _Voc_V
        End Get
        Set(ByVal value As String)
            _Voc_V = value
        End Set
    End Property
    Private _Isc_A As String
    Public Property Isc_A As String
        Get
            Return _Isc_A
        End Get
        Set(ByVal value As String)
            _Isc_A = value
        End Set
    End Property
    Private _Irradiance As String
    Public Property Irradiance As String
        Get
            Return _Irradiance
        End Get
        Set(ByVal value As String)
            _Irradiance = value
        End Set
    End Property
    Private _Polarity As String
    Public Property Polarity As String
        Get
            Return _Polarity
        End Get
        Set(ByVal value As String)
            _Polarity = value
        End Set
    End Property
    Private _Test_Voltage As String
    Public Property Test_Voltage As String
        Get
            Return _Test_Voltage
        End Get
        Set(ByVal value As String)
            _Test_Voltage = value
        End Set
    End Property
    Private _Pos_Earth As String
    Public Property Pos_Earth As String
        Get
            Return _Pos_Earth
        End Get
        Set(ByVal value As String)
            _Pos_Earth = value
        End Set
    End Property
    Private _Ng_Earth As String
    Public Property Ng_Earth As String
        Get
            Return _Ng_Earth
        End Get
        Set(ByVal value As String)
            _Ng_Earth = value
        End Set
    End Property
    Private _Earth_Continuity As String
    Public Property Earth_Continuity As String
        Get
            Return _Earth_Continuity
        End Get
        Set(ByVal value As String)
            _Earth_Continuity = value
        End Set
    End Property
    Private _Switch_Gear_Functioning As String
    Public Property Switch_Gear_Functioning As String
        Get
            Return _Switch_Gear_Functioning
        End Get
        Set(ByVal value As String)
            _Switch_Gear_Functioning = value
        End Set
    End Property
    Private _Make As String
    Public Property Make As String
        Get
            Return _Make
        End Get
        Set(ByVal value As String)
            _Make = value
        End Set
    End Property
    Private _Serial As String
    Public Property Serial As String
        Get
            Return _Serial
        End Get
        Set(ByVal value As String)
            _Serial = value
        End Set
    End Property
    Private _Functioning As String
    Public Property Functioning As String
        Get
            Return _Functioning
        End Get
        Set(ByVal value As String)
            _Functioning = value
        End Set
    End Property
    Private _Loss_Of_Mains As String
    Public Property Loss_Of_Mains As String
        Get
            Return _Loss_Of_Mains
        End Get
        Set(ByVal value As String)
            _Loss_Of_Mains = value
        End Set
    End Property

    ''' <summary>
    ''' Copies property by property rather than field by field, so only members exposed as
    ''' read-write properties carry over; a private field with no such property would stay Nothing
    ''' in the copy.
    ''' </summary>
    Public Function Clone(ByVal _ref As Object) As Solar_PV_Array
        Dim _new As New Solar_PV_Array
        ' GetProperties with no binding flags returns the public instance properties of the
        ' runtime type, which for a Solar_PV_Array are the 25 string properties declared above.
        Dim _oldInfo() As System.Reflection.PropertyInfo = Me.GetType.GetProperties
        For Each eleInfo As System.Reflection.PropertyInfo In _oldInfo
            ' A property without a getter or setter would make GetValue or SetValue throw, so it
            ' is skipped; all 25 here pass the check.
            If eleInfo.CanRead AndAlso eleInfo.CanWrite Then
                ' The property is looked up again by name on the new object and given this
                ' object's value, so Nothing stays Nothing. The copy shares the same string
                ' instances, but strings cannot change in place, so assigning a property on one
                ' object later leaves the other unchanged.
                _new.GetType.GetProperty(eleInfo.Name).SetValue(_new, eleInfo.GetValue(Me, Nothing), Nothing)
            End If
        Next
        ' The new instance has no further link to this one.
        Return _new

    End Function
End Class
