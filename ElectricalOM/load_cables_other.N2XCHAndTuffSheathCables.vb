Imports System.ComponentModel
Partial Module load_cables_other

#Region "other"
    'Σκοπός: Φόρτωση με λεπτομέρειες των power_cables  (n2xch)
    'Ημερομηνία: 02/04/2011
    Public Sub load_cable_N2XCH(ByRef cables As Hashtable)
        ' Appends one N2XCH copper entry to the catalogue. Each key is added once, and
        ' Hashtable.Add throws ArgumentException on a repeated key, so a second Add of the same
        ' name stops the whole load.
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        ' The entry is registered under key cables.Count before it is filled, so every later Add
        ' reaches the catalogue through the same reference. An exception part way leaves a
        ' half-filled entry there. The key is unique only while existing keys run from 0 to
        ' Count-1; otherwise Add throws on a clash.
        cables.Add(cables.Count, cable)

        '================================== CABLE DATA: ===================================
        'Γενικά στοιχεία
        cable.Add("Standard", "EN")
        cable.Add("description", "N2XCH IEC 60502-1 XLPE CWS FRNC")
        cable.Add("description_en", "N2XCH IEC 60502-1 XLPE CWS FRNC")
        cable.Add("description_new", "N2XCH IEC 60502-1 XLPE CWS FRNC")
        cable.Add("description_new_en", "N2XCH IEC 60502-1 XLPE CWS FRNC")
        cable.Add("short_description", "N2XCH/M/Cu")
        cable.Add("element", "Cu")          'material of conductor = υλικό αγωγού
        cable.Add("core", "M")              'single core or multicore = μονοκαλώδιο ή πολύκλωνο
        cable.Add("max_temperature1", 250)      'Βlue page maximum temperature1 (max = °C) =  Μέγιστη επιτρεπόμενη Θερμοκρασία στο μπλε φυλλάδιο
        cable.Add("max_temperature2", 250)      'Grey page maximum temperature2 (max = °C) =  Μέγιστη επιτρεπόμενη Θερμοκρασία στο γκρι φυλλάδιο
        cable.Add("min_temperature", 20)        'minmum temperature (min = °C) =  Ελάχιστη Θερμοκρασία
        cable.Add("normal_temperature", 90)     'normal temperature (nor = °C) =  Κανονική Θερμοκρασία για φορτίο <=imax
        ' 143 is the copper/XLPE fault factor for a rise from 90 °C to 250 °C, which matches
        ' normal_temperature and max_temperature1 above, so change them together.
        cable.Add("k1_PhaseFault", 143) 'phase fault capacity multiplier for condition Sh <5 sec
        cable.Add("k2_PhaseFault", 143) 'phase fault capacity multiplier for condition Sh >6 sec
        cable.Add("table", "N2XCH") 'Cable e-data from VDE 0298-4
        cable.Add("table_A", "N2XCH_A") 'Cable e-data from VDE 0298-4
        cable.Add("table_V", "N2XCH_B") 'Cable e-data from VDE 0298-4
        cable.Add("code", "N2XCH/M/Cu")         'Code for each cable type
        cable.Add("cpc_default", False) 'Cable default condition for grounding design
        cable.Add("armour", "Χαλκός")
        cable.Add("armour_en", "Copper")
        cable.Add("insulation", "XLPE")
        '===========================================================

        'form_code:
        'B	Single core cable, non-adjacent technique
        'F	3-core and 4-core cables
        'O	Single core cables touching
        cable.Add("form_code", "O")


        '"category",array, 1:in the air
        '               2:on the ground	
        '               3:in underground water ducts
        '               4:in underground ducts air
        '               5:in underground direct buried in the ground
        '               6:in trays cable								
        '               7:in sewers pipe
        '               8:combination of the above
        cable.Add("categories", New Integer() {1, 4, 6})

        ' methods, methods_table and methods_table1ph are parallel arrays of 20 items read by
        ' index. An insert or removal must be made at the same position in all three. Example:
        ' K11_32 is at index 9 and maps to "1/2/3" for 3 or 4 phases and to "1/1/1" otherwise.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        'methods_table1ph is used for phases <> 3 or 4
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})

        '   Αρμοσμένα(μονοώτια, με θώρακα)
        'Τιμέs από πίνακα ones r,x με για αρμόδιο καλωδίου
        cable.Add("IsArmourSheath", True)   'Αρμοσμένα (μονοώτια, με θώρακα)
        cable.Add("armourCoefficientR", 1 * 0.02041200000000000000000000000000)    'The a elements coefficient
        cable.Add("armourCoefficientX", 1 * 0.02041200000000000000000000000000)
        cable.Add("armourSections2core", New Hashtable)
        cable.Add("armourSections3core", New Hashtable)
        cable.Add("armourSections4core", New Hashtable)
        ' Keys are Double main sections in mm². Hashtable compares boxed keys with Equals, so a
        ' lookup with Integer 16 does not find Double 16.0. Values are Double for 1.5 and 2.5 and
        ' Integer from 4 upward, so readers must convert them. Example: a 95 mm² main conductor
        ' maps to a 50 mm² armour section. These calls bind late on Object, so they need Option
        ' Strict Off.
        cable("armourSections2core").add(1.5, 1.5)    'Main section,Armour section
        cable("armourSections2core").add(2.5, 2.5)    'Main section,Armour section
        cable("armourSections2core").add(4.0, 4)        'Main section,Armour section
        cable("armourSections2core").add(6.0, 6)        'Main section,Armour section
        cable("armourSections2core").add(10.0, 10)      'Main section,Armour section
        cable("armourSections2core").add(16.0, 16)      'Main section,Armour section
        ' Above 16 mm² the armour section is smaller than the main section. 25 and 35 both map to
        ' 16.
        cable("armourSections2core").add(25.0, 16)      'Main section,Armour section
        cable("armourSections2core").add(35.0, 16)      'Main section,Armour section
        cable("armourSections2core").add(50.0, 25)      'Main section,Armour section
        cable("armourSections2core").add(70.0, 35)      'Main section,Armour section
        cable("armourSections2core").add(95.0, 50)      'Main section,Armour section
        cable("armourSections2core").add(120.0, 70)     'Main section,Armour section
        cable("armourSections2core").add(150.0, 70)     'Main section,Armour section
        cable("armourSections2core").add(185.0, 95)     'Main section,Armour section
        cable("armourSections2core").add(240.0, 120)    'Main section,Armour section

        ' The 3-, 4- and 5-core tables hold the same pairs as the 2-core one. Each is a separate
        ' Hashtable, so editing one leaves the others unchanged.
        cable("armourSections3core").add(1.5, 1.5)    'Main section,Armour section
        cable("armourSections3core").add(2.5, 2.5)    'Main section,Armour section
        cable("armourSections3core").add(4.0, 4)        'Main section,Armour section
        cable("armourSections3core").add(6.0, 6)        'Main section,Armour section
        cable("armourSections3core").add(10.0, 10)      'Main section,Armour section
        cable("armourSections3core").add(16.0, 16)      'Main section,Armour section
        cable("armourSections3core").add(25.0, 16)      'Main section,Armour section
        cable("armourSections3core").add(35.0, 16)      'Main section,Armour section
        cable("armourSections3core").add(50.0, 25)      'Main section,Armour section
        cable("armourSections3core").add(70.0, 35)      'Main section,Armour section
        cable("armourSections3core").add(95.0, 50)      'Main section,Armour section
        cable("armourSections3core").add(120.0, 70)     'Main section,Armour section
        cable("armourSections3core").add(150.0, 70)     'Main section,Armour section
        cable("armourSections3core").add(185.0, 95)     'Main section,Armour section
        cable("armourSections3core").add(240.0, 120)    'Main section,Armour section


        cable("armourSections4core").add(1.5, 1.5)    'Main section,Armour section
        cable("armourSections4core").add(2.5, 2.5)    'Main section,Armour section
        cable("armourSections4core").add(4.0, 4)        'Main section,Armour section
        cable("armourSections4core").add(6.0, 6)        'Main section,Armour section
        cable("armourSections4core").add(10.0, 10)      'Main section,Armour section
        cable("armourSections4core").add(16.0, 16)      'Main section,Armour section
        cable("armourSections4core").add(25.0, 16)      'Main section,Armour section
        cable("armourSections4core").add(35.0, 16)      'Main section,Armour section
        cable("armourSections4core").add(50.0, 25)      'Main section,Armour section
        cable("armourSections4core").add(70.0, 35)      'Main section,Armour section
        cable("armourSections4core").add(95.0, 50)      'Main section,Armour section
        cable("armourSections4core").add(120.0, 70)     'Main section,Armour section
        cable("armourSections4core").add(150.0, 70)     'Main section,Armour section
        cable("armourSections4core").add(185.0, 95)     'Main section,Armour section
        cable("armourSections4core").add(240.0, 120)    'Main section,Armour section

        ' This table is created after the others have been filled. Hashtable keeps no order, so
        ' its position has no effect on lookup.
        cable.Add("armourSections5core", New Hashtable)
        cable("armourSections5core").add(1.5, 1.5)    'Main section,Armour section
        cable("armourSections5core").add(2.5, 2.5)    'Main section,Armour section
        cable("armourSections5core").add(4.0, 4)        'Main section,Armour section
        cable("armourSections5core").add(6.0, 6)        'Main section,Armour section
        cable("armourSections5core").add(10.0, 10)      'Main section,Armour section
        cable("armourSections5core").add(16.0, 16)      'Main section,Armour section
        cable("armourSections5core").add(25.0, 16)      'Main section,Armour section
        cable("armourSections5core").add(35.0, 16)      'Main section,Armour section
        cable("armourSections5core").add(50.0, 25)      'Main section,Armour section
        cable("armourSections5core").add(70.0, 35)      'Main section,Armour section
        cable("armourSections5core").add(95.0, 50)      'Main section,Armour section
        cable("armourSections5core").add(120.0, 70)     'Main section,Armour section
        cable("armourSections5core").add(150.0, 70)     'Main section,Armour section
        cable("armourSections5core").add(185.0, 95)     'Main section,Armour section
        cable("armourSections5core").add(240.0, 120)    'Main section,Armour section

        ' Same 143 as k1_PhaseFault and k2_PhaseFault; keep them in step if the temperature basis
        ' changes.
        cable.Add("k_CPC_ARMOUR", 143)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)

        '		   ===========================================================
    End Sub
#End Region

    'Σκοπός: Φόρτωση με λεπτομέρειες των power_cables   (TUFF_SHEATH_XLPE INSULATION NON-ARMOURED)
    'Ημερομηνία: 15/10/2015
    Public Sub load_TUFF_SHEATH_XLPE(ByRef cables As Hashtable)
        ' Appends one non-armoured TUFF copper entry. Unlike N2XCH it adds table_DC, Run70,
        ' code_tables and hide_fr_lsf, and it adds no Standard, methods_table, methods_table1ph,
        ' IsArmourSheath or armour section keys. The Hashtable indexer returns Nothing for keys
        ' that were never added, so readers must allow for that on this entry.
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        ' As with N2XCH, the entry is registered under cables.Count before any field is set, so it
        ' takes the next free index in load order.
        cables.Add(cables.Count, cable)

        '================================== CABLE DATA: ===================================
        'Γενικά στοιχεία
        cable.Add("description", "TUFF Sheath XLPE Insulated non-armoured")
        cable.Add("description_en", "TUFF Sheath XLPE Insulated non-armoured")
        cable.Add("description_new", "TUFF Sheath XLPE Insulated non-armoured")
        cable.Add("description_new_en", "TUFF Sheath XLPE Insulated non-armoured")
        cable.Add("short_description", "TUFF/M/Cu")
        cable.Add("element", "Cu")          'material of conductor = υλικό αγωγού
        cable.Add("core", "M")              'single core or multicore = μονοκαλώδιο ή πολύκλωνο
        cable.Add("max_temperature1", 250)      'Βlue page maximum temperature1 (max = °C) =  Μέγιστη επιτρεπόμενη Θερμοκρασία στο μπλε φυλλάδιο
        cable.Add("max_temperature2", 250)      'Grey page maximum temperature2 (max = °C) =  Μέγιστη επιτρεπόμενη Θερμοκρασία στο γκρι φυλλάδιο
        cable.Add("min_temperature", 20)        'minmum temperature (min = °C) =  Ελάχιστη Θερμοκρασία
        cable.Add("normal_temperature", 90)     'normal temperature (nor = °C) =  Κανονική Θερμοκρασία για φορτίο <=imax
        ' 143 again covers copper/XLPE from 90 °C to 250 °C, in line with normal_temperature and
        ' max_temperature1.
        cable.Add("k1_PhaseFault", 143) 'phase fault capacity multiplier for condition Sh <5 sec
        cable.Add("k2_PhaseFault", 143) 'phase fault capacity multiplier for condition Sh >6 sec
        cable.Add("table", "4E4") 'Cable e-data from VDE 0298-4
        cable.Add("table_A", "4E4A") 'Cable e-data from VDE 0298-4
        cable.Add("table_V", "4E4B") 'Cable e-data from VDE 0298-4
        cable.Add("table_DC", "4E4B_DC") 'Cable e-data from VDE 0298-4
        cable.Add("Run70", 2) 'Cable e-data from VDE 0298-4
        cable.Add("code", "TUFF/M/Cu")         'Code for each cable type
        cable.Add("code_tables", "XLPE90/M/Cu")         'Code for each cable type
        cable.Add("cpc_default", False) 'Cable default condition for grounding design
        ' True here while N2XCH adds no such key; readers must treat Nothing and False alike if
        ' the flag is to mean the same for both.
        cable.Add("hide_fr_lsf", True)  'Α=High fire risk (με μικρότερους συντελεστές υποβίβασης),B=Ελαττωμένος κίνδυνος πυρκαγιάς (LSF, με μεγάλους συντελεστές υποβίβασης)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        '===========================================================

        'form_code:
        'B	single core cable, non-adjacent technique
        'F	3-core and 4-core cables
        'O	single core condies touching
        cable.Add("form_code", "O")


        '"category",array, 1:in the air
        '               2:on the ground	
        '               3:in underground water ducts
        '               4:in underground ducts air
        '               5:in underground direct buried in the ground
        '               6:in trays cable								
        '               7:in sewers pipe
        '               8:combination of the above
        cable.Add("categories", New Integer() {1, 4, 5, 6, 8})
        '
        'TABLE K11/7
        'Factors of buried in a multi-way ducts
        'duct	          	multiple-way duct
        'spacing	      	2	   3	  4	
        '- 	225 mm	      	0.81	0.77	0.75
        '- 	300 mm	        0.86	0.84	0.82
        'cable without duct	0.93
        '
        'TABLE K11/4
        'Factors for ground temperatures other than 20 °C
        'insulation	         conductor	intended for use at 
        ' 	 	temperatures of
        ' 	 	60 °C	 70 °C	80 °C	90 °C
        'thermoplastic	copper	0.63	0.55	0.45	0.32
        ' 	aluminium	0.55	0.48	0.39	 		
        'thermosetting	copper	0.71	0.65	0.60	0.55
        ' 	aluminium	0.65	0.60	0.54	0.50
        'min temp=30K
        'max temp inside duct=20K (1m cable)

        cable.Add("methods", New String() {"A1_4", "A1_5", "K11_4", "K11_5", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", _
                                           "A1_36", "A1_37", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", _
                                           "M13_1", "M13_2", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4", "U21_1", "U21_2", "V22_1", "V22_2", _
                                           "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})

    End Sub

End Module
