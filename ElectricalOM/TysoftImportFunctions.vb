' Converts an XML export of electrical test results into a list of distribution board objects,
' each holding circuits, test rows, observations and instrument details. Import and Import_obs
' walk the root's children in document order. Each main or continuation main element starts a new
' board through createDB_From_Main, and the test-result, observation and instrument elements that
' follow are applied to the board created most recently. setElements_From_TestResult builds one
' circuit per result row and merges single-phase rows into three-phase circuits. SetCable maps
' each row's wiring, sizes, reference method and protective device onto library codes, using two
' module-level caches that each import rebuilds.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Module TysoftImportFunctions
    ''' <summary>
    ''' Cache keyed by actual cable code, holding the first ArrayList found in that cable's data
    ''' table. SetCable treats this list as the cable's ordered conductor sizes and stores positions
    ''' in it as s1_index and s2_index.
    ''' </summary>
    Dim DicCableIDArray As Dictionary(Of String, ArrayList)
    ''' <summary>
    ''' Maps each cable's "code" field in the shared cables table to its integer key. SetCable
    ''' indexes this without a null check, so an import must have built it first.
    ''' </summary>
    Dim DicCableIDCode As Dictionary(Of String, Integer)
    ''' <summary>
    ''' Elements are matched by case-insensitive name in document order. A testresults, observations
    ''' or testinstruments element applies to the last main seen, so it needs a preceding main.
    ''' Continuation elements are found by prefix and suffix, and their results are then fetched by
    ''' name rather than by position.
    ''' </summary>
    Public Function Import(file As String) As List(Of db)
        Dim res As New List(Of db)
        Dim xml As XDocument = XDocument.Load(file)
        DicCableIDArray = New Dictionary(Of String, ArrayList)
        DicCableIDCode = New Dictionary(Of String, Integer)
        ' Dictionary.Add throws ArgumentException if two cables share the same code.
        For Each ic As Integer In cables.Keys
            DicCableIDCode.Add(cables(ic)("code"), ic)
        Next
        Dim currentDB As db = Nothing
        ' Set through the ByRef argument when the first main's nominal voltage mentions 400 or
        ' 415.
        Dim foundThreePhase As Boolean = False
        For Each x As XElement In xml.Root.Elements
            If x.Name.ToString.ToLower = "main" Then
                currentDB = createDB_From_Main(x, foundThreePhase)
                res.Add(currentDB)
            ElseIf x.Name.ToString.ToLower = "testresults" Then
                setElements_From_TestResult(x, currentDB)
            ElseIf (x.Name.ToString.ToLower.StartsWith("continuation") AndAlso x.Name.ToString.ToLower.EndsWith("_main")) Then
                currentDB = createDB_From_Main(x, False)
                ' Only a continuation that directly follows a single main board inherits that
                ' board's type, which its own test results may already have updated. The flag is
                ' then cleared, so later continuations keep the type they were created with.
                If foundThreePhase AndAlso res.Count = 1 Then
                    foundThreePhase = False
                    currentDB.type = res(0).type
                End If
                res.Add(currentDB)
                ' For example, "continuation3_main" reduces to "3", and the lookup then searches
                ' all root children for "continuation3_testresults", regardless of where it sits.
                Dim s As String = x.Name.ToString.ToLower.Replace("continuation", "").Replace("_main", "")
                x = getXElement(xml.Root, "continuation" & s & "_testresults")
                ' When the loop later reaches that testresults element, no branch matches it,
                ' because it neither equals "testresults" nor ends with "_main". Its rows are
                ' therefore applied only once.
                If x IsNot Nothing Then setElements_From_TestResult(x, currentDB)
            ElseIf x.Name.ToString.ToLower = "observations" Then
                SetObservationsTysoft(x, currentDB)
            ElseIf x.Name.ToString.ToLower = "testinstruments" Then
                SetTestInstruments(x, currentDB)
            End If
        Next
        Return res
    End Function
    ''' <summary>
    ''' Follows the same walk as Import but without carrying three-phase detection over to
    ''' continuations. Continuation names must also come in numbered order starting at 1.
    ''' </summary>
    Public Function Import_obs(file As String) As List(Of db)
        Dim res As New List(Of db)

        Dim xml As XDocument = XDocument.Load(file)

        DicCableIDArray = New Dictionary(Of String, ArrayList)
        DicCableIDCode = New Dictionary(Of String, Integer)
        For Each ic As Integer In cables.Keys
            DicCableIDCode.Add(cables(ic)("code"), ic)
        Next
        Dim currentDB As db = Nothing
        ' Advances only after continuationN_testresults is seen. For example, continuation2_main
        ' is recognised only after continuation1_testresults, and any element that does not match
        ' is ignored.
        Dim index As Integer = 1
        For Each x As XElement In xml.Root.Elements
            If x.Name.ToString.ToLower = "main" Then
                currentDB = createDB_From_Main(x, False)
                res.Add(currentDB)
            ElseIf x.Name.ToString.ToLower = "testresults" Then
                setElements_From_TestResult(x, currentDB)
            ElseIf x.Name.ToString.ToLower = "continuation" & index & "_main" Then
                currentDB = createDB_From_Main(x, False)
                res.Add(currentDB)
            ElseIf x.Name.ToString.ToLower = "continuation" & index & "_testresults" Then
                setElements_From_TestResult(x, currentDB)
                index += 1
            ElseIf x.Name.ToString.ToLower = "observations" Then
                SetObservationsTysoft(x, currentDB)
            ElseIf x.Name.ToString.ToLower = "testinstruments" Then
                SetTestInstruments(x, currentDB)
            End If
        Next
        Return res
    End Function
    ''' <summary>
    ''' Returns the value of the first direct child whose local name matches, ignoring case. When no
    ''' child matches, FirstOrDefault yields Nothing and .Value throws, which the Catch turns into
    ''' Nothing. Callers therefore read Nothing as "element absent", whereas an empty element
    ''' returns an empty string.
    ''' </summary>
    Public Function getXValue(xx As XElement, name As String) As String
        Try
            Return (From x1 In xx.Elements Where x1.Name.LocalName.Equals(name, StringComparison.OrdinalIgnoreCase)).FirstOrDefault.Value
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Uses the same case-insensitive lookup as getXValue but returns the element itself, or
    ''' Nothing when none matches.
    ''' </summary>
    Public Function getXElement(xx As XElement, name As String) As XElement
        Try
            Return (From x1 In xx.Elements Where x1.Name.LocalName.Equals(name, StringComparison.OrdinalIgnoreCase)).FirstOrDefault
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Each child element becomes one observation on the board's first DBTest, which SetDBTest
    ''' created when the board was built. Both DESCRIPTION and CODE are Nothing when missing.
    ''' </summary>
    Public Sub SetObservationsTysoft(x As XElement, db As db)
        For Each x1 As XElement In x.Elements
            Dim t As DBTest = db.MobileEOM_DBTests(0)
            Dim obs As New DBObservation
            t.Observations.Add(obs)
            obs.Observation = getXValue(x1, "DESCRIPTION")
            obs.ClassificationCode = getXValue(x1, "CODE")
        Next
    End Sub
    ''' <summary>
    ''' Every instrument property is overwritten, so an instrument element that is absent clears the
    ''' matching property to Nothing.
    ''' </summary>
    Public Sub SetTestInstruments(x As XElement, db As db)
        Dim t As DBTest = db.MobileEOM_DBTests(0)
        t.Test_MultiFunctional_Instrument = getXValue(x, "MULTIFUNCTIONAL")
        t.Test_InsulationResistance_Instrument = getXValue(x, "INSULATIONRESISTANCE")
        t.Test_Continuity_Instrument = getXValue(x, "CONTINUITY")
        t.Test_ElectrodeResistance_Instrument = getXValue(x, "EARTHELECTRODE")
        t.Test_EarthFaultLoop_Instrument = getXValue(x, "EARTHFAULTLOOP")
        t.Test_RCD_Instrument = getXValue(x, "RCD")
    End Sub
    ''' <summary>
    ''' For description and location, the DB-prefixed element wins, then the plain one, then an
    ''' empty string. A nominal voltage containing 400 or 415 marks the board three-phase and
    ''' reports this to the caller. Any exception during the voltage check is ignored, which leaves
    ''' the type unchanged.
    ''' </summary>
    Public Function createDB_From_Main(x As XElement, Optional ByRef FoundThreePhaseTysoft As Boolean = False) As db
        Dim d As New db()
        ' The GUID suffix keeps each board key unique across imports.
        d.Key = "DB_" & Functions.getGUID(False)
        d._isSwitchBoard = True
        d._use_isolating_switch = False
        d._Description = If(getXValue(x, "DBDESIGNATION") Is Nothing, If(getXValue(x, "DESIGNATION") Is Nothing, "", getXValue(x, "DESIGNATION")), getXValue(x, "DBDESIGNATION"))
        d.PremisesSettings.PremisesTypeDescription = If(getXValue(x, "DBLOCATION") Is Nothing, If(getXValue(x, "LOCATION") Is Nothing, "", getXValue(x, "LOCATION")), getXValue(x, "DBLOCATION"))
        d.Text = d._Description
        Try
            If getXValue(x, "nominalvoltage1") IsNot Nothing Then
                Dim nv As String = getXValue(x, "nominalvoltage1")
                If nv IsNot Nothing AndAlso nv.Contains("400") OrElse nv.Contains("415") Then
                    d._type = 3
                    FoundThreePhaseTysoft = True
                End If
            End If
        Catch ex As Exception
        End Try
        ' Runs after the voltage check because the DBTest constructor receives db.type, so the
        ' test sees the detected phase count.
        SetDBTest(x, d)
        Return d
    End Function
    ''' <summary>
    ''' Later checks overwrite earlier ones. FAULTCURRENT replaces RCDL for Ipf, MEASUREDZ replaces
    ''' RCDZS for Zs, and LOCATION replaces DBLOCATION, which is the opposite priority to
    ''' createDB_From_Main. For example, RCDZS 0.35 with MEASUREDZ 0.40 gives Zs 0.40.
    ''' </summary>
    Public Sub SetDBTest(x As XElement, db As db)
        If db.MobileEOM_DBTests Is Nothing Then db.MobileEOM_DBTests = New List(Of DBTest)()
        Dim t As New DBTest(db, Nothing, False, db.type)
        db.MobileEOM_DBTests.Add(t)
        If getXValue(x, "RCDL") IsNot Nothing Then
            t.Ipf = getXValue(x, "RCDL")
        End If
        If getXValue(x, "RCDZS") IsNot Nothing Then
            t.Zs = getXValue(x, "RCDZS")
        End If
        If getXValue(x, "FAULTCURRENT") IsNot Nothing Then
            t.Ipf = getXValue(x, "FAULTCURRENT")
        End If
        If getXValue(x, "MEASUREDZ") IsNot Nothing Then
            t.Zs = getXValue(x, "MEASUREDZ")
        End If
        If getXValue(x, "DBLOCATION") IsNot Nothing Then
            t.Location = getXValue(x, "DBLOCATION")
        End If
        If getXValue(x, "LOCATION") IsNot Nothing Then
            t.Location = getXValue(x, "LOCATION")
        End If
    End Sub
    ''' <summary>
    ''' A row counts as spare in any of three cases. First, its description lacks "unused pole"
    ''' while both POINTSSERVED and TYPEWIRING are "N/A". Second, its description contains "spare".
    ''' Third, its description is empty and TYPEWIRING is "N/A" or empty. For example, a row
    ''' described "Spare" with wiring "A" is spare by the second test. CIRCUITDESCRIPTION must be
    ''' present, because ToLower and Length are called on it.
    ''' </summary>
    Public Function isSpare(xe As XElement) As Boolean
        If Not getXValue(xe, "CIRCUITDESCRIPTION").ToLower.Contains("unused pole") AndAlso getXValue(xe, "POINTSSERVED") = "N/A" AndAlso getXValue(xe, "TYPEWIRING") = "N/A" Then
            Return True
        ElseIf getXValue(xe, "CIRCUITDESCRIPTION").ToLower.Contains("spare") Then
            Return True
        Else
            If getXValue(xe, "CIRCUITDESCRIPTION").Length = 0 Then
                If getXValue(xe, "TYPEWIRING") = "N/A" OrElse getXValue(xe, "TYPEWIRING").Length = 0 Then Return True
            End If
            Return False
        End If

    End Function
    ''' <summary>
    ''' Converts one result row into cable, containment, size, protective-device and load settings
    ''' on the element. A TYPEWIRING letter outside the listed codes leaves cable_code unchanged,
    ''' and the dictionary lookup then uses whatever code the element already held.
    ''' </summary>
    Public Sub SetCable(xe As XElement, eom As element)
        'setting the cable
        Dim tysoftCableCode As String = getXValue(xe, "TYPEWIRING")
        ' Default CPC route, which the CIRCUITCPC keywords, the conduit or trunking match, or the
        ' armour checks below may replace.
        eom.CPC_Installation = "Separate conductor"
        If tysoftCableCode = "F" Then
            eom.cable_code = "SWAPVC70/M/Cu"
        ElseIf tysoftCableCode = "A" Then
            eom.cable_code = "TWINPVC70/M/Cu"
        ElseIf tysoftCableCode = "G" Then
            eom.cable_code = "XLPE90/M/Cu"
        ElseIf tysoftCableCode = "FP100" Then
            eom.cable_code = "PirelliFP100/S/Cu"
        ElseIf tysoftCableCode = "FP200" Then
            eom.cable_code = "PirelliFP200/M/Cu"
        ElseIf tysoftCableCode = "FP400" Then
            eom.cable_code = "PirelliFP400/M/Cu"
        ElseIf tysoftCableCode = "LSX" Then
            eom.cable_code = "PirelliLSXScreened/M/Cu"
        ElseIf tysoftCableCode = "FP600" Then
            eom.cable_code = "PirelliFP600S/M/Cu"
        ElseIf tysoftCableCode = "H" Then
            eom.cable_code = "MineralHeavyCoveredExp/M/Cu"
        End If
        eom.CableActualCode = eom.cable_code
        ' Throws KeyNotFoundException when the code is not among the cables loaded into
        ' DicCableIDCode.
        eom.cable = DicCableIDCode(eom.cable_code)

        If cables(eom.cable)("core") = "M" Then eom.cable_core = 1

        ' The cable's "table_A" entry names a data table. The first ArrayList value found while
        ' enumerating it is cached per code, and later elements with the same code reuse that
        ' cached list.
        Dim t As Hashtable = load_data_tables.getTableOfCable(cables(eom.cable)("table_A"))

        If DicCableIDArray Is Nothing Then DicCableIDArray = New Dictionary(Of String, ArrayList)

        If DicCableIDArray.ContainsKey(eom.CableActualCode) = False Then
            For Each k1 In t.Keys
                If TypeOf t.Item(k1) Is ArrayList Then
                    DicCableIDArray.Add(eom.CableActualCode, CType(t.Item(k1), ArrayList))
                    Exit For
                End If
            Next
        End If
        Dim arrayCode = DicCableIDArray(eom.CableActualCode)
        ' Resets indexes left from a different cable to 0 so they stay inside this size list. For
        ' example, with 10 sizes an s1_index of 12 becomes 0.
        If arrayCode.Count <= eom.s1_index Then eom.s1_index = 0
        If arrayCode.Count <= eom.s2_index Then eom.s2_index = 0


        Dim TrunkMain As Boolean = False
        Dim ConduitMain As Boolean = False
        Dim TrunkCpc As Boolean = False
        Dim ConduitCpc As Boolean = False
        ' Containment is chosen from CIRCUITCPC text or the wiring letter. "trunk" or D selects
        ' trunking, "cond" or B selects conduit, "arm" or "swa" makes the armour the CPC, and
        ' "micc" makes the sheath the CPC. The containment also becomes the CPC only when the text
        ' itself names it.
        If getXValue(xe, "CIRCUITCPC").ToLower.Contains("trunk") OrElse tysoftCableCode = "D" Then
            TrunkMain = True
            If getXValue(xe, "CIRCUITCPC").ToLower.Contains("trunk") Then
                TrunkCpc = True
            End If
        ElseIf getXValue(xe, "CIRCUITCPC").ToLower.Contains("cond") OrElse tysoftCableCode = "B" Then
            ConduitMain = True
            If getXValue(xe, "CIRCUITCPC").ToLower.Contains("cond") Then
                ConduitCpc = True
            End If
        ElseIf getXValue(xe, "CIRCUITCPC").ToLower.Contains("arm") OrElse getXValue(xe, "CIRCUITCPC").ToLower.Contains("swa") Then
            eom.CPC_Installation = "Cable armour"
        ElseIf getXValue(xe, "CIRCUITCPC").ToLower.Contains("micc") Then
            eom.CPC_Installation = "Cable sheath"
        End If

        Dim refMthd As String = getXValue(xe, "REFERENCEMETHOD")

        ' Picks the first method of this cable whose phase equals the element type and whose
        ' reference17 equals REFERENCEMETHOD. For conduit or trunking, the method's Settings must
        ' also contain a Conduit or Trunking key. If nothing matches, the previous method codes
        ' stay unchanged.
        For Each method As String In cables(eom.cable)("methods")
            Dim find_choice As Boolean = False
            Dim m As Hashtable = methods(method)
            If m("phase") = eom.type AndAlso m("reference17") = refMthd Then
                If ConduitMain OrElse TrunkMain Then
                    If m.ContainsKey("Settings") Then
                        If (ConduitMain AndAlso m("Settings").ContainsKey("Conduit")) Then
                            find_choice = True
                            eom.InstallationSetting = "Metallic Conduit"
                            If ConduitCpc Then eom.CPC_Installation = "Metallic Conduit"
                        ElseIf (TrunkMain AndAlso m("Settings").ContainsKey("Trunking")) Then
                            find_choice = True
                            eom.InstallationSetting = "Metallic Trunking"
                            If TrunkCpc Then eom.CPC_Installation = "Metallic Trunking"
                        End If
                    End If
                Else
                    find_choice = True
                End If
            End If
            If find_choice Then
                eom._MethodCode = method
                ' Builds the code as method/submethod/phase, so method "A", submethod "2" and
                ' phase 1 give "A/2/1".
                eom.install_method_code = m("method") & "/" & m("submethod") & "/" & m("phase")
                Exit For
            End If
        Next

        ' Spaces are removed before splitting, so "2 x 16" becomes "2x16", giving a parallel count
        ' of "2" and a size of "16". A plain "2.5" keeps the count at "1".
        Dim s1 As String = getXValue(xe, "CIRCUITLIVE").Replace(" ", "")
        ' x1 option
        Dim s1_p As String = "1"
        If s1.Contains("x") Then
            s1_p = s1.Split("x")(0)
            s1 = s1.Split("x")(1)
        ElseIf s1.Contains("X") Then
            s1_p = s1.Split("X")(0)
            s1 = s1.Split("X")(1)
        End If

        ' Applies only numeric sizes. IndexOf returns -1 when the size is not in the cable's size
        ' list.
        If s1.Length > 0 AndAlso IsNumeric(s1) Then
            eom.s1 = s1
            eom.s1_index = arrayCode.IndexOf(eom.s1)
            ' for SPD settings
            If eom.SPD Then eom.SPDSettings.ConductorSize = eom.s1

            ' Counts of 1 or less leave any existing parallel-cable settings untouched.
            If s1_p.Length > 0 AndAlso IsNumeric(s1_p) AndAlso CInt(s1_p) > 1 Then
                eom.useParallelCables = True
                eom.ParallelCables = CInt(s1_p)
            End If
        End If

        ' CPC
        Dim s2 As String = getXValue(xe, "CIRCUITCPC").Replace(" ", "")
        ' x1 option
        Dim s2_p As String = "1"
        If s2.Contains("x") Then
            s2_p = s2.Split("x")(0)
            s2 = s2.Split("x")(1)
        ElseIf s2.Contains("X") Then
            s2_p = s2.Split("X")(0)
            s2 = s2.Split("X")(1)
        End If

        ' When the CPC size is not in the size list and the cable has armour, the armour alone is
        ' taken as the CPC. Otherwise an armoured cable that is still marked separate conductor
        ' records both, and a CPC count above 1 enables parallel CPCs.
        If s2.Length > 0 AndAlso IsNumeric(s2) Then
            eom.s2 = s2
            eom.s2_index = arrayCode.IndexOf(eom.s2)
            If eom.s2_index < 0 AndAlso Not cables(eom.cable)("armour_en") = "No" Then
                eom.CPC_Installation = "Cable armour"

            Else
                If Not cables(eom.cable)("armour_en") = "No" AndAlso eom.CPC_Installation = "Separate conductor" Then eom.CPC_Installation = "Cable armour and separate conductor"

                If s2_p.Length > 0 AndAlso IsNumeric(s2_p) AndAlso CInt(s2_p) > 1 Then
                    eom.UseParallelCPC = True
                    eom.ParallelCPC = CInt(s2_p)
                End If
            End If


        End If


        ' Read after the cable id is final so the short description matches the chosen cable.
        eom._CableShortDiscription = getCableShortDescription(eom.cable)


        ' Builds a device description from BSEN and TYPE, and defaults the capacity when it is
        ' missing or not numeric. For example, BSEN "60898", TYPE "B" and a blank capacity give
        ' "MCB 60898 Type B" with capacity "10". The order of checks matters: "60898" also
        ' contains "88", so it is tested before the fuse case. BSEN must be present.
        Dim rt As String = getXValue(xe, "RATING")
        Dim cap As String = getXValue(xe, "CAPACITY")
        Dim bs As String = getXValue(xe, "BSEN")
        Dim tp As String = getXValue(xe, "TYPE")
        Dim name As String = bs & " " & tp

        '        Type C MCB
        If bs.Contains("60898") OrElse bs.Contains("3871") Then
            name = "MCB " & bs & " Type " & tp
            If cap Is Nothing OrElse cap.Length = 0 OrElse Not IsNumeric(cap) Then
                cap = "10"
            End If
        ElseIf bs.Contains("61009") Then
            name = "RCBO 30mA " & bs & " Type " & tp
            If cap Is Nothing OrElse cap.Length = 0 OrElse Not IsNumeric(cap) Then
                cap = "10"
            End If
        ElseIf bs.Contains("60947") Then
            name = "MCCB " & bs
            If cap Is Nothing OrElse cap.Length = 0 OrElse Not IsNumeric(cap) Then
                cap = "16"
            End If
        ElseIf bs.Contains("88") Then
            name = "Fuse " & bs
            If cap Is Nothing OrElse cap.Length = 0 OrElse Not IsNumeric(cap) Then
                cap = "80"
            End If
            ' Applies only to the fuse family; a rating of "60" is looked up as "63".
            If rt = "60" Then
                rt = "63"
            End If
        ElseIf bs.Contains("1361") Then
            name = "Fuse " & bs
            If cap Is Nothing OrElse cap.Length = 0 OrElse Not IsNumeric(cap) Then
                cap = "33"
            End If

        End If

        ' A Nothing result keeps the element's previous device id.
        Dim device As String = Electrical2OMeditionImport.getDeviceIdFromProtection_description(name, cap, rt)
        If device IsNot Nothing Then eom._PDSCId = device

        ' Sets load only for single-phase elements. Any numeric PHASE, NEUTRAL or CPC reading
        ' gives kind "1" at 200 W. Otherwise description keywords decide, checked in order, so
        ' "lighting socket" is treated as lighting at 100 W. Unmatched descriptions get kind "25"
        ' at 230 W.
        If eom.type = 1 Then
            If getXValue(xe, "PHASE") IsNot Nothing AndAlso getXValue(xe, "PHASE").Length > 0 AndAlso IsNumeric(getXValue(xe, "PHASE")) Then
                eom._kind = "1"
                eom._watt = 200
            ElseIf getXValue(xe, "NEUTRAL") IsNot Nothing AndAlso getXValue(xe, "NEUTRAL").Length > 0 AndAlso IsNumeric(getXValue(xe, "NEUTRAL")) Then
                eom._kind = "1"
                eom._watt = 200
            ElseIf getXValue(xe, "CPC") IsNot Nothing AndAlso getXValue(xe, "CPC").Length > 0 AndAlso IsNumeric(getXValue(xe, "CPC")) Then
                eom._kind = "1"
                eom._watt = 200
            Else
                ' looking for lighting
                If eom._Description.ToLower.Contains("light") OrElse eom._Description.ToLower.Contains("spots") OrElse eom._Description.ToLower.Contains("emergency") Then
                    eom._kind = "0"
                    eom._watt = 100
                ElseIf eom._Description.ToLower.Contains("socket") Then
                    eom._kind = "2"
                    eom._watt = 200
                ElseIf eom._Description.ToLower.Contains("cooker") Then
                    eom._kind = "9"
                    eom._watt = 6000
                ElseIf eom._Description.ToLower.Contains("water heater") Then
                    eom._kind = "11"
                    eom._watt = 3000
                Else
                    eom._kind = "25"
                    eom._watt = 230
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' True when all three elements exist and share both description and point count, and either
    ''' the description mentions "db" or "supply", or no description mentions "light" or "ring". For
    ''' example, three "Motor" rows with num 1 give True, while three "Ring final" rows give False.
    ''' </summary>
    Public Function CompareIdentical(e1 As element, e2 As element, e3 As element) As Boolean
        If e1 IsNot Nothing AndAlso e2 IsNot Nothing AndAlso e3 IsNot Nothing AndAlso e1._Description = e2._Description AndAlso e1._Description = e3._Description AndAlso e1.num = e2.num AndAlso e1.num = e3.num Then
            If e1._Description.ToLower.Contains("db") OrElse e1._Description.ToLower.Contains("supply") Then Return True
            If Not e1._Description.ToLower.Contains("light") AndAlso Not e2._Description.ToLower.Contains("light") AndAlso Not e3._Description.ToLower.Contains("light") AndAlso Not e1._Description.ToLower.Contains("ring") AndAlso Not e2._Description.ToLower.Contains("ring") AndAlso Not e3._Description.ToLower.Contains("ring") Then Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Each call appends a new DBRow rather than updating an existing one. Missing readings become
    ''' Nothing, except that insulation voltage defaults to "500" and AFDD to "N/A".
    ''' </summary>
    Public Sub setEOMTestResults(x As XElement, e As element)
        If e.MobileEOM_Test Is Nothing Then e.MobileEOM_Test = New List(Of DBRow)()
        Dim r As New DBRow(e, Nothing, e.type)
        e.MobileEOM_Test.Add(r)

        r.ImportSource = DBRow.ImportSourceEnum.Tysoft
        r.DateCreatedMobileEOM = Now.ToShortDateString
        r.ALL_R1R2 = getXValue(x, "R1R1")
        r.ALL_R2 = getXValue(x, "R2")
        r.MOhms_LL = getXValue(x, "PHASEPHASE")
        r.MOhms_LE = getXValue(x, "PHASEEARTH")
        If getXValue(x, "IRTESTVOLTAGE") IsNot Nothing Then
            r.InsulationVoltage = getXValue(x, "IRTESTVOLTAGE")
        Else
            r.InsulationVoltage = "500"
        End If

        r.Polarity = getXValue(x, "POLARITY")
        r.Zs = getXValue(x, "EARTHFAULT")
        r.RCD_t_IDn = getXValue(x, "RCDTIMES1")
        r.RCD_t_5IDn = getXValue(x, "RCDTIMES2")
        r.RCD_test = getXValue(x, "RCDTESTBUTTON")
        If getXValue(x, "AFDDTESTBUTTON") IsNot Nothing Then
            r.AFDD = getXValue(x, "AFDDTESTBUTTON")
        Else
            r.AFDD = "N/A"
        End If

    End Sub
    ''' <summary>
    ''' Case-insensitive, and the argument must not be Nothing.
    ''' </summary>
    Public Function CheckNotInUse(s As String) As Boolean
        Return s.ToLower.Contains("unused") OrElse s.ToLower.Contains("not in use")
    End Function
    ''' <summary>
    ''' rdp, ydp and bdp hold the latest element seen on each phase, so that three consecutive phase
    ''' rows can be merged. Elements are collected in l_elements and attached to the board only
    ''' after its phase count has been worked out from their colours.
    ''' </summary>
    Public Sub setElements_From_TestResult(x As XElement, db As db)
        Dim rdp As element = Nothing
        Dim ydp As element = Nothing
        Dim bdp As element = Nothing

        Dim skipNext As Boolean

        Dim l_elements As New List(Of element)

        Dim Sienna As Boolean = False
        Dim Black As Boolean = False
        Dim Gray As Boolean = False

        For Each x1 As XElement In x.Elements
            If skipNext Then skipNext = False
            Dim e As New element()
            e.Key = "ELEMENT_" & Functions.getGUID(False)
            e._Description = getXValue(x1, "CIRCUITDESCRIPTION")
            e.Text = e._Description

            ' A row without CIRCUITNUMBER produces nothing, not even test results. Phases are
            ' matched by substring, "L1" or "R", then "L2" or "Y", then "L3" or "B", with the
            ' first match winning.
            Dim cp As String = getXValue(x1, "CIRCUITNUMBER")
            If cp IsNot Nothing Then
                If cp.Contains("L1") OrElse cp.Contains("R") Then
                    e.__color = Color.Sienna
                    rdp = e
                    e._kind = "25"
                ElseIf cp.Contains("L2") OrElse cp.Contains("Y") Then
                    e.__color = Color.Black
                    ydp = e
                    e._kind = "25"
                ElseIf cp.Contains("L3") OrElse cp.Contains("B") Then
                    e.__color = Color.Gray
                    bdp = e
                    e._kind = "25"
                    skipNext = True
                End If

                ' Numbers such as "L1L2L3", "RYB" or "TP" make a three-phase circuit. The pending
                ' phase elements are also cleared, so earlier single-phase rows cannot merge with
                ' later ones.
                If (cp.Contains("L1") AndAlso cp.Contains("L2") AndAlso cp.Contains("L3")) Then
                    e.__color = Color.White
                    e._type = 3
                    e._CPDPoles = "3"
                    e._kind = "7"
                    rdp = Nothing
                    ydp = Nothing
                    bdp = Nothing
                ElseIf (cp.Contains("R") AndAlso cp.Contains("Y") AndAlso cp.Contains("B")) Then
                    e.__color = Color.White
                    e._type = 3
                    e._CPDPoles = "3"
                    e._kind = "7"
                    rdp = Nothing
                    ydp = Nothing
                    bdp = Nothing
                ElseIf cp.Contains("TP") Then
                    e.__color = Color.White
                    e._type = 3
                    e._CPDPoles = "3"
                    e._kind = "7"
                    rdp = Nothing
                    ydp = Nothing
                    bdp = Nothing
                End If
                ' Surge protection rows and rows whose CIRCUITLIVE is "n/a" get kind "1000".
                ' CIRCUITLIVE must be present because ToLower is called on it.
                If e._Description.ToLower.Contains("surge") OrElse e._Description.ToLower.Contains("serge protection") Then
                    e.SPDSettings = New SPDSettings()
                    e.SPDSettings.Init(e.type, e.DC)
                    e.SPD = True
                    e._kind = "1000"
                End If
                If getXValue(x1, "CIRCUITLIVE").ToLower = "n/a" Then
                    e._kind = "1000"
                End If
                ' Spare rows skip cable mapping but are still added, with no CPD, zero watts and
                ' their text taken from the plan prefix.
                If Not isSpare(x1) Then

                    ' A count of 0 is stored as 1. A value that passes IsNumeric but fails CInt,
                    ' such as one too large for Integer, leaves _num unchanged.
                    If getXValue(x1, "POINTSSERVED") IsNot Nothing AndAlso IsNumeric(getXValue(x1, "POINTSSERVED")) Then
                        Try
                            e._num = CInt(getXValue(x1, "POINTSSERVED"))
                            If e._num = 0 Then e._num = 1
                        Catch ex As Exception
                        End Try

                    End If

                    ' Merge case, reached either by an "unused" L3 row while an L1 element is
                    ' pending, or by CompareIdentical. The L1 element becomes a three-phase
                    ' circuit using this row's cable data, the L2 element is removed, and the
                    ' current element is not added. A socket description gives kind "9", otherwise
                    ' "7", unless the current row is kind "1000".
                    If e._type = 1 Then
                        ' check if joined
                        If (CheckNotInUse(e._Description) AndAlso e.__color = Color.Gray AndAlso rdp IsNot Nothing) OrElse CompareIdentical(rdp, ydp, bdp) Then
                            ' in this case, all lines joined
                            rdp._type = 3
                            ' Sets the merged circuit to three poles to match its new three-phase
                            ' type.
                            rdp._CPDPoles = "3"
                            If Not e._kind = "1000" Then
                                rdp._kind = "7"
                                If e._Description.ToLower.Contains("socket") Then rdp._kind = "9"
                            End If
                            rdp.__color = Color.White
                            SetCable(x1, rdp)
                            l_elements.Remove(ydp)
                            rdp = Nothing
                            ydp = Nothing
                            bdp = Nothing
                        Else

                            SetCable(x1, e)
                            l_elements.Add(e)
                        End If
                    Else
                        ' Non-merged three-phase socket circuits get kind "9" before their cable
                        ' mapping runs.
                        If e._Description.ToLower.Contains("socket") Then
                            e._kind = "9"
                        End If
                        SetCable(x1, e)
                        l_elements.Add(e)
                    End If
                Else
                    e._kind = "1000"
                    e._useCPD = False
                    e.Text = e._PlanPrefix
                    e._watt = 0
                    l_elements.Add(e)

                End If
                ' Every row that has a circuit number gets a DBRow on its own element, spare rows
                ' included.
                setEOMTestResults(x1, e)
            End If
        Next

        ' Elements whose TypeElement is Nothing have their kind reset here to "25" if single-phase
        ' or "7" otherwise, which replaces the kinds assigned above. White elements count towards
        ' all three phase flags.
        For Each e As element In l_elements
            If e.TypeElement Is Nothing Then
                If e._type = 1 Then
                    e._kind = "25"
                Else
                    e._kind = "7"
                End If
            End If
            If e.Color = Color.Sienna Or e.Color = Color.White Then Sienna = True
            If e.Color = Color.Black Or e.Color = Color.White Then Black = True
            If e.Color = Color.Gray Or e.Color = Color.White Then Gray = True
        Next

        ' Two or more phase colours make the board three-phase. For example, one Sienna and one
        ' Gray circuit give type 3, while a single colour gives type 1 in that colour. With no
        ' coloured elements, the board's type and colour stay as they were.
        If (Sienna AndAlso Black) OrElse (Sienna AndAlso Gray) OrElse (Black AndAlso Gray) Then
            db._type = 3
            db.__color = Color.White
            db._CPDPoles = "3"
        ElseIf (Sienna) Then
            db._type = 1
            db.__color = Color.Sienna
        ElseIf (Black) Then
            db._type = 1
            db.__color = Color.Black
        ElseIf (Gray) Then
            db._type = 1
            db.__color = Color.Gray
        End If


        ' Nodes are added in row order after merging, so removed L2 elements and merged rows never
        ' reach the board.
        For Each e As element In l_elements
            db.Nodes.Add(e)
        Next


    End Sub
End Module
