''' <summary>
''' Builds the DataSet that CumulativeInrushReport binds to, by walking the project tree of main. It
''' picks each top-level supply line that has an inrush device, plus every active board in the tree
''' that has an inrush check; collectBoards does the recursive part. For each picked circuit it asks
''' CumulativeInrushCheck for the starting steps and each step's outcome, writing one Inrush row per
''' step under a zero-padded group key. TopFrame and Labels each get a single row of header and
''' caption text, in English or Greek. The result is Nothing when no circuit qualifies, so callers
''' must check for that before building the report.
''' </summary>
Friend Module CumulativeInrushReportData

    ''' <summary>
    ''' The DataSet of the cumulative inrush report: one group per circuit drawing a starting
    ''' inrush, one «Inrush» row per starting step. Nothing if no circuit qualifies.
    ''' </summary>
    Friend Function GetCumulativeInrushReportDataSet(main As main) As System.Data.DataSet
        ' Only the value "_en" selects English text; any other language value produces the Greek
        ' strings.
        Dim english As Boolean = ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en"

        ' Per top node: its supply line if it carries an inrush check, then its boards.
        Dim entries As New List(Of ElectricalOMCommon.Tree.TreeNode)
        ' Only top-level nodes are tested as supply lines, while boards are gathered from each
        ' node's whole subtree. Entries therefore run per top node: its supply line first, then
        ' its boards in depth-first, parent-before-child order.
        For Each node As ElectricalOMCommon.Tree.TreeNode In main.TreeView1.Nodes
            Dim supplyLine = TryCast(node, ElectricalOMCommon.supply)
            If supplyLine IsNot Nothing AndAlso supplyLine.CumulativeInrush AndAlso
               CumulativeInrushCheck.DNOInrushDevice(supplyLine) IsNot Nothing Then
                entries.Add(supplyLine)
            End If
            Dim boards As New List(Of ElectricalOMCommon.db)
            collectBoards(node, boards)
            entries.AddRange(boards)
        Next
        If entries.Count = 0 Then Return Nothing

        Dim ds As New System.Data.DataSet

        ' These column names must match the report's bindings, such as [TopFrame.ReportTitle];
        ' Logo holds image bytes for the picture box.
        Dim topFrame As System.Data.DataTable = ds.Tables.Add("TopFrame")
        For Each column As String In {"ReportTitle", "Office", "Engineer", "Label_Office", "Label_Engineer"}
            topFrame.Columns.Add(column, GetType(String))
        Next
        topFrame.Columns.Add("Logo", GetType(Byte()))

        ' Labels has one row of captions; its column names match the [Labels].[...] bindings of
        ' the group header and the margin bands.
        Dim labels As System.Data.DataTable = ds.Tables.Add("Labels")
        For Each column As String In {"Step", "Starting", "AtStart", "AlreadyRunning", "Outcome",
                                      "Project_label", "License_label"}
            labels.Columns.Add(column, GetType(String))
        Next

        ' Trips is Boolean because the report's row colour expression tests it directly.
        Dim inrush As System.Data.DataTable = ds.Tables.Add("Inrush")
        For Each column As String In {"BoardKey", "BoardTitle", "Devices", "Step", "Starting", "AtStart",
                                      "AlreadyRunning", "Outcome"}
            inrush.Columns.Add(column, GetType(String))
        Next
        inrush.Columns.Add("Trips", GetType(Boolean))

        Dim frame = main.Options.ProjectInfoControl1
        ' Rows.Add fills the columns by position, in the order they were added: ReportTitle,
        ' Office, Engineer, Label_Office, Label_Engineer, Logo.
        topFrame.Rows.Add(reportview.ReportDescription(reportview.EnumReportType.CumulativeInrush),
                          frame.getFirmOffice(), frame.TextBoxDesigner.Text,
                          If(english, "Company", "Εταιρεία"), If(english, "Designer", "Μελετητής"),
                          ElectricalOMCommon.Functions.ImageToByte(frame.PictureBoxLogo.Image, Nothing))
        ' The sixth value fills Project_label with the project title and the client line,
        ' separated by a line break.
        labels.Rows.Add(If(english, "Step", "Βήμα"),
                        If(english, "Circuits starting", "Κυκλώματα που εκκινούν"),
                        If(english, "At the start (A)", "Στην εκκίνηση (A)"),
                        If(english, "Already running (A)", "Ήδη σε λειτουργία (A)"),
                        If(english, "Protective devices", "Συσκευές προστασίας"),
                        ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbCrLf &
                        If(english, "Client: ", "Πελάτης: ") & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True),
                        ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString(), True))

        ' The counter becomes the group key, formatted "00000" so that text sorting keeps entry
        ' order: 2 gives "00002", which sorts before "00010", whereas "2" would sort after "10".
        ' It is incremented for every entry, including those that end up with no steps, so each
        ' entry gets its own group.
        Dim circuit As Integer = 0
        For Each entry In entries
            circuit += 1
            Dim isSupplyLine As Boolean = TypeOf entry Is ElectricalOMCommon.supply

            ' The protective device of the circuit, its incomer, the running current, the
            ' maximum fault current, the inrush kinds counted, and the group's title and
            ' device line.
            Dim device As ElectricalOMCommon.TimeAmparesCurve
            Dim incomer As ElectricalOMCommon.TimeAmparesCurve
            Dim ibAtStart As Double
            Dim maxFaultCurrent As Double
            Dim kinds As ElectricalOMCommon.db.EnumInrushKinds
            Dim name As String
            Dim place As String
            ' A supply line has no incomer, and its running and fault currents come from
            ' CumulativeInrushCheck rather than from fields of the node.
            If isSupplyLine Then
                Dim supplyLine = DirectCast(entry, ElectricalOMCommon.supply)
                device = CumulativeInrushCheck.DNOInrushDevice(supplyLine)
                incomer = Nothing
                ibAtStart = CumulativeInrushCheck.SupplyInrushIb(supplyLine)
                maxFaultCurrent = CumulativeInrushCheck.SupplyInrushMaxIsc(supplyLine)
                kinds = supplyLine.CumulativeInrushKinds
                name = supplyLine.Text.Trim
                place = If(english, "DNO device: ", "Συσκευή παροχέα: ") &
                        supplyLine.EACProtectionDeviceIn.DescriptionWithManufacturer & " " &
                        CStr(supplyLine.EACProtectionDeviceIn.Rating) & "A"
            Else
                Dim board = DirectCast(entry, ElectricalOMCommon.db)
                ' The feeder and incomer are chosen with the same useCPD and useIncomerSC tests
                ' that collectBoards passes to InrushHasCheck, so the devices checked here are the
                ' ones that qualified the board.
                device = CumulativeInrushCheck.InrushFeeder(board, If(board.useCPD, board.TimeAmperesCurve, Nothing))
                incomer = If(board.useIncomerSC, board.IncomersTimeAmperesCurve, Nothing)
                ibAtStart = board.Ib
                maxFaultCurrent = board.maxIsc
                kinds = board.CumulativeInrushKinds
                name = circuitText(board, " - ")
                place = If(english, "Circuit protection: ", "Προστασία κυκλώματος: ") &
                        If(board.useCPD, board.protection_description(True, False), If(english, "not used", "δεν χρησιμοποιείται")) &
                        "    " & If(english, "Incomer: ", "Προστασία στην άφιξη: ") &
                        If(board.useIncomerSC, board.IncomerDescriptionSC(True, False), If(english, "not used", "δεν χρησιμοποιείται"))
                ' The UPS note takes precedence: the transformer note is added only when there is
                ' no positive output limit. The limit is rounded to whole amperes, so 31.6 prints
                ' as "32A".
                If CumulativeInrushCheck.InrushOutputLimit(board) > 0 Then
                    place &= "    " & If(english, "UPS on its inverter, output current limit: ",
                                         "UPS στον αντιστροφέα, όριο ρεύματος εξόδου: ") & Math.Round(CumulativeInrushCheck.InrushOutputLimit(board)) & "A" &
                             If(english, " (circuit protection not reached)", " (η προστασία κυκλώματος δεν επηρεάζεται)")
                ElseIf board.IsTransformer Then
                    place &= "    " & If(english, "Currents in the primary amperes", "Ρεύματα στο πρωτεύον")
                End If
            End If

            ' The steps are computed with the running current at start that was chosen above for
            ' the circuit type.
            Dim steps = CumulativeInrushCheck.CumulativeInrushSteps(entry, kinds, Nothing, ibAtStart, Nothing, False, Nothing)
            ' With no steps, one placeholder row keeps the circuit's group in the report. Its
            ' message goes in the Starting column, the Step column is blank, and Trips is False so
            ' the row prints black.
            If steps.Count = 0 Then
                inrush.Rows.Add(circuit.ToString("00000"), name, place,
                                "", If(english, "No circuit with an inrush counted", "Κανένα κύκλωμα με ρεύμα εκκίνησης"),
                                "", "", "", False)
                Continue For
            End If

            For Each stepItem In steps
                Dim trips As Boolean
                ' The row's Trips value is whatever trips holds after this call.
                Dim outcome = CumulativeInrushCheck.InrushStepOutcome(stepItem, device, incomer, ibAtStart,
                                                                      maxFaultCurrent, trips, isSupplyLine, entry)
                ' Values fill the Inrush columns by position. The Starting column lists each
                ' contributing circuit via circuitText with a space separator, for example "L1
                ' Pump, L2". Total and Base are rounded to one decimal, so 123.456 becomes
                ' "123.5", formatted in the current culture.
                inrush.Rows.Add(circuit.ToString("00000"), name, place,
                                stepItem.Number.ToString(),
                                String.Join(", ", (From contribution In stepItem.Starting
                                                   Select circuitText(contribution.Node, " ")).ToArray()),
                                Math.Round(stepItem.Total, 1).ToString(), Math.Round(stepItem.Base, 1).ToString(),
                                outcome, trips)
            Next
        Next

        Return ds
    End Function

    ''' <summary>
    ''' Collects the active boards of a subtree that carry an inrush check; the subtree of an
    ''' inactive board is skipped.
    ''' </summary>
    Private Sub collectBoards(n As ElectricalOMCommon.Tree.TreeNode, boards As List(Of ElectricalOMCommon.db))
        Dim [do] = TryCast(n, ElectricalOMCommon.db)
        If [do] IsNot Nothing Then
            ' Leaving here before the loop means the children of an inactive board are never
            ' visited. A node that is not a board is not checked itself, but its children still
            ' are.
            If Not [do].IsActive Then Exit Sub
            ' A board is added before its children are visited, which gives the
            ' parent-before-child order of the entries.
            If [do].CumulativeInrush AndAlso
               CumulativeInrushCheck.InrushHasCheck(CumulativeInrushCheck.InrushFeeder([do], If([do].useCPD, [do].TimeAmperesCurve, Nothing)),
                                                    If([do].useIncomerSC, [do].IncomersTimeAmperesCurve, Nothing),
                                                    [do]) Then boards.Add([do])
        End If
        For Each subnode As ElectricalOMCommon.Tree.TreeNode In n.Nodes
            collectBoards(subnode, boards)
        Next
    End Sub

    ''' <summary>
    ''' The circuit's plan prefix, on its own if it has no other description, its description
    ''' added otherwise.
    ''' </summary>
    Private Function circuitText(el As ElectricalOMCommon.element, separator As String) As String
        ' A missing description is treated as empty. The description is trimmed before comparing,
        ' but the plan prefix is not.
        Dim nameOnly As String = If(el._Description, "").Trim
        ' For example, with prefix "L1": the description "Pump" and separator " - " give "L1 -
        ' Pump", while the description "L1" or an empty one gives just "L1".
        If nameOnly = "" OrElse nameOnly = el._PlanPrefix Then Return el._PlanPrefix
        Return el._PlanPrefix & separator & nameOnly
    End Function

End Module
