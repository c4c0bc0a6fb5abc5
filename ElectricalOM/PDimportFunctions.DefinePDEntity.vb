' Builds an in-memory graph of electrical distribution items from XML elements: each recognised
' element becomes a PDEntity stored under its Id, and the Ids it links to upstream and downstream
' are collected into two dictionaries of Id lists for later matching. Motor final circuits are
' split into separate entities for the board cable, the starter and the cable to the motor, and
' those pieces are wired to each other directly rather than through the Id dictionaries.
' Module-level counters for each item type are incremented as items are recognised, and supplies
' are also kept in SOURCEs. Internal loads and internal SPDs are handled by recursion, so one call
' can add several entities. Two small helpers update the wait form text and pick a diversity array
' by final-circuit category.
Imports ElectricalOMCommon.Data

Partial Module PDimportFunctions
    ''' <summary>
    ''' The dictionaries are only mutated here, never replaced, and callers share them across all
    ''' calls so links gathered now can be matched against entities defined later. Dictionary.Add
    ''' throws if an Id is already present, so each element Id must appear only once across the
    ''' whole import.
    ''' </summary>
    Public Sub DefinePDEntity(ByVal xc As XElement, ByRef PDEntities As Dictionary(Of String, PDEntity), ByRef ConnectionsDestination As Dictionary(Of String, List(Of String)), ByRef ConnectionsSource As Dictionary(Of String, List(Of String)))


        ' Value is the concatenated text of the whole EntityType element, so this matches only
        ' when that text is exactly Logo; logos become no entity and add no links.
        If xc.Element("EntityType").Value = "Logo" Then
            Exit Sub
        End If

        ' Elements without an Id cannot be keyed in PDEntities or referenced by links, so they are
        ' dropped before any counter changes.
        If xc.Element("Id") Is Nothing Then
            Exit Sub
        End If

        Dim Id As String = xc.Element("Id").Value
        ' The type name tested below comes from the EntityTypeEnum child, not from the EntityType
        ' text checked above.
        Dim EntityType As String = xc.Element("EntityType").Element("EntityTypeEnum").Value

        Dim PDEntity As New PDEntity

        ' Cleared only by the final Else; an unrecognised type leaves the dictionaries and
        ' counters untouched, and its internal loads are not visited.
        Dim NewEnity As Boolean = True

        ' Tests run in order and the first match wins; most are exact comparisons, but UPS,
        ' InLineTX, AutoTransferSwitch and Supply are substring tests, so a name containing UPS is
        ' classed as ups before the Supply test is reached.
        If EntityType = "Cable" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.cable
            PDCables += 1
        ElseIf EntityType = "Busbar" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.busbar
            PDBTSSections += 1
        ElseIf EntityType = "DistBoard" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.db
            PDDBs += 1
        ElseIf EntityType = "JunctionBox" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.jb
            PDJBs += 1
        ElseIf EntityType = "LightingColumn" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.lcolumn
            PDLCs += 1
        ElseIf EntityType = "ConsumerUnit" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.cu
            PDCUs += 1
        ElseIf EntityType = "SwitchBoard" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.swb
            PDSwtchBoards += 1
        ElseIf EntityType.Contains("UPS") Then
            PDEntity.EntityType = PDEntity.PDEntiryType.ups
            PDUPSs += 1
        ElseIf EntityType.Contains("InLineTX") Then
            PDEntity.EntityType = PDEntity.PDEntiryType.InTx
            InTxs += 1
        ElseIf EntityType.Contains("AutoTransferSwitch") Then
            PDEntity.EntityType = PDEntity.PDEntiryType.ats
            PDATSs += 1
        ElseIf EntityType.Contains("Supply") Then
            ' Supplies are also kept as raw XML under their Id; a repeated supply Id throws here,
            ' before the entity is added.
            SOURCEs.Add(Id, xc)
            PDEntity.EntityType = PDEntity.PDEntiryType.source
            PDSources += 1
        ElseIf EntityType = "MotorFinalCircuit" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.motor
            PDMotors += 1
        ElseIf EntityType = "LoadFinalCircuit" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.load
            PDLoads += 1
        ElseIf EntityType = "SurgeProtectiveDevice" OrElse EntityType = "InternalSpd" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.spd
            PDSPDs += 1
        ElseIf EntityType = "EndFeed" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.bendfeeder
            PDBTSEndFeedes += 1
        ElseIf EntityType = "TeeFeed" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.bTjoin
            PDBTSTeeFeedes += 1
        ElseIf EntityType = "CentreFeed" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.bcentrefeeder
            PDBTSCentreFeedes += 1
        ElseIf EntityType = "TapOff" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.tapoff

            ' If several diversities are listed, each overwrites the previous one, so the last
            ' entry's ManualDiversity is kept. Any exception while reading them is caught, so the
            ' tap-off is still counted and registered.
            Try
                If xc.Element("_diversitySettings") IsNot Nothing AndAlso xc.Element("_diversitySettings").Element("Diversities") IsNot Nothing Then
                    For Each xc1 In xc.Element("_diversitySettings").Element("Diversities").Elements
                        PDEntity.TapOffDiversity = xc1.Element("Value").Element("ManualDiversity").Value
                    Next
                End If
            Catch ex As Exception

            End Try

            PDTapOffs += 1
        ElseIf EntityType = "PFC" Then
            PDEntity.EntityType = PDEntity.PDEntiryType.pfc
            PDPFCs += 1
        Else
            NewEnity = False
        End If

        ' The entity is stored under the element's own Id before any splitting, so the item itself
        ' stays reachable by that Id even when the link collection below files links under another
        ' Id.
        If NewEnity Then
            PDEntity.x = xc
            PDEntity.Id = Id
            PDEntity.DestinationLinks = New List(Of PDEntity)
            PDEntity.Source = New List(Of PDEntity)
            PDEntities.Add(Id, PDEntity)
            ' BetweenBoardAndMotor splits the motor into a board cable, a starter modelled as a
            ' jb, and a starter-to-motor cable, chained board cable, starter, cable, motor through
            ' Source and DestinationLinks.
            If PDEntity.EntityType = PDEntity.PDEntiryType.motor AndAlso xc.Element("MotorStarterPosition").Value = "BetweenBoardAndMotor" Then
                Dim MotorStarterPositionEnum As String = xc.Element("MotorStarterPosition")
                Dim MotorStarterX As XElement = xc.Element("MotorStarter")
                Dim CableFromBoardX As XElement = xc.Element("CableFromBoard")
                Dim CableFromStarterX As XElement = xc.Element("CableFromStarter")

                ' When CableFromBoard has no children there is no board cable, so the starter
                ' element stands in for it; the Is comparisons below then skip storing the cable
                ' entity and reading its links.
                If CableFromBoardX.HasElements = False Then
                    CableFromBoardX = MotorStarterX
                End If

                Dim PDEntity1 As New PDEntity
                PDEntity1.x = CableFromBoardX
                PDEntity1.EntityType = PDEntity.PDEntiryType.cable
                PDEntity1.Id = CableFromBoardX.Element("Id").Value
                PDEntity1.Source = New List(Of PDEntity)
                ' PDEntity1 is stored only when a real board cable exists; otherwise it stays
                ' outside PDEntities and its Id equals the starter's Id.
                If CableFromBoardX Is MotorStarterX = False Then
                    PDEntities.Add(PDEntity1.Id, PDEntity1)
                End If


                Dim PDEntity2 As New PDEntity
                PDEntity2.x = MotorStarterX
                PDEntity2.EntityType = PDEntity.PDEntiryType.jb
                PDEntity2.IsMotorStarterWithCable = True
                ' This field points at the motor's XML rather than the starter's; in the AtBoard
                ' branch it is later overwritten with the starter element.
                PDEntity2.MotorStarterWithCableMotorStarterX = PDEntity.x

                ' The overload value is converted implicitly on assignment; unlike the AtBoard
                ' branch, no rating-based fallback is computed here.
                PDEntity2.MotorStarterOverLoad = PDEntity.x.Element("Motor").Element("MotorOverload").Value
                PDEntity2.MotorStarterExcludeCable = MotorStarterPositionEnum = "AtBoard"

                PDEntity2.Id = MotorStarterX.Element("Id").Value
                PDEntities.Add(PDEntity2.Id, PDEntity2)
                PDEntity2.Source = New List(Of PDEntity)
                If CableFromBoardX Is MotorStarterX = False Then
                    PDEntity2.Source.Add(PDEntity1)
                End If

                PDEntity1.DestinationLinks = New List(Of PDEntity)
                PDEntity1.DestinationLinks.Add(PDEntity2)

                If CableFromBoardX IsNot MotorStarterX Then
                    ' Upstream Ids of each split piece are recorded under that piece's own Id, and
                    ' only children named Link count.
                    Dim link As XElement = PDEntity1.x.Element("SourceLinks")
                    For Each xc1 In link.Elements
                        If xc1.Name = "Link" Then
                            If ConnectionsSource.ContainsKey(PDEntity1.Id) = False Then
                                ConnectionsSource.Add(PDEntity1.Id, New List(Of String))
                            End If
                            ConnectionsSource(PDEntity1.Id).Add(xc1.Element("Id").Value)
                        End If
                    Next
                End If
                Dim link1 As XElement = PDEntity2.x.Element("SourceLinks")
                For Each xc1 In link1.Elements
                    If xc1.Name = "Link" Then
                        If ConnectionsSource.ContainsKey(PDEntity2.Id) = False Then
                            ConnectionsSource.Add(PDEntity2.Id, New List(Of String))
                        End If
                        ConnectionsSource(PDEntity2.Id).Add(xc1.Element("Id").Value)
                    End If
                Next


                ' The starter-to-motor cable is always created in this branch; the motor gets it
                ' as FCCable and as the one entry in its Source list.
                Dim PDEntity3 As New PDEntity
                PDEntity3.x = CableFromStarterX
                PDEntity3.EntityType = PDEntity.PDEntiryType.cable
                PDEntity3.Id = CableFromStarterX.Element("Id").Value
                PDEntities.Add(PDEntity3.Id, PDEntity3)
                PDEntity3.DestinationLinks = New List(Of PDEntity)
                PDEntity3.DestinationLinks.Add(PDEntity)

                PDEntity3.Source = New List(Of PDEntity)
                PDEntity3.Source.Add(PDEntity2)
                PDEntity2.DestinationLinks = New List(Of PDEntity)
                PDEntity2.DestinationLinks.Add(PDEntity3)
                PDEntity.FCCable = PDEntity3
                PDEntity.Source.Add(PDEntity3)

                Dim link3 As XElement = PDEntity3.x.Element("SourceLinks")
                For Each xc1 In link3.Elements
                    If xc1.Name = "Link" Then
                        If ConnectionsSource.ContainsKey(PDEntity3.Id) = False Then
                            ConnectionsSource.Add(PDEntity3.Id, New List(Of String))
                        End If
                        ConnectionsSource(PDEntity3.Id).Add(xc1.Element("Id").Value)
                    End If
                Next

                PDEntity.MotorMotorStarter = PDEntity2

                ' From here on Id holds the board cable's Id (the starter's when there is no board
                ' cable) and xc holds the starter element, so the shared link code below reads the
                ' starter's XML but files the result under that Id.
                Id = PDEntity1.Id
                If MotorStarterX IsNot Nothing Then
                    xc = MotorStarterX
                    PDEntity1.IsMotorStarterWithCable = True
                    PDEntity1.MotorStarterWithCableMotorStarterX = MotorStarterX
                End If
            ElseIf PDEntity.EntityType = PDEntity.PDEntiryType.motor AndAlso xc.Element("MotorStarterPosition").Value = "AtBoard" Then
                Dim MotorStarterPositionEnum As String = xc.Element("MotorStarterPosition")
                Dim MotorStarterX As XElement = xc.Element("MotorStarter")
                Dim CableFromStarterX As XElement = xc.Element("CableFromStarter")

                Dim PDEntity2 As New PDEntity
                PDEntity2.x = MotorStarterX
                PDEntity2.EntityType = PDEntity.PDEntiryType.jb
                PDEntity2.IsMotorStarterWithCable = True
                PDEntity2.MotorStarterWithCableMotorStarterX = PDEntity.x

                PDEntity2.MotorStarterOverLoad = PDEntity.x.Element("Motor").Element("MotorOverload").Value
                ' With no overload given and a rating present, a per-phase current is estimated as
                ' 1000 times kW over phase volts times power factor times efficiency, an ABC
                ' motor's rating being split by three; 30 kW, 230 V, 0.85 and 0.9 give 10000 /
                ' 175.95 = 56.83. PDActiveSourceVoltsPhase must be set before this runs.
                If PDEntity2.MotorStarterOverLoad = 0 AndAlso PDEntity.x.Element("Motor").Element("Rating") IsNot Nothing Then
                    Dim RatingKW As Double = PDEntity.x.Element("Motor").Element("Rating")
                    Dim Efficiency As Double = PDEntity.x.Element("Motor").Element("Efficiency")
                    Dim PowerFactor As Double = PDEntity.x.Element("Motor").Element("PowerFactor")
                    If CStr(PDEntity.x.Element("Motor").Element("Phase")) = "ABC" Then
                        RatingKW = RatingKW / 3
                    End If
                    PDEntity2.MotorStarterOverLoad = Math.Round(1000 * RatingKW / (PDActiveSourceVoltsPhase * PowerFactor * Efficiency), 2)
                End If
                PDEntity2.MotorStarterExcludeCable = True

                PDEntity2.Id = MotorStarterX.Element("Id").Value
                PDEntities.Add(PDEntity2.Id, PDEntity2)
                PDEntity2.Source = New List(Of PDEntity)
                Dim link2 As XElement = PDEntity2.x.Element("SourceLinks")
                For Each xc1 In link2.Elements
                    If xc1.Name = "Link" Then
                        If ConnectionsSource.ContainsKey(PDEntity2.Id) = False Then
                            ConnectionsSource.Add(PDEntity2.Id, New List(Of String))
                        End If
                        ConnectionsSource(PDEntity2.Id).Add(xc1.Element("Id").Value)
                    End If
                Next

                Dim PDEntity3 As New PDEntity
                PDEntity3.x = CableFromStarterX
                PDEntity3.EntityType = PDEntity.PDEntiryType.cable
                PDEntity3.Id = CableFromStarterX.Element("Id").Value
                PDEntities.Add(PDEntity3.Id, PDEntity3)
                PDEntity3.DestinationLinks = New List(Of PDEntity)
                PDEntity3.DestinationLinks.Add(PDEntity)
                PDEntity3.MotorStarterExcludeCable = True

                ' Unlike the other motor branch, this cable gets no source entity here; its
                ' upstream Ids come only from the SourceLinks loop below.
                PDEntity3.Source = New List(Of PDEntity)
                PDEntity2.DestinationLinks = New List(Of PDEntity)
                PDEntity2.DestinationLinks.Add(PDEntity3)
                PDEntity.FCCable = PDEntity3
                PDEntity.Source.Add(PDEntity3)

                Dim link3 As XElement = PDEntity3.x.Element("SourceLinks")
                For Each xc1 In link3.Elements
                    If xc1.Name = "Link" Then
                        If ConnectionsSource.ContainsKey(PDEntity3.Id) = False Then
                            ConnectionsSource.Add(PDEntity3.Id, New List(Of String))
                        End If
                        ConnectionsSource(PDEntity3.Id).Add(xc1.Element("Id").Value)
                    End If
                Next

                PDEntity.MotorMotorStarter = PDEntity2

                ' Id now names the starter-to-motor cable while xc is still the motor element, so
                ' the motor's destination links are filed under that cable's Id.
                Id = PDEntity3.Id
                If MotorStarterX IsNot Nothing Then
                    PDEntity2.IsMotorStarterWithCable = True
                    PDEntity2.MotorStarterWithCableMotorStarterX = MotorStarterX
                End If
            ElseIf PDEntity.EntityType = PDEntity.PDEntiryType.motor Then

                Dim MotorStarterPositionEnum As String = xc.Element("MotorStarterPosition")
                Dim MotorStarter As XElement = Nothing

                Dim newPDEntiryType As New PDEntity
                ' AtMotor and None take the board cable directly and remember no starter.
                If MotorStarterPositionEnum = "AtMotor" OrElse MotorStarterPositionEnum = "None" Then
                    xc = xc.Element("CableFromBoard")
                    newPDEntiryType.EntityType = PDEntity.PDEntiryType.cable
                ElseIf xc.Element("MotorStarter") IsNot Nothing AndAlso xc.Element("CableFromBoard") IsNot Nothing AndAlso
                    xc.Element("CableFromBoard").HasElements = True Then
                    MotorStarter = xc.Element("MotorStarter")
                    xc = xc.Element("CableFromBoard")
                    newPDEntiryType.EntityType = PDEntity.PDEntiryType.cable
                ElseIf xc.Element("MotorStarter") IsNot Nothing AndAlso xc.Element("CableFromStarter") IsNot Nothing AndAlso
                    xc.Element("CableFromStarter").HasElements = True Then
                    xc = xc.Element("CableFromStarter")
                    newPDEntiryType.EntityType = PDEntity.PDEntiryType.cable
                Else
                    ' The starter itself is typed motor_starter only when neither cable element
                    ' qualifies.
                    MotorStarter = xc.Element("MotorStarter")
                    xc = xc.Element("MotorStarter")
                    newPDEntiryType.EntityType = PDEntity.PDEntiryType.motor_starter
                End If

                newPDEntiryType.x = xc
                newPDEntiryType.Id = newPDEntiryType.x.Element("Id").Value
                PDEntities.Add(newPDEntiryType.Id, newPDEntiryType)
                newPDEntiryType.DestinationLinks = New List(Of PDEntity)
                newPDEntiryType.DestinationLinks.Add(PDEntity)
                newPDEntiryType.Source = New List(Of PDEntity)
                Dim link2 As XElement = xc.Element("SourceLinks")
                For Each xc1 In link2.Elements
                    If xc1.Name = "Link" Then
                        If ConnectionsSource.ContainsKey(newPDEntiryType.Id) = False Then
                            ConnectionsSource.Add(newPDEntiryType.Id, New List(Of String))
                        End If
                        ConnectionsSource(newPDEntiryType.Id).Add(xc1.Element("Id").Value)
                    End If
                Next

                PDEntity.MotorMotorStarter = newPDEntiryType

                ' Link code below reads from whichever element was chosen, filed under its Id; if
                ' a starter was remembered, xc switches to the starter so that its links are the
                ' ones read.
                Id = newPDEntiryType.Id

                If MotorStarter IsNot Nothing Then
                    xc = MotorStarter
                    newPDEntiryType.IsMotorStarterWithCable = True
                    newPDEntiryType.MotorStarterWithCableMotorStarterX = MotorStarter
                End If

            ElseIf PDEntity.IsSPD Then

                Dim newPDEntiryType As New PDEntity
                newPDEntiryType.x = xc
                newPDEntiryType.EntityType = PDEntity.PDEntiryType.spd
                newPDEntiryType.Id = xc.Element("Id").Value
                newPDEntiryType.DestinationLinks = New List(Of PDEntity)
                newPDEntiryType.DestinationLinks.Add(PDEntity)
                newPDEntiryType.Source = New List(Of PDEntity)
                Dim link2 As XElement = xc.Element("SourceLinks")
                For Each xc1 In link2.Elements
                    If xc1.Name = "Link" AndAlso xc1.Element("EntityType").Element("EntityTypeEnum").Value.ToString = "Cable" Then
                        If ConnectionsSource.ContainsKey(newPDEntiryType.Id) = False Then
                            ConnectionsSource.Add(newPDEntiryType.Id, New List(Of String))
                        End If
                        ConnectionsSource(newPDEntiryType.Id).Add(xc1.Element("Id").Value)
                    End If
                Next
                PDEntity.FCCable = newPDEntiryType
                Id = newPDEntiryType.Id
            ElseIf PDEntity.IsFinalCircuit Then
                xc = xc.Element("Cable")
                Dim newPDEntiryType As New PDEntity
                newPDEntiryType.x = xc
                newPDEntiryType.EntityType = PDEntity.PDEntiryType.cable
                newPDEntiryType.Id = newPDEntiryType.x.Element("Id").Value
                PDEntities.Add(newPDEntiryType.Id, newPDEntiryType)
                newPDEntiryType.DestinationLinks = New List(Of PDEntity)
                newPDEntiryType.DestinationLinks.Add(PDEntity)
                newPDEntiryType.Source = New List(Of PDEntity)
                Dim link2 As XElement = xc.Element("SourceLinks")
                For Each xc1 In link2.Elements
                    If xc1.Name = "Link" Then
                        If ConnectionsSource.ContainsKey(newPDEntiryType.Id) = False Then
                            ConnectionsSource.Add(newPDEntiryType.Id, New List(Of String))
                        End If
                        ConnectionsSource(newPDEntiryType.Id).Add(xc1.Element("Id").Value)
                    End If
                Next
                PDEntity.FCCable = newPDEntiryType
                Id = newPDEntiryType.Id
            End If

            ' Destination Ids are gathered under Id, which by now may name a split-off cable or
            ' starter rather than the element itself; a missing DestinationLinks element adds
            ' nothing.
            Dim linkDestination As XElement = xc.Element("DestinationLinks")
            If linkDestination IsNot Nothing Then
                For Each xc2 In linkDestination.Elements
                    If xc2.Name = "Link" Then
                        If ConnectionsDestination.ContainsKey(Id) = False Then
                            ConnectionsDestination.Add(Id, New List(Of String))
                        End If
                        ConnectionsDestination(Id).Add(xc2.Element("Id").Value)
                    End If
                Next
            End If

            ' Final circuits and SPDs are skipped because their source links were gathered above
            ' for their cable or SPD entity; for every other item SourceLinks must be present.
            If PDEntity.IsFinalCircuit = False AndAlso PDEntity.IsSPD = False Then
                Dim linkSource As XElement = xc.Element("SourceLinks")
                For Each xc1 In linkSource.Elements
                    If xc1.Name = "Link" Then
                        If ConnectionsSource.ContainsKey(Id) = False Then
                            ConnectionsSource.Add(Id, New List(Of String))
                        End If
                        ConnectionsSource(Id).Add(xc1.Element("Id").Value)
                    End If
                Next
            End If

            ' Recursion uses PDEntity.x, the original element, because xc may have been switched
            ' to a child above; each internal load goes through the full classification again.
            If PDEntity.x.Element("InternalLoads") IsNot Nothing Then
                For Each xc3 In PDEntity.x.Element("InternalLoads").Elements
                    DefinePDEntity(xc3, PDEntities, ConnectionsDestination, ConnectionsSource)
                Next
            End If

            ' Each internal SPD contributes two definitions, its cable and then its device, by
            ' separate recursive calls.
            If PDEntity.x.Element("InternalSpds") IsNot Nothing Then
                For Each xc3 In PDEntity.x.Element("InternalSpds").Elements
                    DefinePDEntity(xc3.Element("Cable"), PDEntities, ConnectionsDestination, ConnectionsSource)
                    DefinePDEntity(xc3.Element("SurgeProtectiveDevice"), PDEntities, ConnectionsDestination, ConnectionsSource)
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Calls made while no wait form is shown do nothing, so import code can call this whatever the
    ''' splash state.
    ''' </summary>
    Public Sub SetWaitFormText(ByVal txt As String)
        If _MainForm.SplashScreenManager1.IsSplashFormVisible = True Then
            _MainForm.SplashScreenManager1.SetWaitFormDescription(txt)
        End If
    End Sub

    ''' <summary>
    ''' Maps a diversity category to the text key used in divs; check selects the street-lighting
    ''' and lift-motor variants of two categories.
    ''' </summary>
    Public Function pfdivs(divs As Dictionary(Of String, Double()), typeEl As FinalCircuits.FinalCircuitType.EnumDiversityCategories, check As Boolean) As Double()

        Dim dvctegory As String
        ' For example, Lighting gives Lighting, or Street Lighting when check is True; LiftMotors
        ' gives Motors, or Lift Motors when check is True.
        If typeEl = FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
            dvctegory = "Lighting"
            If check Then
                dvctegory = "Street Lighting"
            End If
        ElseIf typeEl = FinalCircuits.FinalCircuitType.EnumDiversityCategories.HeatingAndPower Then
            dvctegory = "Heating and Power"
        ElseIf typeEl = FinalCircuits.FinalCircuitType.EnumDiversityCategories.CookingAppliance Then
            dvctegory = "Cooking appliance"
        ElseIf typeEl = FinalCircuits.FinalCircuitType.EnumDiversityCategories.CookingApplianceWithSocket Then
            dvctegory = "Cooking appliance with socket"
        ElseIf typeEl = FinalCircuits.FinalCircuitType.EnumDiversityCategories.LiftMotors Then
            dvctegory = "Motors"
            If check Then
                dvctegory = "Lift Motors"
            End If
        ElseIf typeEl = FinalCircuits.FinalCircuitType.EnumDiversityCategories.WaterHeatersInstantaneous Then
            dvctegory = "Instantaneous water heaters"
        ElseIf typeEl = FinalCircuits.FinalCircuitType.EnumDiversityCategories.WaterHeatersThermostaticallyControlled Then
            dvctegory = "Thermostatically controlled water heaters"
        ElseIf typeEl = FinalCircuits.FinalCircuitType.EnumDiversityCategories.FloorWarmingInstallations Then
            dvctegory = "Floor warming installations"
        ElseIf typeEl = FinalCircuits.FinalCircuitType.EnumDiversityCategories.StorageSpaceHeaters Then
            dvctegory = "Storage space heaters"
        ElseIf typeEl = FinalCircuits.FinalCircuitType.EnumDiversityCategories.OtherFinalCircuits Then
            dvctegory = "General"
        Else
            ' Any category not listed above falls back to this key.
            dvctegory = "Standard final circuits"
        End If

        ' Returns Nothing when the key is absent, so callers must test the result before indexing
        ' it.
        If divs.ContainsKey(dvctegory) Then
            Return divs(dvctegory)
        Else
            Return Nothing
        End If

    End Function

End Module
