' Turns electrical tree elements into report dataset rows: AddCableSchedule filters one element
' and fills one cable schedule row, and SetSimpleDiscrRow condenses discrimination result text
' into short symbols. ReportsStartingCurveOnly, ProjectSingleDevice and HasReportedCircuitsBelow
' inspect elements or supplies and return a flag or a single element. Callers share one visited
' list across repeated AddCableSchedule calls, so an element reached again is not reported twice.
' SetSimpleDiscrRow reads only the result, circuit and device text already on the row.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives

Partial Module ReportDataSetFunctions

    ''' <summary>
    ''' Adds at most one row per call. The flag p collects every exclusion, and a row is built only
    ''' when p is still true and el is not yet in visited. Passing with_vd fills the extra
    ''' voltage-drop, protective-device and protective-conductor columns.
    ''' </summary>
    Friend Sub AddCableSchedule(
    main As main,
    ByVal el As ElectricalOMCommon.element,
    ByRef DATA As CablesScheduleDataSet,
    ByRef visited As List(Of TreeNode),
    FIRE As Boolean,
    WithSettings As Boolean,
    Optional with_vd As Boolean = False)

        ' The later checks can only switch p off, never back on, so any single exclusion is final.
        Dim p As Boolean = CBool(Not el.SkipReport(main.ProjectData.ExcludeExisting))
        If el.HideConductor Then p = False
        If el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element Then
            If el.TypeElement IsNot Nothing Then
                If el.TypeElement.IsSpare Then p = False
            End If
        End If

        ' For a Db that is not in a tree view and whose Tag is a SwitchBoardOM, _mirror_calcs is
        ' called with each switchboard node that is in a tree view. This happens before any
        ' calculated value is read below.
        If el.TreeView Is Nothing AndAlso el.TreeNodeType = TreeNode.EnumTreeNodeType.Db Then
            Dim d As ElectricalOMCommon.db = el
            If TypeOf (d.Tag) Is SwitchBoardOM Then
                For Each a In d.Tag.Switchboards
                    If a IsNot Nothing AndAlso a.Treenode IsNot Nothing AndAlso a.Treenode.Treeview IsNot Nothing Then
                        Dim xg As ElectricalOMCommon.db = a.Treenode
                        d._mirror_calcs(xg)
                    End If
                Next
            End If
        End If

        ' Fire schedules drop elements whose fire length is zero.
        If FIRE AndAlso el.Lfire = 0 Then p = False
        ' Busbar trunking sections are left out only when the project setting asks for it and the
        ' node is a Db.
        If main.ProjectData.ExcludeBTSectionsFromCableSchedules AndAlso el.TreeNodeType = TreeNode.EnumTreeNodeType.Db AndAlso CType(el, db).BusBarTrunkingSection Then
            p = False
        End If

        ' visited is checked and updated only for elements that pass every filter, so an excluded
        ' element can still be reported by a later call without fire mode.
        If p AndAlso Not visited.Contains(el) Then

            visited.Add(el)

            Dim r As CablesScheduleDataSet.CableRow = DATA.Cable.NewRow()
            r.CableID = el._CableID

            r.CableClass = If(WithSettings, el.getDeviceSettingsString(True, False), el._CableClass)
            r.Remark = el._Remarks
            r.Makeup = el.CableSymbolization
            If el._CalculatedFlag Then
                r.VDFire = el.VDFirePer
            Else
                r.VDFire = "No calc."
            End If
            r.VDFireLimit = el.VDFireLimit
            r.LengthFire = ElectricalOMCommon.element.ReportLength(el.Lfire)

            ' VDFirePer is converted with CDbl and compared with the stored limit. For example,
            ' 3.2 against a limit of 3 gives the X symbol, while a value equal to the limit gives
            ' the tick. Elements that are not calculated show "-".
            If el._CalculatedFlag Then
                If CDbl(el.VDFirePer) > el._VDFireLimit Then
                    r.Status = ElectricalOMCommon.Functions.XSymbol
                Else
                    r.Status = ElectricalOMCommon.Functions.TickSymbol
                End If
            Else
                r.Status = "-"
            End If

            ' Busbars keep the bare symbolization; cables also get their short description.
            If Not el.IsBusbar Then r.Makeup &= " " & el._CableShortDiscription


            ' Type is built from the language-specific cable description, then the run-to-70 note
            ' or the busbar manufacturer\description, and finally " - " and the cable table's
            ' element text.
            r.Type = ElectricalOMCommon.Electrical2OMeditionFunctions.cables(el.cable).Item("description_new" & ElectricalOMCommon.Electrical2OMeditionFunctions.lang)
            If Not el.IsBusbar Then
                If el.AllowRun70 AndAlso el.IsRunTo70 Then r.Type &= " (Run to 70 °C)"
            Else
                If el.BusbarId <> "" AndAlso el.IsBusbar AndAlso el.BusbarId <> "" Then
                    r.Type &= " " &
                        GlobalData.Busbars(el.BusbarId).Famely.Manufacture.Description & "\" & GlobalData.Busbars(el.BusbarId).Description
                End If
            End If

            r.Type &= " - " & ElectricalOMCommon.Electrical2OMeditionFunctions.cables(el.cable).Item("element")

            Dim cs As String = ""
            ' Single-core cables read the "m_"-prefixed short description column of the method
            ' table.
            If el.cable_core = 1 Then cs = "m_"
            ' The length column is left blank when the project excludes lengths from schedules.
            r.Length = If(main.ProjectData.ExcludeLengthFromSchedules, "", ElectricalOMCommon.element.ReportLength(el.length) & el.LengthAllowanceText())
            r.method = "Ref. " & el.getReferenceMethod & " - " & Electrical2OMeditionPDFunctions.getMethodDescriptionByMethodCode(el.MethodCode).Item(cs & "short_description" & ElectricalOMCommon.Electrical2OMeditionFunctions.lang)
            ' Type 1 uses the phase voltage and marks it AC or DC. Every other type uses the
            ' three-phase voltage, always marked AC.
            IF el.type = 1 THEN
                Dim Voltsign as String = "V AC"
                if el.DC then Voltsign = "V DC"
                r.Voltage = el.VoltsPhase & Voltsign
            ELSE
                r.Voltage = el.VoltsThreePhase & "V AC"
            END IF

            r._To = el.DescriptionForSchedules

            ' For a switchboard-backed element outside a tree view, From comes from the supply at
            ' the same index as the switchboard within its own Switchboards list. Any exception
            ' leaves From unset, and the loop stops once that switchboard is found.
            If el.TreeView Is Nothing AndAlso TypeOf (el.Tag) Is SwitchBoardOM Then
                Dim foc As SwitchBoardOM = el.Tag
                For Each a In foc.Switchboards
                    If a Is foc Then
                        Try
                            Dim c As CircuitOM = foc.Supplies(foc.Switchboards.IndexOf(foc))
                            r.From = If(c.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db, CType(c.TreeNode, ElectricalOMCommon.db).DescriptionForSchedules, c.TreeNode.Text)
                        Catch ex As Exception

                        End Try
                        Exit For
                    End If
                Next
            Else
                ' Otherwise From comes from ParentForSchedules: a supply gives its Text, and
                ' anything else is treated as an element and gives its schedule description.
                If TypeOf (el.ParentForSchedules) Is ElectricalOMCommon.supply Then
                    r.From = DirectCast(el.ParentForSchedules, ElectricalOMCommon.supply).Text
                Else
                    r.From = DirectCast(el.ParentForSchedules, ElectricalOMCommon.element).DescriptionForSchedules
                End If
            End If
            r.Way = el.getWayPosition
            If with_vd Then
                r.VD = el.VD_TOTAL_REPORT
                r.From_To = r.From & vbNewLine & r._To
                r.core_size = el.CableSymbolization
                r.RCD = If(IsNumeric(el.AHKmA), el.AHKmA, "N/A")
                ' AndAlso binds tighter than OrElse, so the result is "Yes" when AFDD is set, or
                ' when a CPD is used and its device has Afd.
                r.AFDD = If(el.AFDD OrElse el.useCPD AndAlso el.DeviceInSC.Afd, "Yes", "N/A")

                If el.useCPD Then
                    r.CPD_In = el.DeviceInSC.Rating
                    r.CPD_Ir = el.DeviceInSC.getIr(el.DeviceSettings)
                    r.CPD_Type = el.DeviceInSC.DeviceFamelyType.ToString
                    ' The curve type is appended only for MCB, MCCB and MPCB devices.
                    If el.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.MCB OrElse el.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.MCCB OrElse el.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.MPCB Then
                        r.CPD_Type &= " " & el.DeviceInSC.MCBCurveType
                    End If
                Else
                    r.CPD_In = "N/A"
                    r.CPD_Ir = "N/A"
                    r.CPD_Type = "N/A"
                End If
                ' The installation text is lowercased and then matched against English or Greek
                ' words for separate and integral conductors.
                Dim cpc As String = el.CPC_Installation.ToLower
                ' Sep_Integ always has two lines: the separate conductor first and the integral
                ' one second. For example, ParallelCPC 2 with s2 "16" gives "2x16" on the first
                ' line, and a count of 1 gives just "16".
                If el.AllowEarthFaults(GlobalData.Regulation) OrElse el.UseELVCPC Then
                    r.Sep_Integ = If(cpc.Contains("separate") OrElse cpc.Contains("χωριστ"), If(el.UseParallelCPC AndAlso el.ParallelCPC > 1, el.ParallelCPC & "x", "") & el.s2, "N/A")
                    If Not el.EFViaPh Then
                        If cpc.Contains("integr") OrElse cpc.Contains("εσωτερ") Then
                            r.Sep_Integ &= vbNewLine & If(el.UseParallelCPCCores AndAlso el.ParallelCPCCores > 1, el.ParallelCPCCores & "x", "") & el.s1
                        Else
                            r.Sep_Integ &= vbNewLine & "N/A"
                        End If
                    Else
                        r.Sep_Integ &= vbNewLine & "N/A"
                    End If
                Else
                    ' When earth faults are not allowed and no ELV CPC is used, both lines read
                    ' N/A.
                    r.Sep_Integ = "N/A" & vbNewLine & "N/A"
                End If
            End If
            DATA.Cable.Rows.Add(r)
        End If

    End Sub

    ''' <summary>
    ''' Each result is classified by its text prefix: OK gives a tick and Fail gives an X, with or
    ''' without "Incomer Device". Overcurrent must be set first, because the earth branch tests
    ''' OvercurrentSimple for "0" and the energy branch tests ResultTextOvercurrent.
    ''' </summary>
    Public Sub SetSimpleDiscrRow(ByRef row As DiscriminationReportDataSet.DiscriminationRow)
        If row.ResultTextOvercurrent.StartsWith("OK") OrElse row.ResultTextOvercurrent.StartsWith("Incomer Device OK") Then
            row.OvercurrentSimple = ElectricalOMCommon.Functions.TickSymbol()
        ElseIf row.ResultTextOvercurrent.StartsWith("Fail") OrElse row.ResultTextOvercurrent.StartsWith("Incomer Device Fail") Then
            row.OvercurrentSimple = ElectricalOMCommon.Functions.XSymbol()
        ElseIf row.ResultTextOvercurrent = "0" Then
            row.OvercurrentSimple = "0"
        Else
            row.OvercurrentSimple = "N/A"
        End If


        If row.ResultTextEarthFault.StartsWith("OK") OrElse row.ResultTextEarthFault.StartsWith("Incomer Device OK") Then
            row.EarthSimple = ElectricalOMCommon.Functions.TickSymbol()
        ElseIf row.ResultTextEarthFault.StartsWith("Fail") OrElse row.ResultTextEarthFault.StartsWith("Incomer Device Fail") Then
            row.EarthSimple = ElectricalOMCommon.Functions.XSymbol()
        ElseIf row.OvercurrentSimple = "0" Then
            row.EarthSimple = "0"
        Else
            row.EarthSimple = "N/A"
        End If

        ' An OK energy result gets a second line from the first match among Partial, Total and
        ' "through". Text that contains none of these keeps only the tick.
        If row.ResultTextEnergy.StartsWith("OK") OrElse row.ResultTextEnergy.StartsWith("Incomer Device OK") Then
            row.EnergySimple = ElectricalOMCommon.Functions.TickSymbol()
            If row.ResultTextEnergy.Contains("Partial") Then
                row.EnergySimple &= vbNewLine & "Partial"
            ElseIf row.ResultTextEnergy.Contains("Total") Then
                row.EnergySimple &= vbNewLine & "Total"
            ElseIf row.ResultTextEnergy.Contains("through") Then
                row.EnergySimple &= vbNewLine & "Let-through"
            End If
        ElseIf row.ResultTextEnergy.StartsWith("Fail") OrElse row.ResultTextEnergy.StartsWith("Incomer Device Fail") Then
            row.EnergySimple = ElectricalOMCommon.Functions.XSymbol()
        ElseIf row.ResultTextOvercurrent = "0" Then
            row.EnergySimple = "0"
        Else
            row.EnergySimple = "N/A"
        End If


        ' Each device summary puts the circuit on the first line and manufacturer, family and
        ' rating on the second.
        row.UpstreamDeviceSimple = row.UpstreamCircuit & vbNewLine & row.UpstreamManufacturer & " " & row.UpstreamFamely & " " & row.UpstreamRating
        row.DownstreamDeviceSimple = row.DownstreamCircuit & vbNewLine & row.DownstreamManufacturer & " " & row.DownstreamFamely & " " & row.DownstreamRating

    End Sub

    ''' <summary>
    ''' Returns true only for an element that has no CPD, is a motor (or has starting current with
    ''' LEDSC set) and has a motor curve with a max polyline.
    ''' </summary>
    Friend Function ReportsStartingCurveOnly(e As ElectricalOMCommon.element) As Boolean
        If Not e.useCPD AndAlso e.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element AndAlso e.TypeElement IsNot Nothing AndAlso (e.TypeElement.IsMotor OrElse (e.TypeElement.HasStartingCurrent AndAlso e.LEDSC)) AndAlso e.MotorTimeAmperesCurve IsNot Nothing AndAlso e.MotorTimeAmperesCurve.PolylineMaxCurve IsNot Nothing Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Counts EAC and HV protections across all supplies and returns Nothing as soon as the total
    ''' passes 1. At the end it returns d only when the total is exactly 1. d is overwritten by
    ''' every supply that has an eligible child, so for supplies A (EAC only) and B (no protection),
    ''' the result is B's first eligible child if B has one, otherwise A's.
    ''' </summary>
    Friend Function ProjectSingleDevice(supplies As System.Collections.IEnumerable, excludeSpare As Boolean) As ElectricalOMCommon.element
        Dim c As Integer = 0
        Dim d As ElectricalOMCommon.element = Nothing
        Dim AddSupplyNode As Action(Of TreeNode)
        ' The lambda writes to the captured d, and Exit For keeps only the first active child of
        ' each supply, skipping spares when excludeSpare is set.
        AddSupplyNode = Sub(e As TreeNode)
                            For Each i In e.Nodes
                                If TypeOf (i) Is ElectricalOMCommon.element Then
                                    If CType(i, ElectricalOMCommon.element).IsActive Then
                                        If Not excludeSpare OrElse Not TypeOf (i) Is ElectricalOMCommon.spare Then
                                            d = i
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                        End Sub
        For Each s As ElectricalOMCommon.supply In supplies
            c += If(s.UseEACProtection, 1, 0) + If(s.UseHVProtection, 1, 0)
            AddSupplyNode(s)
            If c > 1 Then
                Return Nothing
            End If
        Next
        Return If(c = 1, d, Nothing)
    End Function

    ''' <summary>
    ''' Only direct children are checked: the result is true when any of them is an active element
    ''' that is not a spare.
    ''' </summary>
    Friend Function HasReportedCircuitsBelow(el As ElectricalOMCommon.element) As Boolean
        For Each i As TreeNode In el.Nodes
            If TypeOf (i) Is ElectricalOMCommon.element AndAlso Not TypeOf (i) Is ElectricalOMCommon.spare Then
                If CType(i, ElectricalOMCommon.element).IsActive Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

End Module
