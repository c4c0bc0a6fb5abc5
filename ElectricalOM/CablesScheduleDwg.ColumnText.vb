' Turns a cable schedule column label back into its EnumCableScheduleColumn value and returns the
' matching text for one circuit or board element. Most columns read a single element property,
' some round a computed figure to two decimals, and a few return text only under a condition.
' Every path that returns nothing falls through to the empty string at the end, so a cell is never
' Nothing.
Partial Public Class CablesScheduleDwg

    ''' <summary>
    ''' Text of one cell of a circuit or board row, chosen by the column's label (see
    ''' getStringFromCableScheduleColumn). parentDb, when given, is the board the row is listed under
    ''' and is shown as "From". A column with no data behind it gives an empty string.
    ''' </summary>
    Public Function Txt(el As element, column As String, Optional parentDb As db = Nothing) As String
        ' Stays -1 when no member's label equals column, so unless -1 is itself a member value, no
        ' Case matches and the cell is empty.
        Dim c As EnumCableScheduleColumn = CType(-1, EnumCableScheduleColumn)
        ' Linear scan over every member; the first member whose label equals column wins.
        For Each v As EnumCableScheduleColumn In [Enum].GetValues(GetType(EnumCableScheduleColumn))
            If getStringFromCableScheduleColumn(v) = column Then c = v : Exit For
        Next
        ' Worked out for every column but read only by LoadEndVolts: type 1 uses the phase
        ' voltage, any other type the three-phase voltage.
        Dim nominal As Double = If(el.type = 1, el.VoltsPhase, el.VoltsThreePhase)
        Select Case c
            Case EnumCableScheduleColumn.Way
                Return el.getWayPosition
            Case EnumCableScheduleColumn.CableId
                Return el._CableID
            Case EnumCableScheduleColumn.Voltage
                ' Only type 1 can show "V DC"; every other type is reported as AC at the
                ' three-phase voltage.
                Return If(el.type = 1, el.VoltsPhase & If(el.DC, "V DC", "V AC"), el.VoltsThreePhase & "V AC")
            Case EnumCableScheduleColumn.From
                ' The If operator takes parentDb when it is given and the schedule parent
                ' otherwise; a parent that is neither supply nor element leaves the cell empty.
                Dim parent As Object = If(parentDb, el.ParentForSchedules)
                If TypeOf parent Is supply Then Return DirectCast(parent, supply).Text
                If TypeOf parent Is element Then Return DirectCast(parent, element).DescriptionForSchedules
            Case EnumCableScheduleColumn._To
                Return el.DescriptionForSchedules
            Case EnumCableScheduleColumn.makeup
                ' Busbars show only the symbolization, without the short description.
                Return el.CableSymbolization & If(el.IsBusbar, "", " " & el._CableShortDiscription)
            Case EnumCableScheduleColumn.Type
                ' The description column is picked by appending the current language suffix to the
                ' key.
                Return Electrical2OMeditionFunctions.cables(el.cable).Item("description_new" & Electrical2OMeditionFunctions.lang)
            Case EnumCableScheduleColumn.Length
                Return element.ReportLength(el.length) & el.LengthAllowanceText()
            Case EnumCableScheduleColumn.Classification
                Return el._CableClass
            Case EnumCableScheduleColumn.DrawingRef
                ' Elements that are not boards get an empty drawing reference.
                If TypeOf el Is db Then Return DirectCast(el, db).DrawingNo
            Case EnumCableScheduleColumn.Remarks
                Return el._Remarks
            Case EnumCableScheduleColumn.Method
                ' When cable_core is 1, the "m_" prefix selects a different description column
                ' from the method lookup.
                Dim cs As String = If(el.cable_core = 1, "m_", "")
                Return "Ref. " & el.getReferenceMethod & " - " & Electrical2OMeditionPDFunctions.getMethodDescriptionByMethodCode(el.MethodCode).Item(cs & "short_description" & Electrical2OMeditionFunctions.lang)
            Case EnumCableScheduleColumn.ProtectiveDevice
                ' Without a protective device both this and the device details column stay empty.
                If el.useCPD Then Return el.protection_description(True)
            Case EnumCableScheduleColumn.DeviceDetails
                If el.useCPD Then Return el.DeviceInSC.DescriptionWithManufacturer
            Case EnumCableScheduleColumn.DeviceSettings
                Return el.getDeviceSettingsString(True, False)
            Case EnumCableScheduleColumn.VoltageDrop
                Return CStr(el.VD_TOTAL_REPORT)
            Case EnumCableScheduleColumn.CircuitDescription
                Return If(String.IsNullOrEmpty(el._PlanPrefix), "", el._PlanPrefix & "-") & el.Description
            Case EnumCableScheduleColumn.CircuitDescriptionNoPrefix
                Return el.Description
            Case EnumCableScheduleColumn.CircuitPrefix
                Return el._PlanPrefix
            Case EnumCableScheduleColumn.CircuitSchematicNotes
                Return el.Notes
            Case EnumCableScheduleColumn.ColorGroup
                Return el.ColorGroupDescription
            Case EnumCableScheduleColumn.LoadkW
                ' Watts are turned into kW and rounded, so 1234 W gives 1.23.
                Return CStr(Math.Round(el.getWattsConnected() / 1000, 2))
            Case EnumCableScheduleColumn.LoadkVA
                Return CStr(Math.Round(el.getkva(), 2))
            Case EnumCableScheduleColumn.LoadkVAr
                Return CStr(Math.Round(el.getkvar(), 2))
            ' Both columns show the same reported design current.
            Case EnumCableScheduleColumn.LoadAmps, EnumCableScheduleColumn.Ib
                Return CStr(el.IB_REPORT)
            Case EnumCableScheduleColumn.Zs
                Return CStr(Math.Round(el.ZsOnEarthFault, 2))
            Case EnumCableScheduleColumn.MaxZs
                Return CStr(Math.Round(el.upper_lim_zs, 2))
            Case EnumCableScheduleColumn.MaxIsc
                ' Divided by 1000 as with the kW column, so 6000 gives 6.
                Return CStr(Math.Round(el.maxIsc / 1000, 2))
            Case EnumCableScheduleColumn.Ief
                Return CStr(Math.Round(el.Ief / 1000, 2))
            Case EnumCableScheduleColumn.Inn
                Return CStr(el.Inn)
            Case EnumCableScheduleColumn.MaxT
                Return CStr(el.t)
            Case EnumCableScheduleColumn.DisconnectionTime
                Return CStr(Math.Round(el.pdActualTimeAtEarthFault, 2))
            Case EnumCableScheduleColumn.LoadEndVolts
                ' The nominal voltage less the total voltage drop, e.g. 230 V with 3 % gives 223.1.
                Return CStr(Math.Round(nominal * (1 - el.VD_TOTAL_REPORT / 100), 2))
            Case EnumCableScheduleColumn.CableWithStandDuration
                Return CStr(Math.Round(el.CableWithStandDuration, 2))
            Case EnumCableScheduleColumn.DeviceTripTime
                Return CStr(Math.Round(el.timeAtPhaseFault, 2))
            Case EnumCableScheduleColumn.EqType
                Return el._EqTag
            Case EnumCableScheduleColumn.Status
                ' A status that the project data does not find leaves the cell empty.
                Dim st As ElementStatus = _main.ProjectData.FindElementStatus(el.Status)
                If st IsNot Nothing Then Return st.Name
            Case EnumCableScheduleColumn.StatusComment
                Return el.StatusComment
        End Select
        ' Reached for unmatched labels and for conditional cases whose condition failed.
        Return ""
    End Function

End Class
