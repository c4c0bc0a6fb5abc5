Imports System.ComponentModel

''' <summary>
''' The IEEE C57.109 / IEEE C57.12.59 and IEC 60076-5 transformer damage curves, as ONE
''' object. Everything is per-unit on the transformer's own rated current; the amps axis is
''' multiplied by BaseAmps (and by a shift factor for the primary device) for the checks.
''' </summary>
Public Class TransformerDamageCurve

    ''' <summary>Which standard(s) to show / check.</summary>
    Public Enum EnumStandard
        <Description("By the project's regulation")> Auto        ' resolved by StandardOf (USA/NEC -> IEEE only, otherwise both)
        <Description("IEEE C57.109 / C57.12.59 curve")> IEEE
        <Description("IEC 60076-5 point (2 s)")> IEC
        <Description("IEEE curve and IEC point")> Both
    End Enum

    ''' <summary>Frequency of faults selected by the user (used by IEEE Category II / III).</summary>
    Public Enum EnumFrequency
        <Description("Infrequent faults (thermal)")> Infrequent
        <Description("Frequent faults (thermal and mechanical)")> Frequent
        <Description("Both curves")> Both
    End Enum

    ''' <summary>Winding connection of a transformer (used by client curves).</summary>
    Public Enum EnumWinding
        <Description("Delta")> Delta
        <Description("Star")> [Star]
    End Enum

    ''' <summary>Insulation type of a transformer (used by client curves).</summary>
    Public Enum EnumInsulation
        <Description("Liquid-immersed")> Liquid
        <Description("Dry-type")> Dry
    End Enum

    '------------------------- transformer data -------------------------
    Public ReadOnly kVA As Double
    Public ReadOnly ThreePhase As Boolean
    Public ReadOnly Zt As Double     ' z-total p.u. on kVA
    Public ReadOnly SourceMVA As Double
    Public ReadOnly PrimaryKV As Double
    Public ReadOnly Dry As Boolean
    Public ReadOnly Standard As EnumStandard
    Public ReadOnly Frequency As EnumFrequency
    Public ReadOnly Category As Integer          ' IEEE category I..IV
    Public ReadOnly IecCategory As Integer       ' IEC 60076-5 category I..III
    Public ReadOnly ZsIEEE As Double             ' system impedance p.u. on kVA for the IEEE curve
    Public ReadOnly ZsIEC As Double              ' system impedance p.u. on kVA for the IEC point
    Public ReadOnly ZsFromTable As Boolean

    '------------------------- computed curves (per-unit on the transformer kVA base) -------------------------
    Public ReadOnly Imax As Double
    Public ReadOnly EndCurrent As Double                 ' per-unit current where the curve ends (Imax, capped at 40 / 25)
    Public ReadOnly Thermal As List(Of CurvePoint)       ' thermal curve, log-log (x: pu amps, y: seconds)
    Public ReadOnly Mechanical As List(Of CurvePoint)    ' mechanical part: from the thermal curve at the mechanical fraction of EndCurrent down to EndCurrent @ 2 s
    Public ReadOnly Frequent As List(Of CurvePoint)      ' thermal part below the mechanical part + mechanical part, or Nothing when there is no mechanical part
    Public ReadOnly MechanicalFraction As Double         ' 0.7 (Category II) / 0.5 (Category III); 0 when no mechanical curve
    Public ReadOnly IecCurrent As Double                 ' per-unit current of the IEC 60076-5 2 s point (0 when n/a)
    Public Const FaultRegionStart As Double = 3.5        ' the fault region of the curve begins here (x, in per-unit)

    Public LabelKeySuffix As String = "" ' tells the client curves apart in the legend; empty for the board/supply curve
    Public Source As Object       ' the db, supply or transformer item this was created for
    Public BaseAmps As Double     ' the actual amperes of the 1 p.u. current
    Public Shift As Double = 1    ' the damage-curve shift applied to the primary device (1 = none)
    Public Name As String = ""    ' figure name / caption for the report
    Public PrimaryStar As Boolean
    Public SecondaryStar As Boolean = True

    Public Sub New(kva As Double, threePhase As Boolean, ztPercent As Double, sourceMVA As Double, primaryKV As Double,
                   dry As Boolean, standard As EnumStandard, frequency As EnumFrequency)
        Me.kVA = kva
        Me.ThreePhase = threePhase
        Me.Zt = ztPercent / 100
        Me.SourceMVA = If(sourceMVA > 0, sourceMVA, 0)
        Me.PrimaryKV = primaryKV
        Me.Dry = dry
        ' Auto is never stored. It becomes Both here, so callers wanting the regulation's choice
        ' must pass StandardOf's result.
        Me.Standard = If(standard = EnumStandard.Auto, EnumStandard.Both, standard) ' callers resolve "Auto" from the regulation
        Me.Frequency = frequency
        ' Dry-type transformers are capped at Category III.
        Me.Category = If(dry, Math.Min(3, IeeeCategory(kva, threePhase)), IeeeCategory(kva, threePhase))
        Me.IecCategory = IecCategoryOf(kva)
        ' A non-positive source MVA was zeroed above, and then both system impedances come from
        ' the standard's tables by primary voltage.
        Me.ZsFromTable = (Me.SourceMVA <= 0)
        Dim ieeeMVA = If(Me.ZsFromTable, IeeeSourceMVA(primaryKV), Me.SourceMVA)
        Dim iecMVA = If(Me.ZsFromTable, IecSourceMVA(primaryKV), Me.SourceMVA)
        ' For example, 2000 kVA on a 500 MVA system gives Zs = 2 / 500 = 0.004 p.u.
        Me.ZsIEEE = If(ieeeMVA > 0, kva / 1000 / ieeeMVA, 0)  ' per unit on the transformer's own kVA
        Me.ZsIEC = If(iecMVA > 0, kva / 1000 / iecMVA, 0)

        ' Returning here leaves Thermal Nothing and IecCurrent 0, so the object describes no curve
        ' and all checks pass on the damage side.
        If Zt <= 0 OrElse kva <= 0 Then Exit Sub

        ' IEEE (curve): the fault current is limited by Zt; the system impedance is added for
        ' Category III and IV, and for dry-type Category II.
        Me.Imax = 1 / (Zt + If(Category >= 3 OrElse (dry AndAlso Category = 2), ZsIEEE, 0))
        If Me.Standard <> EnumStandard.IEC Then
            ' the curve ends at Imax, capped at 40 x In (liquid Category I) or 25 x In
            Me.EndCurrent = Math.Min(Imax, If(Not dry AndAlso Category = 1, 40, 25))

            ' THERMAL: the standard's points below the end current, then the end point itself
            Dim ieeePoints = If(dry, DryPoints, LiquidPoints)
            ' When EndCurrent doesn't reach the first table point, Thermal stays Nothing. Every
            ' later check then treats the IEEE curve as absent.
            If EndCurrent > ieeePoints(0, 0) Then
                Me.Thermal = New List(Of CurvePoint)
                For i As Integer = 0 To ieeePoints.GetLength(0) - 1
                    If ieeePoints(i, 0) < EndCurrent Then Me.Thermal.Add(New CurvePoint(ieeePoints(i, 0), ieeePoints(i, 1)))
                Next
                ' Table points equal to EndCurrent are skipped above, so the end point appears
                ' exactly once, with its time from ThermalTime.
                Me.Thermal.Add(New CurvePoint(EndCurrent, ThermalTime(EndCurrent)))

                ' MECHANICAL (frequent faults): from the thermal curve at the mechanical fraction of
                ' the end current (Category II: 0.7, Category III: 0.5), down to the end current at 2 s.
                If MechanicalApplies() Then
                    ' Category IV is always frequent and takes 0.5 here as well, since only
                    ' Category II gets 0.7.
                    Dim frac As Double = If(Category = 2, 0.7, 0.5)
                    Dim meetX As Double = frac * EndCurrent
                    Dim meetY As Double = ThermalTime(meetX)
                    ' The mechanical part keeps I²t = 2 × EndCurrent², so at the meet current the
                    ' time is 2·EndCurrent² / (frac·EndCurrent)² = 2 / frac², independent of
                    ' EndCurrent: 4.08 s for 0.7 and 8 s for 0.5.
                    Dim mech2s As Double = 2 / (frac * frac)  ' the mechanical time at the meet current
                    ' The mechanical part is kept only when it lies below the thermal curve at the
                    ' meet current. meetY is NaN when meetX falls below the first table point, and
                    ' then no frequent curve is built.
                    If Not Double.IsNaN(meetY) AndAlso mech2s < meetY Then
                        Me.MechanicalFraction = frac
                        Me.Mechanical = New List(Of CurvePoint) From {New CurvePoint(meetX, meetY),
                                New CurvePoint(meetX, mech2s), New CurvePoint(EndCurrent, 2)}
                        Me.Frequent = New List(Of CurvePoint)
                        For Each pt In Me.Thermal
                            ' This is strictly below meetX, because the mechanical list starts
                            ' with the meet point and a duplicate point would be added otherwise.
                            If pt.x < meetX Then Me.Frequent.Add(New CurvePoint(pt.x, pt.y))
                        Next
                        Me.Frequent.AddRange(Me.Mechanical)
                    End If
                End If
            End If
        End If

        ' IEC 60076-5: one 2 s point, current bounded by Zt and Zs. A Category I transformer
        ' whose system impedance is at most 5% of its own uses Zt only.
        If Me.Standard <> EnumStandard.IEEE Then
            ' For example, with Zt = 0.06 the system impedance is dropped when it is at most 0.003
            ' p.u.
            Dim zs = If(IecCategory = 1 AndAlso ZsIEC <= 0.05 * Zt, 0, ZsIEC)
            IecCurrent = 1 / (Zt + zs)
        End If
    End Sub

    ''' <summary>Which of the frequent/infrequent curves is in effect.</summary>
    Public Function FrequencyInEffect() As EnumFrequency
        If Category <= 1 Then Return EnumFrequency.Infrequent
        If Category >= 4 Then Return EnumFrequency.Frequent ' IV: frequent only
        Return Frequency                                    ' II/III: the user's selection
    End Function

    ''' <summary>Whether the mechanical region applies to this transformer.</summary>
    Public Function MechanicalApplies() As Boolean
        Return FrequencyInEffect() <> EnumFrequency.Infrequent
    End Function

    ''' <summary>The curve used for the checks: the frequent one when present, the thermal curve otherwise.</summary>
    Public Function CheckedCurve() As List(Of CurvePoint)
        Return If(Frequent IsNot Nothing, Frequent, Thermal)
    End Function

    ''' <summary>The fault-region part of the damage curve: the CheckedCurve clipped to
    ''' x >= FaultRegionStart (x is in per-unit), its start interpolated log-log when the
    ''' region begins inside a segment.</summary>
    Public Function FaultRegionCurve() As List(Of CurvePoint)
        Dim c = CheckedCurve()
        If c Is Nothing OrElse c.Count < 2 Then Return Nothing
        Dim region As New List(Of CurvePoint)
        For i As Integer = 0 To c.Count - 1
            Dim p = c(i)
            If p.x >= FaultRegionStart Then
                ' The start is interpolated only at the first crossing of 3.5 p.u. When a point
                ' lies exactly on 3.5, or the curve begins above it (the dry curve starts at
                ' 3.54), the points are taken as they are. a.x < 3.5 < p.x rules out a zero log
                ' denominator.
                If region.Count = 0 AndAlso i > 0 AndAlso c(i - 1).x < FaultRegionStart AndAlso p.x > FaultRegionStart Then
                    Dim a = c(i - 1), w = (Math.Log(FaultRegionStart / a.x) / Math.Log(p.x / a.x))
                    region.Add(New CurvePoint(FaultRegionStart, Math.Exp(Math.Log(a.y) + w * (Math.Log(p.y) - Math.Log(a.y)))))
                End If
                region.Add(p)
            End If
        Next
        ' Nothing here means no IEEE check, because _clears then leaves ieeeFails False.
        Return If(region.Count >= 2, region, Nothing)
    End Function

    ''' <summary>The damage curve(s) to draw (per-unit amps, seconds): the thermal curve, the frequent
    ''' curve, or for "both" the thermal curve and the mechanical part.</summary>
    Public Function DrawnCurves() As List(Of List(Of CurvePoint))
        Dim curves As New List(Of List(Of CurvePoint))
        If Thermal Is Nothing Then Return curves
        If Frequent Is Nothing Then
            curves.Add(Thermal)
        ElseIf FrequencyInEffect() = EnumFrequency.Both Then
            curves.Add(Thermal)
            curves.Add(Mechanical)
        Else
            curves.Add(Frequent)
        End If
        Return curves
    End Function

    ''' <summary>
    ''' The thermal curve time (log-log interpolation) at a per-unit amps value; NaN below the
    ''' smallest point. From the last table point on, the time is ThermalI2t / x².
    ''' </summary>
    Public Function ThermalTime(i As Double) As Double
        Dim pts = If(Dry, DryPoints, LiquidPoints)
        Dim n = pts.GetLength(0)
        If i < pts(0, 0) Then Return Double.NaN
        ' This is continuous with both tables, since 5² × 50 = 1250 and √12.5² × 100 = 1250. At 25
        ' p.u. it gives 1250 / 625 = 2 s, and at 10 p.u. it gives 12.5 s.
        If i >= pts(n - 1, 0) Then Return ThermalI2t / (i * i)  ' beyond the last table point: x² t = 1250
        For k As Integer = 0 To n - 2
            If i <= pts(k + 1, 0) Then
                Dim w = (Math.Log(i / pts(k, 0)) / Math.Log(pts(k + 1, 0) / pts(k, 0)))
                Return Math.Exp(Math.Log(pts(k, 1)) + w * (Math.Log(pts(k + 1, 1)) - Math.Log(pts(k, 1))))
            End If
        Next
        Return Double.NaN
    End Function

    ''' <summary>A pu curve converted to amperes: x = pu * base * factor; y stays in seconds.</summary>
    Public Shared Function ToAmps(curve As List(Of CurvePoint), base As Double, factor As Double) As List(Of CurvePoint)
        If curve Is Nothing Then Return Nothing
        Dim a As New List(Of CurvePoint)(curve.Count)
        For Each p In curve
            a.Add(New CurvePoint(p.x * base * factor, p.y))
        Next
        Return a
    End Function

    ''' <summary>The failures of the devices against this damage curve: the primary device (with the
    ''' shift factor applied to its current) and the secondary's main device, each against the IEEE
    ''' curve and the IEC 60076-5 current within 2 s. Empty means OK.</summary>
    Public Function Failures(primary As TimeAmparesCurve, secondary As TimeAmparesCurve) As List(Of String)
        ' Any language other than "_en" gets the Greek texts.
        Dim en = (lang = "_en")
        Dim result As New List(Of String)
        If primary IsNot Nothing Then
            Dim ieeeFails As Boolean, iecFails As Boolean
            If Not _clears(primary, Shift, ieeeFails, iecFails) Then
                ' The shift text is added only when a shift applies, since a factor of 1 means
                ' none.
                Dim sh = If(Shift < 0.999, " (" & ShiftText() & ")", "")
                If ieeeFails Then result.Add(If(en, "the primary device does not clear before the damage curve", "η συσκευή του πρωτεύοντος δεν διακόπτει πριν από την καμπύλη βλάβης") & sh & _rangeText(primary, Shift))
                If iecFails Then result.Add(If(en, "the primary device does not clear the IEC 60076-5 current (", "η συσκευή του πρωτεύοντος δεν διακόπτει το ρεύμα IEC 60076-5 (") & AmpsText(IecCurrent * BaseAmps * Shift) & If(en, ") within 2 s", ") εντός 2 s"))
            End If
        End If
        If secondary IsNot Nothing Then
            Dim ieeeFails As Boolean, iecFails As Boolean
            If Not _clears(secondary, 1, ieeeFails, iecFails) Then
                If ieeeFails Then result.Add(If(en, "the main device on the secondary does not clear before the damage curve", "η κύρια συσκευή του δευτερεύοντος δεν διακόπτει πριν από την καμπύλη βλάβης") & _rangeText(secondary, 1))
                If iecFails Then result.Add(If(en, "the main device on the secondary does not clear the IEC 60076-5 current (", "η κύρια συσκευή του δευτερεύοντος δεν διακόπτει το ρεύμα IEC 60076-5 (") & AmpsText(IecCurrent * BaseAmps) & If(en, ") within 2 s", ") εντός 2 s"))
            End If
        End If
        Return result
    End Function

    ''' <summary>The failures of a board's damage curve against the board's incomer or device curve.</summary>
    Public Shared Function BoardFailures(d As db) As List(Of String)
        Dim curve = ForBoard(d)
        If curve Is Nothing Then Return New List(Of String)
        ' The incomer takes precedence over the board's device curve when both are enabled.
        Dim device = If(d.useIncomerSC, d.IncomersTimeAmperesCurve, If(d.useCPD, d.TimeAmperesCurve, Nothing))
        Return curve.Failures(device, Nothing)
    End Function

    ''' <summary>The main device of the supply's main board (incomer or device curve), Nothing when none.</summary>
    Public Shared Function SupplyMainDevice(s As supply) As TimeAmparesCurve
        Dim brd As db = s.MainDb()
        If brd Is Nothing Then
            Return Nothing
        ElseIf brd.useIncomerSC Then
            Return brd.IncomersTimeAmperesCurve
        ElseIf brd.useCPD Then
            Return brd.TimeAmperesCurve
        End If
        Return Nothing
    End Function

    ''' <summary>The failures of a supply: the HV device and the main board's device against the transformer damage curve.</summary>
    Public Shared Function SupplyFailures(s As supply) As List(Of String)
        ' The secondary base (lvBase True, step 1) is used, so the HV device and the main board's
        ' device are both compared on that amps axis.
        Dim curve = ForSupply(s, True, 1)
        If curve Is Nothing Then Return New List(Of String)
        Return curve.Failures(s.HVTimeAmperesCurve, SupplyMainDevice(s))
    End Function

    ''' <summary>The shift factor and the secondary fault it stands for.</summary>
    Public Function ShiftText() As String
        Dim en = (lang = "_en")
        ' The invariant culture keeps "." as the decimal mark in both languages.
        Dim txt As String = "x" & Math.Round(Shift, 2).ToString(Globalization.CultureInfo.InvariantCulture)
        If SecondaryStar Then
            Return txt & If(en, ", line-to-earth fault on the secondary", ", βλάβη φάσης-γης στο δευτερεύον")
        End If
        Return txt & If(en, ", line-to-line fault on the secondary", ", βλάβη φάσης-φάσης στο δευτερεύον")
    End Function

    ''' <summary>The short form of ShiftText.</summary>
    Public Function FaultShortText() As String
        Dim en = (lang = "_en")
        Return If(SecondaryStar, If(en, "L-E", "Φ-Γ"), If(en, "L-L", "Φ-Φ")) & " x" & Math.Round(Shift, 2).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>The short form of BasisText.</summary>
    Public Function ShortBasisText() As String
        Dim en = (lang = "_en")
        Dim parts As New List(Of String)
        If Thermal IsNot Nothing Then
            Dim txt As String = If(Dry, "C57.12.59", "C57.109") & If(en, " Cat. ", " Κατ. ") & Roman(Category)
            If Category = 2 OrElse Category = 3 Then
                Select Case FrequencyInEffect()
                    Case EnumFrequency.Frequent
                        txt &= If(en, " (frequent)", " (συχνές)")
                    Case EnumFrequency.Both
                        txt &= If(en, " (both)", " (και οι δύο)")
                    Case Else
                        txt &= If(en, " (infrequent)", " (σπάνιες)")
                End Select
            End If
            parts.Add(txt)
        End If
        If IecCurrent > 0 Then parts.Add("IEC 2 s")
        Return String.Join(" + ", parts)
    End Function

    ''' <summary>The standards and category the curve is based on.</summary>
    Public Function BasisText() As String
        Dim en = (lang = "_en")
        Dim parts As New List(Of String)
        If Thermal IsNot Nothing Then
            Dim freq As String
            Select Case FrequencyInEffect()
                Case EnumFrequency.Frequent
                    freq = If(en, "frequent faults", "συχνές βλάβες")
                Case EnumFrequency.Both
                    freq = If(en, "frequent and infrequent faults", "συχνές και σπάνιες βλάβες")
                Case Else
                    freq = If(en, "infrequent faults", "σπάνιες βλάβες")
            End Select
            parts.Add(If(Dry, "IEEE C57.12.59", "IEEE C57.109") & ", " & If(en, "Category ", "Κατηγορία ") & Roman(Category) & ", " & freq)
        End If
        If IecCurrent > 0 Then parts.Add("IEC 60076-5")
        Return String.Join(" + ", parts)
    End Function

    ''' <summary>The multi-line description of the curve for the report.</summary>
    Public Function DetailsText() As String
        Dim en = (lang = "_en")
        Dim txt As String = If(en, "Transformer damage curve", "Καμπύλη βλάβης μετασχηματιστή") & If(String.IsNullOrEmpty(Name), "", " " & Name) & vbCrLf & BasisText()
        If Thermal IsNot Nothing Then
            txt = txt & vbCrLf & "Imax = " & AmpsText(EndCurrent * BaseAmps) & " (" & CStr(Math.Round(EndCurrent, 2)) & " x Ir)"
            If MechanicalFraction > 0 Then
                ' For example, EndCurrent = 20 p.u. gives I²t = 2 × 400 = 800 (x Ir)² s.
                txt = txt & vbCrLf & If(en, "Mechanical part from ", "Μηχανικό τμήμα από ") & CStr(Math.Round(MechanicalFraction * 100)) & "% Imax, I²t = " & CStr(Math.Round(2 * EndCurrent * EndCurrent, 1)) & " (x Ir)² s"
            End If
        End If
        If IecCurrent > 0 Then
            txt = txt & vbCrLf & "IEC 60076-5: " & AmpsText(IecCurrent * BaseAmps) & If(en, " for 2 s", " για 2 s")
        End If
        If Shift < 0.999 Then
            txt = txt & vbCrLf & If(en, "Dashed: ", "Διακεκομμένη: ") & ShiftText() & If(en, " (primary device)", " (συσκευή πρωτεύοντος)")
        End If
        If ZsFromTable Then
            If Category >= 3 OrElse IecCurrent > 0 Then
                txt = txt & vbCrLf & If(en, "System fault level from the standard's table", "Στάθμη βραχυκύκλωσης συστήματος από τον πίνακα του προτύπου")
            End If
        End If
        Return txt
    End Function

    Private Shared Function AmpsText(amps As Double) As String
        ' One decimal is kept below 100 A and whole amps from there. For example, 45.67 gives
        ' "45.7 A" and 1234.4 gives "1234 A".
        Return Math.Round(amps, If(amps < 100, 1, 0)).ToString(Globalization.CultureInfo.InvariantCulture) & " A"
    End Function

    ''' <summary>The transformer-board damage curve from the board's data; Nothing when the board isn't a transformer board or the damage curve isn't active.</summary>
    Public Shared Function ForBoard(d As db) As TransformerDamageCurve
        If d Is Nothing Then Return Nothing
        Return ForBoard(d, d._TxDamage, d._TxDamageStd, d._TxDamageDry, d._TxDamagePrimStar, d._TxDamageFreq, d._TransformerKVA, d._TransformerZ_per, d._TransformerDetails, d._TransformerConnectionEffective(), d.maxIsc)
    End Function

    ''' <summary>The transformer-board damage curve from explicit properties. Nothing when the board isn't a transformer board, the details aren't active, or the transformer/voltage data are invalid.</summary>
    Public Shared Function ForBoard(d As db, ticked As Boolean, std As Integer, dry As Integer, primaryStar As Boolean, frequency As Integer, kva As Double, zPercent As Double, details As Boolean, secondaryConnection As Integer, maxIsc As Double) As TransformerDamageCurve
        If Not ticked OrElse Not details OrElse d Is Nothing OrElse Not d.IsTransformerAC Then Return Nothing
        Dim kv As Double = BoardPrimaryVolts(d)
        If kv <= 0 OrElse kva <= 0 OrElse zPercent <= 0 Then Return Nothing
        Dim isThreePhase As Boolean = (d.type <> 1)
        ' kv holds volts here (it is divided by 1000 for primaryKV), so √3·V·I / 1e6 is the fault
        ' level in MVA. For example, 11000 V and 20000 A give about 381 MVA. With no maxIsc, 0 is
        ' passed and the constructor takes Zs from the standard's table.
        Dim sc As Double = If(maxIsc > 0, If(isThreePhase, Math.Sqrt(3), 1) * kv * maxIsc / 1000000, 0)
        ' The cast relies on EnumFrequency's order: 0 = Infrequent, 1 = Frequent, 2 = Both.
        Dim out As New TransformerDamageCurve(kva, isThreePhase, zPercent, sc, kv / 1000, DryOf(dry, Nothing), StandardOf(std), CType(frequency, EnumFrequency))
        out.BaseAmps = BoardPrimaryAmps(d, kva)
        out.PrimaryStar = primaryStar
        out.SecondaryStar = (secondaryConnection = 0)
        out.Shift = ShiftFactor(isThreePhase, primaryStar, out.SecondaryStar)
        out.Name = d._PlanPrefix ' the figure name / caption for the report
        out.Source = d
        Return out
    End Function

    ''' <summary>A supply's transformer damage curve from the supply's data; Nothing when the supply doesn't allow HV protection or the data are invalid.</summary>
    Public Shared Function ForSupply(s As supply, lvBase As Boolean, voltageStep As Double) As TransformerDamageCurve
        If s Is Nothing OrElse Not s.AllowHVProtection() Then Return Nothing
        Return ForSupply(s, s.TxDamage, s.TxDamageStd, s.TxDamageDry, s.TxDamagePrimStar, s.TxDamageFreq, s.TransformerKVA, s.GeneratorImpedance, s.PrimaryVoltage, s.PrimaryMVA, s.TxClass, 0, lvBase, voltageStep)
    End Function

    ''' <summary>The supply's transformer damage curve from explicit data (secondaryV: the secondary line-to-line voltage, 0 takes the supply's own).</summary>
    Public Shared Function ForSupply(s As supply, ticked As Boolean, std As Integer, dry As Integer, primaryStar As Boolean, frequency As Integer, kva As Double, zPercent As Double, primaryKV As Double, primaryMVA As Double, coolingClass As String, secondaryV As Double,
             lvBase As Boolean, voltageStep As Double) As TransformerDamageCurve
        ' DC transformers get no damage curve.
        If Not ticked OrElse s Is Nothing OrElse s._TransformerDC Then Return Nothing
        If kva <= 0 OrElse zPercent <= 0 OrElse primaryKV <= 0 Then Return Nothing
        If secondaryV <= 0 Then secondaryV = s.get3phVFrom1phV() ' the line-to-line secondary voltage
        If secondaryV <= 0 Then Return Nothing
        Dim isThreePhase As Boolean = (s.type <> 1)
        Dim out As New TransformerDamageCurve(kva, isThreePhase, zPercent, primaryMVA, primaryKV, DryOf(dry, coolingClass), StandardOf(std), CType(frequency, EnumFrequency))
        ' With lvBase, 1 p.u. is the secondary rated current times the voltage step. Otherwise it
        ' is the primary rated current.
        out.BaseAmps = If(lvBase, supply.SecondaryAmps(kva, secondaryV, s.type) * If(voltageStep > 0, voltageStep, 1), supply.PrimaryAmps(kva, primaryKV, secondaryV, s.type))
        out.PrimaryStar = primaryStar
        out.SecondaryStar = (s.SupplyConnection <> supply.EnumSupplyConnection.Delta)
        out.Shift = ShiftFactor(isThreePhase, primaryStar, out.SecondaryStar)
        out.Name = s.Text ' the figure name / caption for the report
        out.Source = s
        Return out
    End Function

    ''' <summary>The damage curve of a manual transformer drawn in the curves tool (client curve). Amps axis in the transformer's amperes at the device's voltage. Nothing when the curve isn't active or the data are invalid.</summary>
    Public Shared Function ForManual(tx As SelectivityItemTransformer, sourceMVA As Double) As TransformerDamageCurve
        If tx Is Nothing OrElse Not tx.DamageCurve OrElse tx.RatingKVA <= 0 OrElse tx.VoltageRunning <= 0 Then Return Nothing
        Dim isThreePhase As Boolean = Not tx.SinglePhase
        Dim out As New TransformerDamageCurve(tx.RatingKVA, isThreePhase, tx.ImpedancePercent, sourceMVA, tx.VoltageRunning / 1000,
                                              tx.Insulation = TransformerDamageCurve.EnumInsulation.Dry, StandardOf(tx.DamageStandard), tx.FaultFrequency)
        Dim baseV As Double = If(tx.VoltageStep > 0, tx.VoltageRunning / tx.VoltageStep, tx.VoltageRunning) ' the voltage where the device sits (a voltage step divides it)
        ' For example, 1000 kVA three-phase at 400 V gives 1000000 / (√3 × 400) ≈ 1443 A per p.u.
        out.BaseAmps = tx.RatingKVA * 1000 / ((If(isThreePhase, Math.Sqrt(3), 1)) * baseV) ' 1 p.u. = the transformer's amperes at that voltage
        out.PrimaryStar = (tx.PrimaryWinding = TransformerDamageCurve.EnumWinding.Star)
        out.SecondaryStar = (tx.SecondaryWinding = TransformerDamageCurve.EnumWinding.Star)
        out.Shift = ShiftFactor(isThreePhase, out.PrimaryStar, out.SecondaryStar)
        out.Name = tx.Description ' the selectivity figure name / caption
        out.LabelKeySuffix = "|" + tx.LabelKey()
        out.Source = tx
        Return out
    End Function

    ''' <summary>The transformer's rated amperes at the board's primary voltage.</summary>
    Public Shared Function BoardPrimaryAmps(d As db, kva As Double) As Double
        Dim kv As Double = BoardPrimaryVolts(d)
        If kv <= 0 Then Return 0
        ' Type 1 is single-phase, so there is no √3. For example, 100 kVA at 230 V gives 435 A.
        Return If(d.type = 1, kva * 1000 / kv, kva * 1000 / (kv * Math.Sqrt(3)))
    End Function

    ''' <summary>The board's primary voltage: line-to-line for a board of type 3.</summary>
    Public Shared Function BoardPrimaryVolts(d As db) As Double
        Dim kv As Double = d.VoltsPhase
        ' Type 3 holds a phase voltage, which is converted to line-to-line so the √3 formula above
        ' applies.
        If d.type = 3 Then kv = get3PhVoltsFrom1Ph(kv, d.SupplyConnection)
        Return kv
    End Function

    ''' <summary>The standard to apply (1 = IEEE, 2 = IEC, 3 = both, otherwise by the project's regulation).</summary>
    Public Shared Function StandardOf(setting As Integer) As EnumStandard
        ' The settings 1..3 are cast straight to the enum, so IEEE, IEC and Both must keep the
        ' values 1, 2 and 3, with Auto at 0. Reordering EnumStandard changes what stored settings
        ' mean.
        Return If(setting >= 1 AndAlso setting <= 3, CType(setting, EnumStandard),
                  If(GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA, EnumStandard.IEEE, EnumStandard.Both)) ' USA/NEC -> IEEE only, both otherwise
    End Function

    ''' <summary>Whether the cooling class denotes a dry-type transformer (first letter A or G).</summary>
    Public Shared Function DryFromCoolingClass(coolingClass As String) As Boolean
        If String.IsNullOrWhiteSpace(coolingClass) Then Return False
        ' The string is known to hold a non-blank character here, so the first character after
        ' Trim exists.
        Dim c As Char = Char.ToUpperInvariant(coolingClass.Trim()(0))
        Return (c = "A"c OrElse c = "G"c)
    End Function

    ''' <summary>Dry/liquid from the settings Dry field: 0 = from the cooling class, 1 = liquid, 2 = dry.</summary>
    Public Shared Function DryOf(setting As Integer, coolingClass As String) As Boolean
        If setting = 2 Then Return True
        If setting = 1 Then Return False
        Return DryFromCoolingClass(coolingClass)
    End Function

    ''' <summary>The IEEE C57.109 category (I..IV) by the rating and the number of phases.</summary>
    Public Shared Function IeeeCategory(kva As Double, threePhase As Boolean) As Integer
        ' The rating boundaries are inclusive; for example, exactly 500 kVA is Category I.
        If kva <= 500 Then Return 1
        If threePhase Then
            If kva <= 5000 Then Return 2
            If kva <= 30000 Then Return 3
        Else
            If kva <= 1667 Then Return 2
            If kva <= 10000 Then Return 3
        End If
        Return 4 ' above 30 MVA (three-phase) / 10 MVA (single-phase): IV
    End Function

    ''' <summary>The IEC 60076-5 category (I..III) by the rating.</summary>
    Public Shared Function IecCategoryOf(kva As Double) As Integer
        If kva <= 2500 Then Return 1
        If kva <= 100000 Then Return 2
        Return 3
    End Function

    ''' <summary>The system fault level (MVA) for the IEEE curve by the primary voltage (kV).</summary>
    Public Shared Function IeeeSourceMVA(primaryKV As Double) As Double
        ' The rows ascend in kV. The first row whose kV is at least primaryKV applies, and above
        ' the last row its value is kept.
        Dim mva As Double(,) = {{48.3, 4300}, {72.5, 9800}, {121, 25100}, {145, 38200}, {169, 27900}, {242, 50200},
                                {362, 50200}, {550, 69300}, {800, 97000}}
        For i As Integer = 0 To mva.GetLength(0) - 1
            If primaryKV <= mva(i, 0) Then Return mva(i, 1)
        Next
        Return mva(mva.GetLength(0) - 1, 1)
    End Function

    ''' <summary>The system fault level (MVA) for the IEC point by the primary voltage (kV).</summary>
    Public Shared Function IecSourceMVA(primaryKV As Double) As Double
        ' The lookup is the same as in IeeeSourceMVA: ascending kV, the first row at or above, and
        ' the last row beyond.
        Dim mva As Double(,) = {{24, 500}, {36, 1000}, {72.5, 3000}, {123, 6000}, {170, 10000}, {245, 20000},
                                {300, 30000}, {362, 35000}, {420, 40000}, {525, 60000}, {765, 83500}}
        For i As Integer = 0 To mva.GetLength(0) - 1
            If primaryKV <= mva(i, 0) Then Return mva(i, 1)
        Next
        Return mva(mva.GetLength(0) - 1, 1)
    End Function

    ''' <summary>The damage-curve shift of a three-phase delta-primary transformer: 1/sqrt(3) with a star secondary, sqrt(3)/2 with a delta secondary. Single-phase or star-primary transformers need no shift.</summary>
    Public Shared Function ShiftFactor(threePhase As Boolean, primaryStar As Boolean, secondaryStar As Boolean) As Double
        If Not threePhase OrElse primaryStar Then Return 1
        ' These are ≈ 0.577 with a star secondary and ≈ 0.866 with a delta secondary. They are
        ' applied to the amps axis of the primary device's check only.
        Return If(secondaryStar, 1 / Math.Sqrt(3), Math.Sqrt(3) / 2)
    End Function

    ''' <summary>Whether the device protects against the damage curve (both in amps and seconds): the device curve must not meet the damage curve before its end, and at the end current the device must trip faster. An empty or invalid damage curve always passes; a missing device curve fails.</summary>
    Public Shared Function Protects(device As List(Of CurvePoint), damage As List(Of CurvePoint)) As Boolean
        ' An empty or one-point damage curve passes. A device with fewer than two positive points
        ' fails.
        If damage Is Nothing OrElse damage.Count < 2 Then Return True
        Dim dev = _deviceLog(device)
        If dev Is Nothing Then Return False
        Dim dLx As New List(Of Double), dLy As New List(Of Double)
        For Each p In damage
            ' Points with non-positive coordinates are dropped because they have no logarithm.
            If p.x > 0 AndAlso p.y > 0 Then dLx.Add(Math.Log10(p.x)) : dLy.Add(Math.Log10(p.y))
        Next
        If dLx.Count < 2 Then Return True
        Dim last As Integer = dLx.Count - 1
        Dim mx As Double
        ' where the curves meet before the damage curve's end, the device is too slow
        For j As Integer = 0 To last - 1
            For i As Integer = 0 To dev.Count - 2
                ' A crossing before the damage curve's end (less the tolerance) fails at once. A
                ' crossing exactly at the end is left to the end-point test below.
                If _segmentsMeet(dLx(j), dLy(j), dLx(j + 1), dLy(j + 1), dev(i)(0), dev(i)(1), dev(i + 1)(0), dev(i + 1)(1), mx) _
                        AndAlso mx < dLx(last) - LogTolerance Then Return False
            Next
        Next
        ' at the damage curve's end the device must trip first
        Dim ey = _deviceLogTimeAt(dev, dLx(last))
        ' The test is strict: equal times fail. NaN, meaning the end current is left of the
        ' device's first point, also fails.
        Return Not Double.IsNaN(ey) AndAlso ey < dLy(last)
    End Function

    ''' <summary>A device's tripping time (s) at a current (amps), log-log interpolated, NaN outside its curve.</summary>
    Public Shared Function DeviceTime(device As List(Of CurvePoint), amps As Double) As Double
        Dim dev = _deviceLog(device)
        If dev Is Nothing OrElse amps <= 0 Then Return Double.NaN
        Dim ty = _deviceLogTimeAt(dev, Math.Log10(amps))
        Return If(Double.IsNaN(ty), Double.NaN, Math.Pow(10, ty))
    End Function

    ''' <summary>Same as DeviceTime() for a list of currents; the log conversion of the device is done once.</summary>
    Public Shared Function DeviceTimes(device As List(Of CurvePoint), amps As IList(Of Double)) As Double()
        ' An empty list gives an empty array. A device with fewer than two points gives NaN for
        ' every current.
        Dim times(amps.Count - 1) As Double
        Dim dev = _deviceLog(device)
        For j As Integer = 0 To amps.Count - 1
            If dev Is Nothing OrElse amps(j) <= 0 Then
                times(j) = Double.NaN
            Else
                Dim ty = _deviceLogTimeAt(dev, Math.Log10(amps(j)))
                times(j) = If(Double.IsNaN(ty), Double.NaN, Math.Pow(10, ty))
            End If
        Next
        Return times
    End Function

    Private Const LogTolerance As Double = 0.000000001 ' numerical tolerance in log10 units
    Private Const LogTop As Double = 7 ' log10 seconds the device curve is extended up to at its low-current end
    Private Const LogRight As Double = 9 ' log10 amps the device curve is extended to at its high-current end

    ''' <summary>A device as [log10 amps, log10 seconds] points, ordered from the slow end, extended
    ''' vertically at its start and horizontally at its end.</summary>
    Private Shared Function _deviceLog(device As List(Of CurvePoint)) As List(Of Double())
        If device Is Nothing Then Return Nothing
        Dim l As New List(Of Double())
        For Each ct In device
            If ct.x > 0 AndAlso ct.y > 0 Then l.Add({Math.Log10(ct.x), Math.Log10(ct.y)})
        Next
        If l.Count < 2 Then Return Nothing
        ' The slow end is the end with the larger time. Reversing makes the vertical extension go
        ' on the low-current side whatever order the device points came in.
        If l(0)(1) < l(l.Count - 1)(1) Then l.Reverse()   ' start from the slow end
        ' The first point is raised to 10^7 s unless it is already higher, so a damage curve above
        ' the device's top still meets the device.
        l.Insert(0, {l(0)(0), Math.Max(LogTop, l(0)(1))})                       ' vertical extension at the start
        ' The last time is carried on to 10^9 A, so currents beyond the device's last point get
        ' its final time instead of NaN.
        Dim last = l(l.Count - 1) : l.Add({Math.Max(LogRight, last(0)), last(1)}) ' horizontal extension at the end
        Return l
    End Function

    ''' <summary>The device's log tripping time at x = log10(amps) (linear in log-log); where sections overlap, the highest time is taken.</summary>
    Private Shared Function _deviceLogTimeAt(dev As List(Of Double()), x As Double) As Double
        Dim ty As Double = Double.NaN
        For i As Integer = 0 To dev.Count - 2
            Dim ax = dev(i), bx = dev(i + 1)
            Dim lo = Math.Min(ax(0), bx(0)), hi = Math.Max(ax(0), bx(0))
            If x < lo - LogTolerance OrElse x > hi + LogTolerance Then Continue For
            Dim val As Double
            ' A vertical section has no single time; the slower end is taken, which judges the
            ' device against its worst case.
            If hi - lo <= LogTolerance Then val = Math.Max(ax(1), bx(1)) _
            Else val = ax(1) + (x - ax(0)) / (bx(0) - ax(0)) * (bx(1) - ax(1))
            ' Where sections overlap in current, the slowest time wins, for the same reason.
            If Double.IsNaN(ty) OrElse val > ty Then ty = val
        Next
        Return ty
    End Function

    ''' <summary>Whether two segments meet; mx returns the x of the meeting point (the leftmost one for collinear overlaps).</summary>
    Private Shared Function _segmentsMeet(ax As Double, ay As Double, bx As Double, by As Double, cx As Double, cy As Double, dx As Double, dy As Double, ByRef mx As Double) As Boolean
        Dim rx = bx - ax, ry = by - ay, sx = dx - cx, sy = dy - cy, wx = cx - ax, wy = cy - ay
        Dim lr = rx * rx + ry * ry, ls = sx * sx + sy * sy
        ' Zero-length segments never count as meeting.
        If lr <= 0.000000000000000001 OrElse ls <= 0.000000000000000001 Then Return False
        Dim den = rx * sy - ry * sx
        ' The cross product is compared against the lengths, so the parallel test is on the angle
        ' and doesn't depend on segment length.
        If Math.Abs(den) > LogTolerance * Math.Sqrt(lr * ls) Then ' the segments aren't parallel: they meet once at most
            Dim d1 = (wx * sy - wy * sx) / den, d2 = (wx * ry - wy * rx) / den
            Dim e1 = LogTolerance / Math.Sqrt(lr), e2 = LogTolerance / Math.Sqrt(ls)
            ' The tolerance widens each segment slightly, so curves that only touch at an endpoint
            ' count as meeting.
            If d1 < -e1 OrElse d1 > 1 + e1 OrElse d2 < -e2 OrElse d2 > 1 + e2 Then Return False
            mx = ax + d1 * rx : Return True
        End If
        ' parallel segments: they meet only when collinear and overlapping
        If Math.Abs(wx * ry - wy * rx) / Math.Sqrt(lr) > LogTolerance Then Return False
        Dim t0 = (wx * rx + wy * ry) / lr, t1 = ((dx - ax) * rx + (dy - ay) * ry) / lr
        ' The overlap is clipped to the damage segment's [0, 1] range. The Min below is needed
        ' because rx may be negative, giving the leftmost x.
        Dim u0 = Math.Max(0D, Math.Min(t0, t1)), u1 = Math.Min(1D, Math.Max(t0, t1))
        If u0 > u1 + LogTolerance / Math.Sqrt(lr) Then Return False
        mx = Math.Min(ax + u0 * rx, ax + u1 * rx) : Return True
    End Function

    Public Shared Function Roman(n As Integer) As String
        Select Case n
            Case 1 : Return "I"
            Case 2 : Return "II"
            Case 3 : Return "III"
            Case 4 : Return "IV"
        End Select
        Return n.ToString()
    End Function

    ''' <summary>Whether the device clears the damage curve with its current multiplied by factor. Sets ieeeFails when the device doesn't protect against the fault-region curve, iecFails when it doesn't clear the IEC current within 2 s.</summary>
    Private Function _clears(device As TimeAmparesCurve, factor As Double, ByRef ieeeFails As Boolean, ByRef iecFails As Boolean) As Boolean
        Dim dev = DevicePoints(device)
        iecFails = False
        Dim curve = FaultRegionCurve()
        ' Only the fault region (from 3.5 p.u.) is checked. The part of the damage curve below it
        ' never fails a device.
        ieeeFails = (curve IsNot Nothing AndAlso Not Protects(dev, ToAmps(curve, BaseAmps, factor)))
        If IecCurrent > 0 Then
            Dim t = DeviceTime(dev, IecCurrent * BaseAmps * factor)
            ' A NaN time, meaning the current lies left of the device curve, counts as not
            ' clearing, and so does exactly 2 s.
            iecFails = (Double.IsNaN(t) OrElse t >= 2)
        End If
        Return Not ieeeFails AndAlso Not iecFails
    End Function

    ''' <summary>A device's points, with the current multiplied by its parallel switches; Nothing when the curve has fewer than 2 points.</summary>
    Public Shared Function DevicePoints(device As TimeAmparesCurve) As List(Of CurvePoint)
        If device Is Nothing OrElse device.MaxCurve Is Nothing OrElse device.MaxCurve.Count < 2 Then Return Nothing
        ' ParallelSwitches of 0 or less counts as one switch.
        Dim parallel As Integer = Math.Max(1, device.ParallelSwitches)
        ' With one switch the device's own MaxCurve list is returned, not a copy. Callers must not
        ' change it.
        If parallel = 1 Then Return device.MaxCurve
        Dim points As New List(Of CurvePoint)(device.MaxCurve.Count)
        For Each ct In device.MaxCurve
            points.Add(New CurvePoint(ct.x * parallel, ct.y))
        Next
        Return points
    End Function

    ''' <summary>The damage curve's time (log-log interpolation) at a per-unit current; the lowest time where segments overlap, NaN outside the curve.</summary>
    Private Shared Function _curveTime(curve As List(Of CurvePoint), x As Double) As Double
        Dim ty = Double.NaN
        For i = 0 To curve.Count - 2
            Dim p = curve(i), q = curve(i + 1), y As Double
            ' A vertical segment (such as the mechanical drop at meetX) applies only at its exact
            ' x and gives its lower time.
            If p.x = q.x Then
                If x <> p.x Then Continue For
                y = Math.Min(p.y, q.y)
            Else
                If x < Math.Min(p.x, q.x) OrElse x > Math.Max(p.x, q.x) Then Continue For
                Dim w = Math.Log(x / p.x) / Math.Log(q.x / p.x)
                y = Math.Exp(Math.Log(p.y) + w * (Math.Log(q.y) - Math.Log(p.y)))
            End If
            ' Where segments share a current, the lowest damage time is used. At the vertical drop
            ' this is the mechanical time.
            If Double.IsNaN(ty) OrElse y < ty Then ty = y
        Next
        Return ty
    End Function

    ''' <summary>The per-unit currents between which the device is not faster than the damage curve; False when no such current is found.</summary>
    Private Function _failRange(device As TimeAmparesCurve, factor As Double, ByRef fromPu As Double, ByRef toPu As Double) As Boolean
        Dim curve = FaultRegionCurve()
        If curve Is Nothing Then Return False
        Dim fromDa As Double = curve(0).x
        Dim toDa As Double = curve(curve.Count - 1).x
        ' 400 log-spaced steps across the fault region
        Dim col As New List(Of Double)(401), cola As New List(Of Double)(401)
        ' The 401 samples are geometric. From 3.5 to 25 p.u. each step multiplies the current by
        ' (25 / 3.5)^(1/400) ≈ 1.0049.
        For j = 0 To 400
            col.Add(fromDa * (toDa / fromDa) ^ (j / 400)) : cola.Add(col(j) * BaseAmps * factor)
        Next
        Dim dt = DeviceTimes(DevicePoints(device), cola)
        fromPu = Double.NaN
        For j = 0 To 400
            Dim c = col(j), dmg = _curveTime(curve, c)
            If Double.IsNaN(dmg) Then Continue For
            Dim dev = dt(j)
            ' A sample where the device has no time is counted as failing.
            If Double.IsNaN(dev) OrElse dev >= dmg Then
                If Double.IsNaN(fromPu) Then fromPu = c
                ' toPu is the last failing sample. Passing samples between fromPu and toPu are not
                ' excluded from the range.
                toPu = c
            End If
        Next
        Return Not Double.IsNaN(fromPu)
    End Function

    ''' <summary>The current range where the device fails, for the failure text.</summary>
    Private Function _rangeText(device As TimeAmparesCurve, factor As Double) As String
        Dim en = (lang = "_en")
        Dim fromPu As Double, toPu As Double
        ' No sampled failure (for example when only a crossing between samples failed) falls back
        ' to quoting the range up to Imax.
        If Not _failRange(device, factor, fromPu, toPu) Then Return If(en, " up to Imax = ", " έως Imax = ") & AmpsText(EndCurrent * BaseAmps * factor)
        Dim fmt = Function(v As Double) Math.Round(v, 2).ToString(Globalization.CultureInfo.InvariantCulture)
        Return If(en, " between ", " μεταξύ ") & fmt(fromPu) & If(en, " and ", " και ") & fmt(toPu) & " x Ir (" & AmpsText(fromPu * BaseAmps * factor) & " - " & AmpsText(toPu * BaseAmps * factor) & ")"
    End Function

#Region "Damage curve data"

    ' Thermal curve points (per-unit current, seconds) of the dry-type and liquid-immersed curves;
    ' beyond the last point the time is ThermalI2t / x².
    Public Const ThermalI2t As Double = 1250
    Public Const TwoSeconds As Double = 2 ' the time of fault clearing for the IEC 60076-5 criterion

    ''' <summary>
    ''' The points must ascend in current; the last one must satisfy x²·t = ThermalI2t, or
    ''' ThermalTime jumps at 5 p.u.
    ''' </summary>
    Private Shared ReadOnly LiquidPoints As Double(,) = {{2.0, 1800}, {3.0, 300}, {4.5, 60}, {5.0, 50}}
    ''' <summary>
    ''' The dry-type curve is a single point, so from √12.5 ≈ 3.54 p.u. on its thermal curve is I²t
    ''' = 1250 throughout.
    ''' </summary>
    Private Shared ReadOnly DryPoints As Double(,) = {{Math.Sqrt(12.5), 100}}
#End Region

End Class
