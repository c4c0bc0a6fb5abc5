' Copies imported power-distribution entity data, held as XML in each entity's x element, onto
' program elements: busbar trunking runs, distribution-board diversity and final-circuit loads.
' SetBusbarDetails fills cable, install-method, size, parallel-count and length fields from a
' busbar and its tap-off links, then hands on to SetProtectiveDeviceDetails. setEOMDBDiversity
' reads per-phase diversity, predefined load, power factor and harmonics for a board, and records
' user-defined boards in the shared UserDefDiversDbs list. setEOMLoad turns a load, motor or
' lighting entry into watts and a kind code, converting currents to power through the shared
' PDActiveSourceVoltsPhase voltage.
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon

Partial Module PDimportFunctions


    Partial Public Class PDEntity


        ''' <summary>
        ''' Works only through the element passed in. Wherever el's TreeNodeType is cable, el is
        ''' cast to db, so a cable-typed element must really be a db or DirectCast throws. Fields
        ''' are set only when the XML holds usable values, so a blank Rating or Length leaves
        ''' earlier values in place.
        ''' </summary>
        Public Shared Sub SetBusbarDetails(busbar As PDEntity, ByRef el As element)

            ' Each tap-off linked below the busbar overwrites all three phase diversity factors
            ' with its own TapOffDiversity. With several tap-offs, the last one in
            ' DestinationLinks order wins.
            For Each c As PDEntity In busbar.DestinationLinks

                If c.EntityType = PDEntiryType.tapoff AndAlso el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.cable Then
                    DirectCast(el, db).DF_L1 = c.TapOffDiversity
                    DirectCast(el, db).DF_L2 = c.TapOffDiversity
                    DirectCast(el, db).DF_L3 = c.TapOffDiversity
                End If

            Next
            ' The section's diversity is marked local for every cable-typed element, whether or
            ' not any tap-off was found.
            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.cable Then
                DirectCast(el, db).BusbarSectionDivLocal = True
            End If

            ' Cable, install and size fields are written only when Rating is a non-empty numeric
            ' string; otherwise the element keeps what it had.
            If busbar.x.Element("Rating").Value.Length > 0 AndAlso IsNumeric(busbar.x.Element("Rating").Value) Then
                ' Called with the same table number that the loop below indexes in tables; its
                ' result is not kept here.
                getTableOfCable(cables(30)("table_A"))
                Dim tableNumber As String = cables(30).item("table_A")

                Dim Key1 As String

                ' The install-method key depends on el.type: type 1 uses the first key and any
                ' other type the second. The key selects both the size list and the per-size
                ' ratings in the table.
                If el.type = 1 Then
                    Key1 = "999/1/1"
                Else
                    Key1 = "999/2/3"
                End If

                ' Fixes the element to cable entry 30 with busbar codes, replacing whatever cable
                ' was chosen before, for every busbar with a valid Rating.
                el.cable = 30
                el._StandardForCable = "BTS"
                el.cable_code = "BUSBAR"
                el.CableActualCode = "BUSBAR"
                el.cable_element_temp_factor = 0.004
                el.cable_core = 1
                el.install_method_code = Key1
                el.install_method = 999

                el.s2_index = 0

                ' The description is looked up after el.cable is set to 30, so it reflects the
                ' busbar entry.
                el._CableShortDiscription = getCableShortDescription(el.cable)
                el.CPC_Installation = "Busbar trunking case"

                ' The Rating string is converted implicitly to Double, stored as el.it, and used
                ' as the threshold for the size search.
                Dim [iF] As Double
                [iF] = busbar.x.Element("Rating").Value
                el.it = [iF]

                ' Picks the first size whose rating under Key1 is at least the imported rating, so
                ' the list is assumed to rise. With ratings 100, 160, 250 and Rating 200, index 2
                ' is chosen. If no rating is high enough, s1_index and s1 keep their earlier
                ' values. s1 is read from the Key1 list, whose order differs from "999/1/1" at 1575.
                For i As Integer = 0 To getTableOfCable(tableNumber)(Key1).count() - 1

                    ' Ratings are stored under Key1 & "/" & size. For example, with Key1 "999/1/1"
                    ' and a listed size of 250, the rating is read from "999/1/1/250".
                    If tables(tableNumber).Item(Key1 & "/" & tables(tableNumber).Item(Key1).item(i)) >= [iF] Then

                        el.s1_index = i
                        el.s1 = tables(tableNumber)(Key1)(i)
                        Exit For
                    End If
                Next

                ' NoInParallel is optional. Values of 0 or 1 leave useParallelCables and
                ' ParallelCables untouched, so an earlier parallel setting survives; a value of 3
                ' sets three parallel runs.
                If Not busbar.x.Element("NoInParallel") Is Nothing Then
                    Dim npVal As Integer

                    npVal = busbar.x.Element("NoInParallel").Value
                    If npVal > 1 Then
                        el.useParallelCables = True
                        el.ParallelCables = npVal
                    End If
                End If

            End If

            ' Dummy busbars get a fixed length of 0.1. Otherwise Length is used only when numeric,
            ' rounded to four places (12.345678 becomes 12.3457), and a blank Length keeps the
            ' earlier length.
            If busbar.IsDummyBusbar Then
                el.length = 0.1
            Else
                If busbar.x.Element("Length").Value.Length > 0 AndAlso IsNumeric(busbar.x.Element("Length").Value) Then
                    el.length = Math.Round(CDbl(busbar.x.Element("Length").Value), 4)
                End If
            End If

            ' Protective device details are applied last, after cable and length are set, with the
            ' fixed arguments False, 0 and False.
            SetProtectiveDeviceDetails(busbar, el, False, 0, False)
        End Sub

        ''' <summary>
        ''' Does nothing unless the entity is a board with a DiversitySettings element. DefineLoad
        ''' sets useDForPreDefineLoad to 1. UserDefined and Table_H2 set it to 0 and add the board
        ''' to UserDefDiversDbs once; a board already in the list keeps its flag. Other types leave
        ''' the flag alone, but their per-phase entries are still read.
        ''' </summary>
        Public Shared Sub setEOMDBDiversity(c As PDEntity, ByRef eom As db)
            If c.IsDB Then

                Dim x As XElement
                x = c.x.Element("DiversitySettings")

                If Not x Is Nothing Then

                    If x.Element("DiversityType").Value = "DefineLoad" Then
                        eom.useDForPreDefineLoad = 1
                    ElseIf x.Element("DiversityType").Value = "UserDefined" OrElse x.Element("DiversityType").Value = "Table_H2" Then
                        If Not UserDefDiversDbs.Contains(eom) Then
                            eom.useDForPreDefineLoad = 0
                            UserDefDiversDbs.Add(eom)
                        End If
                    End If
                    ' Each Diversities entry has a Key naming phase A, B or C and a Value holding
                    ' Load, ManualDiversity, PowerFactor and ThirdHarmonic. Entries with other
                    ' keys are read but ignored. All four values are converted implicitly to
                    ' Double, so each must be present and numeric.
                    For Each y In x.Element("Diversities").Elements()

                        Dim Key As String = y.Element("Key").Value
                        Dim currLoad As Double = y.Element("Value").Element("Load").Value
                        Dim mDiv As Double = y.Element("Value").Element("ManualDiversity").Value
                        Dim pf As Double = y.Element("Value").Element("PowerFactor").Value
                        Dim harmonics As Double = y.Element("Value").Element("ThirdHarmonic").Value

                        If Key = "A" Then
                            ' A manual diversity up to 1 is the phase's diversity factor, and type
                            ' 1 boards also take it as df and saved df. Above 1, the excess
                            ' becomes a spare-load percentage: 1.25 gives 25. That field is shared
                            ' by all phases, so the last phase above 1 sets it.
                            If mDiv <= 1 Then

                                eom.DF_L1 = mDiv
                                If eom.type = 1 Then
                                    eom._dfSaved = mDiv
                                    eom.df = mDiv
                                End If
                            Else
                                eom.SpareLoadPercentage = Math.Abs(100 * (mDiv - 1))
                            End If

                            ' Load is a current. Multiplying by the phase voltage and dividing by
                            ' 1000 gives thousands of volt-amperes, rounded to two places; for
                            ' example, 10 A at 230 V gives 2.3.
                            eom.PreDefineLoad_L1 = Math.Round(currLoad * PDActiveSourceVoltsPhase / 1000, 2)
                            eom.PreDefinePF_L1 = pf
                            eom.Harmonics_L1 = harmonics

                        ElseIf Key = "B" Then
                            ' Same rules as phase A, written to the L2 fields. On a type 1 board,
                            ' a later phase overwrites the df set by an earlier one.
                            If mDiv <= 1 Then

                                eom.DF_L2 = mDiv
                                If eom.type = 1 Then
                                    eom._dfSaved = mDiv
                                    eom.df = mDiv
                                End If
                            Else
                                eom.SpareLoadPercentage = Math.Abs(100 * (mDiv - 1))
                            End If

                            eom.PreDefineLoad_L2 = Math.Round(currLoad * PDActiveSourceVoltsPhase / 1000, 2)
                            eom.PreDefinePF_L2 = pf
                            eom.Harmonics_L2 = harmonics

                        ElseIf Key = "C" Then
                            ' Same rules again for phase C, written to the L3 fields.
                            If mDiv <= 1 Then

                                eom.DF_L3 = mDiv
                                If eom.type = 1 Then
                                    eom._dfSaved = mDiv
                                    eom.df = mDiv
                                End If

                            Else
                                eom.SpareLoadPercentage = Math.Abs(100 * (mDiv - 1))
                            End If

                            eom.PreDefineLoad_L3 = Math.Round(currLoad * PDActiveSourceVoltsPhase / 1000, 2)
                            eom.PreDefinePF_L3 = pf
                            eom.Harmonics_L3 = harmonics
                        End If
                    Next

                End If

            End If

        End Sub

        ''' <summary>
        ''' Sets the element's kind code and, for final circuits, its power factor, diversity,
        ''' harmonic, efficiency, watts and description from the entity's XML.
        ''' Power-factor-correction and surge-protection entities get fixed kinds and return early.
        ''' Most kind codes depend on eom.type, with type 1 and other types taking different codes.
        ''' </summary>
        Public Shared Sub setEOMLoad(c As PDEntity, ByRef eom As element)
            If c.EntityType = PDEntiryType.pfc Then
                eom._kind = "999"
                Return
            ElseIf c.EntityType = PDEntiryType.spd Then

                ' A surge-protection device gets a fresh SPDSettings initialised from the entity's
                ' EOMType, then conductor and CPC sizes fixed at 6.
                eom._kind = "1000"
                eom.SPD = True
                eom._SPDSettings = New SPDSettings
                eom._SPDSettings.Init(c.EOMType, False)
                eom._SPDSettings.ConductorSize = 6
                eom._SPDSettings.CPCSize = 6

                Return
            End If
            Dim Amps
            ' Only final circuits get load fields; other entity types leave the method with
            ' nothing changed.
            If c.IsFinalCircuit Then

                Dim x As XElement
                ' Motors read from the Motor child, lighting loads from the entity element itself,
                ' and every other final circuit from the Load child. The rest of the method reads
                ' each field from x.
                If c.EntityType = PDEntiryType.motor Then
                    x = c.x.Element("Motor")
                    If Not x.Element("LoadTypeId") Is Nothing Then
                        Dim LtID As String = x.Element("LoadTypeId").Value
                        ' LoadTypeId values map to motor starting types; any other ID leaves
                        ' MotorType as it was.
                        If LtID = "515" OrElse LtID = "520" Then
                            eom.MotorType = "Star Delta"
                        ElseIf LtID = "540" OrElse LtID = "525" OrElse LtID = "530" Then
                            eom.MotorType = "Soft Start"
                        ElseIf LtID = "556" OrElse LtID = "557" Then
                            eom.MotorType = "VSD"
                        End If
                    End If

                ElseIf c.EntityType = PDEntiryType.LightingLoad Then
                    x = c.x
                Else
                    x = c.x.Element("Load")
                End If

                ' Each optional field is copied only when it is non-empty and numeric, so blank
                ' values keep the element's earlier settings.
                If Not x.Element("PowerFactor").Value Is Nothing AndAlso x.Element("PowerFactor").Value.Length > 0 AndAlso IsNumeric(x.Element("PowerFactor").Value) Then
                    eom._pf = CDbl(x.Element("PowerFactor").Value)
                End If
                If Not x.Element("Diversity").Value Is Nothing AndAlso x.Element("Diversity").Value.Length > 0 AndAlso IsNumeric(x.Element("Diversity").Value) Then
                    eom._dfSaved = CDbl(x.Element("Diversity").Value)
                End If
                If Not x.Element("ThirdHarmonic").Value Is Nothing AndAlso x.Element("ThirdHarmonic").Value.Length > 0 AndAlso IsNumeric(x.Element("ThirdHarmonic").Value) Then
                    eom._Harmonic = CDbl(x.Element("ThirdHarmonic").Value)
                End If
                If Not x.Element("Efficiency").Value Is Nothing AndAlso x.Element("Efficiency").Value.Length > 0 AndAlso IsNumeric(x.Element("Efficiency").Value) Then
                    eom._MotorEfficiency = CDbl(x.Element("Efficiency").Value)
                    ' Zero efficiency is replaced by 1 so that the watt formulas below, which
                    ' multiply by _MotorEfficiency, do not give zero.
                    If eom._MotorEfficiency = 0 Then eom._MotorEfficiency = 1
                End If


                ' Power is worked out only when MLoad is numeric. A positive _calculatedLoad
                ' replaces MLoad and blocks the rating-based path below.
                If Not x.Element("MLoad").Value Is Nothing AndAlso x.Element("MLoad").Value.Length > 0 AndAlso IsNumeric(x.Element("MLoad").Value) Then

                    Dim currLoad As Double = x.Element("MLoad").Value

                    Dim useManualLoad As Boolean = False
                    Dim ctiRating As Double = -1

                    If Not x.Element("_calculatedLoad") Is Nothing _
                    AndAlso Not x.Element("_calculatedLoad").Value Is Nothing _
                    AndAlso IsNumeric(x.Element("_calculatedLoad").Value) _
                    AndAlso CDbl(x.Element("_calculatedLoad").Value) > 0 Then
                        currLoad = x.Element("_calculatedLoad").Value
                        If currLoad > 0 Then useManualLoad = True
                    End If

                    ' Without a calculated load, a zero MLoad or any motor falls back to Rating.
                    ' The rating is divided by three for an ABC load, then current = 1000 × rating
                    ' / (phase volts × pf × efficiency). For example, rating 6.9 on ABC at 230 V
                    ' with pf 0.8 and efficiency 1 gives 2.3, and 2300 / 184 gives 12.5.
                    If Not useManualLoad AndAlso (currLoad = 0 OrElse c.EntityType = PDEntiryType.motor) Then
                        If Not x.Element("Rating") Is Nothing Then
                            ctiRating = (CDbl(x.Element("Rating")))
                            Amps = ctiRating

                            Dim Eff As Double = CDbl(x.Element("Efficiency"))
                            Dim pf As Double = CDbl(x.Element("PowerFactor"))

                            If x.Element("Phase") = "ABC" Then Amps = Amps / 3
                            currLoad = Math.Round(1000 * Amps / (PDActiveSourceVoltsPhase * pf * Eff), 2)
                        End If

                    End If

                    ' Type 1 watts are phase volts × current × pf × efficiency. Other types use √3
                    ' × the voltage from get3PhVoltsFrom1Ph × current × pf × efficiency. When a
                    ' Rating was used, watts become 1000 × rating, overriding the formula.
                    If eom.type = 1 Then
                        eom._watt = Math.Round(PDActiveSourceVoltsPhase * currLoad * eom._pf * eom._MotorEfficiency, 2)
                        If ctiRating > 0 Then
                            eom._watt = 1000 * ctiRating
                        End If
                        eom._kind = "16"
                    Else
                        eom._watt = Math.Round(Math.Sqrt(3) * get3PhVoltsFrom1Ph(PDActiveSourceVoltsPhase) * currLoad * eom._pf * eom._MotorEfficiency, 2)
                        If ctiRating > 0 Then
                            eom._watt = 1000 * ctiRating
                        End If
                        eom._kind = "0"
                    End If

                    ' The starter rating is the current rounded up, so 12.5 gives 13.
                    ' _TotalCircuitLoad is set whenever MLoad was numeric.
                    eom._MotorStarterRating = Math.Ceiling(currLoad)
                    eom._TotalCircuitLoad = True
                End If

                ' An empty description takes the entity text. An existing description is replaced
                ' only when InheritName is the text false; otherwise the inherited name is kept.
                If Not x.Element("ItemName").Element("EntityText").Value Is Nothing AndAlso x.Element("ItemName").Element("EntityText").Value.Length > 0 Then
                    If eom._Description.Length = 0 Then
                        eom._Description = x.Element("ItemName").Element("EntityText").Value
                    Else
                        If Not x.Element("InheritName") Is Nothing Then
                            If x.Element("InheritName").Value = "false" Then
                                eom._Description = x.Element("ItemName").Element("EntityText").Value
                            End If
                        End If
                    End If
                End If

                ' If no description results, NonStandardIdText supplies one when it returns
                ' non-empty text.
                If String.IsNullOrWhiteSpace(eom._Description) Then
                    Dim lt As String = NonStandardIdText(x)
                    If lt.Length > 0 Then eom._Description = lt
                End If

                ' Duty of false, in any letter case, turns off both the saved and the current
                ' active flags; any other value leaves them unchanged.
                If Not x.Element("Duty").Value Is Nothing AndAlso x.Element("Duty").Value.ToLower = "false" Then
                    eom._IsActiveSaved = False
                    eom.IsActive = False
                End If

                ' The AFDD flag is the inverse of LoadRequiresAfdd, while the RCD flag follows
                ' SocketSupervised directly. Each is set only when its element exists.
                If Not x.Element("LoadRequiresAfdd") Is Nothing Then eom._AFDDNotRequired = Not PDImportAutoSize.PDIsTrue(x.Element("LoadRequiresAfdd"))
                If Not x.Element("SocketSupervised") Is Nothing Then eom.UseRCDNotRequired = PDImportAutoSize.PDIsTrue(x.Element("SocketSupervised"))


                ' Every branch below sets _kind, and most return at once; the lighting branches
                ' and the final fallback run to the end of the method. Branches tied to type 1 or
                ' type 3 are taken only for that type, so the same ID on another type drops
                ' through to later tests or the fallback.
                If x.Name.ToString = "Load" OrElse x.Element("_loadTypeId").Value IsNot Nothing Then
                    Dim loadTypeId As String = CStr(x.Element("_loadTypeId").Value)
                    If loadTypeId = "175" Then
                        If eom.type = 1 Then
                            eom._kind = "1"
                        Else
                            eom._kind = "7"
                        End If
                        Return
                    ElseIf loadTypeId = "312" OrElse loadTypeId = "313" Then
                        ' These two IDs also set the pole count from the type, 2 for type 1 and 4
                        ' otherwise, and set _BiDir_NA and _RDCDD.
                        If eom.type = 1 Then
                            eom._kind = "9FEA77A93C2DD3F745D2DC4A"
                            eom._CPDPoles = 2
                        Else
                            eom._kind = "F7DEBC5489B9148F8D92BF96"
                            eom._CPDPoles = 4
                        End If
                        eom._BiDir_NA = True
                        eom._RDCDD = True
                        Return
                    ElseIf loadTypeId = "180" OrElse loadTypeId = "185" OrElse loadTypeId = "191" OrElse loadTypeId = "190" OrElse loadTypeId = "195" OrElse loadTypeId = "201" OrElse loadTypeId = "200" OrElse loadTypeId = "205" Then
                        If eom.type = 1 Then
                            eom._kind = "2"
                        Else
                            eom._kind = "7"
                        End If
                        Return
                    ElseIf c.IsLightingLoad Then
                        ' Lighting loads take kind 26 and the length to the first light. When the
                        ' operating-current field exists, watts are recomputed from it and pf
                        ' without efficiency, replacing any watts set from MLoad.
                        eom._kind = "26"
                        eom.length_first_light = x.Element("LengthToFirst").Value
                        If c.IsLightingLoad AndAlso Not c.x.Element("_x003C_OperatingCurrent_x003E_k__BackingField") Is Nothing Then
                            Dim OpCur As Double = c.x.Element("_x003C_OperatingCurrent_x003E_k__BackingField").Value
                            If eom.type = 1 Then
                                eom._watt = Math.Round(PDActiveSourceVoltsPhase * OpCur * eom._pf, 2)
                            Else
                                eom._watt = Math.Round(Math.Sqrt(3) * get3PhVoltsFrom1Ph(PDActiveSourceVoltsPhase) * OpCur * eom._pf, 2)
                            End If
                        End If

                    ElseIf x.Element("_loadTypeId").Value = "100" OrElse c.IsLightingLoad Then
                        If eom.type = 1 Then
                            eom._kind = "0"
                        Else
                            eom._kind = "7"
                        End If
                        eom.length_first_light = x.Element("LengthToFirst").Value
                        If c.IsLightingLoad AndAlso Not c.x.Element("_x003C_OperatingCurrent_x003E_k__BackingField") Is Nothing Then
                            Dim OpCur As Double = c.x.Element("_x003C_OperatingCurrent_x003E_k__BackingField").Value
                            If eom.type = 1 Then
                                eom._watt = Math.Round(PDActiveSourceVoltsPhase * OpCur * eom._pf, 2)
                            Else
                                eom._watt = Math.Round(Math.Sqrt(3) * get3PhVoltsFrom1Ph(PDActiveSourceVoltsPhase) * OpCur * eom._pf, 2)
                            End If

                        End If

                    ElseIf x.Element("_loadTypeId").Value = "100" Then
                        ' already done above.
                        If eom.type = 1 Then
                            eom._kind = "0"
                        Else
                            eom._kind = "7"
                        End If
                        Return
                    ElseIf c.EntityType = PDEntiryType.motor Then
                        ' Motors reaching here get the same kind codes as in the watt section
                        ' above. IDs 550 and 555 also set MotorUseType to 1.
                        If eom.type = 1 Then
                            eom._kind = "16"
                        Else
                            eom._kind = "0"
                        End If
                        If loadTypeId = "550" OrElse loadTypeId = "555" Then
                            eom.MotorUseType = 1
                        End If
                        Return
                    ElseIf loadTypeId = "105" AndAlso eom.type = 1 Then
                        eom._kind = "25"
                        Return
                    ElseIf loadTypeId = "215" AndAlso eom.type = 1 Then
                        eom._kind = "4ACFBC53F4F72B9C7504D309"
                        Return
                    ElseIf loadTypeId = "115" AndAlso eom.type = 1 Then
                        eom._kind = "9"
                        Return
                    ElseIf loadTypeId = "120" AndAlso eom.type = 1 Then
                        eom._kind = "10"
                        Return
                    ElseIf loadTypeId = "125" AndAlso eom.type = 1 Then
                        eom._kind = "11"
                        Return
                    ElseIf loadTypeId = "135" AndAlso eom.type = 1 Then
                        eom._kind = "12"
                        Return
                    ElseIf loadTypeId = "145" AndAlso eom.type = 1 Then
                        eom._kind = "13"
                        Return
                    ElseIf loadTypeId = "165" AndAlso eom.type = 1 Then
                        eom._kind = "14"
                        Return
                    ElseIf loadTypeId = "130" AndAlso eom.type = 3 Then
                        'Heating Load - Central
                        eom._kind = "4"
                        Return
                    ElseIf loadTypeId = "140" AndAlso eom.type = 3 Then
                        'Heating Load - In Room
                        eom._kind = "5"
                        Return
                    ElseIf loadTypeId = "150" AndAlso eom.type = 3 Then
                        eom._kind = "2"
                        Return
                    ElseIf loadTypeId = "170" AndAlso eom.type = 3 Then
                        ' Hot Water Bain Marie
                        eom._kind = "6"
                        Return
                    ElseIf loadTypeId = "110" AndAlso eom.type = 3 Then
                        eom._kind = "8"
                        Return
                    ElseIf loadTypeId = "225" AndAlso eom.type = 3 Then
                        eom._kind = "89D25A0D2413CD3E0C9BD45"
                        Return
                    ElseIf loadTypeId = "220" AndAlso eom.type = 3 Then
                        eom._kind = "89D25A0D2413CD3E0C9BD45"
                        Return
                    Else
                        ' Any unmatched ID, and any listed type-specific ID on a different type,
                        ' falls back to 25 for type 1 or 7 otherwise.
                        If eom.type = 1 Then
                            eom._kind = "25"
                        Else
                            eom._kind = "7"
                        End If
                    End If

                End If

            End If

        End Sub

    End Class

End Module
