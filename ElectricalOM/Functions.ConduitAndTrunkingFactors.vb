' Supplies lookup tables and formulas for cable containment: overall cable diameters by size, core
' count and armour, cable and container factors for conduit and trunking, and resistance and
' reactance of metallic trunking and conduit over a given length. Two small helpers also map a
' combobox index to a cable-list index and detect a separate CPC installation. Each function is an
' independent if/ElseIf chain or formula keyed only on its arguments and keeps no state between
' calls. getConduitFactor reads the shared conduitFactors table and getMetalicTrunkingRX takes its
' area from getTrunkingCSA. The two RX functions return an ArrayList of resistance, reactance and
' area, in that order.
Imports System.Math
Imports System.Management
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors.Repository
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports CustomVDFObjects
Imports MiviTro.Render
Imports MiviTro.Geometry
Imports MiviTro.SchematicsUI
Imports MiviTro.Serialize
Imports DevExpress.XtraBars
Imports MiviTro.Professional.vdCollections
Imports vdFigures
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.dGraphics
Imports DevExpress.Utils.Menu
Imports MiviTro.Actions
Imports System.Runtime.InteropServices
Imports DevExpress.Spreadsheet
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraEditors.Controls
Imports MiviTro.Professional.Actions
Imports DevExpress.Export.Xl
Imports MiviTro.Professional.vdPrimaries
Partial Module Functions

    ''' <summary>
    ''' Converts a position in the conductor combobox to a position in the full cable list.
    ''' Single-phase indices pass through untouched. For any other phase value, indices 0 to 2 pass
    ''' through and every index from 3 up is shifted by one, so cable-list index 3 is never
    ''' produced.
    ''' </summary>
    Public Function getCableIndexFromComboboxIndex(phase As Integer, comboIndex As Integer) As Integer
        If phase = 1 Then 'in case of 1-phase cables they don't include 70mm2 cable in the conductor combobox
            Return comboIndex
        Else
            ' Example: phase 3 with comboIndex 2 returns 2, comboIndex 3 returns 4 and comboIndex
            ' 5 returns 6.
            If comboIndex < 3 Then
                Return comboIndex
            Else
                Return comboIndex + 1
            End If
        End If
    End Function

    ''' <summary>
    ''' Decides by searching the CPC_Installation text, lower-cased, for the English or Greek word
    ''' for separate anywhere in the string. A substring match is enough, so longer phrases
    ''' containing the word also count. An s2 of zero returns False before the text is read.
    ''' </summary>
    Friend Function CPCHasSeparate(element As ElectricalOMCommon.element) As Boolean
        If element.s2 = 0 Then Return False
        Dim append As String = element.CPC_Installation
        ' Lower-casing makes the match case-insensitive. ToLower is called directly, so
        ' CPC_Installation must hold a string whenever s2 is nonzero.
        append = append.ToLower
        If append.Contains("separate") = True OrElse append.Contains("χωριστά") = True Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Returns an overall cable diameter from banded tables chosen by core count. Within a branch
    ''' s1 is compared against ascending upper bounds, so a value between listed sizes takes the
    ''' next larger band (s1 = 3 takes the 4.0 row). When armour is True a per-band offset is added
    ''' to the base value; when False the base is returned unchanged.
    ''' </summary>
    Friend Function getDiameterOfConductor(s1 As Double, cores As Integer, armour As Boolean) As Double
        Dim value As Double = 2.9
        ' armourOffset starts at 0, so a row that never sets it adds nothing even when armour is
        ' True.
        Dim armourOffset As Double = 0

        'if armouring parameter is true sum the base diameter (value) with the offset
        If cores = 1 Then
            If s1 <= 1.0 Then
                value = 3.1
            ElseIf s1 <= 1.5 Then
                value = 3.4
            ElseIf s1 <= 2.5 Then
                value = 4.1
            ElseIf s1 <= 4.0 Then
                value = 4.7
            ElseIf s1 <= 6.0 Then
                value = 5.4
            ElseIf s1 <= 10.0 Then
                value = 6.8
            ElseIf s1 <= 16.0 Then
                value = 8.0
            ElseIf s1 <= 25.0 Then
                value = 9.8
            ElseIf s1 <= 35.0 Then
                value = 11.0
            ElseIf s1 <= 50.0 Then
                value = 13.2
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 70.0 Then
                value = 15.1
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 95.0 Then
                value = 17.0
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 120.0 Then
                value = 19.0
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 150.0 Then
                value = 21.0
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 185.0 Then
                value = 23.5
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 240.0 Then
                value = 26.5
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 300.0 Then
                value = 29.5
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 400.0 Then
                value = 33.5
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 500.0 Then
                value = 37.0
                armourOffset = If(armour = True, 8, 0)
            ElseIf s1 <= 630.0 Then
                value = 41.0
                armourOffset = If(armour = True, 9, 0)
            ElseIf s1 <= 800.0 Then
                value = 45.0
                armourOffset = If(armour = True, 10, 0)
            Else
                value = 48.0
                armourOffset = If(armour = True, 10, 0)
            End If
            ' Adds the offset the matching row chose, only when armour is set. Example: s1 = 240
            ' armoured gives 26.5 + 7 = 33.5.
            value = If(armour = True, value + armourOffset, value)
        ElseIf cores = 2 Then
            ' Two-core table. Every row sets an armour offset. Sizes above 300 fall to the last
            ' row: 59.22, plus 9 when armoured. Example: s1 = 1.5 armoured gives 8.38 + 5 = 13.38.
            value = 5.55
            If s1 <= 1.5 Then
                value = 8.38
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 2.5 Then
                value = 9.98
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 4.0 Then
                value = 11.65
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 6.0 Then
                value = 13.36
                armourOffset = If(armour = True, 5.5, 0)
            ElseIf s1 <= 10.0 Then
                value = 15.37
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 16.0 Then
                value = 18.51
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 25.0 Then
                value = 22.04
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 35.0 Then
                value = 25.28
                armourOffset = If(armour = True, 6.5, 0)
            ElseIf s1 <= 50.0 Then
                value = 28.58
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 70.0 Then
                value = 32.14
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 95.0 Then
                value = 35.66
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 120.0 Then
                value = 38.96
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 150.0 Then
                value = 42.53
                armourOffset = If(armour = True, 8, 0)
            ElseIf s1 <= 185.0 Then
                value = 46.15
                armourOffset = If(armour = True, 8, 0)
            ElseIf s1 <= 240.0 Then
                value = 50.28
                armourOffset = If(armour = True, 8, 0)
            ElseIf s1 <= 300.0 Then
                value = 54.36
                armourOffset = If(armour = True, 9, 0)
            Else
                value = 59.22
                armourOffset = If(armour = True, 9, 0)
            End If
            value = If(armour = True, value + armourOffset, value)
        ElseIf cores = 3 Then
            ' Three-core table with the same band bounds as the two-core one. Its base values sit
            ' up to one unit above the two-core rows, and its offsets reach 10 in the upper bands.
            value = 5.95
            If s1 <= 1.5 Then
                value = 8.98
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 2.5 Then
                value = 10.78
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 4.0 Then
                value = 12.65
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 6.0 Then
                value = 14.36
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 10.0 Then
                value = 16.37
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 16.0 Then
                value = 19.51
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 25.0 Then
                value = 23.04
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 35.0 Then
                value = 26.28
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 50.0 Then
                value = 29.58
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 70.0 Then
                value = 33.14
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 95.0 Then
                value = 36.66
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 120.0 Then
                value = 39.96
                armourOffset = If(armour = True, 8, 0)
            ElseIf s1 <= 150.0 Then
                value = 43.53
                armourOffset = If(armour = True, 9, 0)
            ElseIf s1 <= 185.0 Then
                value = 47.15
                armourOffset = If(armour = True, 10, 0)
            ElseIf s1 <= 240.0 Then
                value = 51.28
                armourOffset = If(armour = True, 10, 0)
            ElseIf s1 <= 300.0 Then
                value = 55.36
                armourOffset = If(armour = True, 10, 0)
            Else
                value = 60.22
                armourOffset = If(armour = True, 10, 0)
            End If
            value = If(armour = True, value + armourOffset, value)
        ElseIf cores = 4 Then
            ' Four-core table. The branch below reuses its base values and offsets for every other
            ' core count.
            value = 5.95
            If s1 <= 1.5 Then
                value = 9.98
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 2.5 Then
                value = 11.98
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 4.0 Then
                value = 13.98
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 6.0 Then
                value = 15.98
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 10.0 Then
                value = 18.37
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 16.0 Then
                value = 21.51
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 25.0 Then
                value = 25.04
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 35.0 Then
                value = 28.28
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 50.0 Then
                value = 31.58
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 70.0 Then
                value = 35.14
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 95.0 Then
                value = 38.66
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 120.0 Then
                value = 41.96
                armourOffset = If(armour = True, 8, 0)
            ElseIf s1 <= 150.0 Then
                value = 45.53
                armourOffset = If(armour = True, 9, 0)
            ElseIf s1 <= 185.0 Then
                value = 49.15
                armourOffset = If(armour = True, 10, 0)
            ElseIf s1 <= 240.0 Then
                value = 53.28
                armourOffset = If(armour = True, 10, 0)
            ElseIf s1 <= 300.0 Then
                value = 57.36
                armourOffset = If(armour = True, 10, 0)
            Else
                value = 62.22
                armourOffset = If(armour = True, 10, 0)
            End If
            value = If(armour = True, value + armourOffset, value)
        Else
            ' Any core count other than 1 to 4, including zero or negative values, lands here and
            ' takes the four-core base plus (cores - 4). Example: 7 cores, s1 = 2.5, armoured
            ' gives 11.98 + 3 + 5 = 19.98. A count of 0 subtracts 4 from the four-core figure.
            value = 7.33
            If s1 <= 1.5 Then
                value = 9.98 + cores - 4
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 2.5 Then
                value = 11.98 + cores - 4
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 4.0 Then
                value = 13.98 + cores - 4
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 6.0 Then
                value = 15.98 + cores - 4
                armourOffset = If(armour = True, 5, 0)
            ElseIf s1 <= 10.0 Then
                value = 18.37 + cores - 4
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 16.0 Then
                value = 21.51 + cores - 4
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 25.0 Then
                value = 25.04 + cores - 4
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 35.0 Then
                value = 28.28 + cores - 4
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 50.0 Then
                value = 31.58 + cores - 4
                armourOffset = If(armour = True, 6, 0)
            ElseIf s1 <= 70.0 Then
                value = 35.14 + cores - 4
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 95.0 Then
                value = 38.66 + cores - 4
                armourOffset = If(armour = True, 7, 0)
            ElseIf s1 <= 120.0 Then
                value = 41.96 + cores - 4
                armourOffset = If(armour = True, 8, 0)
            ElseIf s1 <= 150.0 Then
                value = 45.53 + cores - 4
                armourOffset = If(armour = True, 9, 0)
            ElseIf s1 <= 185.0 Then
                value = 49.15 + cores - 4
                armourOffset = If(armour = True, 10, 0)
            ElseIf s1 <= 240.0 Then
                value = 53.28 + cores - 4
                armourOffset = If(armour = True, 10, 0)
            ElseIf s1 <= 300.0 Then
                value = 57.36 + cores - 4
                armourOffset = If(armour = True, 10, 0)
            Else
                value = 62.22 + cores - 4
                armourOffset = If(armour = True, 10, 0)
            End If
            value = If(armour = True, value + armourOffset, value)
        End If
        Return value
    End Function

    ''' <summary>
    ''' Returns an integer cable factor for conduit. A run longer than 3 picks the first table; 3 or
    ''' shorter picks the second. Sizes are matched with exact Double equality, so only 1, 1.5, 2.5,
    ''' 4, 6, 10, 16 and 25 hit a table row. Any other s1, including values between those sizes, is
    ''' divided by a fixed divisor and rounded by CInt.
    ''' </summary>
    Friend Function getCableFactorForConduit(s1 As Double, length As Double) As Integer
        Dim factor As Integer = 16
        If length > 3 Then
            If s1 = 1.0 Then
                factor = 16
            ElseIf s1 = 1.5 Then
                factor = 22
            ElseIf s1 = 2.5 Then
                factor = 30
            ElseIf s1 = 4.0 Then
                factor = 43
            ElseIf s1 = 6.0 Then
                factor = 58
            ElseIf s1 = 10.0 Then
                factor = 105
            ElseIf s1 = 16.0 Then
                factor = 145
            ElseIf s1 = 25.0 Then
                factor = 217
            Else
                ' Example: s1 = 35 gives 35 / 0.11 = 318.18, returned as 318, and s1 = 3.0 gives
                ' 27. CInt rounds exact halves to the nearest even integer.
                factor = CInt(s1 / 0.11)
            End If
        Else
            If s1 = 1.0 Then
                factor = 22
            ElseIf s1 = 1.5 Then
                factor = 31
            ElseIf s1 = 2.5 Then
                factor = 43
            ElseIf s1 = 4.0 Then
                factor = 58
            ElseIf s1 = 6.0 Then
                factor = 88
            ElseIf s1 = 10.0 Then
                factor = 146
            ElseIf s1 = 16.0 Then
                factor = 202
            ElseIf s1 = 25.0 Then
                factor = 385
            Else
                ' The shorter-run formula uses a smaller divisor, so its factors are larger: s1 =
                ' 35 gives 35 / 0.07 = 500.
                factor = CInt(s1 / 0.07)
            End If
        End If
        Return factor
    End Function

    ''' <summary>
    ''' Both results scale linearly with length and inversely with the area that getTrunkingCSA
    ''' returns for the dimensions string. The fixed multipliers 2.1 and 2.0 are the only difference
    ''' between resistance and reactance.
    ''' </summary>
    Friend Function getMetalicTrunkingRX(dimensions As String, ByVal l As String) As ArrayList 'return r,x,csa
        Dim list As New ArrayList
        Dim rFactor, xFactor, rho, csa, legth, resistance, reactance As Double
        Try
            ' l is converted from String to Double implicitly. Any conversion failure is caught,
            ' and a list of three zeros is returned.
            legth = l
        Catch ex As Exception
            list.Add(0)
            list.Add(0)
            list.Add(0)
            Return list
        End Try
        'get values in Ohm/m 
        'The earth leakage value will not be considered in the calculations. Even 1mA in extreme cases will not have an effect on the differences between the impedances (>2.000 Ohms).
        'the trunking doesn't need to be the same  as the Phase conductors. It is suggested to have a lower cross sectional area.
        rFactor = 2.1
        xFactor = 2.0
        csa = getTrunkingCSA(dimensions)
        ' An area of zero returns Nothing rather than a list, so callers must handle a Nothing
        ' result as well as the three-zero list. Returning here also keeps the divisions below
        ' from running with a zero area.
        If csa = 0 Then Return Nothing
        'https://resourcesiteprod.blob.core.windows.net/media/77860/Manual-Electrical-Installation-Design-Guide.pdf
        'Rdc= 0.0294*10^-3/Strunking[Ω/m]
        'Rac = 1.12*Rdc
        'where Rdc = Direct Current resistance in W/m
        'Rac= Alternating Current resistance in W/m 
        '0.0294 constant for rdc 
        rho = 0.118
        ' Example: area 100 and length 5 give a resistance of 2.1 × 1.12 × 0.118 × 5 / 100 ≈
        ' 0.01388 and a reactance of 2.0 × 1.12 × 0.118 × 5 / 100 ≈ 0.01322.
        resistance = rFactor * 1.12 * rho * legth / csa
        reactance = xFactor * 1.12 * rho * legth / csa
        list.Add(resistance)
        list.Add(reactance)
        list.Add(csa)
        Return list
    End Function

    ''' <summary>
    ''' type selects the Heavy or Light area table and factor set by exact, case-sensitive
    ''' comparison, and diameter selects the row. Ief at or below 100 selects the first factor set;
    ''' above 100 selects the second. The final formula has the same shape as getMetalicTrunkingRX,
    ''' but the multipliers vary with the row.
    ''' </summary>
    Friend Function getMetalicConduitRX(type As String, diameter As Integer, ByVal l As String, Ief As Double) As ArrayList
        Dim rFactor, xFactor, rho, legth, CSA, resistance, reactance As Double
        Dim list As New ArrayList
        Try
            ' An unconvertible length returns three values of 0.000001, not the zeros that the
            ' trunking version returns.
            legth = l
        Catch ex As Exception
            list.Add(0.000001)
            list.Add(0.000001)
            list.Add(0.000001)
            Return list
        End Try
        'the reduced cross sectional areas instead of the full cross sectional areas for the reduced trunking dimensions were used
        If type = "Heavy" Then
            If diameter = 16 Then
                CSA = 53.0
            ElseIf diameter = 20 Then
                CSA = 81.0
            ElseIf diameter = 25 Then
                CSA = 103.0
            ElseIf diameter = 32 Then
                CSA = 135.0
            ElseIf diameter = 38 Then
                CSA = 135.0
            Else
                CSA = 135.0
            End If
        ElseIf type = "Light" Then
            If diameter = 16 Then
                CSA = 39.75
            ElseIf diameter = 20 Then
                CSA = 60.75
            ElseIf diameter = 25 Then
                CSA = 77.25
            ElseIf diameter = 32 Then
                CSA = 101.25
            ElseIf diameter = 38 Then
                CSA = 101.25
            Else
                CSA = 101.25
            End If
        End If
        'get the ohm values for 150mm2 HEAVY conduits
        If type = "Heavy" Then
            ' Each diameter branch sets rFactor and xFactor together, and unlisted diameters reuse
            ' the 32 row. In the above-100 set the two factors are equal, so the resistance equals
            ' the reactance there.
            If Ief <= 100 Then
                If diameter = 16 Then
                    'impedance=0.359+j0.024 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 3.0
                    xFactor = 2.0
                ElseIf diameter = 20 Then
                    'impedance=0.443+j0.035 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 2.8
                    xFactor = 1.9
                ElseIf diameter = 25 Then
                    'impedance=0.580+j0.048 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 2.4
                    xFactor = 1.7
                ElseIf diameter = 32 Then
                    'impedance=0.727+j0.085 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 2.0
                    xFactor = 1.4
                ElseIf diameter = 38 Then 'not provided in aicompanies so the same values as 32 are taken
                    'impedance=0.727+j0.085 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 2.0
                    xFactor = 1.4
                Else
                    'impedance=0.727+j0.085 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 2.0
                    xFactor = 1.4
                End If
            Else
                If diameter = 16 Then
                    'impedance=0.881 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 1.3
                    xFactor = 1.3
                ElseIf diameter = 20 Then
                    'impedance=0.881 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 1.3
                    xFactor = 1.3
                ElseIf diameter = 25 Then
                    'impedance=0.803 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 1.1
                    xFactor = 1.1
                ElseIf diameter = 32 Then
                    'impedance=0.659 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 0.92
                    xFactor = 0.92
                ElseIf diameter = 38 Then 'not provided in aicompanies so the same values as 32 are taken
                    'impedance=0.659 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 0.92
                    xFactor = 0.92
                Else
                    'impedance=0.659 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 0.92
                    xFactor = 0.92
                End If
            End If
        ElseIf type = "Light" Then
            ' Light factor set. Above 100 it matches the Heavy values for 16 to 25, then holds 1.1
            ' for 32 and larger where Heavy drops to 0.92.
            If Ief <= 100 Then
                If diameter = 16 Then
                    'impedance=0.359+j0.024 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 2.3
                    xFactor = 1.6
                ElseIf diameter = 20 Then
                    'impedance=0.443+j0.035 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 2.1
                    xFactor = 1.4
                ElseIf diameter = 25 Then
                    'impedance=0.580+j0.048 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 1.9
                    xFactor = 1.3
                ElseIf diameter = 32 Then
                    'impedance=0.727+j0.085 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 1.8
                    xFactor = 1.3
                ElseIf diameter = 38 Then 'not provided in aicompanies so the same values as 32 are taken
                    'impedance=0.727+j0.085 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 1.8
                    xFactor = 1.3
                Else
                    'impedance=0.727+j0.085 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 1.8
                    xFactor = 1.3
                End If
            Else
                If diameter = 16 Then
                    'impedance=0.881 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 1.3
                    xFactor = 1.3
                ElseIf diameter = 20 Then
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 1.3
                    xFactor = 1.3
                ElseIf diameter = 25 Then
                    'impedance=0.803 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 1.1
                    xFactor = 1.1
                ElseIf diameter = 32 Then
                    'impedance=0.659 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 1.1
                    xFactor = 1.1
                ElseIf diameter = 38 Then 'not provided in aicompanies so the same values as 32 are taken
                    'impedance=0.659 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 1.1
                    xFactor = 1.1
                Else
                    'impedance=0.659 Ω/km
                    'https://www.aicompanies.it/compendium/en/VIII-34.php
                    rFactor = 1.1
                    xFactor = 1.1
                End If
            End If
        End If
        rho = 0.118
        ' Example: Heavy, diameter 20, Ief 50 and length 10 give area 81, resistance 2.8 × 1.12 ×
        ' 0.118 × 10 / 81 ≈ 0.0457 and reactance 1.9 × 1.12 × 0.118 × 10 / 81 ≈ 0.0310.
        resistance = rFactor * 1.12 * rho * legth / CSA
        reactance = xFactor * 1.12 * rho * legth / CSA
        'these values are different from the safebge16 annexe 9 because the conduit's resistace is calculated by the cross sectional area of the tube itself and not of the copper EP legth and the ratio
        list.Add(resistance)
        list.Add(reactance)
        list.Add(CSA)
        Return list
    End Function

    ''' <summary>
    ''' Rounds the run length up to the next key, then indexes conduitFactors by that key, then
    ''' bends, then conduitDiameter, and converts the stored value with CInt.
    ''' </summary>
    Friend Function getConduitFactor(length As Double, bends As Integer, conduitDiameter As Integer) As Integer
        Dim lengthKey As Double
        ' Keys step by 0.5 up to 5 and by 1 from 5 to 9. Zero or negative lengths map to 1, and
        ' anything over 9 maps to 10. Example: 3.2 becomes 3.5, 5.1 becomes 6 and 25 becomes 10.
        If length <= 1 Then
            lengthKey = 1
        ElseIf length <= 1.5 Then
            lengthKey = 1.5
        ElseIf length <= 2 Then
            lengthKey = 2
        ElseIf length <= 2.5 Then
            lengthKey = 2.5
        ElseIf length <= 3 Then
            lengthKey = 3
        ElseIf length <= 3.5 Then
            lengthKey = 3.5
        ElseIf length <= 4 Then
            lengthKey = 4
        ElseIf length <= 4.5 Then
            lengthKey = 4.5
        ElseIf length <= 5 Then
            lengthKey = 5
        ElseIf length <= 6 Then
            lengthKey = 6
        ElseIf length <= 7 Then
            lengthKey = 7
        ElseIf length <= 8 Then
            lengthKey = 8
        ElseIf length <= 9 Then
            lengthKey = 9
        Else
            lengthKey = 10
        End If
        ' bends and conduitDiameter are used as keys exactly as passed, with no rounding or
        ' banding, so they must match entries stored in conduitFactors.
        Return CInt(conduitFactors(lengthKey)(bends)(conduitDiameter))
    End Function

    ''' <summary>
    ''' Returns a cable factor for trunking from two banded tables, choosing the insulation type by
    ''' working temperature. s1 is compared against ascending upper bounds, so s1 = 3 takes the 4.0
    ''' row: 17 for thermoplastic or 18 for thermosetting.
    ''' </summary>
    Friend Function getCableFactorForTranking(s1 As Double, working_temp As Double) As Double
        Dim factor As Integer = 0
        Dim typeOfInsulation As String = "Thermoplastic"
        'thermo<90
        If working_temp >= 90 Then
            typeOfInsulation = "Thermosetting"
        End If
        If typeOfInsulation = "Thermoplastic" Then
            If s1 <= 1.5 Then
                factor = 9
            ElseIf s1 <= 2.5 Then
                factor = 13
            ElseIf s1 <= 4.0 Then
                factor = 17
            ElseIf s1 <= 6.0 Then
                factor = 21
            ElseIf s1 <= 10.0 Then
                factor = 35
            ElseIf s1 <= 16.0 Then
                factor = 48
            ElseIf s1 <= 25.0 Then
                factor = 74
            ElseIf s1 <= 35.0 Then
                factor = 93
            ElseIf s1 <= 50.0 Then
                factor = 129
            ElseIf s1 <= 70.0 Then
                factor = 167
            ElseIf s1 <= 95.0 Then
                factor = 230
            ElseIf s1 <= 120.0 Then
                factor = 278
            ElseIf s1 <= 150.0 Then
                factor = 343
            ElseIf s1 <= 185.0 Then
                factor = 426
            ElseIf s1 <= 240.0 Then
                factor = 556
            End If
        ElseIf typeOfInsulation = "Thermosetting" Then
            If s1 <= 1.5 Then
                factor = 10
            ElseIf s1 <= 2.5 Then
                factor = 14
            ElseIf s1 <= 4.0 Then
                factor = 18
            ElseIf s1 <= 6.0 Then
                factor = 23
            ElseIf s1 <= 10.0 Then
                factor = 36
            ElseIf s1 <= 16.0 Then
                factor = 50
            ElseIf s1 <= 25.0 Then
                factor = 75
            ElseIf s1 <= 35.0 Then
                factor = 95
            ElseIf s1 <= 50.0 Then
                factor = 133
            ElseIf s1 <= 70.0 Then
                factor = 177
            ElseIf s1 <= 95.0 Then
                factor = 227
            ElseIf s1 <= 120.0 Then
                factor = 284
            ElseIf s1 <= 150.0 Then
                factor = 346
            ElseIf s1 <= 185.0 Then
                factor = 434
            ElseIf s1 <= 240.0 Then
                factor = 552
            End If
        End If

        ' Sizes above 240 match no row in either table and return the initial 0. The Integer
        ' factor widens to the Double return type here.
        Return factor
    End Function

    ''' <summary>
    ''' Maps a trunking size string of the form width x height to an integer factor by exact,
    ''' case-sensitive comparison, so added spaces or an uppercase X miss every row. Unlisted sizes
    ''' return 0. Some sizes share a value, e.g. 38x38 and 50x25 both give 500.
    ''' </summary>
    Friend Function getTrunkingFactor(dimensions As String) As Integer
        Dim factor As Integer = 0
        'Metal trunking dimensions
        If dimensions = "16x16" Then
            factor = 102
        ElseIf dimensions = "25x16" Then
            factor = 160
        ElseIf dimensions = "25x25" Then
            factor = 250
        ElseIf dimensions = "38x16" Then
            factor = 243
        ElseIf dimensions = "38x25" Then
            factor = 380
        ElseIf dimensions = "38x38" Then
            factor = 500
        ElseIf dimensions = "50x25" Then
            factor = 500
        ElseIf dimensions = "50x38" Then
            factor = 767
        ElseIf dimensions = "50x50" Then
            factor = 1037
        ElseIf dimensions = "75x25" Then
            factor = 738
        ElseIf dimensions = "75x38" Then
            factor = 1146
        ElseIf dimensions = "75x50" Then
            factor = 1555
        ElseIf dimensions = "75x75" Then
            factor = 2371
        ElseIf dimensions = "100x25" Then
            factor = 993
        ElseIf dimensions = "100x38" Then
            factor = 1542
        ElseIf dimensions = "100x50" Then
            factor = 2091
        ElseIf dimensions = "100x75" Then
            factor = 3189
        ElseIf dimensions = "100x100" Then
            factor = 4252
        ElseIf dimensions = "150x38" Then
            factor = 2999
        ElseIf dimensions = "150x50" Then
            factor = 3091
        ElseIf dimensions = "150x75" Then
            factor = 4743
        ElseIf dimensions = "150x100" Then
            factor = 6394
        ElseIf dimensions = "150x150" Then
            factor = 9697
        ElseIf dimensions = "200x38" Then
            factor = 3082
        ElseIf dimensions = "200x50" Then
            factor = 4145
        ElseIf dimensions = "200x75" Then
            factor = 6359
        ElseIf dimensions = "200x100" Then
            factor = 8572
        ElseIf dimensions = "200x150" Then
            factor = 13001
        ElseIf dimensions = "200x200" Then
            factor = 17429
        ElseIf dimensions = "225x50" Then
            factor = 4671
        ElseIf dimensions = "225x75" Then
            factor = 7167
        ElseIf dimensions = "225x100" Then
            factor = 9662
        ElseIf dimensions = "225x150" Then
            factor = 14652
        ElseIf dimensions = "225x200" Then
            factor = 19643
        ElseIf dimensions = "225x225" Then
            factor = 22138
        ElseIf dimensions = "250x100" Then
            factor = 10000
        ElseIf dimensions = "250x150" Then
            factor = 15000
        ElseIf dimensions = "250x200" Then
            factor = 20000
        ElseIf dimensions = "250x225" Then
            factor = 22500
        ElseIf dimensions = "300x38" Then
            factor = 4648
        ElseIf dimensions = "300x50" Then
            factor = 6251
        ElseIf dimensions = "300x75" Then
            factor = 9590
        ElseIf dimensions = "300x100" Then
            factor = 12929
        ElseIf dimensions = "300x150" Then
            factor = 19607
        ElseIf dimensions = "300x200" Then
            factor = 26285
        ElseIf dimensions = "300x225" Then
            factor = 29624
        ElseIf dimensions = "300x250" Then
            factor = 30000
        ElseIf dimensions = "300x300" Then
            factor = 39428
        End If
        Return factor
    End Function

End Module
