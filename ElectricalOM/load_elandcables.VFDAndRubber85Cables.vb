Partial Module load_elandcables

    ''' <summary>
    ''' Adds two entries to cables, first the 3+3PE build and then the 3+PE build. Each entry's key
    ''' is the count of cables at the moment it is added. The keys run 0, 1, 2… only while nothing
    ''' is removed from cables. If a key equal to Count already exists, Hashtable.Add throws
    ''' ArgumentException and loading stops there.
    ''' </summary>
    Public Sub load_cable_Eland_VFD_2XSLCYRY(ByRef cables As Collections.Hashtable)


        Dim cable As Collections.Hashtable = Nothing

        cable = New Collections.Hashtable
        ' The entry is stored before its fields are filled. The Add calls below still reach it
        ' because cables holds this same object. A repeated field name below throws
        ' ArgumentException and leaves this entry half-filled inside cables.
        cables.Add(cables.Count, cable)

        ' Hashtable string keys compare case-sensitively, so readers must ask for "Standard" with
        ' the capital S, while every other key here is lower case.
        cable.Add("Standard", "Eland")
        cable.Add("description", "Variable Frequency Drive (VFD) 3+3PE 2XSLCYRY 0.6/1kV Cable")
        cable.Add("description_en", "Variable Frequency Drive (VFD) 3+3PE 2XSLCYRY 0.6/1kV Cable")
        cable.Add("description_new", "Variable Frequency Drive (VFD) 3+3PE 2XSLCYRY 0.6/1kV Cable")
        cable.Add("description_new_en", "Variable Frequency Drive (VFD) 3+3PE 2XSLCYRY 0.6/1kV Cable")
        cable.Add("short_description", "VFD(3+3PE)2XSLCYRY")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        ' The temperatures and k values are boxed Integer, not Double. A direct cast to Double
        ' fails, so readers need a conversion.
        cable.Add("max_temperature1", 250)  'for the calculation of cc phase over current ..stores initial value of max temperature
        cable.Add("max_temperature2", 250)   'for the calculation of cc phase over current.. stored the final value of increased temperature ex for cables that goes to 250 and ends up to 200
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        ' k1 goes with max_temperature1 and k2 with max_temperature2. In every entry here, equal
        ' temperatures carry equal k values. 143 agrees with the copper formula 226·√ln(1 + (250 −
        ' 90)/(234.5 + 90)) ≈ 143.1, from normal_temperature up to the maximum, so a change to
        ' either temperature needs a new k.
        cable.Add("k1_PhaseFault", 143) 'for adiabatic function case phase fault..for the specific temperatures and the specific insulation
        cable.Add("k2_PhaseFault", 143) 'for adiabatic function case phase fault..for the specific temperatures and the specific insulation
        cable.Add("table", "2XSLCYRY")
        cable.Add("table_A", "Eland_VFD-2XSLCYRY_A") 'The file with he thermal currents of installation
        cable.Add("table_V", "Eland_VFD-2XSLCYRY_B") 'The file with the voltage drops of installation
        cable.Add("code", "Eland_VFD-2XSLCYRY")
        cable.Add("cpc_default", True) ' to denote if 1 core has CU and a strip tinned copper
        ' armour holds the Greek text and armour_en the English one, so change them together.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 3, 4, 6})
        ' methods, methods_table and methods_table1ph line up by index, with 36 entries each here.
        ' "A1_16" goes with "1/1/1" and "1/1/1", and "C3_2" goes with "3/2/3" and "3/1/1". Adding
        ' or removing a method means making the same change at the same index in all three arrays.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "C3_1", "C3_2", "C3_21", "C3_22", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "H8_14", "H8_15", "I9_6", "I9_7", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_1", "S23_2", "T24_1", "T24_2"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "24/1/1", "24/2/3", "24/1/1", "24/2/3"})
        ' Each entry repeats the first field of the matching methods_table entry, with the other
        ' two fields set to 1/1.
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "24/1/1", "24/1/1", "24/1/1", "24/1/1"})
        ' 3POnly is set only on the drive and EMC entries, and table_DC only on the rubber
        ' entries. A Hashtable lookup of a key an entry lacks returns Nothing rather than
        ' throwing, so readers must allow for the key being absent.
        cable.Add("3POnly", True)
        cable.Add("vfd_cable", True)
        cable.Add("vfd_cable_armour", "Steel")

        cable.Add("link", "https://www.cablecalc.example/cables/eland/2xslcyry-0-6-1kv-cable.pdf")
        cable.Add("manuf", True)

        cable = New Collections.Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "Eland")
        cable.Add("description", "Variable Frequency Drive (VFD) 3+PE 2XSLCYRY 0.6/1kV Cable")
        cable.Add("description_en", "Variable Frequency Drive (VFD) 3+PE 2XSLCYRY 0.6/1kV Cable")
        cable.Add("description_new", "Variable Frequency Drive (VFD) 3+PE 2XSLCYRY 0.6/1kV Cable")
        cable.Add("description_new_en", "Variable Frequency Drive (VFD) 3+PE 2XSLCYRY 0.6/1kV Cable")
        cable.Add("short_description", "VFD(3+PE)2XSLCYRY")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)  'for the calculation of cc phase over current ..stores initial value of max temperature
        cable.Add("max_temperature2", 250)   'for the calculation of cc phase over current.. stored the final value of increased temperature ex for cables that goes to 250 and ends up to 200
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143) 'for adiabatic function case phase fault..for the specific temperatures and the specific insulation
        cable.Add("k2_PhaseFault", 143) 'for adiabatic function case phase fault..for the specific temperatures and the specific insulation
        cable.Add("table", "2XSLCYRY")
        cable.Add("table_A", "Eland_VFD-1PE-2XSLCYRY_A") 'The file with he thermal currents of installation
        cable.Add("table_V", "Eland_VFD-1PE-2XSLCYRY_B") 'The file with the voltage drops of installation
        ' code, table_A and table_V differ from the 3+3PE entry. table, the temperatures, k values
        ' and methods are the same as there.
        cable.Add("code", "Eland_VFD-1PE-2XSLCYRY")
        cable.Add("cpc_default", True) ' to denote if 1 core has CU and a strip tinned copper
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 3, 4, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "C3_1", "C3_2", "C3_21", "C3_22", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "H8_14", "H8_15", "I9_6", "I9_7", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_1", "S23_2", "T24_1", "T24_2"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "24/1/1", "24/2/3", "24/1/1", "24/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "24/1/1", "24/1/1", "24/1/1", "24/1/1"})
        cable.Add("3POnly", True)
        cable.Add("vfd_cable", True)
        cable.Add("vfd_cable_armour", "Steel")

        cable.Add("link", "https://www.cablecalc.example/cables/eland/2xslcyry-0-6-1kv-cable.pdf")
        cable.Add("manuf", True)


    End Sub

    ''' <summary>
    ''' Adds one EMC entry keyed by the count of cables, with the same duplicate-key rule as above.
    ''' It is PVC at a normal temperature of 70, so its temperatures and k values differ from the
    ''' XLPE drive cables.
    ''' </summary>
    Public Sub load_cable_VFD_EMC_2YSLCY(ByRef cables As Collections.Hashtable)


        Dim cable As Collections.Hashtable = Nothing

        cable = New Collections.Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "Eland")
        cable.Add("description", "Variable Frequency Drive (VFD) EMC 2YSLCY Cable")
        cable.Add("description_en", "Variable Frequency Drive (VFD) EMC 2YSLCY Cable")
        cable.Add("description_new", "Variable Frequency Drive (VFD) EMC 2YSLCY Cable")
        cable.Add("description_new_en", "Variable Frequency Drive (VFD) EMC 2YSLCY Cable")
        cable.Add("short_description", "VFD-EMC-2YSLCY")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        ' This is the only entry here where max_temperature1 and max_temperature2 differ. So k1
        ' and k2 differ as well: 115 goes with 160 and 103 with 140.
        cable.Add("max_temperature1", 160)  'for the calculation of cc phase over current ..stores initial value of max temperature
        cable.Add("max_temperature2", 140)   'for the calculation of cc phase over current.. stored the final value of increased temperature ex for cables that goes to 250 and ends up to 200
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115) 'for adiabatic function case phase fault..for the specific temperatures and the specific insulation
        cable.Add("k2_PhaseFault", 103) 'for adiabatic function case phase fault..for the specific temperatures and the specific insulation
        cable.Add("table", "2YSLCY")
        cable.Add("table_A", "VFD-EMC-2YSLCY_A") 'The file with he thermal currents of installation
        cable.Add("table_V", "VFD-EMC-2YSLCY_B") 'The file with the voltage drops of installation
        cable.Add("code", "VFD-EMC-2YSLCY")
        cable.Add("cpc_default", True) ' to denote if 1 core has CU and a strip tinned copper
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 6})
        ' This entry lists only A1, K11 and M13 methods, 18 of them. Every methods_table entry has
        ' first field 1, including K11 and M13, which map to 11 in the drive cables.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
        cable.Add("3POnly", True)
        cable.Add("vfd_cable", True)


        cable.Add("link", "https://www.cablecalc.example/cables/eland/variable-frequency-drive-vfd-emc-2yslcy-cable.pdf")
        cable.Add("manuf", True)


    End Sub

    ''' <summary>
    ''' Adds the 85 °C rubber entries, single-core first and multicore second, each keyed by the
    ''' count of cables at the time.
    ''' </summary>
    Friend Sub load_cables_rubber85_ELAND(ByRef cables As Collections.Hashtable)

        Dim cable As Collections.Hashtable = Nothing


        cable = New Collections.Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "Eland")
        cable.Add("description", "H07RN-F EN 50525-2-21 Single-core Flexible Rubber Cable 85°C (Specific before 01/06/24)")
        cable.Add("description_en", "H07RN-F EN 50525-2-21 Single-core Flexible Rubber Cable 85°C (Specific before 01/06/24)")
        cable.Add("description_new", "H07RN-F EN 50525-2-21 Single-core Flexible Rubber Cable 85°C (Specific before 01/06/24)")
        cable.Add("description_new_en", "H07RN-F EN 50525-2-21 Single-core Flexible Rubber Cable 85°C (Specific before 01/06/24)")
        cable.Add("short_description", "H07RN-F/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 220) 'for the calculation of cc phase over current ..stores initial value of max temperature
        cable.Add("max_temperature2", 220) 'for the calculation of cc phase over current.. stored the final value of increased temperature ex for cables that goes to 250 and ends up to 200
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 85)
        ' 134 agrees with the copper formula 226·√ln(1 + (220 − 85)/(234.5 + 85)) ≈ 134.2. A
        ' change to normal_temperature or to the maximum needs a new k.
        cable.Add("k1_PhaseFault", 134) 'for adiabatic function case phase fault..for the specific temperatures and the specific insulation
        cable.Add("k2_PhaseFault", 134) 'for adiabatic function case phase fault..for the specific temperatures and the specific insulation
        cable.Add("table", "4F1.16")
        cable.Add("table_A", "Eland_Old_H07-4F1.16A") 'The file with he thermal currents of installation
        cable.Add("table_V", "Eland_Old_H07-4F1.16B") 'The file with the voltage drops of installation
        ' Only the flexible rubber entries carry table_DC. The drive and EMC entries leave it out.
        cable.Add("table_DC", "Eland_Old_H07-4F1.16B_DC") 'The file with the thermal currents of installation
        cable.Add("code", "H07RN-F-ELAND/S/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("insulation", "XLPE")
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("h07_ground", True)
        cable.Add("link", "https://www.cablecalc.example/cables/eland/h07rn-f-en-50525-2-21-flexible-rubber-cable.pdf")
        cable.Add("manuf", True)
        cable.Add("categories", New Integer() {1, 2, 3, 4, 6, 7, 8})

        ' 88 methods, matched by index with the 88 entries of methods_table and methods_table1ph.
        ' The list is not in name order (H8_12 and H8_13 come before H8_10), so a new method goes
        ' in at the same position in all three arrays, not at its sorted place.
        cable.Add("methods", New String() {"D4_1", "D4_2", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_1", "C3_2", "G7_1", "G7_2", "H8_1", "H8_2", "H8_12", "H8_13", "H8_10", "H8_11", "I9_1", "I9_2", "A1_1", "A1_2", "A1_3", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_1", "K11_2", "K11_3", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_1", "L12_2", "L12_3", "L12_4", "L12_5", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35", "L117_1", "L117_2", "L117_3", "L117_4", "L118_1", "L118_2", "L118_3", "L119_1", "L119_2", "L119_3", "L120_1", "L120_2", "L120_3", "L120_4", "L120_5", "T24_1", "T24_2"})
        ' Some groups of three end in x/3/3: A1_1 to A1_3, A1_36 to A1_38, A1_29 to A1_31, and
        ' L12_5. methods_table1ph holds x/1/1 at those positions.
        cable.Add("methods_table", New String() {"3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "1/3/3", "11/1/1", "11/2/3", "1/2/3", "11/1/1", "11/2/3", "1/2/3", "11/1/1", "11/2/3", "1/2/3", "11/1/1", "11/2/3", "1/2/3", "11/1/1", "11/2/3", "1/2/3", "12/1/1", "12/2/3", "12/1/1", "12/2/3", "12/3/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "1/2/3", "11/1/1", "11/2/3", "1/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "1/2/3", "24/1/1", "24/2/3"})
        cable.Add("methods_table1ph", New String() {"3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "12/1/1", "12/1/1", "12/1/1", "12/1/1", "12/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "24/1/1", "24/1/1"})

        cable = New Collections.Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "Eland")
        cable.Add("description", "H07RN-F EN 50525-2-21 Multicore Flexible Rubber Cable 85°C (Specific before 01/06/24)")
        cable.Add("description_en", "H07RN-F EN 50525-2-21 Multicore Flexible Rubber Cable 85°C (Specific before 01/06/24)")
        cable.Add("description_new", "H07RN-F EN 50525-2-21 Multicore Flexible Rubber Cable 85°C (Specific before 01/06/24)")
        cable.Add("description_new_en", "H07RN-F EN 50525-2-21 Multicore Flexible Rubber Cable 85°C (Specific before 01/06/24)")
        cable.Add("short_description", "H07RN-F/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 220) 'for the calculation of cc phase over current ..stores initial value of max temperature
        cable.Add("max_temperature2", 220) 'for the calculation of cc phase over current.. stored the final value of increased temperature ex for cables that goes to 250 and ends up to 200
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 85)
        cable.Add("k1_PhaseFault", 134) 'for adiabatic function case phase fault..for the specific temperatures and the specific insulation
        cable.Add("k2_PhaseFault", 134) 'for adiabatic function case phase fault..for the specific temperatures and the specific insulation
        cable.Add("table", "4H2.16")
        cable.Add("table_A", "Eland_Old_H07-4H2.16A") 'The file with he thermal currents of installation
        cable.Add("table_V", "Eland_Old_H07-4H2.16B") 'The file with the voltage drops of installation
        cable.Add("table_DC", "Eland_Old_H07-4H2.16B_DC") 'The file with the thermal currents of installation
        cable.Add("code", "H07RN-F-ELAND/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("insulation", "XLPE")
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("h07_ground", True)
        cable.Add("link", "https://www.cablecalc.example/cables/eland/h07rn-f-en-50525-2-21-flexible-rubber-cable.pdf")
        cable.Add("manuf", True)
        cable.Add("categories", New Integer() {1, 2, 3, 4, 6, 7, 8})

        ' 60 methods here. The first 58 have first field 1 in methods_table, and only the T24 pair
        ' uses 24.
        cable.Add("methods", New String() {"A1_9", "A1_10", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "E5_1", "E5_2", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_2", "F6_3", "D4_7", "D4_8", "D4_9", "D4_10", "G7_3", "G7_4", "H8_3", "H8_4", "I9_3", "I9_4", "K11_8", "K11_9", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_3", "M13_4", "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2", "T24_1", "T24_2"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})

    End Sub
    ''' <summary>
    ''' Adds the 90 °C AD8 rubber entries, single-core first and multicore second. Their
    ''' short_description values equal those of the 85 °C entries, so code and the table names are
    ''' what tell the two builds apart.
    ''' </summary>
    Friend Sub load_cables_rubber85_ELAND_NEW(ByRef cables As Collections.Hashtable)

        Dim cable As Collections.Hashtable = Nothing


        cable = New Collections.Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "Eland")
        cable.Add("description", "H07RN-F AD8 EN 50525-2-21 Single-core Flexible Rubber Cable 90°C (CEI-UNEL 35026)")
        cable.Add("description_en", "H07RN-F AD8 EN 50525-2-21 Single-core Flexible Rubber Cable 90°C (CEI-UNEL 35026)")
        cable.Add("description_new", "H07RN-F AD8 EN 50525-2-21 Single-core Flexible Rubber Cable 90°C (CEI-UNEL 35026)")
        cable.Add("description_new_en", "H07RN-F AD8 EN 50525-2-21 Single-core Flexible Rubber Cable 90°C (CEI-UNEL 35026)")
        ' Same short_description as the 85 °C single-core entry. code is "H07RN-F-ELAND-NEW/S/Cu"
        ' instead.
        cable.Add("short_description", "H07RN-F/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250) 'for the calculation of cc phase over current ..stores initial value of max temperature
        cable.Add("max_temperature2", 250) 'for the calculation of cc phase over current.. stored the final value of increased temperature ex for cables that goes to 250 and ends up to 200
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        ' This uses the same 90 to 250 pair as the drive cables, hence the same 143.
        cable.Add("k1_PhaseFault", 143) 'for adiabatic function case phase fault..for the specific temperatures and the specific insulation
        cable.Add("k2_PhaseFault", 143) 'for adiabatic function case phase fault..for the specific temperatures and the specific insulation
        cable.Add("table", "Eland")
        cable.Add("table_A", "Eland_NEW_H07-4H2-S.16A") 'The file with he thermal currents of installation
        cable.Add("table_V", "Eland_NEW_H07-4H2-S.16B") 'The file with the voltage drops of installation
        cable.Add("table_DC", "Eland_NEW_H07-4H2-S.16B_DC") 'The file with the thermal currents of installation
        cable.Add("code", "H07RN-F-ELAND-NEW/S/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("insulation", "XLPE")
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("h07_ground", True)
        cable.Add("link", "https://www.cablecalc.example/cables/eland/h07rn-f-ad8-en-50525-2-21-flexible-rubber-cable.pdf")
        cable.Add("manuf", True)
        cable.Add("categories", New Integer() {1, 4, 6})
        ' The single-core list ends with T24_2 alone, so its three arrays hold 19 entries, against
        ' 20 for the multicore entry. All three must stay the same length.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_2"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1"})

        cable = New Collections.Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "Eland")
        cable.Add("description", "H07RN-F AD8 EN 50525-2-21 Multicore Flexible Rubber Cable 90°C (CEI-UNEL 35026)")
        cable.Add("description_en", "H07RN-F AD8 EN 50525-2-21 Multicore Flexible Rubber Cable 90°C (CEI-UNEL 35026)")
        cable.Add("description_new", "H07RN-F AD8 EN 50525-2-21 Multicore Flexible Rubber Cable 90°C (CEI-UNEL 35026)")
        cable.Add("description_new_en", "H07RN-F AD8 EN 50525-2-21 Multicore Flexible Rubber Cable 90°C (CEI-UNEL 35026)")
        cable.Add("short_description", "H07RN-F/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250) 'for the calculation of cc phase over current ..stores initial value of max temperature
        cable.Add("max_temperature2", 250) 'for the calculation of cc phase over current.. stored the final value of increased temperature ex for cables that goes to 250 and ends up to 200
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143) 'for adiabatic function case phase fault..for the specific temperatures and the specific insulation
        cable.Add("k2_PhaseFault", 143) 'for adiabatic function case phase fault..for the specific temperatures and the specific insulation
        cable.Add("table", "Eland")
        cable.Add("table_A", "Eland_NEW_H07-4H2-M.16A") 'The file with he thermal currents of installation
        cable.Add("table_V", "Eland_NEW_H07-4H2-M.16B") 'The file with the voltage drops of installation
        cable.Add("table_DC", "Eland_NEW_H07-4H2-M.16B_DC") 'The file with the thermal currents of installation
        cable.Add("code", "H07RN-F-ELAND-NEW/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("insulation", "XLPE")
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("h07_ground", True)
        cable.Add("link", "https://www.cablecalc.example/cables/eland/h07rn-f-ad8-en-50525-2-21-flexible-rubber-cable.pdf")
        cable.Add("manuf", True)
        cable.Add("categories", New Integer() {1, 4, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})

    End Sub

End Module
