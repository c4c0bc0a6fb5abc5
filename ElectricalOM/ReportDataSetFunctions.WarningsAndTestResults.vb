Imports ElectricalOMCommon
Partial Module ReportDataSetFunctions
    ''' <summary>
    ''' Returns the labels-only data set when db is Nothing. Otherwise it returns Nothing unless the
    ''' board or one of its circuits has non-empty warning text.
    ''' </summary>
    Friend Function GetWarningsReportDataSet(ByVal main As main, ByVal db As db) As DataSet
        ' 230 is used only when db is Nothing; it appears in the Uo label text.
        Dim volts_earth As Double = 230
        If db IsNot Nothing Then
            volts_earth = db.VoltsEarth
        End If
        Dim data_set As New WarningReportDataSet
        ' Rows are added without the data set's constraints being checked.
        data_set.EnforceConstraints = False
        Dim there_are_no_warning As Boolean = True
        Dim row_labels As WarningReportDataSet.LabelsRow = data_set.Labels.NewRow

        If main.getLangReport = main.EnumLangReport.Turkish Then

            row_labels.description_label = "Açıklama"
            row_labels.phase_label = "Faz"
            row_labels.way_label = "Yol"
            row_labels.cable_label = "İletken"
            row_labels.protectivedevices_label = "Koruyucu cihazlar"
            row_labels.ZsCalculated = "Hesaplanmış Zs (Ω)"
            row_labels.IB_label = "En fazla Hesaplanmış Zs (Ω)"
            row_labels.spare_per_label = "Uo - Nominal Faz-Toprak Arası Gerilim: " & volts_earth & "V"
            row_labels.warning = "Warnings"
            row_labels.note = "Notes"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then

            row_labels.description_label = "Opis"
            row_labels.phase_label = "Faza"
            row_labels.way_label = "Sposób"
            row_labels.cable_label = "Przewodnik"
            row_labels.protectivedevices_label = "Urządzenia ochronne"
            row_labels.ZsCalculated = "Zs obliczone (Ω)"
            row_labels.IB_label = "Maksymalne Zs obliczone (Ω)"
            row_labels.spare_per_label = "Uo - Napięcie linii nominalne względem ziemi: " & volts_earth & "V"
            row_labels.warning = "Ostrzeżenia"
            row_labels.note = "Uwagi"
        ElseIf lang = "_en" Then

            row_labels.description_label = "Description"
            row_labels.phase_label = "Phase"
            row_labels.way_label = "Way"
            row_labels.cable_label = "Conductor"
            row_labels.protectivedevices_label = "Protective devices"
            row_labels.ZsCalculated = "Zs Calculated (Ω)"
            row_labels.IB_label = "Max Zs Calculated (Ω)"
            row_labels.spare_per_label = "Uo - Nominal Line Voltage to Earth: " & volts_earth & "V"
            row_labels.warning = "Warnings"
            row_labels.note = "Notes"
        Else

            row_labels.description_label = "Περιγραφή"
            row_labels.phase_label = "Φάση"
            row_labels.way_label = "Θέση"
            row_labels.cable_label = "Αγωγός"
            row_labels.protectivedevices_label = "Μέσα προστασίας"
            row_labels.ZsCalculated = "Υπολογισμένο Zs (Ω)"
            row_labels.IB_label = "Υπολογισμένο Max Zs (Ω)"
            row_labels.spare_per_label = "Uo - Ονομαστική Τάση Φάσης-Γείωσης: " & volts_earth & "V"
            row_labels.warning = "Προειδοποιήσεις"
            row_labels.note = "Σημειώσεις"
        End If
        row_labels.File_label = main.FILENAME_PATH
        row_labels.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, True)

        ' The Greek label is used unless the report is Polish or lang is "_en".
        Dim client_label As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            client_label = "Klient: "
        ElseIf lang = "_en" Then
            client_label = "Client: "
        End If
        row_labels.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine & client_label & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)

        row_labels.Report_label = reportview.ReportDescription(reportview.EnumReportType.Warnings)
        If db IsNot Nothing Then
            row_labels.Report_label &= ": " & db.Description
        End If
        data_set.Labels.Rows.Add(row_labels)

        ' This happens before any warning check, so a missing board still yields a report with
        ' labels only.
        If db Is Nothing Then Return data_set


        '''''''''''TRANSFORMER 
        Dim isTranformer As Boolean = False
        If db.IsTransformer Then
            isTranformer = True
            If db.TransformerCTE Then
                ' For type 3 the phase voltage is kept to 2 decimals. Otherwise it is halved and
                ' rounded to whole volts, so 240 becomes 120.
                If db.type = 3 Then
                    volts_earth = Math.Round(db.TransformerVoltsPhase, 2)
                Else
                    volts_earth = Math.Round(db.TransformerVoltsPhase / 2)
                End If
            Else
                volts_earth = db.TxVoltsPhaseEffective
            End If
        End If
        '''''''''''TRANSFORMER

        Dim row_db As WarningReportDataSet.DBRow = data_set.DB.NewDBRow
        row_db.key = db.Key

        If db.error_message.Length > 0 Then
            row_db.status = "Fail"
        Else
            row_db.status = "OK"
        End If
        ' OFF is checked last, so an inactive board shows OFF even when it has errors.
        If Not db.IsActive Then
            row_db.status = "OFF"
        End If

        row_db.description = db.Description

        If Not db.ParentForSchedules Is Nothing AndAlso db.ParentForSchedules.Name.StartsWith("Supply") Then
            row_db.supply_from = db.ParentForSchedules.Text
        ElseIf Not db.ParentForSchedules Is Nothing AndAlso db.ParentForSchedules.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.MCB Then
            row_db.supply_from = DirectCast(db.ParentForSchedules, db).Description
        End If
        ' A split-phase source, when found, replaces the supply set just above.
        Dim supply_from As String = SplitPhaseSupplyFrom(db, main)
        If supply_from IsNot Nothing Then
            row_db.supply_from = supply_from
        End If
        row_db.description = db.Description

        If isTranformer Then
            row_db.description &= vbNewLine & "Uo: " & volts_earth & "V"
        End If

        row_db.cable = db.CableSymbolization(False) & vbNewLine & db.CableShortDiscription
        ' The cable ID is added only for the cable-ID display schemes, and only when it is
        ' non-empty.
        If (db.CableDisplayShceme = element.EnumCableDisplayShceme.CableID OrElse db.CableDisplayShceme = element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso db.CableID IsNot Nothing AndAlso db.CableID.Length > 0 Then
            row_db.cable &= vbNewLine & db.CableID
        End If

        If main.ProjectData.ExcludeLengthFromSchedules = False Then
            If main.getLangReport = main.EnumLangReport.Turkish Then
                row_db.cable &= vbNewLine & "Uzunluk: " & db.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
            ElseIf main.getLangReport = main.EnumLangReport.Polish Then
                row_db.cable &= vbNewLine & "Długość: " & db.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
            ElseIf lang = "_en" Then
                row_db.cable &= vbNewLine & "Length: " & db.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
            Else
                row_db.cable &= vbNewLine & "Μήκος: " & db.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
            End If
        End If

        row_db.warning = ""
        row_db.note = ""
        If main.getWarning(db) IsNot Nothing Then
            row_db.warning = getWarnings(db, main)
            row_db.note = db.WarningNote
            ' The warning flag is cleared only by non-empty text, not by the mere presence of a
            ' warning entry.
            If row_db.warning IsNot Nothing AndAlso row_db.warning.Length > 0 Then
                there_are_no_warning = False
            End If
        End If

        ' Hidden conductors replace the cable text built above with "-".
        If db.HideConductor = True Then
            row_db.cable = "-"
            row_db.ProtectiveDevices = "-"
            row_db.max_t = "-"
            row_db.factors_l1 = "-"
            row_db.factors_l3 = "-"
            row_db.load_l1 = "-"
            row_db.load_l3 = "-"
            row_db.spare_per = "-"
        Else
            row_db.ProtectiveDevices = db.getProtectionDescriptionAll(False, True)
            ' Earth-fault columns are filled only above the minimum earth voltage and for
            ' non-tails boards. Otherwise they stay unset, which EnforceConstraints = False
            ' allows.
            If db.VoltsEarth > db.MinVoltsForEarth AndAlso db.IsTails = False Then
                row_db.max_t = db.t
                row_db.factors_l1 = myRound(db.ZsOnEarthFault, 2)
                ' The second column is 0.8 times the first. For a Zs of 1.25 it shows 1.25 and
                ' 1.00.
                row_db.factors_l3 = myRound(db.ZsOnEarthFault * 0.8, 2)
                row_db.load_l1 = myRound(db.max_zs_for_report, 2)
                row_db.load_l3 = myRound(db.max_zs_for_report * 0.8, 2)
                row_db.spare_per = db.SpareLoadPercentage & "%"
            End If
        End If

        data_set.DB.Rows.Add(row_db)

        '''''''''''''Element
        Dim way As Double = 0
        Dim children_list As New List(Of ElectricalOMCommon.Tree.TreeNode)
        db.SetNodes(db, children_list, True, Nothing)

        For Each child As Tree.TreeNode In children_list
            If TypeOf child Is element Then

                Dim Xelement As element = child
                ' Skipped circuits and circuits without warnings get no row.
                If Xelement.SkipReport(main.ProjectData.ExcludeExisting) Then Continue For
                If main.getWarning(child) Is Nothing Then Continue For
                Dim row_element As WarningReportDataSet.ELEMENTRow = data_set.Tables("ELEMENT").NewRow
                row_element.DBKey = db.Key
                row_element.note = Xelement.WarningNote
                row_element.warning = getWarnings(Xelement, main)

                ' The row was created but is never added when the warning text is empty.
                If row_element.warning Is Nothing OrElse row_element.warning.Length = 0 Then Continue For
                there_are_no_warning = False

                If Xelement.error_message.Length > 0 Then
                    row_element.status = "Fail"
                Else
                    row_element.status = "OK"
                End If
                If Not Xelement.IsActive Then
                    row_element.status = "OFF"
                End If


                ' Only direct children of the board advance the running way counter; deeper
                ' circuits take their number from getElementWayNoForSchedules.
                If (DirectCast(db, Tree.TreeNode)).Nodes.Contains(child) Then
                    If db.isSwitchboard Then
                        ' On a switchboard each circuit takes one whole way, unless
                        ' SwitchBoardWaysASDB is set and kind is "0"; then it is counted like a
                        ' normal board.
                        If (GlobalData.SwitchBoardWaysASDB = False OrElse db.kind <> "0") Then
                            way += 1
                            row_element.way = Math.Ceiling(way - 0.1)
                            GoTo SetWaysPosition
                        End If


                    End If
                    ' A circuit uses type/db.type of a way. On a three-phase board a single-phase
                    ' circuit adds 1/3, so three of them share one way.
                    way += Xelement.type / db.type

                    ' The 0.1 taken off keeps small float excess from pushing the way up. After
                    ' three single-phase circuits way is 1 and Ceiling(0.9) is 1. A fourth gives
                    ' 4/3 and Ceiling(1.233) is 2.
                    row_element.way = Math.Ceiling(way - 0.1)
                    If Xelement.type = 3 Then
                        ' After a three-phase circuit the counter is rounded up to a whole way, so
                        ' the next circuit starts on a fresh way.
                        way = Math.Ceiling(way - 0.1)
                    ElseIf db.type = 3 AndAlso child.Index > 0 AndAlso child.Parent IsNot Nothing Then
                        Dim previous_child As element = child.Parent.Nodes.Item(child.Index - 1)
                        If previous_child.type = 1 AndAlso IncreaseNextWayCheck(previous_child, child, Math.Ceiling(way - 0.1)) Then
                            ' With ceiling C the counter becomes C + 1/3. For C = 2 it is 2.333,
                            ' so this circuit sits on way 3 with one third of it used.
                            way = Math.Ceiling(way - 0.1) + 1 - 2 / 3
                            row_element.way += 1
                        End If
                    End If
                Else
                    row_element.way = element.getElementWayNoForSchedules(child, Nothing, False)
                End If
SetWaysPosition:
                ' Whichever branch ran above, the printed way is WaysPosition. The branches above
                ' only move the running counter.
                row_element.way = Xelement.WaysPosition
                row_element.Description = child.Text
                row_element.Cable = Xelement.CableSymbolization(False) & vbNewLine & Xelement.CableShortDiscription
                If (db.CableDisplayShceme = element.EnumCableDisplayShceme.CableID OrElse db.CableDisplayShceme = element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso db.CableID IsNot Nothing AndAlso db.CableID.Length > 0 Then
                    row_element.cable &= vbNewLine & db.CableID
                End If
                If main.ProjectData.ExcludeLengthFromSchedules = False Then
                    If main.getLangReport = main.EnumLangReport.Turkish Then
                        row_element.Cable &= vbNewLine & "Uzunluk: " & Xelement.ReportLengthText(Xelement.length, Xelement.length, False) & Xelement.LengthAllowanceText
                    ElseIf main.getLangReport = main.EnumLangReport.Polish Then
                        row_element.Cable &= vbNewLine & "Długość: " & Xelement.ReportLengthText(Xelement.length, Xelement.length, False) & Xelement.LengthAllowanceText
                    ElseIf lang = "_en" Then
                        row_element.Cable &= vbNewLine & "Length: " & Xelement.ReportLengthText(Xelement.length, Xelement.length, False) & Xelement.LengthAllowanceText
                    Else
                        row_element.Cable &= vbNewLine & "Μήκος: " & Xelement.ReportLengthText(Xelement.length, Xelement.length, False) & Xelement.LengthAllowanceText
                    End If
                End If
                row_element.ProtectiveDevices = Xelement.getProtectionDescriptionAll(False, True)

                ' Sienna, Black and Gray map to the user's L1, L2 and L3 names in that order.
                If Xelement.Color = Drawing.Color.Sienna Then
                    row_element.color = main.UserL1Txt
                ElseIf Xelement.Color = Drawing.Color.Black Then
                    row_element.color = main.UserL2Txt
                ElseIf Xelement.Color = Drawing.Color.Gray Then
                    row_element.color = main.UserL3Txt
                ElseIf Xelement.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.MCB Then
                    row_element.color = main.UserL1L2L3Txt
                ElseIf Xelement.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Two Then
                    row_element.color = Xelement.TwoPhaseType
                Else
                    row_element.color = main.UserL1L2L3Txt
                End If
                ' DC is checked last and overrides any phase name.
                If DirectCast(Xelement, element).DC Then
                    row_element.color = "DC"
                End If

                data_set.ELEMENT.Rows.Add(row_element)

            End If
        Next


        ' All rows built above are discarded when nothing had warning text.
        If there_are_no_warning Then Return Nothing
        Return data_set
    End Function


    ''' <summary>
    ''' Returns Nothing when the node has no warning entry. The node must be an element, since it is
    ''' cast without a check.
    ''' </summary>
    Public Function getWarnings(ByVal note As Tree.TreeNode, ByVal _main As main) As String
        Dim warnings As String = ""

        If _main.getWarning(note) IsNot Nothing Then
            Dim warning As Hashtable = _main.getWarning(note)
            Dim dic As New Dictionary(Of String, List(Of String))
            ' "type" and "commendation" are parallel lists read by the same index.
            For i As Integer = 0 To warning.Item("type").Count - 1

                Dim did_startWith As String = "There are errors in '" & CType(note, element).Description & "'. Please edit the circuit" & vbNewLine
                ' Boards are matched by their description with parent, other circuits by plain
                ' description.
                If note.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                    did_startWith = "There are errors in '" & CType(note, element).GetDescriptionWithParent(False) & "'. Please edit the circuit" & vbNewLine
                End If
                If warning.Item("commendation")(i).StartsWith(did_startWith) Then
                    ' Only one message per node may start with the error prefix. A second one
                    ' makes Dictionary.Add throw ArgumentException.
                    dic.Add("Critical errors", New List(Of String))
                    ' The prefix is removed, so only the error text follows the "Critical errors:"
                    ' heading.
                    dic.Item("Critical errors").Insert(0, warning.Item("commendation")(i).ToString.Replace(did_startWith, ""))
                Else
                    If Not dic.ContainsKey(warning.Item("type")(i)) Then dic.Add(warning.Item("type")(i), New List(Of String))
                    dic.Item(warning.Item("type")(i)).Add(warning.Item("commendation")(i))
                End If
            Next i

            For Each type As String In dic.Keys
                If type = "Critical errors" Then
                    warnings = warnings & type & ":" & vbNewLine
                    warnings = warnings & dic.Item(type).Item(0) & vbNewLine
                Else
                    ' Gives headings such as "Critical warnings:" followed by "1) ..." and "2)
                    ' ...", numbered from 1 within each type.
                    If type = "Critical" Then
                        warnings = warnings & type & " warnings:" & vbNewLine
                    Else
                        warnings = warnings & type & ":" & vbNewLine
                    End If
                    Dim val As Integer = 1
                    For Each commandation As String In dic.Item(type)
                        warnings = warnings & val & ") "
                        warnings = warnings & commandation & vbNewLine
                        val += 1
                    Next
                End If
            Next

            Return warnings

        End If
    End Function

    ''' <summary>
    ''' db must not be Nothing, because SetNodes is called on it at once.
    ''' </summary>
    Friend Function GetMobileEOMTestResultsReportDataSet(ByVal main As main, ByVal db As db) As DataSet
        Dim data_set As New MobileEOMTestResultsDataset
        data_set.EnforceConstraints = False
        Dim children_list As New List(Of ElectricalOMCommon.Tree.TreeNode)
        db.SetNodes(db, children_list, True, Nothing)
        ' The board's own tests are listed first only when it is fed straight from a supply.
        If TypeOf db.ParentForSchedules Is ElectricalOMCommon.supply Then
            children_list.Insert(0, db)
        End If

        Dim row As MobileEOMTestResultsDataset.DBRow = data_set.DB.NewDBRow
        row.key = db.Key
        row.Description = db.Description
        data_set.DB.Rows.Add(row)

        For Each child As Tree.TreeNode In children_list
            ' Spare circuits never produce test rows.
            If TypeOf child Is element AndAlso TypeOf child Is spare = False Then

                Dim Xelement As element = child
                If Xelement.MobileEOM_Test IsNot Nothing Then
                    ' One test row is added per stored test, all keyed to this board even for
                    ' nested circuits.
                    For Each DBRow As DBRow In Xelement.MobileEOM_Test
                        Dim testrow As MobileEOMTestResultsDataset.TestResultRow = data_set.TestResult.NewTestResultRow
                        testrow.DB_key = db.Key
                        testrow.Description = Xelement.Description
                        testrow.Created = DBRow.DateCreatedMobileEOM
                        testrow.Modified = DBRow.DateModifiedMobileEOM

                        testrow.ring_r1 = DBRow.RingR1
                        testrow.ring_r2 = DBRow.RingR2
                        testrow.ring_rn = DBRow.RingRN
                        testrow.R1_R2 = DBRow.ALL_R1R2
                        testrow.R2 = DBRow.ALL_R2

                        testrow.LL = DBRow.MOhms_LL
                        testrow.LE = DBRow.MOhms_LE
                        testrow.Polarity = DBRow.Polarity

                        testrow.Zs = DBRow.Zs
                        testrow.RCD_1IDN = DBRow.RCD_t_IDn
                        testrow.RCD_5IDN = DBRow.RCD_t_5IDn
                        testrow.RCD_TEST = DBRow.RCD_test
                        testrow.AFDD_TEST = DBRow.AFDD

                        data_set.TestResult.Rows.Add(testrow)
                    Next

                End If
            End If
        Next

        Return data_set
    End Function

End Module
