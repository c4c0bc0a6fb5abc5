' Builds the typed dataset behind the protective devices commissioning report for one distribution
' board. It fills one header row with project details and one labels row with file, licence,
' project and report text, with the header wording picked from the report language. It then walks
' the board's tree nodes and writes one commissioning row per protective device: one for an
' element's own device and a second "(Incomer)" row when a board has an incomer device. Each row
' combines the circuit, the supply, fault currents, device identity and rating, RCD and arc fault
' data, and a text block of the device's settings built from its setting containers.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports ElectricalOMCommon
Imports System.Windows.Forms
Imports MiviTro.Render
Imports DevExpress.Data
Imports ElectricalOMCommon.ProtectionGenericControls
Imports DevExpress.XtraCharts
Imports DevExpress.XtraReports.UI
Imports System.ComponentModel
Imports ElectricalOM.reportview
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.Layout
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.Pdf
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraRichEdit.Model
Imports ElectricalOMCommon.DeviceIn
Imports DevExpress.XtraGauges.Core.Model
Imports DevExpress.Export
Imports DevExpress.Drawing.Internal.Fonts.Interop
Imports ElectricalOMCommon.Tree
Imports DevExpress.XtraRichEdit.Import.Rtf
Imports DevExpress.XtraRichEdit.Export.Rtf

Partial Module ReportDataSetFunctions


#Region "Protecive Devices Commissioning Sheet"
    ''' <summary>
    ''' Returns a ProtectiveDeviceCommissioningDataSet with one TopFrame row, one Labels row and a
    ''' Commissioning row for each reported device. It reads project details from main's options
    ''' controls and device data from db and its child nodes, and fills nothing in db.
    ''' </summary>
    Friend Function GetProtecticeDevicesCommissioningReportDataSet(main As main, db As db) As DataSet
        Dim ds As New ProtectiveDeviceCommissioningDataSet
        ' Constraint checks are turned off while the tables are filled, so rows that leave some
        ' columns unset are still accepted by Rows.Add.
        ds.EnforceConstraints = False
        ' Declared once for the whole report and cleared for each device's settings, until a
        ' digital relay's first setting or a CT setting sets them.
        Dim relayCTRating As Double = 0
        Dim relayCTRatio As Double = 0

        Dim rowTopFrame As ProtectiveDeviceCommissioningDataSet.TopFrameRow
        rowTopFrame = ds.TopFrame.NewTopFrameRow
        ' The four header labels are set only for Turkish, Polish or English reports; in any other
        ' language they are left unset.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            rowTopFrame.Label_Date = "Tarih"
            rowTopFrame.Label_Office = "Şirket"
            rowTopFrame.Label_Engineer = "Tasarımcı"
            rowTopFrame.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            rowTopFrame.Label_Date = "Data"
            rowTopFrame.Label_Office = "Firma"
            rowTopFrame.Label_Engineer = "Projektant"
            rowTopFrame.Label_Scenario = "Scenariusz"
        ElseIf lang = "_en" Then
            rowTopFrame.Label_Date = "Date"
            rowTopFrame.Label_Office = "Company"
            rowTopFrame.Label_Engineer = "Designer"
            rowTopFrame.Label_Scenario = "Scenario"
        End If


        ' The report title puts the report type's description in front of the board description.
        rowTopFrame.ReportTitle = ReportDescription(EnumReportType.ProtecticeDevicesCommissioning) & " report : " & db.Description
        ' The logo image is stored as a byte array so the report can bind it as a data column.
        rowTopFrame.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        rowTopFrame.Office = main.Options.ProjectInfoControl1.getFirmOffice()
        rowTopFrame.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        rowTopFrame.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        rowTopFrame.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        ' The project date is formatted with the current culture's short date pattern.
        rowTopFrame._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        rowTopFrame.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text

        ds.TopFrame.Rows.Add(rowTopFrame)

        Dim rowLabel As ProtectiveDeviceCommissioningDataSet.LabelsRow = ds.Labels.NewRow

        If main.Options.ComboBoxLanguage.SelectedItem = "Turkish" Then
        Else
            If lang = "_en" Then
            Else
            End If
        End If

        If db IsNot Nothing Then
            SetWaitFormText(ReportDescription(EnumReportType.ProtecticeDevicesCommissioning) & vbNewLine & db.Description)
        End If

        ' The Labels row holds footer-style text: the project file path, the licence line, the
        ' project title with client details, and the report name.
        rowLabel.File_label = main.FILENAME_PATH
        rowLabel.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString(), True)
        ' The Greek client label is the default and stays in place unless the report language is
        ' Polish or English.
        Dim ClientLabel = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            ClientLabel = "Klient: "
        ElseIf lang = "_en" Then
            ClientLabel = "Client: "
        End If
        ' The project title and the client details share one cell, split by a line break.
        rowLabel.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine & ClientLabel & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        rowLabel.Report_label = ReportDescription(EnumReportType.ProtecticeDevicesCommissioning) & ": " & db.Description
        ds.Labels.Rows.Add(rowLabel)

        Dim tnodeList As New List(Of Tree.TreeNode)
        ' db.SetNodes fills tnodeList with the nodes this report walks.
        db.SetNodes(db, tnodeList, True, Nothing)
        ' A board fed directly from a supply is put first in the list, so its own devices head the
        ' report.
        If TypeOf db.ParentForSchedules Is supply Then
            tnodeList.Insert(0, db)
        End If

        For Each tnode As Tree.TreeNode In tnodeList
            ' Only element nodes are reported, and spares are skipped entirely.
            If TypeOf tnode Is element Then
                If TypeOf tnode Is spare Then
                Else
                    Dim el As element = tnode
                    ' SkipReport is given the project's exclude-existing option, so the user can
                    ' leave existing elements out of the report.
                    If Not el.SkipReport(main.ProjectData.ExcludeExisting) Then

                        ' maxLoop picks the passes: -1 means no row, 0 means the element's own
                        ' device only, and 1 means an incomer pass too. A board with useIncomerSC
                        ' but no useCPD gets maxLoop 1, but pass 0 writes nothing because ok stays
                        ' False, so only the incomer row is written.
                        Dim maxLoop As Integer = -1
                        If el.useCPD Then maxLoop = 0
                        If TypeOf el Is db Then
                            Dim itemDB As db = el
                            If itemDB.useIncomerSC Then maxLoop = 1
                        End If
                        If maxLoop >= 0 Then
                            ' Pass 0 describes the element's own device (DeviceInSC,
                            ' DeviceSettings, PDID). Pass 1 describes the board's incomer device
                            ' (DeviceInIncomerSC, DeviceSettingsIncomer, PDInID).
                            For cpdCounter = 0 To maxLoop
                                Dim ok As Boolean = False
                                If cpdCounter = 0 Then
                                    If el.useCPD Then ok = True
                                ElseIf cpdCounter = 1 Then
                                    ' Pass 1 is reached only when maxLoop is 1, which needs el to
                                    ' be a db with useIncomerSC, so the later casts of el to db on
                                    ' this pass hold.
                                    ok = True
                                End If

                                If ok Then
                                    Dim rowCommissioning As ProtectiveDeviceCommissioningDataSet.CommissioningRow = ds.Commissioning.NewCommissioningRow
                                    rowCommissioning.CircuitDescription = el.Description


                                    If cpdCounter = 1 Then
                                        rowCommissioning.CircuitDescription &= " (Incomer)"
                                    End If

                                    ' A parent that is not a supply is read as a db for its
                                    ' description.
                                    If TypeOf el.ParentForSchedules Is supply Then
                                        rowCommissioning.SuppliedFrom = CType(el.ParentForSchedules, supply).Text
                                    Else
                                        rowCommissioning.SuppliedFrom = CType(el.ParentForSchedules, db).Description
                                    End If
                                    rowCommissioning.CableId = el.CableID
                                    ' Currents are kept in amps and shown in kA to four decimals.
                                    ' The incomer row uses maxIsc and the outgoing row uses
                                    ' LimitedIscMaxStartingPoint; for example, 12345.6 A gives
                                    ' "12.3456 kA".
                                    If cpdCounter = 1 Then
                                        rowCommissioning.MaxIsc = Math.Round(el.maxIsc / 1000, 4) & " kA"
                                    Else
                                        rowCommissioning.MaxIsc = Math.Round(el.LimitedIscMaxStartingPoint / 1000, 4) & " kA"
                                    End If
                                    rowCommissioning.Ief = Math.Round(el.Ief / 1000, 4) & " kA"

                                    If cpdCounter = 1 Then
                                        Dim itemdb As db = el
                                        ' The device description has the form manufacturer\family
                                        ' name.
                                        rowCommissioning.DeviceDescription = itemdb.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & itemdb.DeviceInIncomerSC.DeviceFamelyParent.Name
                                        rowCommissioning.DeviceRating = itemdb.DeviceInIncomerSC.RatingForReport(itemdb.DeviceSettingsIncomer) & " A"
                                        rowCommissioning.DeviceID = itemdb.PDInID
                                        ' The pole count in the family name is corrected to the
                                        ' poles set on the element. For example, "Family (3P)"
                                        ' with 4 poles becomes "Family  4P", with the space that
                                        ' came before "(3P)" kept in place.
                                        If itemdb.type = element.enumType.cpd Then
                                            If itemdb.CPDPolesIncomer = 4 AndAlso rowCommissioning.DeviceDescription.Contains("(3P)") Then
                                                rowCommissioning.DeviceDescription = rowCommissioning.DeviceDescription.Replace("(3P)", "") & " 4P"
                                            ElseIf itemdb.CPDPolesIncomer = 3 AndAlso rowCommissioning.DeviceDescription.Contains("(4P)") Then
                                                rowCommissioning.DeviceDescription = rowCommissioning.DeviceDescription.Replace("(4P)", "") & " 3P"
                                            End If
                                        End If
                                    Else
                                        rowCommissioning.DeviceDescription = el.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & el.DeviceInSC.DeviceFamelyParent.Name
                                        rowCommissioning.DeviceRating = el.DeviceInSC.RatingForReport(el.DeviceSettings) & " A"
                                        rowCommissioning.DeviceID = el.PDID
                                        If el.type = element.enumType.cpd Then
                                            If el.CPDPoles = 4 AndAlso rowCommissioning.DeviceDescription.Contains("(3P)") Then
                                                rowCommissioning.DeviceDescription = rowCommissioning.DeviceDescription.Replace("(3P)", "") & " 4P"
                                            ElseIf el.CPDPoles = 3 AndAlso rowCommissioning.DeviceDescription.Contains("(4P)") Then
                                                rowCommissioning.DeviceDescription = rowCommissioning.DeviceDescription.Replace("(4P)", "") & " 3P"
                                            End If
                                        End If
                                    End If


                                    If cpdCounter = 1 Then
                                        Dim itemdb As db = el
                                        ' The breaking capacity shown comes from the incomer's own
                                        ' value on pass 1 and from protection_KA on pass 0.
                                        rowCommissioning.Icu = itemdb.IncomerSCUltimeate_kA & " kA"
                                    Else
                                        rowCommissioning.Icu = el.protection_KA & " kA"
                                    End If
                                    rowCommissioning.Ib = el.IB_REPORT & " A"
                                    ' The derating note is added only for the element's own
                                    ' device, and only when RDF lies strictly between 0 and 1. For
                                    ' example, Ib 80 A with RDF 0.8 appends "(Ib/RDF=100A)", and a
                                    ' 100 A rating appends "(Ing = 80A)". RatingForReport must
                                    ' return numeric text for CDbl to work here.
                                    If cpdCounter = 0 AndAlso el.RDF < 1 AndAlso el.RDF > 0 Then
                                        rowCommissioning.Ib &= " (Ib/RDF=" & Math.Round(el.IB_REPORT / el.RDF) & "A)"
                                        rowCommissioning.DeviceRating &= " (Ing = " & Math.Round(CDbl(el.DeviceInSC.RatingForReport(el.DeviceSettings)) * el.RDF, 2) & "A)"
                                    End If

                                    ' The Afdd column is built from an optional "Bidirectional, "
                                    ' prefix followed by the arc fault answer.
                                    rowCommissioning.Afdd = String.Empty
                                    If cpdCounter = 1 Then
                                        Dim itemdb As db = el
                                        If (itemdb.useIncomerSC AndAlso itemdb.DeviceInIncomerSC.DeviceFamelyType <> DeviceType.EnumDeviceInType.ACB OrElse itemdb.useIncomerEarth) AndAlso itemdb.BiDir_Incomer Then
                                            rowCommissioning.Afdd = "Bidirectional, "
                                        End If

                                    ElseIf (el.useCPD AndAlso el.DeviceInSC.DeviceFamelyType <> DeviceType.EnumDeviceInType.ACB OrElse el.use_rcd) AndAlso el.BiDir Then
                                        rowCommissioning.Afdd = "Bidirectional, "
                                    End If
                                    If cpdCounter = 1 Then
                                        ' The incomer row always passes False here, because only
                                        ' the element's own AFDD flag is read.
                                        rowCommissioning.Afdd &= "Arc Fault Detection: " & ElectricalOMCommon.Functions.BoolToYesNo(False)
                                    Else
                                        rowCommissioning.Afdd &= "Arc Fault Detection: " & ElectricalOMCommon.Functions.BoolToYesNo(el.AFDD)
                                    End If

                                    If cpdCounter = 1 Then
                                        Dim itemdb As db = el
                                        If itemdb.useIncomerEarth Then
                                            ' When an RCD is used, the row shows the RCD family
                                            ' and classification. Adjustable RCDs also show their
                                            ' sensitivity in mA and their delay in seconds;
                                            ' without an RCD the row shows an RCD yes/no answer.
                                            rowCommissioning.UseRCD = itemdb.DeviceInIncomerRCD.DeviceFamelyParent.Name & " " & itemdb._incomer_rcd_classification_type
                                            If itemdb.DeviceInIncomerRCD.RCD_Adjustable Then
                                                rowCommissioning.UseRCD &= " IΔn: " & itemdb.IncomerIDn_RCD & "mA - Delay: " & itemdb.IncomerRCDAdjustableSec & " s"
                                            End If
                                        Else
                                            rowCommissioning.UseRCD = "RCD: " & ElectricalOMCommon.Functions.BoolToYesNo(itemdb.useIncomerEarth)
                                        End If
                                    Else
                                        If el.use_rcd Then
                                            rowCommissioning.UseRCD = el.DeviceInRCD.DeviceFamelyParent.Name & " " & el._rcd_classification_type
                                            If el.DeviceInRCD.RCD_Adjustable Then
                                                rowCommissioning.UseRCD &= " IΔn: " & el.IDn_RCD & "mA - Delay: " & el._RCDAdjustableSec & " s"
                                            End If
                                        Else
                                            rowCommissioning.UseRCD = "RCD: " & ElectricalOMCommon.Functions.BoolToYesNo(el.use_rcd)
                                        End If

                                    End If

                                    ' dSettings stays Nothing when the device has no settings or
                                    ' an empty settings list, and that sends the row to the "N/A"
                                    ' branch further down.
                                    Dim dSettings As List(Of DeviceSettingContainer) = Nothing
                                    If cpdCounter = 1 Then
                                        Dim itemdb As db = el
                                        If itemdb.DeviceInIncomerSC.HasSettings Then
                                            If itemdb.DeviceSettingsIncomer.Count > 0 Then
                                                rowCommissioning.DeviceIr = itemdb.DeviceInIncomerSC.getIr(itemdb.DeviceSettingsIncomer, False, False) & " A"
                                                dSettings = itemdb.DeviceSettingsIncomer
                                            End If
                                        End If
                                    Else
                                        If el.DeviceInSC.HasSettings Then
                                            If el.DeviceSettings.Count > 0 Then
                                                rowCommissioning.DeviceIr = el.DeviceInSC.getIr(el.DeviceSettings, False, False) & " A"
                                                dSettings = el.DeviceSettings
                                            End If
                                        End If
                                    End If

                                    If dSettings IsNot Nothing Then
                                        Dim setText As String = ""
                                        Dim relayCt As DeviceSettingRelay = Nothing
                                        ' The CT values are cleared for each row so that one
                                        ' device's CT does not carry over into another device's
                                        ' trip and pickup numbers.
                                        relayCTRating = 0
                                        relayCTRatio = 0
                                        Dim alreadySetEFCT As Boolean = False
                                        ' The settings are read in list order, and the order
                                        ' matters. For a digital relay the first relay entry
                                        ' becomes the rating/CT header, and the earth fault CT
                                        ' header can only come from a CT entry that appears
                                        ' earlier in the list.
                                        For Each item As DeviceSettingContainer In dSettings
                                            If TypeOf item.Selected Is DeviceSettingRelay Then
                                                Dim itemRelay As DeviceSettingRelay = item.Selected
                                                ' A relay in a non-digital family gives a single
                                                ' IDMT line with pickup current, TMS and pickup
                                                ' multiple.
                                                If item.DeviceIn.DeviceFamelyParent.DigitalRelay = False Then
                                                    setText &= "Over-current settings: IDMT Pickup - I> =" & itemRelay.Ir & _
                                                    ", TMS=" & itemRelay.TMS & _
                                                    ", Pickup x =" & itemRelay.IrPickUp & vbNewLine
                                                Else
                                                    If setText = String.Empty Then
                                                        setText = "In: " & itemRelay.RelayRating & "A, CT Ratio " & _
                                                                  itemRelay.relayCTPrimary & ":" & itemRelay.relayCTSecondary & vbNewLine
                                                        relayCTRating = itemRelay.RelayRating
                                                        relayCTRatio = itemRelay.relayCTPrimary / itemRelay.relayCTSecondary
                                                    Else
                                                        ' A CT entry adds no text of its own. It is kept so
                                                        ' that a later earth fault curve can print its CT
                                                        ' header, and it also replaces the CT values used
                                                        ' for trip and pickup.
                                                        If item.relayCT Then
                                                            relayCt = itemRelay
                                                            relayCTRating = itemRelay.RelayRating
                                                            relayCTRatio = If(itemRelay.relayCTSecondary > 0, _
                                                                              itemRelay.relayCTPrimary / itemRelay.relayCTSecondary, 0)
                                                        Else
                                                            ' Relay entries whose relayCurve equals 999 add no
                                                            ' text.
                                                            If itemRelay.relayCurve <> 999 Then

                                                                ' The earth fault CT header is printed at most once
                                                                ' per row, before the first earth fault curve that
                                                                ' comes after a CT entry.
                                                                If itemRelay.EFSetting AndAlso Not alreadySetEFCT AndAlso relayCt IsNot Nothing Then
                                                                    setText &= "Earth fault In: " & relayCt.RelayRating & "A, CT Ratio " & _
                                                                               relayCt.relayCTPrimary & ":" & relayCt.relayCTSecondary & vbNewLine
                                                                    alreadySetEFCT = True
                                                                End If
                                                                Dim pickupAmps As Double = itemRelay.Ir
                                                                Dim primaryTripAmps As Double = 0
                                                                Dim secondaryPickup As Double = 0
                                                                ' The primary trip current is CT rating × pickup
                                                                ' setting, and the secondary pickup is that trip
                                                                ' current ÷ CT ratio. For example, a rating of 400
                                                                ' with Ir 1.2 gives a trip of 480 A, and a 400:5
                                                                ' ratio (80) gives a pickup of 6 A. These are shown
                                                                ' only when both values are positive.
                                                                If relayCTRating > 0 Then primaryTripAmps = Math.Round(relayCTRating * pickupAmps, 3)
                                                                If relayCTRatio > 0 Then secondaryPickup = Math.Round(primaryTripAmps / relayCTRatio, 3)
                                                                ' RelayReportLabels is indexed 0 to 2 here: the
                                                                ' curve name suffix, the pickup label and the time
                                                                ' multiplier label.
                                                                Dim relayLabels = RelayReportLabels(item.DeviceIn, item.relay_curve_no, itemRelay)
                                                                setText &= If(itemRelay.EFSetting, "Earth fault ", "") & _
                                                                           item.relay_curve_no & relayLabels(0) & ". Curve type: " & itemRelay.CurveText & " | " & _
                                                                           relayLabels(1) & ":" & itemRelay.Ir & " | " & relayLabels(2) & ":" & itemRelay.TMS & _
                                                                           RelayMinOpTimeReportText(itemRelay) & _
                                                                           If(secondaryPickup > 0 AndAlso primaryTripAmps > 0, _
                                                                              " | Trip:" & primaryTripAmps & "A | Pickup:" & secondaryPickup & "A", "") & _
                                                                           vbNewLine
                                                            End If

                                                        End If
                                                    End If
                                                End If
                                            Else
                                                ' A setting that is not a relay gives a line of the
                                                ' form "name - label: value". For characteristic
                                                ' settings a "Characteristics:" line with the
                                                ' selected label comes first.
                                                If item.IsCharacteristic() Then setText &= "Characteristics: " & item.Selected.GetLabel(item.Selected.SelectedSettingIndex, dSettings) & vbNewLine
                                                setText &= item.Name & " - " & item.SettingReportLabel & ": "
                                                ' The value is written only when the selected index
                                                ' points to an existing label. Otherwise the line
                                                ' ends after the colon.
                                                If item.Selected.SettingLabels.Count > item.Selected.SelectedSettingIndex Then
                                                    ' A fine-tuned Ir overrides the selected setting and
                                                    ' is shown in amps.
                                                    If item.OverwriteIr Then
                                                        setText &= " Fine tune " & item.OverwriteIrValue & "A"
                                                    Else
                                                        If item.IsCharacteristic Then
                                                            setText &= item.Selected.GetValue(item.Selected.SelectedSettingIndex)
                                                        Else
                                                            setText &= item.Selected.GetLabel(item.Selected.SelectedSettingIndex, dSettings)
                                                        End If
                                                    End If
                                                End If
                                                ' The long-time curve law is named only when the
                                                ' setting has more than one option to choose from.
                                                If item.Selected.SettingType = DeviceSetting.SettingTypes.LT AndAlso item.Selected.LTLaw > 0 AndAlso item.Settings.Count > 1 Then
                                                    setText &= " Curve: " & LTLawName(item.Selected.LTLaw)
                                                End If
                                                ' Each non-relay setting line ends with a line
                                                ' break, whether or not an I²t answer was added.
                                                If item.Selected.I2T > 0 Then
                                                    Dim i2tString = "No"
                                                    If item.Selected.I2tEnabled Then
                                                        i2tString = "Yes"
                                                    End If
                                                    setText &= " I²t Enabled: " & i2tString & vbNewLine
                                                Else
                                                    setText &= vbNewLine
                                                End If

                                            End If
                                        Next
                                        ' Motor rows add overload data. An incoming motor has its
                                        ' starter rating put in front of the settings text. A
                                        ' motor-starter cpd has its settings text fully replaced
                                        ' by the overload value.
                                        rowCommissioning.Settings = setText
                                        If el.TreeNodeType = element.EnumTreeNodeType.incomerIn AndAlso el.TypeElement.IsMotor Then
                                            rowCommissioning.Settings = "O/L:" & el.MotorStarterRating & "A" & vbNewLine & rowCommissioning.Settings
                                        ElseIf el.TreeNodeType = element.EnumTreeNodeType.cpd AndAlso CType(el, db).IsMotorStarter Then
                                            rowCommissioning.Settings = "O/L:" & CType(el, db).MotorStarterOverload & "A"
                                        End If
                                    Else
                                        ' A device without usable settings shows "N/A" for both
                                        ' the settings and Ir, except that motor rows still show
                                        ' their overload value.
                                        rowCommissioning.Settings = "N/A"
                                        rowCommissioning.DeviceIr = "N/A"
                                        If el.TreeNodeType = element.EnumTreeNodeType.incomerIn AndAlso el.TypeElement.IsMotor Then
                                            rowCommissioning.Settings = "O/L:" & el.MotorStarterRating & "A"
                                        ElseIf el.TreeNodeType = element.EnumTreeNodeType.cpd AndAlso CType(el, db).IsMotorStarter Then
                                            rowCommissioning.Settings = "O/L:" & CType(el, db).MotorStarterOverload & "A"
                                        End If
                                    End If

                                    ' One row is added per pass that passed the ok check, so a
                                    ' board with both devices adds two rows next to each other.
                                    ds.Commissioning.Rows.Add(rowCommissioning)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        Next

        ' The dataset is returned with its constraints still turned off.
        Return ds
    End Function


#End Region


End Module
