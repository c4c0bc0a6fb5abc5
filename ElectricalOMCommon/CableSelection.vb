''' <summary>
''' Holds a selected cable's code, length, parallel count, reference method and the values R, R_min,
''' X, Iz, S and cableK, with defaults used when the parameterless constructor runs.
''' getCableCodeForEACForms turns CableCode, and for one code also InstallationSetting, into a
''' single letter. R_min falls back to R while unset. Clone copies properties by reflection, reading
''' each one through its getter.
''' </summary>
<Serializable>
Public Class CableSelection
    Private _CableCode As String = "PVC70/S/Cu"
    Private _Length As Double = 1
    Private _Parallel As Integer = 1
    Private _Mref As String
    Private _Method As Integer
    Private _R As Double = 0.0022
    Private _R_min As Double = 0
    Private _X As Double = 0
    Private _Iz As Double = 65
    Private _S As Double = 10
    Private _cableK As Double = 115
    ''' <summary>
    ''' This is a public field, not a property, so Clone, which walks only properties, does not
    ''' carry it into the copy.
    ''' </summary>
    Public InstallationSetting As String
    Public Function getCableCodeForEACForms() As String
        'returns the alternative cable codes used by the EAC forms - see Eu_DifferentTypesLetters.pdf
        Dim code As String = "-"
        ' Codes are compared exactly and case-sensitively, and the branch order decides the
        ' result. The multicore PVC codes give "A". The single PVC code gives "A", or "C" when the
        ' installation text contains "trunking" or one of two other substrings. The listed XLPE
        ' codes give "G" and the SWA codes give "F". Any other code containing "mineral" in any
        ' case gives "H", and everything else gives "O".
        If CableCode = "PVC70/M/Cu" Or CableCode = "TWINPVC70/M/Cu" Or CableCode = "ET_TWINPVC70/M/Cu" Then
            code = "A"
        Else
            If CableCode = "PVC70/S/Cu" Then
                code = "A"
                If InstallationSetting IsNot Nothing AndAlso InstallationSetting.Length > 0 Then
                    If InstallationSetting.ToLower.Contains("trunking") Then
                        code = "C"
                    ElseIf InstallationSetting.ToLower.Contains("ωλήνωση") Or InstallationSetting.ToLower.Contains("conduit") Then
                        code = "C"
                    End If
                End If
            Else
                If CableCode = "XLPE90/M/Cu" Or CableCode = "XLPE90/M/Al" Then
                    code = "G"
                ElseIf CableCode = "SWAPVC70/M/Cu" Or CableCode = "SWAPVC70/M/Al" Then
                    code = "F"
                ElseIf CableCode.ToLower.Contains("mineral") Then
                    code = "H"
                Else
                    code = "O"
                End If
            End If
        End If
        Return code
    End Function
    Public Property CableCode As String
        Get
            Return _CableCode
        End Get
        Set(value As String)
            _CableCode = value
        End Set
    End Property
    Public Property Length As Double
        Get
            Return _Length
        End Get
        Set(value As Double)
            _Length = value
        End Set
    End Property
    Public Property Parallel() As Integer
        Get
            Return _Parallel
        End Get
        Set(value As Integer)
            _Parallel = value
        End Set
    End Property
    Public Property Mref() As String
        Get
            Return _Mref
        End Get
        Set(value As String)
            _Mref = value
        End Set
    End Property
    Public Property Method() As Integer
        Get
            Return _Method
        End Get
        Set(value As Integer)
            _Method = value
        End Set
    End Property
    Public Property R As Double
        Get
            Return _R
        End Get
        Set(value As Double)
            _R = value
        End Set
    End Property
    ''' <summary>
    ''' A stored value of zero means unset, so the getter returns R. Example: R 0.0022 with _R_min 0
    ''' reads 0.0022. Setting 0 again makes R_min track R.
    ''' </summary>
    Public Property R_min As Double
        Get
            Return If(_R_min = 0, _R, _R_min)
        End Get
        Set(value As Double)
            _R_min = value
        End Set
    End Property
    Public Property X As Double
        Get
            Return _X
        End Get
        Set(value As Double)
            _X = value
        End Set
    End Property
    Public Property Iz As Double
        Get
            Return _Iz
        End Get
        Set(value As Double)
            _Iz = value
        End Set
    End Property
    Public Property S As Double
        Get
            Return _S
        End Get
        Set(value As Double)
            _S = value
        End Set
    End Property
    ''' <summary>
    ''' used by regulations where the "cable constant" is used for the calculation of lowest value for short circuit calculations
    ''' </summary>
    ''' <returns>the cable constant value</returns>
    Public Property cableK As Double
        Get
            Return _cableK
        End Get
        Set(value As Double)
            _cableK = value
        End Set
    End Property
    Public Sub New()

    End Sub
    ''' <summary>
    ''' phase is a String compared with the number 3, so VB converts it. When it converts to 3, Iz
    ''' drops from the default 65 to 59. R is set to its existing default. _Mref becomes "1" only in
    ''' this constructor.
    ''' </summary>
    Public Sub New(ByVal phase As String)
        _Mref = "1"
        If phase = 3 Then
            Iz = 59
            R = 0.0022
        End If
    End Sub
    ''' <summary>
    ''' Properties are matched by name on the new instance. R_min is read through its getter, so an
    ''' unset R_min is stored in the clone as R's value and no longer follows later changes to the
    ''' clone's R.
    ''' </summary>
    Public Function Clone() As CableSelection
        Dim newclone As New CableSelection()
        For Each p In Me.GetType().GetProperties()
            If p.CanWrite AndAlso p.CanRead Then
                For Each c In newclone.GetType().GetProperties()
                    If p.Name = c.Name Then
                        c.SetValue(newclone, p.GetValue(Me, Nothing), Nothing)
                    End If
                Next
            End If
        Next
        Return newclone
    End Function
End Class
