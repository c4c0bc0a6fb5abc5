' Builds the cable designation text for one circuit element and stores it in
' element._CableSymbolization, as a core count, conductor size and earth part.
' setCableSymbolization first derives flags from the element and from its entry in cables: a motor
' triangle flag, PhaseType, the parallel prefixes ps and pc, and the carrier word. It then picks a
' branch by the exact CPC_Installation text and, inside that branch, by phase setting and by
' whether cable_core is 0. A chain keyed on CableActualCode or on cable flags then replaces or
' edits that text, and its Else adjusts core counts. Last, for the US standard value, sizes are
' swapped for labels from mm2toAWG.
#Region "Imports"

Imports ElectricalOMCommon.Tree.TreeNode
Imports System.Text.RegularExpressions

#End Region

Partial Public Module Electrical2OMeditionFunctions

    ''' <summary>
    ''' The result is written into element._CableSymbolization and nothing is returned. element is
    ''' ByRef, but the code only reads and sets its members and never assigns a new object to it.
    ''' ForLangFix only decides whether FixCPCLang runs before the installation branches. PhaseType
    ''' is used as passed for non-DB elements, but a DB element overwrites it from its own
    ''' PhaseType. MotorStarterCoresOrCables changes core counts only when it equals 3. It is read
    ''' only by the busbar branch, where a value of zero or less adds nothing.
    ''' </summary>
    Sub setCableSymbolization(ByRef element As element, Optional ByVal ForLangFix As Boolean = False, Optional ByVal MotorStarterCoresOrCables As Integer = 0, _
                               Optional ByVal PhaseType As Integer = 0, Optional ByVal It As Double = -1)

        ' Starts False and is set True by either test below, and nothing resets it. When True,
        ' most branches leave out the earth part after the phase cores, several pick a smaller W,
        ' and the parallel CPC cores step near the end is skipped. Example: _UseELVCPC False with
        ' VoltsEarth 50 and MinVoltsForEarth() returning 50 sets it, because the test is less than
        ' or equal.
        Dim is_L1_to_N_XLPE As Boolean
        If Not element._UseELVCPC AndAlso element.VoltsEarth <= element.MinVoltsForEarth() Then is_L1_to_N_XLPE = True
        If element._Class2 OrElse element.EFViaPh OrElse element.ComNE Then is_L1_to_N_XLPE = True
        ' Both flags come from the entry that cables holds for element.cable, and the lookup
        ' result is used directly, so that entry must exist. vfd_cable leads to the VFD text near
        ' the end and mining_cable_4c leads to the mining text. Neither flag affects the
        ' installation branches.
        Dim cable_has_vfd_key As Boolean = cables.Item(element.cable).ContainsKey("vfd_cable")

        Dim cable_has_four_core_in_mining_cable_4c As Boolean = cables.Item(element.cable).ContainsKey("mining_cable_4c")

        Dim ps As String = "" ' Parallel Cable
        Dim pc As String = "1x" 'Parallel cpc
        ' The HasArmourN path uses this default as is when cable_core is 0. The branches below set
        ' W before they read it.
        Dim W As String = "1Cx"


        Dim is_3Px230V_motor_triangle As Boolean = False
        ' AndAlso binds tighter than OrElse in VB, so this reads: element is a db, and either
        ' (IsSplitPhase and not IsTransformer) or CableAs3W. A split-phase transformer therefore
        ' counts only when CableAs3W is set. The flag moves a db out of the two-conductor DP case,
        ' and for a DB it forces PhaseType to 1.
        Dim isSplitPhase As Boolean = TypeOf element Is db AndAlso (DirectCast(element, db).IsSplitPhase AndAlso Not DirectCast(element, db).IsTransformer OrElse DirectCast(element, db).CableAs3W)

        ' Sets is_3Px230V_motor_triangle and, for DBs, PhaseType. Other node types keep the False
        ' flag and the caller's PhaseType. When the flag is True, the counts below mostly double
        ' the cable, for example 3Cx becomes 2x3Cx and 3x1Cx becomes 6x1Cx.
        Select Case element.TreeNodeType

            Case EnumTreeNodeType.FC

                ' TypeElement is checked first because the flag test reads TypeElement.IsMotor.
                ' With no TypeElement the flag stays False.
                If Not element.TypeElement Is Nothing Then

                    ' All four tests must hold: a final circuit, a motor TypeElement, MotorType
                    ' exactly equal to "Star Delta", and MotorStarDeltaPosition 0. Any other
                    ' position or spelling leaves the flag False.
                    If element.type = enumType.typeFinalCircuit AndAlso element.TypeElement.IsMotor AndAlso element.MotorType = "Star Delta" AndAlso element.MotorStarDeltaPosition = 0 Then is_3Px230V_motor_triangle = True

                End If

            Case EnumTreeNodeType.DB

                ' The implicit conversion relies on a DB node being a db object. The caller's
                ' PhaseType is replaced here, so a value passed for a DB has no effect.
                Dim d As db = element
                PhaseType = d.PhaseType

                ' A split-phase DB is treated as PhaseType 1. In the general branches below this
                ' picks the smaller count of each pair, for example 3Cx instead of 4Cx with a
                ' separate conductor, or 4Cx instead of 5Cx with an integral one.
                If isSplitPhase Then PhaseType = 1

                If Not d.ActualThis Is Nothing Then

                    ' ActualThis is cast to db, so when it is set it must hold a db. The motor
                    ' flag is copied from IsMotorDeltaConnection only when
                    ' IsPossibleMotorConnection is True. Otherwise it stays False.
                    Dim this = DirectCast(d.ActualThis, db)
                    If this.IsPossibleMotorConnection Then is_3Px230V_motor_triangle = this.IsMotorDeltaConnection

                End If

        End Select

        ' ps prefixes the phase cores and pc prefixes the separate earth size. With
        ' useParallelCables, ring 1 and ParallelCables 3, ps is "3x" and pc is "1x". With
        ' useParallelCables, ring 4 and ParallelCables 2, ps is "4x" and pc is "2x". Ring 4
        ' without parallels gives "2x" for both. Any other ring value, or ring 1 without
        ' parallels, leaves ps empty and pc "1x".
        If element.useParallelCables And element.ring = 1 Then
            ps = element.ParallelCables & "x"
        ElseIf element.useParallelCables And element.ring = 4 Then
            ps = element.ParallelCables * 2 & "x"
            pc = "2x"
        ElseIf element.ring = 4 Then
            ps = "2x"
            pc = "2x"
        End If

        ' This path returns before the CPC_Installation branches, the code chain and the core
        ' adjustments, so none of them change the text. cable_core 0 gives ps, then "1Cx", then
        ' the size text from getS1ForCableSymbolization. Any other cable_core gives ps, "3Cx" and
        ' that text. No earth part is added.
        If element.HasArmourN Then 'something like NAHKBA-J 3x70+35/25mm2 
            If element.cable_core = 0 Then
                element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
            Else
                element._CableSymbolization = ps & "3Cx" & element.getS1ForCableSymbolization()
            End If
            Return
        End If

        ' The count is put in front of the pc found above. ParallelCPC 2 turns "1x" into "2x1x",
        ' and with ring 4 it turns "2x" into "2x2x". The result is printed before s2 in the
        ' separate-earth forms, as in " + 2x1x" followed by s2 and "mm² E". The HasArmourN path
        ' above does not use pc.
        If element.UseParallelCPC Then pc = element.ParallelCPC & "x" & pc

        Dim cpcCarrier As String = ""
        Dim IsArmour As Boolean = False
        Dim IsArmourNear As Boolean = False
        Dim IsArmourSeperateCore As Boolean = False
        Dim IsArmourWithCore As Boolean = False
        Dim IsSheath As Boolean = False
        Dim IsSheathWithCore As Boolean = False
        Dim IsSheathSeperateCore As Boolean = False
        Dim onlyCpcDefault As Boolean = False
        ' This is the same entry that was read for the two flags above, here cast to Hashtable, so
        ' the entry must be of that type.
        Dim cableEntry = DirectCast(cables.Item(element.cable), Hashtable)

        ' onlyCpcDefault is True only when the entry has a cpc_default key whose value equals
        ' True. A missing key leaves it False. Below, it selects the "2C+E " core text when
        ' is_L1_to_N_XLPE is False. In the integral DP case it also selects the "+ E size cable
        ' core" wording.
        If cableEntry.ContainsKey("cpc_default") AndAlso cableEntry.Item("cpc_default") = True Then
            onlyCpcDefault = True
        End If

        ' CPC_Installation is matched against exact English and Greek option texts, so case,
        ' spelling and spacing must match. At most one flag is set. Any other text leaves all
        ' seven flags False and cpcCarrier empty.
        If element.CPC_Installation = "Cable armour" OrElse element.CPC_Installation = "Θωράκιση καλωδίου" Then
            IsArmour = True
        ElseIf element.CPC_Installation = "Cable armour, core and separate conductor" OrElse element.CPC_Installation = "Χωριστά από το καλώδιο, μέσα στο καλώδιο και θωράκιση καλωδίου" Then
            IsArmourSeperateCore = True
        ElseIf element.CPC_Installation = "Cable armour and separate conductor" OrElse element.CPC_Installation = "Χωριστά από το καλώδιο και Θωράκιση καλωδίου" Then
            IsArmourNear = True
        ElseIf element.CPC_Installation = "Cable armour and integral conductor" OrElse element.CPC_Installation = "Μέσα στο καλώδιο και Θωράκιση καλωδίου" Then
            IsArmourWithCore = True
        ElseIf element.CPC_Installation = "Cable sheath" OrElse element.CPC_Installation = "Περίβλημα καλωδίου" Then
            IsSheath = True
        ElseIf element.CPC_Installation = "Cable sheath and separate conductor" OrElse element.CPC_Installation = "Χωριστά από το καλώδιο και Περίβλημα καλωδίου" Then
            IsSheathSeperateCore = True
        ElseIf element.CPC_Installation = "Cable sheath and integral conductor" OrElse element.CPC_Installation = "Μέσα στο καλώδιο και Περίβλημα καλωδίου" Then
            IsSheathWithCore = True
        End If

        ' lang is compared with "_en" exactly, and any other value gives the Greek carrier word.
        ' cpcCarrier stays empty when no armour or sheath flag is set. The armour and sheath
        ' branches below print it inside "E(...)".
        If IsArmourSeperateCore OrElse IsArmourNear OrElse IsArmourWithCore OrElse IsArmour Then
            If lang = "_en" Then
                cpcCarrier = "armour"
            Else
                cpcCarrier = "θωράκιση"
            End If
        ElseIf IsSheath OrElse IsSheathSeperateCore OrElse IsSheathWithCore Then
            If lang = "_en" Then
                cpcCarrier = "sheath"
            Else
                cpcCarrier = "περίβλημα"
            End If
        End If

        ' This runs after the flag block and cpcCarrier have read CPC_Installation, and before the branch
        ' tests below read it again. Anything FixCPCLang changes on element is seen only by those
        ' later tests, so keep this order when editing.
        If ForLangFix Then FixCPCLang(element)

        'generate Cable Symbolization
        If element.CPC_Installation = "Separate conductor" OrElse element.CPC_Installation = "Χωριστά από το καλώδιο" Then
            ' Each installation branch repeats a three-way split. First, a generic element that is
            ' not split phase, or a final-circuit FC node whose setting is DP, gets two-conductor
            ' forms. Second, a non-DB node whose setting is TP gets three-conductor forms; in this
            ' branch that case reads neither PhaseType nor MotorStarterCoresOrCables. Third,
            ' everything else, DBs included, picks a count by the motor triangle flag, then
            ' MotorStarterCoresOrCables = 3, then PhaseType. A non-DB node that reaches the second
            ' test needs a TypeElement.
            If (element.type = enumType.typeGeneric AndAlso Not isSplitPhase) OrElse (element.type = enumType.typeFinalCircuit AndAlso element.TreeNodeType = EnumTreeNodeType.FC AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP) Then
                ' cable_core 0 prints two single cores. With ps empty, s2 6 and is_L1_to_N_XLPE
                ' False, the text is "2x1Cx", the size text, then " + 1x6mm² E". With
                ' is_L1_to_N_XLPE True the " + ... E" part is left off.
                If element.cable_core = 0 Then
                    W = "1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                    End If
                Else
                    ' onlyCpcDefault <> False is the same as onlyCpcDefault. When it is True and
                    ' is_L1_to_N_XLPE is False, W is "2C+E " and the separate earth is still
                    ' appended, giving "2C+E ", the size text and " + 1x6mm² E" for s2 6.
                    ' Otherwise W is "2Cx".
                    If Not is_L1_to_N_XLPE AndAlso onlyCpcDefault <> False Then
                        W = "2C+E "
                    Else
                        W = "2Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                    End If
                End If
            ElseIf element.TreeNodeType <> EnumTreeNodeType.DB AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP Then
                If element.cable_core = 0 Then
                    ' The triangle flag doubles the single cores to 6x1Cx. Below, the multi-core
                    ' form doubles to 2x3Cx in the same way.
                    If is_3Px230V_motor_triangle Then W = "6x1Cx" Else W = "3x1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                    End If
                Else
                    If is_3Px230V_motor_triangle Then W = "2x3Cx" Else W = "3Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                    End If
                End If
            Else
                If element.cable_core = 0 Then
                    ' The order of the tests matters. The triangle flag wins over
                    ' MotorStarterCoresOrCables = 3, which wins over PhaseType. Example: triangle
                    ' False, MotorStarterCoresOrCables 0 and PhaseType 0 give "4x1Cx", while the
                    ' same input with MotorStarterCoresOrCables 3 gives "3x1Cx" whatever PhaseType
                    ' is. With the triangle flag, PhaseType 0 gives 7x1Cx and other values give
                    ' 6x1Cx.
                    If is_3Px230V_motor_triangle Then
                        If PhaseType = 0 Then W = "7x1Cx" Else W = "6x1Cx"

                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "3x1Cx"
                    ElseIf PhaseType = 0 Then
                        W = "4x1Cx"
                        ' UseChangedNeutral removes one core only in this PhaseType 0 single-core
                        ' case, giving "3x1Cx". The multi-core form below stays "4Cx" whatever
                        ' UseChangedNeutral is.
                        If (element.UseChangedNeutral) Then
                            W = "3x1Cx"
                        End If
                    Else ' Phase Type =1
                        W = "3x1Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                    End If
                Else
                    ' This is the multi-core counterpart. The triangle flag gives two cables:
                    ' "2x4Cx" for PhaseType 0 and "2x3Cx" otherwise. MotorStarterCoresOrCables 3,
                    ' or a PhaseType other than 0, gives "3Cx", and PhaseType 0 gives "4Cx".
                    If is_3Px230V_motor_triangle Then
                        If PhaseType = 0 Then W = "2x4Cx" Else W = "2x3Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "3Cx"
                    ElseIf PhaseType = 0 Then
                        W = "4Cx"
                    Else ' Phase Type =1
                        W = "3Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                    End If
                End If
            End If
        ElseIf element.CPC_Installation = "Integral conductor" OrElse element.CPC_Installation = "Μέσα στο καλώδιο" Then
            ' With an integral conductor, the counts here are mostly one core higher than in the
            ' separate-conductor branch, for example 4x1Cx instead of 3x1Cx for TP. The earth is
            ' printed as "(E cable core)" with no size, except where onlyCpcDefault chooses the "+
            ' E size" wording.
            If (element.type = enumType.typeGeneric AndAlso Not isSplitPhase) OrElse (element.type = enumType.typeFinalCircuit AndAlso element.TreeNodeType = EnumTreeNodeType.FC AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If element.cable_core = 0 Then
                    W = "1Cx"
                    If lang = "_en" Then
                        ' When cable_core is 0, this case prints "3x1Cx" and the "(E cable core)"
                        ' note whatever is_L1_to_N_XLPE is, unlike the multi-core case below.
                        element._CableSymbolization = ps & "3x" & W & element.getS1ForCableSymbolization() & " (E cable core)"
                    Else
                        element._CableSymbolization = ps & "3x" & W & element.getS1ForCableSymbolization() & " (E στο καλώδιο)"
                    End If
                Else
                    ' The tests run in this order. onlyCpcDefault with is_L1_to_N_XLPE False gives
                    ' "2C+E ". Otherwise, is_L1_to_N_XLPE or EFViaPh gives "2Cx", one core fewer.
                    ' Otherwise the result is "3Cx".
                    If Not is_L1_to_N_XLPE AndAlso onlyCpcDefault <> False Then
                        W = "2C+E "
                    ElseIf is_L1_to_N_XLPE OrElse element.EFViaPh Then
                        W = "2Cx"
                    Else
                        W = "3Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        ' With onlyCpcDefault, the earth size is printed: s2 4 gives " + E 4mm²
                        ' cable core". Without it, only " (E cable core)" is added. The Greek
                        ' wording differs only in the words after the size.
                        If onlyCpcDefault Then
                            If lang = "_en" Then
                                element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E " & element.s2 & "mm² cable core"
                            Else
                                element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E " & element.s2 & "mm² στο καλώδιο"
                            End If
                        Else
                            If lang = "_en" Then
                                element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " (E cable core)"
                            Else
                                element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " (E στο καλώδιο)"
                            End If
                        End If
                    End If
                End If
            ElseIf element.TreeNodeType <> EnumTreeNodeType.DB AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP Then
                If element.cable_core = 0 Then
                    ' The TP single-core form is 4x1Cx, or 7x1Cx with the triangle flag. It is
                    ' followed by "(E cable core)" unless is_L1_to_N_XLPE is True.
                    If is_3Px230V_motor_triangle Then W = "7x1Cx" Else W = "4x1Cx"

                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " (E cable core)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " (E στο καλώδιο)"
                        End If
                    End If
                Else
                    ' Both sides give 4Cx for PhaseType 0 and 3Cx otherwise. is_L1_to_N_XLPE or
                    ' EFViaPh only changes the triangle case, which is then 2x3Cx for every
                    ' PhaseType instead of 2x4Cx for PhaseType 0.
                    If is_L1_to_N_XLPE OrElse element.EFViaPh Then
                        If is_3Px230V_motor_triangle Then
                            W = "2x3Cx"
                        ElseIf PhaseType = 0 Then
                            W = "4Cx"
                        Else
                            W = "3Cx"
                        End If
                    Else
                        If is_3Px230V_motor_triangle Then
                            If PhaseType = 0 Then W = "2x4Cx" Else W = "2x3Cx"
                        ElseIf PhaseType = 0 Then
                            W = "4Cx"
                        Else
                            W = "3Cx"
                        End If
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " (E cable core)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " (E στο καλώδιο)"
                        End If
                    End If
                End If
            Else
                ' General single-core counts with an integral conductor: the triangle flag gives
                ' 8x1Cx, MotorStarterCoresOrCables 3 gives 4x1Cx, PhaseType 0 gives 5x1Cx, and any
                ' other value gives 4x1Cx. UseChangedNeutral is not read here.
                If element.cable_core = 0 Then
                    If is_3Px230V_motor_triangle Then
                        W = "8x1Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "4x1Cx"
                    ElseIf PhaseType = 0 Then
                        W = "5x1Cx"
                    Else ' Phase Type =1 
                        W = "4x1Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " (E cable core)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " (E στο καλώδιο)"
                        End If
                    End If
                Else
                    ' With is_L1_to_N_XLPE or EFViaPh, the triangle flag gives 2x3Cx,
                    ' MotorStarterCoresOrCables 3 gives 3Cx, PhaseType 0 gives 4Cx and any other
                    ' value gives 3Cx.
                    If is_L1_to_N_XLPE OrElse element.EFViaPh Then
                        If is_3Px230V_motor_triangle Then
                            W = "2x3Cx"
                        ElseIf MotorStarterCoresOrCables = 3 Then
                            W = "3Cx"
                        ElseIf PhaseType = 0 Then
                            W = "4Cx"
                        Else
                            W = "3Cx"
                        End If
                    Else
                        ' Without those flags, one core is mostly added. The triangle flag gives
                        ' 2x4Cx for PhaseType 0 and 2x3Cx otherwise, MotorStarterCoresOrCables 3
                        ' gives 4Cx, PhaseType 0 gives 5Cx and any other value gives 4Cx. Example:
                        ' PhaseType 0 with no motor settings gives "5Cx", the size text and " (E
                        ' cable core)".
                        If is_3Px230V_motor_triangle Then
                            If PhaseType = 0 Then W = "2x4Cx" Else W = "2x3Cx"
                        ElseIf MotorStarterCoresOrCables = 3 Then
                            W = "4Cx"
                        ElseIf PhaseType = 0 Then
                            W = "5Cx"
                        Else
                            W = "4Cx"
                        End If
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " (E cable core)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " (E στο καλώδιο)"
                        End If
                    End If
                End If
            End If
        ElseIf element.CPC_Installation = "Integral conductor and a separate conductor" OrElse element.CPC_Installation = "Μέσα στο καλώδιο και χωριστά από το καλώδιο" Then
            ' This DP case sets W without reading cable_core, so single-core circuits also get
            ' "2C+E ", "2Cx" or "3Cx" here.
            If (element.type = enumType.typeGeneric AndAlso Not isSplitPhase) OrElse (element.type = enumType.typeFinalCircuit AndAlso element.TreeNodeType = EnumTreeNodeType.FC AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If Not is_L1_to_N_XLPE AndAlso onlyCpcDefault <> False Then
                    W = "2C+E "
                ElseIf is_L1_to_N_XLPE OrElse element.EFViaPh Then
                    W = "2Cx"
                Else
                    W = "3Cx"
                End If

                ' When is_L1_to_N_XLPE is False, the separate earth is appended with pc and s2.
                ' The four assignments below build the same text for each combination of
                ' onlyCpcDefault and lang.
                If is_L1_to_N_XLPE Then
                    element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                Else
                    If onlyCpcDefault Then
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                        End If
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                        End If
                    End If
                End If
            ElseIf element.TreeNodeType <> EnumTreeNodeType.DB AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP Then
                ' The TP single-core form is 4x1Cx, or 7x1Cx with the triangle flag, with a sized
                ' separate earth. Example: ps "2x", pc "1x" and s2 10 give "2x4x1Cx", the size
                ' text and " + 1x10mm² E".
                If element.cable_core = 0 Then
                    If is_3Px230V_motor_triangle Then W = "7x1Cx" Else W = "4x1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                        End If
                    End If
                Else
                    If is_L1_to_N_XLPE OrElse element.EFViaPh Then
                        If is_3Px230V_motor_triangle Then
                            W = "2x3Cx"
                        ElseIf PhaseType = 0 Then
                            W = "4Cx"
                        Else
                            W = "3Cx"
                        End If
                    Else
                        If is_3Px230V_motor_triangle Then
                            If PhaseType = 0 Then W = "2x4Cx" Else W = "2x3Cx"
                        ElseIf PhaseType = 0 Then
                            W = "4Cx"
                        Else
                            W = "3Cx"
                        End If
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                        End If
                    End If
                End If
            Else
                ' General counts match the integral-only branch: 8x1Cx, 4x1Cx, 5x1Cx or 4x1Cx.
                ' Here they are followed by " + " pc s2 "mm² E" instead of the "(E cable core)"
                ' note.
                If element.cable_core = 0 Then
                    If is_3Px230V_motor_triangle Then
                        W = "8x1Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "4x1Cx"
                    ElseIf PhaseType = 0 Then
                        W = "5x1Cx"
                    Else 'Phase Type
                        W = "4x1Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                        End If
                    End If
                Else
                    If is_L1_to_N_XLPE OrElse element.EFViaPh Then
                        If is_3Px230V_motor_triangle Then
                            W = "2x3Cx"
                        ElseIf MotorStarterCoresOrCables = 3 Then
                            W = "3Cx"
                        ElseIf PhaseType = 0 Then
                            W = "4Cx"
                        Else
                            W = "3Cx"
                        End If
                    Else
                        If is_3Px230V_motor_triangle Then
                            ' In this branch the triangle flag gives "2x4Cx" whatever PhaseType
                            ' is. In the integral-only branch it depends on PhaseType.
                            W = "2x4Cx"
                        ElseIf MotorStarterCoresOrCables = 3 Then
                            W = "4Cx"
                        ElseIf PhaseType = 0 Then
                            W = "5Cx"
                        Else
                            W = "4Cx"
                        End If
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E"
                        End If
                    End If
                End If
            End If
        ElseIf IsArmour OrElse IsSheath OrElse element.CPC_Installation = "Cable armour" OrElse element.CPC_Installation = "Cable sheath" OrElse element.CPC_Installation = "Θωράκιση καλωδίου" OrElse element.CPC_Installation = "Περίβλημα καλωδίου" Then
            ' The armour or sheath is the earth, so no earth size is printed, only "E(" plus the
            ' cpcCarrier word, such as "E(armour)".
            If (element.type = enumType.typeGeneric AndAlso Not isSplitPhase) OrElse (element.type = enumType.typeFinalCircuit AndAlso element.TreeNodeType = EnumTreeNodeType.FC AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP) Then
                ' In the DP case, one-core cables give ps, "2x1Cx", the size text and " +
                ' E(armour)" in English. Multi-core cables give "2Cx" with the same suffix. No pc
                ' or s2 is printed.
                If element.cable_core = 0 Then
                    W = "1Cx"
                    If element.HasArmourN Then
                        If is_L1_to_N_XLPE Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & cpcCarrier & ")"
                        End If
                    Else
                        If is_L1_to_N_XLPE Then
                            element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization()
                        Else
                            element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization() & " + E(" & cpcCarrier & ")"
                        End If
                    End If
                Else
                    W = "2Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & cpcCarrier & ")"
                    End If
                End If
            ElseIf element.TreeNodeType <> EnumTreeNodeType.DB AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP Then
                If element.cable_core = 0 Then
                    ' In the TP case, single cores are 3x1Cx, or 6x1Cx with the triangle flag, and
                    ' multi-core is 3Cx, or 2x3Cx with the triangle flag. Each is followed by " +
                    ' E(" cpcCarrier ")" unless is_L1_to_N_XLPE is True.
                    If is_3Px230V_motor_triangle Then W = "6x1Cx" Else W = "3x1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & cpcCarrier & ")"
                    End If
                Else
                    If is_3Px230V_motor_triangle Then W = "2x3Cx" Else W = "3Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & cpcCarrier & ")"
                    End If
                End If
            Else
                ' General single-core: the triangle flag gives 7x1Cx, MotorStarterCoresOrCables 3
                ' gives 3x1Cx, PhaseType 0 gives 4x1Cx (3x1Cx with UseChangedNeutral) and any
                ' other value gives 3x1Cx.
                If element.cable_core = 0 Then
                    If is_3Px230V_motor_triangle Then
                        W = "7x1Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "3x1Cx"
                    ElseIf PhaseType = 0 Then
                        W = "4x1Cx"
                        If (element.UseChangedNeutral) Then
                            W = "3x1Cx"
                        End If
                    Else ' Phase Type =1
                        W = "3x1Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & cpcCarrier & ")"
                    End If
                Else
                    ' General multi-core: the triangle flag gives 2x4Cx or 2x3Cx by PhaseType,
                    ' then 3Cx, 4Cx or 3Cx in the same order as the separate-conductor branch.
                    If is_3Px230V_motor_triangle Then
                        If PhaseType = 0 Then W = "2x4Cx" Else W = "2x3Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "3Cx"
                    ElseIf PhaseType = 0 Then
                        W = "4Cx"
                    Else ' Phase Type =1
                        W = "3Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & cpcCarrier & ")"
                    End If
                End If
            End If
        ElseIf IsArmourNear OrElse IsSheathSeperateCore OrElse IsArmourSeperateCore Then
            ' With a separate conductor as well, cpcCarrier gets a leading conjunction, giving for example
            ' " + 1x16mm² E(And armour)".
            If lang = "_en" Then
                cpcCarrier = "And " & cpcCarrier
            Else
                cpcCarrier = "και " & cpcCarrier
            End If

            If (element.type = enumType.typeGeneric AndAlso Not isSplitPhase) OrElse (element.type = enumType.typeFinalCircuit AndAlso element.TreeNodeType = EnumTreeNodeType.FC AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If element.cable_core = 0 Then
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = "2x" & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = "2x" & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & cpcCarrier & ")"
                    End If
                Else
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = "1x" & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = "1x" & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & cpcCarrier & ")"
                    End If
                End If
                ' This block sets the DP text with the ps prefix. For one-core cables it is
                ' "2x1Cx", the size text, then " + " pc s2 "mm² E(And armour)". For example, ps
                ' empty, pc "1x" and s2 16 give the size text followed by " + 1x16mm² E(And
                ' armour)".
                If element.cable_core = 0 Then
                    W = "1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & cpcCarrier & ")"
                    End If
                Else
                    W = "2Cx"
                    ' IsArmourSeperateCore counts one extra core in the cable, so the DP
                    ' multi-core form is "3Cx" instead of "2Cx".
                    If IsArmourSeperateCore Then
                        W = "3Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & cpcCarrier & ")"
                    End If
                End If
            ElseIf element.TreeNodeType <> EnumTreeNodeType.DB AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP Then
                If element.cable_core = 0 Then
                    If is_3Px230V_motor_triangle Then W = "6x1Cx" Else W = "3x1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & cpcCarrier & ")"
                    End If
                Else
                    ' In the multi-core TP case, IsArmourSeperateCore adds a core, giving 4Cx
                    ' (2x4Cx with the triangle flag), unless is_L1_to_N_XLPE or EFViaPh is set. In
                    ' that case, and for the other two flags, the form is 3Cx or 2x3Cx.
                    If IsArmourSeperateCore Then
                        If is_L1_to_N_XLPE OrElse element.EFViaPh Then
                            If is_3Px230V_motor_triangle Then
                                W = "2x3Cx"
                            Else
                                W = "3Cx"
                            End If
                        Else
                            If is_3Px230V_motor_triangle Then W = "2x4Cx" Else W = "4Cx"
                        End If
                    Else
                        If is_3Px230V_motor_triangle Then W = "2x3Cx" Else W = "3Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & cpcCarrier & ")"
                    End If
                End If
            Else
                If element.cable_core = 0 Then
                    If is_3Px230V_motor_triangle Then
                        W = "7x1Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "3x1Cx"
                    ElseIf PhaseType = 0 Then
                        W = "4x1Cx"
                        If (element.UseChangedNeutral) Then
                            W = "3x1Cx"
                        End If
                    Else ' Phase Type =1
                        W = "3x1Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & cpcCarrier & ")"
                    End If
                Else
                    ' For IsArmourSeperateCore, the counts follow the integral-conductor rules:
                    ' 2x3Cx, 3Cx, 4Cx or 3Cx with is_L1_to_N_XLPE or EFViaPh, else 2x4Cx, 4Cx, 5Cx
                    ' or 4Cx. The other two flags use the separate-conductor counts.
                    If IsArmourSeperateCore Then
                        If is_L1_to_N_XLPE OrElse element.EFViaPh Then
                            If is_3Px230V_motor_triangle Then
                                W = "2x3Cx"
                            ElseIf MotorStarterCoresOrCables = 3 Then
                                W = "3Cx"
                            ElseIf PhaseType = 0 Then
                                W = "4Cx"
                            Else
                                W = "3Cx"
                            End If
                        Else
                            If is_3Px230V_motor_triangle Then
                                W = "2x4Cx"
                            ElseIf MotorStarterCoresOrCables = 3 Then
                                W = "4Cx"
                            ElseIf PhaseType = 0 Then
                                W = "5Cx"
                            Else
                                W = "4Cx"
                            End If
                        End If
                    Else
                        If is_3Px230V_motor_triangle Then
                            If PhaseType = 0 Then W = "2x4Cx" Else W = "2x3Cx"
                        ElseIf MotorStarterCoresOrCables = 3 Then
                            W = "3Cx"
                        ElseIf PhaseType = 0 Then
                            W = "4Cx"
                        Else ' Phase Type =1
                            W = "3Cx"
                        End If
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & cpcCarrier & ")"
                    End If
                End If
            End If
        ElseIf IsArmourWithCore OrElse IsSheathWithCore Then
            ' For English armour, cpcCarrier becomes "cable core and armour", printed as " +
            ' E(cable core and armour)" with no size.
            If lang = "_en" Then
                cpcCarrier = "cable core and " & cpcCarrier
            Else
                cpcCarrier = "στο καλώδιο και " & cpcCarrier
            End If

            If (element.type = enumType.typeGeneric AndAlso Not isSplitPhase) OrElse (element.type = enumType.typeFinalCircuit AndAlso element.TreeNodeType = EnumTreeNodeType.FC AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If element.cable_core = 0 Then
                    W = "1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & "3x" & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & "3x" & W & element.getS1ForCableSymbolization() & " + E(" & cpcCarrier & ")"
                    End If
                Else
                    ' EFViaPh gives 2Cx, else 3Cx. Unlike most branches, is_L1_to_N_XLPE does not
                    ' change W here; it only decides whether the E part is printed.
                    If element.EFViaPh Then W = "2Cx" Else W = "3Cx"

                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & cpcCarrier & ")"
                    End If
                End If
            ElseIf element.TreeNodeType <> EnumTreeNodeType.DB AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP Then
                If element.cable_core = 0 Then
                    ' TP: 4x1Cx or 7x1Cx for single cores. Multi-core forms are 4Cx or 3Cx by
                    ' PhaseType. The triangle flag gives 2x3Cx, or 2x4Cx for PhaseType 0 when
                    ' neither is_L1_to_N_XLPE nor EFViaPh is set.
                    If is_3Px230V_motor_triangle Then W = "7x1Cx" Else W = "4x1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & cpcCarrier & ")"
                    End If
                Else
                    If is_L1_to_N_XLPE OrElse element.EFViaPh Then
                        If is_3Px230V_motor_triangle Then
                            W = "2x3Cx"
                        ElseIf PhaseType = 0 Then
                            W = "4Cx"
                        Else
                            W = "3Cx"
                        End If
                    Else
                        If is_3Px230V_motor_triangle Then
                            If PhaseType = 0 Then W = "2x4Cx" Else W = "2x3Cx"
                        ElseIf PhaseType = 0 Then
                            W = "4Cx"
                        Else
                            W = "3Cx"
                        End If
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & cpcCarrier & ")"
                    End If
                End If
            Else
                If element.cable_core = 0 Then
                    If is_3Px230V_motor_triangle Then
                        W = "8x1Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "4x1Cx"
                    ElseIf PhaseType = 0 Then
                        W = "5x1Cx"
                    Else ' Phase Type =1
                        W = "4x1Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & cpcCarrier & ")"
                    End If
                Else
                    ' General multi-core counts follow the integral-conductor rules: 2x3Cx, 3Cx,
                    ' 4Cx or 3Cx when is_L1_to_N_XLPE or EFViaPh is set, and 2x4Cx, 4Cx, 5Cx or
                    ' 4Cx otherwise.
                    If is_L1_to_N_XLPE OrElse element.EFViaPh Then
                        If is_3Px230V_motor_triangle Then
                            W = "2x3Cx"
                        ElseIf MotorStarterCoresOrCables = 3 Then
                            W = "3Cx"
                        ElseIf PhaseType = 0 Then
                            W = "4Cx"
                        Else
                            W = "3Cx"
                        End If
                    Else
                        If is_3Px230V_motor_triangle Then
                            W = "2x4Cx"
                        ElseIf MotorStarterCoresOrCables = 3 Then
                            W = "4Cx"
                        ElseIf PhaseType = 0 Then
                            W = "5Cx"
                        Else
                            W = "4Cx"
                        End If
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & cpcCarrier & ")"
                    End If
                End If
            End If
        ElseIf element.CPC_Installation = "Integral and separate conductor" OrElse element.CPC_Installation = "Μέσα στο καλώδιο και χωριστά από το καλώδιο" Then
            ' Only W is chosen inside the split, and cable_core is not read. The Else joins the TP
            ' and general cases, so TP nodes here also follow MotorStarterCoresOrCables and
            ' PhaseType. The text is built once after the split.
            If (element.type = enumType.typeGeneric AndAlso Not isSplitPhase) OrElse (element.type = enumType.typeFinalCircuit AndAlso element.TreeNodeType = EnumTreeNodeType.FC AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If Not is_L1_to_N_XLPE AndAlso onlyCpcDefault <> False Then
                    W = "2C+E "
                ElseIf is_L1_to_N_XLPE OrElse element.EFViaPh Then
                    W = "2Cx"
                Else
                    W = "3Cx"
                End If

            Else
                If is_L1_to_N_XLPE OrElse element.EFViaPh Then
                    If is_3Px230V_motor_triangle Then
                        W = "2x3Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "3Cx"
                    ElseIf PhaseType = 0 Then
                        W = "4Cx"
                    Else
                        W = "3Cx"
                    End If
                Else
                    If is_3Px230V_motor_triangle Then
                        W = "2x4Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "4Cx"
                    ElseIf PhaseType = 0 Then
                        W = "5Cx"
                    Else
                        W = "4Cx"
                    End If
                End If
            End If
            ' Example: ps empty, W "5Cx", pc "1x" and s2 10 in English give "5Cx", the size text
            ' and " + 1x10mm² E(And cable core)". With is_L1_to_N_XLPE True, only the first two
            ' parts are printed.
            If is_L1_to_N_XLPE Then
                element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
            Else
                If lang = "_en" Then
                    element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And cable core)"
                Else
                    element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και στο καλώδιο)"
                End If
            End If
        ElseIf element.CPC_Installation = "Metallic Conduit" OrElse element.CPC_Installation = "Μεταλλική Σωλήνωση" Then
            ' For a metallic conduit the earth is printed as " + E(Conduit)" in English, with no
            ' size and no pc.
            If (element.type = enumType.typeGeneric AndAlso Not isSplitPhase) OrElse (element.type = enumType.typeFinalCircuit AndAlso element.TreeNodeType = EnumTreeNodeType.FC AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If element.cable_core = 0 Then
                    W = "1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization() & " + E(Conduit)"
                        Else
                            element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization() & " + E(" & "Σωλήνωση)"
                        End If
                    End If
                Else
                    ' Multi-core DP uses "2C+E " when onlyCpcDefault is True and is_L1_to_N_XLPE
                    ' is False, else "2Cx". Both still get the conduit suffix unless
                    ' is_L1_to_N_XLPE is True.
                    If Not is_L1_to_N_XLPE AndAlso onlyCpcDefault <> False Then
                        W = "2C+E "
                    Else
                        W = "2Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Conduit)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & "Σωλήνωση)"
                        End If
                    End If
                End If
            ElseIf element.TreeNodeType <> EnumTreeNodeType.DB AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP Then
                If element.cable_core = 0 Then
                    ' TP counts are the same as for a separate conductor: 3x1Cx or 6x1Cx, and 3Cx
                    ' or 2x3Cx.
                    If is_3Px230V_motor_triangle Then W = "6x1Cx" Else W = "3x1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Conduit)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & "Σωλήνωση)"
                        End If
                    End If
                Else
                    If is_3Px230V_motor_triangle Then W = "2x3Cx" Else W = "3Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Conduit)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & "Σωλήνωση)"
                        End If
                    End If
                End If
            Else
                ' General counts are the same as for a separate conductor, UseChangedNeutral
                ' included. Only the suffix differs.
                If element.cable_core = 0 Then
                    If is_3Px230V_motor_triangle Then
                        W = "7x1Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "3x1Cx"
                    ElseIf PhaseType = 0 Then
                        W = "4x1Cx"
                        If (element.UseChangedNeutral) Then
                            W = "3x1Cx"
                        End If
                    Else ' Phase Type =1
                        W = "3x1Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Conduit)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & "Σωλήνωση)"
                        End If
                    End If
                Else
                    If is_3Px230V_motor_triangle Then
                        If PhaseType = 0 Then W = "2x4Cx" Else W = "2x3Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "3Cx"
                    ElseIf PhaseType = 0 Then
                        W = "4Cx"
                    Else
                        W = "3Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Conduit)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(" & "Σωλήνωση)"
                        End If
                    End If
                End If
            End If
        ElseIf element.CPC_Installation = "Metallic Conduit and Separate Conductor" OrElse element.CPC_Installation = "Χωριστά από το καλώδιο και Μεταλλική Σωλήνωση" Then
            If (element.type = enumType.typeGeneric AndAlso Not isSplitPhase) OrElse (element.type = enumType.typeFinalCircuit AndAlso element.TreeNodeType = EnumTreeNodeType.FC AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If element.cable_core = 0 Then
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = "2x" & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = "2x" & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Conduit)"
                        Else
                            element._CableSymbolization = "2x" & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Σωλήνωση)"
                        End If
                    End If
                Else
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = "2x" & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = "2x" & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Conduit)"
                        Else
                            element._CableSymbolization = "2x" & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Σωλήνωση)"
                        End If
                    End If
                End If
                ' This block sets the DP text with ps and, for one-core cables, "2x1Cx".
                ' Multi-core uses "2Cx", or "2C+E " under the onlyCpcDefault rule. Both are
                ' followed by " + " pc s2 "mm² E(And Conduit)" in English.
                If element.cable_core = 0 Then
                    W = "1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Conduit)"
                        Else
                            element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Σωλήνωση)"
                        End If
                    End If
                Else
                    If Not is_L1_to_N_XLPE AndAlso onlyCpcDefault <> False Then
                        W = "2C+E "
                    Else
                        W = "2Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Conduit)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Σωλήνωση)"
                        End If
                    End If
                End If
            ElseIf element.TreeNodeType <> EnumTreeNodeType.DB AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP Then
                If element.cable_core = 0 Then
                    If is_3Px230V_motor_triangle Then W = "6x1Cx" Else W = "3x1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Conduit)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Σωλήνωση)"
                        End If
                    End If
                Else
                    If is_3Px230V_motor_triangle Then W = "2x3Cx" Else W = "3Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Conduit)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Σωλήνωση)"
                        End If
                    End If
                End If
            Else
                If element.cable_core = 0 Then
                    If is_3Px230V_motor_triangle Then
                        W = "7x1Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "3x1Cx"
                    ElseIf PhaseType = 0 Then
                        W = "4x1Cx"
                        If (element.UseChangedNeutral) Then
                            W = "3x1Cx"
                        End If
                    Else ' Phase Type =1
                        W = "3x1Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Conduit)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Σωλήνωση)"
                        End If
                    End If
                Else
                    If is_3Px230V_motor_triangle Then
                        If PhaseType = 0 Then W = "2x4Cx" Else W = "2x3Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "3Cx"
                    ElseIf PhaseType = 0 Then
                        W = "4Cx"
                    Else ' Phase Type =1
                        W = "3Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Conduit)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Σωλήνωση)"
                        End If
                    End If
                End If
            End If
        ElseIf element.CPC_Installation = "Metallic Trunking" OrElse element.CPC_Installation = "Μεταλλικό Trunking" Then
            ' The word Trunking is printed unchanged in both languages. The counts follow the
            ' conduit branch.
            If (element.type = enumType.typeGeneric AndAlso Not isSplitPhase) OrElse (element.type = enumType.typeFinalCircuit AndAlso element.TreeNodeType = EnumTreeNodeType.FC AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If element.cable_core = 0 Then
                    W = "1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization() & " + E(Trunking)"
                        Else
                            element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization() & " + E(Trunking)"
                        End If
                    End If
                Else
                    If Not is_L1_to_N_XLPE AndAlso onlyCpcDefault <> False Then
                        W = "2C+E "
                    Else
                        W = "2Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Trunking)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Trunking)"
                        End If
                    End If
                End If
            ElseIf element.TreeNodeType <> EnumTreeNodeType.DB AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP Then
                If element.cable_core = 0 Then
                    If is_3Px230V_motor_triangle Then W = "6x1Cx" Else W = "3x1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Trunking)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Trunking)"
                        End If
                    End If
                Else
                    ' In this branch, EFViaPh gives 2Cx (2x2Cx with the triangle flag), and
                    ' without it the form is 3Cx or 2x3Cx.
                    If element.EFViaPh Then
                        If is_3Px230V_motor_triangle Then W = "2x2Cx" Else W = "2Cx"
                    Else
                        If is_3Px230V_motor_triangle Then W = "2x3Cx" Else W = "3Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Trunking)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Trunking)"
                        End If
                    End If
                End If
            Else
                ' General counts are the same as in the conduit branch, UseChangedNeutral
                ' included, with " + E(Trunking)" as the suffix.
                If element.cable_core = 0 Then
                    If is_3Px230V_motor_triangle Then
                        W = "7x1Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "3x1Cx"
                    ElseIf PhaseType = 0 Then
                        W = "4x1Cx"
                        If (element.UseChangedNeutral) Then
                            W = "3x1Cx"
                        End If
                    Else
                        W = "3x1Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Trunking)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Trunking)"
                        End If
                    End If
                Else
                    If is_3Px230V_motor_triangle Then
                        If PhaseType = 0 Then W = "2x4Cx" Else W = "2x3Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "3Cx"
                    ElseIf PhaseType = 0 Then
                        W = "4Cx"
                    Else
                        W = "3Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Trunking)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + E(Trunking)"
                        End If
                    End If
                End If
            End If
        ElseIf element.CPC_Installation = "Metallic Trunking and Separate Conductor" OrElse element.CPC_Installation = "Χωριστά από το καλώδιο και Μεταλλικό Trunking" Then
            If (element.type = enumType.typeGeneric AndAlso Not isSplitPhase) OrElse (element.type = enumType.typeFinalCircuit AndAlso element.TreeNodeType = EnumTreeNodeType.FC AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If element.cable_core = 0 Then
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = "2x" & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = "2x" & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Trunking)"
                        Else
                            element._CableSymbolization = "2x" & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Trunking)"
                        End If
                    End If
                Else
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = "2x" & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = "2x" & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Trunking)"
                        Else
                            element._CableSymbolization = "2x" & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Trunking)"
                        End If
                    End If
                End If
                ' This block sets the DP text in the same way as the conduit-plus-separate branch,
                ' with " + " pc s2 "mm² E(And Trunking)" as the English suffix.
                If element.cable_core = 0 Then
                    W = "1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Trunking)"
                        Else
                            element._CableSymbolization = ps & "2x" & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Trunking)"
                        End If
                    End If
                Else
                    If Not is_L1_to_N_XLPE AndAlso onlyCpcDefault <> False Then
                        W = "2C+E "
                    Else
                        W = "2Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Trunking)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Trunking)"
                        End If
                    End If
                End If
            ElseIf element.TreeNodeType <> EnumTreeNodeType.DB AndAlso element.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TP Then
                If element.cable_core = 0 Then
                    ' TP and general counts repeat the conduit-plus-separate branch. Only the word
                    ' Trunking replaces Conduit.
                    If is_3Px230V_motor_triangle Then W = "6x1Cx" Else W = "3x1Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Trunking)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Trunking)"
                        End If
                    End If
                Else
                    If is_3Px230V_motor_triangle Then W = "2x3Cx" Else W = "3Cx"
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Trunking)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Trunking)"
                        End If
                    End If
                End If
            Else
                If element.cable_core = 0 Then
                    If is_3Px230V_motor_triangle Then
                        W = "7x1Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "3x1Cx"
                    ElseIf PhaseType = 0 Then
                        W = "4x1Cx"
                        If (element.UseChangedNeutral) Then
                            W = "3x1Cx"
                        End If
                    Else
                        W = "3x1Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Trunking)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Trunking)"
                        End If
                    End If
                Else
                    If is_3Px230V_motor_triangle Then
                        If PhaseType = 0 Then W = "2x4Cx" Else W = "2x3Cx"
                    ElseIf MotorStarterCoresOrCables = 3 Then
                        W = "3Cx"
                    ElseIf PhaseType = 0 Then
                        W = "4Cx"
                    Else
                        W = "3Cx"
                    End If
                    If is_L1_to_N_XLPE Then
                        element._CableSymbolization = ps & W & element.getS1ForCableSymbolization()
                    Else
                        If lang = "_en" Then
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(And Trunking)"
                        Else
                            element._CableSymbolization = ps & W & element.getS1ForCableSymbolization() & " + " & pc & element.s2 & "mm² E(" & "και Trunking)"
                        End If
                    End If
                End If
            End If
        ElseIf element.CPC_Installation.ToLower.Contains("busbar") Then
            ' Busbar installations print "BTS" instead of a cable. It 630 gives "BTS 630A", and
            ' useParallelCables with ParallelCables 2 gives "2x BTS 630A". The match is a
            ' lower-case substring test, so any installation text containing busbar qualifies.
            ' When no branch above matches, _CableSymbolization keeps the value it had before this
            ' call.
            element._CableSymbolization = "BTS"
            If It > 0 Then element._CableSymbolization &= " " & It & "A"
            If element.useParallelCables AndAlso element.ParallelCables > 1 Then element._CableSymbolization = element.ParallelCables & "x " & element._CableSymbolization
        End If

        ' The chain from here runs for every path that got this far, and the first matching case
        ' wins. Cases that assign a whole string discard the text built above, while the cases
        ' that call Replace edit it. For this code the count is 4 plus EC: EC 2 with
        ' ParallelCables 3 gives "3x6Cx", then s1 and "mm²".
        If element.CableActualCode = "SFlygtSUBCAB/M/Cu" Then
            'special case with 4 cores permanently + EC cores
            Dim sPS As String = ""
            If element.ParallelCables > 1 Then sPS = element.ParallelCables & "x"
            Dim t As Integer = 4 + element.EC
            element._CableSymbolization = sPS & t & "Cx" & element.s1 & "mm²"

        ElseIf element.CableActualCode = "EV-ULTRACat5/M/Cu" OrElse element.CableActualCode = "EV-ULTRACat5-SWA/M/Cu" Then
            'special cases type of cable
            Dim c As String = "3C"
            ' c is "5C" for a final circuit and "3C" otherwise. ParallelCables 2 and s1 25 give
            ' "2x5Cx25mm²" before the suffix is added.
            If element.type = enumType.typeFinalCircuit Then c = "5C"

            If element.ParallelCables > 1 Then
                element._CableSymbolization = element.ParallelCables & "x" & c & "x" & element.s1 & "mm²"
            Else
                element._CableSymbolization = c & "x" & element.s1 & "mm²"
            End If

            element._CableSymbolization &= " inc.Cat5 FTP"
            ' The separate-earth test is a lower-case substring match on the English or Greek
            ' word. ParallelCPC is printed directly, whatever UseParallelCPC is, as in " + 1x16mm²
            ' E".
            If element.CPC_Installation.ToLower.Contains("separate") OrElse element.CPC_Installation.ToLower.Contains("χωριστ") Then
                element._CableSymbolization &= " + " & element.ParallelCPC & "x" & element.s2 & "mm² E"
            End If

        ElseIf element.CableActualCode = "EV-ULTRA/M/Cu" OrElse element.CableActualCode = "EV-ULTRA-SWA/M/Cu" Then
            'special cases type of cable
            Dim c As String = "3C"
            ' This case is built the same way as the previous one but ends with " inc.Data".
            If element.type = enumType.typeFinalCircuit Then c = "5C"


            If element.ParallelCables > 1 Then
                element._CableSymbolization = element.ParallelCables & "x" & c & "x" & element.s1 & "mm²"
            Else
                element._CableSymbolization = c & "x" & element.s1 & "mm²"
            End If

            element._CableSymbolization &= " inc.Data"
            If element.CPC_Installation.ToLower.Contains("separate") OrElse element.CPC_Installation.ToLower.Contains("χωριστ") Then
                element._CableSymbolization &= " + " & element.ParallelCPC & "x" & element.s2 & "mm² E"
            End If
        ElseIf element.CableActualCode = "PWR810-SE/M/Cu" OrElse element.CableActualCode = "HFE810-16M4EE/M/Cu" Then
            ' These codes get fixed text that does not depend on size, parallels or installation.
            element._CableSymbolization = "8x10AWG/5.62mm²"
        ElseIf element.CableActualCode = "PWR806M-SE/M/Cu" Then
            element._CableSymbolization = "8x6mm²"
        ElseIf element.CableActualCode = "RFS-PW-S-10S4-D/M/Cu" Then
            element._CableSymbolization = "8x10mm²"
        ElseIf element.CableActualCode = "Eland_VFD-1PE-2XSLCYRY" Then
            ' # of parallels
            If element.ParallelCables > 1 Then
                ' The parallel prefix here has a space after x, as in "2x 3C+PE " followed by s1
                ' and "mm²".
                element._CableSymbolization = element.ParallelCables & "x 3C+PE " & element.s1 & "mm²"
            Else
                element._CableSymbolization = "3C+PE " & element.s1 & "mm²"
            End If
        ElseIf element.CableActualCode = "HFE806M-16M4E/M/Cu" Then
            ' This case and the next ones also assign fixed text that ignores size and parallels.
            element._CableSymbolization = "8x6mm² + 16OM4"
        ElseIf element.CableActualCode = "HFE206M-4M4U/M/Cu" Then
            element._CableSymbolization = "2x6mm² + 4OM4"
        ElseIf element.CableActualCode = "HFE206M-4M4U/M/Cu" Then
            element._CableSymbolization = "2x6mm²"
        ElseIf element.CableActualCode = "HFE206M-4SU/M/Cu" Then
            element._CableSymbolization = "2x6mm² + 4G.657.A2"
        ElseIf element.CableActualCode = "PWR810M-SE/M/Cu" Then
            element._CableSymbolization = "8x10mm²"
        ElseIf element.CableActualCode = "SSEN-BWC/M/Al" OrElse element.CableActualCode = "SSEN-BWC-LS0H/M/Al" Then
            ' This case edits the built text instead of replacing it. "3x1Cx" loses "x1C" and
            ' becomes "3x", "/1Cx" becomes "/", and "+ 1x16mm² E" becomes "+ 16mm² E".
            element._CableSymbolization = element._CableSymbolization.Replace("x1C", "").Replace("/1Cx", "/").Replace("+ 1x", "+ ")
        ElseIf cable_has_vfd_key OrElse element.CableActualCode = "3PLUSVFD/M/Cu" OrElse element.CableActualCode = "NSSHOU/M/Cu" OrElse element.CableActualCode = "2XSLCHK-JB/M/Cu" Then
            ' # VFD Cables
            Dim c As String
            ' EC above 0 gives EC + 6 cores in one string with no earth part. EC 3 and
            ' ParallelCables 2 give "2x9Cx", then s1 and "mm²".
            Dim PoliPS As String = ""
            If element.ParallelCables > 1 Then PoliPS = element.ParallelCables & "x"
            If element.EC > 0 Then
                c = PoliPS & element.EC + 6 & "Cx" & element.s1 & "mm²"
                element._CableSymbolization = c
            Else
                If element.ParallelCables > 1 Then
                    ' Without EC, the text is "3Cx" plus s1, with an "Nx" prefix when there are
                    ' parallels. A separate installation then adds " + E" with no size.
                    c = element.ParallelCables & "x3Cx" & element.s1 & "mm²"
                    element._CableSymbolization = c
                Else
                    c = "3Cx" & element.s1 & "mm²"
                    element._CableSymbolization = c
                End If
                If element.CPC_Installation.ToLower.Contains("separate") OrElse element.CPC_Installation.ToLower.Contains("χωριστ") Then
                    element._CableSymbolization &= " + E"
                Else
                    Dim cpc As String = ""
                    If element.ParallelCables > 1 Then cpc = element.ParallelCables & "x"
                    ' Otherwise the earth is split over three cores and over the parallels and
                    ' rounded to two places. s2 25 with ParallelCables 2 gives 25 / 3 / 2 =
                    ' 4.1666..., which rounds to 4.17 and is printed after " + 2x3Cx". With
                    ' ParallelCables 1, cpc is empty and the value is 8.33.
                    element._CableSymbolization &= " + " & cpc & "3Cx" & Math.Round((element.s2 / 3) / element.ParallelCables, 2) & "mm² E" '3 older for three cores
                End If
            End If
        ElseIf cable_has_four_core_in_mining_cable_4c Then
            ' Three phase cores are printed with total_s2 as the earth and no pc prefix.
            ' ParallelCables 2 and s1 95 give "2x3Cx95mm² + ", then total_s2 and "mm² E".
            If element.ParallelCables > 1 Then
                element._CableSymbolization = element.ParallelCables & "x3Cx" & element.s1 & "mm²" & " + " & element.total_s2 & "mm² E"
            Else
                element._CableSymbolization = "3Cx" & element.s1 & "mm²" & " + " & element.total_s2 & "mm² E"
            End If
        ElseIf element.CableActualCode = "DALI/M/Cu" Then
            ' Replace changes every "2C" in the text. The 3C test runs only when no "2C" is
            ' present.
            If element._CableSymbolization.Contains("2C") Then
                element._CableSymbolization = element._CableSymbolization.Replace("2C", "5C")
            ElseIf element._CableSymbolization.Contains("3C") Then
                element._CableSymbolization = element._CableSymbolization.Replace("3C", "5C")
            End If
        ElseIf element.CableActualCode = "TFL-NKT-6C-DC/M/Cu" Then
            If element._CableSymbolization.Contains("2C") Then
                element._CableSymbolization = element._CableSymbolization.Replace("2C", "6C")
            ElseIf element._CableSymbolization.Contains("3C") Then
                element._CableSymbolization = element._CableSymbolization.Replace("3C", "6C")
            End If
        ElseIf element.s1 < 4 AndAlso element.CableActualCode = "PirelliFP600S/M/Cu" Then
            If element._CableSymbolization.Contains("2C") Then
                element._CableSymbolization = element._CableSymbolization.Replace("2C", "7C")
            ElseIf element._CableSymbolization.Contains("3C") Then
                element._CableSymbolization = element._CableSymbolization.Replace("3C", "7C")
            ElseIf element._CableSymbolization.Contains("4C") Then
                element._CableSymbolization = element._CableSymbolization.Replace("4C", "7C")
            ElseIf element._CableSymbolization.Contains("5C") Then
                element._CableSymbolization = element._CableSymbolization.Replace("5C", "7C")
            ElseIf element._CableSymbolization.Contains("6C") Then
                element._CableSymbolization = element._CableSymbolization.Replace("6C", "7C")
            End If
        ElseIf element.cable_code = "MLEH-DC-12c/M/Cu" Then
            If element._CableSymbolization.Contains("2C") Then
                element._CableSymbolization = element._CableSymbolization.Replace("2C", "6C")
            ElseIf element._CableSymbolization.Contains("3C") Then
                element._CableSymbolization = element._CableSymbolization.Replace("3C", "6C")
            End If
        ElseIf element.cable_code = "MLEH-DC-6c/M/Cu" Then
            If element._CableSymbolization.Contains("2C") Then
                element._CableSymbolization = element._CableSymbolization.Replace("2C", "3C")
            End If
        ElseIf element.CableActualCode = "WaveformBS7870/M/Al" OrElse element.CableActualCode = "SplitConcentricBS7870/M/Al" OrElse element.CableActualCode = "ElandWaveform/M/Al" Then
            ' NoNeutal turns a 4-core text into 3-core and relabels the English "E(armour)" suffix
            ' as "N/E (armour)". The Greek armour text is not matched.
            If element.NoNeutal Then
                If element._CableSymbolization.Contains("4C") Then
                    element._CableSymbolization = element._CableSymbolization.Replace("4C", "3C")
                End If
                If element._CableSymbolization.Contains("E(armour)") Then
                    element._CableSymbolization = element._CableSymbolization.Replace("E(armour)", "N/E (armour)")
                End If
            End If
        ElseIf element.CableActualCode = "PV-Ultra/S/Cu" OrElse element.CableActualCode = "PV-Ultra-SWA-2c/M/Cu" Then
            ' The core count is fixed by the code, and the installation result is replaced. A
            ' parallel prefix is added only when ParallelCables is above 1.
            Dim ps2 As String = ""
            If element.ParallelCables > 1 Then ps2 = element.ParallelCables & "x"
            element._CableSymbolization = ps2 & "2Cx" & element.s1 & "mm²"
        ElseIf element.CableActualCode = "PV-Ultra-4c/M/Cu" OrElse element.CableActualCode = "PV-Ultra-SWA-4c/M/Cu" Then
            Dim ps2 As String = ""
            If element.ParallelCables > 1 Then ps2 = element.ParallelCables & "x"
            element._CableSymbolization = ps2 & "4Cx" & element.s1 & "mm²"
        ElseIf element.CableActualCode = "SUBCAB/M/Cu" Then
            Dim ps2 As String = ""
            If element.ParallelCables > 1 Then ps2 = element.ParallelCables & "x"
            ' s1 equal to 190 prints "6Cx95mm²" instead of the size. Any other s1 prints "3Cx"
            ' followed by s1.
            If element.s1 = 190 Then
                element._CableSymbolization = ps2 & "6Cx95mm²"
            Else
                element._CableSymbolization = ps2 & "3Cx" & element.s1 & "mm²"
            End If

        ElseIf element.CableActualCode = "SNEC-NNC-2C-SOOW" Then
            ' In this case and the next three, the core count in the text is fixed by the code,
            ' with the same parallel prefix rule.
            Dim ps2 As String = ""
            If element.ParallelCables > 1 Then ps2 = element.ParallelCables & "x"
            element._CableSymbolization = ps2 & "2Cx" & element.s1 & "mm²"

        ElseIf element.CableActualCode = "NEC-NNC-3C-SOOW" Then
            Dim ps2 As String = ""
            If element.ParallelCables > 1 Then ps2 = element.ParallelCables & "x"
            element._CableSymbolization = ps2 & "3Cx" & element.s1 & "mm²"
        ElseIf element.CableActualCode = "NEC-NNC-4C-SOOW" Then
            Dim ps2 As String = ""
            If element.ParallelCables > 1 Then ps2 = element.ParallelCables & "x"
            element._CableSymbolization = ps2 & "4Cx" & element.s1 & "mm²"
        ElseIf element.CableActualCode = "NEC-NNC-5C-SOOW" Then
            Dim ps2 As String = ""
            If element.ParallelCables > 1 Then ps2 = element.ParallelCables & "x"
            element._CableSymbolization = ps2 & "5Cx" & element.s1 & "mm²"

        ElseIf element.CableActualCode = "Cleveland-TESLA-NA2XY/M/Al" Then
            Dim ps2 As String = ""
            If element.ParallelCables > 1 Then ps2 = element.ParallelCables & "x"
            ' "+E" is appended with no space and no size.
            element._CableSymbolization = ps2 & "4Cx" & element.s1 & "mm²+E"
        Else
            ' This Else is reached only when no code or flag case above matched. For a generic
            ' element with EC above 0, the first count found gains EC. Single-core "2x1C" becomes
            ' EC+2 and "x1C". Multi-core "2C" becomes EC+2 and "C", or else "3C" becomes EC+3.
            ' Example: EC 2 turns "2Cx" into "4Cx" and "2C+E " into "4C+E ".
            If element.type = enumType.typeGeneric AndAlso element.EC > 0 Then
                If element.cable_core = 0 Then
                    If element._CableSymbolization.Contains("2x1C") Then
                        element._CableSymbolization = element._CableSymbolization.Replace("2x1C", element.EC + 2 & "x1C")
                    End If
                Else
                    If element._CableSymbolization.Contains("2C") Then
                        element._CableSymbolization = element._CableSymbolization.Replace("2C", element.EC + 2 & "C")
                    ElseIf element._CableSymbolization.Contains("3C") Then
                        element._CableSymbolization = element._CableSymbolization.Replace("3C", element.EC + 3 & "C")
                    End If
                End If
            ElseIf element.type = enumType.typeFinalCircuit Then
                ' Final circuits with EC above 0 follow the same rule for 3, 4 and 5 cores, tested
                ' in that order. "2x3Cx" with EC 1 becomes "2x4Cx".
                If element.EC > 0 Then
                    If element.cable_core = 0 Then
                        If element._CableSymbolization.Contains("3x1C") Then
                            element._CableSymbolization = element._CableSymbolization.Replace("3x1C", element.EC + 3 & "x1C")
                        ElseIf element._CableSymbolization.Contains("4x1C") Then
                            element._CableSymbolization = element._CableSymbolization.Replace("4x1C", element.EC + 4 & "x1C")
                        ElseIf element._CableSymbolization.Contains("5x1C") Then
                            element._CableSymbolization = element._CableSymbolization.Replace("5x1C", element.EC + 5 & "x1C")
                        End If
                    Else
                        If element._CableSymbolization.Contains("3C") Then
                            element._CableSymbolization = element._CableSymbolization.Replace("3C", element.EC + 3 & "C")
                        ElseIf element._CableSymbolization.Contains("4C") Then
                            element._CableSymbolization = element._CableSymbolization.Replace("4C", element.EC + 4 & "C")
                        ElseIf element._CableSymbolization.Contains("5C") Then
                            element._CableSymbolization = element._CableSymbolization.Replace("5C", element.EC + 5 & "C")
                        End If
                    End If
                End If
                ' This needs cable_core exactly 1, while the branches above treat any non-zero
                ' value as multi-core. It runs after the EC step and sees its result. Trace: "4Cx"
                ' with EC 1 became "5Cx", and here the "5C" test gives EC + 4 and ".5C", which is
                ' "5.5C". With EC 0, "4Cx" becomes "3.5Cx".
                If (element._ReducedNeutral AndAlso element.cable_core = 1) Then
                    If element.EC > 0 Then
                        If element._CableSymbolization.Contains("4C") Then
                            element._CableSymbolization = element._CableSymbolization.Replace("4C", element.EC + 3 & ".5C")
                        ElseIf element._CableSymbolization.Contains("5C") Then
                            element._CableSymbolization = element._CableSymbolization.Replace("5C", element.EC + 4 & ".5C")
                        ElseIf element._CableSymbolization.Contains("6C") Then
                            element._CableSymbolization = element._CableSymbolization.Replace("6C", element.EC + 5 & ".5C")
                        End If
                    Else
                        If element._CableSymbolization.Contains("4C") Then
                            element._CableSymbolization = element._CableSymbolization.Replace("4C", "3.5C")
                        ElseIf element._CableSymbolization.Contains("5C") Then
                            element._CableSymbolization = element._CableSymbolization.Replace("5C", "4.5C")
                        ElseIf element._CableSymbolization.Contains("6C") Then
                            element._CableSymbolization = element._CableSymbolization.Replace("6C", "5.5C")
                        End If
                    End If
                End If
            End If

            ' Adds ParallelCPCCores minus 1 to the first core count found from 2C to 5C, then
            ' stops. Example: "4Cx" with ParallelCPCCores 3 becomes "6Cx". This needs
            ' UseParallelCPCCores, cable_core exactly 1 and is_L1_to_N_XLPE False. It runs after
            ' the EC and reduced-neutral edits.
            If Not is_L1_to_N_XLPE AndAlso element.UseParallelCPCCores AndAlso element.ParallelCPCCores > 1 AndAlso element.cable_core = 1 Then
                For i = 2 To 5
                    If element._CableSymbolization.Contains(i & "C") Then
                        element._CableSymbolization = element._CableSymbolization.Replace(i & "C", i + element.ParallelCPCCores - 1 & "C")
                        Exit For
                    End If
                Next
            End If
        End If
        ' This runs for every path that reaches the end, including busbar and the special codes,
        ' but not the HasArmourN return. "mm²" is removed first. Then the s1 text, the s2 text,
        ' and sN followed by "N" are replaced in one pass with the labels from mm2toAWG, each only
        ' where it stands as a whole size, so no label or core count is rewritten. Sizes must
        ' print here exactly as they appear in the symbolization.
        If element._StandardForCable = "NEC US" Then
            Dim awgS1 As String = mm2toAWG(element.s1, True, False, True)
            Dim awgS2 As String = mm2toAWG(element.s2, True, False, True)
            ' The sN pattern is sN followed directly by "N", and its label adds a space before N,
            ' so "25N" becomes the sN label followed by " N".
            Dim awgSN As String = mm2toAWG(element.sN, True, False, True) & " N"
            ' The look-behind rejects a digit, dot, comma or any letter except lower-case x, so a
            ' size right after "Cx" or "2x" still matches. The look-ahead rejects a following
            ' digit, dot, comma or letter, so the 1 in "1x" is left alone even when s2 is 1.
            ' Example: s1 16, s2 6 and "4Cx16mm² + 1x6mm² E" become "4Cx16 + 1x6 E" before both
            ' sizes are swapped.
            Dim sizePattern As String = "(?<![\d.,A-Za-wyz])(?:(?<n>" & Regex.Escape(element.sN & "N") & ")|(?<a>" & Regex.Escape(element.s1 & "") & ")|(?<b>" & Regex.Escape(element.s2 & "") & "))(?![\d.,A-Za-z])"
            ' The evaluator picks the label by which named group matched. When s1 and s2 print the
            ' same, group a is tried first, so awgS1 is used for both.
            element._CableSymbolization = Regex.Replace(element._CableSymbolization.Replace("mm²", ""), sizePattern, Function(m As Match) If(m.Groups("n").Success, awgSN, If(m.Groups("a").Success, awgS1, awgS2)))
        End If

    End Sub

End Module
