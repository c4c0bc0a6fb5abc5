''' <summary>
''' Models electrical load rows for spaces and summarises them per floor and per density method. A
''' SpaceRow holds a space's density, its method (per m², per unit, or both combined) and its area
''' or unit count. From these it derives watts, VA, reactive power and current, using the db it was
''' built with for the current divisors. ApplySpaceType copies a SpaceType's name, density and
''' method onto a row, and Clone copies a row onto another db. LoadDensitySummry and
''' LoadDensityFloorSummary hold current components and derive amps, kVA, diversity and power factor
''' from them with single- or three-phase formulas.
''' </summary>
<System.Serializable()>
Public Class SpaceRow
    ''' <summary>
    ''' Template of a space type; ApplySpaceType copies its three values onto a row.
    ''' </summary>
    Public Class SpaceType
        Public Property Name As String
        Public Property Density As Double
        Public Property DensityMethod As EnumDensityMethod
    End Class
    ''' <summary>
    ''' WattPerM2_Plus_Unit takes density and area from the Density_plus_Density and Area_plus_Units
    ''' text pairs instead of Density and AreaOrUnits.
    ''' </summary>
    Public Enum EnumDensityMethod
        WattPerM2
        Unit
        WattPerM2_Plus_Unit
    End Enum
    Private _db As db
    Public ReadOnly Property DB As db
        Get
            Return _db
        End Get
    End Property
    ''' <summary>
    ''' Label built from type, density and unit text: Type "Office", Density 10 and WattPerM2 give
    ''' "Office (10 W/m²)". For the combined method the raw pair text, such as "10+5", is shown
    ''' instead of Density.
    ''' </summary>
    Public ReadOnly Property DescriptionKey As String
        Get
            If DensityMethod = EnumDensityMethod.WattPerM2_Plus_Unit Then
                Return Type & " (" & Density_plus_Density & " " & DensityMethodString & ")"
            Else
                Return Type & " (" & CStr(Density) & " " & DensityMethodString & ")"
            End If
        End Get
    End Property
    Public Property Name As String
    Public Property Level As String
    Public Property Type As String
    Public Property Density As Double
    Public Property DensityMethod As EnumDensityMethod
    Public Property AreaOrUnits As Double
    Public Property Diversity As Double
    Public Property HarmonicPer As Double
    Public Property pf As Double
    Public Property IsRevt As Boolean
    Public Property RevitId As String
    ''' <summary>
    ''' Text pair "a+b" used only by the combined method, where a is the per-m² density and b the
    ''' per-unit density, each matched by position with Area_plus_Units.
    ''' </summary>
    Public Property Density_plus_Density As String
    Public Property Area_plus_Units As String
    Public Property NECContLoad As Boolean
    ''' <summary>
    ''' The db is kept for A. Passing Nothing as SpaceType, as Clone does, leaves Type, Density and
    ''' DensityMethod at their defaults.
    ''' </summary>
    Public Sub New(db As db, SpaceType As SpaceType)
        _db = db
        If SpaceType IsNot Nothing Then
            ApplySpaceType(SpaceType)
        End If
    End Sub
    Public Sub ApplySpaceType(SpaceType As SpaceType)
        Type = SpaceType.Name
        Density = SpaceType.Density
        DensityMethod = SpaceType.DensityMethod
    End Sub
    ''' <summary>
    ''' Copies each public property that has both a getter and a setter by reflection, so read-only
    ''' derived values are recomputed on the copy. DB is read-only, so the copy takes the db
    ''' argument rather than this row's db.
    ''' </summary>
    Public Function Clone(db As db) As SpaceRow
        Dim row As New SpaceRow(db, Nothing)

        For Each prop In Me.GetType.GetProperties()
            If prop.CanRead AndAlso prop.CanWrite Then
                row.GetType.GetProperty(prop.Name).SetValue(row, prop.GetValue(Me, Nothing), Nothing)
            End If
        Next
        Return row
    End Function
    ''' <summary>
    ''' Inverse of DensityMethodString; any other text, including Nothing, maps to WattPerM2.
    ''' </summary>
    Public Shared Function StringToDensityMethod(str As String) As EnumDensityMethod
        If str = "W/m²+W/Unit" Then
            Return EnumDensityMethod.WattPerM2_Plus_Unit
        ElseIf str = "W/Unit" Then
            Return EnumDensityMethod.Unit
        Else
            Return EnumDensityMethod.WattPerM2
        End If
    End Function
    Public ReadOnly Property DensityMethodString As String
        Get
            If DensityMethod = EnumDensityMethod.WattPerM2 Then
                Return "W/m²"
            ElseIf DensityMethod = EnumDensityMethod.Unit Then
                Return "W/Unit"
            Else
                Return "W/m²+W/Unit"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Row of 13 display cells: the numeric inputs as text, then W and VA divided by 1000 and
    ''' current, each rounded to 2 places, then the NEC flag.
    ''' </summary>
    Public Function ToObject() As Object()
        Return {Name, Level, Type, Density.ToString, DensityMethodString,
                AreaOrUnits.ToString, Diversity.ToString, HarmonicPer.ToString, pf.ToString,
                Math.Round(W / 1000, 2), Math.Round(VA / 1000, 2), Math.Round(A, 2), NECContLoad}
    End Function
    ''' <summary>
    ''' Sums the products of both text pairs: Density_plus_Density "10+5" with Area_plus_Units
    ''' "100+2" gives 100*10 + 2*5 = 1010. Returns 0 when either pair is Nothing, lacks '+', splits
    ''' into other than two parts, or has an empty or non-numeric part.
    ''' </summary>
    Public Function getWattsFromPlusPlus() As Double


        If Density_plus_Density IsNot Nothing AndAlso Density_plus_Density.Contains("+") AndAlso
            Area_plus_Units IsNot Nothing AndAlso Area_plus_Units.Contains("+") Then
            Dim spl = Density_plus_Density.Split("+")
            Dim sp2 = Area_plus_Units.Split("+")

            Dim density1 As Double, density2 As Double, areaOrUnit1 As Double, areaOrUnit2 As Double
            If spl.Length = 2 AndAlso spl(0).Length > 0 AndAlso IsNumeric(spl(0)) AndAlso spl(1).Length > 0 AndAlso IsNumeric(spl(1)) Then
                ' Implicit String-to-Double conversion, reached only after IsNumeric has accepted
                ' the text.
                density1 = spl(0)
                density2 = spl(1)
            Else
                Return 0
            End If
            If sp2.Length = 2 AndAlso sp2(0).Length > 0 AndAlso IsNumeric(sp2(0)) AndAlso sp2(1).Length > 0 AndAlso IsNumeric(sp2(1)) Then
                areaOrUnit1 = sp2(0)
                areaOrUnit2 = sp2(1)
            Else
                Return 0
            End If
            Return areaOrUnit1 * density1 + areaOrUnit2 * density2
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Diversified watts: WattPerM2 with Density 10, AreaOrUnits 50 and Diversity 0.8 gives
    ''' 10*50*0.8 = 400. A Diversity of 0 gives 0 W.
    ''' </summary>
    Public ReadOnly Property W As Double
        Get
            Dim d As Double
            If DensityMethod = EnumDensityMethod.WattPerM2_Plus_Unit Then
                d = getWattsFromPlusPlus()
            Else
                d = Density * AreaOrUnits
            End If

            Return d * Diversity

        End Get
    End Property
    ''' <summary>
    ''' Apparent power: with pf 0.8, the 400 W above becomes 500 VA. A pf of 0 gives an infinite
    ''' Double rather than an exception.
    ''' </summary>
    Public ReadOnly Property VA As Double
        Get
            Return W / pf
        End Get
    End Property
    ''' <summary>
    ''' Reactive power, the square root of VA² − W²: 500 VA and 400 W give 300. Abs keeps the root
    ''' real when VA is below W, as happens with pf above 1.
    ''' </summary>
    Public ReadOnly Property VAr As Double
        Get
            Return Math.Sqrt(Math.Abs(VA * VA - W * W))
        End Get
    End Property

    ''' <summary>
    ''' Divides VA by the db's type value and then by its VoltsPhase value, so the row must have
    ''' been built with a db.
    ''' </summary>
    Public ReadOnly Property A As Double
        Get
            Return VA / _db.type / _db.VoltsPhase
        End Get
    End Property
End Class
''' <summary>
''' Per-floor totals; current is held as X and Y components, which TotalAmpares combines.
''' </summary>
Public Class LoadDensityFloorSummary
    Public Property Densities As New List(Of LoadDensitySummry)
    Public Property TotalDensityArea As Double
    Public Property TotalDensityUnits As Double

    Public Property TotalArea As Double
    Public Property TotalUnits As Double
    Public Property TotalDensitykWatts As Double
    Public Property TotalDensityDiversifiedkWatts As Double
    Public Property Description As String
    Public TotalAmparesX As Double
    Public TotalAmparesY As Double
    Public Property Volts As Double
    ''' <summary>
    ''' Vector magnitude of the two components, rounded to 2 places: X 3 and Y 4 give 5.
    ''' </summary>
    Public ReadOnly Property TotalAmpares As Double
        Get
            Return Math.Round(Math.Sqrt(Me.TotalAmparesX * Me.TotalAmparesX + TotalAmparesY * Me.TotalAmparesY), 2)
        End Get
    End Property


    Public ReadOnly Property TotalDensityDiversifiedkVA As Double
        Get

            If Me.Phase = 1 Then
                Return Math.Round(Me.Volts * Me.TotalAmpares / 1000, 2)
            Else
                Return Math.Round(Me.Volts * Math.Sqrt(3) * Me.TotalAmpares / 1000, 2)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Ratio of diversified to undiversified kW, or 0 when nothing is diversified.
    ''' </summary>
    Public ReadOnly Property Diversity As Double
        Get
            If TotalDensityDiversifiedkWatts > 0 Then
                Return Math.Round(TotalDensityDiversifiedkWatts / TotalDensitykWatts, 2)
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' kW over kVA, where kVA comes from the current components rather than from the kW. Returns 0
    ''' when kVA is not positive.
    ''' </summary>
    Public ReadOnly Property TotalPowerFactor As Double
        Get
            If TotalDensityDiversifiedkVA > 0 Then
                Return Math.Round(TotalDensityDiversifiedkWatts / TotalDensityDiversifiedkVA, 2)
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Read by the kVA formula; 0 or unset counts as three-phase, since only 1 selects the
    ''' single-phase formula.
    ''' </summary>
    Public Phase As Integer

End Class
''' <summary>
''' Totals for one density method, with the same current and kVA arithmetic as the floor summary and
''' a list of the rows that fed it.
''' </summary>
Public Class LoadDensitySummry
    Public DensityMethod As String
    Public AmparesX As Double
    Public AmparesY As Double
    Public Property Volts As Double
    Public ReadOnly Property Ampares As Double
        Get
            Return Math.Round(Math.Sqrt(Me.AmparesX * Me.AmparesX + AmparesY * Me.AmparesY), 2)
        End Get
    End Property

    Public ReadOnly Property kVA As Double
        Get
            If Me.Phase = 1 Then
                Return Math.Round(Me.Volts * Me.Ampares / 1000, 2)
            Else
                Return Math.Round(Me.Volts * Math.Sqrt(3) * Me.Ampares / 1000, 2)
            End If
        End Get
    End Property


    Public Phase As Integer

    Public Property Description As String

    Public Property Density As Double
    Public Property LoadDensities As New List(Of SpaceRow)

    Public ReadOnly Property DescriptionKey As String
        Get
            Return Me.Description
        End Get
    End Property
End Class
