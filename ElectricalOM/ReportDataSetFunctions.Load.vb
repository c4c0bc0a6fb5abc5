' Builds the typed VoltageDropDataSet that the voltage drop report binds to, for one db and what
' it feeds. It fills one header row, one row of localised column labels, and one DB row with the
' db's own figures and three per-phase bar images, then adds one ELEMENT row for each of its nodes
' and parallel supplies. Every bar image and the legend image share one scale of 11 divisions
' across 240 pixels, so bars and legend line up. The legend image is written last into the labels
' row, which has already been added to its table. The caller receives Nothing instead of a dataset
' when nothing would be shown for a hidden or excluded db.
Imports ElectricalOMCommon
Partial Module ReportDataSetFunctions
    ''' <summary>
    ''' Reads project details and menu options from main and all electrical figures from db and its
    ''' nodes, and only creates new rows. Language checks run in the same order in every block:
    ''' Turkish, then Polish, then the lang test. Where a block has no Else branch, any other
    ''' language leaves those fields unset.
    ''' </summary>
    Friend Function GetVoltageDropReportDataSet(ByVal main As main, ByVal db As db) As DataSet
        Dim VoltageDropDataSet1 As New VoltageDropDataSet
        ' With constraint checking off, rows whose columns are left unset, or whose related rows
        ' are not yet in place, are not rejected while the tables are filled.
        VoltageDropDataSet1.EnforceConstraints = False
        'Adding top info
        Dim row0 = VoltageDropDataSet1.TopFrame.NewTopFrameRow
        ' There is no Else branch here, so for any language not matched these four header captions
        ' stay empty.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            row0.Label_Date = "Tarih"
            row0.Label_Office = "Şirket"
            row0.Label_Engineer = "Tasarımcı"
            row0.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            row0.Label_Date = "Data"
            row0.Label_Office = "Firma"
            row0.Label_Engineer = "Projektant"
            row0.Label_Scenario = "Scenariusz"
        ElseIf lang = "_en" Then
            row0.Label_Date = "Date"
            row0.Label_Office = "Company"
            row0.Label_Engineer = "Designer"
            row0.Label_Scenario = "Scenario"
        End If
        ' The title combines the report type's description with the db's description, and the same
        ' text is shown on the wait form.
        row0.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.VoltageDropCalculations).ToString & " report : " & db.Description
        ' The logo image is converted to a byte array so that the report can embed it from a data
        ' column.
        row0.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        row0.Office = main.Options.ProjectInfoControl1.getFirmOffice
        row0.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        row0.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        row0.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        ' ToShortDateString formats the date with the current culture's short date pattern, not
        ' with the report language.
        row0._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString()
        row0.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        VoltageDropDataSet1.TopFrame.Rows.Add(row0)
        If Not db Is Nothing Then SetWaitFormText(reportview.ReportDescription(reportview.EnumReportType.VoltageDropCalculations).ToString & vbCrLf & db.Description)
        'Adding labels
        Dim row = CType(VoltageDropDataSet1.Labels.NewRow(), VoltageDropDataSet.LabelsRow)
        If main.getLangReport = main.EnumLangReport.Turkish Then
            row.description_label = "Açıklama"
            row.phase_label = "Faz"
            row.way_label = "Yol"
            row.cable_label = "İletken"
            row.vd_circuit_label = "Devre"
            row.vd_supply_label = "Besleme"
            row.vd_total_label = "Toplam"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            row.description_label = "Opis"
            row.phase_label = "Faza"
            row.way_label = "Droga"
            row.cable_label = "Przewód"
            row.vd_circuit_label = "Obwód"
            row.vd_supply_label = "Zasilanie"
            row.vd_total_label = "Całkowita"
        ElseIf lang = "_en" Then
            row.description_label = "Description"
            row.phase_label = "Phase"
            row.way_label = "Way"
            row.cable_label = "Conductor"
            row.vd_circuit_label = "Circuit"
            row.vd_supply_label = "Supply"
            row.vd_total_label = "Total"
        Else
            row.description_label = "Περιγραφή"
            row.phase_label = "Φάση"
            row.way_label = "Θέση"
            row.cable_label = "Aγωγός"
            row.vd_circuit_label = "Κυκλώμα"
            row.vd_supply_label = "Παροχή"
            row.vd_total_label = "Σύνολο"
        End If
        ' The file path and licence text are carried on the labels row so that each report page
        ' can print them.
        row.File_label = main.FILENAME_PATH
        row.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, True)

        ' This prefix is the default for any language not matched below. Polish and the lang test
        ' replace it.
        Dim client As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            client = "Klient: "
        ElseIf lang = "_en" Then
            client = "Client: "
        End If
        ' The project title and client details go on two lines of one field, separated by vbCrLf.
        row.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbCrLf & client & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        row.Report_label = reportview.ReportDescription(reportview.EnumReportType.VoltageDropCalculations).ToString & ": " & db.Description
        VoltageDropDataSet1.Labels.Rows.Add(row)


        ' The single summary row for the db itself. Its key is what later ELEMENT rows point back
        ' to through DBKey.
        Dim newDBRow = VoltageDropDataSet1.DB.NewDBRow
        newDBRow.key = db.Key
        Dim vph As String = db.VoltsPhase
        If db.IsTransformer OrElse db.IsRectifier Then
            vph &= "/" & db.TxVoltsPhaseEffective
            If db.IsRectifier Then
                vph = db.VoltsThreePhase & "/" & db.TxVoltsPhaseEffective
            ElseIf db.type = TypeEnum.ThreePhase Then
                vph = db.VoltsThreePhase & "/" & get3PhVoltsFrom1Ph(db.TxVoltsPhaseEffective, If(db._TransformerConnectionEffective = supply.EnumSupplyConnection.Star, 1, 0))
            End If
        ElseIf db.type = TypeEnum.ThreePhase Then
            If db.PhaseType = db.EnumPhaseType.three Then
                vph = db.VoltsThreePhase
            Else
                vph = db.VoltsThreePhase & "/" & db.VoltsPhase
            End If
        End If
        ' The voltage drop caption sits on the DB row instead of the labels row. It follows the
        ' same language order, with an Else fallback.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            newDBRow.VoltageDropLabel = "Gerilim düşümü (%)"

        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            newDBRow.VoltageDropLabel = "Spadek napięcia (%)"

        ElseIf lang = "_en" Then
            newDBRow.VoltageDropLabel = "Voltage drop (%)"

        Else
            newDBRow.VoltageDropLabel = "Πτώση τάσης (%)"
        End If
        newDBRow.description = db.Description
        ' A "From:" line names where the db is fed from. For a Circuits parent it is the tree
        ' node's text, and for an Element parent it is that db's description.
        If Not db.ParentForSchedules Is Nothing Then
            If db.ParentForSchedules.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Circuits Then
                newDBRow.description &= vbCrLf & "From: " & CType(db.ParentForSchedules, Tree.TreeNode).Text
            ElseIf db.ParentForSchedules.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Then
                newDBRow.description &= vbCrLf & "From: " & CType(db.ParentForSchedules, db).Description
            End If
        End If
        ' The phase caption defaults to the L1 text. The colour test below narrows it to one
        ' phase, or fills all three captions.
        newDBRow.color = main.UserL1Txt
        newDBRow.color_l2 = ""
        newDBRow.color_l3 = ""

        ' Sienna, Black and Gray stand for phases L1, L2 and L3. For example, a Black db reports
        ' only the UserL2Txt caption. Any other colour is treated as spanning all three phases, so
        ' all three captions are filled.
        If db.Color = Drawing.Color.Sienna Then
            newDBRow.color = main.UserL1Txt
        ElseIf db.Color = Drawing.Color.Black Then
            newDBRow.color = main.UserL2Txt
        ElseIf db.Color = Drawing.Color.Gray Then
            newDBRow.color = main.UserL3Txt
        Else
            newDBRow.color = main.UserL1Txt
            newDBRow.color_l2 = main.UserL2Txt
            newDBRow.color_l3 = main.UserL3Txt
        End If

        ' A DC db replaces every phase caption with "DC", whatever its colour.
        If db.DC Then
            newDBRow.color = "DC"
            newDBRow.color_l2 = "DC"
            newDBRow.color_l3 = "DC"
        End If

        ' If the parent tree node's Name starts with "Supply", its displayed Text is used. If the
        ' parent is an Element, its db description is used instead.
        If Not db.ParentForSchedules Is Nothing AndAlso CType(db.ParentForSchedules, Tree.TreeNode).Name.StartsWith("Supply") Then
            newDBRow.supply_from = CType(db.ParentForSchedules, Tree.TreeNode).Text
        ElseIf Not db.ParentForSchedules Is Nothing AndAlso db.ParentForSchedules.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Then
            newDBRow.supply_from = CType(db.ParentForSchedules, db).Description
        End If
        ' A non-Nothing result from SplitPhaseSupplyFrom takes priority over the value set just
        ' above.
        Dim supplyFrom As String = SplitPhaseSupplyFrom(db, main)
        If Not supplyFrom Is Nothing Then newDBRow.supply_from = supplyFrom
        newDBRow.description = db.Description
        If Not db.ParentForSchedules Is Nothing Then
            If db.ParentForSchedules.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Circuits Then
                newDBRow.description &= vbCrLf & "From: " & CType(db.ParentForSchedules, Tree.TreeNode).Text
            ElseIf db.ParentForSchedules.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Then
                newDBRow.description &= vbCrLf & "From: " & CType(db.ParentForSchedules, db).Description
            End If
        End If
        ' The cable text is the length plus its allowance text and symbolisation, then the short
        ' description on a new line. A third line with the cable ID is added only when the display
        ' scheme includes the ID and the ID is not empty.
        newDBRow.Cable = element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText & ", " & db.CableSymbolization(True) & vbCrLf &
                 db.CableShortDiscription & If((db.CableDisplayShceme = element.EnumCableDisplayShceme.CableIDAndMankup OrElse db.CableDisplayShceme = element.EnumCableDisplayShceme.CableID) AndAlso (Not db.CableID Is Nothing AndAlso db.CableID.Length > 0), vbCrLf & db.CableID, "")
        ' The impedance magnitude is computed from the report resistance and reactance as sqrt(R²
        ' + X²). For example, R1 = 0.3 and X1 = 0.4 give Z1 = 0.5, rounded to 2 decimals.
        newDBRow.Z1 = Math.Round(Math.Sqrt(db.R1_REPORT * db.R1_REPORT + db.X1_REPORT * db.X1_REPORT), 2)
        newDBRow.R1 = Math.Round(db.R1_REPORT, 2)
        newDBRow.X1 = Math.Round(db.X1_REPORT, 2)
        newDBRow.X1 = db.getVoltsStringReport
        ' A single-phase db fills only the single set of current, power factor and drop columns,
        ' with pf kept to 4 decimals. Other db types fill separate L1, L2 and L3 columns, rounded
        ' to 2 decimals.
        If db.type = TypeEnum.SinglePhase Then
            newDBRow.pf = Math.Round(db.PF_REPORT, 4)
            newDBRow.Ib = db.IB_REPORT
            newDBRow.vd_total = db.VD_TOTAL_REPORT
            newDBRow.vd_circuit = db.VD_CIRCUIT_REPORT
            newDBRow.vd_supply = db.VD_SUPPLY_REPORT
        Else
            newDBRow.pf = myRound(db.PF_L1, 2)
            ' When this main menu option is checked and the db has a positive Inn, the reported
            ' current for all three phases comes from getInnEffective instead of the calculated
            ' per-phase load currents.
            If main.ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem.Checked AndAlso db.Inn > 0 Then
                newDBRow.Ib = db.getInnEffective(db.Inn, db, db.VoltageStepForFaultLevel, Nothing)
                newDBRow.ib_l2 = newDBRow.Ib
                newDBRow.ib_l3 = newDBRow.Ib
            Else
                newDBRow.Ib = myRound(db.IB_L1, 2)
                newDBRow.ib_l2 = myRound(db.IB_L2, 2)
                newDBRow.ib_l3 = myRound(db.IB_L3, 2)
            End If
            newDBRow.pf_l2 = myRound(db.PF_L2, 2)
            newDBRow.pf_l3 = myRound(db.PF_L3, 2)
            ' The L1 columns reuse the unsuffixed vd_* fields. L2 and L3 have their own suffixed
            ' fields.
            newDBRow.vd_total = db.VD_L1_TOTAL_REPORT
            newDBRow.vd_circuit = db.VD_CIRCUIT_REPORT
            newDBRow.vd_supply = db.VD_SUPPLY_REPORT
            newDBRow.vd_total_l2 = db.VD_L2_TOTAL_REPORT
            newDBRow.vd_circuti_l2 = db.VD_L2_CIRCUIT_REPORT
            newDBRow.vd_supply_l2 = db.VD_L2_SUPPLY_REPORT
            newDBRow.vd_total_l3 = db.VD_L3_TOTAL_REPORT
            newDBRow.vd_circuit_l3 = db.VD_L3_CIRCUIT_REPORT
            newDBRow.vd_supply_l3 = db.VD_L3_SUPPLY_REPORT
        End If
        newDBRow.Ct = db.Ct
        newDBRow.cfire = db.Cfire
        newDBRow.max_voltdrop = Math.Round(db.maxVoldDrop, 3)
        newDBRow.SplitLimit = db.getSplitLimitForReport()

        ' showData controls only whether the bars below get a filled portion. When it is False,
        ' the bar images still show their tick marks.
        Dim showData As Boolean = True
        ' For an excluded db or a hidden conductor, every figure is replaced by "-". This happens
        ' after all the values have been set, so nothing computed above shows through.
        If db.ExcludeFromChecks OrElse db.HideConductor Then
            showData = False
            newDBRow.Cable = "-"
            newDBRow.Ct = "-"
            newDBRow.cfire = "-"
            newDBRow.Ib = "-"
            newDBRow.pf = "-"
            newDBRow.Z1 = "-"
            newDBRow.vd_circuit = "-"
            newDBRow.vd_supply = "-"
            newDBRow.vd_total = "-"
            newDBRow.max_voltdrop = "-"
            newDBRow.SplitLimit = "-"
            newDBRow.pf = "-"
            newDBRow.Ib = "-"
            newDBRow.ib_l2 = "-"
            newDBRow.ib_l3 = "-"
            newDBRow.pf_l2 = "-"
            newDBRow.pf_l3 = "-"
            newDBRow.vd_total = "-"
            newDBRow.vd_circuit = "-"
            newDBRow.vd_supply = "-"
            newDBRow.vd_total_l2 = "-"
            newDBRow.vd_circuti_l2 = "-"
            newDBRow.vd_supply_l2 = "-"
            newDBRow.vd_total_l3 = "-"
            newDBRow.vd_circuit_l3 = "-"
            newDBRow.vd_supply_l3 = "-"
            newDBRow.Z1 = "-"
            newDBRow.R1 = "-"
            newDBRow.X1 = "-"
        End If

        ' Shared bar geometry: 240 px split into 11 divisions gives about 21.82 px per percent of
        ' voltage drop. The legend drawn at the end uses the same barWidth and scale.
        Dim scale As Integer = 11
        Dim scaleMax As Double = db.maxVoldDrop
        ' Two limits decide the bar colour. The db's maxVoldDrop sets the red tick and separates
        ' orange from red. The value from getMaxVdForReport separates green from everything else.
        Dim maxVdForReport As Double = db.getMaxVdForReport(False)
        Dim barWidth As Integer = 240
        Dim barHight As Integer = 30
        Dim myBitmap1 As New Bitmap(barWidth, barHight)
        Dim myGraphics1 As Graphics = Graphics.FromImage(myBitmap1)
        myGraphics1.Clear(Color.White)
        ' Ticks are drawn at i = 1 to 11, and i = 11 falls on the right edge. A tick is red and 2
        ' px wide only where i equals maxVoldDrop exactly. For example, a limit of 4 gives a red
        ' tick at x ≈ 87.3, while a limit of 4.5 matches no i, so every tick stays blue.
        For i = 0 To scale
            If i = 0 Then
            Else
                If i <> scaleMax Then
                    Using tickPen As New Pen(Color.Blue, 1)
                        myGraphics1.DrawLine(tickPen, CSng(barWidth / scale * i), 7, CSng(barWidth / scale * i), 24)
                    End Using
                ElseIf i = scaleMax Then
                    Using tickPen As New Pen(Color.Red, 2)
                        myGraphics1.DrawLine(tickPen, CSng(barWidth / scale * i), 7, CSng(barWidth / scale * i), 24)
                    End Using
                End If
            End If
        Next
        If showData Then
            ' The bar length is proportional to the L1 total drop. For example, 3.5 gives 240 / 11
            ' × 3.5 ≈ 76.4 px. It is green up to maxVdForReport, orange above that up to
            ' maxVoldDrop, and red beyond.
            If db.VD_L1_TOTAL_REPORT <= maxVdForReport Then
                Dim barRectangle1 As New RectangleF(0, 5, barWidth / scale * db.VD_L1_TOTAL_REPORT, 35)
                myGraphics1.FillRectangle(Brushes.Green, barRectangle1)
            Else
                Dim barRectangle1 As New RectangleF(0, 5, barWidth / scale * db.VD_L1_TOTAL_REPORT, 35)
                myGraphics1.FillRectangle(If(db.VD_L1_TOTAL_REPORT <= scaleMax, Brushes.Orange, Brushes.Red), barRectangle1)
            End If
        End If
        ' The bitmap is encoded as JPEG into memory, and the bytes are stored in the bar column so
        ' that the report can render them as an image.
        Dim ms1 As New System.IO.MemoryStream()
        Call myBitmap1.Save(ms1, System.Drawing.Imaging.ImageFormat.Jpeg)
        Dim bytes1() As Byte = ms1.GetBuffer()
        ' The graphics, bitmap and stream are released only after the byte array has been taken
        ' from the stream.
        myGraphics1.Dispose()
        myBitmap1.Dispose()
        ms1.Dispose()
        newDBRow.bar = bytes1

        ' The L2 bar is drawn the same way, with the same scale and limits, from the L2 total
        ' drop.
        Dim myBitmap_2 As New Bitmap(barWidth, barHight)
        Dim myGraphics2 As Graphics = Graphics.FromImage(myBitmap_2)
        myGraphics2.Clear(Color.White)
        For i = 0 To scale
            If i = 0 Then
            Else
                If i <> scaleMax Then
                    Using tickPen As New Pen(Color.Blue, 1)
                        myGraphics2.DrawLine(tickPen, CSng(barWidth / scale * i), 7, CSng(barWidth / scale * i), 24)
                    End Using
                ElseIf i = scaleMax Then
                    Using tickPen As New Pen(Color.Red, 2)
                        myGraphics2.DrawLine(tickPen, CSng(barWidth / scale * i), 7, CSng(barWidth / scale * i), 24)
                    End Using
                End If
            End If
        Next
        If showData Then
            If db.VD_L2_TOTAL_REPORT <= maxVdForReport Then
                Dim barRectangle1 As New RectangleF(0, 5, barWidth / scale * db.VD_L2_TOTAL_REPORT, 35)
                myGraphics2.FillRectangle(Brushes.Green, barRectangle1)
            Else
                Dim barRectangle1 As New RectangleF(0, 5, barWidth / scale * db.VD_L2_TOTAL_REPORT, 35)
                myGraphics2.FillRectangle(If(db.VD_L2_TOTAL_REPORT <= scaleMax, Brushes.Orange, Brushes.Red), barRectangle1)
            End If
        End If
        Dim ms As New System.IO.MemoryStream()
        Call myBitmap_2.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
        Dim bytes() As Byte = ms.GetBuffer()
        myGraphics2.Dispose()
        myBitmap_2.Dispose()
        ms.Dispose()
        newDBRow.bar_l2 = bytes
        Dim barWidth_3 As Integer = 240
        Dim barHight_3 As Integer = 30
        ' The L3 bar is drawn the same way, from the L3 total drop.
        Dim myBitmap_3 As New Bitmap(barWidth_3, barHight_3)
        Dim myGraphics_3 As Graphics = Graphics.FromImage(myBitmap_3)
        myGraphics_3.Clear(Color.White)
        For i = 0 To scale
            If i = 0 Then
            Else
                If i <> scaleMax Then
                    Using tickPen As New Pen(Color.Blue, 1)
                        myGraphics_3.DrawLine(tickPen, CSng(barWidth_3 / scale * i), 7, CSng(barWidth_3 / scale * i), 24)
                    End Using
                ElseIf i = scaleMax Then
                    Using tickPen As New Pen(Color.Red, 2)
                        myGraphics_3.DrawLine(tickPen, CSng(barWidth_3 / scale * i), 7, CSng(barWidth_3 / scale * i), 24)
                    End Using
                End If
            End If
        Next
        If showData Then
            If db.VD_L3_TOTAL_REPORT <= maxVdForReport Then
                Dim barRectangle_3 As New RectangleF(0, 5, barWidth_3 / scale * db.VD_L3_TOTAL_REPORT, 35)
                myGraphics_3.FillRectangle(Brushes.Green, barRectangle_3)
            Else
                Dim barRectangle_3 As New RectangleF(0, 5, barWidth_3 / scale * db.VD_L3_TOTAL_REPORT, 35)
                myGraphics_3.FillRectangle(If(db.VD_L3_TOTAL_REPORT <= scaleMax, Brushes.Orange, Brushes.Red), barRectangle_3)
            End If
        End If
        Dim ms_3 As New System.IO.MemoryStream()
        Call myBitmap_3.Save(ms_3, System.Drawing.Imaging.ImageFormat.Jpeg)
        Dim bytes_3() As Byte = ms_3.GetBuffer()
        myGraphics_3.Dispose()
        myBitmap_3.Dispose()
        ms_3.Dispose()
        newDBRow.bar_l3 = bytes_3
        ' The DB row is added before any ELEMENT rows, which reference it through DBKey.
        VoltageDropDataSet1.DB.Rows.Add(newDBRow)


        ' runningChildWayNumber accumulates way positions across the loop below, so the order of
        ' nodes in the list decides the way numbers. The two lists start with the main dbs of
        ' other supplies that run in parallel with this one.
        Dim runningChildWayNumber As Double = 0
        Dim parallelRunningSources As New List(Of Tree.TreeNode)
        Dim parallelDbs As New List(Of element)
        ' Both non-identical and identical parallel supplies are collected from db.Parent, which
        ' must be a supply here. Each supply's main db is skipped if it is this db, and the result
        ' of MainDbForParallelSource is skipped if it is Nothing or this db.
        If db.ParallelNonIdenticalSuppliesCount > 1 Then
            Dim parallelSource As supply = db.Parent
            If parallelSource._RunningParallelSourcesNonIdentical IsNot Nothing Then
                For Each parallelSource0 As supply In parallelSource._RunningParallelSourcesNonIdentical
                    If parallelSource0.MainDb IsNot db Then
                        Dim parallelDb As db = parallelSource0.MainDbForParallelSource()
                        If Not parallelDb Is Nothing AndAlso parallelDb IsNot db Then
                            parallelRunningSources.Add(parallelDb)
                            parallelDbs.Add(parallelDb)
                        End If
                    End If
                Next
            End If
        End If
        If db.ParallelSuppliesCount > 1 Then
            Dim parallelSource As supply = db.Parent
            If parallelSource._RunningParallelSources IsNot Nothing Then
                For Each parallelSource0 As supply In parallelSource._RunningParallelSources
                    If parallelSource0.MainDb IsNot db Then
                        Dim parallelDb As db = parallelSource0.MainDbForParallelSource()
                        If Not parallelDb Is Nothing AndAlso parallelDb IsNot db Then
                            parallelRunningSources.Add(parallelDb)
                            parallelDbs.Add(parallelDb)
                        End If
                    End If
                Next
            End If
        End If
        ' The list passed in already holds the parallel dbs. The loop below handles whatever the
        ' list contains after this call, and treats entries found in db.Nodes as children for way
        ' numbering.
        ElectricalOMCommon.db.SetNodes(db, parallelRunningSources, True, Nothing)
        For Each treeNode2 As Tree.TreeNode In parallelRunningSources
            ' Skipped: nodes hidden from raceways, hidden conductors other than final circuits,
            ' and elements whose kind is "1000".
            If treeNode2.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.HiddenFromRaceways Then Continue For
            Dim ii As element = treeNode2
            If ii.HideConductor AndAlso ii.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.FinalCircuits Then Continue For
            If ii.kind = "1000" Then Continue For

            Dim kCount As Integer = ii.type
            ' A final circuit set phase-to-phase counts as two conductors, so kCount becomes 2
            ' instead of its type value.
            If ii.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuits AndAlso ii.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.PhPh Then
                kCount = 2
            End If

            Dim hasChildDb As Boolean = True
            ' Only direct children of db advance the running way number. Other entries, such as
            ' the parallel dbs, take their way from getElementWayNoForSchedules.
            If db.Nodes.Contains(ii) Then
                ' For a switchboard, unless SwitchBoardWaysASDB is set and kind is "0", each child
                ' takes exactly one way.
                If db.isSwitchboard AndAlso (Not GlobalData.SwitchBoardWaysASDB OrElse db.kind <> "0") Then
                    runningChildWayNumber += 1
                Else
                    ' Otherwise a child adds its type divided by db's type. Math.Ceiling(x − 0.1)
                    ' rounds up while ignoring overshoots of up to 0.1. For example, 2.33 becomes
                    ' 3, and 3.05 stays 3.
                    runningChildWayNumber += ii.type / db.type
                    If ii.type = TypeEnum.ThreePhase Then
                        ' A three-phase child snaps the running count to a whole way, so the next
                        ' child starts on a fresh way.
                        runningChildWayNumber = Math.Ceiling(runningChildWayNumber - 0.1)
                    ElseIf db.type = TypeEnum.ThreePhase AndAlso ii.Index > 0 AndAlso Not ii.Parent Is Nothing Then
                        Dim previousNode As element = ii.Parent.Nodes(ii.Index - 1)
                        ' After a single-phase neighbour, if IncreaseNextWayCheck agrees, the
                        ' count moves to the next way minus two thirds. For example, a ceiling of
                        ' 3 becomes 3.333…, so the next ceiling(x − 0.1) gives 4.
                        If previousNode.type = TypeEnum.SinglePhase AndAlso
                               IncreaseNextWayCheck(previousNode, ii, Math.Ceiling(runningChildWayNumber - 0.1)) Then
                            runningChildWayNumber = Math.Ceiling(runningChildWayNumber - 0.1) + 1 - 2 / 3
                        End If
                    End If
                End If
            Else
                hasChildDb = False
            End If
            Dim k3 As Boolean = True
            If k3 Then kCount = 1
            ' Each pass of this loop adds one ELEMENT row. The k index selects the phase caption
            ' and the colour used for the per-phase values.
            For k = 1 To kCount
                Dim col As Color = ii.Color
                ' The row is created from the ELEMENT table by name and cast to the typed row, so
                ' the table name must match the dataset schema.
                Dim row_3page = CType(VoltageDropDataSet1.Tables("ELEMENT").NewRow(), VoltageDropDataSet.ELEMENTRow)
                row_3page.DBKey = db.Key
                If hasChildDb Then

                    row_3page.way = Math.Ceiling(runningChildWayNumber - 0.1)
                Else
                    row_3page.way = element.getElementWayNoForSchedules(ii, Nothing, False)
                End If

                row_3page.way = ii.WaysPosition
                row_3page.Description = ii.Description
                ' Entries that come from parallel supplies show "Parallel supply" in the way
                ' column, plus a "From:" line naming their parent for schedules.
                If parallelDbs.Contains(ii) Then
                    row_3page.way = "Parallel supply"
                    If Not ii.ParentForSchedules Is Nothing Then row_3page.Description &= vbCrLf & "From: " & CType(ii.ParentForSchedules, Tree.TreeNode).Text
                End If
                row_3page.Cable = element.ReportLengthText(ii.length, ii.length, False) & ii.LengthAllowanceText & ", " & ii.CableSymbolization(True) & vbCrLf & ii.CableShortDiscription & If((ii.CableDisplayShceme = element.EnumCableDisplayShceme.CableIDAndMankup OrElse ii.CableDisplayShceme = element.EnumCableDisplayShceme.CableID) AndAlso (Not ii.CableID Is Nothing AndAlso ii.CableID.Length > 0), vbCrLf & ii.CableID, "")
                row_3page.Z1 = Math.Round(Math.Sqrt(ii.R1_REPORT * ii.R1_REPORT + ii.X1_REPORT * ii.X1_REPORT), 2)
                row_3page.R1 = Math.Round(ii.R1_REPORT, 2)
                row_3page.X1 = Math.Round(ii.X1_REPORT, 2)
                row_3page.X1 = ii.getVoltsStringReport
                row_3page.SplitLimit = ii.getSplitLimitForReport()
                row_3page.max_voltdrop = Math.Round(ii.maxVoldDrop, 3)
                ' A phase-to-phase element uses its own PhPhString caption. Otherwise the caption
                ' comes from the element's colour, or from k when the colour is not one of the
                ' three phase colours.
                If ii.IsPhPh Then
                    row_3page.color = ii.PhPhString
                Else
                    If ii.Color = Drawing.Color.Sienna Then
                        row_3page.color = main.UserL1Txt 'Sienna
                    ElseIf ii.Color = Drawing.Color.Black Then
                        row_3page.color = main.UserL2Txt 'Black
                    ElseIf ii.Color = Drawing.Color.Gray Then
                        row_3page.color = main.UserL3Txt
                    Else
                        ' col is overwritten here, and it later decides which phase's pf, current
                        ' and drop the row shows. For example, k = 2 means Black, which means the
                        ' L2 values.
                        If ii.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Then
                            row_3page.color = "L" & k
                            If k = 1 Then
                                col = Drawing.Color.Sienna
                                row_3page.color = main.UserL1Txt
                            ElseIf k = 2 Then
                                col = Drawing.Color.Black
                                row_3page.color = main.UserL2Txt
                            Else
                                col = Drawing.Color.Gray
                                row_3page.color = main.UserL3Txt
                            End If
                        ElseIf ii.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.PhPh Then
                            ' For phase-to-phase final circuits, TwoPhaseType names the two
                            ' phases, and k picks the lower one first. For example, "1" and "3"
                            ' give L1 when k = 1 and L3 when k = 2.
                            If (ii.TwoPhaseType.Contains("1") AndAlso ii.TwoPhaseType.Contains("2")) And k = 1 Then
                                col = Drawing.Color.Sienna
                                row_3page.color = main.UserL1Txt
                            ElseIf (ii.TwoPhaseType.Contains("1") AndAlso ii.TwoPhaseType.Contains("2")) And k = 2 Then
                                col = Drawing.Color.Black
                                row_3page.color = main.UserL2Txt
                            ElseIf (ii.TwoPhaseType.Contains("1") AndAlso ii.TwoPhaseType.Contains("3")) And k = 1 Then
                                col = Drawing.Color.Sienna
                                row_3page.color = main.UserL1Txt
                            ElseIf (ii.TwoPhaseType.Contains("1") AndAlso ii.TwoPhaseType.Contains("3")) And k = 2 Then
                                col = Drawing.Color.Gray
                                row_3page.color = main.UserL3Txt
                            ElseIf (ii.TwoPhaseType.Contains("2") AndAlso ii.TwoPhaseType.Contains("3")) And k = 1 Then
                                col = Drawing.Color.Black
                                row_3page.color = main.UserL2Txt
                            ElseIf (ii.TwoPhaseType.Contains("2") AndAlso ii.TwoPhaseType.Contains("3")) And k = 2 Then
                                col = Drawing.Color.Gray
                                row_3page.color = main.UserL3Txt
                            End If
                        Else
                            row_3page.color = "L" & k
                            If k = 1 Then
                                col = Drawing.Color.Sienna
                                row_3page.color = main.UserL1Txt
                            ElseIf k = 2 Then
                                col = Drawing.Color.Black
                                row_3page.color = main.UserL2Txt
                            Else
                                col = Drawing.Color.Gray
                                row_3page.color = main.UserL3Txt
                            End If
                        End If

                    End If
                End If
                ' DC overrides any phase caption chosen above.
                If ii.DC Then
                    row_3page.color = "DC"
                End If

                row_3page.Ct = ii.Ct
                row_3page.cfire = ii.Cfire
                ' When the node belongs to a db other than the one being reported, the row names
                ' that db with its prefix.
                If ii.Parent IsNot db AndAlso TypeOf (ii.Parent) Is db Then
                    row_3page.Description &= vbCrLf & "From: " & CType(ii.Parent, db).DescriptionWithPrefix
                End If
                ' This path reports the single combined values, with pf kept to 4 decimals. The
                ' per-phase path in the Else branch takes the values of the phase chosen through
                ' col.
                If k3 OrElse ii.type = TypeEnum.SinglePhase OrElse ii.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FinalCircuits Then
                    row_3page.pf = Math.Round(ii.PF_REPORT, 4)
                    ' The current for a DC inverter load is derived as power over phase voltage.
                    ' For example, 2.4 kW at 48 V gives 2400 / 48 = 50 A. Element nodes use
                    ' getTotalkWatts(1) × 1000, and other nodes use getWatts.
                    If ii.InverterLoad AndAlso ii.DC Then
                        If ii.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Then
                            row_3page.Ib = Math.Round(ii.getTotalkWatts(1) * 1000 / ii.VoltsPhase, 2)
                        Else
                            row_3page.Ib = Math.Round(ii.getWatts / ii.VoltsPhase, 2)
                        End If
                    Else
                        row_3page.Ib = ii.IB_REPORT
                    End If
                    ' The menu option that overrides the db row's current also applies to nodes
                    ' that are themselves db, and only when their Inn is positive.
                    If TypeOf (ii) Is db AndAlso main.ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem.Checked AndAlso ii.Inn > 0 Then row_3page.Ib = ii.getInnEffective(ii.Inn, ii, ii.VoltageStepForFaultLevel, Nothing)

                    If k3 OrElse ii.type = TypeEnum.SinglePhase Then
                        row_3page.vd_total = ii.VD_TOTAL_REPORT
                        row_3page.vd_circuit = ii.VD_CIRCUIT_REPORT
                        row_3page.vd_supply = ii.VD_SUPPLY_REPORT
                    ElseIf col = Drawing.Color.Sienna Then
                        row_3page.vd_total = ii.VD_L1_TOTAL_REPORT
                        row_3page.vd_circuit = ii.VD_L1_CIRCUIT_REPORT
                        row_3page.vd_supply = ii.VD_L1_SUPPLY_REPORT
                    ElseIf col = Drawing.Color.Black Then
                        row_3page.vd_total = ii.VD_L2_TOTAL_REPORT
                        row_3page.vd_circuit = ii.VD_L2_CIRCUIT_REPORT
                        row_3page.vd_supply = ii.VD_L2_SUPPLY_REPORT
                    ElseIf col = Drawing.Color.Gray Then
                        row_3page.vd_total = ii.VD_L3_TOTAL_REPORT
                        row_3page.vd_circuit = ii.VD_L3_CIRCUIT_REPORT
                        row_3page.vd_supply = ii.VD_L3_SUPPLY_REPORT
                    End If
                Else
                    If col = Drawing.Color.Sienna Then
                        row_3page.pf = myRound(ii.PF_L1, 2)
                        row_3page.Ib = myRound(ii.IB_L1, 2)
                        If TypeOf (ii) Is db AndAlso main.ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem.Checked AndAlso ii.Inn > 0 Then row_3page.Ib = ii.getInnEffective(ii.Inn, ii, ii.VoltageStepForFaultLevel, Nothing)
                        row_3page.vd_total = ii.VD_L1_TOTAL_REPORT
                        row_3page.vd_circuit = ii.VD_L1_CIRCUIT_REPORT
                        row_3page.vd_supply = ii.VD_L1_SUPPLY_REPORT
                    ElseIf col = Drawing.Color.Black Then
                        row_3page.pf = myRound(ii.PF_L2, 2)
                        row_3page.Ib = myRound(ii.IB_L2, 2)
                        If TypeOf (ii) Is db AndAlso main.ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem.Checked AndAlso ii.Inn > 0 Then row_3page.Ib = ii.getInnEffective(ii.Inn, ii, ii.VoltageStepForFaultLevel, Nothing)
                        row_3page.vd_total = ii.VD_L2_TOTAL_REPORT
                        row_3page.vd_circuit = ii.VD_L2_CIRCUIT_REPORT
                        row_3page.vd_supply = ii.VD_L2_SUPPLY_REPORT
                    ElseIf col = Drawing.Color.Gray Then
                        row_3page.pf = myRound(ii.PF_L3, 2)
                        row_3page.Ib = myRound(ii.IB_L3, 2)
                        If TypeOf (ii) Is db AndAlso main.ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem.Checked AndAlso ii.Inn > 0 Then row_3page.Ib = ii.getInnEffective(ii.Inn, ii, ii.VoltageStepForFaultLevel, Nothing)
                        row_3page.vd_total = ii.VD_L3_TOTAL_REPORT
                        row_3page.vd_circuit = ii.VD_L3_CIRCUIT_REPORT
                        row_3page.vd_supply = ii.VD_L3_SUPPLY_REPORT
                    End If
                End If
                ' A hidden conductor blanks only the cable and impedance columns here. The current
                ' and drop figures stay.
                If ii.HideConductor Then
                    row_3page.Cable = "-"
                    row_3page.Z1 = "-"
                    row_3page.R1 = "-"
                    row_3page.X1 = "-"
                End If

                Dim showData3 As Boolean = True
                ' Spare or inactive nodes, an excluded parent db, and nodes that SkipReport
                ' rejects under the project's ExcludeExisting setting all show "-" everywhere and
                ' get an unfilled bar. The plain Or operators evaluate every operand that comes
                ' before the final OrElse.
                If ii.Name.StartsWith("Spare") Or Not ii.IsActive Or Not ii.TypeElement Is Nothing AndAlso ii.TypeElement.IsSpare Or db.ExcludeFromChecks OrElse ii.SkipReport(main.ProjectData.ExcludeExisting) Then
                    showData3 = False
                    row_3page.Cable = "-"
                    row_3page.Ct = "-"
                    row_3page.cfire = "-"
                    row_3page.Ib = "-"
                    row_3page.pf = "-"
                    row_3page.Z1 = "-"
                    row_3page.vd_circuit = "-"
                    row_3page.vd_supply = "-"
                    row_3page.vd_total = "-"
                    row_3page.max_voltdrop = "-"
                    row_3page.SplitLimit = "-"
                    row_3page.pf = "-"
                    row_3page.Ib = "-"
                    row_3page.ib_l2 = "-"
                    row_3page.ib_l3 = "-"
                    row_3page.pf_l2 = "-"
                    row_3page.pf_l3 = "-"
                    row_3page.vd_total = "-"
                    row_3page.vd_circuit = "-"
                    row_3page.vd_supply = "-"
                    row_3page.vd_total_l2 = "-"
                    row_3page.vd_circuit_l2 = "-"
                    row_3page.vd_supply_l2 = "-"
                    row_3page.vd_total_l3 = "-"
                    row_3page.vd_circuit_l3 = "-"
                    row_3page.vd_supply_l3 = "-"
                    row_3page.Z1 = "-"
                    row_3page.R1 = "-"
                    row_3page.X1 = "-"
                End If
                Dim barWidth_3_3 As Integer = 240
                Dim barHight_3_3 As Integer = 30
                Dim myBitmap_3_3 As New Bitmap(barWidth_3_3, barHight_3_3)
                Dim myGraphics_3_3 As Graphics = Graphics.FromImage(myBitmap_3_3)
                myGraphics_3_3.Clear(Drawing.Color.White)
                ' Each element bar uses that element's own maxVoldDrop for the red tick. It uses
                ' getMaxVdForReport(True) instead of the False used for the db row.
                Dim scaleMax_3_3 As Double = ii.maxVoldDrop
                Dim maxVdForReport_3_3 As Double = ii.getMaxVdForReport(True)
                For i = 0 To scale
                    If i = 0 Then
                    Else
                        If i <> scaleMax_3_3 Then
                            Using tickPen As New Pen(Color.Blue, 1)
                                myGraphics_3_3.DrawLine(tickPen, CSng(barWidth_3_3 / scale * i), 7, CSng(barWidth_3_3 / scale * i), 24)
                            End Using
                        ElseIf i = scaleMax_3_3 Then
                            Using tickPen As New Pen(Color.Red, 2)
                                myGraphics_3_3.DrawLine(tickPen, CSng(barWidth_3_3 / scale * i), 7, CSng(barWidth_3_3 / scale * i), 24)
                            End Using
                        End If
                    End If
                Next
                If showData3 Then
                    ' The colour is decided from VD_TOTAL_REPORT. The length comes from the row's
                    ' vd_total, which by now holds the value chosen above for this row's phase. It
                    ' is read only when showData3 is True, so it still holds a number rather than
                    ' "-".
                    If ii.VD_TOTAL_REPORT <= maxVdForReport_3_3 Then

                        Dim barRectangle_3_3 As New RectangleF(0, 5, barWidth_3_3 / scale * row_3page.vd_total, 35)
                        myGraphics_3_3.FillRectangle(Brushes.Green, barRectangle_3_3)

                    Else
                        Dim barRectangle_3_3 As New RectangleF(0, 5, barWidth_3_3 / scale * row_3page.vd_total, 35)
                        myGraphics_3_3.FillRectangle(If(ii.VD_TOTAL_REPORT <= scaleMax_3_3, Brushes.Orange, Brushes.Red), barRectangle_3_3)
                    End If
                End If
                Dim ms_3_3 As New System.IO.MemoryStream()
                Call myBitmap_3_3.Save(ms_3_3, System.Drawing.Imaging.ImageFormat.Jpeg)
                Dim bytes_3_3() As Byte = ms_3_3.GetBuffer()
                myGraphics_3_3.Dispose()
                myBitmap_3_3.Dispose()
                ms_3_3.Dispose()
                row_3page.bar = bytes_3_3
                ' Rows are added in loop order, so the report lists parallel supplies and children
                ' in the order of the list.
                VoltageDropDataSet1.ELEMENT.Rows.Add(row_3page)
            Next
        Next
        ' The legend strip has labels and ticks at i = 1 to 10, aligned with the bar ticks. The
        ' last label reads "10+" instead of "10%", which covers drops beyond 10.
        Dim myBitmap As New Bitmap(barWidth, 30)
        Dim myGraphics As Graphics = Graphics.FromImage(myBitmap)
        myGraphics.Clear(Color.White)
        For i = 0 To scale
            If i > 0 And i < scale Then
                Using tickPen As New Pen(Color.Black, 2)
                    myGraphics.DrawLine(tickPen, CSng(barWidth / scale * i), 18, CSng(barWidth / scale * i), 30)
                End Using
                Using labelFont As New Font("Arial", 10, FontStyle.Regular)
                    If i = 10 Then
                        myGraphics.DrawString(i & "+", labelFont, Brushes.Black, CInt(barWidth / scale * i) - 7, 0)
                    Else
                        myGraphics.DrawString(i & "%", labelFont, Brushes.Black, CInt(barWidth / scale * i) - 7, 0)
                    End If
                End Using
            End If
        Next
        Dim ms0 As New System.IO.MemoryStream()
        ' Unlike the bars, which are stored as JPEG, the legend is stored as PNG.
        Call myBitmap.Save(ms0, System.Drawing.Imaging.ImageFormat.Png)
        Dim bytes0() As Byte = ms0.GetBuffer()
        myGraphics.Dispose()
        myBitmap.Dispose()
        ms0.Dispose()
        ' The labels row was added to its table earlier. Setting its field now updates that same
        ' row object, so the legend reaches the report.
        row.bar_label = bytes0

        ' With no ELEMENT rows, a db that is hidden or excluded yields Nothing. Callers must
        ' handle that case rather than expect an empty dataset.
        If VoltageDropDataSet1.ELEMENT.Rows.Count = 0 Then
            If db.HideConductor OrElse db.ExcludeFromChecks Then Return Nothing
        End If
        Return VoltageDropDataSet1
    End Function

End Module
