' Builds the typed data sets behind two board reports: protective-device commissioning and
' cascading. Both functions first fill one TopFrame row with localized header captions and project
' details read from the options control, then one Labels row with file path, licence text and
' project/client text. The commissioning function walks the board's group followed by its
' AllNodes. For each element it writes up to two Commissioning rows, one for its circuit
' protective device and one for a board incomer, and it records each element in the caller's
' shared visited list. The cascading function hands its body rows to AddCascading.
Imports DevExpress.XtraExport.Helpers
Imports PelmeRa.RootContainer
Imports PelmeRa.Primitives
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ElectricalOMCommon

Partial Module ReportDataSetFunctions


    ''' <summary>
    ''' Returns Nothing when no Commissioning row was written, so callers must handle a missing data
    ''' set. The visited list is passed ByRef and only grows here. An element already in it is
    ''' skipped, so when the same list is reused across several boards each element is reported at
    ''' most once.
    ''' </summary>
    Friend Function GetProtecticeDevicesCommissioningReportDataSet(ByVal main As main, ByVal db_info As BoardInfo, ByRef visited As List(Of element)) As DataSet
        ' Relay rating and CT ratio taken from digital relay entries. They are declared once per
        ' call and never reset, so a relay settings list whose CT values are not set before its
        ' curve entries reuses the values left by an earlier row.
        Dim rcd_t As Double = 0
        Dim rcd_r As Double = 0


        Dim reportDS As New ProtectiveDeviceCommissioningDataSet

        ' Constraint checking is off, so rows can be added with some typed columns left unset, for
        ' example DeviceIr when the device has no settings.
        reportDS.EnforceConstraints = False
        Dim row2 As ProtectiveDeviceCommissioningDataSet.TopFrameRow
        row2 = reportDS.TopFrame.NewTopFrameRow()
        ' Turkish and Polish reports get their own captions. Otherwise English captions are
        ' written only when lang is "_en", and in any other case these four captions are left
        ' unset.
        If main.getLangReport() = main.EnumLangReport.Turkish Then
            row2.Label_Date = "Tarih"
            row2.Label_Office = "Şirket"
            row2.Label_Engineer = "Tasarımcı"
            row2.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport() = main.EnumLangReport.Polish Then
            row2.Label_Date = "Data"
            row2.Label_Office = "Firma"
            row2.Label_Engineer = "Projektant"
            row2.Label_Scenario = "Scenariusz"
        Else
            If lang = "_en" Then
                row2.Label_Date = "Date"
                row2.Label_Office = "Company"
                row2.Label_Engineer = "Designer"
                row2.Label_Scenario = "Scenario"
            End If
        End If
        ' The title joins the report type description with the board's description, so each board
        ' produces a distinct title.
        row2.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.ProtecticeDevicesCommissioning) & " report : " & db_info.DB.Description
        row2.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        row2.Office = main.Options.ProjectInfoControl1.getFirmOffice
        row2.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        row2.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        row2.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        row2._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        row2.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        reportDS.TopFrame.Rows.Add(row2)

        Dim row As ProtectiveDeviceCommissioningDataSet.LabelsRow = CType(reportDS.Labels.NewRow, ProtectiveDeviceCommissioningDataSet.LabelsRow)

        row.File_label = main.FILENAME_PATH
        row.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, True)

        ' Client prefix: the Greek text is the default, Polish overrides it, and English is used
        ' when lang is "_en". A Turkish report therefore gets English or Greek here depending on
        ' lang.
        Dim client1 As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            client1 = "Klient: "
        ElseIf lang = "_en" Then
            client1 = "Client: "
        End If
        ' Project label is two lines, the project title and then the prefixed client detail,
        ' joined by vbNewLine.
        row.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine _
          & client1 _
          & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)

        row.Report_label = reportview.ReportDescription(reportview.EnumReportType.ProtecticeDevicesCommissioning) & ": " & db_info.DB.Description


        reportDS.Labels.Rows.Add(row)

        ' The board's own group circuit is added first, so its rows come before those of its child
        ' nodes in the Commissioning table.
        Dim rows As List(Of CircuitOM) = New List(Of CircuitOM)
        rows.Add(db_info.Group)

        rows.AddRange(db_info.AllNodes)

        Dim is_empty_report As Boolean = True
        For Each circuitItem In rows
            Dim node = circuitItem.TreeNode
            ' Only element nodes are reported; spare nodes and non-element nodes are skipped
            ' without being marked visited.
            If TypeOf node Is element AndAlso Not TypeOf node Is spare Then
                Dim circ As element = node
                ' Circuits that SkipReport excludes, given the project's ExcludeExisting setting,
                ' are skipped before the visited check, so they are never added to the list.
                If circ.SkipReport(main.ProjectData.ExcludeExisting) Then
                    Continue For
                End If
                If visited.Contains(circ) Then
                    Continue For
                End If
                visited.Add(circ)


                ' Index of the last device to report: -1 means none, 0 means the circuit
                ' protective device, and 1 means a board incomer. For example, a db with useCPD
                ' False and useIncomerSC True gets 1. The loop then runs i = 0 and 1, but only i =
                ' 1 writes a row, so only the incomer row appears.
                Dim lastDeviceIndex As Integer = -1
                If circ.useCPD Then lastDeviceIndex = 0
                If TypeOf circ Is db Then
                    If CType(circ, db).useIncomerSC Then
                        lastDeviceIndex = 1
                    End If
                End If
                If lastDeviceIndex >= 0 Then
                    For i As Integer = 0 To lastDeviceIndex
                        Dim write As Boolean = False
                        ' Row 0 is written only when the circuit uses a CPD. Row 1 is reached only
                        ' when lastDeviceIndex is 1, which needs a db using an incomer.
                        If i = 0 AndAlso circ.useCPD Then
                            write = True
                        ElseIf i = 1 Then
                            write = True
                        End If

                        If write Then
                            Dim rowt As ProtectiveDeviceCommissioningDataSet.CommissioningRow = reportDS.Commissioning.NewCommissioningRow
                            rowt.CircuitDescription = circ.Description
                            If i = 1 Then
                                rowt.CircuitDescription &= " (Incomer)"
                            End If


                            ' A supply parent is shown by its Text. Any other non-null parent is
                            ' cast to db for its Description. With no parent, SuppliedFrom stays
                            ' unset.
                            If TypeOf circ.ParentForSchedules Is supply Then
                                rowt.SuppliedFrom = CType(circ.ParentForSchedules, supply).Text
                            ElseIf circ.ParentForSchedules IsNot Nothing Then
                                rowt.SuppliedFrom = CType(circ.ParentForSchedules, db).Description
                            End If

                            rowt.CableId = circ.CableID
                            ' Currents are divided by 1000 and rounded to 4 decimals for kA, so
                            ' 12345 gives "12.345 kA". The incomer row uses maxIsc and the CPD row
                            ' uses LimitedIscMaxStartingPoint.
                            If i = 1 Then
                                rowt.MaxIsc = Math.Round(circ.maxIsc / 1000, 4) & " kA"
                            Else
                                rowt.MaxIsc = Math.Round(circ.LimitedIscMaxStartingPoint / 1000, 4) & " kA"
                            End If
                            rowt.Ief = Math.Round(circ.Ief / 1000, 4) & " kA"

                            If i = 1 Then
                                Dim dbb As db = CType(circ, db)
                                ' Device text is the manufacturer name, a backslash, then the
                                ' device family name, taken from the incomer device.
                                rowt.DeviceDescription = dbb.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & dbb.DeviceInIncomerSC.DeviceFamelyParent.Name
                                rowt.DeviceRating = dbb.DeviceInIncomerSC.RatingForReport(dbb.DeviceSettingsIncomer) & " A"
                                rowt.DeviceID = dbb.PDInID
                                If DirectCast(dbb, element).type = TypeEnum.ThreePhase Then
                                    ' The configured pole count overrides the catalogue name. For
                                    ' example, "(3P)" is removed and " 4P" is appended when the
                                    ' incomer is set to 4 poles. This is done only for three-phase
                                    ' incomers.
                                    If dbb.CPDPolesIncomer = 4 AndAlso rowt.DeviceDescription.Contains("(3P)") Then
                                        rowt.DeviceDescription = rowt.DeviceDescription.Replace("(3P)", "") & " 4P"
                                    ElseIf dbb.CPDPolesIncomer = 3 AndAlso rowt.DeviceDescription.Contains("(4P)") Then
                                        rowt.DeviceDescription = rowt.DeviceDescription.Replace("(4P)", "") & " 3P"
                                    End If
                                End If

                            Else
                                ' Same manufacturer\family text, taken from the circuit's own
                                ' device. The three-phase pole override below works as for the
                                ' incomer, but uses CPDPoles.
                                rowt.DeviceDescription = circ.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & circ.DeviceInSC.DeviceFamelyParent.Name
                                rowt.DeviceRating = circ.DeviceInSC.RatingForReport(circ.DeviceSettings) & " A"
                                rowt.DeviceID = circ.PDID
                                If circ.type = TypeEnum.ThreePhase Then
                                    If circ.CPDPoles = 4 AndAlso rowt.DeviceDescription.Contains("(3P)") Then
                                        rowt.DeviceDescription = rowt.DeviceDescription.Replace("(3P)", "") & " 4P"
                                    ElseIf circ.CPDPoles = 3 AndAlso rowt.DeviceDescription.Contains("(4P)") Then
                                        rowt.DeviceDescription = rowt.DeviceDescription.Replace("(4P)", "") & " 3P"
                                    End If
                                End If

                            End If

                            If i = 1 Then
                                Dim dbb As db = CType(circ, db)
                                ' Ultimate breaking capacity comes from the incomer setting for
                                ' row 1 and from protection_KA for the CPD row.
                                rowt.Icu = dbb.IncomerSCUltimeate_kA & " kA"
                            Else
                                rowt.Icu = circ.protection_KA & " kA"
                            End If
                            rowt.Ib = circ.IB_REPORT & " A"
                            ' The RDF annotation is added only on the CPD row and only when 0 <
                            ' RDF < 1. For example, IB_REPORT 40 and RDF 0.8 add " (Ib/RDF=50A)".
                            ' A rating of 63 adds "63 x 0.8 = 50.4A". CDbl requires
                            ' RatingForReport to return numeric text here.
                            If i = 0 Then
                                If circ.RDF < 1 AndAlso circ.RDF > 0 Then
                                    rowt.Ib &= " (Ib/RDF=" & Math.Round(circ.IB_REPORT / circ.RDF) & "A)"
                                    rowt.DeviceRating &= " (Ing = Inc x RDF  = " & circ.DeviceInSC.RatingForReport(circ.DeviceSettings) & " x " & circ.RDF & " = " & Math.Round(CDbl(circ.DeviceInSC.RatingForReport(circ.DeviceSettings)) * circ.RDF, 2) & "A)"
                                End If
                            End If
                            ' Afdd collects an optional "Bidirectional, " prefix and the arc-fault
                            ' flag. AndAlso binds tighter than OrElse, so the test reads (device
                            ' used and not a fuse) or earth/RCD protection used.
                            rowt.Afdd = ""
                            If i = 1 Then
                                Dim dbb As db = CType(circ, db)
                                If dbb.useIncomerSC AndAlso dbb.DeviceInIncomerSC.DeviceFamelyType <> ElectricalOMCommon.DeviceType.EnumDeviceInType.FUSE OrElse dbb.useIncomerEarth Then
                                    If dbb.BiDir_Incomer Then
                                        rowt.Afdd = "Bidirectional, "
                                    End If
                                End If
                            Else
                                If circ.useCPD AndAlso circ.DeviceInSC.DeviceFamelyType <> ElectricalOMCommon.DeviceType.EnumDeviceInType.FUSE OrElse circ.use_rcd Then
                                    If circ.BiDir Then
                                        rowt.Afdd = "Bidirectional, "
                                    End If
                                End If

                            End If
                            If i = 1 Then
                                ' The incomer row always reports arc fault detection as No. The
                                ' CPD row uses the circuit's AFDD flag.
                                rowt.Afdd &= "Arc Fault Detection: " & ElectricalOMCommon.Functions.BoolToYesNo(False)
                            Else
                                rowt.Afdd &= "Arc Fault Detection: " & ElectricalOMCommon.Functions.BoolToYesNo(circ.AFDD)
                            End If
                            ' RCD text is the RCD family name plus its classification type.
                            ' Adjustable devices also get IΔn in mA and the delay in seconds.
                            ' Without an RCD the column reads "RCD: " followed by the BoolToYesNo
                            ' text.
                            If i = 1 Then
                                Dim dbb As db = CType(circ, db)
                                If dbb.useIncomerEarth Then
                                    rowt.UseRCD = dbb.DeviceInIncomerRCD.DeviceFamelyParent.Name & " " & dbb._incomer_rcd_classification_type
                                    If dbb.DeviceInIncomerRCD.RCD_Adjustable Then
                                        rowt.UseRCD &= " IΔn: " & dbb.IncomerIDn_RCD & "mA - Delay: " & dbb.IncomerRCDAdjustableSec & " s"
                                    End If
                                Else
                                    rowt.UseRCD = "RCD: " & ElectricalOMCommon.Functions.BoolToYesNo(dbb.useIncomerEarth)
                                End If
                            Else
                                If circ.use_rcd Then
                                    rowt.UseRCD = circ.DeviceInRCD.DeviceFamelyParent.Name & " " & circ._rcd_classification_type
                                    If circ.DeviceInRCD.RCD_Adjustable Then
                                        rowt.UseRCD &= " IΔn: " & circ.IDn_RCD & "mA - Delay: " & circ._RCDAdjustableSec & " s"
                                    End If
                                Else
                                    rowt.UseRCD = "RCD: " & ElectricalOMCommon.Functions.BoolToYesNo(circ.use_rcd)
                                End If
                            End If
                            ' relay_settings stays Nothing unless the device has settings and its
                            ' settings list is non-empty. Only in that case is DeviceIr filled and
                            ' the Settings text built below.
                            Dim relay_settings As List(Of ElectricalOMCommon.DeviceIn.DeviceSettingContainer) = Nothing
                            If i = 1 Then
                                Dim dbb As db = CType(circ, db)
                                If dbb.DeviceInIncomerSC.HasSettings AndAlso dbb.DeviceSettingsIncomer.Count > 0 Then
                                    rowt.DeviceIr = dbb.DeviceInIncomerSC.getIr(dbb.DeviceSettingsIncomer, False, False) & " A"
                                    relay_settings = dbb.DeviceSettingsIncomer
                                End If
                            Else
                                If circ.DeviceInSC.HasSettings AndAlso circ.DeviceSettings.Count > 0 Then
                                    rowt.DeviceIr = circ.DeviceInSC.getIr(circ.DeviceSettings, False, False) & " A"
                                    relay_settings = circ.DeviceSettings
                                End If
                            End If
                            If relay_settings IsNot Nothing Then
                                ' str accumulates one CRLF-terminated line per setting. relay
                                ' keeps the last digital entry marked relayCT, and
                                ' earthFaultCTAdded makes sure the earth-fault CT line is written
                                ' at most once.
                                Dim str As String = ""
                                Dim relay As DeviceIn.DeviceSettingRelay = Nothing
                                Dim earthFaultCTAdded As Boolean = False
                                For Each relset In relay_settings
                                    If TypeOf relset.Selected Is ElectricalOMCommon.DeviceIn.DeviceSettingRelay Then
                                        Dim d As DeviceIn.DeviceSettingRelay = CType(relset.Selected, DeviceIn.DeviceSettingRelay)


                                        ' Non-digital relays produce a single IDMT line with
                                        ' pickup current, TMS and pickup multiplier for each relay
                                        ' entry.
                                        If relset.DeviceIn.DeviceFamelyParent.DigitalRelay = False Then
                                            str &= "Over-current settings: IDMT Pickup - I> =" & d.Ir & ", TMS=" & d.TMS & ", Pickup x =" & d.IrPickUp & vbCrLf
                                        Else
                                            ' For a digital relay, the first entry seen while str
                                            ' is still empty writes the rating/CT header and sets
                                            ' rcd_t and rcd_r. Later relayCT entries only store
                                            ' values and add no text. Entries whose relayCurve is
                                            ' 999 add nothing.
                                            If str = "" Then
                                                str = "In: " & d.RelayRating & "A, CT Ratio " & d.relayCTPrimary & ":" & d.relayCTSecondary & vbCrLf
                                                rcd_t = d.RelayRating
                                                rcd_r = d.relayCTPrimary / d.relayCTSecondary
                                            ElseIf relset.relayCT Then
                                                relay = d
                                                rcd_t = d.RelayRating
                                                rcd_r = If(d.relayCTSecondary > 0, d.relayCTPrimary / d.relayCTSecondary, 0)
                                            ElseIf d.relayCurve <> 999 Then
                                                ' Before the first earth-fault curve line, the CT
                                                ' line of the stored relayCT entry is inserted. If
                                                ' no relayCT entry came earlier, this line is
                                                ' skipped.
                                                If d.EFSetting AndAlso earthFaultCTAdded = False AndAlso relay IsNot Nothing Then
                                                    str &= "Earth fault In: " & relay.RelayRating & "A, CT Ratio " & relay.relayCTPrimary & ":" & relay.relayCTSecondary & vbCrLf
                                                    earthFaultCTAdded = True
                                                End If
                                                ' Trip current is rating × Ir, and pickup is trip ÷
                                                ' CT ratio, each rounded to 3 decimals. For example,
                                                ' rcd_t 5 and Ir 1.2 give trip 6, and CT 400:5 gives
                                                ' ratio 80 and pickup 0.075. Both are shown only
                                                ' when both are positive.
                                                Dim value As Double = d.Ir
                                                Dim trip As Double = 0
                                                Dim pickup As Double = 0
                                                If rcd_t > 0 Then
                                                    trip = Math.Round(rcd_t * value, 3)
                                                End If
                                                If rcd_r > 0 Then
                                                    pickup = Math.Round(trip / rcd_r, 3)
                                                End If
                                                Dim labels = ElectricalOMCommon.DeviceIn.RelayReportLabels(relset.DeviceIn, relset.relay_curve_no, d)
                                                str &= If(d.EFSetting, "Earth fault ", "") & relset.relay_curve_no & labels(0) & ". Curve type: " & d.CurveText &
                                                    " | " & labels(1) & ":" & d.Ir &
                                                    " | " & labels(2) & ":" & d.TMS &
                                                    ElectricalOMCommon.DeviceIn.RelayMinOpTimeReportText(d) &
                                                    If(pickup > 0 AndAlso trip > 0, " | Trip:" & trip & "A | Pickup:" & pickup & "A", "") & vbCrLf
                                            End If
                                        End If
                                    Else
                                        ' Non-relay settings: characteristic settings first get
                                        ' their own line. Every setting then gets "name - label: "
                                        ' followed by a value.
                                        If relset.IsCharacteristic Then
                                            str &= "Characteristics: " & relset.Selected.GetLabel(relset.Selected.SelectedSettingIndex, relay_settings) & vbCrLf
                                        End If
                                        str &= relset.Name & " - " & relset.SettingReportLabel & ": "
                                        ' The value is written only when the selected index falls
                                        ' within SettingLabels. A fine-tune override takes
                                        ' precedence, then the raw value for characteristics, then
                                        ' the label.
                                        If relset.Selected.SettingLabels.Count > relset.Selected.SelectedSettingIndex Then
                                            If relset.OverwriteIr Then
                                                str &= " Fine tune " & relset.OverwriteIrValue & "A"
                                            ElseIf relset.IsCharacteristic Then
                                                str &= relset.Selected.GetValue(relset.Selected.SelectedSettingIndex)
                                            Else
                                                str &= relset.Selected.GetLabel(relset.Selected.SelectedSettingIndex, relay_settings)
                                            End If

                                        End If
                                        ' The long-time curve name is added only when LTLaw is set
                                        ' and the setting offers more than one choice.
                                        If relset.Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.LT AndAlso relset.Selected.LTLaw > 0 AndAlso relset.Settings.Count > 1 Then
                                            str &= " Curve: " & ElectricalOMCommon.DeviceIn.LTLawName(relset.Selected.LTLaw)
                                        End If
                                        ' Each setting line is terminated here. When the setting
                                        ' supports I²t, its enabled state is added first.
                                        If relset.Selected.I2T > 0 Then
                                            Dim i2tres = "No"
                                            If relset.Selected.I2tEnabled Then
                                                i2tres = "Yes"
                                            End If
                                            str &= " I²t Enabled: " & i2tres & vbCrLf
                                        Else
                                            str &= vbCrLf
                                        End If
                                    End If

                                Next relset
                                rowt.Settings = str

                                ' Motor circuits get their overload rating prepended to the
                                ' settings text. For motor starters, the overload value replaces
                                ' the whole settings text.
                                If circ.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.MOTOR AndAlso circ.TypeElement.IsMotor Then
                                    rowt.Settings = "O/L:" & circ.MotorStarterRating & "A" & vbCrLf & rowt.Settings
                                ElseIf circ.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.MOTOR_STARTER AndAlso TryCast(circ, db).IsMotorStarter Then
                                    rowt.Settings = "O/L:" & TryCast(circ, db).MotorStarterOverload & "A"
                                End If
                            Else
                                ' Devices without settings show N/A in both columns, but motor and
                                ' motor-starter circuits still replace Settings with their
                                ' overload value.
                                rowt.Settings = "N/A"
                                rowt.DeviceIr = "N/A"
                                If circ.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.MOTOR AndAlso circ.TypeElement.IsMotor Then
                                    rowt.Settings = "O/L:" & circ.MotorStarterRating & "A"
                                ElseIf circ.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.MOTOR_STARTER AndAlso TryCast(circ, db).IsMotorStarter Then
                                    rowt.Settings = "O/L:" & TryCast(circ, db).MotorStarterOverload & "A"
                                End If

                            End If

                            ' Marks the report as non-empty only when a row is actually added.
                            is_empty_report = False
                            reportDS.Commissioning.Rows.Add(rowt)
                        End If
                    Next i
                End If
            End If
        Next


        ' Nothing is returned rather than an empty data set, so a board with no reportable devices
        ' produces no report.
        If is_empty_report Then
            Return Nothing
        End If

        Return reportDS
    End Function
    ''' <summary>
    ''' Builds the cascading report for one board. The header and labels are filled as in the
    ''' commissioning report, but Report_label holds only the report description. Unlike the
    ''' commissioning function, it always returns the data set.
    ''' </summary>
    Friend Function GetCascadingReportDataSet(ByVal main As main, ByVal db As db) As DataSet

        Dim reportDS As New CascadingReportDataSet

        reportDS.EnforceConstraints = False
        Dim row2 As CascadingReportDataSet.TopFrameRow
        row2 = reportDS.TopFrame.NewTopFrameRow()
        If main.getLangReport() = main.EnumLangReport.Turkish Then
            row2.Label_Date = "Tarih"
            row2.Label_Office = "Şirket"
            row2.Label_Engineer = "Tasarımcı"
            row2.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport() = main.EnumLangReport.Polish Then
            row2.Label_Date = "Data"
            row2.Label_Office = "Firma"
            row2.Label_Engineer = "Projektant"
            row2.Label_Scenario = "Scenariusz"
        Else
            If lang = "_en" Then
                row2.Label_Date = "Date"
                row2.Label_Office = "Company"
                row2.Label_Engineer = "Designer"
                row2.Label_Scenario = "Scenario"
            End If
        End If
        row2.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.Cascading) & " report : " & db.Description
        row2.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        row2.Office = main.Options.ProjectInfoControl1.getFirmOffice
        row2.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        row2.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        row2.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        row2._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        row2.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        reportDS.TopFrame.Rows.Add(row2)

        Dim row As CascadingReportDataSet.LabelsRow = CType(reportDS.Labels.NewRow, CascadingReportDataSet.LabelsRow)
        ' Column captions are English only when lang is "_en". Every other case, including Turkish
        ' and Polish reports, gets the Greek captions.
        If lang = "_en" Then
            row.Device = "Devices"
            row.Distibution = "Distribution circuit"
            row.UseLimiting = "Use Limiting"
        Else
            row.Device = "Συσκευές"
            row.Distibution = "Κύκλωμα διανομής"
            row.UseLimiting = "Χρήση περιορισμού"
        End If

        row.File_label = main.FILENAME_PATH
        row.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, True)

        Dim client1 As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            client1 = "Klient: "
        ElseIf lang = "_en" Then
            client1 = "Client: "
        End If
        row.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine _
          & client1 _
          & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)

        row.Report_label = reportview.ReportDescription(reportview.EnumReportType.Cascading)


        reportDS.Labels.Rows.Add(row)

        ' All body rows come from AddCascading, which receives this board and the data set after
        ' both header rows have been added.
        AddCascading(db, False, reportDS)

        Return reportDS
    End Function

End Module
