''' <summary>
''' Lays out a distribution board's drawing by walking the board's circuits and placing an occupant
''' for each incomer, protective device, RCD and spare into panels owned by a PanelControl.
''' DrawBoard fills ordinary rails in tree order, and DrawBoard_SolidBusbar puts each way at the
''' busbar index and side given by its position information. Both read ways through _ways_of, so the
''' two positions covered by a three-phase circuit are never drawn as ways of their own. Layout
''' choices come from Boolean entries in the BVData table passed to the constructor, such as where
''' incomers, RCDs and extension boards go. The fields num, start_x, Incomers_start_x, Earth_start_x
''' and Direction are shared across calls and carry the running module count, cursors and drawing
''' direction from one step to the next.
''' </summary>
Public Class WorkingDrawings

#Region "Begin WorkingDrawings Class Variable Declarations"

    Dim path As String
    Dim NODE As String = "BOARDVIEW"
    ''' <summary>
    ''' Read when counting modules and when drawing an RCBO: when its systima_paroxis_index is 1, an
    ''' RCBO takes one module more than its type gives. It is a Friend field, so it must be set
    ''' before either path runs, or reading it throws.
    ''' </summary>
    Friend Supply As ElectricalOMCommon.supply

    ''' <summary>
    ''' Option table keyed by strings such as "Incomer_NewRail", "Earth_Up", "Earth_Down",
    ''' "Earth_End", "Phase_Continue", "DrawLastSpaces" and "Extensions_Up", set by the constructor.
    ''' Values are used directly as Booleans. A missing key makes Hashtable.Item return Nothing,
    ''' which the If tests treat as False.
    ''' </summary>
    Dim BVData As Hashtable = Nothing
    Dim isSave As String = ""

#End Region

    ''' <summary>
    ''' Boards whose module counts CalculateRequiredModulesOfDbs walks.
    ''' </summary>
    Dim Dbs As New List(Of ElectricalOMCommon.db)
    Dim ElementIsLeft As New Hashtable
    Dim ModulesOfDb As New List(Of Integer)

    Dim DXF_Board As String = "" ' used in this persiod, Will be erased on the new way to draw
    Dim DXF_CircuitsDetails As String = "" ' used in this persiod, Will be erased on the new way to draw

    Dim BusbarTotalModules As Integer = 0

    Dim TextEmpty As String = "              "

    ''' <summary>
    ''' Horizontal step for one module. A device of n modules moves a cursor by n * modWidth + 1, so
    ''' a three-module device moves it 3 * 60 + 1 = 181 units.
    ''' </summary>
    Dim modWidth As Integer = 60
    Dim modHeight As Integer = 150 ' real height will be 162,5
    Dim RailWidth As Integer
    Dim RailToRailDistanceX As Integer = 200
    Dim RailToRailDistanceY As Integer = 325

    '''Solid Busbar Param (Horizontal)

    Dim y_solidBusbar_outline As Integer = 0
    Dim x_solidBusbar_outline As Integer = 0

    Dim width_solidBusbar_outline As Integer = 0
    Dim height_solidBusbar_outline As Integer = 0


    ''' <summary>
    ''' Start x for RCDs in DrawRCDs when "Earth_AfterIncomer" is off.
    ''' </summary>
    Dim start_x_origin As Integer = 0
    Dim start_y_origin As Integer = 150
    ''' <summary>
    ''' Board width used by DrawIncomers to centre the incomer rail.
    ''' </summary>
    Dim Total_width As Integer
    Dim Total_heigth As Integer


    Dim start_x As Integer = 0
    Dim start_y As Integer = 150
    Dim start_y_left As Integer = 150
    Dim start_y_right As Integer = 150

    'coordinates for RCDs
    Dim RCD_start_x As Integer = 0
    Dim RCD_start_y As Integer = 0

    'Coordinates for Incomers
    Dim Incomers_start_x As Integer = 0
    Dim Incomers_start_y As Integer = 0

    'Coordinates for Earth
    Dim Earth_start_x As Integer = 0
    Dim Earth_start_y As Integer = 0
    Dim Earth_start_x_origin As Integer = 0
    Dim Earth_start_y_origin As Integer = 0

    ''' <summary>
    ''' Running module number, passed into each draw call and advanced by the modules each device
    ''' takes. DrawBoard_SolidBusbar resets it to 1. DrawBoard does not, so it continues from any
    ''' earlier drawing.
    ''' </summary>
    Dim num As Integer = 1
    Dim numOnCurrentRail As Integer = 0

    ''' <summary>
    ''' Sign applied to every x advance, so a positive width moves the cursor right when 1 and left
    ''' when -1. DrawBoard_SolidBusbar derives it from db.kind, and DrawIncomers_SolidBusbar forces
    ''' it to 1.
    ''' </summary>
    Dim Direction As Integer = 1 ' 1 = down, -1 = up

#Region "New Panel Definitions"

    Private Function getFirstOfLastSparesOfDb(ByVal db As ElectricalOMCommon.db) As ElectricalOMCommon.spare
        Dim _first_spare As ElectricalOMCommon.spare = Nothing
        For _index As Integer = (db.Nodes.Count - 1) To 0 Step -1
            Dim _local_node As ElectricalOMCommon.Tree.TreeNode = db.Nodes(_index)
            If _local_node.Name.StartsWith("Spare") Then
                _first_spare = DirectCast(_local_node, ElectricalOMCommon.spare)
            ElseIf _local_node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Or _local_node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Then
                Exit For
            End If
        Next _index
        Return _first_spare
    End Function
    ''' <summary>
    ''' Totals the rail modules a board needs. Each incomer device present (isolating switch, earth
    ''' incomer, short-circuit incomer) adds db.type + 1. Each way then adds its protective device,
    ''' plus type + 1 for an RCD, plus the full count of a nested extension board, and each spare
    ''' way adds 1. For example, with db.type 1, an isolating switch and an MCB incomer give 2 + 2.
    ''' One type-1 circuit with an MCB and an RCD gives 1 + 2, and one spare gives 1, for a total of
    ''' 8.
    ''' </summary>
    Private Function CalculateRequiredModulesOfDb(ByVal db As ElectricalOMCommon.db) As UInteger

        Dim DBRequiredModules As Integer = 0

        'This true for 3+1 , 2+1, any db that have to devide to 2 db 
        If db.use_isolating_switch Then
            ' The isolating switch takes one module more than the board's type, for example 4
            ' modules when db.type is 3.
            DBRequiredModules += db.type + 1
        End If
        If db.useIncomerEarth Then
            DBRequiredModules += (db.type + 1)
        End If

        If db.useIncomerSC Then ' incomer exist 

            ' The MCB case also takes the family values 3, 4 and 7. All three listed families add
            ' the same type + 1, so any other family adds nothing here.
            Select Case db.DeviceInIncomerSC.DeviceFamelyType

                Case ElectricalOMCommon.DeviceType.EnumDeviceInType.MCB, 3, 4, 7

                    DBRequiredModules += (db.type + 1)

                Case ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO

                    DBRequiredModules += (db.type + 1)

                Case ElectricalOMCommon.DeviceType.EnumDeviceInType.FUSE

                    DBRequiredModules += (db.type + 1)

            End Select

        End If

        ' DirectCast throws InvalidCastException when the board's ExtendedTag is not a GroupOM, so
        ' only boards backed by a group can be counted.
        Dim groupOM As Primitives.GroupOM = DirectCast(db.ExtendedTag, Primitives.GroupOM)

        ' Goes over _ways_of rather than the raw positions, so the two positions after a
        ' three-phase circuit add nothing. They are not counted as spares either.
        For Each _item As Groups.PositionInformation In _ways_of(groupOM)

            If _item._circuit IsNot Nothing Then
                Dim _circuitOM As Primitives.CircuitOM = _item._circuit

                ' A switchboard at a position is replaced by the group's own switchboard entry at
                ' that index before its tree node is read, the same lookup
                ' _obtain_circuit_standing performs.
                If TypeOf _circuitOM Is Primitives.SwitchBoardOM Then
                    _circuitOM = groupOM.ListAllSwitchboards.Item(_item._index)
                End If

                Dim c_element As ElectricalOMCommon.element = _circuitOM.TreeNode

                If c_element.useCPD Then
                    Select Case c_element.DeviceInSC.DeviceFamelyType ' circuit protection device

                        Case ElectricalOMCommon.DeviceType.EnumDeviceInType.MCB, 3, 4, 7

                            DBRequiredModules += c_element.type

                        Case ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO

                            ' Under this supply setting an RCBO takes one extra module, so a
                            ' single-pole RCBO counts 2 instead of 1.
                            If Supply.systima_paroxis_index = 1 Then  'circuit requires 2 module for RCBO
                                DBRequiredModules += (c_element.type + 1)
                            Else
                                DBRequiredModules += c_element.type
                            End If

                        Case ElectricalOMCommon.DeviceType.EnumDeviceInType.FUSE

                            DBRequiredModules += c_element.type
                    End Select
                End If

                If c_element.use_rcd Then ' circuit  use rcd
                    ' The circuit's RCD is a separate device of type + 1 modules, on top of
                    ' whatever the protective device took.
                    DBRequiredModules += (c_element.type + 1) ' circuit  use rcd requires 1 module for RCD
                End If

                If TypeOf c_element.ExtendedTag Is Primitives.StandardExtensionBoardOM Then 'circuit 
                    ' circuit requires modules (Extension db is generated in an other db)
                    DBRequiredModules += CalculateRequiredModulesOfDb(c_element)
                End If

            Else 'If _item._circuit is nothing => This is a Spare

                ' A position with no circuit counts as one module, whatever it holds in the tree.
                DBRequiredModules += 1

            End If
        Next
        Return DBRequiredModules
    End Function
    Private Sub CalculateRequiredModulesOfDbs()

        ModulesOfDb.Clear()

        For Each _db As ElectricalOMCommon.db In Me.Dbs
            CalculateRequiredModulesOfDb(_db)
        Next

    End Sub
#End Region

#Region "Draw Element Internal"

    ''' <summary>
    ''' Kinds of module a draw step can place. The value goes to the position and occupant helpers
    ''' together with the device and the phase.
    ''' </summary>
    Public Enum ModuleType
        IncomerIsolator = 0
        IncomerRCD = 1
        IncomerMCB = 2
        IncomerRCBO = 3
        MCB = 4
        RCBO = 5
        FUSE = 6
        RCD = 7
        SplitRCD = 8
        Spare = 9
        OtherDevice = 10 ' Cant Use 12
    End Enum
    ''' <summary>
    ''' Receives every panel request, placement change and occupant created here. It is set once by
    ''' the constructor.
    ''' </summary>
    Protected _panel_control As PanelControl

    ''' <summary>
    ''' Slot count asked of the panel control before a device is placed. A three-phase device takes
    ''' 2 slots when "IncomersNN_Hide" is set and 3 otherwise, and any other phase takes 1. The
    ''' result is returned as a boxed Integer.
    ''' </summary>
    Protected Function _slots_required_for_device(ByVal _device_type As ModuleType, ByVal _device_information As ElectricalOMCommon.DeviceIn,
                                                  ByVal _phase As Integer) As Object

        If _phase = 3 Then
            If BVData.Item("IncomersNN_Hide") Then
                Return 2
            Else
                Return 3
            End If
        Else
            Return 1
        End If

    End Function

    ''' <summary>
    ''' Builds the occupant for one device: a ThreePhaseOccupant for phase 3 and a StandardOccupant
    ''' otherwise. It registers the occupant with the panel control's document before returning, so
    ''' callers only have to install it in a slot.
    ''' </summary>
    Protected Function _create_occupant_from_device(ByVal _device_type As ModuleType, ByVal _device_information As ElectricalOMCommon.DeviceIn,
                                                    ByVal _phase As Integer) As StandardOccupant

        Dim _occupant As StandardOccupant

        If _phase = 3 Then
            If BVData.Item("IncomersNN_Hide") Then

                _occupant = New ThreePhaseOccupant
            Else

                _occupant = New ThreePhaseOccupant
            End If
        Else
            _occupant = New StandardOccupant
        End If

        _panel_control._add_occupant_to_document(_occupant)
        Return _occupant
    End Function

    Protected Function _create_spare_occupant_from_device(ByVal _device_type As ModuleType, ByVal _device_information As ElectricalOMCommon.DeviceIn) As StandardOccupant

        Dim _spare_occupant As New SpareOccupant

        _panel_control._add_occupant_to_document(_spare_occupant)

        Return _spare_occupant
    End Function

    ''' <summary>
    ''' Requests a panel with room for one slot, then puts a spare in its first free slot.
    ''' DirectCast throws if the current panel is not a StandardPanel.
    ''' </summary>
    Protected Sub _draw_spare_internal()

        Dim _panel As StandardPanel = DirectCast(_panel_control._obtain_current_panel(1), StandardPanel)

        _panel._install_spare_to_first_available_slot()

    End Sub
    ''' <summary>
    ''' Busbar spares go to an explicit index and side of the current busbar panel instead of the
    ''' first free slot.
    ''' </summary>
    Protected Sub _draw_spare_to_busbar_internal(ByVal _index As UInteger, ByVal _side As VDFTypes.FeederSide)

        _panel_control._obtain_current_busbar_panel()._install_spare_to_index(_index, _side)

    End Sub
    ''' <summary>
    ''' The panel is requested with the device's slot count before the occupant exists, so the slot
    ''' count decides which panel receives it. The new occupant then takes that panel's first free
    ''' slot.
    ''' </summary>
    Protected Sub _draw_device_internal(ByVal _device_type As ModuleType, ByVal _device_information As ElectricalOMCommon.DeviceIn, ByVal _phase As Integer)

        Dim _panel As StandardPanel = DirectCast(_panel_control._obtain_current_panel(_slots_required_for_device(_device_type, _device_information, _phase)), StandardPanel)

        Dim _occupant As StandardOccupant = _create_occupant_from_device(_device_type, _device_information, _phase)

        _panel._install_occupant_to_first_available_slot(_occupant)

    End Sub
    ''' <summary>
    ''' On a busbar the position comes from the way's internal index and side, so no slot count is
    ''' requested. The occupant is created and registered first, then installed at that index.
    ''' </summary>
    Protected Sub _draw_device_to_busbar_internal(ByVal _device_type As ModuleType, ByVal _device_information As ElectricalOMCommon.DeviceIn, ByVal _phase As Integer,
                                                  ByVal _index As UInteger, ByVal _side As VDFTypes.FeederSide)

        Dim _occupant As StandardOccupant = _create_occupant_from_device(_device_type, _device_information, _phase)

        _panel_control._obtain_current_busbar_panel()._install_occupant_to_index(_occupant, _index, _side)

    End Sub
    Private Sub DrawMCB_to_busbar(ByVal DeviceInformation As ElectricalOMCommon.DeviceIn, ByVal Description As String,
                                  ByVal Phase As Integer, ByVal _index As UInteger, ByVal _side As VDFTypes.FeederSide)

        _draw_device_to_busbar_internal(ModuleType.MCB, DeviceInformation, Phase, _index, _side)
    End Sub
    ''' <summary>
    ''' Only the device, the phase and the module type reach the panel. The text, position, colour
    ''' and element arguments do not change where or what is placed.
    ''' </summary>
    Private Sub DrawMCB(ByVal DeviceInformation As ElectricalOMCommon.DeviceIn, ByVal Description As String, ByVal Phase As Integer, ByVal isIncomer As Boolean, ByVal Way As Integer, ByVal Num As Integer, ByVal PhaseText As String, ByVal ModNumber As Integer, ByVal Text1 As String, ByVal Text2 As String, ByVal Text3 As String, ByVal X As Integer, ByVal Y As Integer, ByVal colornum As Color, ByVal element As ElectricalOMCommon.element)

        _draw_device_internal(ModuleType.MCB, DeviceInformation, Phase)

    End Sub
    ''' <summary>
    ''' Fuse on a busbar, at the way's own index and side.
    ''' </summary>
    Private Sub DrawFuse_to_busbar(ByVal DeviceInformation As ElectricalOMCommon.DeviceIn, ByVal Description As String,
                         ByVal Phase As Integer, ByVal _index As UInteger, ByVal _side As VDFTypes.FeederSide)
        _draw_device_to_busbar_internal(ModuleType.FUSE, DeviceInformation, Phase, _index, _side)
    End Sub
    Private Sub DrawFuse(ByVal DeviceInformation As ElectricalOMCommon.DeviceIn, ByVal Description As String, ByVal Phase As Integer, ByVal isIncomer As Boolean, ByVal Way As Integer, ByVal Num As Integer, ByVal PhaseText As String, ByVal ModNumber As Integer, ByVal Text1 As String, ByVal Text2 As String, ByVal Text3 As String, ByVal X As Integer, ByVal Y As Integer, ByVal colornum As Color, ByVal element As ElectricalOMCommon.element)

        _draw_device_internal(ModuleType.FUSE, DeviceInformation, Phase)

    End Sub

    Private Sub DrawRCBO_to_busbar(ByVal DeviceInformation As ElectricalOMCommon.DeviceIn, ByVal Description As String,
                             ByVal Phase As Integer, ByVal _index As UInteger, ByVal _side As VDFTypes.FeederSide)
        _draw_device_to_busbar_internal(ModuleType.RCBO, DeviceInformation, Phase, _index, _side)
    End Sub

    Private Sub DrawRCBO(ByVal DeviceInformation As ElectricalOMCommon.DeviceIn, ByVal Description As String, ByVal Phase As Integer, ByVal isIncomer As Boolean, ByVal Way As Integer, ByVal Num As Integer, ByVal PhaseText As String, ByVal ModNumber As Integer, ByVal Text1 As String, ByVal Text2 As String, ByVal Text3 As String, ByVal Text4 As String, ByVal X As Integer, ByVal Y As Integer, ByVal colornum As Color, ByVal element As ElectricalOMCommon.element)

        _draw_device_internal(ModuleType.MCB, DeviceInformation, Phase)

    End Sub

    ''' <summary>
    ''' RCD on a busbar, at the same index and side as the circuit it protects.
    ''' </summary>
    Private Sub DrawRCD_to_busbar(ByVal DeviceInformation As ElectricalOMCommon.DeviceIn, ByVal ElementDescription As String,
                             ByVal Phase As Integer, ByVal _index As UInteger, ByVal _side As VDFTypes.FeederSide)
        _draw_device_to_busbar_internal(ModuleType.RCD, DeviceInformation, Phase, _index, _side)
    End Sub
    Private Sub DrawRCD(ByVal DeviceInformation As ElectricalOMCommon.DeviceIn, ByVal ElementDescription As String, ByVal Phase As Integer, ByVal isIncomer As Boolean, ByVal Way As Integer, ByVal Num As Integer, ByVal PhaseText As String, ByVal ModNumber As Integer, ByVal Text1 As String, ByVal Text2 As String, ByVal Text3 As String, ByVal X As Integer, ByVal Y As Integer, ByVal colornum As Color)

        _draw_device_internal(ModuleType.MCB, DeviceInformation, Phase)

    End Sub
    Private Sub DrawCONTACTOR(ByVal DeviceInformation As ElectricalOMCommon.DeviceIn, ByVal ElementDescription As String, ByVal Phase As Integer, ByVal isIncomer As Boolean, ByVal Way As Integer, ByVal Num As Integer, ByVal PhaseText As String, ByVal ModNumber As Integer, ByVal Text1 As String, ByVal Text2 As String, ByVal Text3 As String, ByVal X As Integer, ByVal Y As Integer, ByVal colornum As Color)

        _draw_device_internal(ModuleType.MCB, DeviceInformation, Phase)

    End Sub
    Private Sub DrawISOLATOR(ByVal DeviceInformation As ElectricalOMCommon.DeviceIn, ByVal Phase As Integer, ByVal Num As Integer, ByVal PhaseText As String, ByVal ModNumber As Integer, ByVal Text1 As String, ByVal Text2 As String, ByVal Text3 As String, ByVal X As Integer, ByVal Y As Integer, ByVal colornum As Color)

        _draw_device_internal(ModuleType.MCB, DeviceInformation, Phase)

    End Sub

    Private Sub DrawSpare_RCD_SolidBusbar(ByVal Num As Integer, ByVal CurrNum As Integer, ByVal X As Integer, ByVal Y As Integer)

        _draw_spare_internal()

    End Sub

#End Region

#Region "Draw Spare Internal"

    Private Sub DrawSpare_to_busbar(ByVal _index As UInteger, ByVal _side As VDFTypes.FeederSide)
        _draw_spare_to_busbar_internal(_index, _side)
    End Sub
    ''' <summary>
    ''' Places one spare module in the next free slot. The caller advances num and start_x itself.
    ''' </summary>
    Private Sub DrawSpare(ByVal Num As Integer, ByVal CurrNum As Integer, ByVal X As Integer, ByVal Y As Integer)

        _draw_spare_internal()

    End Sub

#End Region

#Region "Calculate Total Global Module Width"

    ''' <summary>
    ''' Adds to the ByRef total, one term per incomer device present, each (db.type + 1) * modWidth
    ''' + 1. For db.type 1 with a short-circuit incomer and an isolating switch, that is 121 + 121 =
    ''' 242. The caller must start from zero, as both callers do with a freshly declared Integer.
    ''' </summary>
    Protected Sub _calculate_total_mod_width(ByVal db As ElectricalOMCommon.db, ByRef _total_mod_width As Integer)
        If db.useIncomerSC Then
            _total_mod_width += (db.type + 1) * modWidth + 1
        End If
        If db.useIncomerEarth Then
            _total_mod_width += (db.type + 1) * modWidth + 1
        End If
        If db.use_isolating_switch Then
            _total_mod_width += (db.type + 1) * modWidth + 1
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Returns the device's family type, which callers use to choose between the MCB, RCBO and fuse
    ''' branches. The MCB case also takes the family values 3, 4 and 7.
    ''' </summary>
    Protected Function _obtain_cpd_information(ByVal _device_information As ElectricalOMCommon.DeviceIn, ByRef _cpd_description As String, Optional ByVal _incomer As Boolean = False) As ElectricalOMCommon.DeviceType.EnumDeviceInType
        Dim DevicefamelyType As ElectricalOMCommon.DeviceType.EnumDeviceInType = _device_information.DeviceFamelyType
        Dim BrandName As String = _device_information.Description
        Select Case DevicefamelyType
            Case ElectricalOMCommon.DeviceType.EnumDeviceInType.MCB, 3, 4, 7
                If DevicefamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.MCB Then
                    If _device_information.Description.Contains("Type B") Or _device_information.Description.Contains("Type 2") Or _device_information.Description.Contains("type B") Or _device_information.Description.Contains("type 2") Or
                        _device_information.Description.Contains("Type 1") Or _device_information.Description.Contains("type 1") Then
                        BrandName += " B"
                    ElseIf _device_information.Description.Contains("Type C") Or _device_information.Description.Contains("Type 3") Or
                            _device_information.Description.Contains("type C") Or _device_information.Description.Contains("type 3") Then
                        BrandName += " C"
                    ElseIf _device_information.Description.Contains("Type D") Or _device_information.Description.Contains("Type 4") Or
                            _device_information.Description.Contains("type D") Or _device_information.Description.Contains("type 4") Then
                        BrandName += " D"
                    End If
                End If
            Case ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO

                BrandName = BrandName & _device_information.IDn_RCD(Nothing) & "mA"
                If _device_information.Description.Contains("Type B") Or _device_information.Description.Contains("Type 2") Or _device_information.Description.Contains("type B") Or _device_information.Description.Contains("type 2") Then
                    BrandName += " B"
                ElseIf _device_information.Description.Contains("Type C") Or _device_information.Description.Contains("Type 3") Or
                        _device_information.Description.Contains("type C") Or _device_information.Description.Contains("type 3") Then
                    BrandName += " C"
                ElseIf _device_information.Description.Contains("Type D") Or _device_information.Description.Contains("Type 4") Or
                        _device_information.Description.Contains("type D") Or _device_information.Description.Contains("type 4") Then
                    BrandName += " D"
                End If

            Case ElectricalOMCommon.DeviceType.EnumDeviceInType.FUSE
                BrandName = "FUSE"
        End Select
        Return DevicefamelyType
    End Function
    ''' <summary>
    ''' Draws a board's incomer devices in a fixed order: short-circuit incomer, then earth incomer
    ''' (an RCD), then isolating switch, each taking db.type + 1 modules. When "Incomer_NewRail" is
    ''' set, UpdatePosition and the start_x advance are skipped, so the incomers do not move the
    ''' main rail cursor. They are placed with their own cursor, Incomers_start_x.
    ''' </summary>
    Protected Sub _draw_incomers_internal(ByVal db As ElectricalOMCommon.db)

        If db.useIncomerSC Then

            'total number of modules occupied by the incomer device.
            Dim dbIncomersModuleNum As Integer = db.type + 1

            Dim BrandName As String
            Dim _device_type As ElectricalOMCommon.DeviceType.EnumDeviceInType = _obtain_cpd_information(db.DeviceInIncomerSC, BrandName)

            ' Maps the board colour to a two-letter code: Sienna to "BR", Black to "BL", Gray to
            ' "GR". Any other colour keeps the default "BR".
            Dim SParRorBus As String = "BR"

            Select Case db.Color

                Case Color.Sienna
                    SParRorBus = "BR"
                Case Color.Black
                    SParRorBus = "BL"
                Case Color.Gray
                    SParRorBus = "GR"

            End Select

            ' An RCBO incomer is drawn through DrawMCB under the label "RCBO". Families outside
            ' the listed cases draw nothing and leave every cursor unchanged.
            Select Case _device_type

                Case ElectricalOMCommon.DeviceType.EnumDeviceInType.MCB, 3, 4, 7

                    If Not BVData.Item("Incomer_NewRail") Then
                        UpdatePosition(num, numOnCurrentRail, dbIncomersModuleNum, db.kind, ModuleType.IncomerMCB)
                    End If
                    Call DrawMCB(db.DeviceInIncomerSC, "", db.type, True, 0, num, SParRorBus, dbIncomersModuleNum, BrandName, "In=" & ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(db.IncomerInn, 1) & "A", "Icu=" & db.IncomerSCUltimeate_kA & "kA", Incomers_start_x, Incomers_start_y, db.Color, db)
                    If Not BVData.Item("Incomer_NewRail") Then
                        ' Moves the main cursor by the incomer's width in the current direction.
                        ' For db.type 3 that is 4 * 60 + 1 = 241 units to the right when Direction
                        ' is 1.
                        start_x += Direction * (dbIncomersModuleNum * modWidth + 1)
                    End If

                Case ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO

                    If Not BVData.Item("Incomer_NewRail") Then
                        UpdatePosition(num, numOnCurrentRail, dbIncomersModuleNum, db.kind, ModuleType.IncomerMCB)
                    End If
                    BrandName = "RCBO"
                    Call DrawMCB(db.DeviceInIncomerSC, "", db.type, True, 0, num, SParRorBus, dbIncomersModuleNum, BrandName, "In=" & ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(db.IncomerInn, 1) & "A", "Icu=" & db.IncomerSCUltimeate_kA & "kA", Incomers_start_x, Incomers_start_y, db.Color, db)
                    If Not BVData.Item("Incomer_NewRail") Then
                        start_x += Direction * (dbIncomersModuleNum * modWidth + 1)
                    End If

                Case ElectricalOMCommon.DeviceType.EnumDeviceInType.FUSE

                    If Not BVData.Item("Incomer_NewRail") Then
                        UpdatePosition(num, numOnCurrentRail, dbIncomersModuleNum, db.kind, ModuleType.IncomerMCB)
                    End If

                    Call DrawFuse(db.DeviceInIncomerSC, "", db.type, True, 0, num, SParRorBus, dbIncomersModuleNum, BrandName, "In=" & ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(db.IncomerInn, 1) & "A", "Icu=" & db.IncomerSCUltimeate_kA & "kA", Incomers_start_x, Incomers_start_y, db.Color, db)
                    If Not BVData.Item("Incomer_NewRail") Then
                        start_x += Direction * (dbIncomersModuleNum * modWidth + 1)
                    End If

            End Select
        End If

        If db.useIncomerEarth Then

            'total number of modules occupied by the incomer device.
            Dim dbIncomersModuleNum As Integer = db.type + 1

            Dim SParRorBus As String = "BR"
            Dim _device As ElectricalOMCommon.DeviceIn = db.DeviceInRCD
            Dim _device_type As ElectricalOMCommon.DeviceType.EnumDeviceInType = _device.DeviceFamelyType
            Dim _rcd_type As String = db._incomer_rcd_classification_type

            Dim BrandName As String = _device.Description

            Select Case db.Color
                Case Color.Sienna
                    SParRorBus = "BR"
                Case Color.Black
                    SParRorBus = "BL"
                Case Color.Gray
                    SParRorBus = "GR"
            End Select

            Dim disconnection_time As String = _device.RCD_Type

            If Not BVData.Item("Incomer_NewRail") Then
                UpdatePosition(num, numOnCurrentRail, dbIncomersModuleNum, db.kind, ModuleType.IncomerRCD)
            End If
            Call DrawRCD(_device, "", db.type, True, 0, num, SParRorBus, dbIncomersModuleNum, BrandName, "IΔn=" & ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(db.IncomerIDn_RCD, 1) & "mA", disconnection_time, Incomers_start_x, Incomers_start_y, db.Color)
            ' The incomer cursor always advances, whether or not the incomers share the main rail,
            ' so a following isolating switch starts after this RCD.
            Incomers_start_x += Direction * (dbIncomersModuleNum * modWidth + 1)
            If Not BVData.Item("Incomer_NewRail") Then
                start_x += Direction * (dbIncomersModuleNum * modWidth + 1)
            End If

            ' The module number advances even on a separate incomer rail, so the numbering of
            ' later devices counts the incomers.
            num += dbIncomersModuleNum
        End If

        If db.use_isolating_switch Then

            'total number of modules occupied by the incomer device.
            Dim dbIncomersModuleNum As Integer = db.type + 1
            Dim SParRorBus As String = "BR"

            Dim text As String = db.IncomerDescriptionSC(False, False)
            Select Case db.Color
                Case Color.Sienna
                    SParRorBus = "BR"
                Case Color.Black
                    SParRorBus = "BL"
                Case Color.Gray
                    SParRorBus = "GR"
            End Select

            ' An isolating switch whose type text contains "AC20" is labelled "ISOLATOR" instead
            ' of the board's incomer description.
            If db.isolating_switch_type.Contains("AC20") Then
                text = "ISOLATOR"
            End If

            If Not BVData.Item("Incomer_NewRail") Then
                UpdatePosition(num, numOnCurrentRail, dbIncomersModuleNum, db.kind, ModuleType.IncomerIsolator)
            End If
            ' Split() with no argument splits on whitespace, so only the first word of the switch
            ' type is passed on.
            Call DrawISOLATOR(Nothing, db.type, num, SParRorBus, dbIncomersModuleNum, text, db.isolating_switch_type.Split()(0), db.isolating_switch_ampare & "A", Incomers_start_x, Incomers_start_y, db.Color)
            Incomers_start_x += Direction * (dbIncomersModuleNum * modWidth + 1)
            If Not BVData.Item("Incomer_NewRail") Then
                start_x += Direction * (dbIncomersModuleNum * modWidth + 1)
            End If
            num += dbIncomersModuleNum

        End If
    End Sub
    ''' <summary>
    ''' When incomers get their own rail and Center is True, the rail is centred. With Total_width
    ''' 1000 and a total width of 242, Incomers_start_x becomes 1000 / 2 - 121 = 379 for Direction
    ''' 1, or 621 for Direction -1. The division is floating point and is rounded on assignment to
    ''' the Integer field.
    ''' </summary>
    Private Sub DrawIncomers(ByVal db As ElectricalOMCommon.db, ByVal Center As Boolean)

        If BVData.Item("Incomer_NewRail") Then

            Dim _total_mod_width As Integer
            Call _calculate_total_mod_width(db, _total_mod_width)

            If Center Then Incomers_start_x = Total_width / 2 - (Direction * _total_mod_width / 2)

        End If

        ' A board tagged with a SwitchBoardOM has the incomers of each of its switchboards drawn
        ' in turn, in the order they are listed, instead of its own.
        Dim bord As Primitives.SwitchBoardOM = TryCast(db.ExtendedTag, Primitives.SwitchBoardOM)

        If bord IsNot Nothing Then

            For Each sb As Primitives.CircuitOM In bord.Switchboards

                bord = DirectCast(sb, Primitives.SwitchBoardOM)

                Dim _db As ElectricalOMCommon.db = sb.TreeNode

                _draw_incomers_internal(_db)
            Next
        Else
            _draw_incomers_internal(db)
        End If

    End Sub
    ''' <summary>
    ''' Forces Direction to 1 before drawing, so busbar incomers always advance to the right,
    ''' whatever the board kind set earlier.
    ''' </summary>
    Private Sub DrawIncomers_SolidBusbar(ByVal db As ElectricalOMCommon.db, ByVal HasAtListOneRCD As Boolean)

        Dim _total_mod_width As Integer
        Call _calculate_total_mod_width(db, _total_mod_width)

        Direction = 1

        _draw_incomers_internal(db)

    End Sub

    ''' <summary>
    ''' Goes over the raw db.Nodes, not _ways_of, and draws one RCD per fed circuit or sub-board
    ''' that uses one. Earth_start_x advances by (type + 1) * modWidth + 1 without Direction, so
    ''' these RCDs always run to the right.
    ''' </summary>
    Private Sub DrawRCDs_SolidBusbar(ByVal db As ElectricalOMCommon.db, ByVal maxNumOnRail As Integer)

        For Each node As ElectricalOMCommon.Tree.TreeNode In db.Nodes

            If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Or node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then

                Dim element As ElectricalOMCommon.element = node

                If element.use_rcd Then ' RCD exist 

                    Dim dbRCDModuleNum As Integer = element.type + 1
                    Dim SparRorBus As String = "BR"
                    Dim _device As ElectricalOMCommon.DeviceIn = element.DeviceInRCD
                    Dim _device_type As ElectricalOMCommon.DeviceType.EnumDeviceInType = _device.DeviceFamelyType
                    Dim _rcd_type As String = element._rcd_classification_type

                    Dim BrandName As String = _device.Description

                    Select Case element.Color

                        Case Color.Sienna
                            SparRorBus = "BR"
                        Case Color.Black
                            SparRorBus = "BL"
                        Case Color.Gray
                            SparRorBus = "GR"

                    End Select

                    Dim Typetext As String = _device.RCD_Type

                    Call UpdatePosition_SolidBusbarRCD(num, numOnCurrentRail, dbRCDModuleNum, db.kind, ModuleType.RCD, Earth_start_x, Earth_start_y)
                    Call DrawRCD(_device, element.Description, element.type, False, element.next_way, num, SparRorBus, dbRCDModuleNum, BrandName, "IΔn=" & ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(element.IDn_RCD, 1) & "mA", Typetext, Earth_start_x, Earth_start_y, element.Color)

                    Earth_start_x += (dbRCDModuleNum * modWidth + 1)

                    num += dbRCDModuleNum

                End If

            End If

        Next

    End Sub
    ''' <summary>
    ''' The RCD cursor starts after the incomers when "Earth_AfterIncomer" is set, and at
    ''' start_x_origin otherwise.
    ''' </summary>
    Private Sub DrawRCDs(ByVal db As ElectricalOMCommon.db)
        Dim dbRCDModuleNum As Integer

        If BVData.Item("Earth_AfterIncomer") Then
            Earth_start_x = Incomers_start_x
        Else
            Earth_start_x = start_x_origin
        End If

        ' Only fed circuits (FC) and sub-boards (DB) can carry an RCD. Spares and other nodes are
        ' passed over.
        For Each node As ElectricalOMCommon.Tree.TreeNode In db.Nodes

            If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Or node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then

                Dim element As ElectricalOMCommon.element = node

                If element.use_rcd Then ' RCD exist 

                    dbRCDModuleNum = element.type + 1
                    Dim SparRorBus As String = "BR"
                    Dim _device As ElectricalOMCommon.DeviceIn = element.DeviceInRCD
                    Dim _device_type As ElectricalOMCommon.DeviceType.EnumDeviceInType = _device.DeviceFamelyType
                    Dim _rcd_type As String = element._rcd_classification_type

                    Dim BrandName As String = _device.Description

                    Select Case element.Color

                        Case Color.Sienna
                            SparRorBus = "BR"
                        Case Color.Black
                            SparRorBus = "BL"
                        Case Color.Gray
                            SparRorBus = "GR"

                    End Select

                    Dim Typetext As String = _device.RCD_Type

                    UpdatePosition(num, numOnCurrentRail, dbRCDModuleNum, db.kind, ModuleType.RCD)
                    ' Each RCD is placed at the main cursor, and the main and earth cursors then
                    ' advance together by Direction * ((type + 1) * modWidth + 1). Later devices
                    ' therefore follow the RCDs on the same rail.
                    Earth_start_y = start_y
                    Earth_start_x = start_x
                    Call DrawRCD(_device, element.Description, element.type, False, element.next_way, num, SparRorBus, dbRCDModuleNum, BrandName, "IΔn=" & ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(element.IDn_RCD, 1) & "mA", Typetext, Earth_start_x, Earth_start_y, element.Color)
                    Earth_start_x += Direction * (dbRCDModuleNum * modWidth + 1)
                    start_x += Direction * (dbRCDModuleNum * modWidth + 1)
                    num += dbRCDModuleNum
                End If

            End If

        Next

    End Sub

    Private Sub UpdatePosition_SolidBusbarRCD(ByRef num As Integer, ByRef numOnCurrentRail As Integer, ByVal ModNumber As Integer, ByVal DBKind As Integer, ByVal ModuleType As ModuleType, ByRef StartX As Integer, ByRef StartY As Integer)

    End Sub
    Private Sub UpdatePosition_SolidBusbar(ByRef num As Integer, ByRef numOnCurrentRail As Integer, ByVal ModNumber As Integer, ByVal DBKind As Integer, ByVal ModuleType As ModuleType, ByVal isLeft As Boolean)

    End Sub
    Private Sub UpdatePosition(ByRef num As Integer, ByRef numOnCurrentRail As Integer, ByVal ModNumber As Integer, ByVal DBKind As Integer, ByVal ModuleType As ModuleType)

    End Sub
    ''' <summary>
    ''' Returns True at the first circuit position whose element uses an RCD, and False for a board
    ''' with none. It reads the raw positions rather than _ways_of, and skips positions without a
    ''' circuit. DirectCast throws if the tag is not a GroupOM or a circuit's node is not an
    ''' element.
    ''' </summary>
    Private Function DBHasAtLeastOneRCDinItsCircuits(ByVal db As ElectricalOMCommon.db) As Boolean
        Dim groupOM As Primitives.GroupOM = DirectCast(db.ExtendedTag, Primitives.GroupOM)

        For Each _item As Groups.PositionInformation In groupOM._position_information(False)

            If _item._circuit IsNot Nothing Then
                Dim _circuitOM As Primitives.CircuitOM = _item._circuit

                If TypeOf _circuitOM Is Primitives.SwitchBoardOM Then
                    _circuitOM = groupOM.ListAllSwitchboards.Item(_item._index)
                End If

                If DirectCast(_circuitOM.TreeNode, ElectricalOMCommon.element).use_rcd Then
                    Return True
                End If
            End If
        Next

        Return False
    End Function

#Region "NewPanel"


    ''' <summary>
    ''' With the default _alt of False, extension boards are put inline in _collection. The returned
    ''' second collection therefore receives nothing.
    ''' </summary>
    Protected Sub _obtain_nodes_collection(ByVal _db As ElectricalOMCommon.db, ByRef _collection As ElectricalOMCommon.Tree.ExtendedTreeNodeCollection,
                                           ByRef _extensions_collection As ElectricalOMCommon.Tree.ExtendedTreeNodeCollection)

        _extensions_collection = _obtain_nodes_collection_internal(_db, _collection)

    End Sub
    ''' <summary>
    ''' Each extension board is drawn by a full DrawBoard pass, in list order, starting at the given
    ''' placement.
    ''' </summary>
    Protected Sub _draw_extension_panels(ByVal _extension_boards As List(Of Primitives.StandardExtensionBoardOM), ByVal _placement As PanelControl.Placement)

        For Each _extension_board As Primitives.CircuitOM In _extension_boards

            Me.DrawBoard(DirectCast(_extension_board.TreeNode, ElectricalOMCommon.db), _placement, False)

        Next

    End Sub
    ''' <summary>
    ''' Lays out a busbar board in stages. First the outgoing devices go on a standard panel at the
    ''' north. Then come RCDs at their ways' indexes, then the incomers on a smaller panel, then any
    ''' extension boards, and the panel control's placement and building are finished last. Board
    ''' kinds 1 and 3 run to the right and kinds 2 and 4 to the left. Any other kind keeps the
    ''' previous Direction.
    ''' </summary>
    Public Sub DrawBoard_SolidBusbar(ByVal db As ElectricalOMCommon.db)

        _panel_control._refresh_panels_placement(PanelControl.Placement.N)
        _panel_control._create_new_panel(PanelControl.PanelType.StandardPanel)

        Dim HasAtListOneRCDinGroup As Boolean = DBHasAtLeastOneRCDinItsCircuits(db)
        Dim drawlastintdb As Boolean = True


        If db.kind = 1 Or db.kind = 3 Then
            Direction = 1
        ElseIf db.kind = 2 Or db.kind = 4 Then
            Direction = -1
        End If
        num = 1
        Dim maxNumOndown As Integer = 0
        Dim maxNumOnup As Integer = 0

        Dim groupOM As Primitives.GroupOM = DirectCast(db.ExtendedTag, Primitives.GroupOM)
        Dim _circuit As Primitives.CircuitOM
        Dim _extension_board As Primitives.StandardExtensionBoardOM
        Dim _extension_boards As New List(Of Primitives.StandardExtensionBoardOM)
        ' Each way is resolved to a tree node: a circuit position through its circuit
        ' (switchboards through the group's list), and an empty position through the node index
        ' the group maps it to.
        For Each _item As Groups.PositionInformation In _ways_of(groupOM)
            Dim _local_tree_node As ElectricalOMCommon.Tree.TreeNode
            'Get the _local_tree_node
            If _item._circuit IsNot Nothing Then
                _circuit = _item._circuit
                'If the circuit = SB 
                If TypeOf _circuit Is Primitives.SwitchBoardOM Then
                    _circuit = groupOM.ListAllSwitchboards.Item(_item._index)
                End If
                _local_tree_node = _circuit.TreeNode
            Else
                Dim _node_index As Integer = groupOM._find_node_index_from_real_index(_item._index, Nothing)
                _local_tree_node = db.Nodes(_node_index)
                _circuit = Nothing
            End If

            'Switch  to Tree_node

            _extension_board = TryCast(_circuit, Primitives.StandardExtensionBoardOM)
            ' Extension boards are only collected here. They are drawn on their own panels after
            ' the host board is finished.
            If _extension_board IsNot Nothing Then
                _extension_boards.Add(_extension_board)
            Else
                ' Only fed circuits, sub-boards and nodes named "Spare..." are placed. Other node
                ' kinds leave their busbar position empty.
                If _local_tree_node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Or _local_tree_node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Or _local_tree_node.Name.StartsWith("Spare") Then
                    Dim element As ElectricalOMCommon.element = _local_tree_node
                    If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Or element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then

                        ' A circuit without a protective device places nothing in this pass. Its
                        ' RCD, if any, is placed in the RCD pass below.
                        If element.useCPD Then ' CPD exist 
                            Dim dbIncomersModuleNum As Integer = element.type
                            Dim _device As ElectricalOMCommon.DeviceIn = db.DeviceInIncomerSC
                            Dim _device_type As ElectricalOMCommon.DeviceType.EnumDeviceInType = _device.DeviceFamelyType
                            Dim BrandName As String = _device.Description
                            Select Case _device_type
                                Case ElectricalOMCommon.DeviceType.EnumDeviceInType.MCB, 3, 4, 7
                                    Dim prot As String = element.protection_description(False, False).Split("/")(0)
                                    DrawMCB_to_busbar(_device, element.Description, element.type, _item._internal_index, _item._side)
                                Case ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO
                                    Dim Idn As String = _device.IDn_RCD(Nothing) & "mA"
                                    Dim prot As String = element.protection_description(False, False).Split("/")(0)
                                    Dim loca_brand As String = prot.Split(" "c)(1)
                                    DrawRCBO_to_busbar(_device, element.Description, element.type, _item._internal_index, _item._side)
                                Case ElectricalOMCommon.DeviceType.EnumDeviceInType.FUSE
                                    DrawFuse_to_busbar(_device, element.Description, element.type, _item._internal_index, _item._side)
                            End Select
                        End If

                    Else
                        ' A spare way gets a spare occupant at its own busbar index and side.
                        DrawSpare_to_busbar(_item._internal_index, _item._side)
                    End If

                End If
            End If

        Next


        'RCDs
        If Not BVData.Item("Earth_NewRail") Then
            ' RCDs go on the same busbar layout only when "Earth_NewRail" is off and some circuit
            ' uses one. For kinds 1 and 3 with "Earth_Down", the incomers are drawn first on an
            ' upward smaller panel at the north. Direction then flips to -1, and a standard panel
            ' at the south takes the RCDs. Kinds 2 and 4 with "Earth_Up" mirror this.
            ' drawlastintdb is cleared so the incomers are not drawn a second time.
            If HasAtListOneRCDinGroup Then
                If db.kind = 1 Or db.kind = 3 Then
                    If BVData.Item("Earth_Down") Then
                        _panel_control._refresh_panels_placement(PanelControl.Placement.N)
                        _panel_control._force_standard_panel(True)
                        _panel_control._set_upward_direction(True)
                        _panel_control._create_new_panel(PanelControl.PanelType.SmallerPanel)
                        DrawIncomers_SolidBusbar(db, HasAtListOneRCDinGroup)
                        drawlastintdb = False
                        Direction = -1
                        _panel_control._refresh_panels_placement(PanelControl.Placement.S)
                        _panel_control._force_standard_panel(False)
                        _panel_control._create_new_panel(PanelControl.PanelType.StandardPanel)
                    End If
                ElseIf db.kind = 2 Or db.kind = 4 Then
                    If BVData.Item("Earth_Up") Then
                        _panel_control._refresh_panels_placement(PanelControl.Placement.S)
                        _panel_control._force_standard_panel(True)
                        _panel_control._set_upward_direction(True)
                        _panel_control._create_new_panel(PanelControl.PanelType.SmallerPanel)
                        DrawIncomers_SolidBusbar(db, HasAtListOneRCDinGroup)
                        drawlastintdb = False
                        Direction = 1
                        _panel_control._refresh_panels_placement(PanelControl.Placement.N)
                        _panel_control._force_standard_panel(False)
                        _panel_control._create_new_panel(PanelControl.PanelType.StandardPanel)
                    End If
                End If
                ' Second pass over the same ways, placing each circuit's RCD at the same index and
                ' side as the circuit. Extension boards and spares are passed over.
                For Each _item As Groups.PositionInformation In _ways_of(groupOM)
                    Dim _local_tree_node As ElectricalOMCommon.Tree.TreeNode
                    'Get the _local_tree_node
                    If _item._circuit IsNot Nothing Then
                        _circuit = _item._circuit
                        'If the circuit = SB 
                        If TypeOf _circuit Is Primitives.SwitchBoardOM Then
                            _circuit = groupOM.ListAllSwitchboards.Item(_item._index)
                        End If
                        _local_tree_node = _circuit.TreeNode
                    Else
                        Dim _node_index As Integer = groupOM._find_node_index_from_real_index(_item._index, Nothing)
                        _local_tree_node = db.Nodes(_node_index)
                    End If


                    'Switch  to Tree_node

                    _extension_board = TryCast(_circuit, Primitives.StandardExtensionBoardOM)

                    If _extension_board Is Nothing AndAlso (_local_tree_node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Or _local_tree_node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB) Then
                        Dim node As ElectricalOMCommon.element = _local_tree_node
                        If node.use_rcd Then
                            Dim dbRCDModuleNum As Integer = node.type + 1
                            Dim _device As ElectricalOMCommon.DeviceIn = node.DeviceInRCD
                            Dim _device_type As ElectricalOMCommon.DeviceType.EnumDeviceInType = _device.DeviceFamelyType
                            Dim _rcd_type As String = node._rcd_classification_type

                            Dim BrandName As String = _device.Description

                            Dim Typetext As String = _device.RCD_Type

                            DrawRCD_to_busbar(_device, node.Description, node.type, _item._internal_index, _item._side)
                        End If
                    End If

                Next
            End If
        End If

        ' When RCDs get their own rail, it is a standard panel at the north going upward for
        ' "Earth_Up", or at the south going downward for "Earth_Down". The RCDs are drawn in
        ' db.Nodes order.
        If BVData.Item("Earth_NewRail") And HasAtListOneRCDinGroup Then
            _panel_control._force_standard_panel(True)
            If BVData.Item("Earth_Up") Then
                _panel_control._refresh_panels_placement(PanelControl.Placement.N)
                _panel_control._set_upward_direction(True)
            ElseIf BVData.Item("Earth_Down") Then
                _panel_control._refresh_panels_placement(PanelControl.Placement.S)
                _panel_control._set_upward_direction(False)
            End If
            _panel_control._create_new_panel(PanelControl.PanelType.StandardPanel)
            DrawRCDs_SolidBusbar(db, If(maxNumOnup > maxNumOndown, maxNumOnup, maxNumOndown))
        End If

        ' Incomers that were not drawn earlier go on a smaller panel on the side opposite the
        ' earth rail: south and downward for "Earth_Up", north and upward for "Earth_Down". With
        ' neither option set, the current placement and direction are kept.
        If drawlastintdb Then
            _panel_control._force_standard_panel(True)
            If BVData.Item("Earth_Up") Then
                _panel_control._refresh_panels_placement(PanelControl.Placement.S)
                _panel_control._set_upward_direction(False)
            ElseIf BVData.Item("Earth_Down") Then
                _panel_control._refresh_panels_placement(PanelControl.Placement.N)
                _panel_control._set_upward_direction(True)
            End If

            _panel_control._create_new_panel(PanelControl.PanelType.SmallerPanel)


            DrawIncomers_SolidBusbar(db, HasAtListOneRCDinGroup)
        End If

        _panel_control._force_standard_panel(True)

        ' Extension boards are placed north when "Extensions_Up" is set and south otherwise. Both
        ' finishing calls come after them, so their panels are included in the final placement.
        If BVData.Item("Extensions_Up") Then
            _draw_extension_panels(_extension_boards, PanelControl.Placement.N)
        Else
            _draw_extension_panels(_extension_boards, PanelControl.Placement.S)
        End If

        _panel_control._finish_panels_placement()

        _panel_control._finish_building_panels()

    End Sub
    Private Sub DrawSolidBusBarsCenterBox(ByVal startX As Integer, ByVal startY As Integer, ByVal type As Integer, ByVal ColorText As String, ByVal WayLeft As Integer, ByVal dbkind As Integer, ByVal dbTotWays As Integer, ByVal dbtype As Integer)

    End Sub
    Private Sub DrawBusBars(ByVal maxNumOnRail As Integer, ByVal db As ElectricalOMCommon.db)

    End Sub

#End Region


    ''' <summary>
    ''' True only for a spare whose siblings, from its own index to the end, are all spares, meaning
    ''' it belongs to the trailing run of spares. For the nodes Circuit, Spare, Circuit, Spare,
    ''' Spare, the spare at index 1 gives False and the one at index 3 gives True. Any node not
    ''' named "Spare..." gives False.
    ''' </summary>
    Private Function isLastSpare(ByVal node As ElectricalOMCommon.Tree.TreeNode) As Boolean
        Dim x As Boolean = False

        If node.Name.StartsWith("Spare") Then
            Dim y As Boolean = False
            For i As Integer = node.Index To node.Parent.Nodes.Count - 1
                If Not (node.Parent.Nodes(i).Name.StartsWith("Spare")) Then
                    y = True
                    Exit For
                End If
            Next
            If y = False Then
                x = True
            End If
        End If

        Return x
    End Function

    ''' <summary>
    ''' The board's ways in order: the group's positions without the two after a three-phase
    ''' circuit, which it covers. They hold no circuit, yet they are no spare way of their own.
    ''' </summary>
    Protected Function _ways_of(ByVal _group As Primitives.GroupOM) As List(Of Groups.PositionInformation)
        Dim _ways As New List(Of Groups.PositionInformation)
        ' Counts positions still to be skipped after a three-phase circuit. For positions L1L2L3
        ' circuit, empty, empty, single-phase circuit, spare, the result is the three-phase
        ' circuit, the single-phase circuit and the spare. The two skipped positions are dropped
        ' whatever they hold.
        Dim _covered As Integer = 0
        For Each _item As Groups.PositionInformation In _group._position_information(False)
            If _covered > 0 Then
                _covered -= 1
            Else
                _ways.Add(_item)
                If _item._circuit IsNot Nothing AndAlso _item._circuit.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then _covered = 2
            End If
        Next
        Return _ways
    End Function

    ''' <summary>
    ''' Returns the circuit unchanged, except that a switchboard is swapped for the group's
    ''' switchboard entry at _index. There is no As clause, so the result is typed Object.
    ''' </summary>
    Protected Function _obtain_circuit_standing(ByVal _circuit As Primitives.CircuitOM, ByVal _group As Primitives.GroupOM,
                                                ByVal _index As UInteger)

        If TypeOf _circuit Is Primitives.SwitchBoardOM Then
            _circuit = _group.ListAllSwitchboards(_index)
        End If

        Return _circuit
    End Function

    ''' <summary>
    ''' Appends a copy of the extension board's own node to the first collection, then a copy of
    ''' each of its ways to the second. When no second collection is given, the ways become children
    ''' of the copied board node. Passing the same collection twice, as
    ''' _obtain_nodes_collection_internal does, puts them directly after the board node.
    ''' </summary>
    Protected Sub _take_up_extensions_nodes(ByVal _extension_board As Primitives.GroupOM, ByVal _first_collection As ElectricalOMCommon.Tree.ExtendedTreeNodeCollection,
                                            Optional ByVal _second_collection As ElectricalOMCommon.Tree.ExtendedTreeNodeCollection = Nothing)
        Dim _circuit As Primitives.CircuitOM = _extension_board
        Dim _node As ElectricalOMCommon.Tree.TreeNode = _panel_control._copy_any(_circuit.TreeNode, False)
        If _second_collection Is Nothing Then _second_collection = _node.Nodes
        _first_collection.Add(_node)
        For Each _item As Groups.PositionInformation In _ways_of(_extension_board)
            If _item._circuit IsNot Nothing Then
                _second_collection.Add(_panel_control._copy_any(_obtain_circuit_standing(_item._circuit, _extension_board, _item._index).TreeNode, False))
            Else
                Dim _node_index As Integer = _extension_board._find_node_index_from_real_index(_item._index, Nothing)
                _second_collection.Add(_panel_control._copy_any(_circuit.TreeNode.Nodes(_node_index), False))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds the flat list of nodes a board draws, as copies obtained through
    ''' _panel_control._copy_any, in _ways_of order. _collection is replaced by the child collection
    ''' of a new TreeNode, so any collection passed in is discarded. Extension boards go into
    ''' _collection unless _alt is set, in which case they go into the returned second collection.
    ''' </summary>
    Protected Function _obtain_nodes_collection_internal(ByVal _db As ElectricalOMCommon.db, ByRef _collection As ElectricalOMCommon.Tree.ExtendedTreeNodeCollection,
                                                         Optional ByVal _alt As Boolean = False) As ElectricalOMCommon.Tree.ExtendedTreeNodeCollection

        Dim _tree_node As New ElectricalOMCommon.Tree.TreeNode
        _collection = _tree_node.Nodes

        Dim _second_collection As ElectricalOMCommon.Tree.ExtendedTreeNodeCollection = New ElectricalOMCommon.Tree.TreeNode().Nodes

        Dim _groupOM As Primitives.GroupOM = DirectCast(_db.ExtendedTag, Primitives.GroupOM)
        Dim _list_of_all_circuits_position As List(Of Groups.PositionInformation) = _ways_of(_groupOM)
        For Each _item As Groups.PositionInformation In _list_of_all_circuits_position

            Dim _circuit As Primitives.CircuitOM = _item._circuit
            If _circuit IsNot Nothing Then
                Dim _extension_board As Primitives.GroupOM = TryCast(_circuit, Primitives.StandardExtensionBoardOM)

                If _extension_board Is Nothing Then
                    _collection.Add(_panel_control._copy_any(_obtain_circuit_standing(_circuit, _groupOM, _item._index).TreeNode, False))
                Else

                    If Not _alt Then _take_up_extensions_nodes(_extension_board, _collection, _collection) Else _take_up_extensions_nodes(_extension_board, _second_collection)

                End If

            Else
                ' Empty positions are copied from the board's own nodes, at the index the group
                ' maps the position to.
                Dim _node_index As Integer = _groupOM._find_node_index_from_real_index(_item._index, Nothing)
                _collection.Add(_panel_control._copy_any(_db.Nodes(_node_index), False))
            End If
        Next

        Return _second_collection
    End Function
    ''' <summary>
    ''' Returns only the main collection. With the default _alt, the extension boards' nodes are
    ''' already inside it.
    ''' </summary>
    Protected Function _obtain_nodes_collection(ByVal _db As ElectricalOMCommon.db) As ElectricalOMCommon.Tree.ExtendedTreeNodeCollection
        Dim _collection As ElectricalOMCommon.Tree.ExtendedTreeNodeCollection = Nothing
        _obtain_nodes_collection_internal(_db, _collection)


        Return _collection
    End Function

    ''' <summary>
    ''' Draws a rail board in order: incomers on a smaller panel, RCDs on their own rail when
    ''' configured to come first, then the board's ways on a standard panel, then RCDs on their own
    ''' rail when configured to come last. An extension board call leaves the finishing steps to the
    ''' caller.
    ''' </summary>
    Public Sub DrawBoard(ByVal db As ElectricalOMCommon.db, Optional ByVal _beginning_placement As PanelControl.Placement = PanelControl.Placement.N,
                         Optional _extension_board As Boolean = False)

        Dim HasAtListOneRCDinGroup As Boolean = DBHasAtLeastOneRCDinItsCircuits(db)

        If _beginning_placement = PanelControl.Placement.N Then
            _panel_control._set_upward_direction(True)
        Else
            _panel_control._set_upward_direction(False)
        End If


        ' The incomer panel is created only when the board has at least one incomer device.
        ' "Incomer_Down" makes it go downward, and otherwise it goes upward.
        If db.useIncomerSC Or db.useIncomerEarth Or db.use_isolating_switch Then
            _panel_control._refresh_panels_placement(_beginning_placement)
            If BVData.Item("Incomer_Down") Then
                _panel_control._set_upward_direction(False)
            Else
                _panel_control._set_upward_direction(True)
            End If

            _panel_control._create_new_panel(PanelControl.PanelType.SmallerPanel)
            DrawIncomers(db, True)
        End If

        ' The separate RCD rail is drawn before the ways only when "Earth_End" is off and the
        ' earth rail is on the same side as the incomers: both down (north placement) or both up
        ' (south placement).
        If BVData.Item("Earth_NewRail") And HasAtListOneRCDinGroup And Not BVData.Item("Earth_End") Then
            If BVData.Item("Incomer_Down") Then
                _panel_control._refresh_panels_placement(PanelControl.Placement.N)
                If BVData.Item("Earth_Down") Then
                    _panel_control._create_new_panel(PanelControl.PanelType.StandardPanel)
                    DrawRCDs(db)

                End If
            ElseIf BVData.Item("Incomer_Up") Then
                _panel_control._refresh_panels_placement(PanelControl.Placement.S)
                If BVData.Item("Earth_Up") Then
                    _panel_control._create_new_panel(PanelControl.PanelType.StandardPanel)
                    DrawRCDs(db)
                End If
            End If
        End If


        Dim maxNumOnDown As Double = 0
        Dim colornum As Color = db.Color
        Dim lastphase As Boolean = False
        ' A three-phase board without "Phase_Continue" is drawn in colour passes starting with
        ' Sienna. With "Earth_End" also set, RCDs are held back and drawn at the end of each pass.
        If Not BVData.Item("Phase_Continue") Then
            If db.type = Electrical.TypeMeasurement.ThreeP Then
                colornum = Color.Sienna
                If BVData.Item("Earth_End") Then
                    lastphase = True
                End If
            End If
        End If

        Dim _list_of_tree_node_drawn As New List(Of ElectricalOMCommon.Tree.TreeNode)
        Dim _list_of_rcd_dbs As New List(Of ElectricalOMCommon.element)
        Dim _local_nodes_collection As ElectricalOMCommon.Tree.ExtendedTreeNodeCollection = _obtain_nodes_collection(db)

        ' Reopens placement at the current position so the ways start on a new standard panel
        ' after any incomer or RCD panels.
        _panel_control._refresh_panels_placement(_panel_control._current_placement)
        _panel_control._create_new_panel(PanelControl.PanelType.StandardPanel)

        For _item_index As Integer = 0 To _local_nodes_collection.Count - 1

            Dim _item As ElectricalOMCommon.Tree.TreeNode = _local_nodes_collection.Item(_item_index)

            ' The drawn list keeps a node from being placed twice across colour passes. A
            ' three-phase element matches every pass, so without the list it would be drawn in
            ' each one.
            If Not _list_of_tree_node_drawn.Contains(_item) Then
                Dim node As ElectricalOMCommon.Tree.TreeNode = _item

                If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Or node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then

                    Dim element As ElectricalOMCommon.element = node

                    ' And binds tighter than Or, so this reads as (no Phase_Continue, and the
                    ' element has the pass colour or is three-phase, and the board is three-phase)
                    ' or Phase_Continue or a single-phase board. In the last two cases every fed
                    ' circuit and sub-board is drawn in one pass, in collection order.
                    If (Not BVData.Item("Phase_Continue") And (colornum = element.Color Or element.type = Electrical.TypeMeasurement.ThreeP)) And db.type = Electrical.TypeMeasurement.ThreeP Or BVData.Item("Phase_Continue") Or db.type = Electrical.TypeMeasurement.SingleP Then


                        maxNumOnDown += element.type / db.type
                        _list_of_tree_node_drawn.Add(_item)

                        ' RCDs are collected only in colour-pass mode. They are drawn from this
                        ' list only when lastphase is set.
                        If Not BVData.Item("Phase_Continue") And (colornum = element.Color Or element.type = Electrical.TypeMeasurement.ThreeP) And db.type = Electrical.TypeMeasurement.ThreeP Then
                            If element.use_rcd Then
                                _list_of_rcd_dbs.Add(element)
                            End If
                        End If

                        If element.useCPD Then ' CPD exist 
                            ' The protective device's width comes from its pole count, so a 2-pole
                            ' MCB moves the cursor 2 * 60 + 1 = 121 units in the current
                            ' direction.
                            Dim dbIncomersModuleNum As Integer = element.CPDPoles
                            Dim BrandName As String
                            Dim _device_type As ElectricalOMCommon.DeviceType.EnumDeviceInType = _obtain_cpd_information(db.DeviceInIncomerSC, BrandName)
                            Dim SparRorBus As String = "BR"

                            Select Case element.Color

                                Case Color.Sienna
                                    SparRorBus = "BR"
                                Case Color.Black
                                    SparRorBus = "BL"
                                Case Color.Gray
                                    SparRorBus = "GR"

                            End Select

                            Select Case _device_type

                                Case ElectricalOMCommon.DeviceType.EnumDeviceInType.MCB, 3, 4, 7

                                    Call UpdatePosition(num, numOnCurrentRail, dbIncomersModuleNum, db.kind, ModuleType.MCB)
                                    Call DrawMCB(db.DeviceInIncomerSC, element.Description, element.type, False, element.next_way, num, SparRorBus, dbIncomersModuleNum, BrandName, "In=" & ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(element.Inn, 1) & "A", "Icu=" & element.protection_KA & "kA", start_x, start_y, element.Color, element)
                                    start_x += Direction * (dbIncomersModuleNum * modWidth + 1)
                                    num += dbIncomersModuleNum

                                Case ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO

                                    ' Under this supply setting an RCBO takes one extra module, so
                                    ' a 2-pole RCBO takes 3 modules and moves the cursor 181
                                    ' units.
                                    If Supply.systima_paroxis_index = 1 Then
                                        dbIncomersModuleNum = dbIncomersModuleNum + 1
                                    End If

                                    Dim Idn As String = db.DeviceInIncomerSC.IDn_RCD(Nothing) & "mA"
                                    Dim loca_brand As String = BrandName

                                    Call UpdatePosition(num, numOnCurrentRail, dbIncomersModuleNum, db.kind, ModuleType.RCBO)
                                    Dim mmm As Integer = dbIncomersModuleNum
                                    Call DrawRCBO(db.DeviceInIncomerSC, element.Description, element.type, False, element.next_way, num, SparRorBus, mmm, BrandName & "/" & loca_brand, "In=" & ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(element.Inn, 1) & "A", "Icu=" & element.protection_KA & "kA", Idn, start_x, start_y, element.Color, element)
                                    start_x += Direction * (mmm * modWidth + 1)
                                    num += mmm

                                Case ElectricalOMCommon.DeviceType.EnumDeviceInType.FUSE

                                    Call UpdatePosition(num, numOnCurrentRail, dbIncomersModuleNum, db.kind, ModuleType.FUSE)
                                    Call DrawFuse(db.DeviceInIncomerSC, element.Description, element.type, False, element.next_way, num, SparRorBus, dbIncomersModuleNum, BrandName, "In=" & ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(element.Inn, 1) & "A", "Icu=" & element.protection_KA & "kA", start_x, start_y, element.Color, element)
                                    start_x += Direction * (dbIncomersModuleNum * modWidth + 1)
                                    num += dbIncomersModuleNum

                            End Select

                        End If

                        ' An RCD is drawn straight after its circuit's device only when RCDs have
                        ' no separate rail. It takes type + 1 modules, for example 2 modules for a
                        ' type-1 element.
                        If element.use_rcd And Not BVData.Item("Earth_NewRail") Then

                            Dim dbRCDModuleNum As Integer = element.type + 1
                            Dim SparRorBus As String = "BR"
                            Dim _device As ElectricalOMCommon.DeviceIn = element.DeviceInRCD
                            Dim _device_type As ElectricalOMCommon.DeviceType.EnumDeviceInType = _device.DeviceFamelyType
                            Dim _rcd_type As String = element._rcd_classification_type

                            Dim BrandName As String = _device.Description

                            Select Case element.Color

                                Case Color.Sienna
                                    SparRorBus = "BR"
                                Case Color.Black
                                    SparRorBus = "BL"
                                Case Color.Gray
                                    SparRorBus = "GR"

                            End Select

                            Dim Typetext As String = _device.RCD_Type

                            Call UpdatePosition(num, numOnCurrentRail, dbRCDModuleNum, db.kind, ModuleType.RCD)

                            Call DrawRCD(_device, element.Description, element.type, False, element.next_way, num, SparRorBus, dbRCDModuleNum, BrandName, "IΔn=" & ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(element.IDn_RCD, 1) & "mA", Typetext, start_x, start_y, element.Color)
                            start_x += Direction * (dbRCDModuleNum * modWidth + 1)
                            num += dbRCDModuleNum
                        End If

                    End If

                ElseIf node.Name.StartsWith("Spare") Then
                    Dim spare As ElectricalOMCommon.spare = node
                    ' A spare is drawn unless it belongs to the trailing run of spares and
                    ' "DrawLastSpaces" is off. With the option on, every spare is drawn.
                    If ((Not isLastSpare(spare)) And (Not BVData.Item("DrawLastSpaces"))) Or (BVData.Item("DrawLastSpaces")) Then
                        ' Same precedence as for elements: in colour-pass mode a spare is drawn
                        ' only in the pass matching its own colour. A spare has no three-phase
                        ' exception.
                        If (Not BVData.Item("Phase_Continue") And colornum = spare.Color) And db.type = Electrical.TypeMeasurement.ThreeP Or BVData.Item("Phase_Continue") Or db.type = Electrical.TypeMeasurement.SingleP Then
                            Call UpdatePosition(num, numOnCurrentRail, 1, db.kind, ModuleType.Spare)
                            Call DrawSpare(num, numOnCurrentRail, start_x, start_y)
                            start_x += Direction * (1 * modWidth + 1)
                            num += 1
                        End If
                    End If
                End If
            End If

            ' At the end of a pass the colour moves on (Sienna, then Black, then Gray) and the
            ' loop index is reset, so the collection is walked again for the next phase colour.
            ' After Gray the index is not reset and the loop ends.
            If _item_index = db.Nodes.Count - 1 Then

                If BVData.Item("Phase_Continue") = False And db.type = Electrical.TypeMeasurement.ThreeP Then
                    If colornum = Color.White Then
                        colornum = Color.Sienna
                        _item_index = 0
                    ElseIf colornum = Color.Sienna Then
                        colornum = Color.Black
                        _item_index = 0
                    ElseIf colornum = Color.Black Then
                        colornum = Color.Gray
                        _item_index = 0
                    End If
                    ' With "Earth_End" in colour-pass mode, the RCDs collected in this pass are
                    ' drawn after its devices on the same rail. Clearing the list keeps them from
                    ' being drawn again after a later pass.
                    If lastphase Then
                        'RCD
                        For Each element As ElectricalOMCommon.element In _list_of_rcd_dbs
                            Dim dbRCDModuleNum As Integer = element.type + 1
                            Dim SparRorBus As String = "BR"
                            Dim _device As ElectricalOMCommon.DeviceIn = element.DeviceInRCD
                            Dim _device_type As ElectricalOMCommon.DeviceType.EnumDeviceInType = _device.DeviceFamelyType
                            Dim _rcd_type As String = element._rcd_classification_type

                            Dim BrandName As String = _device.Description

                            Select Case element.Color

                                Case Color.Sienna
                                    SparRorBus = "BR"
                                Case Color.Black
                                    SparRorBus = "BL"
                                Case Color.Gray
                                    SparRorBus = "GR"

                            End Select

                            Dim Typetext As String = _device.RCD_Type

                            Call UpdatePosition(num, numOnCurrentRail, dbRCDModuleNum, db.kind, ModuleType.RCD)

                            Call DrawRCD(_device, element.Description, element.type, False, element.next_way, num, SparRorBus, dbRCDModuleNum, BrandName, "IΔn=" & ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(element.IDn_RCD, 1) & "mA", Typetext, start_x, start_y, element.Color)
                            start_x += Direction * (dbRCDModuleNum * modWidth + 1)
                            num += dbRCDModuleNum
                        Next
                        _list_of_rcd_dbs.Clear()
                    End If

                End If

            End If

        Next

        ' A separate RCD rail not drawn before the ways is drawn here. It is skipped when it went
        ' first (earth and incomers both down or both up) and in lastphase mode, where RCDs were
        ' already drawn inline.
        If BVData.Item("Earth_NewRail") And HasAtListOneRCDinGroup And Not lastphase Then

            If Not (BVData.Item("Earth_Down") And BVData.Item("Incomer_Down")) Then
                If Not (BVData.Item("Earth_Up") And BVData.Item("Incomer_Up")) Then

                    _panel_control._refresh_panels_placement(_panel_control._current_placement)
                    _panel_control._create_new_panel(PanelControl.PanelType.StandardPanel)
                    DrawRCDs(db)
                End If
            End If


        End If


        ' When drawing an extension board the finishing calls are skipped, so the caller can add
        ' more panels before placement is finished.
        If Not _extension_board Then

            _panel_control._finish_panels_placement()

            _panel_control._finish_building_panels()

        End If

    End Sub

    Private Sub DrawTerminal(ByVal Type As String, ByVal startX As Integer, ByVal startY As Integer, ByVal db As ElectricalOMCommon.db, ByVal Radius As Integer)

    End Sub
    Private Sub DrawOutline_SolidBusbar(ByVal db As ElectricalOMCommon.db, ByVal HasAtLeastOneRCD As Boolean)

    End Sub
    Private Sub DrawOutline(ByVal DB As ElectricalOMCommon.db)

    End Sub
    Private Sub drawOutlineInfo(ByVal db As ElectricalOMCommon.db, ByVal StartX As Double, ByVal StartY As Double, ByVal Width As Double, ByVal Height As Double)

    End Sub

    ''' <summary>
    ''' Both arguments are stored for every later drawing call. A Nothing option table makes the
    ''' first BVData.Item lookup throw NullReferenceException.
    ''' </summary>
    Public Sub New(ByVal _panel_control As PanelControl, ByVal _data As Hashtable)
        Me._panel_control = _panel_control
        BVData = _data
    End Sub
End Class
