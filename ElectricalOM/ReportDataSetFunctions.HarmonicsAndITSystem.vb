' Builds the data sets behind the harmonic assessment report and the two IT-system touch-voltage
' reports (first fault and second fault), and decides whether a board belongs in the boards
' report. Each builder creates a typed data set with constraint checking off. It fills one
' TopFrame row from the project info controls and one Labels row with captions picked by report
' language, then hands off to a routine that adds the body rows. For the first-fault report,
' getAllTxITsystem gathers qualifying boards under every supply in the tree.
' AddITSystemRowsFirstFault then walks each of those boards, adding board rows and feeding totals
' back through ByRef arguments into that board's Transformer row. The second-fault report instead
' recurses through AddITSystemRows from the single board it is given.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.db

Imports System.Security.Cryptography


Imports System.Management
Imports MiviTro.Geometry
Imports ElectricalOMCommon.ConductorCharacteristics
Imports DevExpress.Utils.Layout
Imports DevExpress.XtraRichEdit.Model

Partial Module ReportDataSetFunctions

#Region "harmonics"

    ''' <summary>
    ''' Returns a DataSetBoards with one TopFrame row, one Labels row and the board rows that
    ''' AddBoardRowsHarmonic adds for the given board and this project's main form.
    ''' </summary>
    Friend Function GetHarmonicsReportDataSet(main As main, db As ElectricalOMCommon.db, Optional with_incomers As Boolean = False) As DataSet

        Dim DATA As New DataSetBoards
        ' With constraints off, rows can be added one table at a time without the typed set
        ' rejecting them for keys or relations that are not yet satisfied.
        DATA.EnforceConstraints = False
        Dim tblTopFrame As DataSetBoards.TopFrameRow
        Dim tblLabels As DataSetBoards.LabelsRow
        Dim BackColor As Color
        '============================================
        'TOP FRAME------------BOARDS-TOPFRAME
        tblTopFrame = DATA.TopFrame.NewTopFrameRow

        ' Turkish and Polish come from the report language setting. Otherwise English captions are
        ' written only when lang is "_en"; in any other case the four top-frame caption fields are
        ' left unassigned.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            tblTopFrame.Label_Date = "Tarih"
            tblTopFrame.Label_Office = "Şirket"
            tblTopFrame.Label_Engineer = "Tasarımcı"
            tblTopFrame.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            tblTopFrame.Label_Date = "Data"
            tblTopFrame.Label_Office = "Firma"
            tblTopFrame.Label_Engineer = "Projektant"
            tblTopFrame.Label_Scenario = "Scenariusz"
        Else
            If lang = "_en" Then
                tblTopFrame.Label_Date = "Date"
                tblTopFrame.Label_Office = "Company"
                tblTopFrame.Label_Engineer = "Designer"
                tblTopFrame.Label_Scenario = "Scenario"
            End If
        End If

        'HARMONIC ASSESMENT REPORT
        tblTopFrame.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.HarmonicAssessment) & " report"

        ' The header values are read directly from the live project info controls: logo image as
        ' bytes, firm, designer, title, client, short-format date and scenario.
        tblTopFrame.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image)
        tblTopFrame.Office = main.Options.ProjectInfoControl1.getFirmOffice
        tblTopFrame.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        tblTopFrame.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        tblTopFrame.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        tblTopFrame._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        tblTopFrame.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        DATA.TopFrame.Rows.Add(tblTopFrame)
        '============================================
        'LABELS------------BOARDS-LABELS
        tblLabels = DATA.Labels.NewRow
        ' Same language order as the top frame, but here the final fallback, when lang is not
        ' "_en", fills the captions in Greek.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            tblLabels.description = "Pano açıklaması"
            tblLabels.supply_from = "Supply from"
            tblLabels.volts = "Volt (V)"
            tblLabels.cable = "İletken"
            tblLabels.protection = "Koruyucu cihazlar"
            tblLabels.incomer = "Besleme cihazları"
            tblLabels.location = "Konum"
            tblLabels.phase = "Faz"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            tblLabels.description = "Opis tablicy"
            tblLabels.supply_from = "Zasilane z"
            tblLabels.volts = "Napięcie (V)"
            tblLabels.cable = "Przewód"
            tblLabels.protection = "Urządzenia ochronne"
            tblLabels.incomer = "Urządzenia zasilające"
            tblLabels.location = "Lokalizacja"
            tblLabels.phase = "Faza"
        Else
            If lang = "_en" Then
                tblLabels.description = "Board description"
                tblLabels.supply_from = "Supply from"
                tblLabels.volts = "Volts (V)"
                tblLabels.cable = "Conductor"
                tblLabels.protection = "Protective devices"
                tblLabels.incomer = "Incomer devices"
                tblLabels.location = "Location"
                tblLabels.phase = "Phase"
            Else
                tblLabels.description = "Περιγραφή πίνακα"
                tblLabels.supply_from = "Παροχή από"
                tblLabels.volts = "Τάση (V)"
                tblLabels.cable = "Αγωγός"
                tblLabels.protection = "Μέσα προστασίας"
                tblLabels.incomer = "Συσκευές άφιξης"
                tblLabels.location = "Τοποθεσία"
                tblLabels.phase = "Φάση"
            End If
        End If
        ' The file label is the project's file path, and the license label is derived from the
        ' regulation string.
        tblLabels.File_label = main.FILENAME_PATH
        tblLabels.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString)
        ' The client prefix starts in Greek, is replaced for Polish, and otherwise becomes English
        ' only when lang is "_en". A Turkish report therefore also ends up with the English or the
        ' Greek prefix, depending on lang.
        Dim labelClient As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            labelClient = "Klient: "
        ElseIf lang = "_en" Then
            labelClient = "Client: "
        End If
        ' Produces two lines: the project title, then the client prefix followed by the client
        ' detail.
        tblLabels.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine & labelClient & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        tblLabels.Report_label = reportview.ReportDescription(reportview.EnumReportType.HarmonicAssessment)
        ' Phase captions come from the user's own phase names, so the harmonic rows can be headed
        ' with them.
        tblLabels.L1TXT = main.UserL1Txt
        tblLabels.L2TXT = main.UserL2Txt
        tblLabels.L3TXT = main.UserL3Txt
        DATA.Labels.Rows.Add(tblLabels)


        BackColor = Color.Transparent
        ' Everything below the header rows is added by this call, using the board passed in and a
        ' transparent back color.
        AddBoardRowsHarmonic(db, DATA, main, BackColor)


        Return DATA

    End Function

#End Region

#Region "UK ITsystem"

    ''' <summary>
    ''' Builds the first-fault IT-system report across the whole project. It has one Transformer row
    ''' for each qualifying board found, with a set of Board rows for each one.
    ''' </summary>
    Friend Function GetITSystemTVReportFirstFaultDataSet(main As main) As DataSet
        Dim DATA As New DataSetITSystemFirstFault
        DATA.EnforceConstraints = False
        ' Filled by getAllTxITsystem from every supply; the order of entries is the order of the
        ' Transformer rows.
        Dim transformers As New List(Of ElectricalOMCommon.db)

        Dim tblTopFrame As DataSetITSystemFirstFault.TopFrameRow
        Dim tblLabels As DataSetITSystemFirstFault.LabelsRow
        '============================================
        'TOP FRAME------------Boards-TopFrame
        tblTopFrame = DATA.TopFrame.NewTopFrameRow
        If main.getLangReport = main.EnumLangReport.Turkish Then
            tblTopFrame.Label_Date = "Tarih"
            tblTopFrame.Label_Office = "Şirket"
            tblTopFrame.Label_Engineer = "Tasarımcı"
            tblTopFrame.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            tblTopFrame.Label_Date = "Data"
            tblTopFrame.Label_Office = "Firma"
            tblTopFrame.Label_Engineer = "Projektant"
            tblTopFrame.Label_Scenario = "Scenariusz"
        Else
            If lang = "_en" Then
                tblTopFrame.Label_Date = "Date"
                tblTopFrame.Label_Office = "Company"
                tblTopFrame.Label_Engineer = "Designer"
                tblTopFrame.Label_Scenario = "Scenario"
            End If
        End If

        ' The title and the Report_label use the first-fault report type; the header and labels
        ' are otherwise built as in the other builders.
        tblTopFrame.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.ITSystemTouchVoltage1stFault) & " report"

        tblTopFrame.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image)
        tblTopFrame.Office = main.Options.ProjectInfoControl1.getFirmOffice
        tblTopFrame.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        tblTopFrame.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        tblTopFrame.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        tblTopFrame._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        tblTopFrame.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        DATA.TopFrame.Rows.Add(tblTopFrame)
        '============================================
        'LABELS------------Boards-LABELS
        tblLabels = DATA.Labels.NewRow
        If main.getLangReport = main.EnumLangReport.Turkish Then
            tblLabels.description = "Açıklaması"
            tblLabels.supply_from = "Supply from"
            tblLabels.volts = "Volt (V)"
            tblLabels.cable = "İletken"
            tblLabels.protection = "Koruyucu cihazlar"
            tblLabels.incomer = "Besleme cihazları"
            tblLabels.location = "Konum"
            tblLabels.phase = "Faz"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            tblLabels.description = "Opis obwodu"
            tblLabels.supply_from = "Zasilane z"
            tblLabels.volts = "Napięcie (V)"
            tblLabels.cable = "Przewód"
            tblLabels.protection = "Urządzenia ochronne"
            tblLabels.incomer = "Urządzenia zasilające"
            tblLabels.location = "Lokalizacja"
            tblLabels.phase = "Faza"
        Else
            If lang = "_en" Then
                tblLabels.description = "Circuit description"
                tblLabels.supply_from = "Supply from"
                tblLabels.volts = "Volts (V)"
                tblLabels.cable = "Conductor"
                tblLabels.protection = "Protective devices"
                tblLabels.incomer = "Incomer devices"
                tblLabels.location = "Location"
                tblLabels.phase = "Phase"
            Else
                tblLabels.description = "Περιγραφή κυκλώματος"
                tblLabels.supply_from = "Παροχή από"
                tblLabels.volts = "Τάση (V)"
                tblLabels.cable = "Αγωγός"
                tblLabels.protection = "Μέσα προστασίας"
                tblLabels.incomer = "Συσκευές άφιξης"
                tblLabels.location = "Τοποθεσία"
                tblLabels.phase = "Φάση"
            End If
        End If
        tblLabels.File_label = main.FILENAME_PATH
        tblLabels.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString)
        Dim labelClient As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            labelClient = "Klient: "
        ElseIf lang = "_en" Then
            labelClient = "Client: "
        End If
        tblLabels.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine & labelClient & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        tblLabels.Report_label = reportview.ReportDescription(reportview.EnumReportType.ITSystemTouchVoltage1stFault)
        DATA.Labels.Rows.Add(tblLabels)
        '============================================
        For Each node As ElectricalOMCommon.supply In main.TreeView1.Nodes
            If node.MainDb IsNot Nothing Then
                getAllTxITsystem(node.MainDb, transformers)
            End If
        Next

        For Each tx In transformers
            ' Skipped boards, and boards with no child nodes, get no Transformer row and no Board
            ' rows.
            If tx.SkipReport(main.ProjectData.ExcludeExisting) OrElse tx.Nodes.Count <= 0 Then Continue For
            ' These accumulators start at zero for each board and are passed ByRef, so
            ' AddITSystemRowsFirstFault fills them across its whole recursive walk.
            Dim totalCableLength As Double = 0
            Dim maxrAeventualTV As Double = 0
            Dim iffAeventualTV As Double = 0
            Dim aeventualTV As Double = 0

            Dim row_as_TX = DATA.Transformer.NewTransformerRow

            row_as_TX.ID = tx.Key
            ' A main board is described through its parent supply: that supply's name, its
            ' property-grid description, and a rating line. Its source is fixed as "Grid".
            If tx.IsMainDb Then
                row_as_TX.description = CType(tx.Parent, supply).Text

                row_as_TX.Supply_from = "Grid"
                row_as_TX.TxInfo = CType(tx.Parent, supply).DescriptionForPropertyGrid
                row_as_TX.Voltage = "Rating: " & CType(tx.Parent, supply).TransformerKVA & "kVA   Earthing System:" & CType(tx.Parent, supply).EarthingSystemForPropertyGrid


            Else
                row_as_TX.description = tx.Description
                ' ParentForSchedules can be either a supply or a board, so the source name is read
                ' from Text or from Description to match.
                If TypeOf (tx.ParentForSchedules) Is ElectricalOMCommon.supply Then
                    row_as_TX.Supply_from = CType(tx.ParentForSchedules, supply).Text
                Else
                    row_as_TX.Supply_from = CType(tx.ParentForSchedules, db).Description
                End If

                ' The schematic description can span several lines; new lines are replaced with
                ' spaces so it fits one cell.
                row_as_TX.Voltage = tx.getDescriptionForSchematic().Replace(vbNewLine, " ")
                row_as_TX.TxInfo = tx.kind_description

            End If


            ' tx is passed twice. The first copy supplies the Key that links each Board row to
            ' this Transformer row; the second is the node the walk starts from.
            AddITSystemRowsFirstFault(tx, tx, DATA, main, totalCableLength, iffAeventualTV, maxrAeventualTV, aeventualTV)
            row_as_TX.Freq = tx.Frequency
            row_as_TX.TotalLength = element.ReportLength(totalCableLength)
            ' RAmax and Iff are rounded to two decimals. TouchVolts is the touch-voltage limit of
            ' the element that produced the lowest RAmax.
            row_as_TX.RAmax = Math.Round(maxrAeventualTV, 2)
            row_as_TX.Iff = Math.Round(iffAeventualTV, 2)
            row_as_TX.TouchVolts = aeventualTV
            DATA.Transformer.Rows.Add(row_as_TX)
        Next


        Return DATA
    End Function

    ''' <summary>
    ''' Collects AC transformers with an isolated secondary, and isolated unearthed boards fed from
    ''' an IT supply. DC ones are passed over. Main boards' children are searched too. Only Circuit
    ''' children are followed, so nested matches are listed as well.
    ''' </summary>
    Public Sub getAllTxITsystem(db As db, ByRef list As List(Of ElectricalOMCommon.db))
        ' A board qualifies if it is an isolated transformer, or if it is isolated and unearthed
        ' and fed from an active supply flagged as IT. ActiveSupply is tested for Nothing before
        ' its flag is read.
        If (db.IsTransformer AndAlso db.TransformerIsolated) OrElse (db._IsolatedNoEarth AndAlso db.ActiveSupply IsNot Nothing AndAlso db.ActiveSupply._ITSystem) Then
            If db.DC Then 'means not ac
            Else
                list.Add(db)
            End If
        End If

        ' The search continues below a main board, so transformers under it are collected too.
        For Each child As element In db.Nodes
            If child.TreeNodeType = element.EnumTreeNodeType.Circuit Then
                getAllTxITsystem(CType(child, db), list)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds Board rows for one board listed by getAllTxITsystem. A main board that is itself
    ''' isolated and unearthed gets one row describing itself. Any other board has its child nodes
    ''' walked, with one row per isolated, unearthed, unskipped child. Every row carries tx.Key as
    ''' ELEMENT_ID. totL, iff, ramax and tv are accumulated through ByRef across the recursion.
    ''' </summary>
    Public Sub AddITSystemRowsFirstFault(tx As db, dd As element, ByRef DATA As DataSetITSystemFirstFault, main As main, ByRef totL As Double, ByRef iff As Double, ByRef ramax As Double, ByRef tv As Double)
        If tx.IsMainDb AndAlso tx._IsolatedNoEarth Then
            If dd.SkipReport(main.ProjectData.ExcludeExisting) = False Then
                ' In the main-board case the row describes tx itself, so its own cable, length and
                ' voltages are reported.
                Dim it As element = tx
                If it._IsolatedNoEarth AndAlso it.SkipReport(main.ProjectData.ExcludeExisting) = False Then

                    Dim tblProtectiveDevice As DataSetITSystemFirstFault.BoardRow
                    tblProtectiveDevice = DATA.Board.NewBoardRow

                    tblProtectiveDevice.ELEMENT_ID = tx.Key
                    If TypeOf (it.ParentForSchedules) Is ElectricalOMCommon.supply Then
                        tblProtectiveDevice.Supply_from = CType(it.ParentForSchedules, supply).Text
                    Else
                        tblProtectiveDevice.Supply_from = CType(it.ParentForSchedules, db).Description
                    End If
                    tblProtectiveDevice.Description = it.Description

                    If it.HideConductor Then
                        tblProtectiveDevice.cable = "-"
                        tblProtectiveDevice.Length = "-"
                    Else
                        ' The cable cell holds the symbol and short description. A third line with
                        ' the cable ID is added only when the display scheme is CableID or
                        ' CableIDAndMankup and the ID is not empty.
                        tblProtectiveDevice.cable = it.CableSymbolization & vbNewLine & it.CableShortDiscription & If((it.CableDisplayShceme = element.EnumCableDisplayShceme.CableID OrElse it.CableDisplayShceme = element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso (it.CableID IsNot Nothing AndAlso it.CableID.Length > 0), vbNewLine & it.CableID, "")
                        tblProtectiveDevice.Length = element.ReportLength(it.length)
                    End If

                    ' Type 1 shows the phase voltage only. Any other type shows "three-phase /
                    ' phase", each rounded to two decimals, e.g. 400 and 230.9401 give "400 /
                    ' 230.94".
                    If it.type = 1 Then
                        tblProtectiveDevice.volts = Math.Round(it.VoltsPhase, 2)
                    Else
                        tblProtectiveDevice.volts = Math.Round(it.VoltsThreePhase, 2) & " / " & Math.Round(it.VoltsPhase, 2)
                    End If

                    ' The raw length is summed, not the formatted text, so hidden conductors still
                    ' count toward the board's total.
                    totL = totL + it.length

                    tblProtectiveDevice.ITTouchVoltsLimit = it.TVL_IT

                    ' The result is read as an array: index 0 is the first-fault current and index
                    ' 1 is RAmax, as the two assignments below use them.
                    Dim itdata = NR_ITSignaling.calcITSystemIffandRAmax(it, it.length, it.s1, it.cable, it.type, it.VoltsPhase, it.Frequency, it.TVL_IT)
                    tblProtectiveDevice.FirstFault = Math.Round(itdata(0), 2)
                    tblProtectiveDevice.RAmax = Math.Round(itdata(1), 2)

                    DATA.Board.Rows.Add(tblProtectiveDevice)
                    ' Keeps the element with the smallest RAmax, with 0 meaning none kept yet. For
                    ' example, RAmax values of 120, then 80, then 150 leave 80, together with that
                    ' element's Iff and limit.
                    If ramax = 0 OrElse ramax > itdata(1) Then iff = itdata(0) : ramax = itdata(1) : tv = it.TVL_IT 'most risky
                End If

            End If
        Else
            For Each child As element In dd.Nodes
                ' Any child node type can get a row here, as long as it is isolated, unearthed and
                ' not skipped by the exclude-existing setting.
                If child._IsolatedNoEarth AndAlso child.SkipReport(main.ProjectData.ExcludeExisting) = False Then
                    Dim tblProtectiveDevice As DataSetITSystemFirstFault.BoardRow
                    tblProtectiveDevice = DATA.Board.NewBoardRow

                    tblProtectiveDevice.ELEMENT_ID = tx.Key
                    If TypeOf (child.ParentForSchedules) Is ElectricalOMCommon.supply Then
                        tblProtectiveDevice.Supply_from = CType(child.ParentForSchedules, supply).Text
                    Else
                        tblProtectiveDevice.Supply_from = CType(child.ParentForSchedules, db).Description
                    End If
                    tblProtectiveDevice.Description = child.Description

                    If child.HideConductor Then
                        tblProtectiveDevice.cable = "-"
                        tblProtectiveDevice.Length = "-"
                    Else
                        tblProtectiveDevice.cable = child.CableSymbolization & vbNewLine & child.CableShortDiscription & If((child.CableDisplayShceme = element.EnumCableDisplayShceme.CableID OrElse child.CableDisplayShceme = element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso (child.CableID IsNot Nothing AndAlso child.CableID.Length > 0), vbNewLine & child.CableID, "")
                        tblProtectiveDevice.Length = element.ReportLength(child.length)
                    End If

                    If child.type = 1 Then
                        tblProtectiveDevice.volts = Math.Round(child.VoltsPhase, 2)
                    Else
                        tblProtectiveDevice.volts = Math.Round(child.VoltsThreePhase, 2) & " / " & Math.Round(child.VoltsPhase, 2)
                    End If

                    totL = totL + child.length

                    tblProtectiveDevice.ITTouchVoltsLimit = child.TVL_IT

                    Dim itdata = NR_ITSignaling.calcITSystemIffandRAmax(child, child.length, child.s1, child.cable, child.type, child.VoltsPhase, child.Frequency, child.TVL_IT)
                    tblProtectiveDevice.FirstFault = Math.Round(itdata(0), 2)
                    tblProtectiveDevice.RAmax = Math.Round(itdata(1), 2)

                    DATA.Board.Rows.Add(tblProtectiveDevice)
                    If ramax = 0 OrElse ramax > itdata(1) Then iff = itdata(0) : ramax = itdata(1) : tv = child.TVL_IT 'most risky
                End If
                ' Only circuits that are not transformers are descended into. A downstream
                ' transformer's own circuits are not listed under this board. They appear under
                ' that transformer's own Transformer row if getAllTxITsystem collected it.
                If child.TreeNodeType = element.EnumTreeNodeType.Circuit AndAlso Not CType(child, db).IsTransformer Then
                    AddITSystemRowsFirstFault(tx, child, DATA, main, totL, iff, ramax, tv)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the second-fault IT-system report for the given board and everything below it, using
    ''' the same DataSetBoards layout as the boards report.
    ''' </summary>
    Friend Function GetITSystemTVReportDataSet(main As main, db As db) As DataSet
        Dim DATA As New DataSetBoards
        DATA.EnforceConstraints = False
        Dim tblTopFrame As DataSetBoards.TopFrameRow
        Dim tblLabels As DataSetBoards.LabelsRow
        '============================================
        'TOP FRAME------------Boards-TopFrame
        tblTopFrame = DATA.TopFrame.NewTopFrameRow
        If main.getLangReport = main.EnumLangReport.Turkish Then
            tblTopFrame.Label_Date = "Tarih"
            tblTopFrame.Label_Office = "Şirket"
            tblTopFrame.Label_Engineer = "Tasarımcı"
            tblTopFrame.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            tblTopFrame.Label_Date = "Data"
            tblTopFrame.Label_Office = "Firma"
            tblTopFrame.Label_Engineer = "Projektant"
            tblTopFrame.Label_Scenario = "Scenariusz"
        Else
            If lang = "_en" Then
                tblTopFrame.Label_Date = "Date"
                tblTopFrame.Label_Office = "Company"
                tblTopFrame.Label_Engineer = "Designer"
                tblTopFrame.Label_Scenario = "Scenario"
            End If
        End If

        tblTopFrame.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.ITSystemTouchVoltage2ndFault) & " report"

        tblTopFrame.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image)
        tblTopFrame.Office = main.Options.ProjectInfoControl1.getFirmOffice
        tblTopFrame.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        tblTopFrame.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        tblTopFrame.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        tblTopFrame._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        tblTopFrame.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        DATA.TopFrame.Rows.Add(tblTopFrame)
        '============================================
        'LABELS------------Boards-LABELS
        tblLabels = DATA.Labels.NewRow
        If main.getLangReport = main.EnumLangReport.Turkish Then
            tblLabels.description = "Açıklaması"
            tblLabels.supply_from = "Supply from"
            tblLabels.volts = "Volt (V)"
            tblLabels.cable = "İletken"
            tblLabels.protection = "Koruyucu cihazlar"
            tblLabels.incomer = "Besleme cihazları"
            tblLabels.location = "Konum"
            tblLabels.phase = "Faz"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            tblLabels.description = "Opis obwodu"
            tblLabels.supply_from = "Zasilane z"
            tblLabels.volts = "Napięcie (V)"
            tblLabels.cable = "Przewód"
            tblLabels.protection = "Urządzenia ochronne"
            tblLabels.incomer = "Urządzenia zasilające"
            tblLabels.location = "Lokalizacja"
            tblLabels.phase = "Faza"
        Else
            If lang = "_en" Then
                tblLabels.description = "Circuit description"
                tblLabels.supply_from = "Supply from"
                tblLabels.volts = "Volts (V)"
                tblLabels.cable = "Conductor"
                tblLabels.protection = "Protective devices"
                tblLabels.incomer = "Incomer devices"
                tblLabels.location = "Location"
                tblLabels.phase = "Phase"
            Else
                tblLabels.description = "Περιγραφή κυκλώματος"
                tblLabels.supply_from = "Παροχή από"
                tblLabels.volts = "Τάση (V)"
                tblLabels.cable = "Αγωγός"
                tblLabels.protection = "Μέσα προστασίας"
                tblLabels.incomer = "Συσκευές άφιξης"
                tblLabels.location = "Τοποθεσία"
                tblLabels.phase = "Φάση"
            End If
        End If
        tblLabels.File_label = main.FILENAME_PATH
        tblLabels.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString)
        Dim labelClient As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            labelClient = "Klient: "
        ElseIf lang = "_en" Then
            labelClient = "Client: "
        End If
        tblLabels.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine & labelClient & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        tblLabels.Report_label = reportview.ReportDescription(reportview.EnumReportType.ITSystemTouchVoltage2ndFault)
        DATA.Labels.Rows.Add(tblLabels)
        '============================================
        AddITSystemRows(db, DATA, main)


        Return DATA
    End Function

    ''' <summary>
    ''' Walks depth-first from db, adding a row for each isolated, unearthed element that is not
    ''' skipped, with a parent's row before its children's. Every node type except spare is
    ''' descended, not just circuits.
    ''' </summary>
    Public Sub AddITSystemRows(db As element, ByRef DATA As DataSetBoards, main As main)

        If db._IsolatedNoEarth AndAlso db.SkipReport(main.ProjectData.ExcludeExisting) = False Then
            Dim tblProtectiveDevice As DataSetBoards.BoardRow
            tblProtectiveDevice = DATA.Board.NewBoardRow

            If TypeOf (db.ParentForSchedules) Is ElectricalOMCommon.supply Then
                tblProtectiveDevice.Supply_from = CType(db.ParentForSchedules, supply).Text
            Else
                tblProtectiveDevice.Supply_from = CType(db.ParentForSchedules, db).Description
            End If
            tblProtectiveDevice.Description = db.Description

            If db.HideConductor Then
                tblProtectiveDevice.cable = "-"
                tblProtectiveDevice.Length = "-"
            Else
                tblProtectiveDevice.cable = db.CableSymbolization & vbNewLine & db.CableShortDiscription & If((db.CableDisplayShceme = element.EnumCableDisplayShceme.CableID OrElse db.CableDisplayShceme = element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso (db.CableID IsNot Nothing AndAlso db.CableID.Length > 0), vbNewLine & db.CableID, "")
                ' The length cell adds the element's allowance text after the formatted length.
                tblProtectiveDevice.Length = element.ReportLength(db.length) & db.LengthAllowanceText
            End If

            If db.type = 1 Then
                tblProtectiveDevice.volts = Math.Round(db.VoltsPhase, 2)
            Else
                tblProtectiveDevice.volts = Math.Round(db.VoltsThreePhase, 2) & " / " & Math.Round(db.VoltsPhase, 2)
            End If

            ' The frequency multiplier defaults to 1 when there is no active supply; otherwise the
            ' supply's multiplier is used in both touch-voltage calculations.
            Dim freqX As Double = 1
            If db.ActiveSupply IsNot Nothing Then freqX = db.ActiveSupply.FreqXMultiplier
            tblProtectiveDevice.TouchVoltsCalculated = db.ITsystem2ndFaultTouchVoltage(freqX, main.Options.Regulation)
            ' The second column is calculated only for TT elements, using the extra True argument;
            ' any other element shows "N/A".
            tblProtectiveDevice.ITTouchVolts = If(db.IsTT, db.ITsystem2ndFaultTouchVoltage(freqX, main.Options.Regulation, True), "N/A")
            ' Class II takes precedence over the numeric limit. Otherwise the limit appears only
            ' for TT elements.
            If db.Class2 Then
                tblProtectiveDevice.ITTouchVoltsLimit = "Class II"
            Else
                tblProtectiveDevice.ITTouchVoltsLimit = If(db.IsTT, db.TVL_IT, "N/A")
            End If
            DATA.Board.Rows.Add(tblProtectiveDevice)
        End If
        For Each child In db.Nodes
            If TypeOf (child) IsNot ElectricalOMCommon.spare Then
                AddITSystemRows(child, DATA, main)
            End If
        Next
    End Sub

#End Region


#Region "BOARDS CHECK"

    ''' <summary>
    ''' Returns False for busbar trunking sections and for split boards. A board whose kind is
    ''' numeric and at least 100 returns its IsSplitBoardForEXCEL_Reports flag, and every other
    ''' board returns True. For example, kind "120" defers to the flag, while "45" or a non-numeric
    ''' kind gives True.
    ''' </summary>
    Public Function check_for_Boards_Report(db As ElectricalOMCommon.db) As Boolean
        If db.BusBarTrunkingSection Then
            Return False
        ElseIf db.isSplitDB Then
            Return False
        ElseIf IsNumeric(db.kind) AndAlso CInt(db.kind) >= 100 Then
            Return db.IsSplitBoardForEXCEL_Reports
        End If
        Return True
    End Function


#End Region

End Module
