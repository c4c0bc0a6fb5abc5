' Builds the typed data set behind the load-types report from the boards and elements in main. It
' first fills one header row and one caption row, with text chosen by report language and project
' details read from the options controls. It then walks main.MultiThreadDbs and groups each
' qualifying board's elements by phase arrangement and load type. The same elements also go into
' one shared grouping for the whole installation. Finally it writes one summary row per grouped
' board, and one row per phase and load type beneath it, splitting each element's kVA over lines
' L1 to L3 and linking child rows to their board by a sequential ID.
Partial Module ReportDataSetFunctions
    ''' <summary>
    ''' Fills four tables (TopFrame, Labels, LoadTypeDB and LoadType) and returns the data set as a
    ''' plain DataSet. Only main is read; nothing in it is changed here.
    ''' </summary>
    Friend Function GetLoadTypesReportDataset(ByVal main As main) As DataSet
        Dim ldbDS As New LoadTypesDataSet
        Dim trow As LoadTypesDataSet.TopFrameRow = ldbDS.TopFrame.NewTopFrameRow
        ' The report language is checked first. If it is neither Turkish nor Polish, the English
        ' captions are used only when the program language is "_en". In any other case the header
        ' captions are left unset.
        If main.getLangReport() = main.EnumLangReport.Turkish Then
            trow.Label_Date = "Tarih"
            trow.Label_Office = "Şirket"
            trow.Label_Engineer = "Tasarımcı"
            trow.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport() = main.EnumLangReport.Polish Then
            trow.Label_Date = "Data"
            trow.Label_Office = "Firma"
            trow.Label_Engineer = "Projektant"
            trow.Label_Scenario = "Scenariusz"
        Else
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                trow.Label_Date = "Date"
                trow.Label_Office = "Company"
                trow.Label_Engineer = "Designer"
                trow.Label_Scenario = "Scenario"
            End If
        End If
        ' The title reuses the report's own description with " report" appended, so it follows
        ' whatever text ReportDescription gives for LoadTypes.
        trow.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.LoadTypes) + " report"
        ' The logo image is converted to bytes so the dataset can carry it as a binary column.
        trow.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        trow.Office = main.Options.ProjectInfoControl1.getFirmOffice
        trow.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        trow.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        trow.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        ' The project date is stored as text in the current culture's short date format.
        trow._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        trow.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text

        ' TopFrame gets exactly one row, which the report uses as its page header.
        ldbDS.TopFrame.Rows.Add(trow)

        Dim lRow As LoadTypesDataSet.LabelsRow = CType(ldbDS.Labels.NewRow, LoadTypesDataSet.LabelsRow)
        ' Column captions follow the same language choice as the header. Here the final fallback,
        ' used when the language is not "_en", is the Greek text rather than empty captions.
        If main.getLangReport() = main.EnumLangReport.Turkish Then
            lRow.General_Loads = "Tüm tesisat için yük türü analizi"
            lRow.General_Loads_DB = "Dağıtım devresi için yük türü analizi"
            lRow.Description = "Açıklama"
            lRow.LoadType = "Bağlı Yük Türü"
            lRow.Phase = "Faz"
            lRow.Number = "Devreler"
            lRow.TotalLoad = "Toplam yük (kVA)"
            lRow.TotalConnected = "Bağlı kVA"
            lRow.TotalDiversified = "Diversiteden sonraki kVA"
            lRow.TotalSpare = "% Yedek"
            lRow.location = "Konum"
            lRow.general = "Dağıtım Devresi Detayları"
            lRow.load_analysis = "Bağlı / Diversiteden sonraki Yük"
            lRow.load_results = "Tasarım Yükü Analizi"
            lRow.TotalPoints = "Tesisat Noktaları"
            lRow.max_demand = "En fazla Talep"
        ElseIf main.getLangReport() = main.EnumLangReport.Polish Then
            lRow.General_Loads = "Analiza typów obciążeń dla całej instalacji"
            lRow.General_Loads_DB = "Analiza typów obciążeń dla obwodu rozdzielczego"
            lRow.Description = "Opis"
            lRow.LoadType = "Typ podłączonego obciążenia"
            lRow.Phase = "Faza"
            lRow.Number = "Obwody"
            lRow.TotalLoad = "Całkowite obciążenie (kVA)"
            lRow.TotalConnected = "Podłączony kVA"
            lRow.TotalDiversified = "Różnicowany kVA"
            lRow.TotalSpare = "Rezerwa (%)"
            lRow.location = "Lokalizacja"
            lRow.general = "Szczegóły obwodu rozdzielczego"
            lRow.load_analysis = "Podłączone / Różnicowane obciążenie"
            lRow.load_results = "Analiza obciążenia projektowego"
            lRow.TotalPoints = "Punkty instalacji"
            lRow.max_demand = "Maksymalne zapotrzebowanie"
        Else
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                lRow.General_Loads = "Load types analysis for the whole installation"
                lRow.General_Loads_DB = "Load types analysis for distribution circuit"
                lRow.Description = "Description"
                lRow.LoadType = "Connected Load Type"
                lRow.Phase = "Phase"
                lRow.Number = "Circuits"
                lRow.TotalLoad = "Total load (kVA)"
                lRow.TotalConnected = "Connected kVA"
                lRow.TotalDiversified = "Diversified kVA"
                lRow.TotalSpare = "Spare %"
                lRow.location = "Location"
                lRow.general = "Distribution Circuit Details"
                lRow.load_analysis = "Connected / Diversified Load"
                lRow.load_results = "Design Load Analysis"
                lRow.TotalPoints = "Installation Points"
                lRow.max_demand = "Max. Demand"
            Else
                lRow.General_Loads = "Ανάλυση είδους φορτίων σε ολόκληρη την εγκατάσταση"
                lRow.General_Loads_DB = "Ανάλυση είδους φορτίων στο κύκλωμα διανομής"
                lRow.Description = "Περιγραφή"
                lRow.LoadType = "Είδος συνδεδεμένου φορτίου"
                lRow.Phase = "Φάση"
                lRow.Number = "Κυκλώματα"
                lRow.TotalLoad = "Συνολικό φορτίο (kVA)"
                lRow.TotalConnected = "Συνδεδεμένο"
                lRow.TotalDiversified = "Ετεροχρονισμένο"
                lRow.TotalSpare = "Εφεδρικό %"
                lRow.location = "Τοποθεσία"
                lRow.general = "Λεπτομέρειες κυκλώματος διανομής"
                lRow.load_analysis = "Συνδεδεμένο/Ετεροχρονισμένο Φορτίο"
                lRow.load_results = "Ανάλυση Ισχύος Σχεδίασης"
                lRow.TotalPoints = "Σημεία"
                lRow.max_demand = "Μεγ. Ζήτηση"
            End If
        End If
        ' The file and licence captions do not depend on language, so they are set after the
        ' language branches.
        lRow.File_label = main.FILENAME_PATH
        lRow.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, True)
        ' The client prefix starts as the Greek text and is replaced only for Polish or English.
        ' The Turkish report language gets no branch of its own here.
        Dim clientTXT As String = "Πελάτης: "
        If main.getLangReport() = main.EnumLangReport.Polish Then
            clientTXT = "Klient: "
        Else
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                clientTXT = "Client: "
            End If
        End If
        ' The project caption is two lines: the title, then the client prefix and the client
        ' details returned by GetClientDetail(True).
        lRow.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title + vbCrLf + clientTXT + ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        lRow.Report_label = reportview.ReportDescription(reportview.EnumReportType.LoadTypes)
        ' The phase captions use the user-defined names for L1 to L3, each with a " (kVA)" variant
        ' for the kVA columns.
        lRow.L1TXT = main.UserL1Txt
        lRow.L1TXT_KVA = main.UserL1Txt + " (kVA)"
        lRow.L2TXT = main.UserL2Txt
        lRow.L2TXT_KVA = main.UserL2Txt + " (kVA)"
        lRow.L3TXT = main.UserL3Txt
        lRow.L3TXT_KVA = main.UserL3Txt + " (kVA)"
        ldbDS.Labels.Rows.Add(lRow)

        '1. List of db (dictionary)--> Dictionaries per phase --> Dictionaries per load type -->List of elements
        '-1:Single Phase, 0: Three Phase with N , 1:Three Phase No N, 2:Two Phase, -2 Phase to Phase
        '2. List of elements grouped per load type (dictionary)

        Dim DistributionBoardsLOADS As New Dictionary(Of ElectricalOMCommon.db, Dictionary(Of Integer, Dictionary(Of String, List(Of ElectricalOMCommon.element)))) 'To save load type analysis per db per phase
        Dim elementsDictionaryGeneral As New Dictionary(Of Integer, Dictionary(Of String, List(Of ElectricalOMCommon.element))) 'to klida dictionary pou grouparei ta elements analoga me ton typo che8th 
        ' All five phase keys (-2 to 2) are created up front, so the indexer lookups in the
        ' element loop always find their key. A ThreePhaseSetting outside this range would raise
        ' KeyNotFoundException.
        elementsDictionaryGeneral.Add(-2, New Dictionary(Of String, List(Of ElectricalOMCommon.element)))
        elementsDictionaryGeneral.Add(-1, New Dictionary(Of String, List(Of ElectricalOMCommon.element)))
        elementsDictionaryGeneral.Add(0, New Dictionary(Of String, List(Of ElectricalOMCommon.element)))
        elementsDictionaryGeneral.Add(1, New Dictionary(Of String, List(Of ElectricalOMCommon.element)))
        elementsDictionaryGeneral.Add(2, New Dictionary(Of String, List(Of ElectricalOMCommon.element)))

        'Load General db for installation (if exists)
        Dim allcircuits As New List(Of ElectricalOMCommon.db)
        ' firstinserted makes sure the whole-installation entry is added to
        ' DistributionBoardsLOADS at most once.
        Dim firstinserted As Boolean = False
        Dim generalDB As ElectricalOMCommon.db = Nothing

        For Each cir As ElectricalOMCommon.db In main.MultiThreadDbs
            ' allcircuits skips a board that appears more than once in MultiThreadDbs. Without it,
            ' the second DistributionBoardsLOADS.Add for the same key would throw.
            If Not allcircuits.Contains(cir) Then
                allcircuits.Add(cir)

                ' The general entry is created the first time a board whose parent is a DB node is
                ' met. It holds a reference to elementsDictionaryGeneral, not a copy, so it
                ' reflects elements from every qualifying board, including boards processed before
                ' it was inserted.
                If Not firstinserted AndAlso (cir.Parent IsNot Nothing) AndAlso (cir.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB) Then 'Add General db
                    firstinserted = True
                    generalDB = New ElectricalOMCommon.db
                    DistributionBoardsLOADS.Add(generalDB, elementsDictionaryGeneral)
                End If

                ' Only boards that pass contitionForDBPage are analysed. SetNodes then fills
                ' circuitNodes with the tree nodes gathered for that board.
                If ElectricalOMCommon.db.contitionForDBPage(cir, True) Then
                    Dim circuitNodes As New List(Of ElectricalOMCommon.Tree.TreeNode)
                    ElectricalOMCommon.db.SetNodes(cir, circuitNodes, True, Nothing)

                    Dim validDB As Boolean = False

                    ' Each board gets its own five-key grouping. This is separate from the shared
                    ' general grouping, but both receive the same element objects.
                    Dim elementsDictionary As New Dictionary(Of Integer, Dictionary(Of String, List(Of ElectricalOMCommon.element))) 'ekei 8a valoume ta loipa typou kuklomatwn pou exei to kike8oi
                    elementsDictionary.Add(-2, New Dictionary(Of String, List(Of ElectricalOMCommon.element)))
                    elementsDictionary.Add(-1, New Dictionary(Of String, List(Of ElectricalOMCommon.element)))
                    elementsDictionary.Add(0, New Dictionary(Of String, List(Of ElectricalOMCommon.element)))
                    elementsDictionary.Add(1, New Dictionary(Of String, List(Of ElectricalOMCommon.element)))
                    elementsDictionary.Add(2, New Dictionary(Of String, List(Of ElectricalOMCommon.element)))
                    Dim elementsList As Dictionary(Of String, List(Of ElectricalOMCommon.element))
                    Dim elementsListGeneral As Dictionary(Of String, List(Of ElectricalOMCommon.element))

                    For Each elm As ElectricalOMCommon.element In circuitNodes

                        ' Only element nodes count, and PFC and spare elements are excluded. Or
                        ' evaluates both flags. The first element that qualifies marks the board
                        ' as worth reporting.
                        If (elm.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.element) AndAlso
                            Not (elm.TypeElement.IsPFC Or elm.TypeElement.IsSpare) Then
                            validDB = True


                            ' Single-phase elements (type 1) go under -2 when PhPh is set and
                            ' under -1 otherwise. All other elements are keyed by their
                            ' ThreePhaseSetting: 0, 1 or 2, as listed in the comment above.
                            If elm.type = 1 Then 'SPN
                                If elm.PhPh Then
                                    elementsList = elementsDictionary(-2)
                                    elementsListGeneral = elementsDictionaryGeneral(-2)
                                Else
                                    elementsList = elementsDictionary(-1)
                                    elementsListGeneral = elementsDictionaryGeneral(-1)
                                End If
                            Else
                                elementsList = elementsDictionary(elm.TypeElement.ThreePhaseSetting)
                                elementsListGeneral = elementsDictionaryGeneral(elm.TypeElement.ThreePhaseSetting)
                            End If

                            ' Inside a phase group, elements are grouped by kind_description. A
                            ' list is created the first time a description appears, so no group is
                            ' ever empty.
                            If Not elementsList.ContainsKey(elm.kind_description) Then
                                elementsList.Add(elm.kind_description, New List(Of ElectricalOMCommon.element))
                            End If
                            elementsList(elm.kind_description).Add(elm)
                            'elements general
                            If Not elementsListGeneral.ContainsKey(elm.kind_description) Then
                                elementsListGeneral.Add(elm.kind_description, New List(Of ElectricalOMCommon.element))
                            End If
                            elementsListGeneral(elm.kind_description).Add(elm)

                        End If

                    Next

                    ' Boards with no qualifying element are left out entirely, so they produce no
                    ' LoadTypeDB or LoadType rows.
                    If validDB Then
                        DistributionBoardsLOADS.Add(cir, elementsDictionary)
                    End If
                End If
            End If
        Next
        ' idd numbers the board rows from 1 in the order the keys are enumerated. The same value
        ' is written to each child row's DB_ID, which is how the report links load-type rows to
        ' their board.
        Dim idd As Integer = 0
        For Each dbb As ElectricalOMCommon.db In DistributionBoardsLOADS.Keys
            idd += 1
            Dim dbrow As LoadTypesDataSet.LoadTypeDBRow = CType(ldbDS.LoadTypeDB.NewRow, LoadTypesDataSet.LoadTypeDBRow)
            dbrow.ID = idd
            ' Only the whole-installation entry is labelled "General".
            If dbb Is generalDB Then
                dbrow.DB = "General"
            Else
                dbrow.DB = dbb.Description
            End If
            dbrow.Location = dbb.PremisesSettings.PremisesTypeDescription
            ' The phase label checks line-to-line first, then single phase (type 1), then
            ' PhaseType. PhaseType 1 gives "TP"; any other value gives "TPN".
            If dbb.IsPhPh Then
                dbrow.Phase = "L-L"
            ElseIf dbb.type = 1 Then 'SP
                dbrow.Phase = "SPN"
            Else
                If dbb.PhaseType = 1 Then
                    dbrow.Phase = "TP"
                Else
                    dbrow.Phase = "TPN"
                End If

            End If
            dbrow.Type = dbb.kind_description


            'Load type table
            Dim df1 As Double = 1
            Dim df2 As Double = 1
            Dim df3 As Double = 1
            ' Board diversity factors are applied only when useDForPreDefineLoad is 0 or 2.
            ' Otherwise each factor stays 1, and the diversified columns are just the sum of
            ' getkva_df.
            If dbb.useDForPreDefineLoad = 0 OrElse dbb.useDForPreDefineLoad = 2 Then
                df1 = dbb.DF_L1
                df2 = dbb.DF_L2
                df3 = dbb.DF_L3
            End If
            ' One LoadType row is written for each phase and load-type pair that has elements.
            ' Phase keys with no load types add no rows.
            For Each phase As Integer In DistributionBoardsLOADS.Item(dbb).Keys
                For Each LT As String In DistributionBoardsLOADS.Item(dbb).Item(phase).Keys
                    Dim ltrow As LoadTypesDataSet.LoadTypeRow = CType(ldbDS.LoadType.NewRow, LoadTypesDataSet.LoadTypeRow)
                    ltrow.DB_ID = idd
                    ltrow.LoadType = LT
                    ' Phase -2 gets no label here. Its label comes from the per-element IsPhPh
                    ' check in the loop below.
                    If phase = -1 Then
                        ltrow.Phase = "SPN"
                    ElseIf phase = 2 Then
                        ltrow.Phase = "DP"
                    ElseIf phase = 1 Then
                        ltrow.Phase = "TP"
                    ElseIf phase = 0 Then
                        ltrow.Phase = "TPN"
                    End If

                    For Each elm As ElectricalOMCommon.element In DistributionBoardsLOADS.Item(dbb).Item(phase).Item(LT)

                        ' Number counts the elements in the group. TotalPoints adds up their num
                        ' values.
                        ltrow.Number += 1
                        ltrow.TotalPoints += elm.num

                        If elm.IsPhPh Then ltrow.Phase = "L-L"

                        ' A line-to-line load is split in half onto each line flagged by PhPhHasL1
                        ' to L3. For example, a 6 kVA load on L1 and L3 adds 3 to L1 and 3 to L3.
                        ' Its diversified value is also halved and then multiplied by that line's
                        ' factor.
                        If phase = -2 Then
                            If elm.IsPhPh Then
                                If elm.PhPhHasL1 Then
                                    ltrow.L1 += elm.getkva / 2
                                    ltrow.L1_DF += elm.getkva_df / 2 * df1
                                End If
                                If elm.PhPhHasL2 Then
                                    ltrow.L2 += elm.getkva / 2
                                    ltrow.L2_DF += elm.getkva_df / 2 * df2
                                End If
                                If elm.PhPhHasL3 Then
                                    ltrow.L3 += elm.getkva / 2
                                    ltrow.L3_DF += elm.getkva_df / 2 * df3
                                End If
                            End If
                        ElseIf phase = -1 Then 'SP
                            ' A single-phase load goes entirely to one line, chosen by the
                            ' element's colour: Sienna goes to L1, Black to L2, and any other
                            ' colour to L3. With getkva_df 4 and df1 0.8, a Sienna element adds
                            ' 3.2 to L1_DF.
                            If elm.Color = Color.Sienna Then
                                ltrow.L1 += elm.getkva
                                ltrow.L1_DF += (elm.getkva_df) * df1
                            ElseIf elm.Color = Color.Black Then
                                ltrow.L2 += elm.getkva
                                ltrow.L2_DF += (elm.getkva_df) * df2
                            Else
                                ltrow.L3 += elm.getkva
                                ltrow.L3_DF += (elm.getkva_df) * df3
                            End If
                        ElseIf phase = 2 Then
                            ' A two-phase load is halved onto each of L1, L2 and L3 whose name
                            ' appears in TwoPhaseType. For example, 4 kVA naming L2 and L3 adds 2
                            ' to each.
                            Dim div As Double = 2
                            If elm.TwoPhaseType.Contains("L1") Then
                                ltrow.L1 += (elm.getkva / div)
                                ltrow.L1_DF += (elm.getkva_df / div) * df1
                            End If
                            If elm.TwoPhaseType.Contains("L2") Then
                                ltrow.L2 += (elm.getkva / div)
                                ltrow.L2_DF += (elm.getkva_df / div) * df2
                            End If
                            If elm.TwoPhaseType.Contains("L3") Then
                                ltrow.L3 += (elm.getkva / div)
                                ltrow.L3_DF += (elm.getkva_df / div) * df3
                            End If
                        Else
                            ' Three-phase loads (keys 0 and 1) are spread evenly. A 9 kVA element
                            ' adds 3 to each line, and the diversified part is split the same way
                            ' before its factor is applied.
                            ltrow.L1 += (elm.getkva / 3)
                            ltrow.L1_DF += (elm.getkva_df / 3) * df1
                            ltrow.L2 += (elm.getkva / 3)
                            ltrow.L2_DF += (elm.getkva_df / 3) * df2
                            ltrow.L3 += (elm.getkva / 3)
                            ltrow.L3_DF += (elm.getkva_df / 3) * df3
                        End If
                    Next

                    ' The totals are taken only after every element in the group has been added to
                    ' the per-line sums.
                    ltrow.TotalLoad = ltrow.L1 + ltrow.L2 + ltrow.L3
                    ltrow.TotalLoadDF = ltrow.L1_DF + ltrow.L2_DF + ltrow.L3_DF

                    ldbDS.LoadType.Rows.Add(ltrow)
                Next

            Next

            ' The board's connected and diversified figures come straight from the db object's
            ' stored loads. They are not summed from the LoadType rows built above.
            dbrow.L1 = dbb.LOAD_L1
            dbrow.L2 = dbb.LOAD_L2
            dbrow.L3 = dbb.LOAD_L3
            dbrow.TotalConnected = dbb.LOAD_L1 + dbb.LOAD_L2 + dbb.LOAD_L3

            dbrow.L1_DF = dbb.load_br_df
            dbrow.L2_DF = dbb.load_bl_df
            dbrow.L3_DF = dbb.load_gr_df
            dbrow.TotalDiversified = dbb.load_br_df + dbb.load_bl_df + dbb.load_gr_df
            dbrow.Spare_Per = dbb.SpareLoadPercentage


            ' The line and neutral currents are rounded to two decimals. MaxIB is the largest of
            ' the three line currents, shown as text with an " A" suffix; for example 12.3, 15.678
            ' and 9 give "15.68 A".
            dbrow.IB_L1 = Math.Round(dbb.IB_L1, 2)
            dbrow.IB_L2 = Math.Round(dbb.IB_L2, 2)
            dbrow.IB_L3 = Math.Round(dbb.IB_L3, 2)
            dbrow.IB_N = Math.Round(dbb.IB_N, 2)

            dbrow.MaxIB = Math.Round(Math.Max(dbb.IB_L1, Math.Max(dbb.IB_L2, dbb.IB_L3)), 2) & " A"


            '#############DESIGN LOAD ANALYSIS####################
            Dim kva_l1 As Double = Math.Round(dbb.load_br, 2)
            Dim kva_l2 As Double = Math.Round(dbb.load_bl, 2)
            Dim kva_l3 As Double = Math.Round(dbb.load_gr, 2)
            Dim kw_l1 As Double = Math.Round(kva_l1 * dbb.PF_L1, 2)
            Dim kw_l2 As Double = Math.Round(kva_l2 * dbb.PF_L2, 2)
            Dim kw_l3 As Double = Math.Round(kva_l3 * dbb.PF_L3, 2)
            'Kva2 = Kw2 + Kvar2
            Dim kvar_l1 As Double
            Dim kvar_l2 As Double
            Dim kvar_l3 As Double
            ' kvar follows from kVA² = kW² + kvar²: 10 kVA and 8 kW give 6 kvar. When the
            ' difference is not positive, such as at PF 1, kvar is set to 0, so Sqrt is never
            ' given a negative number.
            If kva_l1 * kva_l1 - kw_l1 * kw_l1 > 0 Then kvar_l1 = Math.Sqrt(kva_l1 * kva_l1 - kw_l1 * kw_l1) Else kvar_l1 = 0
            If kva_l2 * kva_l2 - kw_l2 * kw_l2 > 0 Then kvar_l2 = Math.Sqrt(kva_l2 * kva_l2 - kw_l2 * kw_l2) Else kvar_l2 = 0
            If kva_l3 * kva_l3 - kw_l3 * kw_l3 > 0 Then kvar_l3 = Math.Sqrt(kva_l3 * kva_l3 - kw_l3 * kw_l3) Else kvar_l3 = 0

            ' The kVA and kW columns apply myRound to the unrounded board loads. The kvar columns
            ' come from the values rounded above. Power factors keep five decimals.
            dbrow.kva_l1_sp = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(dbb.load_br, 2)
            dbrow.kva_l2_sp = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(dbb.load_bl, 2)
            dbrow.kva_l3_sp = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(dbb.load_gr, 2)
            dbrow.kva_total = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(dbb.load_br + dbb.load_bl + dbb.load_gr, 2)
            dbrow.kw_l1_sp = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(dbb.load_br * dbb.PF_L1, 2)
            dbrow.kw_l2_sp = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(dbb.load_bl * dbb.PF_L2, 2)
            dbrow.kw_l3_sp = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(dbb.load_gr * dbb.PF_L3, 2)
            dbrow.kw_total = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(dbb.load_br * dbb.PF_L1 + dbb.load_bl * dbb.PF_L2 + dbb.load_gr * dbb.PF_L3, 2)
            dbrow.kvar_l1_sp = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(kvar_l1, 2)
            dbrow.kvar_l2_sp = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(kvar_l2, 2)
            dbrow.kvar_l3_sp = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(kvar_l3, 2)
            dbrow.kvar_total = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(kvar_l1 + kvar_l2 + kvar_l3, 2)
            dbrow.pf_l1_sp = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(dbb.PF_L1, 5)
            dbrow.pf_l2_sp = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(dbb.PF_L2, 5)
            dbrow.pf_l3_sp = ElectricalOMCommon.Electrical2OMeditionFunctions.myRound(dbb.PF_L3, 5)
            ' A single-phase board shows only its phase voltage. Other boards show the three-phase
            ' and phase voltages as one text, for example "400 / 230".
            If dbb.type = 1 Then 'Single Phase
                dbrow.voltage = Math.Round(dbb.VoltsPhase, 2)
            Else
                dbrow.voltage = Math.Round(dbb.VoltsThreePhase, 2) & " / " & Math.Round(dbb.VoltsPhase, 2)
            End If
            '####################################################

            ldbDS.LoadTypeDB.Rows.Add(dbrow)
        Next
        ' The typed LoadTypesDataSet is returned as a DataSet. Callers that need the typed tables
        ' must cast it back.
        Return ldbDS
    End Function
End Module
