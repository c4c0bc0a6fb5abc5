' Builds a typed ZsDataSet for one distribution board, ready for a report. The data set holds a
' TopFrame row of project details, a Labels row of captions in the report language, a DB row for
' the board itself and ELEMENT rows for the elements that SetNodes collects under it. With
' devices_settings False the rows carry the earth fault loop figures for the Zs report. With it
' True the same tables are filled for the selectivity settings overview: an extra Incomer row can
' be added and only elements with adjustable devices are kept. In settings mode the function
' returns Nothing when nothing adjustable was found, so callers must check for it.
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraPrinting
Imports DevExpress.Export
Imports SchematicsVDF
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraPrinting.Export.Pdf
Imports ElectricalOMCommon

Partial Module ReportDataSetFunctions
    ''' <summary>
    ''' Returns the filled data set, or Nothing in settings mode when neither the board, its incomer
    ''' nor any element has adjustable settings. Reads labels, project info and options from main,
    ''' and calls SetWaitFormText to show progress.
    ''' </summary>
    Friend Function GetZsReportDataSet(main As main, db As ElectricalOMCommon.db, Optional devices_settings As Boolean = False) As DataSet

        Dim ds As New ZsDataSet
        ' With constraints off, rows can be added to the typed tables without checks on keys or
        ' relations; ELEMENT rows are linked to the board only through DBKey.
        ds.EnforceConstraints = False

        ' value is the voltage printed in the Uo caption, and Uo is the earth voltage appended to
        ' the board description. For an AC transformer supply value is replaced: CTE with type 3
        ' uses the phase voltage rounded to 2 decimals, other CTE cases use half the phase voltage
        ' rounded to a whole number (240 gives 120), and non-CTE cases use the effective phase
        ' voltage.
        Dim value As Double = db.VoltsEarth
        Dim Uo As Double = db.VoltsEarth
        Dim isAC As Boolean = False

        If db.IsTransformerAC Then
            isAC = True
            If db.TransformerCTE Then
                If db.type = 3 Then
                    value = Math.Round(db.TransformerVoltsPhase, 2)
                Else
                    value = Math.Round(db.TransformerVoltsPhase / 2)
                End If
            Else
                value = db.TxVoltsPhaseEffective
            End If

        End If


        'Project Logo & Info
        Dim f5 As ZsDataSet.TopFrameRow = ds.TopFrame.NewTopFrameRow

        ' Turkish and Polish are chosen through getLangReport and English through the lang value
        ' "_en". Here there is no fallback branch, so for any other language the TopFrame captions
        ' are left unset.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            f5.Label_Date = "Tarih"
            f5.Label_Office = "Şirket"
            f5.Label_Engineer = "Tasarımcı"
            f5.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            f5.Label_Date = "Data"
            f5.Label_Office = "Firma"
            f5.Label_Engineer = "Projektant"
            f5.Label_Scenario = "Scenariusz"
        ElseIf lang = "_en" Then
            f5.Label_Date = "Date"
            f5.Label_Office = "Company"
            f5.Label_Engineer = "Designer"
            f5.Label_Scenario = "Scenario"
        End If
        ' The title names the report type chosen by devices_settings, followed by the board
        ' description.
        If devices_settings Then
            f5.ReportTitle = reportview.ReportDescription(ElectricalOM.reportview.EnumReportType.SelectivitySettingsOverview) & " report : " & db.Description
        Else
            f5.ReportTitle = reportview.ReportDescription(ElectricalOM.reportview.EnumReportType.ZsReport) & " report : " & db.Description
        End If
        ' The logo image is stored as bytes so the report can bind it like any other column.
        f5.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        f5.Office = main.Options.ProjectInfoControl1.getFirmOffice()
        f5.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        f5.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        f5.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        f5._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        f5.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text


        ' TopFrame always gets exactly one row per call.
        ds.TopFrame.Rows.Add(f5)

        ' The progress text shows the report type and the board being processed.
        If db IsNot Nothing Then
            If devices_settings Then
                SetWaitFormText(reportview.ReportDescription(ElectricalOM.reportview.EnumReportType.SelectivitySettingsOverview) & vbCrLf & db.Description)
            Else
                SetWaitFormText(reportview.ReportDescription(ElectricalOM.reportview.EnumReportType.ZsReport) & vbCrLf & db.Description)
            End If
        End If


        'Global Labels and info
        Dim f3 As ZsDataSet.LabelsRow = ds.Labels.NewRow()

        ' Unlike the TopFrame captions, this block has an Else branch, so any language other than
        ' Turkish, Polish or English gets the Greek captions.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            f3.description_label = "Açıklama"
            f3.phase_label = "Faz"
            f3.way_label = "Yol"
            f3.cable_label = "İletken"
            f3.protectivedevices_label = "Koruyucu cihazlar"
            f3.ZsCalculated = "Hesaplanmış Zs (Ω)"
            f3.IB_label = "En fazla Hesaplanmış Zs (Ω)"
            ' The caption embeds value from above, so for an AC transformer supply it shows the
            ' transformer-derived voltage rather than VoltsEarth.
            f3.spare_per_label = "Uo - Nominal Faz-Toprak Arası Gerilim: " & value & "V"
            f3.LocalEathingOptions = "Local earthing:"

        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            f3.description_label = "Opis"
            f3.phase_label = "Faza"
            f3.way_label = "Sposób"
            f3.cable_label = "Przewodnik"
            f3.protectivedevices_label = "Urządzenia ochronne"
            f3.ZsCalculated = "Zs obliczone (Ω)"
            f3.IB_label = "Maksymalne Zs obliczone (Ω)"
            f3.spare_per_label = "Uo - Napięcie linii nominalne względem ziemi: " & value & "V"
            f3.LocalEathingOptions = "Lokalne uziemienie:"
        ElseIf lang = "_en" Then
            f3.description_label = "Description"
            f3.phase_label = "Phase"
            f3.way_label = "Way"
            f3.cable_label = "Conductor"
            f3.protectivedevices_label = "Protective devices"
            f3.ZsCalculated = "Zs Calculated (Ω)"
            f3.IB_label = "Max Zs Calculated (Ω)"
            f3.spare_per_label = "Uo - Nominal Line Voltage to Earth: " & value & "V"
            f3.LocalEathingOptions = "Local earthing:"
        Else
            f3.description_label = "Περιγραφή"
            f3.phase_label = "Φάση"
            f3.way_label = "Θέση"
            f3.cable_label = "Αγωγός"
            f3.protectivedevices_label = "Μέσα προστασίας"
            f3.ZsCalculated = "Υπολογισμένο Zs (Ω)"
            f3.IB_label = "Υπολογισμένο Max Zs (Ω)"
            f3.spare_per_label = "Uo - Ονομαστική Τάση Φάσης-Γείωσης: " & value & "V"
            f3.LocalEathingOptions = "Τοπική γείωση:"
        End If


        ' The footer shows the project file path and the licence text built from the regulation
        ' string.
        f3.File_label = main.FILENAME_PATH
        f3.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, True)


        ' The client prefix starts with the Greek text, and only Polish and English replace it, so
        ' every other language keeps it.
        Dim client1 As String = "Πελάτης: "

        If main.getLangReport = main.EnumLangReport.Polish Then
            client1 = "Klient: "
        ElseIf lang = "_en" Then
            client1 = "Client: "
        End If

        ' The project label is two lines: the project title, then the prefix followed by the
        ' client details.
        f3.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbCrLf & client1 & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        If devices_settings Then
            f3.Report_label = reportview.ReportDescription(ElectricalOM.reportview.EnumReportType.SelectivitySettingsOverview) & ": " & db.Description
        Else
            f3.Report_label = reportview.ReportDescription(ElectricalOM.reportview.EnumReportType.ZsReport) & ": " & db.Description
        End If

        ds.Labels.Rows.Add(f3)

        ' The DB row describes the board itself. Its status is "Fail" when error_message is
        ' non-empty, otherwise "OK", and an inactive board overrides either with "OFF".
        Dim f4 As ZsDataSet.DBRow = ds.DB.NewDBRow()
        f4.key = db.Key
        If db.error_message.Length > 0 Then
            f4.status = "Fail"
        Else
            f4.status = "OK"
        End If
        If Not db.IsActive Then f4.status = "OFF"
        f4.description = db.Description
        ' Sienna, Black and Gray map to the user's L1, L2 and L3 texts, and any other colour means
        ' all three phases. A DC board always shows "DC", whatever its colour.
        If db.Color = System.Drawing.Color.Sienna Then
            f4.color = main.UserL1Txt 'L1"
        ElseIf db.Color = System.Drawing.Color.Black Then
            f4.color = main.UserL2Txt 'L2"
        ElseIf db.Color = System.Drawing.Color.Gray Then
            f4.color = main.UserL3Txt 'L3"
        Else
            f4.color = main.UserL1L2L3Txt 'L1+L2+L3
        End If
        If db.DC Then f4.color = "DC"

        ' A parent whose name starts with "Supply" contributes its node text, and a distribution
        ' board parent contributes its description. A non-Nothing result from SplitPhaseSupplyFrom
        ' then overrides either value.
        If Not db.ParentForSchedules Is Nothing AndAlso db.ParentForSchedules.Name.StartsWith("Supply") Then
            f4.supply_from = db.ParentForSchedules.Text
        ElseIf Not db.ParentForSchedules Is Nothing AndAlso db.ParentForSchedules.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Distribution_board Then
            f4.supply_from = CType(db.ParentForSchedules, ElectricalOMCommon.db).Description
        End If

        Dim s As String = SplitPhaseSupplyFrom(db, main)
        If s IsNot Nothing Then
            f4.supply_from = s
        End If

        ' The local earth resistance is shown only when local earthing is used, with an extra note
        ' when that earth is isolated.
        If db.UseLocalEarth Then
            f4.LocalEarhtingOptions = "Local Earthing Re: " & db.LocalRe & "Ω"
            If db.IsolatedLocalEarth Then
                f4.LocalEarhtingOptions &= " (Isolated Local Earthing)"
            End If
        End If

        ' Uo is appended only for AC transformer supplies, and it uses the earth voltage rather
        ' than the adjusted caption value.
        f4.description = db.Description
        If isAC Then
            f4.description &= vbCrLf & "Uo: " & Uo & "V"
        End If

        ' The cable text is the symbol line plus the short description. A third line with the
        ' cable ID is added only when the display scheme is CableID or CableIDAndMankup and the ID
        ' is non-empty.
        f4.cable = db.CableSymbolization(False) & vbCrLf & db.CableShortDiscription & If((db.CableDisplayShceme = element.EnumCableDisplayShceme.CableID OrElse db.CableDisplayShceme = element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso db.CableID IsNot Nothing AndAlso db.CableID.Length > 0, vbCrLf & db.CableID, "")


        ' The length line is added unless the project excludes lengths. Its prefix follows the
        ' same language choice as the captions.
        If Not main.ProjectData.ExcludeLengthFromSchedules Then
            If main.getLangReport = main.EnumLangReport.Turkish Then
                f4.cable &= vbCrLf & "Uzunluk: " & element.ReportLengthText(db.Length, db.length, False) & db.LengthAllowanceText
            ElseIf main.getLangReport = main.EnumLangReport.Polish Then
                f4.cable &= vbCrLf & "Długość: " & element.ReportLengthText(db.Length, db.length, False) & db.LengthAllowanceText
            ElseIf lang = "_en" Then
                f4.cable &= vbCrLf & "Length: " & element.ReportLengthText(db.Length, db.length, False) & db.LengthAllowanceText
            Else
                f4.cable &= vbCrLf & "Μήκος: " & element.ReportLengthText(db.Length, db.length, False) & db.LengthAllowanceText
            End If
        End If
        ' AtLeastOneCPDSetting records whether the board's own device is adjustable or is a fuse.
        ' At the end it is one of the conditions that decide whether Nothing is returned.
        Dim AtLeastOneCPDSetting As Boolean = False
        If devices_settings AndAlso db.useCPD Then
            f4.Rating = db.DeviceInSC.Rating
            f4.DeviceID = db.PDID
            If db.DeviceInSC.HasSettings OrElse db.DeviceInSC.DeviceFamelyParent.DeviceType.Type = DeviceType.EnumDeviceInType.Fuse Then
                AtLeastOneCPDSetting = True
                ' The setting current is rounded to 2 decimals and shown only when it differs from
                ' the rating. For example, rating 100 with Ir 80 gives "100 (Set:80)".
                Dim val1 As Double = Math.Round(db.DeviceInSC.getIr(db.DeviceSettings, False, False), 2)
                If val1 <> db.DeviceInSC.Rating Then f4.Rating &= " (Set:" & val1 & ")"
            End If
        End If

        ' The red flag marks calculated Zs above its maximum, and red_t marks a disconnection time
        ' above the allowed time. Both start False and stay False when no figures are calculated.
        f4.red = False
        f4.red_t = False


        ' In the Zs report a board with a hidden conductor shows "-" in every figure column.
        ' Settings mode ignores HideConductor.
        If Not devices_settings AndAlso db.HideConductor Then
            f4.cable = "-"
            f4.ProtectiveDevices = "-"
            f4.max_t = "-"
            f4.t = "-"
            f4.factors_l1 = "-"
            f4.factors_l3 = "-"
            f4.load_l1 = "-"
            f4.load_l3 = "-"
            f4.spare_per = "-"
            f4.R1R2 = "-"
            f4.R1R2_80 = "-"
        Else
            ' When the board has no own protection text, the incomer's description is used
            ' instead, provided the incomer counts as main protection and is in use.
            f4.ProtectiveDevices = db.getProtectionDescriptionAll(False, True)

            If f4.ProtectiveDevices = "" AndAlso db.ConditionForIncomerAsMainProtection AndAlso db.useIncomerSC Then f4.ProtectiveDevices = db.getIncomerProtectionDescriptionAll(False, True, False)

            ' In settings mode the device column shows the CPD with its manufacturer. The pole tag
            ' in the name is corrected to the configured pole count: a "(3P)" name on a 4-pole
            ' setup loses the tag and gets " 4P" appended, and the reverse case works the same
            ' way.
            If devices_settings Then
                If Not db.useCPD Then f4.ProtectiveDevices = ""
                If db.useCPD OrElse (db.use_rcd AndAlso db.DeviceInRCD.RCD_Adjustable) Then
                    Dim earthfault As String = db.getRCDAdjustableSettingsString(True, True)
                    If db.DeviceInSC.HasSettings Then
                        ' The settings text is the device settings, followed by "| EF " and the
                        ' earth fault settings when there are any. With only earth fault settings
                        ' the text becomes "Earth Fault ...", and with neither it is "N/A".
                        f4.Settings = DeviceIn.getSettingsString(db.DeviceSettings, True, False, True, True) & If(earthfault.Length > 0, "| EF " & earthfault, "")
                    ElseIf earthfault.Length > 0 Then
                        f4.Settings = "Earth Fault " & earthfault
                    Else
                        f4.Settings = "N/A"
                    End If
                    f4.ProtectiveDevices = db.DeviceInSC.DescriptionWithManufacturer
                    If db.CPDPoles = 4 AndAlso f4.ProtectiveDevices.Contains("(3P)") Then
                        f4.ProtectiveDevices = f4.ProtectiveDevices.Replace("(3P)", "") & " 4P"
                    ElseIf db.CPDPoles = 3 AndAlso f4.ProtectiveDevices.Contains("(4P)") Then
                        f4.ProtectiveDevices = f4.ProtectiveDevices.Replace("(4P)", "") & " 3P"
                    End If
                End If
            End If


            ' Zs figures are filled only when the earth voltage is above the board's minimum, or
            ' always in settings mode. Tails boards get no figures, and their columns keep their
            ' defaults.
            If devices_settings OrElse db.VoltsEarth > db.MinVoltsForEarth Then

                If Not db.IsTails Then

                    ' t is the actual disconnection time rounded to 4 decimals, and max_t is the
                    ' allowed time db.t.
                    f4.t = Math.Round(db.pdActualTimeAtEarthFault, 4)
                    f4.max_t = db.t
                    ' The factors columns hold the calculated Zs and 80% of it. A "(fire)" line is
                    ' added when the fire option is checked and Cfire is above 1.
                    f4.factors_l1 = myRound(db.ZsOnEarthFault, 4) & If(main.Options.CheckBoxUseFireForEarthFaults.Checked AndAlso db.Cfire > 1, "" & vbNewLine & "(fire)", "")
                    f4.factors_l3 = myRound(db.ZsOnEarthFault * 0.8, 4) & If(main.Options.CheckBoxUseFireForEarthFaults.Checked AndAlso db.Cfire > 1, "" & vbNewLine & "(fire)", "")
                    ' The load columns hold the maximum permitted Zs and 80% of it. For example, a
                    ' maximum of 1.25 gives 1.25 and 1.
                    f4.load_l1 = myRound(db.max_zs_for_report, 4)
                    f4.load_l3 = myRound(db.max_zs_for_report * 0.8, 4)

                    ' R1+R2 is scaled by LengthFactor. For example, eff_R1 0.3 and R2 0.5 with
                    ' factor 1.2 give 0.96, and the 80% column gives 0.768.
                    f4.R1R2 = myRound((db.eff_R1 + db.R2) * db.LengthFactor, 4)
                    f4.R1R2_80 = myRound((db.eff_R1 + db.R2) * db.LengthFactor * 0.8, 4)
                    ' When a VSD clearing time is in effect, the maximum-Zs columns become "N/A"
                    ' and the Zs red flag is cleared. The time comparison below still applies.
                    f4.red = db.ZsOnEarthFault > db.max_zs_for_report
                    If db.VSDClearingTimeInEffect > 0 Then
                        f4.load_l1 = "N/A"
                        f4.load_l3 = "N/A"
                        f4.red = False
                    End If
                    f4.red_t = db.pdActualTimeAtEarthFault > db.t
                    ' myRound to 4 decimals renders very small resistances as "0", so both columns
                    ' show "<0.0001" instead.
                    If f4.R1R2 = "0" Then
                        f4.R1R2 = "<0.0001"
                        f4.R1R2_80 = "<0.0001"
                    End If
                    f4.spare_per = db.SpareLoadPercentage & "%"
                End If

            End If
            ' In settings mode a board without a CPD shows no maximum-Zs values.
            If devices_settings AndAlso Not db.useCPD Then
                f4.load_l1 = ""
                f4.load_l3 = ""
            End If

        End If

        ds.DB.Rows.Add(f4)

        ' The Incomer row is added only in settings mode, and only when the incomer protective
        ' device has settings or the incomer RCD is adjustable. Its way and colour are both the
        ' literal "Incomer", and it carries the board key like the element rows.
        If devices_settings AndAlso ((db.useIncomerSC AndAlso db.DeviceInIncomerSC.HasSettings) OrElse (db.useIncomerEarth AndAlso db.DeviceInIncomerRCD.RCD_Adjustable)) Then
            Dim r2 As ZsDataSet.ELEMENTRow = ds.Tables("ELEMENT").NewRow

            r2.DBKey = db.Key
            r2.way = "Incomer"
            r2.color = "Incomer"


            r2.Description = db.Description

            ' The settings text follows the same rules as the board row, but uses the incomer's
            ' device settings and RCD.
            Dim earthfault1 As String = db.getIncomerRCDAdjustableSettingsString(True, True)
            If db.DeviceInIncomerSC.HasSettings Then
                r2.Settings = DeviceIn.getSettingsString(db.DeviceSettingsIncomer, True, False, True, True) & If(earthfault1.Length > 0, "| EF " & earthfault1, "")
            Else
                If earthfault1.Length > 0 Then
                    r2.Settings = "Earth Fault " & earthfault1
                Else
                    r2.Settings = "N/A"
                End If

            End If
            r2.ProtectiveDevices = db.DeviceInIncomerSC.DescriptionWithManufacturer
            If db.CPDPolesIncomer = 4 AndAlso r2.ProtectiveDevices.Contains("(3P)") Then
                r2.ProtectiveDevices = r2.ProtectiveDevices.Replace("(3P)", "") & " 4P"
            ElseIf db.CPDPolesIncomer = 3 AndAlso r2.ProtectiveDevices.Contains("(4P)") Then
                r2.ProtectiveDevices = r2.ProtectiveDevices.Replace("(4P)", "") & " 3P"
            End If

            r2.DeviceID = db.PDInID
            ' The maximum Zs is read from the incomer's time-current curve at the allowed time t
            ' and the earth voltage, and the L3 column gets 80% of it (2 decimals).
            Dim zs As Double = Electrical2OMeditionPDFunctions.getMaxZsofDeviceByCurve(db.t, db.VoltsEarth, db.VoltageStepForFaultLevel, db.IncomersTimeAmperesCurve, db.DeviceInIncomerSC, db.DeviceSettingsIncomer)
            r2.Ib_con_div_sp_L1 = myRound(zs, 2)
            r2.Ib_con_div_sp_L3 = myRound(zs * 0.8, 2)
            r2.Rating = db.DeviceInIncomerSC.Rating
            ' The rating gets the same "(Set:x)" suffix rule as the board row.
            If db.DeviceInIncomerSC.HasSettings OrElse db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.Type = DeviceType.EnumDeviceInType.Fuse Then
                Dim val1 As Double = Math.Round(db.DeviceInIncomerSC.getIr(db.DeviceSettingsIncomer, False, False), 2)
                If val1 <> db.DeviceInIncomerSC.Rating Then r2.Rating &= " (Set:" & val1 & ")"
            End If

            ds.ELEMENT.Rows.Add(r2)
        End If


        ' way is a running counter shared across the whole loop, so the order of nodes from
        ' SetNodes affects the numbers. alldb2 is filled by SetNodes starting from db.
        Dim way As Double = 0
        Dim alldb2 As New List(Of Tree.TreeNode)
        ElectricalOMCommon.db.SetNodes(db, alldb2, True, Nothing)
        For Each x As Tree.TreeNode In alldb2
            ' Only element nodes are reported. Earth fault loop load nodes are skipped.
            If TypeOf (x) Is element AndAlso x.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.Earth_Fault_Loop_Loads Then
                Dim el As element = x
                ' The same voltage rule as the board row: elements at or below their minimum earth
                ' voltage are skipped, except in settings mode.
                If devices_settings OrElse el.VoltsEarth > el.MinVoltsForEarth Then

                    Dim r3 As ZsDataSet.ELEMENTRow = ds.Tables("ELEMENT").NewRow

                    r3.DBKey = db.Key

                    r3.red = False
                    r3.red_t = False

                    ' Row status follows the board rule: "Fail" when there is an error message,
                    ' otherwise "OK", and "OFF" for any inactive element.
                    If el.error_message.Length > 0 Then
                        r3.status = "Fail"
                    Else
                        r3.status = "OK"
                    End If
                    If Not el.IsActive Then r3.status = "OFF"


                    ' Only direct children of db advance the counter. On a switchboard each child
                    ' takes one whole way, unless SwitchBoardWaysASDB is set and kind is "0".
                    If db.Nodes.Contains(el) Then

                        If db.isSwitchboard AndAlso (Not GlobalData.SwitchBoardWaysASDB OrElse db.kind <> "0") Then
                            way += 1
                            r3.way = Math.Ceiling(way - 0.1)
                        Else
                            ' Otherwise way grows by el.type / db.type, and Ceiling(way - 0.1)
                            ' gives the way number; the 0.1 absorbs rounding in thirds. On a
                            ' type-3 board, three type-1 elements add 1/3 each: the first gives
                            ' Ceiling(0.233) = 1 and the third gives Ceiling(0.9) = 1, so all
                            ' three share way 1. A type-3 element then snaps the counter to a
                            ' whole number.
                            way += el.type / db.type
                            r3.way = Math.Ceiling(way - 0.1)
                            If el.type = 3 Then
                                way = Math.Ceiling(way - 0.1)
                            Else
                                ' On a type-3 board, when the previous sibling is type 1 and
                                ' IncreaseNextWayCheck agrees, the counter jumps to Ceiling(way -
                                ' 0.1) + 1 - 2/3 and the row's way is raised by one. For example,
                                ' 1.333 becomes 2.333.
                                If db.type = 3 AndAlso el.Index > 0 AndAlso el.Parent IsNot Nothing Then
                                    Dim s10 As element = el.Parent.Nodes.Item(el.Index - 1)
                                    If s10.type = 1 AndAlso IncreaseNextWayCheck(s10, el, Math.Ceiling(way - 0.1)) Then
                                        way = Math.Ceiling(way - 0.1) + 1 - 2 / 3 'add full phases 
                                        r3.way += 1
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Elements that are not direct children of db take their way number from
                        ' getElementWayNoForSchedules.
                        r3.way = element.getElementWayNoForSchedules(el, Nothing, False)
                    End If

                    r3.way = el.WaysPosition
                    r3.Description = el.Description

                    ' The element disconnection time is rounded to 2 decimals, where the board row
                    ' uses 4.
                    r3.t = Math.Round(el.pdActualTimeAtEarthFault, 2)

                    r3.Cable = el.CableSymbolization(False) & vbCrLf & el.CableShortDiscription & If((el.CableDisplayShceme = element.EnumCableDisplayShceme.CableID OrElse el.CableDisplayShceme = element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso el.CableID IsNot Nothing AndAlso el.CableID.Length > 0, vbCrLf & el.CableID, "")


                    ' A device settings text of "N/A" is replaced by the earth fault settings when
                    ' the element has any.
                    r3.Settings = el.getDeviceSettingsString(True, False)
                    Dim earthfault As String = el.getRCDAdjustableSettingsString(True, False)
                    If r3.Settings = "N/A" AndAlso earthfault.Length > 0 Then
                        r3.Settings = "Earth Fault " & earthfault
                    End If

                    ' In settings mode the rating and device ID are filled with the same "(Set:x)"
                    ' rule as the board row.
                    If devices_settings Then

                        r3.Rating = el.DeviceInSC.Rating
                        r3.DeviceID = el.PDID
                        If el.DeviceInSC.HasSettings OrElse el.DeviceInSC.DeviceFamelyParent.DeviceType.Type = DeviceType.EnumDeviceInType.Fuse Then

                            Dim val1 As Double = Math.Round(el.DeviceInSC.getIr(el.DeviceSettings, False, False), 2)
                            If val1 <> el.DeviceInSC.Rating Then r3.Rating &= " (Set:" & val1 & ")"

                        End If
                    End If

                    If Not main.ProjectData.ExcludeLengthFromSchedules Then

                        If main.getLangReport = main.EnumLangReport.Turkish Then
                            r3.Cable &= vbCrLf & "Uzunluk: " & element.ReportLengthText(el.Length, el.length, False) & el.LengthAllowanceText
                        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
                            r3.Cable &= vbCrLf & "Długość: " & element.ReportLengthText(el.Length, el.length, False) & el.LengthAllowanceText
                        ElseIf lang = "_en" Then
                            r3.Cable &= vbCrLf & "Length: " & element.ReportLengthText(el.Length, el.length, False) & el.LengthAllowanceText
                        Else
                            r3.Cable &= vbCrLf & "Μήκος: " & element.ReportLengthText(el.Length, el.length, False) & el.LengthAllowanceText
                        End If
                    End If

                    If devices_settings Then
                        r3.ProtectiveDevices = el.DeviceInSC.DescriptionWithManufacturer
                    Else
                        r3.ProtectiveDevices = el.getProtectionDescriptionAll(False, True)
                    End If

                    ' Colour mapping matches the board row, with two additions: a distribution
                    ' board child shows all three phases, and a 2P final circuit type shows its
                    ' TwoPhaseType. DC overrides every case.
                    If el.Color = System.Drawing.Color.Sienna Then
                        r3.color = main.UserL1Txt 'L1"
                    ElseIf el.Color = System.Drawing.Color.Black Then
                        r3.color = main.UserL2Txt ' L2"
                    ElseIf el.Color = System.Drawing.Color.Gray Then
                        r3.color = main.UserL3Txt ' L3"
                    ElseIf el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Distribution_board Then
                        r3.color = main.UserL1L2L3Txt
                    ElseIf el.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings._2P Then
                        r3.color = el.TwoPhaseType
                    Else
                        r3.color = main.UserL1L2L3Txt
                    End If
                    If el.DC Then r3.color = "DC"

                    ' For a board child, the effective R1 replaces R1, and tails boards get no
                    ' calculated figures.
                    Dim allowCalc As Boolean = True

                    Dim cp1 As Double = el.R1
                    If TypeOf el Is ElectricalOMCommon.db Then
                        cp1 = CType(el, ElectricalOMCommon.db).eff_R1
                        If CType(el, ElectricalOMCommon.db).IsTails Then allowCalc = False
                    End If


                    If allowCalc Then

                        r3.max_t = el.t
                        ' These columns mirror the board row's factors and load columns:
                        ' calculated Zs and 80% of it, then maximum Zs and 80% of it, all to 4
                        ' decimals.
                        r3.PF_DF_Harmonics_L1 = myRound(el.ZsOnEarthFault, 4) & If(main.Options.CheckBoxUseFireForEarthFaults.Checked AndAlso el.Cfire > 1, "" & vbNewLine & "(fire)", "")
                        r3.PF_DF_Harmonics_L3 = myRound(el.ZsOnEarthFault * 0.8, 4) & If(main.Options.CheckBoxUseFireForEarthFaults.Checked AndAlso el.Cfire > 1, "" & vbNewLine & "(fire)", "")
                        r3.Ib_con_div_sp_L1 = myRound(el.max_zs_for_report, 4)
                        r3.Ib_con_div_sp_L3 = myRound(el.max_zs_for_report * 0.8, 4)
                        r3.R1R2 = myRound((cp1 + el.R2) * el.LengthFactor, 4)
                        r3.R1R2_80 = myRound((cp1 + el.R2) * el.LengthFactor * 0.8, 4)
                        r3.red = el.ZsOnEarthFault > el.max_zs_for_report
                        If el.VSDClearingTimeInEffect > 0 Then
                            r3.Ib_con_div_sp_L1 = "N/A"
                            r3.Ib_con_div_sp_L3 = "N/A"
                            r3.red = False
                        End If

                        r3.red_t = el.pdActualTimeAtEarthFault > el.t
                        If r3.R1R2 = "0" Then
                            r3.R1R2 = "<0.0001"
                            r3.R1R2_80 = "<0.0001"
                        End If

                    End If

                    ' Spare, inactive, spare-type, hidden-conductor or skipped elements, and every
                    ' element of a board excluded from checks, lose all their figures. Or
                    ' evaluates every operand; the TypeElement check is grouped so IsSpare is read
                    ' only when TypeElement exists.
                    If el.Name.StartsWith("Spare") Or Not el.IsActive Or (el.TypeElement IsNot Nothing AndAlso el.TypeElement.IsSpare) Or db.ExcludeFromChecks Or el.HideConductor OrElse el.SkipReport(main.ProjectData.ExcludeExisting) Then
                        r3.red = False
                        r3.status = "-"
                        r3.max_t = "-"
                        r3.t = "-"
                        r3.PF_DF_Harmonics_L1 = "-"
                        r3.PF_DF_Harmonics_L2 = "-"
                        r3.PF_DF_Harmonics_L3 = "-"

                        r3.Ib_con_div_sp_L1 = "-"
                        r3.Ib_con_div_sp_L2 = "-"
                        r3.Ib_con_div_sp_L3 = "-"
                        r3.R1R2 = "-"
                        r3.R1R2_80 = "-"
                        ' An inactive, non-spare plain element is shown as "OFF" and keeps its
                        ' cable text, while the other cases show "-". An SPD then gets its SPD
                        ' conductor description.
                        If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element AndAlso Not el.TypeElement.IsSpare AndAlso Not el.IsActive Then
                            r3.status = "OFF"
                        Else
                            r3.Cable = "-"

                        End If
                        If el.SPD Then
                            r3.Cable = el.SPDSettings.getConductorDescription(False, el.HideConductor)
                        End If

                        ' These overrides run last: a board excluded from checks marks the row
                        ' "N/A", and spare or skipped elements show no protective device.
                        If db.ExcludeFromChecks Then r3.status = "N/A"
                        If el.Name.StartsWith("Spare") Then r3.ProtectiveDevices = "-"
                        If el.SkipReport(main.ProjectData.ExcludeExisting) Then r3.ProtectiveDevices = "-"
                    End If
                    If devices_settings Then
                        ' AndAlso binds tighter than OrElse, so the row is kept when the element
                        ' has a CPD with settings, or an adjustable RCD.
                        If el.useCPD AndAlso el.DeviceInSC.HasSettings OrElse el.use_rcd AndAlso el.DeviceInRCD.RCD_Adjustable Then
                            ds.ELEMENT.Rows.Add(r3)
                        End If
                    Else
                        ds.ELEMENT.Rows.Add(r3)
                    End If
                End If
            End If

        Next

        ' Nothing is returned only when the board itself had no adjustable or fuse CPD and no
        ' ELEMENT row was added. An Incomer row counts as an ELEMENT row here.
        If devices_settings AndAlso Not AtLeastOneCPDSetting AndAlso ds.ELEMENT.Rows.Count = 0 Then
            GetZsReportDataSet = Nothing
        Else
            GetZsReportDataSet = ds
        End If

    End Function

 
End Module
