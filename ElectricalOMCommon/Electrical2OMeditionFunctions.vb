' Shared module state and helper functions for the cable and voltage calculations. Cable, method
' and table data sit in module-level Hashtables that other code fills. LoadCustomCableFile reads
' an XML file to set custom descriptions, hidden cables and a display rank, which
' ArrangeCableList, CableRank and getCableShortDescription then use to filter, order and label
' cable keys. getVolts derives a node's voltage from its schedule parent, using the same fixed
' phase-to-line table as get3PhVoltsFrom1Ph. For elements it also writes earth voltage, CTE,
' isolation and volt-drop limit fields back onto the node. The remaining functions turn stored
' indices, codes and factors into numbers, and InitDicCableIDCode must run after cables is filled,
' because its map is only built while DicCableIDCode is still Nothing.
Imports System.IO
Imports System.Xml.Linq
Imports System.Drawing
Imports System.Math
Imports System.Reflection
Imports ElectricalOMCommon.Tree

Partial Public Module Electrical2OMeditionFunctions

    Public elementsData As Hashtable
    ' The program's folder, where the installer puts its data files (Excel report templates and others).
    Public WORKING_PATH As String = Path.GetDirectoryName(GetType(Electrical2OMeditionFunctions).Assembly.Location) & Path.DirectorySeparatorChar


    Public EEO_Runing As Boolean = False 'Stores if calculation is physically running
    ''' <summary>
    ''' Indexed by cable key, this holds each key's position in the display order that
    ''' LoadCustomCableFile sets; CableRank reads it.
    ''' </summary>
    Public CableListRank() As Integer

    ''' <summary>
    ''' Maps a cable's "code" string to its key in cables; InitDicCableIDCode fills it on first use.
    ''' </summary>
    Public DicCableIDCode As Dictionary(Of String, Integer)
    Public Const RunLowTempRecommendation As String = "Check 'Run to 75°C'"
    Public lang As String = "_en"
    ''' <summary>
    ''' Keyed by Integer cable key; each value is a Hashtable of that cable's properties, read here
    ''' through keys such as "code", "short_description", "core", "armour", "insulation", "RunTemp"
    ''' and "Run70".
    ''' </summary>
    Public cables As New Hashtable
    Public methods As New Hashtable
    Public tables As New Hashtable
    Public methods_descriptions As New Hashtable
    ''' <summary>
    ''' Custom description per cable key, replaced as a whole by LoadCustomCableFile; an empty text
    ''' here falls back to the cable's own short description.
    ''' </summary>
    Public CustomCablesDescription As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' Cable keys that ArrangeCableList drops from its results, unless every candidate is hidden or
    ''' the key is the one to keep.
    ''' </summary>
    Public HiddenCables As New HashSet(Of Integer)

    ''' <summary>
    ''' Each child of the XML root names a cable either by a "code" attribute, looked up in
    ''' DicCableIDCode, or by a numeric "i" attribute, which must already be a key in cables; rows
    ''' matching neither are skipped. If the file does not exist, descriptions and hidden cables
    ''' become empty and the rank is plain key order.
    ''' </summary>
    Public Sub LoadCustomCableFile(file As String)
        ' The new collections are filled first and only assigned to the module fields at the end,
        ' so an exception from XDocument.Load or later leaves the previous descriptions, hidden
        ' set and rank in place.
        Dim customDesc As New Dictionary(Of Integer, String)
        Dim customHidden As New HashSet(Of Integer)
        Dim keys As New List(Of Integer)
        If System.IO.File.Exists(file) Then
            InitDicCableIDCode()
            Dim docu As XDocument = XDocument.Load(file)
            For Each Row As XElement In docu.Root.Elements
                Dim key As Integer
                Dim val As String
                ' A "code" attribute takes precedence; when it is present but unknown the row is
                ' skipped, even if its "i" attribute would be valid.
                val = Row.Attribute("code")?.Value
                If val IsNot Nothing Then
                    If DicCableIDCode.TryGetValue(val, key) = False Then
                        Continue For
                    End If
                Else
                    val = Row.Attribute("i")?.Value
                    If Integer.TryParse(val, key) = False OrElse cables.ContainsKey(key) = False Then
                        Continue For
                    End If
                End If

                ' Only the first row for a key counts and later duplicates are ignored; the order
                ' of keys is the file order, which becomes the display rank.
                If keys.Contains(key) = False Then
                    keys.Add(key)
                    customDesc.Item(key) = If(Row.Attribute("desc")?.Value, "")
                    If Row.Attribute("show")?.Value = "0" Then customHidden.Add(key)
                End If
            Next
        End If

        ' Every key not named in the file is appended in ascending order after the listed ones;
        ' rank is sized to cables.Count and indexed by key, so keys must lie from 0 to
        ' cables.Count - 1.
        For i As Integer = 0 To cables.Count - 1
            If keys.Contains(i) = False Then keys.Add(i)
        Next
        Dim rank((cables.Count - 1)) As Integer
        For i As Integer = 0 To keys.Count - 1
            ' Example: with keys 0 to 3 and a file listing 2 then 0, keys becomes {2, 0, 1, 3} and
            ' rank becomes {1, 2, 0, 3}, so key 2 sorts first.
            rank(keys.Item(i)) = i
        Next

        CustomCablesDescription = customDesc
        HiddenCables = customHidden
        CableListRank = rank
    End Sub

    ''' <summary>
    ''' Returns a new list, leaving candidates unchanged, with hidden cables removed and the rest
    ''' sorted by CableRank. keepCode names one cable that stays even when hidden. If every
    ''' candidate is hidden, all of them are returned rather than an empty list.
    ''' </summary>
    Public Function ArrangeCableList(candidates As List(Of Integer), Optional keepCode As String = Nothing) As List(Of Integer)
        ' -1 means no cable is kept, and an unknown keepCode also leaves it at -1.
        Dim key_to_keep As Integer = -1
        If String.IsNullOrEmpty(keepCode) = False Then
            InitDicCableIDCode()
            If DicCableIDCode.TryGetValue(keepCode, key_to_keep) = False Then
                key_to_keep = -1
            End If
        End If

        ' Example: candidates {4, 7} with 7 hidden gives {4}, or {4, 7} when keepCode maps to 7;
        ' with both 4 and 7 hidden the result is {4, 7}.
        Dim nonHiddenCables As List(Of Integer) = If(candidates.Exists(Function(i) Not HiddenCables.Contains(i)),
                                                        candidates.FindAll(Function(i) Not HiddenCables.Contains(i) OrElse i = key_to_keep),
                                                        New List(Of Integer)(candidates))
        nonHiddenCables.Sort(Function(a, b) CableRank(a).CompareTo(CableRank(b)))

        Return nonHiddenCables
    End Function

    ''' <summary>
    ''' A key inside CableListRank returns its stored rank. A key at or past the array's end returns
    ''' key plus the array length, which puts it after every ranked key; for example, with 50 ranks,
    ''' key 60 gives 110. Before any rank exists, the key itself is the rank.
    ''' </summary>
    Public Function CableRank(key As Integer) As Integer
        Return If(CableListRank Is Nothing OrElse key < 0 OrElse key >= CableListRank.Length, key + If(CableListRank Is Nothing, 0, CableListRank.Length), CableListRank(key))
    End Function

    ''' <summary>
    ''' The map is built from cables only while it is Nothing, so cables added after the first call
    ''' are not in it; two cables with the same "code" make Dictionary.Add throw.
    ''' </summary>
    Public Sub InitDicCableIDCode()
        If DicCableIDCode Is Nothing Then
            DicCableIDCode = New Dictionary(Of String, Integer)
            For Each key As Integer In cables.Keys
                DicCableIDCode.Add(cables(key)("code"), key)
            Next
        End If
    End Sub

    Public CableCodes As Dictionary(Of String, Hashtable)

    ''' <summary>
    ''' Returns True when e1's next_way equals next_way and e1 has e2's Color, or when e1 is Gray
    ''' and a Sienna e2 has that next_way.
    ''' </summary>
    Public Function IncreaseNextWayCheck(e1 As element, e2 As element, next_way As Integer) As Boolean

        If (e1.Color = e2.Color AndAlso e1.next_way = next_way) OrElse
           (e1.Color = Color.Gray AndAlso e2.Color = Color.Sienna AndAlso e2.next_way = next_way) Then
            Return True
        End If

        'Check if next_way is increased by items between it and its parent
        If e1.Color <> e2.Color AndAlso e1.next_way = next_way Then
            ' With differing colors, this walks e1's earlier siblings from nearest to first: a
            ' type 3 sibling or one with a smaller next_way ends with False, and the first sibling
            ' with e2's Color and the same next_way gives True.
            For ii As Integer = e1.Index - 1 To 0 Step -1
                If ii >= 0 Then
                    Dim previous_sibling As element = e1.Parent.Nodes(ii)
                    If previous_sibling.type = 3 Then 'bus bar
                        Return False
                    ElseIf previous_sibling.next_way < next_way Then
                        Return False
                    ElseIf previous_sibling.Color = e2.Color AndAlso previous_sibling.next_way = next_way Then
                        Return True
                    End If
                End If
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' A non-empty custom description from LoadCustomCableFile wins; a missing or empty one falls
    ''' back to the cable's "short_description".
    ''' </summary>
    Public Function getCableShortDescription(key As Integer) As String
        If CustomCablesDescription.ContainsKey(key) AndAlso CustomCablesDescription.Item(key).Length > 0 Then
            Return CustomCablesDescription.Item(key)
        Else
            Return cables(key)("short_description")
        End If
    End Function

    ''' <summary>
    ''' True only when the cable's "code" equals one of the nine listed codes. The function declares
    ''' no return type, so callers receive the Boolean as Object.
    ''' </summary>
    Public Function IsTwinEarthCableForCPC_PrevSelectionChecks(key As Integer) ' The calculation goes for gocck checks first. Now we go for prev selected cables
        If ((cables(key).item("code")) = ("TWINPVC70/M/Cu") _
           Or (cables(key).item("code")) = ("TWINXLPE90/M/Cu") _
           Or (cables(key).item("code")) = ("ET_TWINPVC70/M/Cu") _
           Or (cables(key).item("code")) = ("SplitConcentricBS7870/S/Al") _
           Or (cables(key).item("code")) = ("PirelliLSXScreened/M/Cu") _
           Or (cables(key).item("code")) = ("PirelliFP200/M/Cu") _
           Or (cables(key).item("code")) = ("AFUMEXLSX/M/Cu") _
           Or (cables(key).item("code")) = ("APEXEVOIDC/M/Cu") _
           Or (cables(key).item("code")) = ("FPPLUS/M/Cu")) Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Computes micF = 159235000 * kvar / (f * v²); for example, 10 kvar at 400 V and 50 Hz gives
    ''' 1592350000 / 8000000 = 199.04.
    ''' </summary>
    Public Function getMicroFaradFromKVAr(kvar As Double, v As Double, f As Double) As Double

        Return 159235 * 10 ^ 3 * kvar / (f * v ^ 2)
    End Function

    ''' <summary>
    ''' Inverse of getMicroFaradFromKVAr, using the same constant; 199.04 µF at 400 V and 50 Hz
    ''' gives back about 10 kvar.
    ''' </summary>
    Public Function getKVArFromMicroFarad(micF As Double, v As Double, f As Double) As Double
        Return micF * (f * v ^ 2) / 159235000
    End Function

    ''' <summary>
    ''' A code containing "/" is in numeric form and is converted to the lettered key first; an
    ''' unknown code gives Nothing from the Hashtable.
    ''' </summary>
    Public Function getInstallationMethod(code As String) As Hashtable
        If code.Contains("/") Then
            code = FixMethodCode(code)
        End If
        Return methods(code)
    End Function

    Public Function getInstallationMethodInfoCode(code As String) As Hashtable
        Return methods_descriptions(code)
    End Function
    ''' <summary>
    ''' Ratio of upstream to downstream voltage, for example 400 / 230 ≈ 1.739; a down_volts of 0
    ''' gives Infinity or NaN from Double division.
    ''' </summary>
    Public Function getVoltStep(up_volts As Double, down_volts As Double) As Double
        Return up_volts / down_volts
    End Function

    ''' <summary>
    ''' up_element must be a supply or an element; any other TreeNode makes DirectCast throw
    ''' InvalidCastException.
    ''' </summary>
    Public Function getVoltStep(up_element As TreeNode, down_volts As Double) As Double
        If TypeOf up_element Is supply Then
            Return DirectCast(up_element, supply).VoltsPhase / down_volts
        Else
            Return DirectCast(up_element, element).VoltsPhase / down_volts
        End If
    End Function

    Public Function getVoltStep(up_element As db, down_volts As Double) As Double
        Return up_element.VoltsPhase / down_volts
    End Function

    ''' <summary>
    ''' Takes the flag from the schedule parent. A supply gives False, a transformer db gives its
    ''' TransformerCTE, and an element gives its CTE; a non-transformer db or no parent gives False.
    ''' </summary>
    Public Function getCTE(element As element) As Boolean

        If TypeOf element.ParentForSchedules Is supply Then
            Return False

        ElseIf TypeOf element.ParentForSchedules Is db AndAlso DirectCast(element.ParentForSchedules, db).IsTransformer Then
            Return DirectCast(element.ParentForSchedules, db).TransformerCTE
        ElseIf TypeOf element.ParentForSchedules Is element Then
            Dim parent As element = DirectCast(element.ParentForSchedules, element)
            Return parent.CTE
        End If

        Return False
    End Function

    ''' <summary>
    ''' Delta returns twice the phase voltage unrounded. Star uses a table of fixed pairs instead of
    ''' the exact product (230 · √3 is 398.4, but the table gives 400). Any other voltage is
    ''' multiplied by √3 and passed to myRound with 0 digits, so 127 V becomes about 219.97 before
    ''' rounding.
    ''' </summary>
    Public Function get3PhVoltsFrom1Ph(volts_1ph As Double, Optional connection As supply.EnumSupplyConnection = supply.EnumSupplyConnection.Star) As Double
        If connection = supply.EnumSupplyConnection.Delta Then
            Return 2 * volts_1ph
        End If

        Dim volts_3ph As Double

        If volts_1ph = 230 Then
            volts_3ph = 400
        ElseIf volts_1ph = 240 Then
            volts_3ph = 415
        ElseIf volts_1ph = 250 Then
            volts_3ph = 433
        ElseIf volts_1ph = 220 Then
            volts_3ph = 380
        ElseIf volts_1ph = 400 Then
            volts_3ph = 690
        ElseIf volts_1ph = 120 Then
            volts_3ph = 208
        ElseIf volts_1ph = 277 Then
            volts_3ph = 480
        Else
            volts_3ph = volts_1ph * Sqrt(3)
        End If

        Return myRound(volts_3ph, 0)
    End Function

    ''' <summary>
    ''' Voltages strictly between 110 and 690 give 1; at or beyond those bounds the factor is volts
    ''' / 230 for single phase or volts / 400 otherwise, e.g. 690 V three-phase gives 1.725.
    ''' </summary>
    Public Function getVoltageDeviceFactor(volts As Double, phase As Integer) As Double
        If volts < 690 AndAlso volts > 110 Then
            Return 1
        ElseIf phase = 1 Then
            Return volts / 230
        Else
            Return volts / 400
        End If

    End Function

    ''' <summary>
    ''' Returns the node's voltage, passed to myRound with 3 digits: for a supply, its phase voltage
    ''' or derived line voltage; for an element, a value worked out from ParentForSchedules. For
    ''' elements it also writes vd_transforment_limit, _IsolatedNoEarth, and, on single-phase calls,
    ''' CTE and VoltsEarth. It reads the parent's VoltsPhase, VoltsEarth and transformer fields, so
    ''' these must be current before the call.
    ''' </summary>
    Public Function getVolts(element As TreeNode, phase As Integer, Optional efault As Boolean = False) As Double

        ' Efault
        '   True: Fault Calculation
        ' False: Voltdrop Calculation

        Dim connection As supply.EnumSupplyConnection
        Dim supplyVoltage As Double
        Dim efaultVoltage As Double = 0
        Dim isTransformerCTE As Boolean = False
        Dim calcVoltages As Boolean
        ' For a supply, single phase returns VoltsPhase; three phase doubles VoltsPhase for delta,
        ' otherwise it uses the same star table as get3PhVoltsFrom1Ph. Nothing is written back for
        ' a supply.
        If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
            calcVoltages = False 'no calculations needed
            Dim supplyElement As supply = DirectCast(element, supply)
            connection = supplyElement.SupplyConnection
            If phase = 1 Then
                supplyVoltage = supplyElement.VoltsPhase
                efaultVoltage = supplyVoltage
            ElseIf connection = supply.EnumSupplyConnection.Delta Then 'is Delta
                supplyVoltage = supplyElement.VoltsPhase * 2
            ElseIf supplyElement.VoltsPhase = 230 Then
                supplyVoltage = 400
            ElseIf supplyElement.VoltsPhase = 240 Then
                supplyVoltage = 415
            ElseIf supplyElement.VoltsPhase = 250 Then
                supplyVoltage = 433
            ElseIf supplyElement.VoltsPhase = 220 Then
                supplyVoltage = 380
            ElseIf supplyElement.VoltsPhase = 400 Then
                supplyVoltage = 690
            ElseIf supplyElement.VoltsPhase = 120 Then
                supplyVoltage = 208
            ElseIf supplyElement.VoltsPhase = 277 Then
                supplyVoltage = 480
            Else
                supplyVoltage = supplyElement.VoltsPhase * Sqrt(3)
            End If
        Else
            Dim ElementInOM As element = DirectCast(element, element)
            calcVoltages = True ' calculations needed
            connection = ElementInOM.SupplyConnection
            ' An element fed directly from a supply uses the same rules, and a split-phase supply
            ' halves the earth voltage, for example 240 V to 120 V.
            If ElementInOM.ParentForSchedules Is Nothing = False AndAlso ElementInOM.ParentForSchedules.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
                Dim supplyElement As supply = DirectCast(ElementInOM.ParentForSchedules, supply)
                If phase = 1 Then
                    supplyVoltage = supplyElement.VoltsPhase
                    efaultVoltage = supplyVoltage
                    If supplyElement.IsSplitPhase Then
                        efaultVoltage = supplyVoltage / 2
                    End If
                ElseIf connection = supply.EnumSupplyConnection.Delta Then 'is Delta
                    supplyVoltage = supplyElement.VoltsPhase * 2
                ElseIf supplyElement.VoltsPhase = 230 Then
                    supplyVoltage = 400
                ElseIf supplyElement.VoltsPhase = 240 Then
                    supplyVoltage = 415
                ElseIf supplyElement.VoltsPhase = 250 Then
                    supplyVoltage = 433
                ElseIf supplyElement.VoltsPhase = 220 Then
                    supplyVoltage = 380
                ElseIf supplyElement.VoltsPhase = 400 Then
                    supplyVoltage = 690
                ElseIf supplyElement.VoltsPhase = 120 Then
                    supplyVoltage = 208
                ElseIf supplyElement.VoltsPhase = 277 Then
                    supplyVoltage = 480
                Else
                    supplyVoltage = supplyElement.VoltsPhase * Sqrt(3)
                End If
            ElseIf ElementInOM.ParentForSchedules Is Nothing = False Then
                Dim parentElement As db = DirectCast(ElementInOM.ParentForSchedules, db)
                If parentElement.IsTransformer Then
                    ' isTransformerCTE holds only for a type 1 transformer with TransformerCTE
                    ' set; it later halves VoltsEarth for elements that are not type 3.
                    isTransformerCTE = parentElement.TransformerCTE AndAlso parentElement.type = 1
                    ' For a type 3 transformer that has details and is not DC, the transformer's
                    ' effective connection replaces the element's own: 0 means star and any other
                    ' value means delta.
                    If parentElement.type = 3 AndAlso parentElement._TransformerDC = False AndAlso parentElement._TransformerDetails Then
                        If parentElement._TransformerConnectionEffective = 0 Then
                            connection = supply.EnumSupplyConnection.Star
                        Else
                            connection = supply.EnumSupplyConnection.Delta
                        End If
                    End If

                    ' For a split-phase transformer, the result is the line-to-line voltage and
                    ' earth gets half of it; a single-phase element that is not phase-to-phase
                    ' also gets half, e.g. 240 V gives 120 V for both.
                    If parentElement.IsSplitPhase Then
                        supplyVoltage = parentElement.SplitPhaseVoltsLL()
                        efaultVoltage = supplyVoltage / 2
                        If phase = 1 AndAlso ElementInOM.IsPhPh() = False Then
                            supplyVoltage /= 2
                        End If
                    ElseIf parentElement.type = 1 AndAlso parentElement.DC = DirectCast(element, element).DC Then
                        'dc transformers have only a single voltage
                        supplyVoltage = parentElement.TxVoltsPhaseEffective
                        efaultVoltage = supplyVoltage
                    ElseIf phase = 1 Then
                        supplyVoltage = parentElement.TxVoltsPhaseEffective
                        efaultVoltage = supplyVoltage
                        ' A type 1 element with IsDeltaConnectionNoNeutral, under a transformer
                        ' whose VoltsPhase is below VoltsThreePhase, gets the line voltage even on
                        ' a single-phase call, while its earth voltage stays at phase level.
                        If ElementInOM.type = 1 AndAlso ElementInOM.IsDeltaConnectionNoNeutral AndAlso parentElement.VoltsPhase < parentElement.VoltsThreePhase Then
                            supplyVoltage = get3PhVoltsFrom1Ph(supplyVoltage, connection)
                        End If

                    ElseIf connection = supply.EnumSupplyConnection.Delta Then 'is Delta
                        supplyVoltage = parentElement.TxVoltsPhaseEffective * 2

                    Else
                        Select Case parentElement.TxVoltsPhaseEffective
                            Case 230
                                supplyVoltage = 400
                            Case 240
                                supplyVoltage = 415
                            Case 250
                                supplyVoltage = 433
                            Case 220
                                supplyVoltage = 380
                            Case 400
                                supplyVoltage = 690
                            Case 120
                                supplyVoltage = 208
                            Case 277
                                supplyVoltage = 480
                            Case Else
                                supplyVoltage = parentElement.TxVoltsPhaseEffective * Sqrt(3)
                        End Select
                    End If

                    ' Elements under a transformer take the transformer's TransformerVoltDrop as
                    ' their volt-drop limit.
                    ElementInOM.vd_transforment_limit = parentElement.TransformerVoltDrop

                ElseIf parentElement.IsSplitPhase Then 'split phase for normal busbar
                    supplyVoltage = parentElement.SplitPhaseVoltsLL
                    efaultVoltage = supplyVoltage / 2
                    If phase = 1 AndAlso ElementInOM.IsPhPh() = False Then
                        supplyVoltage /= 2
                    End If
                    ElementInOM.vd_transforment_limit = parentElement.vd_transforment_limit
                Else
                    ' For an ordinary db, the earth voltage is the parent's VoltsEarth and single
                    ' phase starts from the parent's VoltsPhase.
                    efaultVoltage = parentElement.VoltsEarth
                    If phase = 1 Then
                        supplyVoltage = parentElement.VoltsPhase

                        ' A phase-to-phase element on a type 3 db takes the db's VoltsThreePhase
                        ' instead.
                        If DirectCast(element, element).IsPhPh AndAlso parentElement.type = 3 Then
                            supplyVoltage = parentElement.VoltsThreePhase
                        End If

                        ' Under a delta, phase-to-phase db, an element that is not phase-to-phase
                        ' gets half the phase voltage, for example 240 V gives 120 V.
                        If parentElement.SupplyConnection = supply.EnumSupplyConnection.Delta AndAlso parentElement.IsPhPh AndAlso ElementInOM.IsPhPh = False Then
                            supplyVoltage = parentElement.VoltsPhase / 2
                        End If

                        If efault = False Then

                        End If
                    ElseIf connection = supply.EnumSupplyConnection.Delta Then 'is Delta
                        supplyVoltage = parentElement.VoltsPhase * 2
                    Else
                        Select Case parentElement.VoltsPhase
                            Case 230
                                supplyVoltage = 400
                            Case 240
                                supplyVoltage = 415
                            Case 250
                                supplyVoltage = 433
                            Case 220
                                supplyVoltage = 380
                            Case 400
                                supplyVoltage = 690
                            Case 120
                                supplyVoltage = 208
                            Case 277
                                supplyVoltage = 480
                            Case Else
                                supplyVoltage = parentElement.VoltsPhase * Sqrt(3)
                        End Select
                    End If
                    DirectCast(element, element).vd_transforment_limit = parentElement.vd_transforment_limit
                End If

            End If
        End If

        ' Only element nodes reach this step, because calcVoltages stays False for supplies.
        If calcVoltages Then
            Dim elementProperty As element = DirectCast(element, element)
            ' Isolation comes from Parent, which may differ from ParentForSchedules. A transformer
            ' db that is not a rectifier passes _TransformerIsolated, cleared when it has details
            ' and its earth system is TN or TT; any other db passes its own _IsolatedNoEarth. A
            ' non-db Parent leaves the flag unchanged.
            If TypeOf elementProperty.Parent Is db Then
                Dim dbElement As db = DirectCast(elementProperty.Parent, db)
                If dbElement.IsTransformer AndAlso dbElement.IsRectifier = False Then
                    elementProperty._IsolatedNoEarth = dbElement._TransformerIsolated
                    If dbElement._TransformerIsolated Then
                    End If

                    If dbElement._TransformerDetails Then
                        If dbElement.EarthSys = db.EnumEarthSys.TN OrElse dbElement.EarthSys = db.EnumEarthSys.TT Then
                            elementProperty._IsolatedNoEarth = False
                        End If
                    End If
                Else
                    elementProperty._IsolatedNoEarth = dbElement._IsolatedNoEarth
                End If
            End If
            ' Only single-phase calls update CTE and VoltsEarth; three-phase calls leave both as
            ' they were.
            If phase = 1 Then
                If efaultVoltage = 0 Then
                    efaultVoltage = efaultVoltage
                End If

                elementProperty.CTE = getCTE(elementProperty)
                elementProperty.VoltsEarth = myRound(efaultVoltage, 3)
                ' Under a type 1 CTE transformer, elements that are not type 3 get half the earth
                ' voltage, e.g. 230 V gives 115 V.
                If isTransformerCTE Then
                    If elementProperty.type = 3 Then
                        elementProperty.VoltsEarth = myRound(efaultVoltage, 3)
                    Else
                        elementProperty.VoltsEarth = myRound(efaultVoltage, 3) / 2
                    End If
                Else
                    elementProperty.VoltsEarth = myRound(efaultVoltage, 3)
                End If

            End If

        End If

        Return myRound(supplyVoltage, 3)

    End Function

    ''' <summary>
    ''' Turns "number/suffix" into letter, number, "_" and suffix, e.g. "3/2" gives "C3_2" and
    ''' "21/1" gives "U21_1". Numbers 1 to 15 map to A to O, 21 to 24 map to U, V, S, T, and 999
    ''' maps to Q. Other numbers get no letter, so "16/1" gives "16_1". Without a "/", codeNum(1)
    ''' throws, and parts after a second "/" are dropped.
    ''' </summary>
    Public Function FixMethodCode(install_method_code As String) As String
        Dim codeAlpha As String = ""
        Dim codeNum() As String = install_method_code.Split("/")

        If codeNum(0) = "1" Then
            codeAlpha = codeAlpha & "A"
        ElseIf codeNum(0) = "2" Then
            codeAlpha = codeAlpha & "B"
        ElseIf codeNum(0) = "3" Then
            codeAlpha = codeAlpha & "C"
        ElseIf codeNum(0) = "4" Then
            codeAlpha = codeAlpha & "D"
        ElseIf codeNum(0) = "5" Then
            codeAlpha = codeAlpha & "E"
        ElseIf codeNum(0) = "6" Then
            codeAlpha = codeAlpha & "F"
        ElseIf codeNum(0) = "7" Then
            codeAlpha = codeAlpha & "G"
        ElseIf codeNum(0) = "8" Then
            codeAlpha = codeAlpha & "H"
        ElseIf codeNum(0) = "9" Then
            codeAlpha = codeAlpha & "I"
        ElseIf codeNum(0) = "10" Then
            codeAlpha = codeAlpha & "J"
        ElseIf codeNum(0) = "11" Then
            codeAlpha = codeAlpha & "K"
        ElseIf codeNum(0) = "12" Then
            codeAlpha = codeAlpha & "L"
        ElseIf codeNum(0) = "13" Then
            codeAlpha = codeAlpha & "M"
        ElseIf codeNum(0) = "14" Then
            codeAlpha = codeAlpha & "N"
        ElseIf codeNum(0) = "15" Then
            codeAlpha = codeAlpha & "O"
        ElseIf codeNum(0) = "21" Then
            codeAlpha = codeAlpha & "U"
        ElseIf codeNum(0) = "22" Then
            codeAlpha = codeAlpha & "V"
        ElseIf codeNum(0) = "23" Then
            codeAlpha = codeAlpha & "S"
        ElseIf codeNum(0) = "24" Then
            codeAlpha = codeAlpha & "T"
        ElseIf codeNum(0) = "999" Then
            codeAlpha = codeAlpha & "Q"
        End If

        codeAlpha = codeAlpha & codeNum(0) & "_" & codeNum(1)

        Return codeAlpha

    End Function

    ''' <summary>
    ''' Indices 0 to 8 give 2 to 10 circuits, and indices 9 to 13 give 12 to 20 in steps of 2; any
    ''' other index gives 1.
    ''' </summary>
    Public Function getNumberOfCircuitsFromCg_index(cg_index As Integer) As Double
        If cg_index = 0 Then
            Return 2
        ElseIf cg_index = 1 Then
            Return 3
        ElseIf cg_index = 2 Then
            Return 4
        ElseIf cg_index = 3 Then
            Return 5
        ElseIf cg_index = 4 Then
            Return 6
        ElseIf cg_index = 5 Then
            Return 7
        ElseIf cg_index = 6 Then
            Return 8
        ElseIf cg_index = 7 Then
            Return 9
        ElseIf cg_index = 8 Then
            Return 10
        ElseIf cg_index = 9 Then
            Return 12
        ElseIf cg_index = 10 Then
            Return 14
        ElseIf cg_index = 11 Then
            Return 16
        ElseIf cg_index = 12 Then
            Return 18
        ElseIf cg_index = 13 Then
            Return 20
        End If
        Return 1
    End Function


    ''' <summary>
    ''' The declared type is String, so the numbers are returned as text ("0", "50" and so on);
    ''' index 5 gives "≥500" and any other index gives "0". The indices match getCiFromCi_index.
    ''' </summary>
    Public Function getCiLengthMM(ci_index As Integer) As String
        If ci_index = 0 Then
            Return 0
        ElseIf ci_index = 1 Then
            Return 50
        ElseIf ci_index = 2 Then
            Return 100
        ElseIf ci_index = 3 Then
            Return 200
        ElseIf ci_index = 4 Then
            Return 400
        ElseIf ci_index = 5 Then
            Return "≥500"
        End If
        Return 0
    End Function

    ''' <summary>
    ''' The thermal insulation factor Ci for getCiLengthMM's lengths (BS 7671 Table 52.2: a cable
    ''' in thermal insulation for 50, 100, 200 and 400 mm, and 0.5 for 500 mm or more). Any other
    ''' index gives 1.
    ''' </summary>
    Public Function getCiFromCi_index(ci_index As Integer) As Double
        Dim values = {1, 0.88, 0.78, 0.63, 0.51, 0.5}
        Return If(ci_index >= 0 AndAlso ci_index < values.Length, values(ci_index), 1)
    End Function

    ''' <summary>
    ''' Temperatures in steps of 5 from 10 to 95, indexed by ca_index.
    ''' </summary>
    Private ambient_temps() As Integer = {10, 15, 20, 25, 30, 35, 40, 45, 50, 55, 60, 65, 70, 75, 80, 85, 90, 95}

    ''' <summary>
    ''' When ca is exactly 1 or ca_index is past the table, a reference temperature is returned: 35
    ''' for busbars, the AS/NZS reference for AS/NZS standards, 40 for "Is", and 30 otherwise. Any
    ''' other index gives the table value capped at normal_temp; for example, index 8 (50) with
    ''' normal_temp 40 gives 40. A negative index throws.
    ''' </summary>
    Public Function getAmbientTempFromCaIndex(ca As Double, ca_index As Integer, isBasbar As Boolean, standard As String, normal_temp As Double, Optional inGround As Boolean = False, Optional method As Integer = 0) As Integer
        If ca_index >= ambient_temps.Length Or ca = 1 Then
            If isBasbar Then
                Return 35
            End If

            Return If(ASNZS_Functions.IsASNZSStandard(standard),
                      ASNZS_Functions.getASNZSReferenceAmbient(inGround, standard, method),
                      If(standard = "BS",
                         30,
                         If(standard = "Is", 40, 30)))
        Else
            Dim ambient As Integer = ambient_temps(ca_index)
            If ambient > CInt(normal_temp) Then
                Return CInt(normal_temp)
            Else
                Return ambient
            End If
        End If

    End Function

    ''' <summary>
    ''' The cable's own "RunTemp" wins as text; otherwise the result is "75" for "NEC US" and "70"
    ''' for any other standard or Nothing.
    ''' </summary>
    Public Function getRunLowTemp(cable As Hashtable, standard As String) As String
        If (cable IsNot Nothing) AndAlso cable.ContainsKey("RunTemp") Then
            Return cable.Item("RunTemp").ToString
        Else
            Return If(standard IsNot Nothing AndAlso standard = "NEC US", "75", "70")
        End If
    End Function

    ''' <summary>
    ''' Both "Run70" and "RunTempNormalUse" must be present; a Nothing cable gives False.
    ''' </summary>
    Public Function IsRunLowTempNormalUse(cable As Hashtable) As Boolean
        Return cable IsNot Nothing AndAlso
               cable.ContainsKey("Run70") AndAlso cable.ContainsKey("RunTempNormalUse")
    End Function

    ''' <summary>
    ''' Returns Nothing unless GlobalData.IsASNZS3000() and RunToLowTempDefault are both true,
    ''' isRunToLowTemp is False, and the cable has "Run70"; the message then depends on
    ''' IsRunLowTempNormalUse.
    ''' </summary>
    Public Function getRunLowTempWarning(cable As Hashtable, isRunToLowTemp As Boolean) As String
        If Not GlobalData.IsASNZS3000() OrElse Not GlobalData.RunToLowTempDefault OrElse isRunToLowTemp OrElse cable Is Nothing OrElse Not cable.ContainsKey("Run70") Then Return Nothing
        Return If(
            IsRunLowTempNormalUse(cable),
            "V-90 calculated at 90 °C; its normal use temperature is 75 °C (AS/NZS 3008.1.1 Table 3.1)",
            "Calculated at 90 °C; the Options calculate 90 °C cables at 75 °C")
    End Function

    Public ElectricalCalc As Boolean = True

    ''' <summary>
    ''' Returns a product of correction factors. Without an element, the product uses the
    ''' parameters; with one, it uses the element's fields, and the factor and method parameters are
    ''' not read.
    ''' </summary>
    Public Function calcCorrectionFactor(Optional element As element = Nothing, Optional Ca As Double = 1, Optional Cg As Double = 1,
                                         Optional Ci As Double = 1, Optional Cds As Double = 1, Optional Installmethod As Integer = 1,
                                         Optional Standard As String = Nothing, Optional CcRef As Double = 1, Optional excludeCc As Boolean = False, Optional EN60947 As Boolean = True) As Double
        Dim Ck As Double = 1
        ' Ci is forced to 1 unless the core regulation is Germany and the method is not an AS/NZS
        ' method; this only affects the parameter path, since the element path reads element.Ci.
        If GlobalData.CoreRegulation <> EnumCoreRegulation.Germany OrElse ASNZS_Functions.IsASNZSMethod(Installmethod) Then Ci = 1

        If element Is Nothing Then
            ' Methods 22, 21 with EN60947, and AS/NZS ground methods use Ca · Cg · Cds and leave
            ' Ci out.
            If Installmethod = 22 OrElse (Installmethod = 21 AndAlso EN60947) OrElse ASNZS_Functions.IsASNZSGroundMethod(Installmethod) Then
                Ck = Ca * Cg * Cds
                CcRef = Cds
            ElseIf Installmethod = 23 OrElse Installmethod = 24 OrElse (Installmethod = 21 AndAlso EN60947 = False) Then
                If GlobalData.UseCC _
                                AndAlso excludeCc = False _
                                AndAlso (Standard Is Nothing OrElse (Standard <> "SANS" AndAlso Standard <> "FleXbus")) Then
                    Ck = Ca * Cg * Cds * 0.9
                    CcRef = Cds * 0.9
                Else
                    Ck = Ca * Cg * Cds
                    CcRef = Cds
                End If
            Else
                ' Any other method uses Ca · Cg · Ci.
                Ck = Ca * Cg * Ci
            End If
        Else
            ' When install_method_reference equals "Υπογ", the element's Ca · Cg · Cc1 · Cc2 is
            ' used, with the same 0.9 rule. In that rule, InstallMethodNum,
            ' DeviceInSC.CheckForI2_ERA, OmitOverloadForCC and _StandardForCable stand in for the
            ' parameters. Any other reference uses Ca · Cg · Ci whatever the method number.
            If element.install_method_reference = "Υπογ" Then
                If element.InstallMethodNum = 23 _
                                    OrElse element.InstallMethodNum = 24 _
                                    OrElse (element.InstallMethodNum = 21 AndAlso element.DeviceInSC.CheckForI2_ERA = False) Then
                    If GlobalData.UseCC AndAlso
                                    element.OmitOverloadForCC = False AndAlso
                                    (element._StandardForCable Is Nothing OrElse
                                    (element._StandardForCable <> "SANS" AndAlso
                                    element._StandardForCable <> "FleXbus")) Then
                        Ck = element.Ca * element.Cg * element.Cc1 * element.Cc2 * 0.9
                        CcRef = element.Cc1 * element.Cc2 * 0.9
                    Else
                        Ck = element.Ca * element.Cg * element.Cc1 * element.Cc2
                        CcRef = element.Cc1 * element.Cc2
                    End If
                Else
                    Ck = element.Ca * element.Cg * element.Cc1 * element.Cc2
                    CcRef = element.Cc1 * element.Cc2
                End If
            Else
                Ck = element.Ca * element.Cg * element.Ci
            End If

        End If

        Return Ck
    End Function

    ''' <summary>
    ''' A single-core cable ("core" is "S") keeps the element's own cable key when use_awa_armour is
    ''' set or its "armour" equals "Όχι". Otherwise the result is a fixed key by insulation: 5 for
    ''' XLPE, 12 for MIC, and 0 for anything else.
    ''' </summary>
    Public Function getCableCodeForSeparateCoreCPC(element As element, Optional use_awa_armour As Boolean = False) As Integer
        Dim cable_code As Integer = 0
        Dim cable As Hashtable = cables(element.cable)

        If cable("core") = "S" AndAlso (use_awa_armour OrElse cable("armour") = "Όχι") Then 'Single Core Cable
            Return element.cable
        End If

        If cable("insulation") = "XLPE" Then
            Return 5
        ElseIf cable("insulation") = "MIC" Then
            Return 12
        Else
            Return 0
        End If

    End Function

End Module
