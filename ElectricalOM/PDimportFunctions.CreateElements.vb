' Turns imported entities into electrical model elements: PDCreateElement picks the kind of
' element by entity type, creates it, and fills it through SetElementFromPDentity (phase, colour,
' cable, load) and, for boards, SetDBFromPDentity (board kind, ways, UPS and transformer data).
' Results go back through the caller's dictionaries: boards into EOMDbs by entity Id, and each
' final circuit's feeding board Id into ElementParent. For final circuits, the code walks up the
' supply chain to find the feeding board and the first cable. IsTapoffBTS decides whether a
' tap-off or tee join is handled as busbar trunking, and it marks the board when one is given.
' Many optional values are read inside Try blocks that discard errors, so a missing or unparsable
' value leaves the earlier default in place.
Imports System.Xml
Imports GARVAVIKConnectionCore.GARVAVIKHTTPSJSONAPI

Partial Module PDimportFunctions

    ''' <summary>
    ''' Boards become db objects. Final circuits, pfc and spd entities become plain elements. For
    ''' any other entity type eleire is never assigned, so Nothing is returned. Both dictionaries
    ''' are filled with Add, so an entity Id seen twice throws.
    ''' </summary>
    Public Function PDCreateElement(ByVal PDEntity As PDEntity, ByVal DBs As Dictionary(Of String, XElement), ByRef EOMDbs As Dictionary(Of String, ElectricalOMCommon.db), ByRef ElementParent As Dictionary(Of String, String)) As ElectricalOMCommon.element
        Dim eleire As ElectricalOMCommon.element

        If PDEntity.IsDB Then
            SetWaitFormText("Preparing " & PDEntity.EOMDescription)
            eleire = New ElectricalOMCommon.db
            ' These defaults are set before the two setter calls below, so those setters can
            ' override them.
            eleire.VoltDropSetting = ElectricalOMCommon.element.EnumVoltDropSetting.Input
            eleire.UseLimited = True
            DirectCast(eleire, ElectricalOMCommon.db).PremisesSettings.PremisesType = ElectricalOMCommon.PremisesSettings.EnumPremisesType.IndustrialInstallation
            ' SetElementFromPDentity runs first because SetDBFromPDentity reads values it fills,
            ' such as _CableID for the street-light lamp.
            SetElementFromPDentity(eleire, PDEntity)
            Dim eledb As ElectricalOMCommon.db = eleire
            SetDBFromPDentity(eledb, PDEntity)
            eleire = eledb
            Dim eledb1 As ElectricalOMCommon.db = DirectCast(eleire, ElectricalOMCommon.db)
            ' The board is registered before the optional fields are read, so it stays in EOMDbs
            ' even if the block below fails.
            EOMDbs.Add(PDEntity.Id, eledb1)
            ' All the optional fields share one Try. The first failure skips every field after it
            ' and leaves the values already set. An example is CBool on a UseRating value that is
            ' not a boolean.
            Try
                If PDEntity.x.Element("BoardLocation") IsNot Nothing Then
                    eledb.PremisesSettings.PremisesTypeDescription = PDEntity.x.Element("BoardLocation").Value
                End If

                If PDEntity.x.Element("FaultRating") IsNot Nothing AndAlso PDEntity.x.Element("UseFaultRating") IsNot Nothing Then
                    ' The fault level is copied only when the Use flag is true. Otherwise it is
                    ' cleared: UseFaultRating "false" with FaultRating "10" gives "".
                    eledb.BoardFaultLevel = If(CBool(PDEntity.x.Element("UseFaultRating").Value), PDEntity.x.Element("FaultRating").Value, "")
                End If

                If PDEntity.x.Element("Rating") IsNot Nothing AndAlso PDEntity.x.Element("UseRating") IsNot Nothing Then
                    eledb.BoardRating = If(CBool(PDEntity.x.Element("UseRating").Value), PDEntity.x.Element("Rating").Value, "")
                End If

                If PDEntity.x.Element("Model") IsNot Nothing Then
                    eledb.PremisesSettings.Area = PDEntity.x.Element("Model").Value
                End If
            Catch ex As Exception
            End Try

            ' This runs after both setters, so Inn already holds the value derived from the
            ' entity.
            If eledb.IsTransferSwitch Then
                eledb.TransferSwitchLoad = eledb.Inn
            End If
        ElseIf PDEntity.IsFinalCircuit OrElse PDEntity.EntityType = PDEntity.PDEntiryType.pfc OrElse PDEntity.EntityType = PDEntity.PDEntiryType.spd Then
            SetWaitFormText("Preparing " & PDEntity.EOMDescription)
            eleire = New ElectricalOMCommon.element
            eleire.UseLimited = True

            SetFinalCircuitFromPDEntity(eleire, PDEntity)

            If PDEntity.Source.Count > 0 Then
                Dim s As PDEntity = PDEntity.Source.Item(0)

                ' The walk follows only first-source links. The first cable met becomes FCCable,
                ' unless one is already set. The walk stops at the first board. Example: circuit ←
                ' cable C ← jb ← board B gives FCCable = C and ElementParent(circuit Id) = B's Id.
                ' If the chain ends without a board, s becomes Nothing and no parent is recorded.
                While True
                    If s.IsCable Then
                        If PDEntity.FCCable Is Nothing Then
                            PDEntity.FCCable = s
                        End If
                    End If
                    If s.IsDB Then
                        Exit While
                    Else
                        If s.Source.Count > 0 Then
                            s = s.Source.Item(0)
                        Else
                            s = Nothing
                            Exit While
                        End If
                    End If
                End While
                If s IsNot Nothing Then
                    ElementParent.Add(PDEntity.Id, s.Id)
                End If
            End If
            ' This call comes after the walk so that its final-circuit branch sees the FCCable
            ' found above.
            SetElementFromPDentity(eleire, PDEntity)
        End If

        Return eleire

    End Function


    Public Sub SetElementFromPDentity(ByRef e As ElectricalOMCommon.element, pd As PDEntity)
        ' Single-phase colours follow the phase: L1 Sienna, L2 Black, L3 Gray. These are the same
        ' three colours SetDBFromPDentity gives the spares of each three-phase way. Any other
        ' phase value leaves _type and the colour as they were.
        If pd.EOMType = ElectricalOMCommon.element.enumType.ThreePhase Then
            e._type = ElectricalOMCommon.element.enumType.ThreePhase
            e.__color = Color.White
            e._CPDPoles = "3"
        Else
            'one core has zero colour, means color should be supplier
            If pd.Phase = PDEntity.PDPhase.L1 Then
                e._type = ElectricalOMCommon.element.enumType.SinglePhase
                e.__color = Color.Sienna

            ElseIf pd.Phase = PDEntity.PDPhase.L2 Then
                e._type = ElectricalOMCommon.element.enumType.SinglePhase
                e.__color = Color.Black
            ElseIf pd.Phase = PDEntity.PDPhase.L3 Then
                e._type = ElectricalOMCommon.element.enumType.SinglePhase
                e.__color = Color.Gray

            End If
        End If

        e._PlanPrefix = pd.EOMPrefix
        e._Description = pd.EOMDescription

        ' pfc and spd entities are handled the same way. Only the first source is used: its prefix
        ' becomes the cable ID. A cable source supplies a cable code, while a busbar source
        ' supplies busbar and protective-device details.
        If pd.EntityType = PDEntity.PDEntiryType.pfc Then
            PDEntity.setEOMLoad(pd, e)
            If pd.Source.Count > 0 Then
                e._CableID = pd.Source.Item(0).EOMPrefix
                If pd.Source.Item(0).EntityType = PDEntity.PDEntiryType.cable Then
                    PDEntity.setEOMCableCode(pd.Source.Item(0), e)
                ElseIf pd.Source.Item(0).EntityType = PDEntity.PDEntiryType.busbar Then
                    PDEntity.SetBusbarDetails(pd.Source.Item(0), e)
                    PDEntity.SetProtectiveDeviceDetails(pd.Source.Item(0), e, False, 0, False)
                End If
            End If
        ElseIf pd.EntityType = PDEntity.PDEntiryType.spd Then
            PDEntity.setEOMLoad(pd, e)
            If pd.Source.Count > 0 Then
                e._CableID = pd.Source.Item(0).EOMPrefix
                If pd.Source.Item(0).EntityType = PDEntity.PDEntiryType.cable Then
                    PDEntity.setEOMCableCode(pd.Source.Item(0), e)
                ElseIf pd.Source.Item(0).EntityType = PDEntity.PDEntiryType.busbar Then
                    PDEntity.SetBusbarDetails(pd.Source.Item(0), e)
                    PDEntity.SetProtectiveDeviceDetails(pd.Source.Item(0), e, False, 0, False)
                End If
            End If
        ElseIf pd.IsFinalCircuit Then
            ' If the upstream walk found no cable, a MotorMotorStarter of cable type is used
            ' instead. With neither, _CableID is left unchanged and only the load is set.
            If pd.FCCable Is Nothing Then
                If pd.MotorMotorStarter IsNot Nothing Then
                    If pd.MotorMotorStarter.EntityType = PDEntity.PDEntiryType.cable Then
                        pd.FCCable = pd.MotorMotorStarter
                    End If
                End If
            End If
            If pd.FCCable IsNot Nothing Then
                e._CableID = pd.FCCable.EOMPrefix
                PDEntity.setEOMCableCode(pd.FCCable, e)

            End If
            PDEntity.setEOMLoad(pd, e)
        Else
            If pd.Source.Count > 0 Then
                ' Each pass overwrites _CableID and the cable or busbar data. Because the loop
                ' counts down, the values left at the end come from the lowest index that sets
                ' them. With three sources, _CableID ends as Source(0).EOMPrefix. Cable codes are
                ' skipped when MotorStarterExcludeCable is set.
                For ic = pd.Source.Count - 1 To 0 Step -1 'get last cable
                    e._CableID = pd.Source.Item(ic).EOMPrefix
                    If pd.Source.Item(ic).EntityType = PDEntity.PDEntiryType.cable Then
                        If pd.MotorStarterExcludeCable = False Then
                            PDEntity.setEOMCableCode(pd.Source.Item(ic), e)
                        End If
                    ElseIf pd.Source.Item(ic).EntityType = PDEntity.PDEntiryType.busbar Then
                        PDEntity.SetBusbarDetails(pd.Source.Item(ic), e)
                    End If
                Next
            End If
            If pd.IsDB Then
                ' Diversity is applied only when e is really a db instance. A plain element passed
                ' with a board entity skips it.
                If TypeOf e Is ElectricalOMCommon.db Then
                    PDEntity.setEOMDBDiversity(pd, e)
                End If
            End If
        End If
        ' Symbolization errors are discarded, so the element keeps everything set above.
        Try
            ElectricalOMCommon.Electrical2OMeditionFunctions.setCableSymbolization(e, False, 0, 0, e.it)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub SetDBFromPDentity(ByRef db As ElectricalOMCommon.db, pd As PDEntity)
        ' Every type other than db and cu counts as a switchboard, including ups, InTx, ats, jb,
        ' lcolumn and tapoff.
        db._isSwitchBoard = Not (pd.EntityType = PDEntity.PDEntiryType.db Or pd.EntityType = PDEntity.PDEntiryType.cu)

        db._use_isolating_switch = False
        If db._isSwitchBoard Then
            If pd.EntityType = PDEntity.PDEntiryType.swb Then
                ' The scan stops at the first link whose Protected value is "true" once
                ' SetProtectiveDeviceDetails has set fndProtected. If none does, all links are
                ' scanned and fndProtected stays False.
                Dim fndProtected As Boolean = False

                Dim lastLinkProtected As System.Xml.Linq.XElement = Nothing
                If pd.x.Elements("_linkPdc") IsNot Nothing Then
                    For Each downstreamconnection As XElement In pd.x.Elements("_linkPdc").Elements()
                        If Not fndProtected AndAlso downstreamconnection.Element("Value").Element("Protected").Value = "true" Then
                            PDEntity.SetProtectiveDeviceDetails(pd, db, True, 0, fndProtected)
                        End If
                        ' fndProtected changes only through the last argument of
                        ' SetProtectiveDeviceDetails. Once it is True, the loop stops after
                        ' that link.
                        lastLinkProtected = downstreamconnection
                        If fndProtected Then Exit For
                    Next
                End If
                If fndProtected Then
                    ' When fndProtected is set, lastLinkProtected is the link that set it. Its
                    ' Protected value is "true" again, so SetProtectiveDeviceDetails is called a
                    ' second time with the same arguments.
                    If lastLinkProtected IsNot Nothing AndAlso lastLinkProtected.Element("Value").Element("Protected").Value = "true" Then
                        PDEntity.SetProtectiveDeviceDetails(pd, db, True, 0, fndProtected)
                    End If
                End If
            ElseIf pd.EntityType = PDEntity.PDEntiryType.ups Then
                db._kind = ElectricalOMCommon.element.ElementKind.UPS
                Try
                    ' The rating is treated as a current and turned into kVA. For example, if
                    ' get3PhVoltsFrom1Ph gave 400, a three-phase 20 A gives 20 × 400 × 1.732 /
                    ' 1000 = 13.86. A single-phase 20 A at a source phase voltage of 230 gives
                    ' 4.6.
                    Dim upskva As Double = CDbl(pd.x.Element("UpsLoadRatingCurrent").Value)

                    If db.type = ElectricalOMCommon.element.enumType.ThreePhase Then
                        db._UPS_KVA = Math.Round(upskva * ElectricalOMCommon.Electrical2OMeditionFunctions.get3PhVoltsFrom1Ph(db.VoltsThreePhase) * Math.Sqrt(3) / 1000, 2)

                    Else
                        db._UPS_KVA = Math.Round(upskva * PDActiveSourceVoltsPhase / 1000, 2)
                    End If
                    ' A computed zero falls back to 10. A parse failure skips this line and leaves
                    ' _UPS_KVA unchanged.
                    If db._UPS_KVA = 0 Then db._UPS_KVA = 10
                Catch ex As Exception

                End Try

            ElseIf pd.EntityType = PDEntity.PDEntiryType.InTx Then
                db._kind = ElectricalOMCommon.element.ElementKind.Transformer

                ' Each transformer value sits in its own Try, so a missing or unparsable element
                ' skips only that value. The cos φ is 1 / X/R, so an X/R of 4 gives 0.25.
                Try
                    If CDbl(pd.x.Element("InLineTransformerXr").Value) > 0 Then
                        db._TransformerCosf = 1 / CDbl(pd.x.Element("InLineTransformerXr").Value)
                    End If
                Catch ex As Exception

                End Try
                Try
                    If CDbl(pd.x.Element("SecondaryPhaseVoltage").Value) > 0 Then
                        db.TransformerVoltsPhase = CDbl(pd.x.Element("SecondaryPhaseVoltage").Value)
                    End If

                Catch ex As Exception

                End Try

                ' This must run before the impedance block, which divides by _TransformerKVA.
                Try
                    If CDbl(pd.x.Element("PowerRating").Value) > 0 Then
                        db._TransformerDetails = True
                        db._TransformerKVA = CDbl(pd.x.Element("PowerRating").Value)
                    End If

                Catch ex As Exception

                End Try
                Try
                    If CDbl(pd.x.Element("Impedance").Value) > 0 Then
                        db._TransformerZ_per = CDbl(pd.x.Element("Impedance").Value)
                        Dim voltspahse As Double = db.TransformerVoltsPhase
                        If db.type = ElectricalOMCommon.element.enumType.ThreePhase Then voltspahse = ElectricalOMCommon.Electrical2OMeditionFunctions.get3PhVoltsFrom1Ph(voltspahse)
                        ' Example: 400 V, 5% and 1000 kVA give 400 × 400 × 5 / (100000 × 1000) =
                        ' 0.008. With a phase voltage of 230, _TransformerIpf is then 230 / 0.008
                        ' / 1000 = 28.75.
                        Dim xxvoltsdividedbyzzk = voltspahse * voltspahse * db._TransformerZ_per / (10 ^ 5 * db._TransformerKVA)
                        db._TransformerIpf = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(db.TransformerVoltsPhase / xxvoltsdividedbyzzk / 1000, 2)
                    End If

                Catch ex As Exception

                End Try
                Try
                    If CDbl(pd.x.Element("InLineTransformerXr").Value) > 0 Then db._TransformerCosf = 1 / CDbl(pd.x.Element("InLineTransformerXr").Value)
                Catch ex As Exception

                End Try
            ElseIf pd.EntityType = PDEntity.PDEntiryType.ats Then
                db._kind = ElectricalOMCommon.element.ElementKind.ATS

            ElseIf pd.EntityType = PDEntity.PDEntiryType.jb Then
                If pd.IsMotorStarterWithCable Then
                    db._kind = ElectricalOMCommon.element.ElementKind.MotorStarter
                    ' The overload value is rounded up, so 12.3 becomes 13.
                    db._MotorStarterOverload = Math.Ceiling(pd.MotorStarterOverLoad)
                    db._HideConductor = pd.MotorStarterExcludeCable
                Else
                    db._kind = ElectricalOMCommon.element.ElementKind.jb
                End If
            ElseIf pd.EntityType = PDEntity.PDEntiryType.lcolumn Then
                db._kind = ElectricalOMCommon.element.ElementKind.jb
                db.StreetLight = True
                ' The lamp is built from the InternalLoad and InternalCable children as a
                ' lighting-load entity. It then goes through the same element setter, and its
                ' prefix and cable ID are derived from the board's.
                Dim lamp As New ElectricalOMCommon.element
                lamp.type = ElectricalOMCommon.element.enumType.SinglePhase
                lamp._useCPD = False
                Dim xle As XElement = pd.x.Element("InternalLoad")
                Dim PDEntity As New PDEntity
                PDEntity.x = xle
                Dim cablePDEntity As New PDEntity
                cablePDEntity.EntityType = PDEntity.PDEntiryType.cable
                cablePDEntity.x = pd.x.Element("InternalCable")

                PDEntity.EntityType = PDEntity.PDEntiryType.LightingLoad
                PDEntity.FCCable = cablePDEntity

                SetElementFromPDentity(lamp, PDEntity)
                lamp._PlanPrefix = db.PlanPrefix & " Load"
                lamp._CableID = db._CableID & " Load"
                ' Only the first lamp is stored for each board. Later calls for the same db keep
                ' that first lamp.
                If Not LC_Lamp.ContainsKey(db) Then
                    LC_Lamp.Add(db, lamp)
                End If
                If pd.x.Element("_pdc") IsNot Nothing Then
                    PDEntity.SetProtectiveDeviceDetails(pd, lamp, False, 0, False)
                End If
            End If
            ' Switchboards that are not treated as busbar-trunking tap-offs get a single way. When
            ' true, the call has already changed db.
            If Not PDEntity.IsTapoffBTS(pd, db) Then

                db._ways_value = 1
                If pd.EntityType = PDEntity.PDEntiryType.tapoff OrElse pd.EntityType = PDEntity.PDEntiryType.bTjoin Then db._kind = ElectricalOMCommon.element.ElementKind.jb
            End If


        Else
            If pd.EntityType = PDEntity.PDEntiryType.db Then
                db._ways_value = pd.DBWays
                ' A three-phase way gets three spares (Sienna, Black, Gray). So 4 ways produce 12
                ' nodes, with next_way 1 to 4, each appearing three times. A single-phase way gets
                ' one spare in the board's colour.
                For w = 0 To db._ways_value - 1
                    If db.type = ElectricalOMCommon.element.enumType.ThreePhase Then
                        Dim ss As New ElectricalOMCommon.spare
                        ss.__color = Color.Sienna
                        ss.next_way = w + 1
                        db.Nodes.Add(ss)
                        ss = New ElectricalOMCommon.spare
                        ss.__color = Color.Black
                        ss.next_way = w + 1
                        db.Nodes.Add(ss)
                        ss = New ElectricalOMCommon.spare
                        ss.__color = Color.Gray
                        ss.next_way = w + 1
                        db.Nodes.Add(ss)
                    Else
                        Dim ss As New ElectricalOMCommon.spare
                        ss.__color = db.Color
                        ss.next_way = w + 1
                        db.Nodes.Add(ss)
                    End If
                Next
            ElseIf pd.EntityType = PDEntity.PDEntiryType.cu Then
                ' A unit with several sections keeps its section count as the ways and gets no
                ' spares. A single-section unit uses the total ways instead, with one spare per
                ' way.
                db._ways_value = pd.CUSections
                If pd.CUSections = 1 Then
                    db._ways_value = pd.CUTotalWays
                    For w = 0 To db._ways_value - 1

                        Dim ss As New ElectricalOMCommon.spare
                        ss.__color = db.Color
                        ss.next_way = w + 1
                        db.Nodes.Add(ss)
                    Next
                End If
            End If

        End If


        ' The feeder types are flagged as busbar trunking whichever branch above ran.
        If pd.EntityType = PDEntity.PDEntiryType.bcentrefeeder Or pd.EntityType = PDEntity.PDEntiryType.bendfeeder Then

            db.BusBarTrunkingSystem = True
        End If

        ' This second call reapplies the busbar-trunking settings after the kind was set above.
        ' Only its changes to db matter here.
        If pd.EntityType = PDEntity.PDEntiryType.tapoff OrElse pd.EntityType = PDEntity.PDEntiryType.bTjoin Then
            PDEntity.IsTapoffBTS(pd, db)
        End If
    End Sub

    Public Sub SetFinalCircuitFromPDEntity(ByRef e As ElectricalOMCommon.element, pd As PDEntity)

    End Sub


    Partial Public Class PDEntity

        Public IsDummyBusbar As Boolean

        Public BusbarEffectiveParentDuetoTeeJoin As PDEntity

        ''' <summary>
        ''' These Shared dictionaries hold state common to all PDEntity instances for the whole
        ''' import.
        ''' </summary>
        Public Shared DicCableIDCode As Dictionary(Of String, Integer)

        Public Shared DicCableIDArray As Dictionary(Of String, ArrayList)

        Private Shared Property Rating As System.Xml.Linq.XAttribute
        Public TapOffDiversity As Double = 1
        Public Shared DicPDtoEOMPDId As Dictionary(Of String, String)

        Public Shared mapping_famelies As Dictionary(Of String, ArrayList)
        Public Shared afdd_devices As Dictionary(Of String, Boolean)
        Public DestinationWaysMap As Dictionary(Of PDEntity, Integer)
        Public DestinationPhaseMap As Dictionary(Of PDEntity, PDPhase)
        Public DestinationProtectionSettingsMap As Dictionary(Of PDEntity, XElement)

        Dim _x As XElement

        Public EntityType As PDEntiryType
        Dim _Id As String

        Dim _DestinationLinks As List(Of PDEntity)
        Dim _Source As List(Of PDEntity)
        ''' <summary>
        ''' There are two cases. In the first, the direct first source is not a busbar. In the
        ''' second, that source is a busbar whose own first source is not a busbar. When db is
        ''' given, a match renames db to "BTS" and marks it as busbar trunking with the conductor
        ''' hidden.
        ''' </summary>
        Public Shared Function IsTapoffBTS(pd As PDEntity, ByRef db As ElectricalOMCommon.db) As Boolean
            Try
                If pd.EntityType = PDEntiryType.tapoff OrElse pd.EntityType = PDEntiryType.bTjoin Then
                    'in this scenario check if source impedience is to be considered

                    If pd.Source.Count > 0 AndAlso pd.Source.Item(0).EntityType <> PDEntiryType.busbar Then
                        ' With db Nothing the function only answers True and changes nothing.
                        If db Is Nothing Then Return True
                        db._PlanPrefix = "BTS"
                        db._Description = ""
                        db.BusBarTrunkingSystem = True
                        db._HideConductor = True

                        db.VoltDropSetting = ElectricalOMCommon.element.EnumVoltDropSetting.Input
                        ' Exit Try skips the second case once the first has matched.
                        Exit Try

                    End If
                End If
                If pd.EntityType = PDEntiryType.tapoff OrElse pd.EntityType = PDEntiryType.bTjoin Then
                    'in this scenario check if source impedience is to be considered
                    If pd.Source.Count > 0 AndAlso pd.Source.Item(0).EntityType = PDEntiryType.busbar AndAlso pd.Source.Item(0).Source IsNot Nothing AndAlso pd.Source.Item(0).Source.Count > 0 AndAlso pd.Source.Item(0).Source.Item(0).EntityType <> PDEntiryType.busbar Then

                        If db Is Nothing Then Return True
                        db._PlanPrefix = "BTS"
                        db._Description = ""
                        db.BusBarTrunkingSystem = True
                        db._HideConductor = True
                        db.VoltDropSetting = ElectricalOMCommon.element.EnumVoltDropSetting.Input

                    End If
                End If
            Catch ex As Exception

            End Try
            ' The function returns db's flag, so it is also True when the flag was already set
            ' before the call. Discarded exceptions also fall through to here.
            If db Is Nothing Then Return False
            Return db.BusBarTrunkingSystem

        End Function

    End Class
End Module
