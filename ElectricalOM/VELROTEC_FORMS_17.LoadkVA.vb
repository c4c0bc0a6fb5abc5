' Works out an installation's load in kVA group by group, then writes the figures, per-type
' circuit summaries and supply data into the form's text boxes. For each appliance type it walks
' the tree under OriginalSupply.Nodes(0) with countElementAndCalcPower. Shared fields such as
' elementsCalced, OtherCircuitCount, powerCalced and the six phase entries of powers are reset
' before a call and read afterwards, together with OthersCalc. Four groups (lighting, sockets,
' heating and fixed appliances, and motors with inverters) each end with calcLOAD(powers), and the
' four results add up to the total. Panel_5 or Panel_4 decides which set of text boxes is filled.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions


Partial Public Class VELROTEC_FORMS_17
    Inherits Form

    ''' <summary>
    ''' calcTYPE is passed unchanged to every countElementAndCalcPower call, and here it is tested
    ''' only against 1. The result reaches the caller through the text boxes; the return value is 0
    ''' on every path.
    ''' </summary>
    Private Function loadkVA(ByVal calcTYPE As Integer)
        ' node comes from Supply, while every count walks OriginalSupply. Later lines read
        ' node.HasPFC, node.Inn and node.type without a check, so callers need Supply to hold at
        ' least one node.
        Dim node As db = Nothing
        If Me.Supply.Nodes.Count > 0 Then
            node = Me.Supply.Nodes(0)
        End If

        Dim kVA2 As Double = 0
        Dim kVA As Double = 0
        Dim kVA3Ph As Double = 0

        ' Only boxes 56 to 66 are blanked. Boxes 67 to 70 and the supply boxes are overwritten
        ' further down, and the summary boxes receive appended text, so they must start empty on
        ' each run.
        If Panel_5.Visible = True Then
            TextBox56.Text = ""
            TextBox57.Text = ""
            TextBox58.Text = ""
            TextBox59.Text = ""
            TextBox60.Text = ""
            TextBox61.Text = ""
            TextBox62.Text = ""
            TextBox63.Text = ""
            TextBox64.Text = ""
            TextBox65.Text = ""
            TextBox66.Text = ""
        End If


        ' Holds the optional " x <kVA per circuit> = <product>kVA" suffix, rebuilt for each socket
        ' or lighting category and empty unless CheckBox65 is checked.
        Dim perCircuitCalc As String = ""

        'LIGHT CIRCUITS
        elementsCalced = 0
        ' Each group resets the shared counters before its first walk. The later reads of
        ' elementsCalced, powerPerCircuit and the socket counts rely on countElementAndCalcPower
        ' updating these fields.
        powerCalced = 0
        powerPerCircuit = 0
        RingSocketsCount = 0
        RadialSocketsCount = 0
        ThreePhSocketsCount = 0

        LightCircuitCount = 0

        ' powers holds an X and a Y entry for each of the three phases. It is zeroed only at the
        ' start of a group, so every walk inside one group adds into the same six values before
        ' calcLOAD reduces them.
        powers("L1X") = 0 : powers("L1Y") = 0 : powers("L2X") = 0 : powers("L2Y") = 0 : powers("L3X") = 0 : powers("L3Y") = 0
        ' The second argument is a type code and the third is 1 for single-phase or 3 for
        ' three-phase items. The same code means different items depending on the third argument:
        ' 9 with 1 is the kitchen, while 9 with 3 is three-phase sockets. Codes 0 and 26 both
        ' count as lighting.
        countElementAndCalcPower(OriginalSupply.Nodes(0), 0, 1, calcTYPE, True)
        countElementAndCalcPower(OriginalSupply.Nodes(0), 26, 1, calcTYPE, True)

        perCircuitCalc = ""
        ' VB's And evaluates every operand. Example: powerPerCircuit 0.1, 12 elements and
        ' CheckBox65 checked give " x 0.1kVA = 1.2kVA", so TextBox57 reads "12 x 0.1kVA = 1.2kVA (
        ' κυκλώματα: 3 )" when LightCircuitCount is 3.
        If powerPerCircuit > 0 And elementsCalced > 0 And CheckBox65.Checked Then perCircuitCalc = " x " & powerPerCircuit & "kVA = " & myRound(powerPerCircuit * elementsCalced, 2) & "kVA"
        If elementsCalced > 0 And Panel_5.Visible Then
            TextBox57.Text = elementsCalced & perCircuitCalc & " ( κυκλώματα: " & LightCircuitCount & " )"
        End If
        ' The lighting total is taken before powers is cleared at the next step, so it covers only
        ' codes 0 and 26 with phase argument 1.
        kVA3Ph = calcLOAD(powers)
        If Panel_5.Visible Then TextBox68.Text = kVA3Ph
        'RING
        powers("L1X") = 0 : powers("L1Y") = 0 : powers("L2X") = 0 : powers("L2Y") = 0 : powers("L3X") = 0 : powers("L3Y") = 0
        elementsCalced = 0
        powerCalced = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 1, 1, calcTYPE, True)

        perCircuitCalc = ""
        If powerPerCircuit > 0 And RingSocketsCount > 0 And CheckBox65.Checked Then perCircuitCalc = " x " & powerPerCircuit & "kVA = " & myRound(powerPerCircuit * RingSocketsCount, 2) & "kVA"

        If elementsCalced > 0 And Panel_5.Visible Then
            TextBox59.Text = "Δακτυλιοειδές κυκλώματα: " & OthersCalc
        End If

        'RADIAL
        elementsCalced = 0
        ' powers and powerCalced are not reset here, so radial sockets add onto the ring socket
        ' values already gathered.
        countElementAndCalcPower(OriginalSupply.Nodes(0), 2, 1, calcTYPE, True)

        perCircuitCalc = ""
        If powerPerCircuit > 0 And RadialSocketsCount > 0 And CheckBox65.Checked Then perCircuitCalc = " x " & powerPerCircuit & "kVA = " & myRound(powerPerCircuit * RadialSocketsCount, 2) & "kVA"

        If elementsCalced > 0 And Panel_5.Visible Then
            TextBox58.Text = "Ακτινωτά κυκλώματα: " & OthersCalc
        End If

        '3Ph
        elementsCalced = 0
        ' Code 9 with phase argument 3 selects three-phase sockets. Their load joins the same
        ' powers as the ring and radial sockets.
        countElementAndCalcPower(OriginalSupply.Nodes(0), 9, 3, calcTYPE, True)

        perCircuitCalc = ""
        If powerPerCircuit > 0 And ThreePhSocketsCount > 0 And CheckBox65.Checked Then perCircuitCalc = " x " & powerPerCircuit & "kVA = " & myRound(powerPerCircuit * ThreePhSocketsCount, 2) & "kVA"

        If elementsCalced > 0 And Panel_5.Visible Then
            ' Appends to the radial box TextBox58, so one box carries both summaries. If no radial
            ' circuits exist, the box holds only this text, because it was blanked at the start.
            TextBox58.Text &= " 3Ph κυκλώματα: " & OthersCalc
        End If

        'Existing System
        kVA = calcLOAD(powers)
        ' kVA is the combined socket load of ring, radial and three-phase sockets.
        If Panel_5.Visible Then TextBox67.Text = kVA



        'THERMANSEIS
        Dim ThermansiTextBox = TextBox62
        ' The heating and fixed-appliance group starts here with its own reset. Every type up to
        ' two-phase lighting adds into these powers, which produce kVA2.
        powers("L1X") = 0 : powers("L1Y") = 0 : powers("L2X") = 0 : powers("L2Y") = 0 : powers("L3X") = 0 : powers("L3Y") = 0
        elementsCalced = 0
        powerCalced = 0
        OtherCircuitCount = 0
        ' From here on, each type uses the same pattern: reset the count, walk the tree, and if
        ' anything was found, append a label plus OthersCalc.
        countElementAndCalcPower(OriginalSupply.Nodes(0), 8, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox.Text = "Θέρμανση:" & OthersCalc
        End If

        'KOYZINA
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 9, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ' getCurrentTextBox receives the current box and the text about to be added. The
            ' returned box is the one appended to and becomes the current box for the next type,
            ' so the summary can move on from TextBox62.
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Κουζίνα:" & OthersCalc)
            ThermansiTextBox.Text &= " Κουζίνα:" & OthersCalc
        End If

        'KOYZINA me EASY SOC
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 10, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Κουζίνα με ρευματοδότη:" & OthersCalc)
            ThermansiTextBox.Text &= " Κουζίνα με ρευματοδότη:" & OthersCalc
        End If

        'TAXERMO 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 11, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Ταχύθερμο νερού(1Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Ταχύθερμο νερού(1Ph):" & OthersCalc
        End If

        'LOUTIRAS 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 12, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Θερμολουτήρας(1Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Θερμολουτήρας(1Ph):" & OthersCalc
        End If

        'FLOOR 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 13, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Υποδαπέδια θέρμανση(1Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Υποδαπέδια θέρμανση(1Ph):" & OthersCalc
        End If

        'THERMOSIF 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 14, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Θερμοσυσσωρευτής(1Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Θερμοσυσσωρευτής(1Ph):" & OthersCalc
        End If

        'HLIAKOS LOUTIRAS 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 23, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Ηλιακός θερμολουτήρας:" & OthersCalc)
            ThermansiTextBox.Text &= " Ηλιακός θερμολουτήρας:" & OthersCalc
        End If

        'PSIGEIO 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 18, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Ψυγείο:" & OthersCalc)
            ThermansiTextBox.Text &= " Ψυγείο:" & OthersCalc
        End If

        'PLYNTIRIO PIATON 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 19, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Πλυντήριο πιάτων:" & OthersCalc)
            ThermansiTextBox.Text &= " Πλυντήριο πιάτων:" & OthersCalc
        End If

        'PLYNTIRIO 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 20, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Πλυντήριο ρούχων:" & OthersCalc)
            ThermansiTextBox.Text &= " Πλυντήριο ρούχων:" & OthersCalc
        End If

        'STEGNOTIRIO 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 21, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Στεγνωτήρας ρούχων:" & OthersCalc)
            ThermansiTextBox.Text &= " Στεγνωτήρας ρούχων:" & OthersCalc
        End If

        'STATHERI SYSKEVI 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 25, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Σταθερή συσκευή(1Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Σταθερή συσκευή(1Ph):" & OthersCalc
        End If

        'STATHERI SYSKEVI-PROVLEPSH 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 28, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Σταθερή συσκευή - Πρόνοια(1Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Σταθερή συσκευή - Πρόνοια(1Ph):" & OthersCalc
        End If

        'FLOOR 3PH
        elementsCalced = 0
        OtherCircuitCount = 0
        ' Code 2 with phase argument 3 is three-phase floor heating, unlike code 2 with 1, which
        ' is radial sockets above.
        countElementAndCalcPower(OriginalSupply.Nodes(0), 2, 3, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Υποδαπέδια θέρμανση(3Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Υποδαπέδια θέρμανση(3Ph):" & OthersCalc
        End If

        'THERMANSH 3PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 3, 3, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Θέρμανση(3Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Θέρμανση(3Ph):" & OthersCalc
        End If

        'TAXERMO 3PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 4, 3, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Ταχύθερμο νερού(3Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Ταχύθερμο νερού(3Ph):" & OthersCalc
        End If

        'LOUTIRAS 3PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 5, 3, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Θερμολουτήρας(3Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Θερμολουτήρας(3Ph):" & OthersCalc
        End If

        'THERMOSIF 3PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 6, 3, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Θερμοσυσσωρευτές(3Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Θερμοσυσσωρευτές(3Ph):" & OthersCalc
        End If

        'STATHERI SYSKEVI 3Ph+N
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 7, 3, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Σταθερή συσκευή(3Ph+N):" & OthersCalc)
            ThermansiTextBox.Text &= " Σταθερή συσκευή(3Ph+N):" & OthersCalc
        End If

        'STATHERI SYSKEVI 3Ph
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 8, 3, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Σταθερή συσκευή(3Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Σταθερή συσκευή(3Ph):" & OthersCalc
        End If

        'STATHERI SYSKEVI 2Ph
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 11, 3, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Σταθερή συσκευή(2Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Σταθερή συσκευή(2Ph):" & OthersCalc
        End If

        'STATHERI SYSKEVI-PROVLEPSH 3PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 13, 3, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Σταθερή συσκευή - Πρόνοια(3Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Σταθερή συσκευή - Πρόνοια(3Ph):" & OthersCalc
        End If

        'FOTISMOS 2Ph
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 12, 3, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox = getCurrentTextBox(ThermansiTextBox, " Φωτισμός(2Ph):" & OthersCalc)
            ThermansiTextBox.Text &= " Φωτισμός(2Ph):" & OthersCalc
        End If

        'Existing System
        kVA2 = calcLOAD(powers)
        ' kVA2 covers everything from heating through two-phase lighting, the single-phase and
        ' three-phase fixed appliances alike.
        If Panel_5.Visible Then TextBox69.Text = kVA2

        'KINITIRAS
        powers("L1X") = 0 : powers("L1Y") = 0 : powers("L2X") = 0 : powers("L2Y") = 0 : powers("L3X") = 0 : powers("L3Y") = 0
        powerCalced = 0
        Dim KinitiraTextBox As TextBox = TextBox65

        'OKSIGONOKOLISI 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 15, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            KinitiraTextBox = getCurrentTextBox2(KinitiraTextBox, "Συσκευή οξυγονοκόλλησης:" & OthersCalc)
            ' As the first entry of this group it assigns rather than appends, replacing whatever
            ' TextBox65 held. This group picks boxes through getCurrentTextBox2 instead of
            ' getCurrentTextBox.
            KinitiraTextBox.Text = "Συσκευή οξυγονοκόλλησης:" & OthersCalc
        End If

        'KINITIRAS 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 16, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            KinitiraTextBox = getCurrentTextBox2(KinitiraTextBox, " Ηλεκτρικός κινητήρας(1Ph):" & OthersCalc)
            KinitiraTextBox.Text &= " Ηλεκτρικός κινητήρας(1Ph):" & OthersCalc
        End If

        'ANTLIA PIESEON 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 22, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            KinitiraTextBox = getCurrentTextBox2(KinitiraTextBox, " Αντλία πιέσεως(1Ph):" & OthersCalc)
            KinitiraTextBox.Text &= " Αντλία πιέσεως(1Ph):" & OthersCalc
        End If

        'PIEStiko1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 24, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            KinitiraTextBox = getCurrentTextBox2(KinitiraTextBox, " Πιεστικό σύστημα(1Ph):" & OthersCalc)
            KinitiraTextBox.Text &= " Πιεστικό σύστημα(1Ph):" & OthersCalc
        End If

        'ANTLIA ANAKIKLOFORIAS 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 27, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            KinitiraTextBox = getCurrentTextBox2(KinitiraTextBox, " Αντλία ανακύκλ. ζεστού νερού(1Ph):" & OthersCalc)
            KinitiraTextBox.Text &= " Αντλία ανακύκλ. ζεστού νερού(1Ph):" & OthersCalc
        End If

        'KLIMATISMOS 1PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 17, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            KinitiraTextBox = getCurrentTextBox2(KinitiraTextBox, " Kλιματισμός(1Ph):" & OthersCalc)
            KinitiraTextBox.Text &= " Kλιματισμός(1Ph):" & OthersCalc
        End If

        'KINITIRAS 3PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 0, 3, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            KinitiraTextBox = getCurrentTextBox2(KinitiraTextBox, " Ηλεκτρικός κινητήρας(3Ph):" & OthersCalc)
            KinitiraTextBox.Text &= " Ηλεκτρικός κινητήρας(3Ph):" & OthersCalc
        End If

        'KINITIRAS 3PH+N
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 10, 3, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            KinitiraTextBox = getCurrentTextBox2(KinitiraTextBox, " Ηλεκτρικός κινητήρας(3Ph+N):" & OthersCalc)
            KinitiraTextBox.Text &= " Ηλεκτρικός κινητήρας(3Ph+N):" & OthersCalc
        End If

        'KLIMATISMOS 3PH
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 1, 3, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            KinitiraTextBox = getCurrentTextBox2(KinitiraTextBox, " Κλιματισμός(3Ph):" & OthersCalc)
            KinitiraTextBox.Text &= " Κλιματισμός(3Ph):" & OthersCalc
        End If

        'Inverters
        InverterCount = 0
        ' Inverters are reported through InverterCount and InverterCalcs rather than
        ' elementsCalced and OthersCalc, so these two are the fields reset here. The type is
        ' passed as the string "inverter" instead of a numeric code.
        InverterCalcs = ""
        countElementAndCalcPower(OriginalSupply.Nodes(0), "inverter", 1, calcTYPE, True)
        If InverterCount > 0 And Panel_5.Visible Then
            KinitiraTextBox = getCurrentTextBox(KinitiraTextBox, " Inverters:" & InverterCalcs)
            KinitiraTextBox.Text &= " Inverters:" & InverterCalcs
        End If

        'Existing System
        Dim kVA4 As Double = calcLOAD(powers)
        ' kVA4 is the last group total; none of the four totals is used until the grand total
        ' below.
        If Panel_5.Visible Then TextBox70.Text = kVA4

        'NEO LOAD
        If calcTYPE = 1 Then
            ' Only calcTYPE 1 takes this branch. For each phase it selects the PFC value when the
            ' node has correction, otherwise that phase's power factor rounded to one decimal.
            Dim newNodeElement As element = node
            Dim newPfL1 As String = 1
            Dim newPfL2 As String = 1
            Dim newPfL3 As String = 1
            If node.HasPFC Then
                newPfL1 = node.PFCValue
            Else
                newPfL1 = myRound(node.PF_L1, 1)
            End If
            If node.HasPFC Then
                newPfL2 = node.PFCValue
            Else
                newPfL2 = myRound(node.PF_L2, 1)
            End If
            If node.HasPFC Then
                newPfL3 = node.PFCValue
            Else
                newPfL3 = myRound(node.PF_L3, 1)
            End If

            If Panel_5.Visible Then
                If node.HasPFC = True Then
                End If
            End If
            If Panel_4.Visible = True Then
                If node.HasPFC = True Then
                    ' The grand total is the sum of the four group loads. Example: lighting 1.2,
                    ' sockets 3.4, fixed 5.0 and motors 2.0 give 11.6, passed to myRound with 2.
                    ' TextBox51 then mirrors TextBox44.
                    TextBox44.Text = myRound(kVA + kVA2 + kVA3Ph + kVA4, 2)
                Else
                    TextBox44.Text = myRound(kVA + kVA2 + kVA3Ph + kVA4, 2)
                End If
                TextBox51.Text = TextBox44.Text
            ElseIf Panel_5.Visible Then
                If node.HasPFC = True Then
                    TextBox193.Text = myRound(kVA + kVA2 + kVA3Ph + kVA4, 2)
                Else
                    TextBox193.Text = myRound(kVA + kVA2 + kVA3Ph + kVA4, 2)
                End If
            End If

        ElseIf Panel_4.Visible Then
            ' Outside calcTYPE 1 the same total is written. Panel_4 is tested before Panel_5 here,
            ' but after it in the block below.
            TextBox44.Text = myRound(kVA + kVA2 + kVA3Ph + kVA4, 2)
            TextBox51.Text = TextBox44.Text
        ElseIf Panel_5.Visible Then
            TextBox193.Text = myRound(kVA + kVA2 + kVA3Ph + kVA4, 2)
        End If

        If Panel_5.Visible Then
            ' With the supplier's protection in use, the current shown is Supply.maxDemandEAC.
            ' Otherwise it is the first node's Inn rounded to one decimal.
            If Supply.UseEACProtection Then
                If Supply.type = 1 Then
                    ' Type 1 shows a plain current such as "63A". Any other type is prefixed "3x",
                    ' giving "3x63A".
                    TextBox71.Text = Supply.maxDemandEAC & "A"
                Else
                    TextBox71.Text = "3x" & Supply.maxDemandEAC & "A"
                End If
            Else
                If node.type = 1 Then
                    TextBox71.Text = myRound(node.Inn, 1) & "A"
                Else
                    TextBox71.Text = "3x" & myRound(node.Inn, 1) & "A"
                End If
            End If
            ' The conductor count is 4 unless the supply type is 1, which gives 2.
            Dim paralleltext As String = "4x"
            If Supply.type = 1 Then paralleltext = "2x"

            ' Parallel runs above one add another prefix. Example: Parallel 2, a non-type-1 supply
            ' and S 25 give "2x4x25mm²".
            If Supply.usemeterTails2 Then
                If Supply.CableSelectionMeterTail.Parallel > 1 Then
                    paralleltext = Supply.CableSelectionMeterTail.Parallel & "x" & paralleltext
                End If
                TextBox72.Text = paralleltext & Supply.CableSelectionMeterTail.S & "mm²"
            Else
                ' When meter tails are not enabled, the user is warned that the cable between the
                ' meter and the first protective device is undefined and is told where to set it.
                ' TextBox72 keeps its previous text.
                MessageBox.Show("Η διατομή του αγωγού μεταξύ μετρητή ΑΗΚ και πρώτης προσταστατευτικής συσκευής δεν έχει οριστεί (Meter tails)!" & vbCrLf & vbCrLf & "Μπορείτε να τo ορίσετε με διαμόρφωση της κεντρικής παροχής στην καρτέλα 'LV Προστασία παρόχου'", "Προσοχή!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


            ' Index 0 checks CheckBox5 and shows the loop impedance; any other index checks
            ' CheckBox4. Neither checkbox is cleared here, so one stays checked from an earlier
            ' run.
            If Supply.systima_paroxis_index = 0 Then
                CheckBox5.Checked = True
                ' The impedance is the magnitude of Re + jXe. For example, Re 0.3 and Xe 0.4 give
                ' sqrt(0.09 + 0.16) = 0.5, shown as "0.5Ω".
                TextBox73.Text = myRound(Math.Sqrt(Supply.Re_circuit * Supply.Re_circuit + Supply.Xe_circuit * Supply.Xe_circuit), 2) & "Ω"
            Else
                CheckBox4.Checked = True
            End If
            ' IpLimited is shown to four decimal places with a "kA" suffix.
            TextBox76.Text = Math.Round(Supply.IpLimited, 4) & "kA"
        ElseIf Panel_4.Visible Then
            ' Mirrors the Panel_5 current logic above, writing to the Panel_4 box instead. Cable
            ' size, impedance and prospective current are not filled for this panel.
            If Supply.UseEACProtection Then
                If Supply.type = 1 Then
                    TextBox45.Text = Supply.maxDemandEAC & "A"
                Else
                    TextBox45.Text = "3x" & Supply.maxDemandEAC & "A"
                End If
            Else
                If node.type = 1 Then
                    TextBox45.Text = myRound(node.Inn, 1) & "A"
                Else
                    TextBox45.Text = "3x" & myRound(node.Inn, 1) & "A"
                End If
            End If
            ' TextBox52 repeats the current text, just as TextBox51 repeats the total.
            TextBox52.Text = TextBox45.Text
        End If
        ' The value returned is the same on every path, so callers should read the text boxes for
        ' results.
        Return 0
    End Function


End Class
