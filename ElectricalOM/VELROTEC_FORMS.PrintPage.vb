Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Public Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds up the connected load in four groups and writes each group's subtotal and the grand
    ''' total to whichever panel is visible. Each group starts by zeroing the six powers entries, so
    ''' calcLOAD returns only that group's load. Every traversal starts at OriginalSupply.Nodes(0),
    ''' so OriginalSupply must hold at least one node.
    ''' </summary>
    Private Function loadkVA(ByVal calcTYPE As Integer)
        Dim node As db = Nothing
        ' node stays Nothing when Supply has no nodes. The calcTYPE = 1 branch and the non-EAC
        ' current lines read node's members, so those paths need at least one node.
        If Me.Supply.Nodes.Count > 0 Then
            node = Me.Supply.Nodes(0)
        End If

        Dim kVA2 As Double = 0
        Dim kVA As Double = 0
        Dim kVA3Ph As Double = 0

        ' Clears the Panel_5 category boxes so that a category with no elements this time does not
        ' keep text from an earlier run. The subtotal boxes 67 to 70 and 193 are not cleared here
        ' because they are overwritten whenever Panel_5 is visible.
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


        Dim perCircuitCalc As String = ""

        'LIGHT CIRCUITS
        elementsCalced = 0
        ' powerPerCircuit is zeroed only here in this method. The socket sections below use
        ' whatever value the traversals leave in it.
        powerCalced = 0
        powerPerCircuit = 0
        RingSocketsCount = 0
        RadialSocketsCount = 0
        ThreePhSocketsCount = 0

        LightCircuitCount = 0

        powers("L1X") = 0 : powers("L1Y") = 0 : powers("L2X") = 0 : powers("L2Y") = 0 : powers("L3X") = 0 : powers("L3Y") = 0
        ' Lighting is counted from two categories, 0 and 26, into the same counters, so
        ' elementsCalced and LightCircuitCount cover both.
        countElementAndCalcPower(OriginalSupply.Nodes(0), 0, 1, calcTYPE, True)
        countElementAndCalcPower(OriginalSupply.Nodes(0), 26, 1, calcTYPE, True)

        perCircuitCalc = ""
        ' For example, powerPerCircuit 0.1 and 12 elements give " x 0.1kVA = 1.2kVA". The text is
        ' built only when CheckBox65 is checked.
        If powerPerCircuit > 0 And elementsCalced > 0 And CheckBox65.Checked Then perCircuitCalc = " x " & powerPerCircuit & "kVA = " & myRound(powerPerCircuit * elementsCalced, 2) & "kVA"
        If elementsCalced > 0 And Panel_5.Visible Then
            TextBox57.Text = elementsCalced & perCircuitCalc & " ( κυκλώματα: " & LightCircuitCount & " )"
        End If
        ' kVA3Ph holds the lighting subtotal, because powers has so far been filled only by the
        ' two lighting categories.
        kVA3Ph = calcLOAD(powers)
        If Panel_5.Visible Then TextBox68.Text = kVA3Ph
        'RING
        powers("L1X") = 0 : powers("L1Y") = 0 : powers("L2X") = 0 : powers("L2Y") = 0 : powers("L3X") = 0 : powers("L3Y") = 0
        ' The ring, radial and 3Ph socket sections share one powers reset. Their loads therefore
        ' add up into the single kVA subtotal read after the 3Ph section.
        elementsCalced = 0
        powerCalced = 0
        ' The second argument is the phase group. Category 9 here in group 1 is the kitchen, and
        ' in group 3 it is the 3Ph sockets.
        countElementAndCalcPower(OriginalSupply.Nodes(0), 1, 1, calcTYPE, True)

        perCircuitCalc = ""
        If powerPerCircuit > 0 And RingSocketsCount > 0 And CheckBox65.Checked Then perCircuitCalc = " x " & powerPerCircuit & "kVA = " & myRound(powerPerCircuit * RingSocketsCount, 2) & "kVA"

        If elementsCalced > 0 And Panel_5.Visible Then
            TextBox59.Text = "Δακτυλιοειδές κυκλώματα: " & OthersCalc
        End If

        'RADIAL
        elementsCalced = 0
        ' elementsCalced is reset per category, so each "> 0" test reflects only the category just
        ' counted.
        countElementAndCalcPower(OriginalSupply.Nodes(0), 2, 1, calcTYPE, True)

        perCircuitCalc = ""
        If powerPerCircuit > 0 And RadialSocketsCount > 0 And CheckBox65.Checked Then perCircuitCalc = " x " & powerPerCircuit & "kVA = " & myRound(powerPerCircuit * RadialSocketsCount, 2) & "kVA"

        If elementsCalced > 0 And Panel_5.Visible Then
            TextBox58.Text = "Ακτινωτά κυκλώματα: " & OthersCalc
        End If

        '3Ph
        elementsCalced = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 9, 3, calcTYPE, True)

        perCircuitCalc = ""
        If powerPerCircuit > 0 And ThreePhSocketsCount > 0 And CheckBox65.Checked Then perCircuitCalc = " x " & powerPerCircuit & "kVA = " & myRound(powerPerCircuit * ThreePhSocketsCount, 2) & "kVA"

        If elementsCalced > 0 And Panel_5.Visible Then
            ' Appends to the radial text in the same box. The box was cleared at the start, so
            ' with no radial circuits the box starts from empty.
            TextBox58.Text &= " 3Ph κυκλώματα: " & OthersCalc
        End If

        'Existing System
        kVA = calcLOAD(powers)
        If Panel_5.Visible Then TextBox67.Text = kVA



        'THERMANSEIS
        Dim ThermansiTextBox = TextBox62
        ' The heating and appliance group accumulates powers across all the categories below until
        ' kVA2 is read.
        powers("L1X") = 0 : powers("L1Y") = 0 : powers("L2X") = 0 : powers("L2Y") = 0 : powers("L3X") = 0 : powers("L3Y") = 0
        elementsCalced = 0
        powerCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 8, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ThermansiTextBox.Text = "Θέρμανση:" & OthersCalc
        End If

        'KOYZINA
        elementsCalced = 0
        OtherCircuitCount = 0
        countElementAndCalcPower(OriginalSupply.Nodes(0), 9, 1, calcTYPE, True)
        If elementsCalced > 0 And Panel_5.Visible Then
            ' The box returned by getCurrentTextBox replaces ThermansiTextBox, so this category
            ' and the following ones write to whichever box it returns.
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
        ' kVA2 is the heating and appliance subtotal.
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


        'Existing System
        Dim kVA4 As Double = calcLOAD(powers)
        ' kVA4 is the motor subtotal.
        If Panel_5.Visible Then TextBox70.Text = kVA4

        'NEO LOAD
        If calcTYPE = 1 Then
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
            ' When both panels are visible, Panel_4 takes precedence and Panel_5 gets no total.
            ' The total is the sum of the four subtotals, for example 2.0 + 3.2 + 4.5 + 1.5 = 11.2
            ' kVA, rounded to 2 decimals.
            If Panel_4.Visible = True Then
                If node.HasPFC = True Then
                    TextBox44.Text = myRound(kVA + kVA2 + kVA3Ph + kVA4, 2)
                Else
                    TextBox44.Text = myRound(kVA + kVA2 + kVA3Ph + kVA4, 2)
                End If
                ' TextBox51 mirrors TextBox44, so it must be set after TextBox44.
                TextBox51.Text = TextBox44.Text
            ElseIf Panel_5.Visible Then
                If node.HasPFC = True Then
                    TextBox193.Text = myRound(kVA + kVA2 + kVA3Ph + kVA4, 2)
                Else
                    TextBox193.Text = myRound(kVA + kVA2 + kVA3Ph + kVA4, 2)
                End If
            End If

        ElseIf Panel_4.Visible Then
            TextBox44.Text = myRound(kVA + kVA2 + kVA3Ph + kVA4, 2)
            TextBox51.Text = TextBox44.Text
        ElseIf Panel_5.Visible Then
            TextBox193.Text = myRound(kVA + kVA2 + kVA3Ph + kVA4, 2)
        End If

        If Panel_5.Visible Then
            ' With EAC protection the current comes from Supply.maxDemandEAC. Otherwise it comes
            ' from node.Inn rounded to 1 decimal. The "3x" prefix is added whenever the type is
            ' not 1. The EAC branch tests Supply.type, while the other branch tests node.type.
            If Supply.UseEACProtection Then
                If Supply.type = 1 Then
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
            ' Conductor count prefix: "2x" when Supply.type is 1, otherwise "4x". A Parallel value
            ' above 1 is placed in front. For example, Parallel 2 with S 25 on a non-type-1 supply
            ' gives "2x4x25mm²", and Parallel 1 gives "4x25mm²".
            Dim paralleltext As String = "4x"
            If Supply.type = 1 Then paralleltext = "2x"

            If Supply.usemeterTails2 Then
                If Supply.CableSelectionMeterTail.Parallel > 1 Then
                    paralleltext = Supply.CableSelectionMeterTail.Parallel & "x" & paralleltext
                End If
                TextBox72.Text = paralleltext & Supply.CableSelectionMeterTail.S & "mm²"
            Else
                ' The warning is modal, but after it is dismissed the method goes on filling the
                ' remaining fields.
                MessageBox.Show("Η διατομή του αγωγού μεταξύ μετρητή ΑΗΚ και πρώτης προσταστατευτικής συσκευής δεν έχει οριστεί (Meter tails)!" & vbCrLf & vbCrLf & "Μπορείτε να τo ορίσετε με διαμόρφωση της κεντρικής παροχής στην καρτέλα 'LV Προστασία παρόχου'", "Προσοχή!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


            ' Only index 0 fills the impedance, as the modulus of Re and Xe. For example, Re 0.3
            ' and Xe 0.4 give 0.5Ω. For other indexes TextBox73 is left unchanged.
            If Supply.systima_paroxis_index = 0 Then
                CheckBox5.Checked = True
                TextBox73.Text = myRound(Math.Sqrt(Supply.Re_circuit * Supply.Re_circuit + Supply.Xe_circuit * Supply.Xe_circuit), 2) & "Ω"
            Else
                CheckBox4.Checked = True
            End If
            ' IpLimited is shown in kA rounded to 4 decimals, with no unit conversion applied
            ' here.
            TextBox76.Text = Math.Round(Supply.IpLimited, 4) & "kA"
        ElseIf Panel_4.Visible Then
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
            ' TextBox52 mirrors TextBox45, so it must be set after TextBox45.
            TextBox52.Text = TextBox45.Text
        End If
        ' Always returns 0, so callers get no status from this method.
        Return 0
    End Function


    ''' <summary>
    ''' Fills ComboBox1 with the forms of the checked family, in the order ComboBox1's
    ''' SelectedIndexChanged reads them: for RadioButton1 the H.M.Y. 58.07-1 certificate, page 3 of
    ''' each board (DBs order) and page 5 of each board; otherwise the VELROTEC 63Κ and 63ΓΚ forms and
    ''' the 63Α-Κ check page of each board. Selecting the first entry shows its pages.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged
        ComboBox1.Items.Clear()
        ListView1.Items.Clear()
        If DBs Is Nothing Then Exit Sub
        If RadioButton1.Checked Then
            ListView1.LargeImageList = ImageList2
            ComboBox1.Items.Add("Πιστοποιητικό (Η.Μ.Υ. 58.07-1)")
            For Each page As String In {" 3", " 5"}
                For i As Integer = 0 To DBs.Count - 1
                    AddFormItem(If(i = 0, "Κεντρική παροχή", DBs(i).Description) & " (Η.Μ.Υ. 58.07-1 / " & pageTxt & page & ")")
                Next
            Next
        Else
            ListView1.LargeImageList = ImageList1
            ComboBox1.Items.Add("VELROTEC Αρ. 63Κ")
            ComboBox1.Items.Add("VELROTEC Αρ. 63ΓΚ")
            For i As Integer = 0 To DBs.Count - 1
                AddFormItem(If(i = 0, "Κεντρική παροχή", DBs(i).Description) & " (VELROTEC Αρ. 63Α-Κ Έλεγχος)")
            Next
        End If
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The print selector finds an entry by its text, so a board whose description repeats gets
    ''' a number after it.
    ''' </summary>
    Private Sub AddFormItem(ByVal text As String)
        Dim item As String = text
        Dim n As Integer = 1
        While ComboBox1.Items.Contains(item)
            n += 1
            item = text & " (" & n & ")"
        End While
        ComboBox1.Items.Add(item)
    End Sub

    ''' <summary>
    ''' Draws the visible page: its background (the board pages already hold their painted data
    ''' there; a void print takes the blank template), then the text of its TextBoxes and its
    ''' ticked CheckBoxes. toBmp sends the page to SaveFileDialog1.FileName instead of the printer.
    ''' With multiplePages the next ComboboxAndPageItem entry is shown and HasMorePages is set.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim selectedPanel As Panel = Nothing
        For Each pnl In SplitContainer1.Panel2.Controls
            If pnl.ToString.Contains("Panel") AndAlso pnl.Visible Then
                selectedPanel = pnl
                Exit For
            End If
        Next
        If selectedPanel Is Nothing Then Exit Sub
        If multiplePages Then selectedPanel.Refresh()

        Dim screenBMP As Bitmap = Nothing
        Dim gr As Graphics
        If toPDF Or toBmp Then
            screenBMP = New Bitmap(selectedPanel.Width, selectedPanel.Height)
            screenBMP.SetResolution(96, 96)
            gr = Graphics.FromImage(screenBMP)
        Else
            gr = e.Graphics
        End If
        gr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        gr.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        gr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

        Dim background As Image = selectedPanel.BackgroundImage
        If VOID_PRINT Then
            If selectedPanel Is Panel_99 Then
                background = panel99_backroundImage
            ElseIf selectedPanel Is Panel_9999 Then
                background = panel9999_backroundImage
            ElseIf selectedPanel Is Panel_999999 Then
                background = panel999999_backroundImage
            ElseIf DynamicPanels IsNot Nothing AndAlso DynamicPanels.Contains(selectedPanel) Then
                ' The dynamic pages are copies of these templates, which are never drawn on.
                If selectedPanel.Width < selectedPanel.Height Then
                    background = Panel_99999.BackgroundImage
                ElseIf selectedPanel.Controls.Find("TextBox131", False).Length > 0 Then
                    background = Panel_999.BackgroundImage
                Else
                    background = Panel_9999999.BackgroundImage
                End If
            End If
        End If
        If background IsNot Nothing Then gr.DrawImage(background, New Rectangle(0, 0, selectedPanel.Width, selectedPanel.Height))

        If Not VOID_PRINT Then
            For Each ctrl As Control In selectedPanel.Controls
                If TypeOf ctrl Is TextBox AndAlso ctrl.Visible AndAlso ctrl.Text.Length > 0 Then
                    gr.DrawString(ctrl.Text, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, ctrl.Left, ctrl.Top)
                ElseIf TypeOf ctrl Is CheckBox AndAlso CType(ctrl, CheckBox).Checked Then
                    Dim bmp As New Bitmap(ctrl.Width, ctrl.Height)
                    ctrl.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                    gr.DrawImage(bmp, ctrl.Location)
                    bmp.Dispose()
                End If
            Next
        End If

        If toPDF Or toBmp Then
            If toBmp Then screenBMP.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Bmp)
            screenBMP.Dispose()
            Exit Sub
        End If

        If multiplePages Then
            CurrentPage += 1
            If CurrentPage <= ComboboxAndPageItem.Count Then
                ComboBox1.SelectedItem = ComboboxAndPageItem(CurrentPage)("combo")
                ListView1.Items.Item(ComboboxAndPageItem(CurrentPage)("page")).Selected = True
                For Each pnl In SplitContainer1.Panel2.Controls
                    If pnl.ToString.Contains("Panel") AndAlso pnl.Visible Then
                        isCurrPageLandscape = pnl.Width > pnl.Height
                        Exit For
                    End If
                Next
                e.HasMorePages = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws the mains of the first page (MainsInFirstPage) as schedule rows, numbered like the
    ''' board pages, until the page's maxRows rows are used. keys name the cells (see
    ''' VELROTEC_CircuitCells) and boxes the page controls that give their columns.
    ''' </summary>
    Private Sub DrawFirstPageRows(ByVal gr As Graphics, ByVal page As Panel, ByVal keys() As String, ByVal boxes() As String, ByVal pitch As Single, ByVal maxRows As Integer)
        Dim cols(keys.Length - 1) As Control
        For c As Integer = 0 To keys.Length - 1
            Dim found() As Control = page.Controls.Find(boxes(c), False)
            If found.Length > 0 Then cols(c) = found(0)
        Next
        If cols(0) Is Nothing Then Exit Sub
        Dim number As Double = 0
        Dim row As Integer = 0
        For Each el As element In MainsInFirstPage
            Dim parent As Tree.TreeNode = CType(el, Tree.TreeNode).Parent
            If TypeOf parent Is db Then
                If Not el.isFromSplit Then
                    If CType(parent, db).isSwitchboard Then
                        number += 1
                    Else
                        number += el.type / CType(parent, element).type
                    End If
                ElseIf Not el.isFirstFromSplit Then
                    number += el.type / el.parentTypeForSplitDB
                End If
                If el.isFirstFromSplit Then number = el.type / el.parentTypeForSplitDB
            Else
                number += el.type / Supply.type
            End If
            If CType(el, Tree.TreeNode).Name.StartsWith("Spare") AndAlso Not printSpare(el) Then Continue For
            Dim rows As Integer = If(VELROTEC_CircuitCells.IsOneRow(el), 1, 3)
            If row + rows > maxRows Then Exit For
            DrawCircuitRow(gr, el, number, keys, cols, cols(0).Top + row * pitch, pitch, Supply.systima_paroxis_index)
            ' After a three-phase row the next single-phase circuit starts a new number.
            If el.Color = Color.White Then number = CInt(Math.Ceiling(number - 0.1))
            row += rows
        Next
    End Sub

    ''' <summary>
    ''' Paints page 3 of H.M.Y. 58.07-1 for the main board (DBs(0)): the board fields as
    ''' Dynamic_panels_paint8 draws them on the later pages, the number of extra pages, the mains of
    ''' the first page and the licence mark, on a copy of the blank page.
    ''' </summary>
    Private Sub Panel99_Paint()
        If DBs Is Nothing OrElse DBs.Count = 0 OrElse panel99_backroundImage Is Nothing Then Exit Sub
        under_paint = True
        Dim bmp As New Bitmap(panel99_backroundImage)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        Dim db As db = DBs(0)
        Dim f As New Font("Arial", 8, FontStyle.Bold)
        Dim code As String = db.install_method_code.Split("/")(0)

        gr.DrawString(ExtraPageHMY, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, TextBox153.Left, TextBox153.Top)
        gr.DrawString(db.PremisesSettings.PremisesTypeDescription, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, TextBox190.Left, TextBox190.Top)
        gr.DrawString(db.Description, f, Brushes.Black, TextBox189.Left, TextBox189.Top)
        Dim mark As Label = If(Supply.systima_paroxis_index = 0, Label17, Label18)
        gr.DrawLine(New Pen(Color.Black, 3), mark.Left, mark.Top + 8, mark.Right, mark.Top + 8)
        gr.DrawString(db.protection_description(True, False) & If(db.useCPD = False, " (από παροχή)", ""), f, Brushes.Black, Label2.Left, Label2.Top)
        gr.DrawString(db.DeviceInSC.DeviceFamelyType.ToString, f, Brushes.Black, Label3.Left, Label3.Top)
        gr.DrawString(db.Inn_VELROTEC, f, Brushes.Black, Label4.Left, Label4.Top)
        Dim volts As String
        If db.isSwitchboard And db.kind = "102" Then
            If db.type = 3 Then volts = "Φάση " & Math.Round(db.TxVoltsPhaseEffective * Math.Sqrt(3)) & "V, Ν " & db.TxVoltsPhaseEffective & "V" Else volts = "Φάση και Ν " & db.TxVoltsPhaseEffective & "V"
        Else
            If db.type = 3 Then volts = "Φάση " & getVolts(db, 3, False) & "V, Ν " & getVolts(db, 1, False) & "V" Else volts = "Φάση και Ν " & getVolts(db, 1, False) & "V"
        End If
        gr.DrawString(volts, f, Brushes.Black, Label15.Left, Label15.Top)
        gr.DrawString(db.type, f, Brushes.Black, Label16.Left, Label16.Top)
        gr.DrawString(myRound(db.Ib, 1), f, Brushes.Black, Label10.Left - 2, Label10.Top)
        gr.DrawString(If(db.type = 3, "Τριφασική και Ν", "Μονοφασική και Ν"), f, Brushes.Black, Label5.Left, Label5.Top)
        If code = "21" Or code = "22" Or code = "23" Or code = "24" Then
            CheckBox52.Checked = True
            CheckBox52.Visible = True
        Else
            CheckBox51.Checked = True
            CheckBox51.Visible = True
        End If
        gr.DrawString(db.AHKSIsc, f, Brushes.Black, Label9.Left, Label9.Top)
        If Supply.systima_paroxis_index = 0 Then
            gr.DrawString(myRound(Math.Sqrt(db.Re_earth * db.Re_earth + db.Xe_earth * db.Xe_earth), 2), f, Brushes.Black, Label11.Left, Label11.Top)
        Else
            gr.DrawString(myRound(Math.Sqrt((db.Ra_tt_e ^ 2) + (db.Xa_tt_e ^ 2)), 2), f, Brushes.Black, Label14.Left, Label14.Top)
        End If
        If db.use_rcd Then
            CheckBox53.Checked = True
            CheckBox53.Visible = True
            gr.DrawString(db.DeviceInRCD.RCD_Type.ToString, f, Brushes.Black, Label19.Left, Label19.Top)
            gr.DrawString(db.DeviceInRCD.IDn_RCD(db.DeviceSettings), f, Brushes.Black, Label8.Left, Label8.Top)
            If db.DeviceInRCD.RCD_Adjustable Then
                gr.DrawString(db.RCDAdjustableSec * 1000, f, Brushes.Black, Label12.Left, Label12.Top)
            Else
                gr.DrawString(getRCDTime(db.DeviceInRCD, db.Ief, Nothing) * 1000, f, Brushes.Black, Label12.Left, Label12.Top)
            End If
        ElseIf db.DeviceInSC.IDn_RCD(db.DeviceSettings) > 0 And db.useCPD = True Then
            CheckBox53.Checked = True
            CheckBox53.Visible = True
            gr.DrawString(db.DeviceInSC.RCD_Type.ToString, f, Brushes.Black, Label19.Left, Label19.Top)
            gr.DrawString(db.DeviceInSC.IDn_RCD(db.DeviceSettings), f, Brushes.Black, Label8.Left, Label8.Top)
            gr.DrawString(getRCDTime(db.DeviceInSC, db.Ief, db.DeviceSettings) * 1000, f, Brushes.Black, Label12.Left, Label12.Top)
        End If
        gr.DrawString(getTypeOFAllCables(db), f, Brushes.Black, Label6.Left, Label6.Top)
        If code = "21" Or code = "23" Then
            gr.DrawString("Καλώδια θαμμένα στο έδαφος", New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label7.Left, Label7.Top)
        ElseIf code = "22" Or code = "24" Then
            gr.DrawString("Καλώδια σε σωλήνες θαμμένες στο έδαφος", New Font("Arial", 6, FontStyle.Bold), Brushes.Black, Label7.Left, Label7.Top)
        Else
            gr.DrawString(code, f, Brushes.Black, Label7.Left, Label7.Top)
        End If
        Dim finalCircuitsLimit As Double = Supply.max_valtage_drop
        If db.vd_transforment_limit > 0 Then finalCircuitsLimit = db.vd_transforment_limit
        If db.isSwitchboard And db.kind = "102" Then finalCircuitsLimit = db.TransformerVoltDrop
        gr.DrawString("Πίνακα: " & db.vold_drop_percentage & "% , Τελικών κυκλ.: " & finalCircuitsLimit & "%", f, Brushes.Black, Label13.Left, Label13.Top)

        ' Columns left to right, as on the later pages (TextBox151, 152, 150 down to 131).
        Dim boxes(21) As String
        For c As Integer = 0 To 21
            boxes(c) = "TextBox" & (109 + c)
        Next
        DrawFirstPageRows(gr, Panel_99, {"no", "desc", "cable", "ref", "num", "s1", "s2", "tmax", "bsen", "family", "inn", "ka", "ma", "time", "r1r2", "r2", "zs", "zsmax", "zsit", "touchv", "touchvolts", "vd"}, boxes, 15.5, 21)

        DrawLicenceMark(gr, Panel_99, Me.Font)
        under_paint = False
        Panel_99.BackgroundImage = bmp
    End Sub

    ''' <summary>
    ''' Paints page 5 of H.M.Y. 58.07-1 for the main board as Dynamic_panels_paint10 paints the
    ''' later pages: the board, the number of extra pages, the struck supply option and the circuit
    ''' references of the first page's mains.
    ''' </summary>
    Private Sub Panel9999_Paint()
        If DBs Is Nothing OrElse DBs.Count = 0 OrElse panel9999_backroundImage Is Nothing Then Exit Sub
        under_paint = True
        Dim bmp As New Bitmap(panel9999_backroundImage)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        gr.DrawString(ExtraPageTEST, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, TextBox187.Left, TextBox187.Top)
        gr.DrawString(DBs(0).Description, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, TextBox172.Left, TextBox172.Top)
        If Supply.systima_paroxis_index = 0 Then
            Label38.Left = 597
            gr.DrawLine(New Pen(Color.Black, 3), Label38.Left, Label38.Top + 6, Label38.Left + Label38.Width - 10, Label38.Top + 6)
        Else
            Label38.Left = 569
            gr.DrawLine(New Pen(Color.Black, 3), Label38.Left, Label38.Top + 6, Label38.Left + Label38.Width + 2, Label38.Top + 6)
        End If
        DrawFirstPageRows(gr, Panel_9999, {"no"}, {"TextBox186"}, 23.5, 24)
        DrawLicenceMark(gr, Panel_9999, Me.Font)
        under_paint = False
        Panel_9999.BackgroundImage = bmp
    End Sub

    ''' <summary>
    ''' Paints page 1 of the VELROTEC 63Α-Κ check for the main board as Dynamic_panels_paint11 paints
    ''' the later pages: the board, its fault current, insulation resistance and breaking capacity,
    ''' the page count and the first page's mains (number, description, device, rating, sections).
    ''' </summary>
    Private Sub Panel999999_Paint()
        If DBs Is Nothing OrElse DBs.Count = 0 OrElse panel999999_backroundImage Is Nothing Then Exit Sub
        under_paint = True
        Dim bmp As New Bitmap(panel999999_backroundImage)
        Dim gr As Graphics = Graphics.FromImage(bmp)
        Dim db As db = DBs(0)
        Dim f As New Font("Arial", 8, FontStyle.Bold)
        gr.DrawString(db.Description, f, Brushes.Black, Label56.Left, Label56.Top)
        gr.DrawString(db.AHKDIsc, f, Brushes.Black, TextBox221.Left, TextBox221.Top)
        gr.DrawString(db.AHKMOhms, f, Brushes.Black, TextBox178.Left, TextBox178.Top)
        gr.DrawString(getIkanotitaVrixikyklosis(db), f, Brushes.Black, Label45.Left, Label45.Top)
        Dim mark As Label = If(Supply.systima_paroxis_index = 0, Label40, Label1)
        gr.DrawLine(New Pen(Color.Black, 3), mark.Left, mark.Top + 8, mark.Right, mark.Top + 8)
        gr.DrawString("1", New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label57.Left, Label57.Top)
        gr.DrawString(ExtraPageVELROTEC + 1, New Font("Arial", 7, FontStyle.Bold), Brushes.Black, Label55.Left, Label55.Top)
        DrawFirstPageRows(gr, Panel_999999, {"no", "desc", "family", "inn", "s1", "s2"}, {"Label46", "Label47", "Label48", "Label49", "Label50", "Label51"}, 22, 9)
        DrawLicenceMark(gr, Panel_999999, Me.Font)
        under_paint = False
        Panel_999999.BackgroundImage = bmp
    End Sub

End Class
