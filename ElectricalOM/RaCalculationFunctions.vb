' Computes earth-electrode resistance for rod clusters, concrete-encased rods, meshes and buried
' strips, and supplies enum description text and a table of default soil resistivity.
' CalculateRtRods2 and CalculateRtaStrips take an EarthResistance object, read the properties that
' apply, choose a formula by arrangement and pass plain numbers to the public R_ functions. Those
' functions call shared helpers for group factors, the equivalent radius of an encased group and
' the strip logarithm. No state is kept between calls. Many unsupported or out-of-range inputs
' come back as 0.0 rather than an exception, so callers treat 0.0 as "no result".
Imports System.ComponentModel
Imports ElectricalOMCommon

Module RaCalculationFunctions

    ''' <summary>
    ''' Looks up the public field whose name equals value.ToString(), which is how an enum member is
    ''' found, and returns the first DescriptionAttribute text on it. If the field has no such
    ''' attribute, it returns the plain name. Inherited attributes are not searched.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> Public Function GetDescription(Of T)(ByVal value As T) As String

        Dim fi As System.Reflection.FieldInfo = value.GetType().GetField(value.ToString())

        ' GetCustomAttributes with a type argument returns an array of that attribute type, so the
        ' DirectCast to DescriptionAttribute() holds. A field without the attribute gives an empty
        ' array, not Nothing.
        Dim attributes() As DescriptionAttribute = DirectCast(fi.GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())

        If (attributes IsNot Nothing AndAlso attributes.Length > 0) Then
            GetDescription = attributes(0).Description
        Else
            GetDescription = value.ToString()
        End If

    End Function


    ''' <summary>
    ''' Returns a fixed resistivity for each pair of seven soil types and three rainfall conditions.
    ''' A pair that no Case matches reaches End Function and returns the Double default, 0.0.
    ''' </summary>
    Public Function GetDefaultSoilResistivity(ByVal soil As EarthResistance.SoilType,
                                         ByVal rain As EarthResistance.RainfallCondition) As Double

        Select Case soil
            Case EarthResistance.SoilType.Clay
                Select Case rain
                    Case EarthResistance.RainfallCondition.Wet : Return 100.0
                    Case EarthResistance.RainfallCondition.Average : Return 50.0
                    Case EarthResistance.RainfallCondition.Dry : Return 25.0
                End Select

            Case EarthResistance.SoilType.SandyClay
                Select Case rain
                    Case EarthResistance.RainfallCondition.Wet : Return 200.0
                    Case EarthResistance.RainfallCondition.Average : Return 100.0
                    Case EarthResistance.RainfallCondition.Dry : Return 50.0
                End Select

            Case EarthResistance.SoilType.SandyLoam
                Select Case rain
                    Case EarthResistance.RainfallCondition.Wet : Return 300.0
                    Case EarthResistance.RainfallCondition.Average : Return 150.0
                    Case EarthResistance.RainfallCondition.Dry : Return 75.0
                End Select

            Case EarthResistance.SoilType.Loam
                Select Case rain
                    Case EarthResistance.RainfallCondition.Wet : Return 500.0
                    Case EarthResistance.RainfallCondition.Average : Return 250.0
                    Case EarthResistance.RainfallCondition.Dry : Return 120.0
                End Select

            Case EarthResistance.SoilType.SandySoil
                Select Case rain
                    Case EarthResistance.RainfallCondition.Wet : Return 1000.0
                    Case EarthResistance.RainfallCondition.Average : Return 500.0
                    Case EarthResistance.RainfallCondition.Dry : Return 250.0
                End Select

            Case EarthResistance.SoilType.Gravel
                Select Case rain
                    Case EarthResistance.RainfallCondition.Wet : Return 3000.0
                    Case EarthResistance.RainfallCondition.Average : Return 1500.0
                    Case EarthResistance.RainfallCondition.Dry : Return 800.0
                End Select

            Case EarthResistance.SoilType.Rock
                Select Case rain
                    Case EarthResistance.RainfallCondition.Wet : Return 10000.0
                    Case EarthResistance.RainfallCondition.Average : Return 5000.0
                    Case EarthResistance.RainfallCondition.Dry : Return 2500.0
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Uses the rod formula R = ρ/(2πL)·(ln(8L/d) − 1). For example, ρ = 100, L = 3 and d = 0.016
    ''' give 8L/d = 1500 and ln 1500 − 1 ≈ 6.313. That is multiplied by 100/(2π·3) ≈ 5.305, so R ≈
    ''' 33.5. L and d must be positive for the logarithm to be finite.
    ''' </summary>
    Public Function R_SingleRod(ByVal rho As Double,
                             ByVal L As Double,
                             ByVal d As Double) As Double

        Dim innerTerm = Math.Log(8.0 * L / d) - 1.0
        Return (rho / (2.0 * Math.PI * L)) * innerTerm

    End Function

    ''' <summary>
    ''' Computes n identical rods in a line: the single-rod bracket gains a mutual term λ·L/s, and
    ''' the total is divided by n. λ comes from GroupFactorLambda.
    ''' </summary>
    Public Function R_AlignedParallelRods(ByVal rho As Double,
                                       ByVal L As Double,
                                       ByVal d As Double,
                                       ByVal n As Integer,
                                       ByVal s As Double) As Double

        ' One rod is handled by the single-rod formula directly. This keeps the result independent
        ' of s: with λ = 0, s = 0 would otherwise give 0/0 = NaN in λ·L/s.
        If n = 1 Then
            Return R_SingleRod(rho, L, d)
        End If

        Dim lambda = GroupFactorLambda(n)

        Dim inner = Math.Log(8.0 * L / d) - 1.0 + lambda * L / s
        Return rho / (2.0 * Math.PI * L * n) * inner

    End Function

    ''' <summary>
    ''' Uses the same group formula with n fixed at 3. λ is held at 2.0 instead of the value
    ''' GroupFactorLambda(3) gives, which is 2·(1/2 + 1/3) ≈ 1.667.
    ''' </summary>
    Public Function R_EquilateralTriangle3Rods(ByVal rho As Double,
                                            ByVal L As Double,
                                            ByVal d As Double,
                                            ByVal s As Double) As Double

        Dim lambda3 = 2.0 '// λ for n=3

        Dim inner = Math.Log(8.0 * L / d) - 1.0 + lambda3 * L / s
        Return rho / (2.0 * Math.PI * L * 3.0) * inner

    End Function

    ''' <summary>
    ''' Computes a hollow square with nSide rods on each side, which is 4(nSide − 1) rods in all
    ''' because the corners are shared. It scales the single-rod resistance R1 by (1 + λ·ρ/(2πR1·s))
    ''' and divides by the rod count. λ comes from a table.
    ''' </summary>
    Public Function R_HollowSquare(ByVal rho As Double,
                                ByVal L As Double,
                                ByVal d As Double,
                                ByVal s As Double,
                                ByVal nSide As Integer) As Double

        Dim R1 = R_SingleRod(rho, L, d)

        Dim two_pi_R1_s = (rho / (2.0 * Math.PI * R1 * s))

        ' An nSide missing from the table gives λ = 0.0, which reduces the result to R1 divided by
        ' the rod count.
        Dim lambdaFromTbl = HollowSquareLambdaFromTable(nSide)

        ' For example, nSide = 3 gives 4·2 = 8 rods.
        Dim total_n = 4 * (nSide - 1)

        Dim Rt = R1 * ((1.0 + lambdaFromTbl * two_pi_R1_s) / total_n)

        Return Rt

    End Function

    ''' <summary>
    ''' Accepts a total rod count N instead of a per-side count. It recovers nSide and rejects any N
    ''' that does not lie exactly on a hollow square.
    ''' </summary>
    Public Function R_HollowSquare_ByTotalRods(ByVal rho As Double,
                                             ByVal L As Double,
                                             ByVal d As Double,
                                             ByVal s As Double,
                                             ByVal N As Integer) As Double

        If N <= 0 Then
            Throw New ArgumentOutOfRangeException(NameOf(N), "N must be > 0.")
        End If

        ' CInt rounds halves to even. N = 8 gives 3.0, so nSide = 3. N = 6 gives 2.5, which rounds
        ' to 2, and N = 10 gives 3.5, which rounds to 4. In both of those cases the check that
        ' follows fails.
        Dim nSide = CInt(N / 4.0 + 1.0)

        ' Requiring 4(nSide − 1) = N rejects counts of 1, 2 and 3 as well. This means nSide is
        ' always at least 2 by the time R_HollowSquare is reached.
        If 4 * (nSide - 1) <> N Then
            Throw New ArgumentOutOfRangeException(NameOf(N), "N must satisfy N = 4(nSide-1) for an integer nSide.")
        End If

        Return R_HollowSquare(rho, L, d, s, nSide)

    End Function

    ''' <summary>
    ''' Turns the equivalent group radius z into the diameter D of the concrete envelope around it
    ''' by adding the concrete thickness δ on each side. For example, z = 0.1265 and δ = 0.05 give D
    ''' = 0.353.
    ''' </summary>
    Public Function R_EncasedRods_AssumingD(ByVal rho As Double,
                                         ByVal rhoC As Double,
                                         ByVal L As Double,
                                         ByVal d As Double,
                                         ByVal delta As Double,
                                         ByVal z As Double) As Double

        ' D = 2(z + δ)
        Dim bigD = 2.0 * (z + delta)

        Return R_EncasedRods_WithD(rho, rhoC, L, d, bigD)

    End Function

    ''' <summary>
    ''' Treats an encased rod as a rod of diameter D in soil ρ plus a rod of diameter d in backfill
    ''' ρc: R = [(ρ − ρc)(ln(8L/D) − 1) + ρc(ln(8L/d) − 1)]/(2πL). When ρc equals ρ, the first term
    ''' vanishes and the result equals R_SingleRod(ρ, L, d).
    ''' </summary>
    Public Function R_EncasedRods_WithD(ByVal rho As Double,
                                     ByVal rhoC As Double,
                                     ByVal L As Double,
                                     ByVal d As Double,
                                     ByVal _D As Double) As Double

        Dim term_bigD = (rho - rhoC) * (Math.Log(8.0 * L / _D) - 1.0)

        Dim term_smallD = rhoC * (Math.Log(8.0 * L / d) - 1.0)

        Dim numerator = term_bigD + term_smallD

        ' D and d must both be positive, and D is normally larger than d so that the first
        ' logarithm stays below the second.
        Return numerator / (2.0 * Math.PI * L)

    End Function

    ''' <summary>
    ''' Each encased-arrangement wrapper in this group differs only in the arrangement passed to
    ''' Z_FromTable3. It converts the diameter to a radius a = d/2 and then delegates. s is taken as
    ''' the spacing between rods.
    ''' </summary>
    Public Function R_TwoRods_Encased(ByVal rho As Double,
                                   ByVal rhoC As Double,
                                   ByVal L As Double,
                                   ByVal d As Double,
                                   ByVal delta As Double,
                                   ByVal s As Double) As Double

        Dim a = d / 2.0
        Dim z = Z_FromTable3(EarthResistance.RodEncasedArrangement.TwoRods, a, s)

        Return R_EncasedRods_AssumingD(rho, rhoC, L, d, delta, z)

    End Function

    ''' <summary>
    ''' Same path as the two-rod case, using the three-rod triangle constants.
    ''' </summary>
    Public Function R_ThreeRodsSymmetric_Encased(ByVal rho As Double,
                                              ByVal rhoC As Double,
                                              ByVal L As Double,
                                              ByVal d As Double,
                                              ByVal delta As Double,
                                              ByVal s As Double) As Double

        Dim a = d / 2.0
        Dim z = Z_FromTable3(EarthResistance.RodEncasedArrangement.ThreeRodsTriangle, a, s)

        Return R_EncasedRods_AssumingD(rho, rhoC, L, d, delta, z)

    End Function

    ''' <summary>
    ''' Same path, using the four-rod square constants, where β = √2.
    ''' </summary>
    Public Function R_FourRodsSquare_Encased(ByVal rho As Double,
                                          ByVal rhoC As Double,
                                          ByVal L As Double,
                                          ByVal d As Double,
                                          ByVal delta As Double,
                                          ByVal s As Double) As Double

        Dim a = d / 2.0
        Dim z = Z_FromTable3(EarthResistance.RodEncasedArrangement.FourRodsSquare, a, s)

        Return R_EncasedRods_AssumingD(rho, rhoC, L, d, delta, z)

    End Function

    ''' <summary>
    ''' Same path, using the six-rod constants, where β = 6.
    ''' </summary>
    Public Function R_SixRodsSymmetric_Encased(ByVal rho As Double,
                                            ByVal rhoC As Double,
                                            ByVal L As Double,
                                            ByVal d As Double,
                                            ByVal delta As Double,
                                            ByVal s As Double) As Double

        Dim a = d / 2.0
        Dim z = Z_FromTable3(EarthResistance.RodEncasedArrangement.SixRodsSymmetric, a, s)

        Return R_EncasedRods_AssumingD(rho, rhoC, L, d, delta, z)

    End Function

    ''' <summary>
    ''' Same path, using the eight-rod grid constants, where β = 23.
    ''' </summary>
    Public Function R_EightRodsGrid_Encased(ByVal rho As Double,
                                         ByVal rhoC As Double,
                                         ByVal L As Double,
                                         ByVal d As Double,
                                         ByVal delta As Double,
                                         ByVal s As Double) As Double

        Dim a = d / 2.0
        Dim z = Z_FromTable3(EarthResistance.RodEncasedArrangement.EightRodsGrid, a, s)

        Return R_EncasedRods_AssumingD(rho, rhoC, L, d, delta, z)

    End Function

    ''' <summary>
    ''' Same path, using the eight-rod ring constants, where β = 52.
    ''' </summary>
    Public Function R_EightRodsRing_Encased(ByVal rho As Double,
                                         ByVal rhoC As Double,
                                         ByVal L As Double,
                                         ByVal d As Double,
                                         ByVal delta As Double,
                                         ByVal s As Double) As Double

        Dim a = d / 2.0
        Dim z = Z_FromTable3(EarthResistance.RodEncasedArrangement.EightRodsRing, a, s)

        Return R_EncasedRods_AssumingD(rho, rhoC, L, d, delta, z)

    End Function

    ''' <summary>
    ''' Returns an equivalent radius for the group as z = (β·a·s^(n−1))^(1/n), the n-th root mixing
    ''' one rod radius with n − 1 spacings. For example, two rods with a = 0.008 and s = 2 give z =
    ''' √(0.016) ≈ 0.1265. An arrangement without a Case throws instead of returning 0.0.
    ''' </summary>
    Public Function Z_FromTable3(ByVal arr As EarthResistance.RodEncasedArrangement,
                               ByVal a As Double,
                               ByVal s As Double) As Double

        Dim n As Integer
        Dim beta_z As Double

        Select Case arr
            Case EarthResistance.RodEncasedArrangement.TwoRods
                n = 2 : beta_z = 1.0
            Case EarthResistance.RodEncasedArrangement.ThreeRodsTriangle
                n = 3 : beta_z = 1.0
            Case EarthResistance.RodEncasedArrangement.FourRodsSquare
                n = 4 : beta_z = Math.Sqrt(2.0)
            Case EarthResistance.RodEncasedArrangement.SixRodsSymmetric
                n = 6 : beta_z = 6.0
            Case EarthResistance.RodEncasedArrangement.EightRodsRing
                n = 8 : beta_z = 52.0
            Case EarthResistance.RodEncasedArrangement.EightRodsGrid
                n = 8 : beta_z = 23.0
            Case Else
                Throw New ArgumentOutOfRangeException(NameOf(arr), "Unsupported arrangement.")

        End Select

        Return Math.Pow((beta_z * a) * Math.Pow(s, n - 1), 1.0 / n)

    End Function


    ''' <summary>
    ''' Computes λ = 2·(1/2 + 1/3 + … + 1/n). For example, n = 2 gives 1.0 and n = 4 gives 2·(0.5 +
    ''' 0.333 + 0.25) ≈ 2.167. Any n below 2 gives 0, so a single rod gets no mutual term.
    ''' </summary>
    Private Function GroupFactorLambda(ByVal n As Integer) As Double
        If n < 2 Then Return 0.0

        Dim sum = 0.0
        For i = 2 To n
            sum += 1.0 / i
        Next
        Return 2.0 * sum
    End Function

    ''' <summary>
    ''' Gives λ for hollow squares by side count. Values exist only for 2–10 and even counts 12–20,
    ''' so 11, 13 and 21 or more all return 0.0.
    ''' </summary>
    Private Function HollowSquareLambdaFromTable(ByVal nSide As Integer) As Double
        Select Case nSide
            Case 2 : Return 2.71
            Case 3 : Return 4.51
            Case 4 : Return 5.46
            Case 5 : Return 6.14
            Case 6 : Return 6.63
            Case 7 : Return 7.03
            Case 8 : Return 7.3
            Case 9 : Return 7.65
            Case 10 : Return 7.9
            Case 12 : Return 8.22
            Case 14 : Return 8.67
            Case 16 : Return 8.95
            Case 18 : Return 9.22
            Case 20 : Return 9.4
            Case Else : Return 0.0
        End Select
    End Function

    ''' <summary>
    ''' Throws for NaN, either infinity, zero or a negative value, naming the offending parameter.
    ''' </summary>
    Private Sub ValidatePositive(ByVal value As Double,
                              ByVal paramName As String)
        If Double.IsNaN(value) OrElse
           Double.IsInfinity(value) OrElse
           value <= 0.0 Then
            Throw New ArgumentOutOfRangeException(paramName, "Value must be > 0.")
        End If
    End Sub

    ''' <summary>
    ''' Computes the same harmonic sum as GroupFactorLambda, doubled.
    ''' </summary>
    Private Function GroupFactorRods(ByVal n As Integer) As Double
        If n < 2 Then Return 0.0

        Dim sum = 0.0
        For i = 2 To n
            sum += 1.0 / i
        Next
        Return 2.0 * sum
    End Function

    ''' <summary>
    ''' Applies the aligned-rod formula without the one-rod shortcut. For n ≥ 2 it matches
    ''' R_AlignedParallelRods. For n = 1 it also matches whenever s is non-zero, because λ is 0.
    ''' </summary>
    Public Function CalculateRtRods(ByVal rho As Double,
                                 ByVal L As Double,
                                 ByVal n As Integer,
                                 ByVal s As Double,
                                 ByVal d As Double) As Double

        Dim lambda = GroupFactorRods(n)

        Dim inner = Math.Log(8.0 * L / d) - 1.0 + lambda * L / s
        Return rho / (2.0 * Math.PI * L * n) * inner

    End Function

    ''' <summary>
    ''' Chooses a formula from the properties of er. When RodEncased is set, only the encased
    ''' arrangement is consulted. An unsupported encased arrangement returns 0.0 at once, without
    ''' falling back to the non-encased cases.
    ''' </summary>
    Public Function CalculateRtRods2(ByVal er As EarthResistance) As Double

        If er Is Nothing Then Return 0.0

        ' 1) Encased rods branch -> use the encased functions
        If er.RodEncased Then

            Select Case er.RodsEncasedArrangement

                Case EarthResistance.RodEncasedArrangement.TwoRods
                    Dim rho = er.SoilResistivity
                    Dim rhoC = er.RodsBackfillResistivity
                    Dim delta = er.RodsConcreteThickness
                    Dim L = er.RodLength
                    Dim d = er.RodDiameter
                    ' The same RodsSpacing value feeds Z_FromTable3 as s in every encased case.
                    Dim s = er.RodsSpacing    '// edge-to-edge
                    Return R_TwoRods_Encased(rho, rhoC, L, d, delta, s)

                Case EarthResistance.RodEncasedArrangement.ThreeRodsTriangle
                    Dim rho = er.SoilResistivity
                    Dim rhoC = er.RodsBackfillResistivity
                    Dim delta = er.RodsConcreteThickness
                    Dim L = er.RodLength
                    Dim d = er.RodDiameter
                    Dim s = er.RodsSpacing
                    Return R_ThreeRodsSymmetric_Encased(rho, rhoC, L, d, delta, s)

                Case EarthResistance.RodEncasedArrangement.FourRodsSquare
                    Dim rho = er.SoilResistivity
                    Dim rhoC = er.RodsBackfillResistivity
                    Dim delta = er.RodsConcreteThickness
                    Dim L = er.RodLength
                    Dim d = er.RodDiameter
                    Dim s = er.RodsSpacing
                    Return R_FourRodsSquare_Encased(rho, rhoC, L, d, delta, s)

                Case EarthResistance.RodEncasedArrangement.SixRodsSymmetric
                    Dim rho = er.SoilResistivity
                    Dim rhoC = er.RodsBackfillResistivity
                    Dim delta = er.RodsConcreteThickness
                    Dim L = er.RodLength
                    Dim d = er.RodDiameter
                    Dim s = er.RodsSpacing
                    Return R_SixRodsSymmetric_Encased(rho, rhoC, L, d, delta, s)
                Case EarthResistance.RodEncasedArrangement.EightRodsGrid
                    Dim rho = er.SoilResistivity
                    Dim rhoC = er.RodsBackfillResistivity
                    Dim delta = er.RodsConcreteThickness
                    Dim L = er.RodLength
                    Dim d = er.RodDiameter
                    Dim s = er.RodsSpacing
                    Return R_EightRodsGrid_Encased(rho, rhoC, L, d, delta, s)

                Case EarthResistance.RodEncasedArrangement.EightRodsRing
                    Dim rho = er.SoilResistivity
                    Dim rhoC = er.RodsBackfillResistivity
                    Dim delta = er.RodsConcreteThickness
                    Dim L = er.RodLength
                    Dim d = er.RodDiameter
                    Dim s = er.RodsSpacing
                    Return R_EightRodsRing_Encased(rho, rhoC, L, d, delta, s)

                Case Else
                    Return 0.0
            End Select
        End If

        ' 2) Non-encased rods -> support ONLY Aligned / Triangle / Hollow square
        Select Case er.RodsArrangement

            ' RodsNumber is read only in the aligned and hollow-square cases. The triangle case
            ' always uses three rods, whatever the count says.
            Case EarthResistance.RodClusterArrangement.ParallelAligned
                Dim rho = er.SoilResistivity
                Dim L = er.RodLength
                Dim d = er.RodDiameter
                Dim n = er.RodsNumber
                Dim s = er.RodsSpacing
                Return R_AlignedParallelRods(rho, L, d, n, s)

            Case EarthResistance.RodClusterArrangement.ThreeRodsTriangle
                Dim rho = er.SoilResistivity
                Dim L = er.RodLength
                Dim d = er.RodDiameter
                Dim s = er.RodsSpacing
                Return R_EquilateralTriangle3Rods(rho, L, d, s)

            Case EarthResistance.RodClusterArrangement.FourRodsSquare
                Dim rho = er.SoilResistivity
                Dim L = er.RodLength
                Dim d = er.RodDiameter
                Dim s = er.RodsSpacing
                ' RodsNumber is checked against N = 4(nSide−1). A count such as 10 rods gives 0.0,
                ' which tsbAdd_Click refuses, rather than a result for 12 rods.
                Dim nSide = CInt(er.RodsNumber / 4.0 + 1.0)
                If 4 * (nSide - 1) <> er.RodsNumber Then Return 0.0
                Return R_HollowSquare(rho, L, d, s, nSide)

            Case Else
                Return 0.0

        End Select

    End Function
#Region "Mesh Earth System"

    ''' <summary>
    ''' Sums the grid term 0.443ρ/√A and the conductor-length term ρ/L. For example, ρ = 100, A =
    ''' 400 and L = 200 give 2.215 + 0.5 = 2.715. A must be positive and L non-zero.
    ''' </summary>
    Public Function CalculateRmMesh(ByVal rho As Double,
                                 ByVal A As Double,
                                 ByVal L As Double) As Double

        Dim term1 = 0.443 * rho / Math.Sqrt(A)
        Dim term2 = rho / L

        Return term1 + term2

    End Function
#End Region

#Region "Strip Earth System"
    ''' <summary>
    ''' Uses shape factor κ = 1.36 for the Strip conductor type and 1.83 for any other type, then
    ''' applies BaseFormula to the single run of length L.
    ''' </summary>
    Public Function R_StraightSingleRun(ByVal rho As Double,
                                    ByVal L As Double,
                                    ByVal h As Double,
                                    ByVal d As Double,
                                    ByVal ct As EarthResistance.ConductorType) As Double

        Dim kappa = If(ct = EarthResistance.ConductorType.Strip, 1.36, 1.83)

        Return BaseFormula(rho, L, h, d, kappa)

    End Function

    ''' <summary>
    ''' Scales the single-run resistance by a factor F(n, s/L). Outside the covered ranges it
    ''' returns 0.0: n from 2 to 4, positive L and s, and s/L strictly between 0.02 and 0.3.
    ''' </summary>
    Public Function R_ParallelRunsOneEnd(ByVal rho As Double,
                                      ByVal L As Double,
                                      ByVal h As Double,
                                      ByVal d As Double,
                                      ByVal ct As EarthResistance.ConductorType,
                                      ByVal n As Integer,
                                      ByVal s As Double) As Double

        If n < 2 OrElse n > 4 Then Return 0.0
        If L <= 0 OrElse s <= 0 Then Return 0.0

        ' For example, s = 1 and L = 10 give ratio 0.1. With n = 2, F = 0.5 + 0.078·0.1^(−0.307) ≈
        ' 0.5 + 0.078·2.03 ≈ 0.658.
        Dim ratio = s / L

        If ratio <= 0.02 OrElse ratio >= 0.3 Then Return 0.0

        Dim Rsingle = R_StraightSingleRun(rho, L, h, d, ct)
        ' The earlier ratio and count checks mean ParallelFactorF's Case Else is never reached
        ' from here.
        Dim fn = ParallelFactorF(n, ratio)

        Return fn * Rsingle

    End Function

    ''' <summary>
    ''' This function and the star and cruciform forms that follow all pass the total conductor
    ''' length to BaseFormula. Only κ changes with the shape: 1.21 for Strip here, and 0.813 for any
    ''' other conductor type.
    ''' </summary>
    Public Function R_RightAngleTwoLegs(ByVal rho As Double,
                                     ByVal totalL As Double,
                                     ByVal h As Double,
                                     ByVal d As Double,
                                     ByVal ct As EarthResistance.ConductorType) As Double

        Dim kappa = If(ct = EarthResistance.ConductorType.Strip, 1.21, 0.813)

        Return BaseFormula(rho, totalL, h, d, kappa)

    End Function

    ''' <summary>
    ''' The three-leg star uses κ = 0.734 for Strip and 0.499 for any other type.
    ''' </summary>
    Public Function R_StarThreeLegs120(ByVal rho As Double,
                                    ByVal totalL As Double,
                                    ByVal h As Double,
                                    ByVal d As Double,
                                    ByVal ct As EarthResistance.ConductorType) As Double

        Dim kappa = If(ct = EarthResistance.ConductorType.Strip, 0.734, 0.499)

        Return BaseFormula(rho, totalL, h, d, kappa)

    End Function

    ''' <summary>
    ''' The four-leg cross uses κ = 0.219 for Strip and 0.133 for any other type.
    ''' </summary>
    Public Function R_CruciformFourLegs(ByVal rho As Double,
                                     ByVal totalL As Double,
                                     ByVal h As Double,
                                     ByVal d As Double,
                                     ByVal ct As EarthResistance.ConductorType) As Double

        Dim kappa = If(ct = EarthResistance.ConductorType.Strip, 0.219, 0.133)

        Return BaseFormula(rho, totalL, h, d, kappa)

    End Function

    ''' <summary>
    ''' Computes R = ρ/(2πL)·ln(L²/(κhd)). For example, ρ = 100, L = 10, h = 0.5, d = 0.025 and κ =
    ''' 1.36 give κhd = 0.017 and a log argument of about 5882, so R ≈ 1.5915·8.68 ≈ 13.8. Any
    ''' non-positive input returns 0.0.
    ''' </summary>
    Private Function BaseFormula(ByVal rho As Double,
                              ByVal L As Double,
                              ByVal h As Double,
                              ByVal d As Double,
                              ByVal kappa As Double) As Double

        If rho <= 0 Then Return 0.0
        If L <= 0 Then Return 0.0
        If h <= 0 Then Return 0.0
        If d <= 0 Then Return 0.0
        If kappa <= 0 Then Return 0.0

        Dim arg = (L * L) / (kappa * h * d)
        If arg <= 0 Then Return 0.0

        ' When L² is smaller than κhd, the logarithm is negative and so is the result. Only a
        ' non-positive argument is screened out.
        Return (rho / (2.0 * Math.PI * L)) * Math.Log(arg)

    End Function

    ''' <summary>
    ''' Gives curve-fitted factors of the form 1/n + a·ratio^(−b), where the constant part is near
    ''' 1/n. Smaller spacing ratios therefore raise the factor above 1/n.
    ''' </summary>
    Private Function ParallelFactorF(ByVal n As Integer,
                                  ByVal ratio As Double) As Double

        Select Case n
            Case 2 : Return 0.5 + 0.078 * ratio ^ (-0.307)
            Case 3 : Return 0.33 + 0.071 * ratio ^ (-0.408)
            Case 4 : Return 0.25 + 0.067 * ratio ^ (-0.451)
            Case Else : Return 0.0
        End Select

    End Function

    ''' <summary>
    ''' Chooses a strip formula by StripsArrangement, mapping StripWidth to d and StripsDepth to h.
    ''' For the two-, three- and four-leg shapes, StripLength is passed as the total length of all
    ''' legs. Any other arrangement returns 0.0.
    ''' </summary>
    Public Function CalculateRtaStrips(ByVal er As EarthResistance) As Double

        If er Is Nothing Then Return 0.0

        Select Case er.StripsArrangement
            Case EarthResistance.StripsArrangementType.StraightSingle

                Dim rho = er.SoilResistivity
                Dim L = er.StripLength
                Dim h = er.StripsDepth
                Dim d = er.StripWidth
                Dim ct = er.StripConductorType
                Return R_StraightSingleRun(rho, L, h, d, ct)

            Case EarthResistance.StripsArrangementType.MultipleParallelStraight

                Dim rho = er.SoilResistivity
                Dim L = er.StripLength
                Dim h = er.StripsDepth
                Dim d = er.StripWidth
                Dim ct = er.StripConductorType
                ' Only the parallel case reads the run count and run spacing. R_ParallelRunsOneEnd
                ' returns 0.0 when they fall outside its range.
                Dim n = er.StripsRunsNumber
                Dim s = er.StripsRunsSpacing
                Return R_ParallelRunsOneEnd(rho, L, h, d, ct, n, s)

            Case EarthResistance.StripsArrangementType.TwoEqualLength

                Dim rho = er.SoilResistivity
                Dim L = er.StripLength
                Dim h = er.StripsDepth
                Dim d = er.StripWidth
                Dim ct = er.StripConductorType
                Return R_RightAngleTwoLegs(rho, L, h, d, ct)

            Case EarthResistance.StripsArrangementType.ThreeEqualLength

                Dim rho = er.SoilResistivity
                Dim L = er.StripLength
                Dim h = er.StripsDepth
                Dim d = er.StripWidth
                Dim ct = er.StripConductorType
                Return R_StarThreeLegs120(rho, L, h, d, ct)

            Case EarthResistance.StripsArrangementType.FourEqualLengthCruciform

                Dim rho = er.SoilResistivity
                Dim L = er.StripLength
                Dim h = er.StripsDepth
                Dim d = er.StripWidth
                Dim ct = er.StripConductorType
                Return R_CruciformFourLegs(rho, L, h, d, ct)

            Case Else
                Return 0.0

        End Select

    End Function
#End Region

End Module
