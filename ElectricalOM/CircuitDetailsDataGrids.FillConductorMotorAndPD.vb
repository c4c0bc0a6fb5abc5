' Fills the conductor, motor, correction-factor and protective-device grids of the circuit details
' control, and decides which grids each tree element goes into. SetDbCircuits walks a board's
' child nodes and records each name in Elements, so an element gets rows only once. It passes each
' new element to AddElementRow, which applies each grid's filter and calls that grid's pop method.
' Every pop method builds a string array, adds it as a row, bolds cell 1, maps the element to its
' row index in ElemetsRows for that grid, and paints the row green when HighLight is set. isInit
' stays true while filling, so DataGridViewLoad_SelectionChanged ignores the selection events
' raised meanwhile.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports System.ComponentModel
Imports System.Reflection


Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl



#Region "Fill Grid"

    ''' <summary>
    ''' Builds one conductor row of 21 cells. Busbars, hidden board conductors, NEC US sizing and
    ''' separately installed protective conductors each change what the size and CPC columns show.
    ''' </summary>
    Public Sub popConductor(dg As DataGridView, element As element, HighLight As Boolean, level As String)
        Dim rowValues(20) As String

        rowValues(0) = element.Name
        rowValues(1) = If(element Is Me._headNode, element.TextForCircuitDetailsGrids(), level & "_ " & element.TextForCircuitDetailsGrids())
        rowValues(1) = element.TextForCircuitDetailsGrids()
        Dim ShowConductor As Boolean = True
        ' Only a db can hide its conductor. Its cable cell then shows "-", while every other
        ' column is still filled.
        If TypeOf element Is db AndAlso CType(element, db).HideConductor Then
            ShowConductor = False
        End If
        If ShowConductor Then
            rowValues(2) = element.CableShortDiscription & " ,  " & element.CableSymbolization(True)
        Else
            rowValues(2) = "-"
        End If
        rowValues(3) = element.MethodDescription

        ' Busbars never get the installation setting. For cables, both branches append the same
        ' setting: one for trunking and one for the Greek or "condu" conduit labels.
        If Not element.IsBusbar Then
            If element.MethodDescription.ToLower.Contains("trunking") Then
                rowValues(3) &= " - " & element.InstallationSetting
            ElseIf element.MethodDescription.Contains("Σωλήνωση") OrElse element.MethodDescription.ToLower.Contains("condu") Then
                rowValues(3) &= " - " & element.InstallationSetting
            End If
        End If

        rowValues(4) = element.LengthText(element.length, True)
        rowValues(5) = YesNo(element.ShowLength)

        ' A busbar has no conductor or CPC size, so column 6 shows only its rating and the CPC
        ' columns show N/A.
        If element.IsBusbar Then
            rowValues(6) = element.it & " A"
            rowValues(7) = "N/A"
            rowValues(8) = "N/A"
        Else


            Dim Parenthesis As String = ""
            ' The "Nx" prefix appears only for two or more parallel cables, on both the size and
            ' the current. For example, 2 cables of 16 mm² at 68 A show "2x16mm² (2x68 A)".
            If element.ParallelCables > 1 Then
                Parenthesis = element.ParallelCables & "x"
            End If
            ' Under the NEC US standard, the mm² size is converted to an AWG string. Every other
            ' standard shows mm².
            rowValues(6) = Parenthesis & If(element._StandardForCable = "NEC US", USA_Functions.mm2toAWG(element.s1, True, False, True), element.s1 & "mm²") & " (" & Parenthesis & element.it & " A)"

            rowValues(7) = element.CPC_Installation
            ' The CPC size is shown only when the CPC is installed separately, matched by the
            ' Greek word or "separate" in lower case. cpc_config 0 adds "(touching)", 1 adds
            ' "(spaced)", and any other value adds nothing.
            If element.CPC_Installation.ToLower.Contains("χωριστά") OrElse element.CPC_Installation.ToLower.Contains("separate") Then
                If element.cpc_config = 0 Then
                    rowValues(7) &= " (touching)"
                ElseIf element.cpc_config = 1 Then
                    rowValues(7) &= " (spaced)"
                End If
                Dim cpcPrefix As String = ""
                If element.ParallelCPC > 1 Then
                    cpcPrefix = element.ParallelCPC & "x"
                End If

                ' For NEC US, the AWG size is followed by the mm² size in brackets. Other
                ' standards show mm² alone. Element and insulation descriptions come last.
                rowValues(8) = cpcPrefix & If(element._StandardForCable = "NEC US", USA_Functions.mm2toAWG(element.s2, True, False, True) & " (" & element.s2 & "mm²)", element.s2 & "mm²") & element.getCPCElementDescriptionForGrid & element.getCPCInsulationDescriptionForGrid

            Else
                rowValues(8) = " - "
            End If
            ' This runs after the CPC branch, so a Class 2 circuit always ends with "Class 2" and
            ' "-" in both CPC columns.
            If element.Class2 Then
                rowValues(7) = "Class 2"
                rowValues(8) = " - "
            End If
        End If


        ' Iz is rounded to 2 places before it is converted to text.
        rowValues(9) = Math.Round(element.Iz, 2)
        rowValues(ColCableID) = element.CableID
        rowValues(11) = GetEnumDescription(element.CableDisplayShceme)

        ' Each "Allow" flag decides whether the option applies at all. When it does not, the cell
        ' shows N/A instead of Yes or No.
        If element.AllowLSF Then
            rowValues(12) = YesNo(element.IsLSF)
        Else
            rowValues(12) = "N/A"
        End If

        If element.AllowLSZH Then
            rowValues(13) = YesNo(element.IsLSZH)
        Else
            rowValues(13) = "N/A"
        End If

        rowValues(14) = YesNo(element.UsingFrCable)

        If element.AllowRun70 Then
            rowValues(15) = YesNo(element.IsRunTo70)
        Else
            rowValues(15) = "N/A"
        End If

        ' The user temperature is clamped between 20 and NORMAL_TEMP_S1. With a normal temperature
        ' of 70, a user value of 90 shows 70 and a user value of 10 shows 20.
        If element.UseUserMaxTemp Then
            rowValues(16) = Math.Min(element.NORMAL_TEMP_S1, Math.Max(20, element.UserMaxTemp))
        Else
            rowValues(16) = element.NORMAL_TEMP_S1
        End If

        rowValues(17) = YesNo(element.HideCableDescription)
        rowValues(18) = element.EC
        rowValues(19) = YesNo(element.ShowMethod)
        rowValues(20) = element._CableClass
        ' Rows.Add returns the new row's index. ElemetsRows records it per grid, so the element
        ' can later be found from its row.
        Dim index As Integer = dg.Rows.Add(rowValues)
        dg.Rows(index).Cells(1).Style.Font = BoldRowFont(dg.DefaultCellStyle.Font)
        ElemetsRows(dg).Add(element, index)

        If HighLight Then
            dg.Rows(dg.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGreen
        End If

    End Sub

    ''' <summary>
    ''' Get the description in Enumerations
    ''' </summary>
    Public Function GetEnumDescription(EnumConstant As [Enum]) As String
        ' The lookup goes by the value's name, so EnumConstant must be a named member of its enum.
        ' A missing Description attribute falls back to that name.
        Dim fi As FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())
        Dim attr As DescriptionAttribute() = CType(fi.GetCustomAttributes(GetType(DescriptionAttribute), False), DescriptionAttribute())
        If attr.Length > 0 Then
            Return attr(0).Description
        Else
            Return EnumConstant.ToString()
        End If
    End Function

    Public Function YesNo(bool As Boolean) As String
        If bool Then
            Return "Yes"
        Else
            Return "No"
        End If
    End Function

#End Region
    ''' <summary>
    ''' Builds one motor row. Columns 2 to 8 come from the motor settings, and column 9 depends on
    ''' the control's phase.
    ''' </summary>
    Public Sub popMotor(dg As DataGridView, element As element, HighLight As Boolean, level As String)
        Dim rowValues(9) As String

        rowValues(0) = element.Name
        rowValues(1) = If(element Is Me._headNode, element.TextForCircuitDetailsGrids(), level & "_ " & element.TextForCircuitDetailsGrids())
        rowValues(1) = element.TextForCircuitDetailsGrids()
        rowValues(2) = element._MotorType
        ' MotorUseType 1 means a lift. Every other value is shown as General.
        If element.MotorUseType = 1 Then
            rowValues(3) = "Lift"
        Else
            rowValues(3) = "General"
        End If

        rowValues(4) = element.MotorEfficiency
        ' The starting current is shown as a multiple of Ib and as amps. For example, a multiple
        ' of 6 with Ib 10 A shows "6 (60A)".
        rowValues(5) = element.MotorStartingCurrentM & " (" & (Math.Round(element.MotorStartingCurrentM * element.Ib, 2)) & "A)"
        rowValues(6) = element.MotorStartingCurentDuration & " s"
        If element._useMotorStartingVoltageDrop Then
            rowValues(7) = "Yes"
        Else
            rowValues(7) = "No"
        End If
        rowValues(8) = element._MotorStartingVoltageDrop & " %"
        ' The motor contribution cell is filled only when the control shows three-phase circuits.
        ' Otherwise it stays Nothing and the cell is empty.
        If _phase = 3 Then
            If element._UseMotorContribution Then
                rowValues(9) = "Yes"
            Else
                rowValues(9) = "No"
            End If
        End If

        Dim index As Integer = dg.Rows.Add(rowValues)
        dg.Rows(index).Cells(1).Style.Font = BoldRowFont(dg.DefaultCellStyle.Font)
        ElemetsRows(dg).Add(element, index)

        If HighLight Then
            dg.Rows(dg.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Builds one correction-factor row, pairing each chosen setting with the factor it gives: Ca,
    ''' Ci, Cg, Cd and Cs.
    ''' </summary>
    Public Sub popCorrectionFactors(dg As DataGridView, element As element, HighLight As Boolean, level As String)
        Dim rowValues(9) As String

        rowValues(0) = element.Name
        rowValues(1) = If(element Is Me._headNode, element.TextForCircuitDetailsGrids(), level & "_ " & element.TextForCircuitDetailsGrids())
        rowValues(1) = element.TextForCircuitDetailsGrids()
        rowValues(2) = element.AmpientTemp.ToString & " (Ca:" & element.Ca & ")"
        ' Ci is listed only when the core regulation is NoGrouping. Every other regulation shows
        ' N/A.
        If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.NoGrouping Then
            rowValues(3) = "N/A"
        Else
            rowValues(3) = getCiLengthMM(element.Ci_index) & " (Ci:" & element.Ci & ")"
        End If
        ' Index 14 together with Cg exactly 1 is labelled as no grouping. Other cases show the
        ' circuit count looked up from Cg_index.
        If element.Cg_index = 14 AndAlso element.Cg = 1 Then
            rowValues(4) = "No grouping (Cg:" & element.Cg & ")"
        Else
            rowValues(4) = getNumberOfCircuitsFromCg_index(element.Cg_index).ToString & " (Cg:" & element.Cg & ")"
        End If
        rowValues(5) = "-"
        rowValues(6) = "-"
        ' For this method reference, column 3 is forced to N/A. Depth and soil resistivity are
        ' read from the Cc1 and Cc2 indices, using the method number from getInstallationMethod's
        ' table.
        If element.install_method_reference = "Υπογ" Then
            rowValues(3) = "N/A"
            Dim ht As Hashtable = getInstallationMethod(element.MethodCode)
            Dim depth As Double = getDepthFromCc1_index(element, CInt(element.Cc1_index), CInt(ht("method")))
            rowValues(5) = depth.ToString & " (Cd:" & element.Cc1 & ")"
            Dim R As Double = getSoilResistivityFromCc2_index(element, CInt(element.Cc2_index), CInt(ht("method")))
            ' A resistivity of zero or less is shown as "manual", still followed by the Cs factor.
            rowValues(6) = If(R > 0, R.ToString, "manual") & " (Cs:" & element.Cc2 & ")"
        End If

        ' Simultaneous overload applies only when grouping reduces the rating (Cg below 1) and the
        ' main form has it enabled.
        If element.Cg < 1 AndAlso _main.UseSimOverload Then
            rowValues(7) = BoolToYesNo(element.CgSimultaneous)
        Else
            rowValues(7) = "N/A"
        End If
        ' The suffixes go only on an existing Yes or No, so an N/A cell is never extended. "(Fixed
        ' Cg)" needs both parallel cables and a fixed Cg.
        If element.useParallelCables AndAlso rowValues(7) = "Yes" Then
            rowValues(7) = rowValues(7) & " (Parallel cables)"
        ElseIf element.useParallelCables AndAlso element.CgFixed AndAlso rowValues(7) = "No" Then
            rowValues(7) = rowValues(7) & " (Fixed Cg)"
        End If

        rowValues(8) = BoolToYesNo(element.CgFixed)
        rowValues(9) = BoolToYesNo(element.Cuv)

        Dim index As Integer = dg.Rows.Add(rowValues)
        dg.Rows(index).Cells(1).Style.Font = BoldRowFont(dg.DefaultCellStyle.Font)
        ElemetsRows(dg).Add(element, index)
        If HighLight Then
            dg.Rows(dg.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGreen
        End If
    End Sub


    ''' <summary>
    ''' Builds one protective-device row. Row1 is the offset of the first device column, so the
    ''' cells run from 2 to 20.
    ''' </summary>
    Public Sub popPD(dg As DataGridView, element As element, HighLight As Boolean, level As String)
        Const Row1 As Integer = 2
        Dim rowValues(20) As String

        rowValues(0) = element.Name
        rowValues(1) = If(element Is Me._headNode, element.TextForCircuitDetailsGrids(), level & "_ " & element.TextForCircuitDetailsGrids())
        rowValues(1) = element.TextForCircuitDetailsGrids()
        If Not element.useCPD Then
            rowValues(Row1) = "None"
        Else
            rowValues(Row1) = element.getProtectionDescriptionForGrid
        End If

        If Not element.use_rcd Then
            rowValues(Row1 + 1) = "None"
        Else
            rowValues(Row1 + 1) = element.getUseRCDDescription(True, True)
        End If

        If Not element.useCPD Then
            rowValues(Row1 + 2) = "N/A"
        Else
            ' A five-pole device in DeviceInSC overrides the stored _CPDPoles.
            If element.DeviceInSC.P5 Then '5 πόλων
                rowValues(Row1 + 2) = 5
            Else
                rowValues(Row1 + 2) = element._CPDPoles
            End If
        End If


        ' When both apply, an RCBO device's type takes precedence over a separate RCD's
        ' classification.
        If element.useCPD AndAlso element.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO Then
            rowValues(Row1 + 3) = element.rcbo_type
        ElseIf element.use_rcd Then
            rowValues(Row1 + 3) = element.rcd_classification_type
        Else
            rowValues(Row1 + 3) = "N/A"
        End If


        'rcd backup
        rowValues(Row1 + 4) = "No"
        ' Spare elements always keep "No" here and in the AFDD columns, whatever their flags hold.
        If Not TypeOf element Is spare Then
            If element.RCD_Backup Then
                rowValues(Row1 + 4) = "Yes"
            End If
        End If

        ' When AFDD is not allowed, both AFDD columns show N/A, including for spares.
        If element.AllowAFDD Then 'allow

            rowValues(Row1 + 5) = "No"
            If Not TypeOf element Is spare Then
                If element.AFDD Then
                    rowValues(Row1 + 5) = "Yes"
                End If
            End If

            rowValues(Row1 + 6) = "No"
            If Not TypeOf element Is spare Then
                If element.AFDDNotRequired Then
                    rowValues(Row1 + 6) = "Yes"
                End If
            End If
        Else

            rowValues(Row1 + 5) = "N/A"
            rowValues(Row1 + 6) = "N/A"
        End If

        If Not TypeOf element Is spare Then
            rowValues(Row1 + 7) = If(element.UseRCDNotRequired, "Yes", "No")
        Else
            rowValues(Row1 + 7) = "N/A"
        End If

        If Not TypeOf element Is spare Then
            rowValues(Row1 + 8) = element.t
        Else
            rowValues(Row1 + 8) = "N/A"
        End If

        rowValues(Row1 + 9) = "No"
        If Not TypeOf element Is spare Then
            If element.HideKA Then
                rowValues(Row1 + 9) = "Yes"
            End If
        End If

        rowValues(Row1 + 10) = "No"
        If Not TypeOf element Is spare Then
            If element.useCPD Then
                If element.PDHide Then
                    rowValues(Row1 + 10) = "Yes"
                End If
            End If
        End If

        rowValues(Row1 + 11) = Math.Round(element.Inn, 2) & " A"

        rowValues(Row1 + 12) = Math.Round(element.Ib, 2) & " A"

        ' CurrentRating stays 1 unless the device is thermal-magnetic, where it becomes the RDF.
        ' The overload test below uses it as Inn × CurrentRating, and column 15 shows Ib / RDF.
        ' For example, Ib 16 A with RDF 0.8 shows "0.8 (20 A)".
        Dim CurrentRating As Double = 1
        If element.useCPD AndAlso element.DeviceInSC.IsTMDevice Then
            CurrentRating = element.RDF
            rowValues(Row1 + 13) = element.RDF & " (" & (Math.Round(element.Ib / element.RDF, 2)) & " A)"
        Else
            rowValues(Row1 + 13) = "N/A"
        End If

        ' Rating -1 marks "no motor starter" and turns off the starter test in the red-row check
        ' below.
        Dim Rating As Double = -1
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.device AndAlso Not element.TypeElement Is Nothing AndAlso element.TypeElement.IsMotor Then
            rowValues(Row1 + 14) = Math.Round(element.MotorStarterRating, 2) & " A"
            Rating = Math.Round(element.MotorStarterRating, 2)
        Else
            rowValues(Row1 + 14) = "-"
        End If


        ' Switch devices show no device settings text.
        rowValues(Row1 + 15) = If(element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.switchDevice, "", element.getDeviceSettingsString(True, False))


        ' The cast to db runs only when the node type is db. Every other type shows N/A.
        rowValues(Row1 + 16) = If(element.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.db, "N/A", BoolToYesNo(CType(element, db)._useIncomerSPD))


        ' Switch devices and kind "1000" devices show empty Zs and limit cells.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.switchDevice OrElse (element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.device AndAlso element.kind = "1000") Then
            rowValues(Row1 + 17) = ""

            rowValues(Row1 + 18) = ""
        Else
            rowValues(Row1 + 17) = Math.Round(element.ZsOnEarthFault, 4)


            rowValues(Row1 + 18) = Math.Round(element.upper_lim_zs, 4)
        End If

        Dim rowIndex As Integer = dg.Rows.Add(rowValues)

        dg.Rows(rowIndex).Cells(1).Style.Font = BoldRowFont(dg.DefaultCellStyle.Font)

        ' The whole row turns red when Ib exceeds Inn × CurrentRating, when a motor starter rating
        ' is below the rounded Ib, or when Zs exceeds its limit. For example, Inn 20 A with RDF
        ' 0.8 allows 16 A, so Ib 17 A is red. The Zs test uses the element's values even where
        ' those cells were left empty.
        If element.Ib > (element.Inn * CurrentRating) OrElse (Rating >= 0 AndAlso Rating < Math.Round(element.Ib, 2)) OrElse element.ZsOnEarthFault > element.upper_lim_zs Then
            dg.Rows(rowIndex).DefaultCellStyle.ForeColor = Color.Red
        End If

        ElemetsRows(dg).Add(element, rowIndex)

        If HighLight Then
            dg.Rows(dg.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Only devices and boards whose type equals the control's _phase and whose DC flag equals
    ''' _IsDC get rows. Each grid in Dgs then applies its own filter.
    ''' </summary>
    Private Sub AddElementRow(element As element, HighLight As Boolean, level As String)
        Dim addElement As Boolean = False
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.device OrElse element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
            If element.type = Me._phase AndAlso element.DC = Me._IsDC Then
                addElement = True
            Else
                addElement = False
            End If

            If addElement Then
                For Each dg As DataGridView In Dgs
                    ' The load-density grid gets one row per space row of a board, not a row for
                    ' the element itself. It ignores the warnings-only filter.
                    If dg Is Me.DataGridViewLoadDensities Then
                        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                            For Each s As SpaceRow In CType(element, db).SpaceRows
                                popLoadDensities(dg, s)
                            Next
                        End If
                    ElseIf dg Is Me.DataGridViewLoad Then
                        ' Inverter loads, PFC devices and SPD devices are left out of the load and
                        ' consumption grids.
                        Dim addRow As Boolean = Not element.InverterLoad
                        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.device Then
                            If element.TypeElement.IsPFC Then
                                addRow = False
                            ElseIf element.SPD Then
                                addRow = False
                            End If
                        End If
                        ' In warnings-only mode, an element without warnings is dropped after the
                        ' grid's own filter has passed it.
                        If GlobalData.CircuitDetailsShowElementsWithWarnings AndAlso Not element.HasWarnings Then addRow = False
                        If addRow Then popLoad(dg, element, HighLight, level)
                    ElseIf dg Is Me.DataGridViewConsumption Then
                        Dim addRow As Boolean = Not element.InverterLoad
                        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.device Then
                            If element.TypeElement.IsPFC Then
                                addRow = False
                            ElseIf element.SPD Then
                                addRow = False
                            End If
                        End If
                        If GlobalData.CircuitDetailsShowElementsWithWarnings AndAlso Not element.HasWarnings Then addRow = False
                        If addRow Then popConsumption(dg, element, HighLight, level)
                    ElseIf dg Is Me.DataGridViewVD Then
                        ' Inactive elements, spares and boards with a hidden conductor get no
                        ' voltage-drop row.
                        Dim addRow As Boolean = element.IsActive
                        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.device Then
                            If element.TypeElement.IsSpare Then
                                addRow = False
                            End If
                        ElseIf element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                            If CType(element, db).HideConductor Then
                                addRow = False
                            End If
                        End If
                        If GlobalData.CircuitDetailsShowElementsWithWarnings AndAlso Not element.HasWarnings Then addRow = False
                        If addRow Then popVD(dg, element, HighLight, level)
                    ElseIf dg Is Me.DataGridViewConductor Then
                        Dim addRow As Boolean = True
                        ' Boards with a hidden conductor and kind "1000" devices have no conductor
                        ' row.
                        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(element, db).HideConductor Then
                            addRow = False
                        ElseIf element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.device AndAlso element.kind = "1000" Then
                            addRow = False
                        End If
                        If GlobalData.CircuitDetailsShowElementsWithWarnings AndAlso Not element.HasWarnings Then addRow = False
                        If addRow Then popConductor(dg, element, HighLight, level)
                    ElseIf dg Is Me.DataGridViewPD Then
                        Dim addRow As Boolean = True
                        ' A board that is a busbar trunking section gets no protective-device row.
                        If TypeOf element Is db Then
                            If CType(element, db).BusBarTrunkingSection Then
                                addRow = False
                            End If
                        End If
                        If GlobalData.CircuitDetailsShowElementsWithWarnings AndAlso Not element.HasWarnings Then addRow = False
                        If addRow Then popPD(dg, element, HighLight, level)
                    ElseIf dg Is Me.DataGridViewCorrectionFactors Then
                        Dim addRow As Boolean = True
                        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.device AndAlso element._kind = "1000" Then
                            addRow = False
                        End If
                        If GlobalData.CircuitDetailsShowElementsWithWarnings AndAlso Not element.HasWarnings Then addRow = False
                        If addRow Then popCorrectionFactors(dg, element, HighLight, level)
                    ElseIf dg Is Me.DataGridViewMotor Then
                        ' The motor grid accepts only devices whose type element exists and is a
                        ' motor.
                        Dim addRow As Boolean = False
                        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.device Then
                            If Not element.TypeElement Is Nothing AndAlso element.TypeElement.IsMotor Then
                                addRow = True
                            End If
                        End If
                        If GlobalData.CircuitDetailsShowElementsWithWarnings AndAlso Not element.HasWarnings Then addRow = False
                        If addRow Then popMotor(dg, element, HighLight, level)
                    ElseIf dg Is Me.DataGridViewRevit Then
                        ' The Revit grid takes every element that reached this point and ignores
                        ' the warnings-only filter.
                        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db OrElse element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.device Then
                            popRevit(dg, element, HighLight, level)
                        End If
                    End If
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Adds rows for a board and its children. With deep set, it recurses into child boards. Level
    ''' grows by "  |" per depth: "" becomes "  |" and then "  |  |".
    ''' </summary>
    Private Sub SetDbCircuits(db As ElectricalOMCommon.db, deep As Boolean, Level As String)

        ' Saving and restoring isInit lets recursive calls nest. Only the outermost call returns
        ' isInit to its earlier value.
        Dim wasInit As Boolean = isInit
        isInit = True
        ' Elements is keyed by name, so calling this again for the same board adds no duplicate
        ' rows. Only this board's own row is highlighted.
        If Not Elements.ContainsKey(db.Name) Then
            Elements.Add(db.Name, db)
            AddElementRow(db, True, Level)
        End If
        Level &= "  |"
        For Each ChildNode As Tree.TreeNode In db.Nodes
            If ChildNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.device Then
                If Not Elements.ContainsKey(ChildNode.Name) Then
                    Elements.Add(ChildNode.Name, ChildNode)
                    AddElementRow(ChildNode, False, Level)
                End If

            ElseIf ChildNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                ' Without deep, a child board gets its own row but its children are not visited.
                If deep Then
                    SetDbCircuits(ChildNode, deep, Level)
                Else
                    If Not Elements.ContainsKey(ChildNode.Name) Then
                        Elements.Add(ChildNode.Name, ChildNode)
                        AddElementRow(ChildNode, False, Level)
                    End If
                End If
            End If
        Next
        ' Selection is cleared while isInit is still true, so the selection handler ignores the
        ' events this raises.
        For Each dg As DataGridView In Dgs
            dg.ClearSelection()
        Next
        isInit = wasInit
    End Sub

    ''' <summary>
    ''' Sets each header checkbox to checked only when every selected row has that flag. With no
    ''' selection, all four stay checked.
    ''' </summary>
    Private Sub DataGridViewLoad_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridViewLoad.SelectionChanged
        If Not isInit Then
            Dim IsActive As Boolean = True
            Dim IsTotal As Boolean = True
            Dim IsAllContinuous As Boolean = True

            Dim IsExisting As Boolean = True
            For Each rw As DataGridViewRow In DataGridViewLoad.SelectedRows
                ' The compared texts ("Active" and "Yes") are the values popLoad writes into these
                ' cells.
                IsActive = IsActive And (rw.Cells("Active").Value = "Active")
                IsTotal = IsTotal And (rw.Cells("TotalLoad").Value = "Yes")
                IsAllContinuous = IsAllContinuous And (rw.Cells("ContinuousLoad").Value = "Yes")
                IsExisting = IsExisting AndAlso (rw.Cells("Existing").Value = "Yes")
                ' Once all four flags are false, no later row can make them true again, so the
                ' loop stops early.
                If Not IsActive AndAlso Not IsTotal AndAlso Not IsExisting AndAlso Not IsAllContinuous Then Exit For
            Next
            ActiveLoadeaderCheckBoxCell.Item(False) = IsActive
            TotalLoadeaderCheckBoxCell.Item(False) = IsTotal
            ColumnContinuousLoadCheckBoxCell.Item(False) = IsAllContinuous

            ExistingCheckBoxCell.Item(False) = IsExisting
        End If
    End Sub


End Class
