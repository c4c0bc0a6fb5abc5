' Appends one fire-protection cable record to a shared catalogue of cable definitions. The record
' is a Hashtable of named properties stored under the key cables.Count, so a catalogue filled only
' this way gets consecutive integer keys starting at 0. Most values are fixed literals; only the
' armour resistance and reactance coefficients depend on the ElectricalCalc flag at call time.
' Four nested tables map each conductor cross-section to an armour figure for 2-, 3-, 4- and
' 5-core builds.
Imports ElectricalOMCommon

Partial Module load_cables_other

    ''' <summary>
    ''' Although cables is passed ByRef, only its contents change and the caller's variable keeps
    ''' the same Hashtable.
    ''' </summary>
    Public Sub load_cable_Prysmian(ByRef cables As Hashtable)

        'curve 90C
        Dim a As Hashtable
        a = New Hashtable
        ' The record goes into the catalogue before it is filled, and because Hashtable holds the
        ' reference, every later Add below still shows up there. Hashtable.Add throws if the Count
        ' key is already taken, which can only happen if keys were removed or added out of
        ' sequence.
        cables.Add(cables.Count, a)
        a.Add("description", "Prysmian FP600S Fire Protection")
        a.Add("description_en", "Prysmian FP600S Fire Protection")
        a.Add("description_new", "Prysmian FP600S Fire Protection")
        a.Add("description_new_en", "Prysmian FP600S Fire Protection")
        a.Add("short_description", "FP600S/M/Cu")
        a.Add("element", "Cu")
        a.Add("FP", True)
        a.Add("core", "M")
        a.Add("max_temperature1", 250)
        a.Add("max_temperature2", 250)
        a.Add("min_temperature", 20)
        a.Add("normal_temperature", 90)
        a.Add("k1_PhaseFault", 143)
        a.Add("k2_PhaseFault", 143)
        a.Add("table", "Prysmian")
        a.Add("table_A", "4E4A")
        a.Add("table_V", "4E4B")
        a.Add("table_DC", "4E4B_DC")
        a.Add("Run70", 2)
        a.Add("ItLimitsMin", 4)
        ' The code and code_tables strings differ from each other and from short_description, so
        ' each finds this record only through the matching key.
        a.Add("code", "PirelliFP600S/M/Cu")
        a.Add("code_tables", "XLPE90/M/Cu")
        a.Add("cpc_default", False)  'Για ομόκεντρα καλώδια Χάλυβας στο cpc_form
        a.Add("armour", "Χάλυβας")
        a.Add("armour_en", "Steel")
        a.Add("insulation", "XLPE")
        a.Add("form_code", "G")
        a.Add("5Clim", 35.0)
        a.Add("categories", {1, 4, 5, 6, 8})
        a.Add("methods", {"A1_4", "A1_5", "K11_4", "K11_5", _
        "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", _
        "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", _
        "M13_1", "M13_2", _
        "S23_1", "S23_2", _
        "T24_1", "T24_2", _
        "S23_3", "S23_4", _
        "U21_1", "U21_2", "V22_1", "V22_2", _
        "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})
        ' ElectricalCalc is read only once, here, so changing it later leaves an already loaded
        ' record with its old coefficients.
        If ElectricalCalc = False Then
            a.Add("armourCoefficientR", 0.199771)
            a.Add("armourCoefficientX", 0.0003)
        Else
            a.Add("armourCoefficientR", 0.159)
            a.Add("armourCoefficientX", 0)
        End If
        ' Each inner table is keyed by Double cross-sections. A lookup with an Integer such as 16
        ' will not match the key 16.0, because a boxed Integer never equals a boxed Double.
        a.Add("armourSections2core", New Hashtable)
        a.Add("armourSections3core", New Hashtable)
        a.Add("armourSections4core", New Hashtable)
        ' a("...") returns Object, so add is resolved at run time and only fails when the line
        ' executes if the entry is not a Hashtable.
        a("armourSections2core").add(1.5, 15)
        a("armourSections2core").add(2.5, 17)
        a("armourSections2core").add(4.0, 19)
        a("armourSections2core").add(6.0, 22)
        a("armourSections2core").add(10.0, 26)
        a("armourSections2core").add(16.0, 42)
        a("armourSections2core").add(25.0, 42)
        a("armourSections2core").add(35.0, 60)
        a("armourSections2core").add(50.0, 68)
        a("armourSections2core").add(70.0, 80)
        a("armourSections2core").add(95.0, 113)
        a("armourSections2core").add(120.0, 125)
        a("armourSections2core").add(150.0, 138)
        a("armourSections2core").add(185.0, 191)
        a("armourSections2core").add(240.0, 215)
        a("armourSections2core").add(300.0, 235)
        a("armourSections2core").add(400.0, 265)

        a("armourSections3core").add(1.5, 16)
        a("armourSections3core").add(2.5, 19)
        a("armourSections3core").add(4.0, 20)
        a("armourSections3core").add(6.0, 23)
        a("armourSections3core").add(10.0, 39)
        a("armourSections3core").add(16.0, 45)
        a("armourSections3core").add(25.0, 62)
        a("armourSections3core").add(35.0, 68)
        a("armourSections3core").add(50.0, 78)
        a("armourSections3core").add(70.0, 90)
        a("armourSections3core").add(95.0, 128)
        a("armourSections3core").add(120.0, 141)
        a("armourSections3core").add(150.0, 201)
        a("armourSections3core").add(185.0, 220)
        a("armourSections3core").add(240.0, 250)
        a("armourSections3core").add(300.0, 269)
        a("armourSections3core").add(400.0, 304)

        a("armourSections4core").add(1.5, 17)
        a("armourSections4core").add(2.5, 20)
        a("armourSections4core").add(4.0, 22)
        a("armourSections4core").add(6.0, 36)
        a("armourSections4core").add(10.0, 42)
        a("armourSections4core").add(16.0, 50)
        a("armourSections4core").add(25.0, 70)
        a("armourSections4core").add(35.0, 78)
        a("armourSections4core").add(50.0, 90)
        a("armourSections4core").add(70.0, 131)
        a("armourSections4core").add(95.0, 147)
        a("armourSections4core").add(120.0, 206)
        a("armourSections4core").add(150.0, 230)
        a("armourSections4core").add(185.0, 255)
        a("armourSections4core").add(240.0, 289)
        a("armourSections4core").add(300.0, 319)
        a("armourSections4core").add(400.0, 452)

        a.Add("armourSections5core", New Hashtable)
        ' Up to 70 the 5-core values are literals. From 95 upward, each is the 4-core value for
        ' the same section multiplied by 1.28.
        a("armourSections5core").add(1.5, 19)
        a("armourSections5core").add(2.5, 22)
        a("armourSections5core").add(4.0, 25)
        a("armourSections5core").add(6.0, 40)
        a("armourSections5core").add(10.0, 46)
        a("armourSections5core").add(16.0, 72)
        a("armourSections5core").add(25.0, 88)
        a("armourSections5core").add(35.0, 100)
        a("armourSections5core").add(50.0, 144)
        a("armourSections5core").add(70.0, 166)
        ' Math.Round returns a Double and rounds half to even. For example, 1.28 × 147 = 188.16
        ' gives 188.0 and 1.28 × 452 = 578.56 gives 579.0, so these entries are Double while all
        ' earlier ones are Integer.
        a("armourSections5core").add(95.0, Math.Round(1.28 * 147))
        a("armourSections5core").add(120.0, Math.Round(1.28 * 206))
        a("armourSections5core").add(150.0, Math.Round(1.28 * 230))
        a("armourSections5core").add(185.0, Math.Round(1.28 * 255))
        a("armourSections5core").add(240.0, Math.Round(1.28 * 289))
        a("armourSections5core").add(300.0, Math.Round(1.28 * 319))
        a("armourSections5core").add(400.0, Math.Round(1.28 * 452))
        a.Add("k_CPC_ARMOUR", 46)
        ' The temperature comes from the shared Cable_Working_Temp.ARMOUR_XLPE value, which
        ' matches the XLPE insulation set above.
        a.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

    End Sub

End Module
