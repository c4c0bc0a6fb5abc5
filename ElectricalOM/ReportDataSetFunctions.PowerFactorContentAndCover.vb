' Builds the typed DataSets behind three reports: power factor correction, table of contents and
' cover page. The power factor builder points FinalCircuitEditor1 at the correction element and
' runs its load routine. It then copies the editor's computed text-box values into a PFC row and
' walks the panel tree recursively to list the loads that still have a power factor below 1. Label
' text is picked from the report language: Turkish, Polish, English when lang is "_en", and in
' some blocks a Greek fallback. The cover builder fills one header row with child revision,
' critical-warning and custom-attribute rows, and it merges attribute definitions from a file into
' the project data as a side effect.
Imports ElectricalOMCommon
Partial Module ReportDataSetFunctions
 
    ''' <summary>
    ''' Returns a PowerFactorDataSet with one TopFrame row, one Labels row and one PFC row, plus
    ''' ELEMENT rows for the uncorrected loads fed from the correction panel.
    ''' </summary>
    Friend Function GetPowerFactorReportDataSet(main As main, pfc As element) As DataSet
        ' The editor must be given pfc and loaded before any of its text boxes are read further
        ' down. Otherwise TextBox15, 29, 31, 48, 49, 51 and 53 would hold figures from whatever
        ' the editor last showed.
        main.FinalCircuitEditor1.this = pfc
        main.FinalCircuitEditor1.Dialog1_Load()
        Dim myData As New PowerFactorDataSet
        ' With constraints off, rows can be added to the tables without the dataset checking keys
        ' or relations as each row goes in.
        myData.EnforceConstraints = False
        'Fill data in myData
        Dim fRow As PowerFactorDataSet.TopFrameRow = myData.TopFrame.NewTopFrameRow
        ' Turkish and Polish are matched on the report language, and English on lang being "_en".
        ' There is no final Else here, so the TopFrame labels stay unset for any other language.
        If (main.getLangReport() = main.EnumLangReport.Turkish) Then
            fRow.Label_Date() = "Tarih"
            fRow.Label_Office = "Şirket"
            fRow.Label_Engineer = "Tasarımcı"
            fRow.Label_Scenario = "Senaryo"
        ElseIf (main.getLangReport() = main.EnumLangReport.Polish) Then
            fRow.Label_Date() = "Data"
            fRow.Label_Office = "Firma"
            fRow.Label_Engineer = "Projektant"
            fRow.Label_Scenario = "Scenariusz"
        ElseIf lang = "_en" Then
            fRow.Label_Date() = "Date"
            fRow.Label_Office = "Company"
            fRow.Label_Engineer = "Designer"
            fRow.Label_Scenario = "Scenario"
        End If
        ' The title is the power factor report description with " report" appended, whatever the
        ' language.
        fRow.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.PowerFactor) + " report"
        ' The logo image is stored in the row as a byte array.
        fRow.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image)
        fRow.Office = main.Options.ProjectInfoControl1.getFirmOffice()
        fRow.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        fRow.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        fRow.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        ' ToShortDateString formats the project date with the current culture, not the report
        ' language.
        fRow._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        fRow.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        myData.TopFrame.Rows.Add(fRow)
        ' The PFC row is created here but added to its table only after all its fields are set.
        Dim Row As PowerFactorDataSet.PFCRow = CType(myData.PFC.NewRow, PowerFactorDataSet.PFCRow)
        Dim rowL As PowerFactorDataSet.LabelsRow = CType(myData.Labels.NewRow, PowerFactorDataSet.LabelsRow)
        If (main.getLangReport() = main.EnumLangReport.Turkish) Then
            rowL.ELEMENT_DESCRIPTION = "Açıklama"
            rowL.DB_DESCRIPTION = "Connected to"
            rowL.RESULTS = "Sonuçlar"
            rowL.BEFORE_PF = "Bağlantıdan önce"
            rowL.AFTER_PF = "Bağlantıdan sonra"
            rowL.PF = "Güç katsayısı"
            rowL.GAIN_LABEL = "Güç katsayısı düzeltmesi uygulanmış kazanç"
            rowL.LOAD = "Yük (A)"
            rowL.SUMMARY_TITLE = "Güç katsayısı ile birlikte yüklerin özeti"
            rowL.PF_CALC_VAR = "Güç katsayısı kVAr"
        ElseIf (main.getLangReport() = main.EnumLangReport.Polish) Then
            rowL.ELEMENT_DESCRIPTION = "Opis"
            rowL.DB_DESCRIPTION = "Podłączone do"
            rowL.RESULTS = "Wyniki"
            rowL.BEFORE_PF = "Przed korektą"
            rowL.AFTER_PF = "Po korekcie"
            rowL.PF = "Współczynnik mocy"
            rowL.GAIN_LABEL = "Zysk dzięki korekcji współczynnika mocy"
            rowL.LOAD = "Obciążenie (A)"
            rowL.SUMMARY_TITLE = "Podsumowanie obciążeń z współczynnikiem mocy"
            rowL.PF_CALC_VAR = "Współczynnik mocy kVAr"
        ElseIf lang = "_en" Then
            rowL.ELEMENT_DESCRIPTION = "Description"
            rowL.DB_DESCRIPTION = "Connected to"
            rowL.RESULTS = "Results"
            rowL.BEFORE_PF = "Before correction"
            rowL.AFTER_PF = "After correction"
            rowL.PF = "Power factor"
            rowL.GAIN_LABEL = "Gain using power factor correction"
            rowL.LOAD = "Load (A)"
            rowL.SUMMARY_TITLE = "Summary of loads with power factor"
            rowL.PF_CALC_VAR = "Power factor kVAr"
        Else
            rowL.ELEMENT_DESCRIPTION = "Περιγραφή"
            rowL.DB_DESCRIPTION = "Σύνδεση"
            rowL.RESULTS = "Αποτελέσματα"
            rowL.BEFORE_PF = "Πριν τη διόρθωση"
            rowL.AFTER_PF = "Μετά τη διόρθωση"
            rowL.PF = "Συντελεστής ισχύος"
            rowL.GAIN_LABEL = "Κέρδος διόρθωσης συντελεστή ισχύος"
            rowL.LOAD = "Φορτίο (A)"
            rowL.SUMMARY_TITLE = "Ανάλυση φορτίων με συντελεστή ισχύος"
            rowL.PF_CALC_VAR = "Power factor kVAr"
        End If

        rowL.File_label = main.FILENAME_PATH
        rowL.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString)

        ' Starts from the Greek client prefix, and only Polish or lang "_en" replace it. A Turkish
        ' report therefore keeps this prefix unless lang is "_en".
        Dim client = "Πελάτης: "
        If (main.getLangReport() = main.EnumLangReport.Polish) Then
            client = "Klient: "
        ElseIf lang = "_en" Then
            client = "Client: "
        End If
        ' The project label is the project title, a line break, the client prefix and the client
        ' detail.
        rowL.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title + vbNewLine + client +
                               ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        rowL.Report_label = reportview.ReportDescription(reportview.EnumReportType.PowerFactor)

        myData.Labels.Rows.Add(rowL)
        Row.PFC = pfc.Description

        ' The panel returned for the correction element supplies the description and the key. That
        ' key is later copied into every ELEMENT row as DB_KEY, which ties those rows back to this
        ' PFC row.
        Dim db As db = pfc.getPFCPanel()
        Row.DB = db.Description
        Row.KEY = db.Key
        ' These values are copied as raw editor text: power factor, kW, kVAr and kVA before
        ' correction, then power factor, kVAr and kVA after correction.
        Row.PF = main.FinalCircuitEditor1.TextBox15.Text
        Row.KW = main.FinalCircuitEditor1.TextBox31.Text
        Row.KVAR = main.FinalCircuitEditor1.TextBox49.Text
        Row.KVA = main.FinalCircuitEditor1.TextBox53.Text
        Row.PF_CORRECTED = main.FinalCircuitEditor1.TextBox29.Text
        Row.KVAR_CORRECTED = main.FinalCircuitEditor1.TextBox48.Text
        Row.KVA_CORRECTED = main.FinalCircuitEditor1.TextBox51.Text
        ' A multiplier of exactly 1 selects 50 Hz for the capacitance calculation. Any other
        ' value, and the default when there is no active supply, selects 60 Hz only if it differs
        ' from 1. Since the default is 1, a missing supply means 50 Hz.
        Dim frequencyMultipier As Double = 1
        If pfc.ActiveSupply IsNot Nothing Then
            frequencyMultipier = pfc.ActiveSupply.FreqXMultiplier
        End If
        ' The capacitance uses the element's watt value divided by 1000 as kVAr. Type 1 takes the
        ' phase voltage and every other type takes the three-phase voltage, and the result is
        ' rounded to 2 decimals. For example, watt 25000 passes 25 kVAr.
        Row.CmicroFarad = Math.Round(getMicroFaradFromKVAr(pfc.watt / 1000, If(pfc.type = 1, pfc.VoltsPhase, pfc.VoltsThreePhase), If(frequencyMultipier = 1, 50, 60)), 2)
        ' This is the same watt/1000 figure shown as the calculated kVAr, so 12345 is passed as
        ' 12.345 to be rounded to 2 places.
        Row.PF_CALC_VAR = myRound(pfc.watt / 1000, 2)


        ' Gain is kVA before minus kVA after, clamped at 0, and the percent is taken relative to
        ' kVA before. For example, before 100 and after 80 gives gain 20 and 20%. A before value
        ' of 0 or less gives 0%.
        Dim gain As Double = 0
        Dim Percent_gain As Double = 0
        ' CDbl throws on text that is not numeric. The catch shows a message box and keeps going,
        ' so the row gets 0 for both values if the first conversion failed.
        Try
            gain = Math.Round(CDbl(main.FinalCircuitEditor1.TextBox53.Text) - CDbl(main.FinalCircuitEditor1.TextBox51.Text), 2)
            If (gain < 0) Then
                gain = 0
            End If
            If ((CDbl(main.FinalCircuitEditor1.TextBox53.Text)) > 0) Then
                Percent_gain = Math.Round(100 * gain / (CDbl(main.FinalCircuitEditor1.TextBox53.Text)), 2)
            Else
                Percent_gain = 0
            End If
        Catch ex As Exception
            MessageBox.Show("Error pfc")
        End Try
        ' Formats as, for example, "20kVA (20%)", with no space between the number and the unit.
        Row.PERCENT_GAIN = gain & "kVA" & " (" & Percent_gain & "%" & ")"
        myData.PFC.Rows.Add(Row)

        ' Passes the top panel's key, so rows found in nested sub-panels are still keyed to this
        ' one PFC row.
        AddPowerFactorCorrectionElementRows(myData, Row.KEY, db)

        Return myData
    End Function
    ''' <summary>
    ''' Recursive. A panel in predefined-load mode 1 gives a single summary row and its children are
    ''' not visited. Otherwise each sub-panel is searched with the same mainKey, and qualifying
    ''' elements are added one row each.
    ''' </summary>
    Private Sub AddPowerFactorCorrectionElementRows(ByRef data As PowerFactorDataSet, ByVal mainKey As String, ByVal db As db)
        If db.useDForPreDefineLoad = 1 Then
            ' The lowest of the three predefined phase power factors is taken. For example, 0.95,
            ' 0.9 and 1 give 0.9, and the panel is listed only when that minimum is below 1.
            Dim pfcMin As Double = Math.Min(db.PreDefinePF_L1, Math.Min(db.PreDefinePF_L2, db.PreDefinePF_L3))
            If pfcMin < 1 Then
                Dim Row As PowerFactorDataSet.ELEMENTRow = data.ELEMENT.NewRow

                Row.DESCRIPTION = db.Description
                ' The load shown is the highest phase current. For example, 10, 12 and 11 give 12.
                Row.LOAD = myRound(Math.Max(db.IB_L1, Math.Max(db.IB_L2, db.IB_L3)), 2)
                Row.PF = pfcMin
                Row.DB_KEY = mainKey
                data.ELEMENT.Rows.Add(Row)
            End If
        Else
            For Each node As Tree.TreeNode In db.Nodes
                If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                    ' Sub-panels recurse with the original mainKey, not their own key.
                    AddPowerFactorCorrectionElementRows(data, mainKey, CType(node, db))
                ElseIf node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                    Dim e As element = CType(node, element)
                    ' The filter and the row description use the element's schedule parent cast to
                    ' db, not the panel currently being iterated.
                    Dim _db As db = CType(e.ParentForSchedules, db)

                    ' Only schedule parents in mode 0 or 2 contribute element rows.
                    If _db.useDForPreDefineLoad = 0 OrElse _db.useDForPreDefineLoad = 2 Then
                        ' Correction elements and SPD elements are skipped, along with elements
                        ' that already have a power factor of 1 or more or no current.
                        If Not e.TypeElement.IsPFC AndAlso Not e.SPD AndAlso e.pf < 1 AndAlso e.Ib > 0 Then

                            Dim row As PowerFactorDataSet.ELEMENTRow = data.ELEMENT.NewRow

                            ' The description reads as "panel > element".
                            row.DESCRIPTION = _db.Description & " > " & e.Description
                            row.LOAD = myRound(e.Ib, 2)
                            row.PF = myRound(e.pf, 2)
                            row.DB_KEY = mainKey
                            data.ELEMENT.Rows.Add(row)
                        End If
                    End If
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Each pages entry maps a page name to an array whose item 0 is the page number and item 1 a
    ''' heading flag. Entries are processed in the order pages.Keys yields them. Every heading
    ''' starts a new section number, and that heading's name is carried in the Heading column of the
    ''' rows after it.
    ''' </summary>
    Friend Function GetContentReportDataSet(main As main, pages As Dictionary(Of String, Object())) As DataSet
        Dim myData As New ContentReportDataSet
        ' Section and Heading are added at run time, so they are set through the row indexer
        ' rather than through typed properties.
        myData.Contents.Columns.Add("Section", GetType(Integer))
        myData.Contents.Columns.Add("Heading", GetType(String))
        Dim pageNames As New List(Of String)(pages.Keys)
        Dim sectionIndex As Integer = 0
        Dim currentHeading As String = ""

        For i As Integer = 0 To pageNames.Count - 1
            Dim pageName As String = pageNames(i)
            Dim isHeading As Boolean = CBool(pages(pageName)(1))

            If isHeading Then
                sectionIndex += 1
                currentHeading = pageName

                ' A heading directly followed by a non-heading gets no row of its own; it appears
                ' only as the Heading value of its pages. A heading followed by another heading,
                ' or one that is last, gets its own row with an empty title. For example, A(h),
                ' a1, a2, B(h), C(h) gives a1 and a2 in section 1 under A, then B in section 2 and
                ' C in section 3.
                If i + 1 < pageNames.Count AndAlso CBool(pages(pageNames(i + 1))(1)) = False Then
                    Continue For
                End If
            End If

            Dim Row As ContentReportDataSet.ContentsRow = CType(myData.Contents.NewRow(), ContentReportDataSet.ContentsRow)
            ' Non-heading titles get a long run of dots appended after the page name.
            Row.Title = If(isHeading, "", pageName & " ..............................................................................................................................................................................................................")
            Row.Page = CStr(pages(pageName)(0))
            Row.Main = isHeading
            Row("Section") = sectionIndex
            Row("Heading") = currentHeading

            myData.Contents.Rows.Add(Row)
        Next


        'Fill data in myData
        Dim rowL As ContentReportDataSet.LabelsRow = CType(myData.Labels.NewRow, ContentReportDataSet.LabelsRow)
        ' The labels row is built as in the power factor report, with the same client prefix rule,
        ' but uses the content report description.
        rowL.File_label = main.FILENAME_PATH
        rowL.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString)
        Dim client = "Πελάτης: "
        If (main.getLangReport() = main.EnumLangReport.Polish) Then
            client = "Klient: "
        ElseIf lang = "_en" Then
            client = "Client: "
        End If
        rowL.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title + vbNewLine + client +
                               ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        rowL.Report_label = reportview.ReportDescription(reportview.EnumReportType.Content)
        myData.Labels.Rows.Add(rowL)
        Return myData
    End Function
    ''' <summary>
    ''' Fills one HeaderInfo row with id 1, and the revision and critical-warning rows point to it
    ''' through parent_id 1. showRevisions is set True when at least one revision exists.
    ''' showWarnings is set True when the critical count is positive and warnings are not excluded
    ''' from the cover, even if no warning rows end up being added.
    ''' </summary>
    Friend Function GetCoverReportDataSet(main As main, ByRef showWarnings As Boolean, ByRef showRevisions As Boolean) As DataSet
        Dim myData As New HeaderReportDataSet
        'Fill data in myData
        Dim Row As HeaderReportDataSet.HeaderInfoRow = CType(myData.HeaderInfo.NewRow, HeaderReportDataSet.HeaderInfoRow)
        Row.id = 1
        ' These three English labels are overwritten only in the Greek branch, so Turkish, Polish
        ' and English reports keep them.
        Row.ProjectNo_label = "Project no."
        Row.DocNo_label = "Document no."
        Row.DocTitle_label = "Document title"
        If (main.getLangReport() = main.EnumLangReport.Turkish) Then
            Row.ProjectClient_label = "Müsteri"
            Row.OfficeDesigner_label = "Danışman"
            Row.OfficeCompany_label = "Proje Ofisi"
            Row.ProjectDate_label = "Tarih"
            Row.ProjectTitle_label = "Başlık"

            Row.Revision = "Tadile"
            Row.RevisionBy_label = "Tadile eden"
            Row.RevisionDate_label = "Tadilat tarihi"
            Row.RevisionComment_label = "Açıklama"
            Row.revisions_label = "Yapılan tadilatlar"

            Row.critical_warnings_label = "Projedeki kritik uyarılar"
            Row.critical_warnings_element_label = "Kritik unsur"
            Row.critical_warnings_description_label = "Uyarı açıklaması"

            Row.Scenario_label = "İşletim senaryosu"

        ElseIf (main.getLangReport() = main.EnumLangReport.Polish) Then
            Row.ProjectClient_label = "Klient"
            Row.OfficeDesigner_label = "Projektant"
            Row.OfficeCompany_label = "Firma"
            Row.ProjectDate_label = "Data"
            Row.ProjectTitle_label = "Tytuł"

            Row.Revision = "Rewizja"
            Row.RevisionBy_label = "Rewizja przez"
            Row.RevisionDate_label = "Data rewizji"
            Row.RevisionComment_label = "Komentarz"
            Row.revisions_label = "Rewizje projektu"

            Row.critical_warnings_label = "Krytyczne ostrzeżenia w projekcie"
            Row.critical_warnings_element_label = "Krytyczny element"
            Row.critical_warnings_description_label = "Opis ostrzeżenia"

            Row.Scenario_label = "Scenariusz operacyjny"
        ElseIf lang = "_en" Then
            Row.ProjectClient_label = "Client"
            Row.OfficeDesigner_label = "Designer"
            Row.OfficeCompany_label = "Company"
            Row.ProjectDate_label = "Date"
            Row.ProjectTitle_label = "Title"

            Row.Revision = "Revision"
            Row.RevisionBy_label = "Revision by"
            Row.RevisionDate_label = "Revision date"
            Row.RevisionComment_label = "Comment"
            Row.revisions_label = "Project revisions"

            Row.critical_warnings_label = "Critical warnings in project"
            Row.critical_warnings_element_label = "Critical element"
            Row.critical_warnings_description_label = "Warning description"

            Row.Scenario_label = "Operation scenario"
        Else  'Greek default
            Row.ProjectClient_label = "Πελάτης"
            Row.OfficeDesigner_label = "Μελετητής"
            Row.OfficeCompany_label = "Εταιρεία"
            Row.ProjectDate_label = "Ημερομηνία"
            Row.ProjectTitle_label = "Τίτλος"

            Row.Revision = "Έλεγχος"
            Row.RevisionBy_label = "Έλεγχος από"
            Row.RevisionDate_label = "Ημερομηνία"
            Row.RevisionComment_label = "Σχόλια"
            Row.revisions_label = "Ελέγχοι έργου"

            Row.critical_warnings_label = "Κρίσιμες προειδοποιήσεις στο έργο"
            Row.critical_warnings_element_label = "Κρίσιμα στοιχεία"
            Row.critical_warnings_description_label = "Περιγραφή προειδοποίησης"

            Row.Scenario_label = "Σενάριο λειτουργίας"

            Row.ProjectNo_label = "Αρ. έργου"
            Row.DocNo_label = "Αρ. μελέτης"
            Row.DocTitle_label = "Τίτλος μελέτης"
        End If
        Row.copywrite = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString)
        Row.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image)
        ' Logo_2 is filled only when a second image exists and its checkbox is ticked; otherwise
        ' the field is left unset.
        If main.Options.ProjectInfoControl1.PictureBoxLogo2.Image IsNot Nothing AndAlso main.Options.ProjectInfoControl1.CheckBoxUseLogo2.Checked Then
            Row.Logo_2 = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo2.Image)
        End If
        Row.OfficeCompany = main.Options.ProjectInfoControl1.getFirmOffice()
        Row.OfficeDesigner = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        Row.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        Row.ProjectClient = main.Options.ProjectInfoControl1.TextBoxClient.Text
        Row.ProjectDate = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        Row.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        Row.ProjectNo = main.Options.ProjectInfoControl1.TextBoxProjectNo.Text
        Row.DocNo = main.Options.ProjectInfoControl1.TextBoxStudyNo.Text
        Row.DocTitle = main.Options.ProjectInfoControl1.TextBoxStudyDescr.Text
        Row.Stage = main.Options.ProjectInfoControl1.ComboBoxStage.Text
        Row.Status = main.Options.ProjectInfoControl1.ComboBoxStatus.Text
        ' Notes are copied only when the include flag is on and the notes are non-empty.
        If main.ProjectData().ProjectInfo.IncludeNotesInContent AndAlso main.ProjectData().ProjectInfo.ProjectNotes IsNot Nothing AndAlso
            main.ProjectData().ProjectInfo.ProjectNotes.Length > 0 Then
            Row.Notes = main.ProjectData().ProjectInfo.ProjectNotes
        End If

        myData.HeaderInfo.Rows.Add(Row)

        showRevisions = False
        showWarnings = False
        ' Revision ids run 1..n. The counter is reset further down, so critical-warning ids also
        ' start at 1.
        Dim startIndex As Integer = 0
        For Each revision As ProjectInfo.ProjectRevision In main.ProjectData().ProjectInfo.ProjectRevisions
            showRevisions = True
            Dim rowRev As HeaderReportDataSet.RevisionsRow = CType(myData.Revisions.NewRow, HeaderReportDataSet.RevisionsRow)
            startIndex += 1
            rowRev.id = startIndex
            rowRev.parent_id = 1
            rowRev.Revision = revision.Revision
            rowRev.RevisionBy = revision.RevisionBy
            rowRev.RevisionDate = revision.RevisionDate
            rowRev.RevisionComment = revision.RevisionComment
            myData.Revisions.Rows.Add(rowRev)
        Next
        startIndex = 0
        If main.total_count_warnings_critical > 0 AndAlso Not main.ProjectData().ExcludeWarningsFromCoverPage Then  'Critical only
            showWarnings = True
            ' Each top-level tree node is treated as a supply. Its CriticalWarnings collections
            ' "elementDescription", "element", "comment" and "commendation" are read in parallel
            ' by index, with the count taken from "elementDescription".
            For Each phase As supply In main.TreeView1.Nodes
                If phase.CriticalWarnings IsNot Nothing AndAlso phase.CriticalWarnings.Count > 0 AndAlso phase.MainDb() IsNot Nothing Then
                    For i As Integer = 0 To phase.CriticalWarnings("elementDescription").count - 1
                        Dim rowWarnings5 As HeaderReportDataSet.CriticalWarningsRow = CType(myData.CriticalWarnings.NewRow, HeaderReportDataSet.CriticalWarningsRow)
                        startIndex += 1
                        rowWarnings5.id = startIndex
                        rowWarnings5.parent_id = 1
                        Dim t As Tree.TreeNode = CType(phase.CriticalWarnings("element")(i), Tree.TreeNode)
                        ' A node whose Name starts with "Supply" is shown by its Text. Any other
                        ' node is cast to element and prefixed with the phase text when the phase
                        ' is its direct schedule parent; otherwise its own description with its
                        ' parent is used.
                        If t.Name.StartsWith("Supply") Then
                            rowWarnings5.element = t.Text
                        Else
                            Dim e = CType(t, element)
                            If e.ParentForSchedules() Is phase Then
                                rowWarnings5.element = phase.Text + " > " + CType(t, element).Description
                            Else
                                rowWarnings5.element = e.GetDescriptionWithParent()
                            End If
                        End If
                        rowWarnings5.description = phase.CriticalWarnings("comment")(i)
                        rowWarnings5.details = phase.CriticalWarnings("commendation")(i)
                        myData.CriticalWarnings.Rows.Add(rowWarnings5)
                    Next
                End If
            Next
        End If

        ' The path is built by plain string concatenation, so the directory string must already
        ' end with a separator.
        Dim cattrDef As String = Directories.Dir.CustomAttributes.ToString + "cattr.dat"
        ' The dictionary is created on the project itself, so the merge below writes into the
        ' project's own dictionary.
        If main.ProjectData.GlobalCustomAttributes Is Nothing Then
            main.ProjectData.GlobalCustomAttributes = New Dictionary(Of String, (String, String, Boolean))()
        End If

        ' A file entry is added only when it has Guid and Name, its Cover value converts to True,
        ' and its Guid is not already present, so existing project entries win over the file.
        ' Item3 stores the result of Boolean.TryParse on the same Cover text, and Value may be
        ' Nothing when the attribute is absent.
        If IO.File.Exists(cattrDef) Then
            Dim attrDoc = XDocument.Load(cattrDef)
            For Each attr In attrDoc.Root.Elements
                If attr.Attribute("Guid")?.Value IsNot Nothing AndAlso attr.Attribute("Name")?.Value IsNot Nothing Then
                    If attr.Attribute("Cover")?.Value IsNot Nothing AndAlso CBool(attr.Attribute("Cover").Value) AndAlso
                        Not main.ProjectData.GlobalCustomAttributes.ContainsKey(attr.Attribute("Guid").Value) Then
                        Dim val As Boolean
                        Boolean.TryParse(attr.Attribute("Cover")?.Value, val)
                        main.ProjectData.GlobalCustomAttributes.Add(attr.Attribute("Guid").Value,
                                                                New ValueTuple(Of String, String, Boolean)(attr.Attribute("Name")?.Value,
                                                                 attr.Attribute("Value")?.Value, val))
                    End If
                End If
            Next
        End If

        ' Every project entry, whether it came from the file or not, becomes a row only when its
        ' name and value are not blank and its flag is True. Each row uses id 1 to tie it to the
        ' single header row.
        If ((main.ProjectData.GlobalCustomAttributes IsNot Nothing AndAlso main.ProjectData.GlobalCustomAttributes.Count > 0)) Then
            For Each attr In main.ProjectData.GlobalCustomAttributes
                If Not String.IsNullOrWhiteSpace(attr.Value.Item1) AndAlso Not String.IsNullOrWhiteSpace(attr.Value.Item2) AndAlso
                    attr.Value.Item3 Then
                    Dim rowAttr As HeaderReportDataSet.CustomAttributesRow = CType(myData.CustomAttributes.NewRow, HeaderReportDataSet.CustomAttributesRow)
                    rowAttr.id = 1
                    rowAttr.AttrName = attr.Value.Item1
                    rowAttr.AttrValue = attr.Value.Item2
                    myData.CustomAttributes.Rows.Add(rowAttr)
                End If
            Next
        End If

        Return myData
    End Function

End Module
