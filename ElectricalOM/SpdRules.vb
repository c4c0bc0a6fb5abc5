' Checks the settings of a surge protective device (SPD) against conductor-size rules and PV
' DC-side rules for whichever wiring regulation is active, and builds help text for the SPD
' fields. PlaceOf works out where the SPD sits. For a PV DC side it walks up the tree to the
' rectifier-inverter board, then takes the array's UocMax from that board and IscMax by summing
' the strings beneath it. Issues runs the conductor checks and then the PV DC checks on the
' settings and that place, and collects SpdIssue records. FieldInfo uses the same place to add
' computed values to help text. CurrentReg is re-read on every call, so all results follow the
' global regulation setting at call time.
Imports ElectricalOMCommon

Module SpdRules

    Private Enum Reg
        BS
        IEC
        ASNZS
        NEC
    End Enum

    ''' <summary>
    ''' The order of the tests decides ties: AS/NZS 3000 wins over an 18th-edition setting, then NEC
    ''' is tested, and any other regulation falls back to IEC.
    ''' </summary>
    Private Function CurrentReg() As Reg
        If GlobalData.IsASNZS3000() Then Return Reg.ASNZS
        If GlobalData.IsAny18thEdition() Then Return Reg.BS
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_National_Electric_Code Then Return Reg.NEC
        Return Reg.IEC
    End Function

    ''' <summary>
    ''' The defaults (false, 0) mean "not DC, not PV, unknown". PlaceOf returns them when it cannot
    ''' resolve a board, and Issues and FieldInfo substitute them for Nothing. A zero UocMax or
    ''' IscMax skips the checks that depend on it.
    ''' </summary>
    Friend Class SpdPlace
        Friend DCSide As Boolean
        Friend PVDCSide As Boolean
        Friend UocMax As Double
        Friend IscMax As Double
    End Class

    'The installation side of the SPD: the DC side of an inverter board draws from
    'the PV array, while the AC side of the same board draws from the mains.
    Friend Function PlaceOf(owner As element, incomer As Boolean) As SpdPlace
        Dim p As New SpdPlace
        If owner Is Nothing Then Return p
        ' For an incomer, the owner is itself the board. Otherwise the owner is treated as a tree
        ' node and its parent board is used.
        Dim board As db = If(incomer, TryCast(owner, db), TryCast(CType(owner, Tree.TreeNode).Parent, db))
        If board Is Nothing Then Return p
        ' For an outgoing device, a rectifier board's output also counts as DC even when board.DC
        ' is false. For an incomer, only board.DC counts.
        p.DCSide = If(incomer, board.DC, board.DC OrElse board.IsRectifier)
        p.PVDCSide = p.DCSide AndAlso board.InverterLoad
        If p.PVDCSide Then
            Dim pvBoard As db = FindPVInverter(board)
            If pvBoard IsNot Nothing Then
                ' The optimised PV voltage is preferred when it is positive. For example,
                ' optimised 0 and RenewableVolts 600 give UocMax 600.
                p.UocMax = If(pvBoard.OptimisedPV_Volts > 0, pvBoard.OptimisedPV_Volts, pvBoard.RenewableVolts)
                ' The current is summed under the rectifier-inverter board that was found, not
                ' under the SPD's own board.
                p.IscMax = PVStringsIscMax(pvBoard)
            End If
        End If
        Return p
    End Function

    Private Function FindPVInverter(board As db) As db
        ' Walk up the installation side. A branch on the DC side of an inverter board hangs
        ' from the PV inverter (the rectifier-inverter). Where no PV inverter is in the way,
        ' stop; there is no Ucpv.
        Dim b As db = board
        ' The walk climbs only through boards that carry an inverter load. It stops at the first
        ' rectifier-inverter, at a board without an inverter load, or where the parent is not a
        ' board.
        Do While b IsNot Nothing AndAlso b.InverterLoad AndAlso Not b.IsRectifierInverter
            b = TryCast(b.Parent, db)
        Loop
        ' If the loop ended on an ordinary board, no PV inverter lies on the path and the caller
        ' keeps UocMax and IscMax at 0.
        If b Is Nothing OrElse Not b.IsRectifierInverter Then Return Nothing
        Return b
    End Function

    Private Function PVStringsIscMax(node As Tree.TreeNode) As Double
        'ISCPV must reach the fault current of the PV strings likely to charge the SPD.
        'Strings in parallel onto one DC bus therefore add.
        Dim total As Double = 0
        ' This recurses through child boards. A PV-panel element counts only when it is active,
        ' not on standby and has a PVString. Other elements add nothing. For example, two active
        ' strings of 10.5 A each, one under a sub-board, give 21 A.
        For Each n As Tree.TreeNode In node.Nodes
            Dim el As element = TryCast(n, element)
            If el IsNot Nothing Then
                If el.TypeElement IsNot Nothing AndAlso el.TypeElement.IsPVPanel Then
                    If el.IsActive AndAlso Not el.IsStandBy AndAlso el.PVString IsNot Nothing Then total += el.PVString.Isc_MAX
                ElseIf TypeOf el Is db Then
                    total += PVStringsIscMax(el)
                End If
            End If
        Next
        Return total
    End Function

    Friend Class SpdIssue
        Friend [Field] As SpdField
        Friend Level As SpdLevel
        Friend Comment As String
        Friend Text As String
    End Class

    Friend Enum SpdField
        LineConductor
        EarthConductor
        Uc
        NominalIn
        Iimp
        IscPV
    End Enum

    Friend Enum SpdLevel
        Critical
        Important
    End Enum

    'The conditions an SPD must meet.
    Friend Function Issues(s As SPDSettings, p As SpdPlace) As List(Of SpdIssue)
        Dim list As New List(Of SpdIssue)
        ' Without an SPD type nothing can be checked, so an empty list is returned.
        If s Is Nothing OrElse String.IsNullOrEmpty(s.Type) Then Return list
        If p Is Nothing Then p = New SpdPlace
        ' Conductor issues come first in the list, then PV DC issues.
        ConductorIssues(s, p, list)
        PVDCIssues(s, p, list)
        Return list
    End Function

    Private Sub Add(list As List(Of SpdIssue), f As SpdField, lvl As SpdLevel, comment As String, text As String)
        list.Add(New SpdIssue With {.Field = f, .Level = lvl, .Comment = comment, .Text = text})
    End Sub

    Private Sub ConductorIssues(s As SPDSettings, p As SpdPlace, list As List(Of SpdIssue))
        ' Only the "_en" language gets English wording. Every other language gets the Greek texts
        ' below.
        Dim lang As Boolean = (Electrical2OMeditionFunctions.lang = "_en")
        Dim cond As Double = s.ConductorSize
        Dim pe As Double = s.CPCSize
        Dim T1 As Boolean = s.Type.Contains("T1")
        ' T1 takes precedence, so a type containing both "T1" and "T2" is checked as T1. The
        ' Contains test is case-sensitive.
        Dim T2 As Boolean = Not T1 AndAlso s.Type.Contains("T2")
        Dim cfield As String = If(lang, "SPD Phase Conductor Size", "Αγωγός Φάσης SPD")
        Dim pefield As String = If(lang, "SPD Earthing Conductor Size", "Αγωγός Γείωσης SPD")

        Select Case CurrentReg()
            Case Reg.ASNZS
                'AS/NZS 3000 F1.2.5: the minimum size of both the phase and the earth
                'conductor of an SPD is 6 mm2, consistent with its backup fuse or circuit breaker.
                If cond > 0 AndAlso cond < 6 Then
                    ' Under AS/NZS, a size is checked only when it has been entered (above 0), and
                    ' the result is Important rather than Critical. The comment strings here stay
                    ' English whatever the language.
                    Add(list, SpdField.LineConductor, SpdLevel.Important, "SPD Phase Conductor Size", "The line connecting conductor of an SPD should be not less than 6 mm², consistent with the rating of its backup fuse or circuit-breaker (AS/NZS 3000 Paragraph F1.2.5)")
                End If
                If pe > 0 AndAlso pe < 6 Then
                    Add(list, SpdField.EarthConductor, SpdLevel.Important, "SPD Earthing Conductor Size", "The earth / neutral connecting conductor of an SPD should be not less than 6 mm², consistent with the rating of its backup fuse or circuit-breaker (AS/NZS 3000 Paragraph F1.2.5)")
                End If
            Case Reg.BS
                'BS 7671 534.4.10.
                Dim note As String = If(p.PVDCSide, "BS 7671 Reg 712.534.105", "BS 7671 Reg 534.4.10")
                ' The note changes only the earth-conductor reference, switching to 712.534.105 on
                ' the PV DC side. A type that is neither T1 nor T2 gets no conductor check.
                If T1 OrElse T2 Then
                    ' Under BS 7671, T1 needs 6 mm² line and 16 mm² earth, and T2 needs 2.5 mm²
                    ' and 6 mm².
                    Dim Tmin As Double = If(T1, 6, 2.5)
                    Dim Emin As Double = If(T1, 16, 6)
                    Dim label As String = If(T1, "T1", "T2")
                    ' Unlike the earth check, this also fires when the size is 0. For example, a
                    ' T2 with no line size entered is reported against 2.5 mm².
                    If cond < Tmin Then
                        Add(list, SpdField.LineConductor, SpdLevel.Critical, cfield, If(lang, "The minimum line conductor size for a " & label & " SPD is " & (Tmin) & "mm² (BS 7671 Reg 534.4.10)", "Η ελάχιστη διατομή αγωγού φάσης για " & label & " SPD είναι " & (Tmin) & "mm² (BS 7671 Reg 534.4.10)"))
                    End If
                    If pe > 0 AndAlso pe < Emin Then
                        Add(list, SpdField.EarthConductor, SpdLevel.Critical, pefield, If(lang, "The minimum earthing conductor size for a " & label & " SPD is " & (Emin) & "mm² (" & note & ")", "Η ελάχιστη διατομή αγωγού γείωσης για " & label & " SPD είναι " & (Emin) & "mm² (" & note & ")"))
                    End If
                End If

            Case Else
                If T1 OrElse T2 Then
                    Dim label As String = If(T1, "T1", "T2")
                    Dim Tmin As Double = If(T1, 6, 2.5)
                    Dim ref As String = If(T1, "EN 62305-2 & BS7671:2015 534.2.1", "BS7671:2015 534.2.1")
                    ' Outside BS and AS/NZS, the T1 earth minimum depends on the Lightning flag
                    ' (16 mm² if set, otherwise 6 mm²). T2 needs 4 mm².
                    Dim Emin As Double = If(T1, (If(s.Lightning, 16, 6)), 4)
                    Dim Eref As String = ref
                    'On the PV DC side IEC 60364-7-712:2017 sets the earth minimums.
                    If p.PVDCSide AndAlso CurrentReg() = Reg.IEC Then
                        Emin = If(T1, 16, 6)
                        Eref = "IEC 60364-7-712:2017 712.534.4.10"
                    End If
                    If cond < Tmin Then
                        Add(list, SpdField.LineConductor, SpdLevel.Critical, cfield, If(lang, "The minimum phase conductor size for a " & label & " SPD must be " & (Tmin) & "mm² (" & ref & ")", "Η ελάχιστη διατομή αγωγού φάσης για " & label & " SPD πρέπει να είναι " & (Tmin) & "mm² (" & ref & ")"))
                    End If
                    If pe > 0 AndAlso pe < Emin Then
                        Add(list, SpdField.EarthConductor, SpdLevel.Critical, pefield, If(lang, "The minimum earthing conductor size for a " & label & " SPD must be " & (Emin) & "mm² (" & Eref & ")", "Η ελάχιστη διατομή αγωγού γείωσης για " & label & " SPD πρέπει να είναι " & (Emin) & "mm² (" & Eref & ")"))
                    End If
                End If
        End Select
    End Sub

    Private Sub PVDCIssues(s As SPDSettings, p As SpdPlace, list As List(Of SpdIssue))
        ' Every check below applies only on the DC side of a PV inverter.
        If Not p.PVDCSide Then Exit Sub
        Dim current As Reg = CurrentReg()
        'Under NEC nothing is checked here.
        If current = Reg.NEC Then Exit Sub
        ' Unlike ConductorIssues, these flags are independent, so a type containing both gets both
        ' the In check and the Iimp check.
        Dim isT2 As Boolean = s.Type.Contains("T2")
        Dim isT1 As Boolean = s.Type.Contains("T1")
        'Ucpv not less than UOC MAX of the PV array.
        '
        'ASNZS needs Uc of the d.c. SPD higher than Uoc.
        If p.UocMax > 0 Then
            ' AS/NZS needs Uc strictly above UocMax, while the others accept equality. For
            ' example, Uc 1000 V with UocMax 1000 V is flagged (Important) under AS/NZS but passes
            ' under IEC or BS.
            If If(current = Reg.ASNZS, s.Uc <= p.UocMax, s.Uc < p.UocMax) Then
                Add(list, SpdField.Uc, If(current = Reg.ASNZS, SpdLevel.Important, SpdLevel.Critical), "SPD Ucpv", _
                    "The SPD's maximum continuous operating voltage (" & s.Uc & " V) shall be " & _
                    If(current = Reg.ASNZS, "higher than", "not less than") & " UOC MAX of the PV array (" & Math.Round(p.UocMax, 2) & " V), between its + and - terminals and between its live terminals and earth (" & Ref(current, SpdField.Uc) & ")")
            End If
        End If
        'Type 2: In not less than 5 kA.
        If isT2 AndAlso s.Imax < 5 AndAlso current <> Reg.ASNZS Then
            ' The In rule is tested on the Imax setting, against 5 kA, and is skipped under
            ' AS/NZS. Equality passes.
            Add(list, SpdField.NominalIn, SpdLevel.Critical, "SPD In", _
                "The nominal discharge current In of a Type 2 SPD on the PV DC side shall be at least 5 kA (entered " & s.Imax & " kA) (" & Ref(current, SpdField.NominalIn) & ")")
        End If
        'Type 1: Iimp lightning-level, 12.5 kA used where it is not calculated.
        If isT1 AndAlso s.Iimp < 12.5 AndAlso current <> Reg.ASNZS Then
            ' The threshold is 12.5 kA and is skipped under AS/NZS. For example, an Iimp of 12.5
            ' passes and 12 is flagged.
            Add(list, SpdField.Iimp, SpdLevel.Critical, "SPD Iimp", _
                "Where Iimp is not calculated, Iimp of a Type 1 SPD on the PV DC side shall be not less than 12.5 kA, lightning protection level III (entered " & s.Iimp & " kA) (" & Ref(current, SpdField.Iimp) & ")")
        End If
        'ISCPV must reach the PV short-circuit current likely to flow through a short-
        'circuit of the SPD. Left at 0, i.e. not entered, ISCPV is not checked.
        If s.IscPV > 0 AndAlso p.IscMax > 0 AndAlso s.IscPV < p.IscMax Then
            ' Both values must be positive for the check to run, and equality passes. For example,
            ' an ISCPV of 20 A against strings summing to 21 A is flagged.
            Add(list, SpdField.IscPV, If(current = Reg.ASNZS, SpdLevel.Important, SpdLevel.Critical), "SPD ISCPV", _
                "The SPD's short-circuit current rating ISCPV (" & s.IscPV & " A) shall be not less than ISC MAX of the PV array (" & Math.Round(p.IscMax, 2) & " A, the strings under the inverter) (" & Ref(current, SpdField.IscPV) & ")")
        End If
    End Sub

    ''' <summary>
    ''' NEC falls through to the IEC references. A pair not listed, such as an AS/NZS In or any
    ''' conductor field, returns an empty string.
    ''' </summary>
    Private Function Ref(r As Reg, f As SpdField) As String
        Select Case r
            Case Reg.BS
                Select Case f
                    Case SpdField.Uc : Return "BS 7671 Reg 712.534.102.3"
                    Case SpdField.NominalIn : Return "BS 7671 Reg 712.534.102.4"
                    Case SpdField.IscPV : Return "BS 7671 Reg 712.534.102.5"
                    Case SpdField.Iimp : Return "BS 7671 Reg 712.534.102.6"
                End Select
            Case Reg.ASNZS
                Select Case f
                    Case SpdField.Uc : Return "AS/NZS 5033:2021 Appendix G, G.4.1"
                    Case SpdField.IscPV : Return "IEC 60364-7-712:2017 712.534.4.4.101.6; AS/NZS 5033:2021 3.6(b) requires d.c. SPDs to IEC 61643-31, which rates ISCPV"
                End Select
            Case Else
                Select Case f
                    Case SpdField.Uc : Return "IEC 60364-7-712:2017 712.534.4.4.101.4"
                    Case SpdField.NominalIn : Return "IEC 60364-7-712:2017 712.534.4.4.101.5"
                    Case SpdField.IscPV : Return "IEC 60364-7-712:2017 712.534.4.4.101.6"
                    Case SpdField.Iimp : Return "IEC 60364-7-712:2017 712.534.4.4.101.7"
                End Select
        End Select
        Return ""
    End Function

    'The help text of a field. On the PV DC side the PV array's UOC MAX and ISC MAX
    'are appended, as results of the calculation.
    Friend Function FieldInfo(f As SpdField, p As SpdPlace) As String
        ' Without a place, the generic, non-PV help text is given.
        If p Is Nothing Then p = New SpdPlace
        Dim current As Reg = CurrentReg()
        Select Case f
            Case SpdField.Uc
                ' NEC and non-PV positions get only the one-line generic Uc definition.
                If p.PVDCSide AndAlso current <> Reg.NEC Then
                    Return "Ucpv - the maximum continuous operating voltage of an SPD on the DC side of a PV installation." & vbCrLf & vbCrLf & _
                        "Check: Ucpv " & If(current = Reg.ASNZS, "higher than", "not less than") & " UOC MAX of the PV array, between the + and - terminals and between the live terminals and earth." & vbCrLf & _
                        "PV array UOC MAX here: " & If(p.UocMax > 0, Math.Round(p.UocMax, 2) & " V (from the PV inverter)", "not known yet (run the calculation)") & vbCrLf & vbCrLf & _
                        "Reference: " & Ref(current, SpdField.Uc) & "."
                End If
                Return "Uc - The maximum voltage which may be continuously applied to the SPD without it conducting"
            Case SpdField.IscPV
                Dim s As String = "ISCPV - the SPD's short-circuit current rating: the maximum prospective short-circuit current from the PV array for which the SPD, with its specified disconnector, is rated (manufacturer's data, IEC 61643-31 / BS EN 61643-31)." & vbCrLf & _
                    "An SPD can fail to a short-circuit, and the PV modules then keep feeding it." & vbCrLf & vbCrLf & _
                    "Check: ISCPV not less than ISC MAX of the PV array; SPDs for which this parameter is not given shall not be used. Left at 0 (not entered), it is not checked." & vbCrLf & _
                    "PV array ISC MAX here: " & If(p.IscMax > 0, Math.Round(p.IscMax, 2) & " A (sum of the strings under the inverter, each 1.25 x Isc STC or the optimiser's output)", "not known (no PV strings under the inverter)") & vbCrLf & vbCrLf & _
                    "Reference: " & Ref(current, SpdField.IscPV) & "."
                ' The ISCPV text is returned whatever the position or regulation. Only the AS/NZS
                ' remark is conditional.
                If current = Reg.ASNZS Then s &= vbCrLf & "AS/NZS 5033:2021 has no clause of its own on ISCPV."
                Return s
            Case SpdField.NominalIn
                ' The PV paragraph is appended only under BS or IEC, matching where PVDCIssues
                ' checks In and Iimp.
                Return "In - the nominal discharge current (8/20 μs) of a Type 2 SPD." & If(p.PVDCSide AndAlso current <> Reg.ASNZS AndAlso current <> Reg.NEC, _
                    vbCrLf & vbCrLf & "PV DC side: at least 5 kA; a higher value gives the SPD a longer service life." & vbCrLf & "Reference: " & Ref(current, SpdField.NominalIn) & ".", "")
            Case SpdField.Iimp
                Return "Iimp - the impulse discharge current (10/350 μs) of a Type 1 SPD." & If(p.PVDCSide AndAlso current <> Reg.ASNZS AndAlso current <> Reg.NEC, _
                    vbCrLf & vbCrLf & "PV DC side: where Iimp is not calculated, not less than 12.5 kA (lightning protection level III)." & vbCrLf & "Reference: " & Ref(current, SpdField.Iimp) & ".", "")
            ' The conductor fields have no help text here.
            Case Else : Return ""
        End Select
    End Function

    'Wraps a long line of text at spaces.
    Friend Function Wrap(text As String, Optional width As Integer = 90) As String
        ' Nothing and empty text are returned unchanged.
        If String.IsNullOrEmpty(text) Then Return text
        Dim sb As New System.Text.StringBuilder
        ' CRLF is normalised to LF before splitting, so existing line breaks are kept. Each source
        ' line ends with its own CRLF.
        For Each line As String In text.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
            Dim col As Integer = 0
            For Each w As String In line.Split(CChar(" "))
                ' A word is never broken. One longer than the width sits alone on its line. For
                ' example, at width 10, "aaa bbbbbbb" breaks, because 3 + 1 + 7 = 11. Repeated
                ' spaces make empty words that still add 1 column each.
                If col > 0 AndAlso col + 1 + w.Length > width Then
                    sb.Append(vbCrLf) : col = 0
                ElseIf col > 0 Then
                    sb.Append(" ") : col += 1
                End If
                sb.Append(w) : col += w.Length
            Next
            sb.Append(vbCrLf)
        Next
        ' TrimEnd removes the final CRLF along with any trailing spaces.
        Return sb.ToString().TrimEnd()
    End Function

End Module
