Partial Module load_cables_other

    ''' <summary>
    ''' Adds one copper FXQJ entry to the catalogue. Every key must be unique within the entry,
    ''' because Hashtable.Add throws on a duplicate instead of overwriting.
    ''' </summary>
    Sub load_cable_Nordic_FXQJ(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing
        cable = New Hashtable
        ' The entry's key is the catalogue count at insertion, giving keys 0, 1, 2 in load order,
        ' and Add throws if that key is already taken. The entry is stored before it is filled, so
        ' if a later Add throws, the half-filled entry stays in the catalogue.
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN") 'IEC/EN

        'anagrafica
        cable.Add("description", "Nordic FXQJ EMC 1kV Cable")
        cable.Add("description_en", "Nordic FXQJ EMC 1kV Cable")
        cable.Add("description_new", "Nordic NFXQJ EMC 1kV Cable")
        cable.Add("description_new_en", "Nordic FXQJ EMC 1kV Cable")
        cable.Add("short_description", "FXQJ EMC")
        cable.Add("element", "Cu") 'the element Al =aluminum, CU=Copper
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)  '° temperatura massima ammissibile dall'isolante
        cable.Add("max_temperature2", 250)  '° temperatura massima ammissibile dall'isolante per l'ARIA
        cable.Add("min_temperature", 20)  '° temperatura minima ammissibile = temperatura di posa del cavo
        cable.Add("normal_temperature", 90)  '° temperatura di lavoro normale del cavo
        ' k = 143 goes with the 90° working and 250° limit temperatures above. Changing either
        ' temperature without revisiting k leaves them out of step.
        cable.Add("k1_PhaseFault", 143) 'Ampere/sqmm   Coefficente K01   'https://www.gruporetralsa.com/python/intensidad/calculadora.php?notension=&utension=Media&mainaislante=XLPE&mconductor=Cu&magonoaport=2&seccion=35&cablecontierra=No&tempsobrecarga=20&problema=cortocircuito&seccion2=&intensidad=&potencia=&temperatura=
        cable.Add("k2_PhaseFault", 143) 'Ampere/sqmm   Coefficente K02     'https://www.gruporetralsa.com/python/intensidad/calculadora.php?notension=&utension=Media&mainaislante=XLPE&mconductor=Cu&magonoaport=2&seccion=35&cablecontierra=No&tempsobrecarga=20&problema=cortocircuito&seccion2=&intensidad=&potencia=&temperatura=

        cable.Add("table", "IEC")
        cable.Add("table_A", "4E2A")
        cable.Add("table_V", "4E2B")
        cable.Add("table_DC", "4E2B_DC")
        cable.Add("code", "NordicFXQJ/M/Cu")
        cable.Add("cpc_default", False)
        ' Localised armour label; armour_en holds the same material in English, and the two must
        ' be kept in step.
        cable.Add("armour", "Χαλκός")
        cable.Add("armour_en", "Copper")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("hide_fr_lsf", True)

        'limiti di intensita'
        cable.Add("ItLimitsMin", 2.5)
        ' These limits equal the first and last keys of the armour tables, 2.5 and 300, so every
        ' section in range has an armour entry.
        cable.Add("ItLimitsMax", 300.0)

        'categorie
        cable.Add("categories", {1, 2, 3, 4, 5, 6, 7})
        'metodi di posa
        cable.Add("methods", {"A1_14", "A1_15",
                              "A1_29", "A1_30",
                              "A1_32", "A1_33",
                              "A1_34", "A1_35",
                              "E5_4", "E5_5",
                              "A1_36", "A1_37",
                              "C3_7", "C3_8",
                              "C3_9", "C3_10",
                              "C3_11", "C3_12",
                              "C3_13", "C3_14",
                              "C3_15", "C3_16",
                              "C3_17", "C3_18",
                              "C3_19", "C3_20",
                              "C3_21", "C3_22",
                              "F6_4", "F6_5",
                              "D4_7", "D4_8",
                              "D4_9", "D4_10",
                              "G7_8", "G7_9",
                              "H8_8", "H8_9",
                              "H8_16", "H8_17",
                              "H8_10", "H8_11",
                              "I9_8", "I9_9",
                              "K11_14", "K11_15",
                              "K11_31", "K11_32",
                              "K11_35", "K11_34",
                              "K11_37", "K11_38",
                              "K11_40", "K11_41",
                              "M13_8", "M13_9",
                              "T24_19", "T24_20"
    })
        'corrente nominale del cavo
        cable.Add("table_value_cable_code", "XLPE90NA/M/Cu") 'nome della tabella calcolo della corrente nominale

        'CPC CAVI PER CONDUTTORI ESTERNI...EXTERNAL WIRE TO EARTHING ON OVERHEAD CABLES---------------------des....
        'PROTECTIVE CONDUCTOR CAPACITY SELECTION:
        'I FG25 RG cables, code RP4ZO1 shall fulfil criteria a) above, therefore, appropriate protective conductor,
        'compliant with criteria b) above, can be the not insulated copper wire or the steel bare conductor.
        '0.6/1 kV type a) If the gold cable is three-core, either the neutral or an earth conductor shall be added to the three-phase conductors.
        'b) Idc  according to the IEC 60502-2 for copper sheaths.
        'When the cable has no cores assigned to the protective function or the cable is a single-core one,
        'the protective conductor sections shall be determined by calculation or determined in accordance with IEC 60364-5-54
        'IEC 364-5-54.BRITISH STANDARD_BS 7671:2008
        cable.Add("IsArmourSheath", True) 'identifica se il cavo è controguainato, False, = none,
        cable.Add("armourCoefficientR", 0.020412)
        cable.Add("armourCoefficientX", 0.020412)
        ' cable("...") returns Object, so the .add calls below are late-bound and rely on Option
        ' Strict being off.
        cable.Add("armourSections2core", New Hashtable)
        cable.Add("armourSections3core", New Hashtable)
        cable.Add("armourSections4core", New Hashtable)
        ' Keys are boxed Double and values mostly boxed Integer; 2.5 is the only Double value. A
        ' Hashtable lookup with an Integer key such as 4 does not match the Double key 4.0, so
        ' lookups need a Double section, and values need converting rather than a direct cast to
        ' Double.
        cable("armourSections2core").add(2.5, 2.5)
        cable("armourSections2core").add(4.0, 4)
        cable("armourSections2core").add(6.0, 6)
        cable("armourSections2core").add(10.0, 10)
        cable("armourSections2core").add(16.0, 16)
        ' From 25 mm² upward the armour is smaller than the conductor: 25 to 50 map to 16, 70 to
        ' 35, and 300 to 150.
        cable("armourSections2core").add(25.0, 16)
        cable("armourSections2core").add(35.0, 16)
        cable("armourSections2core").add(50.0, 16)
        cable("armourSections2core").add(70.0, 35)
        cable("armourSections2core").add(95.0, 50)
        cable("armourSections2core").add(120.0, 70)
        cable("armourSections2core").add(150.0, 70)
        cable("armourSections2core").add(185.0, 95)
        cable("armourSections2core").add(240.0, 120)
        cable("armourSections2core").add(300.0, 150)

        cable("armourSections3core").add(2.5, 2.5)
        cable("armourSections3core").add(4.0, 4)
        cable("armourSections3core").add(6.0, 6)
        cable("armourSections3core").add(10.0, 10)
        cable("armourSections3core").add(16.0, 16)
        cable("armourSections3core").add(25.0, 16)
        cable("armourSections3core").add(35.0, 16)
        cable("armourSections3core").add(50.0, 16)
        cable("armourSections3core").add(70.0, 35)
        cable("armourSections3core").add(95.0, 50)
        cable("armourSections3core").add(120.0, 70)
        cable("armourSections3core").add(150.0, 70)
        cable("armourSections3core").add(185.0, 95)
        cable("armourSections3core").add(240.0, 120)
        cable("armourSections3core").add(300.0, 150)

        cable("armourSections4core").add(2.5, 2.5)
        cable("armourSections4core").add(4.0, 4)
        cable("armourSections4core").add(6.0, 6)
        cable("armourSections4core").add(10.0, 10)
        cable("armourSections4core").add(16.0, 16)
        cable("armourSections4core").add(25.0, 16)
        cable("armourSections4core").add(35.0, 16)
        cable("armourSections4core").add(50.0, 16)
        cable("armourSections4core").add(70.0, 35)
        cable("armourSections4core").add(95.0, 50)
        cable("armourSections4core").add(120.0, 70)
        cable("armourSections4core").add(150.0, 70)
        cable("armourSections4core").add(185.0, 95)
        cable("armourSections4core").add(240.0, 120)
        cable("armourSections4core").add(300.0, 150)

        ' The 5-core table repeats the 2-, 3- and 4-core values, so an edit to one table needs
        ' repeating in all four.
        cable.Add("armourSections5core", New Hashtable)
        cable("armourSections5core").add(2.5, 2.5)
        cable("armourSections5core").add(4.0, 4)
        cable("armourSections5core").add(6.0, 6)
        cable("armourSections5core").add(10.0, 10)
        cable("armourSections5core").add(16.0, 16)
        cable("armourSections5core").add(25.0, 16)
        cable("armourSections5core").add(35.0, 16)
        cable("armourSections5core").add(50.0, 16)
        cable("armourSections5core").add(70.0, 35)
        cable("armourSections5core").add(95.0, 50)
        cable("armourSections5core").add(120.0, 70)
        cable("armourSections5core").add(150.0, 70)
        cable("armourSections5core").add(185.0, 95)
        cable("armourSections5core").add(240.0, 120)
        cable("armourSections5core").add(300.0, 150)

        cable.Add("k_CPC_ARMOUR", 143) 'Sez.metal.=Sqrt(En/k)	(S) e l'energia specifica passante (∫i2dt)	(En) , K=143
        ' Ties the armour's k to a working temperature taken from Cable_Working_Temp; the two are
        ' read as a pair for the armour's fault check.
        cable.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)
    End Sub
    ''' <summary>
    ''' Adds the aluminium AXQJ entry. It sets no ItLimitsMin, ItLimitsMax or table_DC, and adds
    ''' 3POnly and the methods tables, so code reading the catalogue cannot assume every entry has
    ''' the same keys.
    ''' </summary>
    Sub load_cable_Nordic_AXQJ(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing
        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN") 'IEC/EN

        'anagrafica
        cable.Add("description", "Nordic AXQJ 0.6/1 kV")
        cable.Add("description_en", "Nordic AXQJ 0.6/1 kV")
        cable.Add("description_new", "Nordic AXQJ 0.6/1 kV")
        cable.Add("description_new_en", "Nordic AXQJ 0.6/1 kV")
        cable.Add("short_description", "Nordic AXQJ")
        cable.Add("element", "Al") 'the element Al =aluminum, CU=Copper
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)  '° temperatura massima ammissibile dall'isolante
        cable.Add("max_temperature2", 250)  '° temperatura massima ammissibile dall'isolante per l'ARIA
        cable.Add("min_temperature", 20)  '° temperatura minima ammissibile = temperatura di posa del cavo
        cable.Add("normal_temperature", 90)  '° temperatura di lavoro normale del cavo
        ' Aluminium with XLPE takes k = 94, against 143 for copper. With S = √(I²t)/k, 10 kA for
        ' 0.1 s needs 10000·√0.1/94 ≈ 33.6 mm² here, versus about 22.1 mm² for copper.
        cable.Add("k1_PhaseFault", 94) 'Ampere/sqmm   Coefficente K01   'https://www.gruporetralsa.com/python/intensidad/calculadora.php?notension=&utension=Media&mainaislante=XLPE&mconductor=Al&magonoaport=2&seccion=35&cablecontierra=No&tempsobrecarga=20&problema=cortocircuito&seccion2=&intensidad=&potencia=&temperatura=
        cable.Add("k2_PhaseFault", 94) 'Ampere/sqmm   Coefficente K02     'https://www.gruporetralsa.com/python/intensidad/calculadora.php?notension=&utension=Media&mainaislante=XLPE&mconductor=Al&magonoaport=2&seccion=35&cablecontierra=No&tempsobrecarga=20&problema=cortocircuito&seccion2=&intensidad=&potencia=&temperatura=

        cable.Add("table", "IEC")
        cable.Add("table_A", "Nordic_AXQJ_A")
        cable.Add("table_V", "Nordic_AXQJ_B")
        cable.Add("3POnly", True)
        cable.Add("code", "NordicAXQJ/M/Al")
        cable.Add("cpc_default", False)

        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        'categorie
        cable.Add("categories", {1, 4, 6})
        'metodi di posa
        cable.Add("methods", {"A1_16", "A1_17",
                              "A1_29", "A1_30",
                              "A1_36", "A1_37",
                              "K11_14", "K11_15",
                              "K11_31", "K11_32",
                              "K11_34", "K11_35",
                              "K11_37", "K11_38",
                              "K11_40", "K11_41",
                              "M13_10", "M13_11",
                              "S23_1", "S23_2",
                              "T24_1", "T24_2",
                              "S23_3", "S23_4"
    })
        ' Parallel to "methods": entry i here belongs to methods(i), so both arrays must keep 24
        ' items in the same order. Inserting a method without a matching entry here shifts every
        ' later pairing.
        cable.Add("methods_table", {"1/1/1", "1/2/3",
                                    "1/1/1", "1/2/3",
                                    "1/1/1", "1/2/3",
                                    "1/1/1", "1/2/3",
                                    "1/1/1", "1/2/3",
                                    "1/1/1", "1/2/3",
                                    "1/1/1", "1/2/3",
                                    "1/1/1", "1/2/3",
                                    "1/1/1", "1/2/3",
                                    "23/1/1", "23/2/3",
                                    "24/1/1", "24/2/3",
                                    "23/1/1", "23/2/3"
    })
        ' Pairs with "methods" by index in the same way as "methods_table", so its length and
        ' order must stay aligned too.
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                       "1/1/1", "1/1/1",
                                       "1/1/1", "1/1/1",
                                       "1/1/1", "1/1/1",
                                       "1/1/1", "1/1/1",
                                       "1/1/1", "1/1/1",
                                       "1/1/1", "1/1/1",
                                       "1/1/1", "1/1/1",
                                       "1/1/1", "1/1/1",
                                       "23/1/1", "23/1/1",
                                       "24/1/1", "24/1/1",
                                       "23/1/1", "23/1/1"
    })

        'CPC CAVI PER CONDUTTORI ESTERNI...EXTERNAL WIRE TO EARTHING ON OVERHEAD CABLES---------------------des....
        'PROTECTIVE CONDUCTOR CAPACITY SELECTION:
        'I FG25 RG cables, code RP4ZO1 shall fulfil criteria a) above, therefore, appropriate protective conductor,
        'compliant with criteria b) above, can be the not insulated copper wire or the steel bare conductor.
        '0.6/1 kV type a) If the gold cable is three-core, either the neutral or an earth conductor shall be added to the three-phase conductors.
        'b) Idc  according to the IEC 60502-2 for copper sheaths.
        'When the cable has no cores assigned to the protective function or the cable is a single-core one,
        'the protective conductor sections shall be determined by calculation or determined in accordance with IEC 60364-5-54
        'IEC 364-5-54.BRITISH STANDARD_BS 7671:2008
        cable.Add("armour", "Χαλκός")
        cable.Add("armour_en", "Copper")
        cable.Add("IsArmourSheath", True) 'identifica se il cavo è controguainato, False, = none,
        cable.Add("armourCoefficientR", 0.020412)
        cable.Add("armourCoefficientX", 0.020412)
        cable.Add("armourSections2core", New Hashtable)
        ' Keys start at 50 mm², so a smaller aluminium section finds no entry and the indexer
        ' returns Nothing. For example, 95 mm² maps to 29 mm² of armour. Unlike the copper entry,
        ' no 5-core table is added.
        cable("armourSections2core").add(50.0, 15.0)
        cable("armourSections2core").add(70.0, 21.0)
        cable("armourSections2core").add(95.0, 29.0)
        cable("armourSections2core").add(120.0, 41.0)
        cable("armourSections2core").add(150.0, 41.0)
        cable("armourSections2core").add(185.0, 57.0)
        cable("armourSections2core").add(240.0, 72.0)
        cable("armourSections2core").add(300.0, 88.0)
        cable.Add("armourSections3core", New Hashtable)
        cable("armourSections3core").add(50.0, 15.0)
        cable("armourSections3core").add(70.0, 21.0)
        cable("armourSections3core").add(95.0, 29.0)
        cable("armourSections3core").add(120.0, 41.0)
        cable("armourSections3core").add(150.0, 41.0)
        cable("armourSections3core").add(185.0, 57.0)
        cable("armourSections3core").add(240.0, 72.0)
        cable("armourSections3core").add(300.0, 88.0)
        cable.Add("armourSections4core", New Hashtable)
        cable("armourSections4core").add(50.0, 15.0)
        cable("armourSections4core").add(70.0, 21.0)
        cable("armourSections4core").add(95.0, 29.0)
        cable("armourSections4core").add(120.0, 41.0)
        cable("armourSections4core").add(150.0, 41.0)
        cable("armourSections4core").add(185.0, 57.0)
        cable("armourSections4core").add(240.0, 72.0)
        cable("armourSections4core").add(300.0, 88.0)

        'CPC TYPE ON ARMOUR---------------------des....
        cable.Add("k_CPC_ARMOUR", 143) 'Sez.metal.=Sqrt(En/k)	(S) e l'energia specifica passante (∫i2dt)	(En) , K=143
        cable.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

    End Sub

End Module
