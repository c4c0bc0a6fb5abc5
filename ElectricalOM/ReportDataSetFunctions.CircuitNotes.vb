Imports ElectricalOMCommon

Partial Module ReportDataSetFunctions

    ''' <summary>
    ''' Builds the notes-and-warnings report data for one board and the elements under it. It
    ''' returns Nothing when neither the board nor any listed element has a note. With no board, it
    ''' returns a dataset holding only the labels row.
    ''' </summary>
    Friend Function GetCircuitNotesReportDataSet(main As main, db As db) As DataSet

        ' Used in the Uo label text and, for a transformer, in the board's description. 230 stands
        ' when no board is given.
        Dim volts_earth As Double = 230
        If Not db Is Nothing Then
            volts_earth = db.VoltsEarth
        End If
        Dim rds As New WarningReportDataSet
        ' Lets rows be added without the dataset's constraints being checked.
        rds.EnforceConstraints = False

        Dim row As WarningReportDataSet.LabelsRow
        ' This flag is inverted: True means no note has been found yet. Any non-empty note or
        ' warning note clears it, and if it is still True at the end the function returns Nothing.
        Dim with_warning As Boolean = True

        row = rds.Labels.NewRow
        If main.getLangReport = main.EnumLangReport.Turkish Then
            row.description_label = "Açıklama"
            row.phase_label = "Faz"
            row.way_label = "Yol"
            row.cable_label = "İletken"
            row.protectivedevices_label = "Koruyucu cihazlar"
            row.ZsCalculated = "Hesaplanmış Zs (Ω)"
            row.IB_label = "En fazla Hesaplanmış Zs (Ω)"
            row.spare_per_label = "Uo - Nominal Faz-Toprak Arası Gerilim: " & volts_earth & "V"
            row.warning = "General Notes"
            row.note = "Notes for Warnings"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            row.description_label = "Opis obwodu"
            row.phase_label = "Faza"
            row.way_label = "Sposób"
            row.cable_label = "Przewodnik"
            row.protectivedevices_label = "Urządzenia ochronne"
            row.ZsCalculated = "Zs obliczone (Ω)"
            row.IB_label = "Maksymalne Zs obliczone (Ω)"
            row.spare_per_label = "Uo - Napięcie linii nominalne względem ziemi: " & volts_earth & "V"
            row.warning = "Uwagi ogólne"
            row.note = "Uwagi dotyczące ostrzeżeń"
        ElseIf lang = "_en" Then
            row.description_label = "Circuit Description"
            row.phase_label = "Phase"
            row.way_label = "Way"
            row.cable_label = "Conductor"
            row.protectivedevices_label = "Protective devices"
            row.ZsCalculated = "Zs Calculated (Ω)"
            row.IB_label = "Max Zs Calculated (Ω)"
            row.spare_per_label = "Uo - Nominal Line Voltage to Earth: " & volts_earth & "V"
            row.warning = "General Notes"
            row.note = "Notes for Warnings"
        Else
            row.description_label = "Περιγραφή κυκλώματος"
            row.phase_label = "Φάση"
            row.way_label = "Θέση"
            row.cable_label = "Αγωγός"
            row.protectivedevices_label = "Μέσα προστασίας"
            row.ZsCalculated = "Υπολογισμένο Zs (Ω)"
            row.IB_label = "Υπολογισμένο Max Zs (Ω)"
            row.spare_per_label = "Uo - Ονομαστική Τάση Φάσης-Γείωσης: " & volts_earth & "V"
            row.warning = "Γενικές σημειώσεις"
            row.note = "Σημειώσεις για προειδοποιήσεις"
        End If
        row.File_label = main.FILENAME_PATH
        row.License_label = ReportLicenseLabel(main.RegulationString, True)
        Dim strclientLabel As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            strclientLabel = "Klient: "
        ElseIf lang = "_en" Then
            strclientLabel = "Client: "
        End If
        row.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbCrLf & strclientLabel & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        row.Report_label = reportview.ReportDescription(reportview.EnumReportType.CircuitNotes)
        If Not db Is Nothing Then
            row.Report_label &= ": " & db.Description
        End If
        rds.Labels.Rows.Add(row)

        ' Without a board there are no notes to test, so the labels-only dataset is returned here
        ' and is never replaced by Nothing.
        If db Is Nothing Then
            Return rds
        End If

        Dim voltsEarth As Double = db.VoltsEarth

        Dim multi_Phase As Boolean = False
        If db.IsTransformerAC Then
            multi_Phase = True
            If db.TransformerCTE Then
                If db.type = 3 Then
                    volts_earth = Math.Round(db.TransformerVoltsPhase, 2)
                Else
                    volts_earth = Math.Round(db.TransformerVoltsPhase / 2)
                End If
            Else
                volts_earth = db.TxVoltsPhaseEffective
            End If
        End If

        Dim dbrow As WarningReportDataSet.DBRow = rds.DB.NewDBRow
        dbrow.key = db.Key
        If db.error_message.Length > 0 Then
            dbrow.status = "Fail"
        Else
            dbrow.status = "OK"
        End If
        ' Checked after the error test, so an inactive board shows OFF even when it has an error
        ' message.
        If Not db.IsActive Then
            dbrow.status = "OFF"
        End If

        dbrow.description = db.Description


        If Not db.ParentForSchedules Is Nothing AndAlso db.ParentForSchedules.Name.StartsWith("Supply") Then
            dbrow.supply_from = db.ParentForSchedules.Text
        ElseIf Not db.ParentForSchedules Is Nothing AndAlso db.ParentForSchedules.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SUB_DISTRIBUTION_BOARD Then
            dbrow.supply_from = CType(db.ParentForSchedules(), db).Description
        End If
        Dim supplyFrom As String
        supplyFrom = SplitPhaseSupplyFrom(db, main)
        ' A split-phase supply description, when there is one, replaces the parent-based text set
        ' above.
        If supplyFrom IsNot Nothing Then
            dbrow.supply_from = supplyFrom
        End If

        dbrow.description = db.Description
        If multi_Phase Then
            dbrow.description &= vbCrLf & "Uo: " & volts_earth & "V"

        End If

        ' The cable ID is appended only for the two cable-ID display schemes and only when it is
        ' non-empty.
        dbrow.cable = db.CableSymbolization & vbCrLf & db.CableShortDiscription & If((db.CableDisplayShceme = element.EnumCableDisplayShceme.CableID OrElse db.CableDisplayShceme = element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso db.CableID IsNot Nothing AndAlso db.CableID.Length > 0, vbCrLf & db.CableID, "")
        If Not main.ProjectData.ExcludeLengthFromSchedules Then
            If main.getLangReport = main.EnumLangReport.Turkish Then
                dbrow.cable &= vbCrLf & "Uzunluk: " & element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
            ElseIf main.getLangReport = main.EnumLangReport.Polish Then
                dbrow.cable &= vbCrLf & "Długość: " & element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
            ElseIf lang = "_en" Then
                dbrow.cable &= vbCrLf & "Length: " & element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
            Else
                dbrow.cable &= vbCrLf & "Μήκος: " & element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
            End If
        End If

        dbrow.warning = ""
        dbrow.note = ""

        dbrow.warning = db.Notes
        dbrow.note = db.WarningNote
        If (dbrow.warning IsNot Nothing AndAlso dbrow.warning.Length > 0) OrElse
                        (dbrow.note IsNot Nothing AndAlso dbrow.note.Length > 0) Then
            with_warning = False
        End If

        ' A hidden conductor shows "-" in every technical column, so no earth-fault figures appear
        ' for it.
        If db.HideConductor Then
            dbrow.cable = "-"
            dbrow.ProtectiveDevices = "-"
            dbrow.max_t = "-"
            dbrow.factors_l1 = "-"
            dbrow.factors_l3 = "-"
            dbrow.load_l1 = "-"
            dbrow.load_l3 = "-"
            dbrow.spare_per = "-"
        Else

            dbrow.ProtectiveDevices = db.getProtectionDescriptionAll(False, True)

            ' Earth-fault columns are filled only above the board's minimum earth voltage and not
            ' for tails. Otherwise they are left unset.
            If db.VoltsEarth > db.MinVoltsForEarth() AndAlso Not db.IsTails Then
                dbrow.max_t = db.t
                dbrow.factors_l1 = myRound(db.ZsOnEarthFault, 2)
                ' The second column is 80% of the first. For example, Zs 1.25 Ω gives 1.00.
                dbrow.factors_l3 = myRound(db.ZsOnEarthFault * 0.8, 2)
                dbrow.load_l1 = myRound(db.max_zs_for_report, 2)
                dbrow.load_l3 = myRound(db.max_zs_for_report * 0.8, 2)
                dbrow.spare_per = db.SpareLoadPercentage & "%"
            End If
        End If
        rds.DB.Rows.Add(dbrow)

        Dim way As Double = 0
        Dim ele_list As New List(Of Tree.TreeNode)
        db.SetNodes(db, ele_list, True)
        For Each node In ele_list

            If TypeOf node Is element Then

                Dim eleEx As element = CType(node, element)
                ' Elements that SkipReport excludes take no part in the way count or the report.
                If eleEx.SkipReport(main.ProjectData.ExcludeExisting) Then Continue For

                If Not main.getWarning(node) Is Nothing Then

                    Dim row1 As WarningReportDataSet.ELEMENTRow = CType(rds.Tables("ELEMENT"), WarningReportDataSet.ELEMENTDataTable).NewELEMENTRow
                    row1.DBKey = db.Key
                    row1.warning = eleEx.Notes
                    row1.note = eleEx.WarningNote
                    ' An element with a warning but no note text adds no row and leaves
                    ' with_warning unchanged.
                    If (row1.warning IsNot Nothing AndAlso row1.warning.Length > 0) OrElse
                        (row1.note IsNot Nothing AndAlso row1.note.Length > 0) Then
                        with_warning = False
                        If eleEx.error_message.Length > 0 Then
                            row1.status = "Fail"
                        Else
                            row1.status = "OK"
                        End If
                        If Not eleEx.IsActive Then
                            row1.status = "OFF"
                        End If

                        ' Direct children get a running way count. Deeper nodes take their way
                        ' number from getElementWayNoForSchedules.
                        If db.Nodes.Contains(node) Then
                            If db.isSwitchboard Then
                                ' A switchboard counts one way per element, unless
                                ' SwitchBoardWaysASDB is set and kind is "0".
                                If Not GlobalData.SwitchBoardWaysASDB OrElse db.kind <> "0" Then
                                    way += 1
                                    row1.way = Math.Ceiling(way - 0.1)
                                    GoTo continueTaxe
                                End If
                            End If

                            ' A single-phase element on a three-phase board adds 1/3 of a way.
                            ' Subtracting 0.1 before Ceiling absorbs floating-point error. For
                            ' example, 1/3 added three times may come out just above 1, and
                            ' Ceiling would then give 2.
                            way += eleEx.type / db.type
                            row1.way = Math.Ceiling(way - 0.1)


                            If eleEx.type = 3 Then
                                ' A three-phase element snaps the counter to a whole way, so the
                                ' next element starts a fresh way.
                                way = Math.Ceiling(way - 0.1)
                            ElseIf db.type = 3 AndAlso eleEx.Index > 0 AndAlso eleEx.Parent IsNot Nothing Then
                                ' The previous sibling must be an element, or CType throws
                                ' InvalidCastException.
                                Dim eleBefore As element = CType(eleEx.Parent.Nodes(eleEx.Index - 1), element)
                                If eleBefore.type = 1 AndAlso IncreaseNextWayCheck(eleBefore, eleEx, Math.Ceiling(way - 0.1)) Then
                                    ' Moves the counter to 1/3 into the next way. For example,
                                    ' Ceiling 2 gives 2.333, so the next single-phase element
                                    ' reaches 2.667 and shows way 3.
                                    way = Math.Ceiling(way - 0.1) + 1 - 2 / 3
                                    row1.way += 1
                                End If
                            End If

                        Else
                            row1.way = element.getElementWayNoForSchedules(eleEx, Nothing, False)
                        End If
continueTaxe:
                        row1.way = eleEx.WaysPosition
                        row1.Description = eleEx.Text
                        row1.Cable = eleEx.CableSymbolization & vbCrLf & eleEx.CableShortDiscription & If((eleEx.CableDisplayShceme = element.EnumCableDisplayShceme.CableID OrElse eleEx.CableDisplayShceme = element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso eleEx.CableID IsNot Nothing AndAlso eleEx.CableID.Length > 0, vbCrLf & eleEx.CableID, "")
                        If Not main.ProjectData.ExcludeLengthFromSchedules Then
                            If main.getLangReport = main.EnumLangReport.Turkish Then
                                row1.Cable &= vbCrLf & "Uzunluk: " & element.ReportLengthText(eleEx.length, eleEx.length, False) & eleEx.LengthAllowanceText
                            ElseIf main.getLangReport = main.EnumLangReport.Polish Then
                                row1.Cable &= vbCrLf & "Długość: " & element.ReportLengthText(eleEx.length, eleEx.length, False) & eleEx.LengthAllowanceText
                            ElseIf lang = "_en" Then
                                row1.Cable &= vbCrLf & "Length: " & element.ReportLengthText(eleEx.length, eleEx.length, False) & eleEx.LengthAllowanceText
                            Else
                                row1.Cable &= vbCrLf & "Μήκος: " & element.ReportLengthText(eleEx.length, eleEx.length, False) & eleEx.LengthAllowanceText
                            End If
                        End If
                        row1.ProtectiveDevices = eleEx.getProtectionDescriptionAll(False, True)
                        ' The phase text comes from the element's colour: Sienna is L1, Black is
                        ' L2 and Gray is L3.
                        If eleEx.Color = Drawing.Color.Sienna Then
                            row1.color = main.UserL1Txt
                        ElseIf eleEx.Color = Drawing.Color.Black Then
                            row1.color = main.UserL2Txt
                        ElseIf eleEx.Color = Drawing.Color.Gray Then
                            row1.color = main.UserL3Txt
                        ElseIf eleEx.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SUB_DISTRIBUTION_BOARD Then
                            row1.color = main.UserL1L2L3Txt
                        Else
                            If eleEx.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TWO Then
                                row1.color = eleEx.TwoPhaseType
                            Else
                                row1.color = main.UserL1L2L3Txt
                            End If
                        End If
                        ' DC overrides whatever phase text was chosen above.
                        If eleEx.DC Then
                            row1.color = "DC"
                        End If
                        rds.ELEMENT.Rows.Add(row1)
                    End If
                End If
            End If
        Next

        ' No board or element note was found, so no report is produced.
        If with_warning Then
            Return Nothing
        End If

        Return rds
    End Function
End Module
