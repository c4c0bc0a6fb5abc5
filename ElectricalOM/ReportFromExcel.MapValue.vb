' Turns one report-template placeholder code into the text for one schedule cell of a distribution
' board or circuit element. The shared mapValue function may first swap a switchboard for its
' motor or its first connected object, then decides whether conductor columns apply, then runs a
' long chain of code comparisons. Board header codes start with "&f_", per-circuit codes with "&c"
' plus the split suffix, and split-table codes with "&s_split_", while spare elements use a short
' branch of their own. Any code the chain does not answer with a Return drops to the
' local-regulation schedule lookups and then to the active supply data set, so the order of those
' tail steps sets the fallback. Numeric values leave through the String result by implicit
' conversion.
Imports MiviTro.Geometry
Imports System.Math
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects

Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.Constants
Imports MiviTro.Serialize
Imports MiviTro.Professional.Utilities
Imports MiviTro.Render
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports System.Runtime.InteropServices
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Electrical2OMeditionPDFunctions
Imports ElectricalOM.Electrical2OMeditionFunctionsReports
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.Element.BaseElement
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet.Charts
Imports DevExpress.Office.DocumentServer
Imports DevExpress.Office.Utils
Imports DevExpress.XtraSpreadsheet.Export
Imports DevExpress.XtraSpreadsheet.Layout
Imports DevExpress.XtraGauges.Core
Imports DevExpress.Office.Drawing
Imports DevExpress.XtraGauges.Core.Model
Imports DevExpress.Office.PInvoke
Imports ElectricalOMCommon.GlobalTranslations

Partial Public Class ReportFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the cell text for cell_code. db is the board whose schedule is being written, and
    ''' several header codes read it directly. element is the row's object and may be replaced
    ''' below. optional_value carries caller data whose shape depends on the code: a plain value for
    ''' the way and phase codes, and an indexable list for the board load totals.
    ''' extra_txt_for_split goes right after "&amp;c" in circuit codes but at the end of
    ''' "&amp;s_split_" codes. template selects output variants, and data_loads is the last source
    ''' consulted.
    ''' </summary>
    Public Shared Function mapValue(_main As main, db As ElectricalOMCommon.db, element As ElectricalOMCommon.element, cell_code As String, optional_value As Object, extra_txt_for_split As String, data_loads As ActiveSupplyDataSet, template As EnumExcelTemplateType) As String
        ' The redirect below is skipped for the two HL schedule templates and for the listed way
        ' and protective-device codes. Those columns keep describing the switchboard itself, while
        ' other codes can describe the object it feeds.
        If Not (template = ReportFromExcel.EnumExcelTemplateType.HL_CBL_SCHEDULES OrElse template = ReportFromExcel.EnumExcelTemplateType.HL_DBCBL_SCHEDULES OrElse cell_code = "&c" & extra_txt_for_split & "_Way" OrElse cell_code = "&c" & extra_txt_for_split & "_split_Way" OrElse cell_code = "&c" & extra_txt_for_split & "_RYBWay" OrElse cell_code = "&c" & extra_txt_for_split & "_CPD_charact" OrElse cell_code = "&c" & extra_txt_for_split & "_CPD_In" OrElse cell_code = "&c" & extra_txt_for_split & "_CPD_Ir" OrElse cell_code = "&c" & extra_txt_for_split & "_CPD_ma" OrElse cell_code = "&c" & extra_txt_for_split & "_CPD_afdd" OrElse cell_code = "&c" & extra_txt_for_split & "_CPD_BiDir" OrElse cell_code = "&c" & extra_txt_for_split & "_CPD_ics" OrElse cell_code = "&c" & extra_txt_for_split & "_CPD_icu" OrElse cell_code = "&c" & extra_txt_for_split & "_CPD_poles" OrElse cell_code = "&c" & extra_txt_for_split & "_CPD_makeup" OrElse cell_code = "&c" & extra_txt_for_split & "_CPDType") Then
            ' The DirectCast relies on an eDb node being a db object.
            If element IsNot Nothing AndAlso element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eDb Then
                Dim db0 As ElectricalOMCommon.db = DirectCast(element, ElectricalOMCommon.db)
                ' Busbar trunking sections and systems are excluded, and the board must be a
                ' switchboard whose kind is not "0".
                If db0.BusBarTrunkingSection = False AndAlso db0.BusBarTrunkingSystem = False AndAlso db0.isSwitchboard = True AndAlso db0.kind <> "0" Then
                    If db0.IsTransferSwitch = False OrElse db0.HideConductor = True Then ''case db as transfer switch showing also source db with connection
                        ' A motor starter reports its motor; when getMotor returns Nothing the
                        ' board stays as element.
                        If db0.IsMotorStarter = True Then
                            Dim motor As ElectricalOMCommon.element = db0.getMotor()
                            If motor IsNot Nothing Then
                                element = motor
                            End If
                        ElseIf db0.IsMotorConnection() = True Then
                            ''IF after changing motor object from main db to load_connect object and changing wa nulll motor then change it up here
                            Dim cnctFirstObject As ElectricalOMCommon.element = db0.getFirstFC()
                            ' Without a first connected object the board is kept as element.
                            If cnctFirstObject IsNot Nothing Then
                                element = cnctFirstObject
                            End If
                        End If
                    End If

                End If
            End If

        End If
        ' showConductor gates the codes tested with AndAlso showConductor further down. When it is
        ' False those ElseIf tests fail, so the code keeps being compared with later branches and
        ' usually reaches the tail lookups.
        Dim showConductor As Boolean = True
        If element IsNot Nothing Then
            Dim useCPD = element.useCPD
            If TypeOf element Is ElectricalOMCommon.db Then
                ' For a board this follows HideConductor directly.
                showConductor = Not CType(element, ElectricalOMCommon.db).HideConductor
            Else
                ' A spare circuit hides its conductor unless it is an SPD; other non-board
                ' elements keep it shown.
                If element.TypeElement.IsSpare AndAlso element.SPD = False Then
                    showConductor = False
                End If
            End If
        End If

        ' Spare elements answer only the way, split, phase, RYB way and description codes. Any
        ' other code, including the protective-device and cable codes, leaves this block without a
        ' Return and goes to the tail lookups.
        If element IsNot Nothing AndAlso TypeOf element Is ElectricalOMCommon.spare Then
            If cell_code = "&c" & extra_txt_for_split & "_Way" Then
                Dim getWay As Integer = element.getEffectiveNextWay
                ' A way number of 0 prints as "-".
                If getWay = 0 Then
                    Return "-"
                Else
                    ' Composite way for template 0 when the parent is a split board fed from a
                    ' board of type 3. The text is the parent's way, then the parent's phase text
                    ' only when the parent has type 1, then a dot and this way. Parent way 4,
                    ' parent type 1 with phase text "L2" and way 3 give "4L2.3"; with another
                    ' parent type the result is "4.3". The CType calls require ParentForSchedules
                    ' to be a db.
                    If template = 0 AndAlso element.ParentForSchedules IsNot Nothing AndAlso CType(element.ParentForSchedules, ElectricalOMCommon.db).isSplitDB AndAlso CType(element.ParentForSchedules, ElectricalOMCommon.db).ParentForSchedules IsNot Nothing AndAlso CType(CType(element.ParentForSchedules, ElectricalOMCommon.db).ParentForSchedules, ElectricalOMCommon.db).type = 3 Then
                        Return CType(element.ParentForSchedules, ElectricalOMCommon.db).getEffectiveNextWay & If(CType(element.ParentForSchedules, ElectricalOMCommon.db).type = 1, CType(element.ParentForSchedules, ElectricalOMCommon.db).phaseForSwitchBoard, "") & "." & getWay.ToString
                    Else
                        ' Otherwise the plain way number is returned and converted to text.
                        Return getWay
                    End If
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_split_Way" Then ''for splitting in pdf report table
                ' Split codes pass the caller's optional_value straight through, so the caller
                ' supplies the split way and board text.
                Return optional_value
            ElseIf cell_code = "&c" & extra_txt_for_split & "_split_board" Then ''for splitting in pdf report table
                Return optional_value
            ElseIf cell_code = "&c" & extra_txt_for_split & "_Phase" Then
                ' Type 3 elements get the three default phase labels joined with no separator in
                ' the HL templates, and optional_value in other templates. Other types use their
                ' own phaseForSwitchBoard.
                If element.type = 3 Then
                    If template = EnumExcelTemplateType.HL_DBCBL_SCHEDULES OrElse template = EnumExcelTemplateType.HL_CBL_SCHEDULES Then
                        Return ElectricalOMCommon.GlobalData.PhaseLabelL1_DEF & ElectricalOMCommon.GlobalData.PhaseLabelL2_DEF & ElectricalOMCommon.GlobalData.PhaseLabelL3_DEF
                    Else
                        Return optional_value
                    End If
                Else
                    Return element.phaseForSwitchBoard
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_RYBWay" Then
                If element.type = 3 Then
                    ' Type 3 gets the fixed prefix "RYB" before optional_value, so "5" gives
                    ' "RYB5". Other types map their phase text through getRWBFromL1L2L3 first.
                    Return "RYB" & optional_value
                Else
                    Return getRWBFromL1L2L3(element.phaseForSwitchBoard) & optional_value
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_load_description" Then
                Return element.Description
            End If
        Else
            ' This is the non-spare path, also taken when element is Nothing. The CType(element,
            ' db) calls in the header codes throw InvalidCastException for a non-board element,
            ' and a Nothing element fails on its first member access. Those codes therefore need a
            ' board row.
            If cell_code = "&f_Location" Then
                Return CType(element, ElectricalOMCommon.db).PremisesSettings.PremisesTypeDescription
            ElseIf cell_code = "&f_Voltage" Then
                Return CType(element, ElectricalOMCommon.db).VoltageText()
            ElseIf cell_code = "&f_BoardsNo" Then
                ' Fixed texts: the board count is always "1" and the system is always "LV
                ' distribution".
                Return "1"
            ElseIf cell_code = "&f_System" Then
                Return "LV distribution"
            ElseIf cell_code = "&f_IPrating" Then
                Return CType(element, ElectricalOMCommon.db).IPRating
            ElseIf cell_code = "&f_board_load_type" Then
                Return CType(element, ElectricalOMCommon.db).getDBLoadTypeString()
            ElseIf cell_code = "&f_board_KW" Then
                ' For the board load codes optional_value must be indexable: index 0 holds amps, 1
                ' kW, 2 kVA and 4 power factor. Index 3 is not read here.
                Return optional_value(1)
            ElseIf cell_code = "&f_board_KVA" Then
                Return optional_value(2)
            ElseIf cell_code = "&f_board_Amps" Then
                Return optional_value(0)
            ElseIf cell_code = "&f_board_pf" Then
                Return optional_value(4)
            ElseIf cell_code = "&f_Mounting" Then
                Return CType(element, ElectricalOMCommon.db).Mounting
            ElseIf cell_code = "&f_BoardRating" Then
                Return CType(element, ElectricalOMCommon.db).BoardRating
            ElseIf cell_code = "&f_BoardFaultLevel" Then
                Return CType(element, ElectricalOMCommon.db).BoardFaultLevel
            ElseIf cell_code = "&f_BoardFaultLevelRMS" Then
                Return CType(element, ElectricalOMCommon.db).BoardRMS1s
            ElseIf cell_code = "&f_PeakFault" Then

                ' Peak fault in kA for the db argument, starting from its maxIsc. _maxfault stays
                ' 0 and _limited stays False unless the current-limiting menu item is checked and
                ' getLimitedFault changes them.
                Dim _faultLevel As Double = db.maxIsc
                Dim _limited As Boolean = False
                Dim _maxfault As Double = 0
                Dim _maxBasedon As String = ""

                If _main.ToolStripMenuItemCalcsUseCurrentLimiting.Checked = True Then
                    _maxfault = ElectricalOMCommon.Electrical2OMeditionPDFunctions.getLimitedFault(db.ActiveSupply, db, db.Parent, _faultLevel, False, False, _limited, True, _maxBasedon, False, False)
                End If
                ' A limited result is only scaled by 1000 and rounded, so 15678 becomes 15.68.
                ' Math.Round here rounds halves to even, so 0.125 would become 0.12.
                If _limited = True Then
                    _maxfault = Math.Round(_maxfault / 1000, 2)
                Else
                    ' Without limiting, RMStoPeak converts the RMS level using Re_circuit,
                    ' Xe_circuit scaled by the supply's FreqXMultiplier, and db.DC. The result is
                    ' then scaled and rounded the same way.
                    _maxfault = Math.Round(ElectricalOMCommon.Electrical2OMeditionPDFunctions.RMStoPeak(_faultLevel, db.Re_circuit, db.Xe_circuit * db.ActiveSupply.FreqXMultiplier, db.DC) / 1000, 2)
                End If
                Return _maxfault
            ElseIf cell_code = "&f_Classification" Then
                Return CType(element, ElectricalOMCommon.db).Classification
            ElseIf cell_code = "&f_SPD" Then
                Return CType(element, ElectricalOMCommon.db).getSPDDescription()
            ElseIf cell_code = "&f_area_description" Then
                ' Area is returned only when both the settings and the area exist. Otherwise no
                ' Return runs and the tail lookups decide.
                If CType(element, ElectricalOMCommon.db).PremisesSettings IsNot Nothing AndAlso CType(element, ElectricalOMCommon.db).PremisesSettings.Area IsNot Nothing Then
                    Return CType(element, ElectricalOMCommon.db).PremisesSettings.Area
                End If
            ElseIf cell_code = "&f_Incomer_Type" Then

                ' Incomer type checks the short-circuit incomer first, then the earth incomer,
                ' then the isolating switch. A board with none of these falls through to the tail.
                With CType(element, ElectricalOMCommon.db)
                    If .useIncomerSC Then
                        Return .DeviceInIncomerSC.DeviceFamelyType.ToString
                    ElseIf ._useIncomerEarth Then
                        Return .DeviceInIncomerRCD.DeviceFamelyType.ToString
                    ElseIf .use_isolating_switch Then
                        Return .isolating_switch_type
                    End If
                End With
            ElseIf cell_code = "&f_Incomer_Rating" Then
                ' Rating checks the isolating switch before the earth incomer, the reverse of the
                ' type code above. A board using both therefore reports the switch rating here but
                ' the earth device type there.
                With CType(element, ElectricalOMCommon.db)
                    If .useIncomerSC Then
                        Return .DeviceInIncomerSC.Rating
                    ElseIf .use_isolating_switch Then
                        Return .isolating_switch_ampare
                    ElseIf ._useIncomerEarth Then
                        Return .DeviceInIncomerRCD.Rating
                    End If
                End With
            ElseIf cell_code = "&f_Incomer_Ics" Then
                ' Breaking capacities come only from the short-circuit incomer; earth incomers and
                ' isolating switches show a dash.
                With CType(element, ElectricalOMCommon.db)
                    If .useIncomerSC Then
                        Return .IncomerSCService_kA
                    ElseIf ._useIncomerEarth Then
                        Return "-"
                    ElseIf .use_isolating_switch Then
                        Return "-"
                    End If
                End With
            ElseIf cell_code = "&f_Incomer_Icu" Then
                With CType(element, ElectricalOMCommon.db)
                    If .useIncomerSC Then
                        Return .IncomerSCUltimeate_kA
                    ElseIf ._useIncomerEarth Then
                        Return "-"
                    ElseIf .use_isolating_switch Then
                        Return "-"
                    End If
                End With
            ElseIf cell_code = "&f_project_name" Then
                ' Project fields are read from the main form's project data.
                Return _main.ProjectData.ProjectInfo.ProjectDescription
            ElseIf cell_code = "&f_Incomer_Poles" Then
                Return CType(element, ElectricalOMCommon.db).CPDPoles
            ElseIf cell_code = "&f_Max_Isc_Start_Limited_kA" Then
                ' Both starting-point fault values are rounded to 2 decimals with no unit scaling
                ' here.
                Return Math.Round(CType(element, ElectricalOMCommon.db).LimitedIscMaxStartingPointKA, 2)
            ElseIf cell_code = "&f_Max_Isc_Start_kA" Then
                Return Math.Round(CType(element, ElectricalOMCommon.db).NonLimitedIscMaxStartingPoint, 2)

            ElseIf cell_code = "&c" & extra_txt_for_split & "_Way" Then
                ' Same way logic as the spare branch, including the composite split-board form for
                ' template 0.
                Dim getWay As Integer = element.getEffectiveNextWay
                If getWay = 0 Then
                    Return "-"
                Else

                    If template = 0 AndAlso element.ParentForSchedules IsNot Nothing AndAlso CType(element.ParentForSchedules, ElectricalOMCommon.db).isSplitDB AndAlso CType(element.ParentForSchedules, ElectricalOMCommon.db).ParentForSchedules IsNot Nothing AndAlso CType(CType(element.ParentForSchedules, ElectricalOMCommon.db).ParentForSchedules, ElectricalOMCommon.db).type = 3 Then
                        Return CType(element.ParentForSchedules, ElectricalOMCommon.db).getEffectiveNextWay & If(CType(element.ParentForSchedules, ElectricalOMCommon.db).type = 1, CType(element.ParentForSchedules, ElectricalOMCommon.db).phaseForSwitchBoard, "") & "." & getWay.ToString
                    Else
                        Return getWay
                    End If
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_db_location" Then
                ' A board uses its own premises description, a non-board uses its parent board's,
                ' and anything else gets an empty string. The parent branch assumes the parent's
                ' PremisesSettings is set.
                If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eDb AndAlso CType(element, ElectricalOMCommon.db).PremisesSettings IsNot Nothing Then
                    Return CType(element, ElectricalOMCommon.db).PremisesSettings.PremisesTypeDescription
                ElseIf element.Parent IsNot Nothing AndAlso element.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eDb Then
                    Return CType(element.Parent, ElectricalOMCommon.db).PremisesSettings.PremisesTypeDescription
                Else
                    Return ""
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_equipment_type" Then
                ' A Nothing _EqTag becomes an empty string.
                If element._EqTag IsNot Nothing Then
                    Return element._EqTag
                Else
                    Return ""
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_split_Way" Then ''for splitting in pdf report table
                Return optional_value
            ElseIf cell_code = "&c" & extra_txt_for_split & "_split_board" Then ''for splitting in pdf report table
                Return optional_value
            ElseIf cell_code = "&c" & extra_txt_for_split & "_Phase" Then
                If element.type = 3 Then
                    If template = EnumExcelTemplateType.HL_DBCBL_SCHEDULES OrElse template = EnumExcelTemplateType.HL_CBL_SCHEDULES Then
                        Return ElectricalOMCommon.GlobalData.PhaseLabelL1_DEF & ElectricalOMCommon.GlobalData.PhaseLabelL2_DEF & ElectricalOMCommon.GlobalData.PhaseLabelL3_DEF
                    Else
                        Return optional_value
                    End If
                Else
                    Return element.phaseForSwitchBoard
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_max_t" Then
                Return element.t
            ElseIf cell_code = "&c" & extra_txt_for_split & "_RYBWay" Then
                If element.type = 3 Then
                    Return "RYB" & optional_value
                Else
                    Return getRWBFromL1L2L3(element.phaseForSwitchBoard) & optional_value
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_CPDType" Then
                ' Device type and characteristic come from helper functions; the characteristic
                ' helper also receives the board db.
                Return CPD_type_for_excel_schedules(element)
            ElseIf cell_code = "&c" & extra_txt_for_split & "_CPD_charact" Then
                Return HL_CPDTCChar(db, element)
            ElseIf cell_code = "&c" & extra_txt_for_split & "_CPD_In" Then
                ' Rated current comes from the element's own protective device when useCPD is set,
                ' or else from a board's short-circuit incomer. With neither, no Return runs and
                ' the tail lookups decide.
                If element.useCPD Then
                    Return element.DeviceInSC.Rating
                ElseIf element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eDb AndAlso CType(element, ElectricalOMCommon.db).useIncomerSC Then
                    Return CType(element, ElectricalOMCommon.db).DeviceInIncomerSC.Rating
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_CPD_ID" Then
                ' The device ID follows the same own-device-then-incomer order.
                If element.useCPD Then
                    Return element.PDID
                ElseIf element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eDb AndAlso CType(element, ElectricalOMCommon.db).useIncomerSC Then
                    Return CType(element, ElectricalOMCommon.db).PDInID
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_CPD_Ir" Then
                ' Ir is Inn rounded to 2 decimals, in the same own-device-then-incomer order.
                If element.useCPD Then
                    Return Math.Round(element.Inn, 2)
                ElseIf element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eDb AndAlso CType(element, ElectricalOMCommon.db).useIncomerSC Then
                    Return Math.Round(CType(element, ElectricalOMCommon.db).IncomerInn, 2)
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_Ib" Then
                Return element.IB_REPORT
            ElseIf cell_code = "&c" & extra_txt_for_split & "_CPD_ma" Then
                ' Residual sensitivity takes the first match of four: the own device's RCD rating
                ' when above 0, a standalone RCD's IDn_RCD, the incomer device's RCD rating when
                ' above 0, then the earth incomer's setting. IDn_RCD is evaluated with the
                ' matching device settings both when tested and when returned.
                If element.useCPD AndAlso element.DeviceInSC.IDn_RCD(element.DeviceSettings) > 0 Then
                    Return element.DeviceInSC.IDn_RCD(element.DeviceSettings)
                ElseIf element.use_rcd Then
                    Return element.IDn_RCD
                ElseIf element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eDb AndAlso CType(element, ElectricalOMCommon.db).useIncomerSC AndAlso CType(element, ElectricalOMCommon.db).DeviceInIncomerSC.IDn_RCD(CType(element, ElectricalOMCommon.db).DeviceSettingsIncomer) > 0 Then
                    Return CType(element, ElectricalOMCommon.db).DeviceInIncomerSC.IDn_RCD(CType(element, ElectricalOMCommon.db).DeviceSettingsIncomer)
                ElseIf element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eDb AndAlso CType(element, ElectricalOMCommon.db).useIncomerEarth Then
                    Return CType(element, ElectricalOMCommon.db).IncomerIDn_RCD
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_CPD_afdd" Then
                ' Yes only when a protective device is used and either the element or its device
                ' has arc-fault detection.
                Return ElectricalOMCommon.Functions.BoolToYesNo(element.useCPD AndAlso (element.AFDD OrElse element.DeviceInSC.Afd))
            ElseIf cell_code = "&c" & extra_txt_for_split & "_CPD_BiDir" Then
                ' Bidirectional needs a device or an RCD in use. It then needs either the element
                ' flag or, when a protective device is used, the device's flag.
                Return ElectricalOMCommon.Functions.BoolToYesNo((element.useCPD OrElse element.use_rcd) AndAlso (element.BiDir OrElse (element.useCPD AndAlso element.DeviceInSC.BiDir)))
            ElseIf cell_code = "&c" & extra_txt_for_split & "_CPD_ics" Then
                ' Service and ultimate breaking capacities follow the own-device-then-incomer
                ' order; with neither, the tail decides.
                If element.useCPD Then
                    Return element.protectionService_KA
                ElseIf element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eDb AndAlso CType(element, ElectricalOMCommon.db).useIncomerSC Then
                    Return CType(element, ElectricalOMCommon.db).IncomerSCService_kA
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_CPD_icu" Then
                If element.useCPD Then
                    Return element.protection_KA
                ElseIf element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eDb AndAlso CType(element, ElectricalOMCommon.db).useIncomerSC Then
                    Return CType(element, ElectricalOMCommon.db).IncomerSCUltimeate_kA
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_CPD_poles" Then
                ' Poles show "N/A" for a board without a short-circuit incomer and for any
                ' non-board without a device, so this code always returns.
                If element.useCPD Then
                    Return element.CPDPoles
                ElseIf element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eDb Then
                    If CType(element, ElectricalOMCommon.db).useIncomerSC Then
                        Return CType(element, ElectricalOMCommon.db).CPDPolesIncomer
                    Else
                        Return "N/A"
                    End If
                Else
                    Return "N/A"
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_CPD_settings" Then
                ' A board uses its own getDeviceSettingsString even when useCPD is False.
                If element.useCPD Then
                    Return element.getDeviceSettingsString(True, False)
                ElseIf element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eDb Then
                    Return CType(element, ElectricalOMCommon.db).getDeviceSettingsString(True, False)
                Else
                    Return "N/A"
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_load_description" Then
                Return element.Description
            ElseIf cell_code = "&c" & extra_txt_for_split & "_ring_radial" Then
                ' Ring only for non-board elements whose type marks a ring circuit; boards are
                ' always Radial.
                If TypeOf element Is ElectricalOMCommon.db = False AndAlso element.TypeElement.RingCircuit Then
                    Return "Ring"
                Else
                    Return "Radial"
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_R_RAD_LTG" Then
                ' Short form: R for a ring, LTG for a non-board lighting-category load, RAD
                ' otherwise.
                If TypeOf element Is ElectricalOMCommon.db = False AndAlso element.TypeElement.RingCircuit Then
                    Return "R"
                ElseIf TypeOf element Is ElectricalOMCommon.db = False AndAlso element.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                    Return "LTG"
                Else

                    Return "RAD"
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_csa_simple" AndAlso showConductor Then
                ' This and the following cable codes match only when showConductor is True. SPD
                ' connections report the SPD settings' conductor size.
                If element.SPD Then
                    Return element.SPDSettings.ConductorSize
                Else
                    ' An s1 of 190 is printed as the fixed text "6c95"; other sizes are returned
                    ' as stored.
                    If element.s1 = 190 Then
                        Return "6c95"
                    Else
                        Return element.s1
                    End If
                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_no_parallel" AndAlso showConductor Then
                If element.SPD Then
                    Return 1
                Else
                    ' Cable count text is "1" by default, or the parallel count when above 1, with
                    ' "2x" in front when ring equals 4. ParallelCables 3 with ring 4 gives "2x3".
                    Dim perUnit As String = "1"
                    If element.ParallelCables > 1 Then perUnit = element.ParallelCables
                    If element.ring = 4 Then perUnit = "2x" & perUnit

                    Return perUnit

                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_csa" AndAlso showConductor Then
                If element.SPD Then
                    Return element.SPDSettings.ConductorSize
                Else
                    ' The full size text is the count prefix plus the size. ParallelCables 2 and
                    ' s1 16 give "2x16", ring 4 makes it "2x2x16", and a single cable gives just
                    ' "16".
                    Dim perUnit As String = ""
                    If element.ParallelCables > 1 Then perUnit = element.ParallelCables.ToString & "x"
                    If element.ring = 4 Then perUnit = "2x" & perUnit
                    If element.s1 = 190 Then
                        Return perUnit & "6c95"
                    Else
                        Return perUnit & element.s1
                    End If
                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_id" AndAlso showConductor Then
                ' Cable ID, remark, from-prefix and to-text are returned as read.
                Return element.CableID
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_remark" AndAlso showConductor Then
                Return element._Remarks
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_from" AndAlso showConductor Then
                Return element.getPatentDBFrefix()
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_to" AndAlso showConductor Then
                Return element.PrefixOrDescription
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_noper_phase" AndAlso showConductor Then
                ' SPD connections count 1; other rows use ParallelCables.
                If element.SPD Then
                    Return 1
                Else
                    Return element.ParallelCables
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_It" AndAlso showConductor Then
                ' Hidden conductors and kind "1000" elements print an empty tabulated current.
                If element.HideConductor OrElse element.kind = "1000" Then
                    Return ""
                Else
                    Return element.it
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_element" AndAlso showConductor Then
                If element.HideConductor OrElse element.kind = "1000" Then
                    Return ""
                Else
                    ' A cable_element of 0 prints Cu; any other value prints Al.
                    If element.cable_element = 0 Then
                        Return "Cu"
                    Else
                        Return "Al"
                    End If
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_insulation" AndAlso showConductor Then
                If element.HideConductor OrElse element.kind = "1000" Then
                    Return ""
                Else
                    ' The cable record is looked up by the element's cable key, and a missing
                    ' record gives an empty string. nn collects every sheath suffix that applies,
                    ' so LSF plus fire-rated gives " LSF FR".
                    Dim cable As Hashtable = cables(element.cable)
                    Dim nn As String = ""
                    nn = nn + If(element.IsLSF, " LSF", "")
                    nn = nn + If(element.IsLSZH, " LSZH", "")
                    nn = nn + If(element.IsFP, " FR", "")
                    If cable IsNot Nothing Then
                        ' Priority: a PILC description wins. Next, NORMAL_TEMP_S1 at or below 60
                        ' gives XLPE/ERP without suffixes. Then H07, HO7, rubber or flexible
                        ' cables give XLPE/ERP with the suffixes. Anything else gets the record's
                        ' insulation field.
                        If cable("description_new").ToString.Contains("PILC") Then
                            Return "PILC"
                        ElseIf element.NORMAL_TEMP_S1 <= 60 Then
                            Return "XLPE/ERP"
                        ElseIf cable("description_new").ToString.Contains("H07") OrElse cable("description_new").ToString.Contains("HO7") OrElse cable("description_new").ToString.ToLower.Contains("rubber") OrElse (cable.ContainsKey("flexible_cable") AndAlso cable("flexible_cable")) Then
                            Return "XLPE/ERP" + nn
                        Else
                            Return cable("insulation")
                        End If
                    Else
                        Return ""
                    End If
                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_effective_Iz" AndAlso showConductor Then
                If element.HideConductor OrElse element.kind = "1000" Then
                    Return 0
                Else
                    ' Effective Iz multiplies the tabulated current by the parallel count, used
                    ' only when useParallelCables is set, and by all six rating factors, kept to 4
                    ' decimals. it 100, two parallel cables, Cg 0.8 and the other factors at 1
                    ' give 160.
                    Return Math.Round(element.it * If(element.useParallelCables, element.ParallelCables, 1) * element.Cg * element.Ca * element.Ci * element.Cc1 * element.Cc2 * element.Cc_calc, 4)
                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_total_factors" AndAlso showConductor Then
                If element.HideConductor OrElse element.kind = "1000" Then
                    Return 0
                Else
                    ' The same product of factors without the current; 0 for hidden conductors and
                    ' kind "1000".
                    Return Math.Round(element.Cg * element.Ca * element.Ci * element.Cc1 * element.Cc2 * element.Cc_calc, 4)
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_cores" AndAlso showConductor Then
                If element.SPD Then
                    Return 1
                Else
                    ' cpc is True only when the cable record has cpc_default set to True; a
                    ' missing key leaves it False.
                    Dim cCable As Hashtable = cables(element.cable)
                    Dim cpc As Boolean = False
                    If cCable.ContainsKey("cpc_default") AndAlso cCable("cpc_default") = True Then
                        cpc = True
                    End If
                    Dim type_for_conduit As Integer = element.type
                    Dim isMotorStarDelta As Boolean = False
                    If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eLoad Then
                        If type_for_conduit = 3 And element.TypeElement.ThreePhaseSetting = 2 Then type_for_conduit = 2
                        ' isMotorStarDelta is set for type 3 motor loads with MotorType "Star
                        ' Delta" and MotorStarDeltaPosition 0, and it is passed to the conductor
                        ' count.
                        If element.type = 3 AndAlso element.TypeElement.IsMotor AndAlso element.MotorType = "Star Delta" AndAlso element.MotorStarDeltaPosition = 0 Then
                            isMotorStarDelta = True
                        End If
                    End If
                    Dim num_for_conduit As List(Of Integer)
                    ' Boards pass their UseChangedNeutral, the eNormal setting and their
                    ' PhaseType; loads pass False, their own ThreePhaseSetting and 0. Both calls
                    ' take the installation method code before its first "/" and flag VFD or
                    ' mining cables from the record's keys. They pass the duct count only when
                    ' _ductsConfig is not 0.
                    If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eDb Then
                        num_for_conduit = ElectricalOMCommon.Electrical2OMeditionFunctions.getNumberOfCablesForConduit(False, 1, CType(element, ElectricalOMCommon.db).UseChangedNeutral, 1, element.CPC_Installation, element.type, element.cable_core, element.CableActualCode, ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.eNormal, CType(element, ElectricalOMCommon.db).Name, element.install_method_code.Split("/")(0), isMotorStarDelta, CType(element, ElectricalOMCommon.db).PhaseType, cpc, element.EC, 1, cables(element.cable).ContainsKey("vfd_cable") OrElse cables(element.cable).ContainsKey("mining_cable_4c"), If(element._ductsConfig = 0, 0, element._ducts))
                    Else
                        num_for_conduit = ElectricalOMCommon.Electrical2OMeditionFunctions.getNumberOfCablesForConduit(False, 1, False, 1, element.CPC_Installation, element.type, element.cable_core, element.CableActualCode, element.TypeElement.ThreePhaseSetting, CType(element, ElectricalOMCommon.element).Name, element.install_method_code.Split("/")(0), isMotorStarDelta, 0, cpc, element.EC, 1, cables(element.cable).ContainsKey("vfd_cable") OrElse cables(element.cable).ContainsKey("mining_cable_4c"), If(element._ductsConfig = 0, 0, element._ducts))
                    End If
                    ' Only the first entry of the returned list is shown.
                    Return num_for_conduit(0)
                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_neutral_csa" AndAlso showConductor Then
                ' SPD rows leave the neutral blank. A neutral that passes UseNeutralCheck shows sN
                ' when changed, or else the phase size, where an s1 of 190 gives 95. No neutral
                ' gives "N/A".
                If element.SPD Then
                    Return ""
                Else
                    If element.UseNeutralCheck(True) Then
                        If element.UseChangedNeutral = True Then
                            Return element.sN
                        Else
                            If element.s1 = 190 Then
                                Return 95
                            Else
                                Return element.s1
                            End If
                        End If
                    Else
                        Return "N/A"
                    End If
                End If


            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_noper_neutral" AndAlso showConductor Then
                ' The neutral count uses ParallelNeutral when set separately, or else follows the
                ' phase cable count; "0" when there is no neutral. This code has no SPD case.
                If element.UseNeutralCheck(True) Then
                    If element.UseParallelNeutral Then
                        Return element.ParallelNeutral
                    Else
                        Return element.ParallelCables
                    End If
                Else
                    Return "0"
                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_method_ref" AndAlso showConductor Then
                ' SPD rows use fixed reference texts. Other rows return a value only when
                ' UseCableCheck passes; otherwise the tail lookups decide.
                If element.SPD Then
                    Return "C"
                Else
                    If element.UseCableCheck(True) Then
                        Return element.getReferenceMethod(True)
                    End If
                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_method_num" AndAlso showConductor Then
                If element.SPD Then
                    Return "20"
                Else
                    If element.UseCableCheck(True) Then
                        Return element.getMethodNumber()
                    End If
                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_method_note" AndAlso showConductor Then
                If element.SPD Then
                    Return "C"
                Else
                    ' Non-SPD rows take the note from Installation_method_note_flat_trefoil.
                    Return Installation_method_note_flat_trefoil(element)
                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_method" AndAlso showConductor Then
                If element.SPD Then
                    Return "20"
                Else
                    ' The description key is "short_description" plus the language code in lang,
                    ' with "m_" in front for cable_core 1. It is read from the
                    ' methods_descriptions entry named by the method's info_code.
                    Dim muli As String = ""
                    If element.cable_core = 1 Then muli = "m_"

                    Return methods_descriptions(methods(element.MethodCode).Item("info_code"))(muli & "short_description" & lang)
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_spaced" AndAlso showConductor Then
                If element.SPD Then
                    Return ElectricalOMCommon.Functions.BoolToYesNo(False)
                Else
                    ' Spaced arrangement as Yes or No; SPD rows are always No.
                    Return ElectricalOMCommon.Functions.BoolToYesNo(element.IsSpacedArrangment())
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_makeup" AndAlso showConductor Then
                If element.SPD Then
                    ' SPD make-up joins the conductor and CPC sizes, so 10 and 6 give "10mm² +
                    ' 6mm² E".
                    Return element.SPDSettings.ConductorSize & "mm² + " & element.SPDSettings.CPCSize & "mm² E"
                Else
                    Return element.CableSymbolization(True)
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_fire_rated" AndAlso showConductor Then
                ' Yes when fire performance is both allowed and chosen, or when the cable record
                ' has an FP key.
                Return ElectricalOMCommon.Functions.BoolToYesNo((element.AllowFP AndAlso element.IsFP) OrElse cables(element.cable).ContainsKey("FP"))
            ElseIf cell_code = "&c" & extra_txt_for_split & "_CPD_makeup" AndAlso showConductor Then
                Return element.protection_description(True, False)
            ElseIf cell_code = "&c" & extra_txt_for_split & "_bs7671_table" AndAlso showConductor Then
                ' The table and circuit kind come from element helpers; the table helper also gets
                ' the cable record.
                Return element.RVT_CableTable(cables(element.cable))
            ElseIf cell_code = "&c" & extra_txt_for_split & "_circuit_kind" AndAlso showConductor Then
                Return element.RVT_CircuitType()
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cable_description" AndAlso showConductor Then
                If element.SPD Then
                    Return "Surge protective device connection"
                Else
                    ' Here LSF and LSZH exclude each other, with LSF first, while the insulation
                    ' code can add both. FR and the 70°C suffix follow. The record comes from
                    ' getCable on CableActualCode rather than the cables table.
                    Dim cable As Hashtable = getCable(element.CableActualCode)
                    Dim nn As String = ""
                    If element.IsLSF Then
                        nn = nn + " LSF"
                    ElseIf element.IsLSZH Then
                        nn = nn + " LSZH"
                    End If
                    If element.IsFP Then
                        nn = nn + " FR"

                    End If
                    If element.AllowRun70 AndAlso element.IsRunTo70 Then nn = nn + " 70°C"

                    Return cable("description_new_en") & nn
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cpc_armour" AndAlso showConductor Then
                If element.SPD Then
                    Return ElectricalOMCommon.Functions.BoolToYesNo(False)
                Else
                    ' Yes when the CPC installation text contains armour or sheath, compared in
                    ' lower case.
                    Return ElectricalOMCommon.Functions.BoolToYesNo(element.CPC_Installation.ToLower.Contains("armour") OrElse element.CPC_Installation.ToLower.Contains("sheath"))
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cpc_type" AndAlso showConductor Then
                If element.SPD Then
                    Return "S"
                Else
                    ' SPD rows show S; others come from HL_CPCTYPE.
                    Return HL_CPCTYPE(element)
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cpc_qty" AndAlso showConductor Then
                If element.SPD Then
                    Return 1
                Else
                    ' Separate CPCs count ParallelCPC. Integral CPCs count one per parallel cable
                    ' plus the cores beyond the first, so ParallelCables 2 with ParallelCPCCores 3
                    ' gives 4. Any other installation text falls through.
                    If element.CPC_Installation.ToLower.Contains("separa") Then
                        Return element.ParallelCPC
                    ElseIf element.CPC_Installation.ToLower.Contains("integr") Then
                        Dim cor As Integer = 0
                        If element.UseParallelCPCCores Then
                            cor = element.ParallelCPCCores - 1
                        End If
                        Return element.ParallelCables + cor
                    End If
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_cpc_csa" AndAlso showConductor Then
                If element.SPD Then
                    Return element.SPDSettings.getCPCSize
                Else
                    Dim perUnit As String = ""
                    ' The count prefix is added only when s2 is above 0: separate CPCs use
                    ' ParallelCPC, others ParallelCables, and ring 4 adds "2x". s2 2.5 with two
                    ' separate CPCs gives "2x2.5", while s2 0 gives "0".
                    If element.s2 > 0 Then
                        If element.CPC_Installation.ToLower.Contains("separa") Then
                            If element.ParallelCPC > 1 Then perUnit = element.ParallelCPC.ToString & "x"
                        Else
                            If element.ParallelCables > 1 Then perUnit = element.ParallelCables.ToString & "x"
                        End If
                        If element.ring = 4 Then perUnit = "2x" & perUnit
                    End If

                    Return perUnit & element.s2
                End If
            ElseIf cell_code = "&f_Reference" Then
                ' Reference and From cast the row element to a board; Description_only, Prefix and
                ' Type need only an element.
                Return CType(element, ElectricalOMCommon.db).Description

            ElseIf cell_code = "&f_Description_only" Then
                Return CType(element, ElectricalOMCommon.element).DescriptionNoPrefix

            ElseIf cell_code = "&f_Prefix" Then
                Return CType(element, ElectricalOMCommon.element).PlanPrefix

            ElseIf cell_code = "&f_Type" Then
                Return CType(element, ElectricalOMCommon.element).kind_description

            ElseIf cell_code = "&f_From" Then
                Return CType(element, ElectricalOMCommon.db).SupplyFrom

            ElseIf cell_code = "&f_project_name" Then
                Return _main.ProjectData.ProjectInfo.ProjectDescription

            ElseIf cell_code = "&f_project_no" Then
                Return _main.ProjectData.ProjectInfo.ProjectNo

            ElseIf cell_code = "&f_supplied_from" Then
                ' Supplied-from uses getPatentDBFrefix of the row element.
                Return element.getPatentDBFrefix
            ElseIf cell_code = "&f_notes" Then
                ' Notes is the only header code here that accepts a Nothing db.
                If db IsNot Nothing Then
                    Return db.Notes
                Else
                    Return ""
                End If

            ElseIf cell_code = "&f_CPD" Then
                ' The device description uses the incomer's text when the board has a
                ' short-circuit incomer, and its own device otherwise.
                If db.useIncomerSC Then
                    Return db.protection_description_incomer(True, False)
                Else
                    Return db.protection_description(True, False)
                End If

            ElseIf cell_code = "&f_CPD_Type_Rating" Then
                ' The text is the family name, "/", the rating and "A", so a rating of 32 ends in
                ' "/32A".
                If db.useIncomerSC Then
                    Return db.DeviceInIncomerSC.DeviceFamelyType.ToString & "/" & db.DeviceInIncomerSC.Rating & "A"
                Else
                    Return db.DeviceInSC.DeviceFamelyType.ToString & "/" & db.DeviceInSC.Rating & "A"
                End If
            ElseIf cell_code = "&f_Main_Device_Type_Rating" Then
                ' The main device checks the short-circuit incomer, then the earth incomer (rated
                ' by Inn_RCD), then the isolating switch, then a board with a hidden conductor
                ' that uses its own device. With none of these it falls through.
                If db.useIncomerSC Then
                    Return db.DeviceInIncomerSC.DeviceFamelyType.ToString & "/" & db.DeviceInIncomerSC.Rating & "A"
                ElseIf db.useIncomerEarth Then
                    Return db.DeviceInIncomerRCD.DeviceFamelyType.ToString & "/" & db.Inn_RCD & "A"
                ElseIf db.use_isolating_switch Then
                    Return "ISOLATING SWITCH " & db.isolating_switch_type & "/" & db.isolating_switch_ampare & "A"
                ElseIf db.HideConductor AndAlso db.useCPD Then
                    Return db.DeviceInSC.DeviceFamelyType.ToString & "/" & db.DeviceInSC.Rating & "A"
                End If
            ElseIf cell_code = "&f_incomer_device_description" Then
                ' Same order as above, but the first two cases return the full incomer
                ' descriptions.
                If db.useIncomerSC Then
                    Return db.IncomerDescriptionSC(True, False)
                ElseIf db.useIncomerEarth Then
                    Return db.IncomerDescriptionEARTH(True)
                ElseIf db.use_isolating_switch Then
                    Return "ISOLATING SWITCH " & db.isolating_switch_type & "/" & db.isolating_switch_ampare & "A"
                ElseIf db.HideConductor AndAlso db.useCPD Then
                    Return db.DeviceInSC.DeviceFamelyType.ToString & "/" & db.DeviceInSC.Rating & "A"
                End If
            ElseIf cell_code = "&f_CableME" Then
                ' Both cable header codes print "-" when the board hides its conductor.
                If db.HideConductor = False Then
                    Return db.getCableSymbolizationForVALVANIX
                Else
                    Return "-"

                End If
            ElseIf cell_code = "&f_cable_description" Then
                If db.HideConductor = False Then
                    ' The description is built from element, not db, with the same suffix rules as
                    ' the circuit cable description.
                    Dim cable As Hashtable = getCable(element.CableActualCode)
                    Dim nn As String = ""
                    If element.IsLSF Then
                        nn = nn + " LSF"
                    ElseIf element.IsLSZH Then
                        nn = nn + " LSZH"
                    End If
                    If element.IsFP Then
                        nn = nn + " FR"

                    End If
                    If element.AllowRun70 AndAlso element.IsRunTo70 Then nn = nn + " 70°C"

                    Return cable("description_new_en") & nn
                Else
                    Return "-"

                End If
            ElseIf cell_code = "&f_project_client" Then
                Return _main.ProjectData.ProjectInfo.Client

            ElseIf cell_code = "&f_project_engineer_office" Then
                Return _main.ProjectData.ProjectInfo.FirmOffice

            ElseIf cell_code = "&f_project_engineer_designer" Then
                Return _main.ProjectData.ProjectInfo.OfficeDesigner

            ElseIf cell_code = "&f_project_date" Then
                ' The date uses the current culture's short date format.
                Return _main.ProjectData.ProjectInfo.DesignDate.ToShortDateString

            ElseIf cell_code = "&f_schedule_ref" Then
                Return db.DrawingNo
            ElseIf cell_code = "&s_split_board" & extra_txt_for_split Then
                ' Split-table codes carry the suffix at the end. An optional_value of "" blanks
                ' the cell, while Nothing or any other value lets the real value through. The
                ' comparison is late-bound on Object.
                If optional_value IsNot Nothing AndAlso optional_value = "" Then
                    Return ""
                Else
                    Return CType(element, ElectricalOMCommon.db).Description
                End If
            ElseIf cell_code = "&s_split_device_Type" & extra_txt_for_split Then
                If optional_value IsNot Nothing AndAlso optional_value = "" Then
                    Return ""
                Else
                    Return CPD_type_for_excel_schedules(element)
                End If
            ElseIf cell_code = "&s_split_device_TChar" & extra_txt_for_split Then
                If optional_value IsNot Nothing AndAlso optional_value = "" Then
                    Return ""
                Else
                    Return HL_CPDTCChar(db, element)
                End If
            ElseIf cell_code = "&s_split_device_In" & extra_txt_for_split Then
                If optional_value IsNot Nothing AndAlso optional_value = "" Then
                    Return ""
                Else
                    ' Device fields are returned only when useCPD is set; otherwise the tail
                    ' lookups decide.
                    If element.useCPD Then
                        Return element.DeviceInSC.Rating
                    End If
                End If
            ElseIf cell_code = "&s_split_device_Ir" & extra_txt_for_split Then
                If optional_value IsNot Nothing AndAlso optional_value = "" Then
                    Return ""
                Else
                    If element.useCPD Then
                        Return element.Inn
                    End If
                End If
            ElseIf cell_code = "&s_split_device_Poles" & extra_txt_for_split Then
                If optional_value IsNot Nothing AndAlso optional_value = "" Then
                    Return ""
                Else
                    If element.useCPD Then
                        Return element.CPDPoles
                    End If
                End If
            ElseIf cell_code = "&s_split_device_Ics" & extra_txt_for_split Then
                If optional_value IsNot Nothing AndAlso optional_value = "" Then
                    Return ""
                Else
                    If element.useCPD Then
                        Return element.protectionService_KA
                    End If
                End If
            ElseIf cell_code = "&s_split_device_Icu" & extra_txt_for_split Then
                If optional_value IsNot Nothing AndAlso optional_value = "" Then
                    Return ""
                Else
                    If element.useCPD Then
                        Return element.protection_KA
                    End If
                End If

            ElseIf cell_code = "&f_main_switch_In" Then
                ' Main switch current prefers the isolating switch, then the short-circuit
                ' incomer.
                If CType(element, ElectricalOMCommon.db).use_isolating_switch Then
                    Return CType(element, ElectricalOMCommon.db).isolating_switch_ampare
                ElseIf CType(element, ElectricalOMCommon.db).useIncomerSC Then
                    Return CType(element, ElectricalOMCommon.db).DeviceInIncomerSC.Rating
                End If
            ElseIf cell_code = "&f_main_switch" Then
                ' Only boards with an isolating switch get the MAIN SWITCH label; others fall
                ' through.
                If CType(element, ElectricalOMCommon.db).use_isolating_switch Then
                    Return "MAIN SWITCH"
                End If
            ElseIf cell_code = "&c_isc_max" Then
                ' Circuit maxIsc is divided by 1000 and rounded, so 12340 gives 12.34.
                Return Math.Round(element.maxIsc / 1000, 2)

            ElseIf cell_code = "&f_isc_max_board" Then
                ' The board fault text gets a kA suffix.
                Return element.MaxFautlAtBoardForReport & "kA"

            ElseIf cell_code = "&c_zs" Then
                ' Zs and its upper limit are shown rounded to 2 decimals only when the project
                ' regulation allows earth-fault checks for the element; otherwise "N/A".
                If element.AllowEarthFaults(_main.Options.Regulation) Then
                    Return Math.Round(element.ZsOnEarthFault, 2)
                Else
                    Return "N/A"
                End If
            ElseIf cell_code = "&c_max_zs" Then
                If element.AllowEarthFaults(_main.Options.Regulation) Then
                    Return Math.Round(element.upper_lim_zs, 2)
                Else
                    Return "N/A"
                End If

            ElseIf cell_code = "&c_vd_per" Then
                Return element.VD_TOTAL_REPORT
            ElseIf cell_code = "&c_voltage" Then
                ' Type 1 elements show the phase voltage; all other types show the three-phase
                ' voltage.
                If element.type = 1 Then
                    Return Math.Round(element.VoltsPhase, 2)
                Else
                    Return Math.Round(element.VoltsThreePhase, 2)
                End If
            ElseIf cell_code = "&c_supplied_from" Then
                ' A supply parent prints its Text and a board parent its Description; any other
                ' parent falls through.
                Dim parent As ElectricalOMCommon.Tree.TreeNode = element.ParentForSchedules
                If TypeOf parent Is ElectricalOMCommon.supply Then
                    Return parent.Text
                ElseIf TypeOf parent Is ElectricalOMCommon.db Then
                    Return CType(parent, ElectricalOMCommon.db).Description
                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_starting_multiplier" Then ''for splitting in pdf report table
                ' Motors use MotorStartingCurrentM, lighting loads with gear losses use 1.8, and
                ' every other load and any non-load use 1.
                If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eLoad Then
                    If element.TypeElement.IsMotor Then
                        Return element.MotorStartingCurrentM
                    ElseIf element.TypeElement.LightingWithGearLosses AndAlso element.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                        Return 1.8
                    Else
                        Return 1
                    End If
                Else
                    Return 1
                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_starting_current" Then ''for splitting in pdf report table
                ' Starting current applies the same multipliers: motors to IbNoContinuous,
                ' gear-loss lighting to Ib, so Ib 10 gives 18. The rest show Ib rounded to 2
                ' decimals.
                If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eLoad Then
                    If element.TypeElement.IsMotor Then
                        Return Math.Round(element.MotorStartingCurrentM * element.IbNoContinuous(), 2)
                    ElseIf element.TypeElement.LightingWithGearLosses AndAlso element.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                        Return Math.Round(element.Ib * 1.8, 2)
                    Else
                        Return Math.Round(element.Ib, 2)
                    End If
                Else
                    Return Math.Round(element.Ib, 2)
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_starting_kVA" Then ''for splitting in pdf report table
                ' Starting kVA is current times VoltsPhase times type over 1000, so multiplier 6,
                ' IbNoContinuous 10, 230 V and type 3 give 41.4. The lighting case leaves out the
                ' type factor, a load of kind "999" falls through, and non-loads use Ib.
                If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eLoad Then
                    If element.TypeElement.IsMotor Then
                        Return Math.Round(element.MotorStartingCurrentM * element.IbNoContinuous() * element.VoltsPhase * element.type / 1000.0#, 2)
                    ElseIf element.TypeElement.LightingWithGearLosses AndAlso element.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                        Return Math.Round(element.Ib * 1.8 * element.VoltsPhase / 1000.0#, 2)
                    ElseIf element.kind <> "999" Then
                        Return Math.Round(element.Ib * element.VoltsPhase * element.type / 1000.0#, 2)
                    End If
                Else
                    Return Math.Round(element.Ib * element.VoltsPhase * element.type / 1000.0#, 2)
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_load_motor" Then ''for splitting in pdf report table
                ' The label is the motor type first, then SPD, then Spare, else Load; non-loads
                ' use kind_description.
                If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eLoad Then
                    If element.TypeElement.IsMotor Then
                        Return element.MotorTypeSimple()
                    ElseIf element.SPD Then
                        Return "SPD"
                    ElseIf element.TypeElement.IsSpare Then
                        Return "Spare"
                    Else
                        Return "Load"
                    End If
                Else
                    Return element.kind_description
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_load_motor_detailed" Then ''for splitting in pdf report table
                ' The detailed variant drops the spare test and uses kind_description for ordinary
                ' loads.
                If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eLoad Then
                    If element.TypeElement.IsMotor Then
                        Return element.MotorTypeSimple()
                    ElseIf element.SPD Then
                        Return "SPD"
                    Else
                        Return element.kind_description
                    End If
                Else
                    Return element.kind_description
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_pf" Then ''for splitting in pdf report table
                Return element.PF_REPORT

            ElseIf cell_code = "&c" & extra_txt_for_split & "_kW_Output" Then ''for splitting in pdf report table
                ' Board kW sums each phase load times its power factor, rounds each product to 2
                ' decimals, and divides by the db argument's ParallelSourcesCount. Loads 10, 8 and
                ' 12 with factors 0.9, 0.85 and 0.95 give 27.2, and two sources give 13.6. A load
                ' of kind "999" falls through.
                If TypeOf element Is ElectricalOMCommon.db Then
                    Dim dbElement As ElectricalOMCommon.db = CType(element, ElectricalOMCommon.db)
                    Return Math.Round((myRound(dbElement.load_br * dbElement.PF_L1, 2) + myRound(dbElement.load_bl * dbElement.PF_L2, 2) + myRound(dbElement.load_gr * dbElement.PF_L3, 2)) / db.ParallelSourcesCount, 2)

                ElseIf element.kind <> "999" Then
                    ' Output kW uses getWatts, while _kW below uses getWattsConnected.
                    Return Math.Round(element.getWatts() / 1000.0#, 2)
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_kW_con" Then ''for splitting in pdf report table
                If TypeOf element Is ElectricalOMCommon.db Then
                    ' Board connected kW comes from getTotalkWatts_Connected with the source
                    ' count.
                    Return CType(element, ElectricalOMCommon.db).getTotalkWatts_Connected(db.ParallelSourcesCount)
                ElseIf element.kind <> "999" Then
                    Return Math.Round(element.getWattsConnected() / 1000.0#, 2)
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_kW" Then ''for splitting in pdf report table
                If TypeOf element Is ElectricalOMCommon.db Then
                    Dim dbElement As ElectricalOMCommon.db = CType(element, ElectricalOMCommon.db)
                    ' Boards use the same per-phase sum as _kW_Output.
                    Return Math.Round((myRound(dbElement.load_br * dbElement.PF_L1, 2) + myRound(dbElement.load_bl * dbElement.PF_L2, 2) + myRound(dbElement.load_gr * dbElement.PF_L3, 2)) / db.ParallelSourcesCount, 2)
                ElseIf element.kind <> "999" Then
                    Return Math.Round(element.getWattsConnected() / 1000.0#, 2)
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_W" Then ''for splitting in pdf report table
                If TypeOf element Is ElectricalOMCommon.db Then
                    ' Board watts are connected kW for one source times 1000, rounded to a whole
                    ' number. Load watts are Ib × type × VoltsPhase × pf, so Ib 5, type 1, 230 V
                    ' and pf 0.9 give 1035.
                    Return Math.Round(CType(element, ElectricalOMCommon.db).getTotalkWatts_Connected(1) * 1000.0#)
                ElseIf element.kind <> "999" Then
                    Return Math.Round(element.Ib * element.type * element.VoltsPhase * element.pf, 2)
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_kW_point" Then ''for splitting in pdf report table
                If TypeOf element Is ElectricalOMCommon.db Then
                    Dim dbElement As ElectricalOMCommon.db = CType(element, ElectricalOMCommon.db)
                    ' Per-point values divide by num. Type 3 loads use √3 × VoltsThreePhase, so Ib
                    ' 10, 400 V, pf 0.85 and num 2 give 2.9445. Other types use type × VoltsPhase,
                    ' and the board result keeps 4 decimals.
                    Return Math.Round((myRound(dbElement.load_br * dbElement.PF_L1, 2) + myRound(dbElement.load_bl * dbElement.PF_L2, 2) + myRound(dbElement.load_gr * dbElement.PF_L3, 2)) / db.ParallelSourcesCount, 4)
                ElseIf element.kind <> "999" Then
                    If element.type = 3 Then
                        Return Math.Round(element.Ib * Math.Sqrt(3) * element.VoltsThreePhase * element.pf / 1000.0# / element.num, 4)
                    Else
                        Return Math.Round(element.Ib * element.type * element.VoltsPhase * element.pf / 1000.0# / element.num, 4)
                    End If
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_kVA_point" Then ''for splitting in pdf report table
                If TypeOf element Is ElectricalOMCommon.db Then
                    Dim dbElement As ElectricalOMCommon.db = CType(element, ElectricalOMCommon.db)
                    ' kVA per point repeats the same split without the power factor.
                    Return Math.Round((myRound(dbElement.load_br, 2) + myRound(dbElement.load_bl, 2) + myRound(dbElement.load_gr, 2)) / db.ParallelSourcesCount, 4)
                ElseIf element.kind <> "999" Then
                    If element.type = 3 Then
                        Return Math.Round(element.Ib * Math.Sqrt(3) * element.VoltsThreePhase / 1000.0# / element.num, 4)
                    Else
                        Return Math.Round(element.Ib * element.type * element.VoltsPhase / 1000.0# / element.num, 4)
                    End If
                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_kW_df" Then ''for splitting in pdf report table
                ' Diversified values are scaled by the parent factor from
                ' getParentDF_ForSchedules. Board kW is not rounded. Load kW is df × parentDf ×
                ' connected W over 1000 at 4 decimals, so df 0.8, parentDf 0.9 and 2000 W give
                ' 1.44.
                Dim parentDf As Double = ElectricalOMCommon.element.getParentDF_ForSchedules(element)
                If TypeOf element Is ElectricalOMCommon.db Then
                    Return CType(element, ElectricalOMCommon.db).getTotalkWatts_DF(1) * parentDf
                ElseIf element.kind <> "999" Then
                    Return Math.Round(element.df * parentDf * element.getWattsConnected() / 1000.0#, 4)
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_W_df" Then ''for splitting in pdf report table
                ' The watt version of the same value, with the board figure multiplied by 1000.
                Dim parentDf As Double = ElectricalOMCommon.element.getParentDF_ForSchedules(element)

                If TypeOf element Is ElectricalOMCommon.db Then
                    Return CType(element, ElectricalOMCommon.db).getTotalkWatts_DF(1) * parentDf * 1000.0#
                ElseIf element.kind <> "999" Then
                    Return Math.Round(element.df * parentDf * element.getWattsConnected(), 4)
                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_kVA" Then ''for splitting in pdf report table
                If TypeOf element Is ElectricalOMCommon.db Then
                    Dim dbElement As ElectricalOMCommon.db = CType(element, ElectricalOMCommon.db)
                    ' Board kVA sums the three rounded phase loads over the source count at 2
                    ' decimals; load kVA keeps 4 decimals.
                    Return Math.Round((myRound(dbElement.load_br, 2) + myRound(dbElement.load_bl, 2) + myRound(dbElement.load_gr, 2)) / db.ParallelSourcesCount, 2)
                ElseIf element.kind <> "999" Then
                    If element.type = 3 Then
                        Return Math.Round(element.Ib * Math.Sqrt(3) * element.VoltsThreePhase / 1000.0#, 4)
                    Else
                        Return Math.Round(element.Ib * element.type * element.VoltsPhase / 1000.0#, 4)
                    End If
                End If

            ElseIf cell_code = "&c" & extra_txt_for_split & "_kVA_df" Then ''for splitting in pdf report table
                Dim parentDf As Double = ElectricalOMCommon.element.getParentDF_ForSchedules(element)
                If TypeOf element Is ElectricalOMCommon.db Then
                    Dim dbElement As ElectricalOMCommon.db = CType(element, ElectricalOMCommon.db)
                    ' Diversified board kVA uses the per-phase diversified loads times the parent
                    ' factor, over the source count.
                    Return Math.Round(parentDf * (myRound(dbElement.load_br_df, 2) + myRound(dbElement.load_bl_df, 2) + myRound(dbElement.load_gr_df, 2)) / db.ParallelSourcesCount, 2)
                ElseIf element.kind <> "999" Then
                    If element.type = 3 Then
                        Return Math.Round(parentDf * element.df * element.Ib * Math.Sqrt(3) * element.VoltsThreePhase / 1000.0#, 4)
                    Else
                        Return Math.Round(parentDf * element.df * element.Ib * element.type * element.VoltsPhase / 1000.0#, 4)
                    End If
                End If


            ElseIf cell_code = "&c" & extra_txt_for_split & "_number_installed" Then ''for splitting in pdf report table
                Return element.num
            ElseIf cell_code = "&c" & extra_txt_for_split & "_df" Then ''for splitting in pdf report table
                ' Loads show df rounded. Anything else is cast to a board and shows the lowest of
                ' its three phase factors, so 0.9, 0.7 and 0.8 give 0.7.
                If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eLoad Then
                    Return Math.Round(element.df, 2)
                Else
                    Return Math.Min(CType(element, ElectricalOMCommon.db).DF_L1, Math.Min(CType(element, ElectricalOMCommon.db).DF_L2, CType(element, ElectricalOMCommon.db).DF_L3))
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_duty_status" Then ''for splitting in pdf report table
                ' Inactive elements are always No. Active loads are Yes unless on standby, and
                ' active non-loads are Yes.
                If element.IsActive = False Then
                    Return ElectricalOMCommon.Functions.BoolToYesNo(False)
                Else
                    If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eLoad Then
                        Return ElectricalOMCommon.Functions.BoolToYesNo(element.IsStandBy = False)
                    Else
                        Return ElectricalOMCommon.Functions.BoolToYesNo(True)
                    End If
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_Connected_over_Diversified" Then ''for splitting in pdf report table
                ' Loads return df × parentDf. Boards divide their diversified kW times the parent
                ' factor by connected kW, so 8 over 10 with parent factor 1 gives 0.8. Non-load
                ' elements are cast to a board.
                Dim parentDf As Double = ElectricalOMCommon.element.getParentDF_ForSchedules(element)
                If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eLoad Then
                    Return Math.Round(element.df * parentDf, 2)
                Else
                    Dim dbElement As ElectricalOMCommon.db = CType(element, ElectricalOMCommon.db)
                    Return dbElement.getTotalkWatts_DF(1) * parentDf / dbElement.getTotalkWatts_Connected(1)
                End If
            ElseIf cell_code = "&c" & extra_txt_for_split & "_motor_efficiency" Then ''for splitting in pdf report table
                ' Motor loads report _MotorEfficiency; everything else reports 1.
                If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.eLoad Then
                    If element.TypeElement.IsMotor Then
                        Return element._MotorEfficiency
                    Else
                        Return 1
                    End If
                Else
                    Return 1
                End If
            Else
                ' Remaining codes go first to _perLineField. When it returns True, the text left
                ' in newVal is the result and the chain below is skipped.
                Dim newVal As String = Nothing
                If _perLineField(element, cell_code, extra_txt_for_split, newVal) Then Return newVal

                If cell_code = "&c" & extra_txt_for_split & "_Ib_con" Then ''for splitting in pdf report table
                    ' Values are shown only for type 1 elements coloured Sienna and for type 3
                    ' elements; others show 0. Boards show the highest phase current, so 12, 15
                    ' and 9 give 15. A load of kind "999" falls through.
                    If (element.type = 1 AndAlso element._color = Color.Sienna) OrElse element.type = 3 Then

                        If TypeOf element Is ElectricalOMCommon.db Then
                            Return Math.Round(Math.Max(element.IB_L1_connected, Math.Max(element.IB_L2_connected, element.IB_L3_connected)), 2)
                        ElseIf element.kind <> "999" Then
                            Return Math.Round(element.Ib, 2)
                        End If
                    Else
                        Return 0
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_Ib_df" Then ''for splitting in pdf report table
                    ' The diversified version: boards take the highest diversified phase current,
                    ' and loads take Ib × df.
                    If (element.type = 1 AndAlso element._color = Color.Sienna) OrElse element.type = 3 Then

                        If TypeOf element Is ElectricalOMCommon.db Then
                            Return Math.Round(Math.Max(element.IB_L1_df, Math.Max(element.IB_L2_df, element.IB_L3_df)), 2)
                        ElseIf element.kind <> "999" Then
                            Return Math.Round(element.Ib * element.df, 2)
                        End If
                    Else
                        Return 0
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_remarks" Then ''for splitting in pdf report table
                    Return element._Remarks
                ElseIf cell_code = "&c" & extra_txt_for_split & "_remarksME" Then ''for splitting in pdf report table
                    ' Non-board rows prefer the remarks of their valvanix_row when present.
                    If TypeOf element Is ElectricalOMCommon.db Then
                        Return element._Remarks
                    Else
                        If element.valvanix_row IsNot Nothing Then
                            Return element.valvanix_row.REMARKS
                        Else
                            Return element._Remarks
                        End If

                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_MCB_Rating" Then
                    ' MCB rating is shown only when the device family is not RCD, and RCBO rating
                    ' only when it is, as Inn/IDn: Inn 32 with IDn 30 gives "32/30".
                    If element.DeviceInSC.DeviceFamelyType <> ElectricalOMCommon.DeviceType.EnumDeviceInType.RCD Then
                        Return Math.Round(element.Inn, 2)
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_RCBO_Rating" Then
                    If element.DeviceInSC.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.RCD Then
                        Return Math.Round(element.Inn, 2) & "/" & element.DeviceInSC.IDn_RCD(element.DeviceSettings)
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_RCDType" Then ''for splitting in pdf report table

                    ' RCBO devices give rcbo_type and standalone RCDs give their classification;
                    ' otherwise the code falls through.
                    If element.DeviceInSC.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.RCD Then
                        Return element.rcbo_type
                    ElseIf element.use_rcd Then
                        Return element.rcd_classification_type
                    End If

                ElseIf cell_code = "&c" & extra_txt_for_split & "_load_description_no_prefix" Then
                    Return element.DescriptionNoPrefix
                ElseIf cell_code = "&c" & extra_txt_for_split & "_load_description_only_prefix" Then
                    Return element.PlanPrefix
                ElseIf cell_code = "&c" & extra_txt_for_split & "_addc_number_installed_1" Then
                    ' The first count comes from valvanix_row, or falls back to num. The second
                    ' and third counts appear only when their row count is above 0.
                    If element.valvanix_row IsNot Nothing Then
                        Return element.valvanix_row.ADDC_N_1
                    Else
                        Return element.num
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_consumption_hours_per_day" Then
                    Return element.hDay
                ElseIf cell_code = "&c" & extra_txt_for_split & "_consumption_total_kwh" Then
                    ' Annual kWh comes from getkWhYear using hours per day, diversified watts, the
                    ' kWh profile and the project data.
                    Return Functions.getkWhYear(element.hDay, element.getWattsDiversified, element.kWhProf, _main.ProjectData)
                ElseIf cell_code = "&c" & extra_txt_for_split & "_points_num" Then
                    Return element.num
                ElseIf cell_code = "&c" & extra_txt_for_split & "_addc_number_installed_2" Then
                    If element.valvanix_row IsNot Nothing AndAlso element.valvanix_row.ADDC_N_2 > 0 Then
                        Return element.valvanix_row.ADDC_N_2
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_addc_number_installed_3" Then
                    If element.valvanix_row IsNot Nothing AndAlso element.valvanix_row.ADDC_N_3 > 0 Then
                        Return element.valvanix_row.ADDC_N_3
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_addc_type_installed_1" Then
                    ' Without a valvanix_row the first type is "DB" for boards and "LOAD" for
                    ' everything else.
                    If element.valvanix_row IsNot Nothing Then
                        Return element.valvanix_row.ADDC_ABR_1
                    Else
                        If TypeOf element Is ElectricalOMCommon.db Then
                            Return "DB"
                        Else
                            Return "LOAD"
                        End If
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_addc_type_installed_2" Then
                    If element.valvanix_row IsNot Nothing AndAlso element.valvanix_row.ADDC_N_2 > 0 Then
                        Return element.valvanix_row.ADDC_ABR_2
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_addc_type_installed_3" Then
                    If element.valvanix_row IsNot Nothing AndAlso element.valvanix_row.ADDC_N_3 > 0 Then
                        Return element.valvanix_row.ADDC_ABR_3
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_addc_kW_point_1" Then
                    ' Boards give connected kW for one source. Loads with a valvanix_row divide
                    ' its kW by MotorEfficiency when the load is a motor.
                    If TypeOf element Is ElectricalOMCommon.db Then
                        Return CType(element, ElectricalOMCommon.db).getTotalkWatts_Connected(1)
                    ElseIf element.kind <> "999" Then
                        If element.valvanix_row IsNot Nothing Then
                            Return element.valvanix_row.ADDC_KW_1 / If(element.TypeElement.IsMotor, element.MotorEfficiency, 1.0F)
                        Else
                            ' Without a row, a total-circuit load loses its extra watts and is
                            ' split per point, clamped at 0: 3000 W with 600 extra over num 4
                            ' gives 0.6. Other loads give watt over 1000 without dividing by num.
                            Dim wattsnow As Double = 0.0F
                            If element.TotalCircuitLoad Then
                                wattsnow = (element.watt - element._extra_watts) / 1000.0 / element.num
                                If wattsnow <= 0 Then wattsnow = 0
                            Else
                                wattsnow = element.watt / 1000.0
                            End If
                            Return wattsnow
                        End If
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_addc_kW_point_2" Then
                    If element.valvanix_row IsNot Nothing AndAlso element.valvanix_row.ADDC_N_2 > 0 Then
                        Return element.valvanix_row.ADDC_KW_2 / If(element.TypeElement.IsMotor, element.MotorEfficiency, 1.0F)
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_addc_kW_point_3" Then
                    If element.valvanix_row IsNot Nothing AndAlso element.valvanix_row.ADDC_N_3 > 0 Then
                        Return element.valvanix_row.ADDC_KW_3 / If(element.TypeElement.IsMotor, element.MotorEfficiency, 1.0F)
                    End If
                ElseIf cell_code.StartsWith("&f_rev_") Then
                    ' Revision codes carry a 1-based index, and the loop walks revisions in list
                    ' order, so "&f_rev_date_2" returns the second revision's date. An index
                    ' beyond the list ends the loop without a Return and falls through.
                    Dim revColIndx As Integer = 1


                    For Each rev As ElectricalOMCommon.ProjectInfo.ProjectRevision In _main.ProjectData.ProjectInfo.ProjectRevisions
                        If cell_code = "&f_rev_" & revColIndx Then
                            Return rev.Revision
                        ElseIf cell_code = "&f_rev_date_" & revColIndx Then
                            Return rev.RevisionDate
                        ElseIf cell_code = "&f_rev_description_" & revColIndx Then
                            Return rev.RevisionComment
                        ElseIf cell_code = "&f_rev_by_" & revColIndx Then
                            Return rev.RevisionBy

                        End If
                        revColIndx += 1
                    Next
                ElseIf cell_code = "&c" & extra_txt_for_split & "_length" Then
                    ' Length text joins ReportLength of the length with the allowance text; kind
                    ' "1000" falls through.
                    If element.kind <> "1000" Then

                        Return ElectricalOMCommon.element.ReportLength(element.length) & element.LengthAllowanceText
                    End If

                ElseIf cell_code = "&c" & extra_txt_for_split & "_NoGroupedWith" Then
                    If element.kind <> "1000" Then
                        ' Cg 1 with a Cg_index of 14 prints "1"; otherwise the count comes from
                        ' getNumberOfCircuitsFromCg_index.
                        If element.Cg = 1 AndAlso element.Cg_index = 14 Then
                            Return "1"
                        Else
                            Return getNumberOfCircuitsFromCg_index(element.Cg_index).ToString
                        End If
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_Cg_factor" Then ''for splitting in pdf report table
                    ' The grouping factor is 1 for kind "1000" and for SPD rows.
                    If element.kind = "1000" OrElse element.SPD = True Then
                        Return 1
                    Else

                        Return element.Cg
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_design_current" Then ''for splitting in pdf report table
                    ' Design current keeps 4 decimals, unlike _Ib_con.
                    If element.kind <> "1000" Then
                        Return Math.Round(element.Ib, 4)
                    End If
                ElseIf cell_code = "&c" & extra_txt_for_split & "_cpd_description" Then ''for splitting in pdf report table
                    ' _cpd_description and _cpd_family both return the same analytical
                    ' description.
                    Return element.getCPDDescriptionAnalytical()
                ElseIf cell_code = "&c" & extra_txt_for_split & "_ct_monitor" Then
                    ' CT monitoring is fixed at No.
                    Return "No"

                ElseIf cell_code = "&c" & extra_txt_for_split & "_cpd_family" Then ''for splitting in pdf report table
                    Return element.getCPDDescriptionAnalytical()

                ElseIf cell_code = "&c" & extra_txt_for_split & "_supply_from" Then ''for splitting in pdf report table
                    Return element.getSupplyFromForReport
                ElseIf cell_code = "&c" & extra_txt_for_split & "_equipment_type" Then ''for splitting in pdf report table
                    Return If(element.EqTag Is Nothing, "", element.EqTag)
                ElseIf cell_code = "&c" & extra_txt_for_split & "_bsen_code" Then ''for splitting in pdf report table
                    ' The standard code comes from the protective device's family parent; a row
                    ' without a device falls through.
                    If element.useCPD Then
                        Return element.DeviceInSC.DeviceFamelyParent.ComplianceForVELROTEC
                    End If
                ElseIf cell_code = "&f_equipment_type" Then
                    Return If(element.EqTag Is Nothing, "", element.EqTag)

                ElseIf cell_code = "&f_project_last_revision" Then
                    ' The last revision is the final list item. A Nothing or empty list gives an
                    ' empty string for each of these three codes.
                    If _main.ProjectData.ProjectInfo.ProjectRevisions IsNot Nothing AndAlso _main.ProjectData.ProjectInfo.ProjectRevisions.Count > 0 Then
                        Return _main.ProjectData.ProjectInfo.ProjectRevisions.Item(_main.ProjectData.ProjectInfo.ProjectRevisions.Count - 1).Revision
                    Else
                        Return ""
                    End If
                ElseIf cell_code = "&f_project_last_revision_date" Then
                    If _main.ProjectData.ProjectInfo.ProjectRevisions IsNot Nothing AndAlso _main.ProjectData.ProjectInfo.ProjectRevisions.Count > 0 Then
                        Return _main.ProjectData.ProjectInfo.ProjectRevisions.Item(_main.ProjectData.ProjectInfo.ProjectRevisions.Count - 1).RevisionDate
                    Else
                        Return ""
                    End If
                ElseIf cell_code = "&f_project_last_revision_by" Then
                    If _main.ProjectData.ProjectInfo.ProjectRevisions IsNot Nothing AndAlso _main.ProjectData.ProjectInfo.ProjectRevisions.Count > 0 Then
                        Return _main.ProjectData.ProjectInfo.ProjectRevisions.Item(_main.ProjectData.ProjectInfo.ProjectRevisions.Count - 1).RevisionBy
                    Else
                        Return ""
                    End If
                ElseIf cell_code = "&f_supply_from" Then
                    ' When the board sits under another board this returns the parent board's
                    ' Description.
                    ' Otherwise it returns element.Text.
                    If TypeOf db.Parent Is ElectricalOMCommon.db Then
                        Return CType(db.Parent, ElectricalOMCommon.db).Description
                    Else
                        Return element.Text
                    End If

                ElseIf cell_code = "&f_db_ways" Then
                    ' Way totals and spare capacity are read by key from getWaySpareSpaceDetails,
                    ' which is called again for each code.
                    Return db.getWaySpareSpaceDetails()("Total")
                ElseIf cell_code = "&f_db_incoming_cable" Then
                    Return db.CableSymbolization(True)
                ElseIf cell_code = "&f_db_incoming_cable_ID" Then
                    Return db.CableID
                ElseIf cell_code = "&f_db_spare_per" Then
                    Return db.getWaySpareSpaceDetails()("Spare_capacity_per")

                ElseIf cell_code = "&f_db_IB_connected_L1" Then
                    ' Phase currents across all sources, connected and diversified, rounded to 2
                    ' decimals.
                    Return Math.Round(db.IB_L1_connected_all_sources, 2)
                ElseIf cell_code = "&f_db_IB_connected_L2" Then
                    Return Math.Round(db.IB_L2_connected_all_sources, 2)
                ElseIf cell_code = "&f_db_IB_connected_L3" Then
                    Return Math.Round(db.IB_L3_connected_all_sources, 2)
                ElseIf cell_code = "&f_db_IB_div_L1" Then
                    Return Math.Round(db.IB_L1_df_all_sources, 2)
                ElseIf cell_code = "&f_db_IB_div_L2" Then
                    Return Math.Round(db.IB_L2_df_all_sources, 2)
                ElseIf cell_code = "&f_db_IB_div_L3" Then
                    Return Math.Round(db.IB_L3_df_all_sources, 2)

                ElseIf cell_code = "&f_Zdb" Then
                    ' Board Zs rounded to 2 decimals, without the regulation check that _zs uses.
                    Return Math.Round(db.ZsOnEarthFault, 2)
                End If
            End If
        End If


        ' Reached by unmatched codes, by branches that did not return, and by conductor codes
        ' blocked by showConductor. With LocalRegME set, the row's schedule is tried first and
        ' then the board's, and the first non-empty text wins.
        If _main.Options.LocalRegME = True Then
            Dim txtNewValvanix As String = ""
            If element IsNot Nothing AndAlso element.valvanix_row IsNot Nothing Then
                ' Only elements that have a valvanix_row go to the load-schedule mapper.
                txtNewValvanix = valvanix_schedules_functions.mapValueVALVANIX_Load_Schedule(db, element.valvanix_row, cell_code)

            End If

            If txtNewValvanix <> "" Then
                Return txtNewValvanix
            Else
                'Find it in DB Schedule
                If db.Valvanix_DB_Schedule IsNot Nothing Then

                    ' The board-schedule mapper gets db, element and the code; an empty answer
                    ' continues to the data set step, which also needs db to be non-Nothing for
                    ' the check above.
                    txtNewValvanix = valvanix_schedules_functions.mapValueVALVANIX_DB_Schedule(db, element, cell_code)

                    If txtNewValvanix <> "" Then
                        Return txtNewValvanix

                    End If
                End If

            End If
        End If
        ' The last resort is the active supply data set mapper with -1 as its final argument;
        ' without a data set the cell is empty.
        If data_loads IsNot Nothing Then
            Return mapValueActiveSupplyDataSet(_main, data_loads, cell_code, -1)
        Else
            Return ""
        End If
    End Function
End Class
