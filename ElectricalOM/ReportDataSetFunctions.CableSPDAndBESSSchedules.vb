' Builds the typed DataSets behind three printed schedules: cables (including fire-condition and
' protective-settings variants), surge protective devices, and battery storage circuits. Each
' builder follows the same order. It fills one TopFrame row with header labels and project details
' taken from the options form, then one Labels row with column headings, the file path, the
' license text and a project/client block. It then walks the db and circuit nodes of every board
' passed in and adds one detail row per qualifying node. SPD and BESS rows are built by the
' private helpers further down, and a local list stops a node reached from more than one board
' from being listed twice.
Imports ElectricalOMCommon

Partial Module ReportDataSetFunctions

    ''' <summary>
    ''' Returns a CablesScheduleDataSet for the given boards. FIRE and WithSettings only pick the
    ''' title, the label texts and what is passed on to AddCableSchedule. When both are True, the
    ''' fire-conditions title wins. with_vd is only passed through to AddCableSchedule.
    ''' </summary>
    Friend Function GetCableScheduleReportDataSet(main As main,
                                         dbs As System.Collections.Generic.List(Of PelmeRa.RootContainer.BoardInfo),
                                         Optional FIRE As Boolean = False,
                                         Optional ByVal WithSettings As Boolean = False,
                                         Optional ByVal with_vd As Boolean = False) As DataSet


        Dim DATA As New CablesScheduleDataSet
        ' Constraint checking is switched off for the whole build, so rows can be added with some
        ' columns left unset without the dataset raising a constraint exception.
        DATA.EnforceConstraints = False

        Dim TopframeRow As CablesScheduleDataSet.TopFrameRow
        TopframeRow = DATA.TopFrame.NewTopFrameRow
        ' Header captions come from the report language: Turkish and Polish are chosen through
        ' main.getLangReport, and English through the lang string. Any other language assigns none
        ' of these four captions.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            TopframeRow.Label_Date = "Tarih"
            TopframeRow.Label_Office = "Şirket"
            TopframeRow.Label_Engineer = "Tasarımcı"
            TopframeRow.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            TopframeRow.Label_Date = "Data"
            TopframeRow.Label_Office = "Firma"
            TopframeRow.Label_Engineer = "Projektant"
            TopframeRow.Label_Scenario = "Scenariusz"
        ElseIf lang = "_en" Then
            TopframeRow.Label_Date = "Date"
            TopframeRow.Label_Office = "Company"
            TopframeRow.Label_Engineer = "Designer"
            TopframeRow.Label_Scenario = "Scenario"
        End If
        ' Checks FIRE before WithSettings, so a call with both set to True gets the
        ' fire-conditions title. The same order is repeated for Report_label further down.
        If FIRE Then
            TopframeRow.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.CablesInFireConditions) & " report"
        ElseIf WithSettings Then
            TopframeRow.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.CablesScheduleWithSettings) & " report"
        Else
            TopframeRow.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.CablesSchedule) & " report"
        End If

        ' Header values are read directly from the project info controls on the options form. They
        ' therefore reflect the form's current contents at the moment the report is built.
        TopframeRow.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        TopframeRow.Office = main.Options.ProjectInfoControl1.getFirmOffice()
        TopframeRow.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        TopframeRow.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        TopframeRow.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        TopframeRow._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        TopframeRow.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text

        DATA.TopFrame.Rows.Add(TopframeRow)

        Dim LabelRow As CablesScheduleDataSet.LabelsRow = CType(DATA.Labels.NewRow, CablesScheduleDataSet.LabelsRow)

        ' This heading depends only on WithSettings and is the same English text in every report
        ' language.
        LabelRow.ClassOrSettings = If(WithSettings, "Protective device settings", "Classification")

        ' Column headings for the schedule. The Else branch covers every language that is not
        ' Turkish, Polish or English. The length heading embeds element.ReportLengthUnit, for
        ' example "Length(m)" if that unit is "m".
        If main.getLangReport = main.EnumLangReport.Turkish Then

            LabelRow.Makeup = "Makiyaj"
            LabelRow.Voltage = "Gerilim"
            LabelRow.From = "Başlangıç"
            LabelRow._To = "Bitiş"
            LabelRow.Type = "Tip"
            LabelRow.Remark = "Açıklamalar"
            LabelRow.CableID = "Kablo ID"
            LabelRow.Length = "Uzunluk (" & element.ReportLengthUnit & ")"

            LabelRow.method = "Yöntem"

        ElseIf main.getLangReport = main.EnumLangReport.Polish Then

            LabelRow.Makeup = "Makijaż"
            LabelRow.Voltage = "Napięcie"
            LabelRow.From = "Z"
            LabelRow._To = "Do"
            LabelRow.Type = "Typ"
            LabelRow.Remark = "Uwagi"
            LabelRow.CableID = "ID przewodu"
            LabelRow.Length = "Długość (" & element.ReportLengthUnit & ")"

            LabelRow.method = "Metoda"

        ElseIf lang = "_en" Then

            LabelRow.Makeup = "Make-up"
            LabelRow.Voltage = "Voltage"
            LabelRow.From = "From"
            LabelRow._To = "To"
            LabelRow.Type = "Type"
            LabelRow.Remark = "Remarks"
            LabelRow.CableID = "Cable ID"
            LabelRow.Length = "Length(" & element.ReportLengthUnit & ")"
            LabelRow.method = "Μethod"

        Else

            LabelRow.Makeup = "Σχεδίαση"
            LabelRow.Voltage = "Τάση"
            LabelRow.From = "Από"
            LabelRow._To = "Προς"
            LabelRow.Type = "Τύπος"
            LabelRow.Remark = "Παρατηρήσεις"
            LabelRow.CableID = "Αρ. Καλώδίου"
            LabelRow.Length = "Μήκος(" & element.ReportLengthUnit & ")"
            LabelRow.method = "Μέθοδος"

        End If

        LabelRow.File_label = main.FILENAME_PATH
        LabelRow.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, True)
        ' The client prefix starts with the default-language text and is replaced only for Polish
        ' or English. Turkish reports keep the default prefix here.
        Dim client_label As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            client_label = "Klient: "
        ElseIf lang = "_en" Then
            client_label = "Client: "
        End If
        ' Project_label is the project title, a line break, then the client prefix followed by the
        ' client details.
        LabelRow.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine & client_label & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        If FIRE Then
            LabelRow.Report_label = reportview.ReportDescription(reportview.EnumReportType.CablesInFireConditions)
        ElseIf WithSettings Then
            LabelRow.Report_label = reportview.ReportDescription(reportview.EnumReportType.CablesScheduleWithSettings)
        Else
            LabelRow.Report_label = reportview.ReportDescription(reportview.EnumReportType.CablesSchedule)
        End If

        DATA.Labels.Rows.Add(LabelRow)

        ' Handed to every AddCableSchedule call and read afterwards to emit circuit notes. This
        ' function never adds to the list itself, so whatever lands in it is decided inside
        ' AddCableSchedule.
        Dim selected_cables As New List(Of Tree.TreeNode)

        ' For each board, the board's own db entry is processed first (when present), then every
        ' circuit node whose TreeNode is an element. The order of rows in the dataset follows this
        ' walk.
        For Each bi As PelmeRa.RootContainer.BoardInfo In dbs
            If bi.DB IsNot Nothing Then
                AddCableSchedule(main, bi.DB, DATA, selected_cables, FIRE, WithSettings, with_vd)
            End If

            For Each c As PelmeRa.Primitives.CircuitOM In bi.AllNodes
                If TypeOf c.TreeNode Is element Then AddCableSchedule(main, DirectCast(c.TreeNode, element), DATA, selected_cables, FIRE, WithSettings, with_vd)
            Next
        Next

        'add rows for all additional notes
        For Each obj As ElectricalOMCommon.Tree.TreeNode In selected_cables
            ' Both element and db nodes are cast to element here, which relies on a db also being
            ' an element.
            If obj.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.element OrElse obj.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                Dim el As element = DirectCast(obj, element)
                ' Each notes line must be an array with at least four entries. Index 0 is not
                ' used, and indices 1 to 3 fill the note, category and details. A Nothing result
                ' simply adds no note rows.
                Dim lines As List(Of String()) = el.getAdditionalCircuitNotesLines
                If lines IsNot Nothing Then
                    For Each arr As String() In lines
                        Dim Row As CablesScheduleDataSet.CircuitNoteRow = DATA.CircuitNote.NewCircuitNoteRow()
                        Row.From = el.getPatentDBFrefix
                        Row._To = el.PrefixOrDescription
                        Row.CircuitNote = arr(1)
                        Row.Category = arr(2)
                        Row.Details = arr(3)
                        DATA.CircuitNote.AddCircuitNoteRow(Row)
                    Next
                End If
            End If
        Next

        Return DATA
    End Function

    ''' <summary>
    ''' Returns an SPDScheduleDataSet with one SPD row per incomer SPD on a board and per qualifying
    ''' circuit SPD. Each row is written by AddSPDScheduleRow.
    ''' </summary>
    Friend Function GetSPDScheduleReportDataSet(main As main, dbs As List(Of PelmeRa.RootContainer.BoardInfo)) As DataSet
        Dim DATA As New SPDScheduleDataSet
        DATA.EnforceConstraints = False

        ' This flag drives both the header captions and the two-language choices in the column
        ' headings below. Any non-English language gets the default-language headings in the
        ' Labels row.
        Dim en As Boolean = lang = "_en"

        Dim TopframeRow As SPDScheduleDataSet.TopFrameRow
        TopframeRow = DATA.TopFrame.NewTopFrameRow
        If main.getLangReport = main.EnumLangReport.Turkish Then
            TopframeRow.Label_Date = "Tarih"
            TopframeRow.Label_Office = "Şirket"
            TopframeRow.Label_Engineer = "Tasarımcı"
            TopframeRow.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            TopframeRow.Label_Date = "Data"
            TopframeRow.Label_Office = "Firma"
            TopframeRow.Label_Engineer = "Projektant"
            TopframeRow.Label_Scenario = "Scenariusz"
        ElseIf en Then
            TopframeRow.Label_Date = "Date"
            TopframeRow.Label_Office = "Company"
            TopframeRow.Label_Engineer = "Designer"
            TopframeRow.Label_Scenario = "Scenario"
        End If
        TopframeRow.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.SPDSchedule) & " report"
        TopframeRow.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        TopframeRow.Office = main.Options.ProjectInfoControl1.getFirmOffice
        TopframeRow.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        TopframeRow.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        TopframeRow.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        TopframeRow._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        TopframeRow.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text

        DATA.TopFrame.Rows.Add(TopframeRow)

        Dim LabelRow As SPDScheduleDataSet.LabelsRow = DATA.Labels.NewLabelsRow

        LabelRow.Description = If(en, "Description", "Περιγραφή")
        LabelRow.Panel = If(en, "Panel", "Πίνακας")
        LabelRow.SPDType = If(en, "Type", "Τύπος")
        ' These technical headings are shared by every language.
        LabelRow.Up = "Up (kV)"
        LabelRow.Iimp = "Iimp 10/350μs (kA)"
        LabelRow.InRating = "In 8/20μs (kA)"
        LabelRow.Uc = "Uc (V)"
        LabelRow.Connection = If(en, "Connection", "Σύνδεση")
        LabelRow.Conductors = If(en, "Conductors", "Αγωγοί")

        LabelRow.File_label = main.FILENAME_PATH
        LabelRow.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, True)
        Dim client_label As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            client_label = "Klient: "
        ElseIf en Then
            client_label = "Client: "
        End If
        LabelRow.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine & client_label & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)

        LabelRow.Report_label = reportview.ReportDescription(reportview.EnumReportType.SPDSchedule)

        DATA.Labels.Rows.Add(LabelRow)

        ' Collect every SPD: incomer SPD on the db entry, and SPDs held by a circuit.
        Dim spd_items As New List(Of ElectricalOMCommon.Tree.TreeNode)

        ' spd_items is shared across all boards. A db or element reached from several boards
        ' therefore yields only one row.
        For Each bi As PelmeRa.RootContainer.BoardInfo In dbs

            Dim db As db = bi.DB
            ' A db is added to spd_items only when it actually produces a row. A board that fails
            ' the test is checked again each time it is reached.
            If db IsNot Nothing AndAlso Not spd_items.Contains(db) Then
                ' An incomer row requires the incomer SPD flag, non-null settings, and a db that
                ' is not excluded under the project's ExcludeExisting option. Its description is
                ' the fixed "Incomer SPD" text and its panel column is the board's own schedule
                ' description.
                If db.useIncomerSPD AndAlso db.SPDSettings IsNot Nothing AndAlso Not db.SkipReportDB(main.ProjectData.ExcludeExisting) Then
                    spd_items.Add(db)
                    AddSPDScheduleRow(DATA, db.SPDSettings, If(en, "Incomer SPD", "SPD εισόδου"), db.DescriptionForSchedules)
                End If
            End If

            For Each c As PelmeRa.Primitives.CircuitOM In bi.AllNodes
                Dim el As element = TryCast(c.TreeNode, element)
                ' A circuit qualifies only if it is an element with the SPD flag set, kind exactly
                ' "1000", not already listed, and not excluded by SkipReport. Any failed test
                ' skips the node without marking it as seen.
                If el Is Nothing OrElse Not el.SPD OrElse el.kind <> "1000" OrElse spd_items.Contains(el) _
                        OrElse el.SkipReport(main.ProjectData.ExcludeExisting) Then
                    Continue For
                End If

                spd_items.Add(el)
                ' The panel column comes from SPDSchedulePanel, which reports the nearest board
                ' above the circuit while passing over junction boxes.
                AddSPDScheduleRow(DATA, el.SPDSettings, el.DescriptionForSchedules, SPDSchedulePanel(el))
            Next
        Next

        Return DATA
    End Function

    ''' <summary>
    ''' Returns a BESSScheduleDataSet with one row per element flagged IsBESS that is not excluded
    ''' by SkipReport. Every element qualifies the same way whether it is reached through a board or
    ''' a circuit node, because only AllNodes is walked.
    ''' </summary>
    Friend Function GetBESSScheduleReportDataSet(main As main, dbs As List(Of PelmeRa.RootContainer.BoardInfo)) As DataSet
        Dim DATA As New BESSScheduleDataSet
        DATA.EnforceConstraints = False

        ' English selects the English headings and also the "No calc." placeholder written by
        ' AddBESSScheduleRow.
        Dim en As Boolean = lang = "_en"

        Dim TopframeRow As BESSScheduleDataSet.TopFrameRow
        TopframeRow = DATA.TopFrame.NewTopFrameRow
        If main.getLangReport = main.EnumLangReport.Turkish Then
            TopframeRow.Label_Date = "Tarih"
            TopframeRow.Label_Office = "Şirket"
            TopframeRow.Label_Engineer = "Tasarımcı"
            TopframeRow.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            TopframeRow.Label_Date = "Data"
            TopframeRow.Label_Office = "Firma"
            TopframeRow.Label_Engineer = "Projektant"
            TopframeRow.Label_Scenario = "Scenariusz"
        ElseIf en Then
            TopframeRow.Label_Date = "Date"
            TopframeRow.Label_Office = "Company"
            TopframeRow.Label_Engineer = "Designer"
            TopframeRow.Label_Scenario = "Scenario"
        End If
        TopframeRow.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.BESSSchedule) & " report"
        TopframeRow.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        TopframeRow.Office = main.Options.ProjectInfoControl1.getFirmOffice
        TopframeRow.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        TopframeRow.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        TopframeRow.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        TopframeRow._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        TopframeRow.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text

        DATA.TopFrame.Rows.Add(TopframeRow)

        Dim LabelRow As BESSScheduleDataSet.LabelsRow = DATA.Labels.NewLabelsRow

        LabelRow.Description = If(en, "Description", "Περιγραφή")
        LabelRow.Panel = If(en, "Panel", "Πίνακας")
        LabelRow.Phases = If(en, "Phases", "Φάσεις")
        LabelRow.ChargingCurrent = If(en, "Charging current (A)", "Ρεύμα φόρτισης (A)")
        LabelRow.DischargeLoad = If(en, "Discharge load (kVA)", "Φορτίο εκφόρτισης (kVA)")
        LabelRow.DeviceRating = If(en, "Protective device", "Μέσο προστασίας")
        LabelRow.Cable = If(en, "Cable", "Καλώδιο")
        LabelRow.FaultContribution = If(en, "Fault contribution (kA)", "Συνεισφορά σε βραχυκύκλωμα (kA)")
        LabelRow.VoltageRise = If(en, "Voltage rise (%)", "Ανύψωση τάσης (%)")
        LabelRow.RiseLimit = If(en, "Rise limit (%)", "Όριο ανύψωσης (%)")

        LabelRow.File_label = main.FILENAME_PATH
        LabelRow.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, True)
        Dim client_label As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            client_label = "Klient: "
        ElseIf en Then
            client_label = "Client: "
        End If
        LabelRow.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine & client_label & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)

        LabelRow.Report_label = reportview.ReportDescription(reportview.EnumReportType.BESSSchedule)

        DATA.Labels.Rows.Add(LabelRow)

        ' Walk every BESS circuit on every board.
        Dim bess_items As New List(Of ElectricalOMCommon.Tree.TreeNode)

        For Each bi As PelmeRa.RootContainer.BoardInfo In dbs
            For Each c As PelmeRa.Primitives.CircuitOM In bi.AllNodes
                Dim el As element = TryCast(c.TreeNode, element)
                ' bess_items is shared across boards, so the same element listed under two boards
                ' gives a single row.
                If el Is Nothing OrElse Not el.IsBESS OrElse bess_items.Contains(el) _
                        OrElse el.SkipReport(main.ProjectData.ExcludeExisting) Then
                    Continue For
                End If

                bess_items.Add(el)
                AddBESSScheduleRow(DATA, el, en)
            Next
        Next

        Return DATA
    End Function

    ''' <summary>
    ''' Fills one BESS row from the element's phases, load, protective device, cable, fault
    ''' contribution and voltage rise. Values are turned into display strings, and "-" is used where
    ''' a value does not apply.
    ''' </summary>
    Private Sub AddBESSScheduleRow(DATA As BESSScheduleDataSet, el As element, en As Boolean)
        Dim Row As BESSScheduleDataSet.BESSRow = DATA.BESS.NewBESSRow

        ' When TotalCircuitLoad is set, the quantity is 1. Otherwise num is clamped to at least 1.
        ' For example, num = 3 gives "Battery x3", while num = 0 or 1 adds no suffix.
        Dim qty As Integer = If(el.TotalCircuitLoad, 1, Math.Max(1, el.num))
        Row.Description = _
            el.DescriptionForSchedules & If(qty > 1, " x" & CStr(qty), "")
        Row.Panel = SPDSchedulePanel(el)

        ' Three-phase circuits take their label from TypeElement's setting. A missing TypeElement
        ' counts as plain three-phase and gives "3Ph".
        If el.type = ElectricalOMCommon.element.cnPh3 Then
            Select Case If(CObj(el.TypeElement) Is Nothing, ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.ThreePhase, el.TypeElement.ThreePhaseSetting)
                Case ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase
                    Row.Phases = "2Ph"
                Case ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.ThreePhase_with_N
                    Row.Phases = "3Ph+N"
                Case Else
                    Row.Phases = "3Ph"
            End Select
        ElseIf el.IsPhPh Then
            ' Phase-to-phase circuits give L1L2 when L1 and L2 are both set, otherwise L2L3 when
            ' L2 and L3 are set. Every other combination falls through to L1L3.
            Row.Phases = If(el.PhPhHasL1 AndAlso el.PhPhHasL2, "L1L2", If(el.PhPhHasL2 AndAlso el.PhPhHasL3, "L2L3", "L1L3"))
        Else
            Dim c As Color = el.Color
            ' Single-phase circuits encode the phase in the element color: Black gives L2, Gray
            ' gives L3, and any other color gives L1.
            Row.Phases = If(c = Color.Black, "L2", If(c = Color.Gray, "L3", "L1"))
        End If

        ' A power factor of zero or below is treated as 1, and values above 1 are capped at 1.
        ' This keeps the division below finite.
        Dim pf As Double = If(el.pf > 0, Math.Min(1, el.pf), 1)
        Dim is2Ph As Boolean = If(CObj(el.TypeElement) Is Nothing, False, el.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase)
        ' Watts divided by pf and by 1000. For example, 4600 W at pf 0.92 gives 5.0, which
        ' AmpsFromKVA then converts using the circuit type, its phase and line voltages, and the
        ' two-phase flag. The result is rounded to 2 places.
        Dim kw As Double = el.getWatts / pf / 1000
        Row.ChargingCurrent = myRound(ElectricalOMCommon.element.AmpsFromKVA(kw, el.type, el.VoltsPhase, el.VoltsThreePhase, is2Ph), 2).ToString

        Row.DischargeLoad = myRound(el.BESSTotalRatingKVA(), 2).ToString

        If el.useCPD AndAlso el.DeviceInSC IsNot Nothing Then
            ' Example: "16A MCB". Only MCB, MCCB and Fuse get the
            ' curve type appended after a space.
            Dim DeviceStr As String = el.DeviceInSC.Rating & "A " & el.DeviceInSC.DeviceFamelyType.ToString
            If el.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.MCB OrElse
                el.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.MCCB OrElse
                el.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                DeviceStr &= " " & el.DeviceInSC.MCBCurveType
            End If
            ' If the element has no protective device or no device in DeviceInSC, the column shows
            ' "-". With curve "C", the example above becomes "16A MCB C".
            Row.DeviceRating = DeviceStr
        Else
            Row.DeviceRating = "-"
        End If

        ' Hidden conductors show "-". Busbars show only the cable symbol, while other cables also
        ' get their short description after a space.
        Row.Cable = If(el.HideConductor, "-", el.CableSymbolization(True) & If(el.IsBusbar, "", " " & el._CableShortDiscription))

        ' Fault contribution and voltage rise are shown only once the element has been calculated.
        ' A non-contributing element shows "-". Otherwise the value is BESSRatingAmps ×
        ' MotorStartingCurrentM / 1000, rounded to 3 places, with the multiplier in brackets. For
        ' example, 200 A with a multiplier of 2 gives "0.4 (x2)".
        If el._CalculatedFlag Then
            Row.FaultContribution = If(el.ContributesToFault,
                myRound(el.BESSRatingAmps() * el.MotorStartingCurrentM / 1000, 3) & " (x" & CStr(el.MotorStartingCurrentM) & ")",
                "-")
            Row.VoltageRise = myRound(el.ExportVoltageRisePer, 2).ToString
        Else
            Dim nc As String = If(en, "No calc.", "-")
            Row.FaultContribution = nc
            Row.VoltageRise = nc
        End If

        ' The limit comes from the active supply. A missing supply or a limit of zero or below
        ' shows "-".
        Dim lim As Double = If(CObj(el.ActiveSupply) IsNot Nothing, el.ActiveSupply.VRiseLimit, 0)
        Row.RiseLimit = If(lim > 0, lim.ToString, "-")

        DATA.BESS.Rows.Add(Row)
    End Sub

    ''' <summary>
    ''' Finds the panel text for a circuit. It climbs through parent junction boxes until it reaches
    ''' a node that is not a junction box, or a junction box with no parent of its own. For example,
    ''' a circuit under junction box JB1 under board DB-1 yields "DB-1".
    ''' </summary>
    Private Function SPDSchedulePanel(el As element) As String
        Dim parent As Tree.TreeNode = el.ParentForSchedules()
        While TypeOf parent Is db AndAlso DirectCast(parent, db).IsJunctionBox AndAlso DirectCast(DirectCast(parent, db), element).ParentForSchedules() IsNot Nothing
            parent = DirectCast(DirectCast(parent, db), element).ParentForSchedules()
        End While

        ' No parent gives an empty string. An element parent, including a db or a top junction
        ' box, gives its schedule description. Any other tree node gives its Text.
        If parent Is Nothing Then Return ""
        If TypeOf parent Is element Then Return DirectCast(parent, element).DescriptionForSchedules

        Return DirectCast(parent, TreeNode).Text
    End Function

    ''' <summary>
    ''' Appends one row to the SPD table. When the settings are Nothing, only the description, the
    ''' panel and a "-" type are written, and the rating columns stay unset.
    ''' </summary>
    Private Sub AddSPDScheduleRow(DATA As SPDScheduleDataSet, s As SPDSettings, description As String, panel As String)
        Dim Row As SPDScheduleDataSet.SPDRow = DATA.SPD.NewSPDRow
        Row.Description = description
        Row.Panel = panel
        If s Is Nothing Then
            Row.SPDType = "-"
        Else
            ' A null type is treated as empty text so the Contains and equality checks below do
            ' not fail. DC devices get " DC" appended to the type and show "-" for connection.
            Dim spdType As String = If(s.Type, "")
            Row.SPDType = spdType & If(s.DC, " DC", "")
            Row.Up = s.Up.ToString
            ' Iimp is shown for any type containing "T1", and In for any type other than exactly
            ' "T1". So "T1+T2" shows both values, "T1" shows only Iimp, and "T2" shows only In.
            Row.Iimp = If(spdType.Contains("T1"), s.Iimp.ToString, "-")
            Row.InRating = If(spdType = "T1", "-", s.Imax.ToString)
            Row.Uc = s.Uc.ToString
            Row.Connection = If(s.DC, "-", If(s.ConnectionType, ""))
            Row.Conductors = s.getConductorDescription(False, False)
        End If
        DATA.SPD.Rows.Add(Row)
    End Sub

End Module
