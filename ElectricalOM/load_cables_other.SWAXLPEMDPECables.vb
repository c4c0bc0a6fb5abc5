' Builds one Hashtable of properties for a steel-wire-armoured copper cable and appends it to the
' shared cables table supplied by the caller. Scalar properties are added first, then allowed
' categories and method codes, then armour resistance coefficients chosen by a global calculation
' flag. Last come per-core-count lookup tables that map conductor size to an armour value.
Imports ElectricalOMCommon

Partial Module load_cables_other
    ''' <summary>
    ''' The cables table is passed ByRef, but only its contents change; the reference itself is
    ''' never reassigned.
    ''' </summary>
    Public Sub load_cable_SWA_XLPE_MDPE(ByRef cables As Hashtable)


        Dim item As Hashtable = Nothing

        item = New Hashtable
        'product info
        cables.Add(cables.Count, item)
        ' Every text property has a plain key and an "_en" twin, so readers can pick either
        ' language variant.
        item.Add("description", "BS5467 Fixed Wiring and Mains Cable - MDPE, SWA 1kV")
        item.Add("description_en", "BS5467 Fixed Wiring and Mains Cable - MDPE, SWA 1kV")
        item.Add("description_new", "BS5467 Fixed Wiring and Mains Cable - MDPE, SWA 1kV")
        item.Add("description_new_en", "BS5467 Fixed Wiring and Mains Cable - MDPE, SWA 1kV")
        item.Add("short_description", "SWA/XLPE/MDPE")
        item.Add("element", "Cu")
        item.Add("core", "M")
        item.Add("max_temperature1", 250)
        item.Add("max_temperature2", 250)
        item.Add("min_temperature", 20)
        item.Add("normal_temperature", 90)
        ' The same phase-fault value is stored under both k keys.
        item.Add("k1_PhaseFault", 143)
        item.Add("k2_PhaseFault", 143)
        ' The table keys hold lookup codes that are stored as text and resolved elsewhere.
        item.Add("table", "4E4")
        item.Add("table_A", "4E4A")
        item.Add("table_V", "4E4B")
        item.Add("table_DC", "4E4B_DC")
        item.Add("Run70", 2)
        item.Add("code", "SWA-XLPE-MDPE/M/Cu")
        ' code_tables differs from code, so table lookups use an identifier other than this
        ' entry's own code.
        item.Add("code_tables", "XLPE90/M/Cu")
        item.Add("cpc_default", False)
        ' armour holds the localized text and armour_en holds its English counterpart.
        item.Add("armour", "Χάλυβας")
        item.Add("armour_en", "Steel")
        item.Add("insulation", "XLPE")
        item.Add("form_code", "G")

        item.Add("categories", New Integer() {1, 4, 5, 6, 8})

        item.Add("methods", New String() {"A1_4", "A1_5", "K11_4", "K11_5",
        "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37",
        "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
        "M13_1", "M13_2", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4",
        "U21_1", "U21_2", "V22_1", "V22_2", "L117_1", "L117_2", "L118_1", "L118_2",
        "L119_1", "L119_2", "L120_1", "L120_2"})


        ' The flag is read once, when the entry is built. Changing ElectricalCalc later does not
        ' update coefficients already stored.
        If Electrical2OMeditionFunctions.ElectricalCalc = False Then
            item.Add("armourCoefficientR", 0.199771)
            item.Add("armourCoefficientX", 0.0003)
        Else
            item.Add("armourCoefficientR", 0.159)
            item.Add("armourCoefficientX", 0)
        End If

        ' The inner tables are reached through late binding, because item(...) returns Object; the
        ' .add calls below depend on Option Strict Off.
        item.Add("armourSections2core", New Hashtable)
        item.Add("armourSections3core", New Hashtable)
        item.Add("armourSections4core", New Hashtable)
        ' Keys are boxed Double values. A lookup with an Integer key such as 16 will not match the
        ' stored 16.0, because the boxed types differ under Hashtable equality.
        item("armourSections2core").add(1.5, 15)
        item("armourSections2core").add(2.5, 17)
        item("armourSections2core").add(4.0, 19)
        item("armourSections2core").add(6.0, 22)
        item("armourSections2core").add(10.0, 26)
        item("armourSections2core").add(16.0, 42)
        item("armourSections2core").add(25.0, 42)
        item("armourSections2core").add(35.0, 60)
        item("armourSections2core").add(50.0, 68)
        item("armourSections2core").add(70.0, 80)
        item("armourSections2core").add(95.0, 113)
        item("armourSections2core").add(120.0, 125)
        item("armourSections2core").add(150.0, 138)
        item("armourSections2core").add(185.0, 191)
        item("armourSections2core").add(240.0, 215)
        item("armourSections2core").add(300.0, 235)
        item("armourSections2core").add(400.0, 265)

        item("armourSections3core").add(1.5, 16)
        item("armourSections3core").add(2.5, 19)
        item("armourSections3core").add(4.0, 20)
        item("armourSections3core").add(6.0, 23)
        item("armourSections3core").add(10.0, 39)
        item("armourSections3core").add(16.0, 45)
        item("armourSections3core").add(25.0, 62)
        item("armourSections3core").add(35.0, 68)
        item("armourSections3core").add(50.0, 78)
        item("armourSections3core").add(70.0, 90)
        item("armourSections3core").add(95.0, 128)
        item("armourSections3core").add(120.0, 141)
        item("armourSections3core").add(150.0, 201)
        item("armourSections3core").add(185.0, 220)
        item("armourSections3core").add(240.0, 250)
        item("armourSections3core").add(300.0, 269)
        item("armourSections3core").add(400.0, 304)


        item("armourSections4core").add(1.5, 17)
        item("armourSections4core").add(2.5, 20)
        item("armourSections4core").add(4.0, 22)
        item("armourSections4core").add(6.0, 36)
        item("armourSections4core").add(10.0, 42)
        item("armourSections4core").add(16.0, 50)
        item("armourSections4core").add(25.0, 70)
        item("armourSections4core").add(35.0, 78)
        item("armourSections4core").add(50.0, 90)
        item("armourSections4core").add(70.0, 131)
        item("armourSections4core").add(95.0, 147)
        item("armourSections4core").add(120.0, 206)
        item("armourSections4core").add(150.0, 230)
        item("armourSections4core").add(185.0, 255)
        item("armourSections4core").add(240.0, 289)
        item("armourSections4core").add(300.0, 319)
        item("armourSections4core").add(400.0, 452)

        ' The 5-core table is added separately, but it covers the same 17 sizes as the other core
        ' counts.
        item.Add("armourSections5core", New Hashtable)
        item("armourSections5core").add(1.5, 19)
        item("armourSections5core").add(2.5, 22)
        item("armourSections5core").add(4.0, 25)
        item("armourSections5core").add(6.0, 40)
        item("armourSections5core").add(10.0, 46)
        item("armourSections5core").add(16.0, 72)
        item("armourSections5core").add(25.0, 88)
        item("armourSections5core").add(35.0, 100)
        item("armourSections5core").add(50.0, 144)
        item("armourSections5core").add(70.0, 166)
        ' Math.Round returns a Double, so the 95–400 values here are Doubles while all other
        ' armour values are Integers. For example, 94.08 * 2 = 188.16, which rounds to 188, and
        ' 289.28 * 2 = 578.56, which rounds to 579.
        item("armourSections5core").add(95.0, Math.Round(94.08 * 2))
        item("armourSections5core").add(120.0, Math.Round(131.84 * 2))
        item("armourSections5core").add(150.0, Math.Round(147.2 * 2))
        item("armourSections5core").add(185.0, Math.Round(163.2 * 2))
        item("armourSections5core").add(240.0, Math.Round(184.96 * 2))
        item("armourSections5core").add(300.0, Math.Round(204.16 * 2))
        item("armourSections5core").add(400.0, Math.Round(289.28 * 2))
        ' Both armour-as-CPC properties are stored with the entry so that readers of this entry
        ' can find them.
        item.Add("k_CPC_ARMOUR", 46)
        item.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

    End Sub
End Module
