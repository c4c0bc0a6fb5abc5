' Builds board schedule workbooks in SpreadsheetControl1 from Excel templates under WORKING_PATH.
' The menu handlers first pick boards, either every board or the one resolved from the tree
' selection, and filter them. They then load a template, fill it per board and leave the result in
' the control. The VALVANIX handlers give each board its own copy of the template's first
' worksheet and record the mapping in dicDB_W. The ADDC load handler passes the whole board list
' to ReportFromExcel.FillReport instead. LastType records which kind of report was built last; the
' save button and the report name depend on it, and init must run before any handler because they
' all read _main.
Imports DevExpress.Spreadsheet
Imports ElectricalOMCommon
Public Class VALVANIX_EditGrid
#Region "DIM"
    ''' <summary>
    ''' Set only by init; every handler and getNameFroValvanixType reads it, so a click before init
    ''' fails.
    ''' </summary>
    Dim _main As main
    ''' <summary>
    ''' Board-to-worksheet map from the last VALVANIX build, rebuilt from scratch on each VALVANIX build.
    ''' </summary>
    Friend dicDB_W As Dictionary(Of db, DevExpress.Spreadsheet.Worksheet)
    ''' <summary>
    ''' Stays None until a handler builds a report; while it is None the save button refuses to
    ''' save.
    ''' </summary>
    Dim LastType As EnumVALVANIXExcelTemplateType = EnumVALVANIXExcelTemplateType.None

#End Region

#Region "General"
    Sub init(ByVal m As main)
        _main = m
    End Sub
    ''' <summary>
    ''' Rebuilds db.Valvanix_DB_Schedule: it collects the load types used by the board's circuits,
    ''' assigns them to abbreviation slots A1..A14, and writes one row per pole of each circuit.
    ''' </summary>
    Public Shared Sub FillValvanixDBSchedule(ByVal db As db, _main As main)
        ' A new schedule object is needed because later code appends to Abbreviations and adds to
        ' the TA totals; reusing the old object would add to the previous build's values.
        db.Valvanix_DB_Schedule = New Valvanix_DB_Schedule

        Dim x = GlobalData.getVALVANIXTypes
        Dim dicl As New Dictionary(Of String, VALVANIXLoadType)
        ' Builds a flat list of circuits: a split section's own children take the section's place,
        ' one level deep, and any other node is kept as it is.
        Dim l As New List(Of element)
        For Each e As element In db.Nodes
            If TypeOf e Is db AndAlso CType(e, db).isSplitDB Then
                For Each smtdb As element In e.Nodes
                    l.Add(smtdb)
                Next
            Else
                l.Add(e)
            End If
        Next


        For Each e In l
            ' Spares and elements with no valvanix_row add no load types, but they still get rows in
            ' the second loop.
            If Not TypeOf e Is spare AndAlso e.valvanix_row IsNot Nothing Then
                If e.valvanix_row.ID_Load IsNot Nothing Then

                    ' dicl holds one load type per load ID. If the lookup returns Nothing, the ID
                    ' is not stored, so a later element with the same ID triggers the lookup
                    ' again.
                    If Not dicl.ContainsKey(e.valvanix_row.ID_Load) Then
                        Dim loadType = x.GetVALVANIXLoadType(e.valvanix_row.ID_Load, CType(e, ElectricalOMCommon.element).type)
                        If loadType IsNot Nothing Then dicl.Add(e.valvanix_row.ID_Load, loadType)
                    End If

                    For Each kv In e.valvanix_row.ExtraPoints.Keys
                        ' An extra point counts only when the first value stored for its key is
                        ' above zero; keys already collected are not looked up again.
                        If e.valvanix_row.ExtraPoints(kv)(0) > 0 AndAlso Not dicl.ContainsKey(kv) Then
                            Dim loadType = x.GetVALVANIXLoadType(kv, CType(e, ElectricalOMCommon.element).type)
                            If loadType IsNot Nothing Then dicl.Add(kv, loadType)
                        End If
                    Next
                End If
            End If
        Next

        Dim rcount As Integer = 6
        Dim scount = 1
        ' Slot numbers come from the order of dicl.Keys. The row loop below enumerates the same
        ' unmodified dictionary, so slot A n here matches column P n and total TA n there. Only
        ' the first 14 load types get a slot, but every load type still goes into Abbreviations.
        For Each k In dicl.Keys
            rcount += 1

            ' The first entry gets no separator, so two types produce "X1 = desc1, X2 = desc2".
            Dim v = ", "
            If db.Valvanix_DB_Schedule.Abbreviations = "" Then
                v = ""
            End If

            db.Valvanix_DB_Schedule.Abbreviations += v & dicl(k).Abbreviation & " = " + dicl(k).Description

            If scount = 1 Then db.Valvanix_DB_Schedule.A1 = dicl(k).Abbreviation
            If scount = 2 Then db.Valvanix_DB_Schedule.A2 = dicl(k).Abbreviation
            If scount = 3 Then db.Valvanix_DB_Schedule.A3 = dicl(k).Abbreviation
            If scount = 4 Then db.Valvanix_DB_Schedule.A4 = dicl(k).Abbreviation
            If scount = 5 Then db.Valvanix_DB_Schedule.A5 = dicl(k).Abbreviation
            If scount = 6 Then db.Valvanix_DB_Schedule.A6 = dicl(k).Abbreviation
            If scount = 7 Then db.Valvanix_DB_Schedule.A7 = dicl(k).Abbreviation
            If scount = 8 Then db.Valvanix_DB_Schedule.A8 = dicl(k).Abbreviation
            If scount = 9 Then db.Valvanix_DB_Schedule.A9 = dicl(k).Abbreviation
            If scount = 10 Then db.Valvanix_DB_Schedule.A10 = dicl(k).Abbreviation
            If scount = 11 Then db.Valvanix_DB_Schedule.A11 = dicl(k).Abbreviation
            If scount = 12 Then db.Valvanix_DB_Schedule.A12 = dicl(k).Abbreviation
            If scount = 13 Then db.Valvanix_DB_Schedule.A13 = dicl(k).Abbreviation
            If scount = 14 Then db.Valvanix_DB_Schedule.A14 = dicl(k).Abbreviation
            scount += 1

        Next

        ' Called after the A slots and Abbreviations are set, with an empty title; the MDB/SMDB
        ' handler passes a title instead.
        db.Valvanix_DB_Schedule.Fill(db, _main.ProjectData, "")

        ' The list is attached before it is filled; rows added in the loop below reach the
        ' schedule through the same reference.
        Dim rows = New List(Of ElectricalOMCommon.valvanix_row)
        db.Valvanix_DB_Schedule.Rows = rows


        ' pc numbers the poles and ccc numbers the circuits; both keep counting across every
        ' element of the board.
        Dim pc = 1
        Dim ccc = 1

        ' Sets the starting phase. A board of type 1 colored Black starts on Y, one colored Gray
        ' starts on B, and any other board starts on R. Only type 3 boards rotate the phase later,
        ' so on a type 1 board every row keeps this phase.
        Dim RWB = ElectricalOMCommon.valvanix_row.RWB.R

        If CType(db, ElectricalOMCommon.element).type = 1 Then
            If db.Color = Drawing.Color.Black Then
                RWB = ElectricalOMCommon.valvanix_row.RWB.Y
            ElseIf db.Color = Drawing.Color.Gray Then
                RWB = ElectricalOMCommon.valvanix_row.RWB.B
            End If
        End If


        For Each e In l

            ' Elements without a row, including spares, get a new one so they still appear in the
            ' schedule; _element is reassigned every time so the row points back to the current
            ' element.
            If e.valvanix_row Is Nothing Then
                e.valvanix_row = New ElectricalOMCommon.valvanix_row
                e.valvanix_row._element = e
            End If
            e.valvanix_row._element = e
            Dim c = e.valvanix_row

            Dim scounter As Integer = 1
            For Each k In dicl.Keys
                ' The point text goes into the P slot unchanged. Only a non-empty numeric text
                ' adds to the matching total, so "3" adds 3 to TA n, while "" or non-numeric text
                ' is stored but adds 0.
                Dim str = c.PointPerID(k)
                Dim VALUE As Integer = 0

                If str.Length > 0 AndAlso IsNumeric(str) Then
                    VALUE = CInt(str)
                End If
                If scounter = 1 Then
                    c.P1 = str
                    db.Valvanix_DB_Schedule.TA1 += VALUE
                ElseIf scounter = 2 Then
                    c.P2 = str
                    db.Valvanix_DB_Schedule.TA2 += VALUE
                ElseIf scounter = 3 Then
                    c.P3 = str
                    db.Valvanix_DB_Schedule.TA3 += VALUE
                ElseIf scounter = 4 Then
                    c.P4 = str
                    db.Valvanix_DB_Schedule.TA4 += VALUE
                ElseIf scounter = 5 Then
                    c.P5 = str
                    db.Valvanix_DB_Schedule.TA5 += VALUE
                ElseIf scounter = 6 Then
                    c.P6 = str
                    db.Valvanix_DB_Schedule.TA6 += VALUE
                ElseIf scounter = 7 Then
                    c.P7 = str
                    db.Valvanix_DB_Schedule.TA7 += VALUE
                ElseIf scounter = 8 Then
                    c.P8 = c.PointPerID(k)
                    db.Valvanix_DB_Schedule.TA8 += VALUE
                ElseIf scounter = 9 Then
                    c.P9 = str
                    db.Valvanix_DB_Schedule.TA9 += VALUE
                ElseIf scounter = 10 Then
                    c.P10 = str
                    db.Valvanix_DB_Schedule.TA10 += VALUE
                ElseIf scounter = 11 Then
                    c.P11 = str
                    db.Valvanix_DB_Schedule.TA11 += VALUE
                ElseIf scounter = 12 Then
                    c.P12 = str
                    db.Valvanix_DB_Schedule.TA12 += VALUE
                ElseIf scounter = 13 Then
                    c.P13 = str
                    db.Valvanix_DB_Schedule.TA13 += VALUE
                ElseIf scounter = 14 Then
                    c.P14 = str
                    db.Valvanix_DB_Schedule.TA14 += VALUE
                End If


                scounter += 1
            Next

            ' The element's type gives its pole count, so a type 3 element yields three rows and a
            ' type of 0 or less yields none. The first pole uses the element's own row and each
            ' later pole uses a Clone of it.
            For i = 0 To CType(e, ElectricalOMCommon.element).type - 1
                If i > 0 Then
                    c = c.Clone(c._element)
                End If
                ' Fix receives the running pole number, the circuit number, the current phase and
                ' whether the board is of type 1.
                c.Fix(pc, ccc, RWB, CType(db, ElectricalOMCommon.element).type = 1)
                rows.Add(c)

                pc += 1

                ' On a type 3 board the phase cycles R, Y, B, and the circuit number advances only
                ' after B. For example, three single-pole elements starting on R all get circuit 1
                ' on R, Y and B, and the fourth gets circuit 2 on R. On any other board type every
                ' pole advances the circuit number.
                If (CType(db, ElectricalOMCommon.element).type = 3) Then
                    If RWB = ElectricalOMCommon.valvanix_row.RWB.R Then
                        RWB = ElectricalOMCommon.valvanix_row.RWB.Y
                    ElseIf RWB = ElectricalOMCommon.valvanix_row.RWB.Y Then
                        RWB = ElectricalOMCommon.valvanix_row.RWB.B
                    Else
                        RWB = ElectricalOMCommon.valvanix_row.RWB.R
                        ccc += 1
                    End If
                Else
                    ccc += 1
                End If


            Next

        Next

    End Sub


    ''' <summary>
    ''' Create DB LOAD DISTRIBUTION for All DBs or Selected DB
    ''' </summary>
    ''' <param name="sender">Come From All DBs or Selected DB - Load Distribution</param>
    ''' <param name="e"></param>
    Private Sub DBLoadSchedulesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VALVANIX_DBLoadSchedulesToolStripMenuItem.Click,
        VALVANIX_SelectedDBShedulesToolStripMenuItem.Click


        ' By default all boards are used; the selected-board menu item replaces this list with one
        ' board.
        Dim dbs = _main.MultiThreadDbs

        If sender Is VALVANIX_SelectedDBShedulesToolStripMenuItem Then
            If TypeOf _main.TreeView1.SelectedNode Is element Then
                dbs = New List(Of db)

                ' A selected node that is not a board is treated as a circuit, and its parent is
                ' taken as its board. A split section whose parent is a board is replaced by that
                ' parent, so the filter below keeps it.
                If Not TypeOf _main.TreeView1.SelectedNode Is db Then
                    Dim _db As db = _main.TreeView1.SelectedNode.Parent
                    If _db.isSplitDB AndAlso TypeOf _db.Parent Is db Then
                        dbs.Add(_db.Parent)
                    Else
                        dbs.Add(_db)
                    End If
                Else
                    Dim db As db = _main.TreeView1.SelectedNode
                    If db.isSplitDB AndAlso TypeOf db.Parent Is db Then
                        dbs.Add(db.Parent)
                    Else
                        dbs.Add(db)
                    End If
                End If
            Else
                MessageBox.Show("Please select a DB first", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        End If


        If dbs Is Nothing OrElse dbs.Count = 0 Then
            MessageBox.Show("No DBs found", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim lst As New List(Of db)
        For Each db In dbs
            ' Switchboards and split sections are excluded, so an all-boards run may end with
            ' nothing left and show the warning.
            If Not db.isSwitchboard AndAlso Not db._isSplitDB Then
                lst.Add(db)
            End If
        Next
        dbs = lst

        If dbs.Count = 0 Then
            MessageBox.Show("No DBs found", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If


        ' Set before building so that the save and naming logic treat the result as a load
        ' distribution schedule.
        LastType = EnumVALVANIXExcelTemplateType.VALVANIX_DB_SCHEDULE
        Me.Cursor = Cursors.WaitCursor
        ' Closes any wait form that is already showing before opening a new one.
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
            _MainForm.SplashScreenManager1.CloseWaitForm()
        End If
        _MainForm.SplashScreenManager1.ShowWaitForm()

        Dim strPath As String = WORKING_PATH + "VALVANIX_DB.xlsx"
        ' Removes the control's Ctrl+S shortcut, so saving happens only through ToolStripButton1.
        SpreadsheetControl1.RemoveShortcutKey(Keys.S, Keys.Control)
        ' Paired with SetCulture(True) at the end of the handler; an exception between them skips
        ' the restore, the cursor reset and the closing of the wait form.
        SetCulture(False)
        SpreadsheetControl1.Visible = False

        ' BeginUpdate and EndUpdate surround all sheet creation and filling, and the control stays
        ' hidden until they finish.
        SpreadsheetControl1.BeginUpdate()
        SpreadsheetControl1.LoadDocument(strPath)

        ' Worksheet 0 of the template is the source that each board's sheet copies.
        Dim ws1 As DevExpress.Spreadsheet.Worksheet = SpreadsheetControl1.Document.Worksheets(0)
        dicDB_W = New Dictionary(Of db, DevExpress.Spreadsheet.Worksheet)

        Dim c As Integer = 1
        For Each db As db In dbs
            ' Names take the form "1.<prefix>", "2.<prefix>" and so on; the index keeps names
            ' distinct when two boards share a prefix. dicDB_W.Add throws if the same board
            ' appears twice in dbs.
            Dim ws As DevExpress.Spreadsheet.Worksheet = SpreadsheetControl1.Document.Worksheets.Add(c & "." & db.PrefixForExcelSpreadSheet)
            ws.CopyFrom(ws1)
            dicDB_W.Add(db, ws)
            c += 1
        Next

        For Each db In dicDB_W.Keys
            ' Rebuilds the board's schedule data first, because FillReport writes that data into
            ' the board's worksheet.
            FillValvanixDBSchedule(db, _main)
            valvanix_schedules_functions.FillReport(db, LastType, dicDB_W(db))
        Next

        ' Removing the template sheet leaves only the board sheets, so the first board's sheet
        ' becomes index 0 and is made active.
        SpreadsheetControl1.Document.Worksheets.Remove(ws1)
        SpreadsheetControl1.Document.Worksheets.ActiveWorksheet = SpreadsheetControl1.Document.Worksheets(0)

        SpreadsheetControl1.EndUpdate()

        SpreadsheetControl1.Visible = True
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
            _MainForm.SplashScreenManager1.CloseWaitForm()
        End If
        Me.Cursor = Cursors.Default

        SetCulture(True)
    End Sub

    Private Sub AllSWBSchedulesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VALVANIX_AllSWBSchedulesToolStripMenuItem.Click, ADDC_AllSWBSchedulesToolStripMenuItem.Click,
        VALVANIX_SelectedLVPanelScheduleToolStripMenuItem.Click, ADDC_SelectedLVPanelScheduleToolStripMenuItem.Click


        ' Same selection logic as the load distribution handler, shared by the VALVANIX and ADDC
        ' menu items.
        Dim dbs = _main.MultiThreadDbs
        If sender Is VALVANIX_SelectedLVPanelScheduleToolStripMenuItem OrElse sender Is ADDC_SelectedLVPanelScheduleToolStripMenuItem Then
            If TypeOf _main.TreeView1.SelectedNode Is element Then
                dbs = New List(Of db)

                If Not TypeOf _main.TreeView1.SelectedNode Is db Then
                    Dim _db As db = _main.TreeView1.SelectedNode.Parent
                    If _db.isSplitDB AndAlso TypeOf _db.Parent Is db Then
                        dbs.Add(_db.Parent)
                    Else
                        dbs.Add(_db)
                    End If
                Else
                    Dim db As db = _main.TreeView1.SelectedNode
                    If db.isSplitDB AndAlso TypeOf db.Parent Is db Then
                        dbs.Add(db.Parent)
                    Else
                        dbs.Add(db)
                    End If
                End If
            Else
                MessageBox.Show("Please select a DB first", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        End If


        If dbs Is Nothing OrElse dbs.Count = 0 Then
            MessageBox.Show("No DBs found", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim lst As New List(Of db)
        For Each db In dbs
            ' Excludes split sections and boards whose kind is 100 or higher. Switchboards are not
            ' excluded here, unlike the load distribution report.
            If Not db._isSplitDB AndAlso Not db.kind >= 100 Then
                lst.Add(db)
            End If
        Next
        dbs = lst

        If dbs.Count = 0 Then
            MessageBox.Show("No DBs found", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If


        LastType = EnumVALVANIXExcelTemplateType.MDBs_and_SMDBs_schedule
        Me.Cursor = Cursors.WaitCursor
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
            _MainForm.SplashScreenManager1.CloseWaitForm()
        End If
        _MainForm.SplashScreenManager1.ShowWaitForm()

        ' The VALVANIX and ADDC menu items both use this same template.
        Dim strPath As String = WORKING_PATH + "VALVANIX_SMDB.xlsx"
        SpreadsheetControl1.RemoveShortcutKey(Keys.S, Keys.Control)
        SetCulture(False)
        SpreadsheetControl1.Visible = False

        SpreadsheetControl1.BeginUpdate()
        SpreadsheetControl1.LoadDocument(strPath)

        Dim ws1 As DevExpress.Spreadsheet.Worksheet = SpreadsheetControl1.Document.Worksheets(0)
        dicDB_W = New Dictionary(Of db, DevExpress.Spreadsheet.Worksheet)

        Dim c As Integer = 1
        For Each db As db In dbs
            Dim ws As DevExpress.Spreadsheet.Worksheet = SpreadsheetControl1.Document.Worksheets.Add(c & "." & db.PrefixForExcelSpreadSheet)
            ws.CopyFrom(ws1)
            dicDB_W.Add(db, ws)
            c += 1
        Next

        For Each db In dicDB_W.Keys
            ' Only the schedule header is filled here. FillValvanixDBSchedule is not called, so
            ' the schedule has no rows, abbreviation slots or totals.
            db.Valvanix_DB_Schedule = New Valvanix_DB_Schedule
            Dim t = "SUB MAIN DISTRIBUTION BOARD SCHEDULE"
            ' A board fed directly by a supply gets the LV panel title; every other board gets the
            ' sub main distribution board title.
            If TypeOf db.Parent Is supply Then
                t = "LV PANEL SCHEDULE"
            End If
            db.Valvanix_DB_Schedule.Fill(db, _main.ProjectData, t)
            valvanix_schedules_functions.FillReport(db, LastType, dicDB_W(db))
        Next

        SpreadsheetControl1.Document.Worksheets.Remove(ws1)
        SpreadsheetControl1.Document.Worksheets.ActiveWorksheet = SpreadsheetControl1.Document.Worksheets(0)

        SpreadsheetControl1.EndUpdate()

        SpreadsheetControl1.Visible = True
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
            _MainForm.SplashScreenManager1.CloseWaitForm()
        End If
        Me.Cursor = Cursors.Default

        SetCulture(True)
    End Sub

    '   Return NAME OF REPORT acording the regional of LastType
    Public Function getNameFroValvanixType() As String
        ' Returns "" when the region is neither VALVANIX nor ADDC or when no report has been built,
        ' which makes Export suggest ".xlsx".
        If _main.Options.LocalReg = ElectricalOMCommon.GlobalData.EnumLocalReg.VALVANIX Then
            ' The name depends on the region setting first and then on LastType.
            If LastType = EnumVALVANIXExcelTemplateType.VALVANIX_DB_SCHEDULE Then
                Return "VALVANIX Load Distribution Schedule"
            ElseIf LastType = EnumVALVANIXExcelTemplateType.MDBs_and_SMDBs_schedule Then
                Return "VALVANIX DB Schedule"
            End If
        ElseIf _main.Options.LocalReg = ElectricalOMCommon.GlobalData.EnumLocalReg.ADDC Then
            If LastType = EnumVALVANIXExcelTemplateType.VALVANIX_DB_SCHEDULE Then
                Return "ADDC Load Distribution Schedule"
            ElseIf LastType = EnumVALVANIXExcelTemplateType.MDBs_and_SMDBs_schedule Then
                Return "ADDC DB Schedule"
            End If
        End If
        Return ""
    End Function

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Saving is refused until a report has been built in this instance.
        If LastType <> EnumVALVANIXExcelTemplateType.None Then
            Dim saveFileDialog1 As New SaveFileDialog
            ' The suggested file name comes from the last report type, for example "ADDC DB
            ' Schedule.xlsx".
            saveFileDialog1.FileName = getNameFroValvanixType() + ".xlsx"
            saveFileDialog1.Filter = "Excel file|*.xlsx"
            If saveFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Try
                    SpreadsheetControl1.SaveDocument(saveFileDialog1.FileName)
                    If MessageBox.Show("Save completed! Open the file?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        ' Kept separate so that a failure to open a saved file is reported without
                        ' affecting the save itself.
                        Try
                            OpenFileWebSiteProccess(saveFileDialog1.FileName)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If

        Else
            MessageBox.Show("Please build a report first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub ToolStripButtonPrint_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPrint.Click
        ' Previews whatever document the control currently holds, even if no report has been
        ' built.
        SpreadsheetControl1.ShowPrintPreview()
    End Sub

#End Region

#Region "XLS Reports from Excel functions"

    Private Sub ADDC_DBLoadSchedulesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ADDC_DBLoadSchedulesToolStripMenuItem.Click, ADDC_AllSplitDBsLoadDistributionToolStripMenuItem.Click, ADDC_SelectedDBShedulesToolStripMenuItem.Click, ADDC_SelectedSplitDBLoadDistributionToolStripMenuItem.Click

        ' Whole-board schedules are the default; the two split-board menu items switch both the
        ' template type and the template file.
        Dim t As ReportFromExcel.EnumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_DB_SCHEDULE
        Dim fname As String = Electrical2OMeditionFunctions.WORKING_PATH + "DB_EOM_ADDC.xlsx"

        If sender Is ADDC_AllSplitDBsLoadDistributionToolStripMenuItem OrElse sender Is ADDC_SelectedSplitDBLoadDistributionToolStripMenuItem Then
            t = ReportFromExcel.EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE
            fname = Electrical2OMeditionFunctions.WORKING_PATH + "SPLITDB_EOM_ADDC.xlsx"
        End If

        Dim dbs As New List(Of db)
        ' The two selected-board items resolve the tree selection the same way as the VALVANIX
        ' handlers. The all-boards items collect boards from the schematic instead.
        If sender Is ADDC_SelectedSplitDBLoadDistributionToolStripMenuItem OrElse sender Is ADDC_SelectedDBShedulesToolStripMenuItem Then
            If TypeOf _main.TreeView1.SelectedNode Is element Then
                If Not TypeOf _main.TreeView1.SelectedNode Is db Then
                    Dim _db As db = _main.TreeView1.SelectedNode.Parent
                    If _db.isSplitDB AndAlso TypeOf _db.Parent Is db Then
                        dbs.Add(_db.Parent)
                    Else
                        dbs.Add(_db)
                    End If
                Else
                    Dim db As db = _main.TreeView1.SelectedNode
                    If db.isSplitDB AndAlso TypeOf db.Parent Is db Then
                        dbs.Add(db.Parent)
                    Else
                        dbs.Add(db)
                    End If
                End If

                ' A split schedule for the selected board requires the resolved board to qualify
                ' as a split board; otherwise the list is cleared and the handler returns.
                If t = ReportFromExcel.EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE AndAlso dbs.Count >= 1 AndAlso Not dbs(0).IsSplitBoardForEXCEL_Reports() Then
                    dbs.Clear()
                    MessageBox.Show("Please select a split board first! (A split board is a DB with two ways supplying DB sections without cable)", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If


            Else
                MessageBox.Show("Please select a DB first", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        Else
            ' Contains prevents adding the same board twice. Whole-board schedules exclude
            ' switchboards, split boards and split sections, while split schedules include only
            ' split boards.
            For Each bg In main._schematics_control._ptr_root.getAllBoards(_main.MultiThreadDbs, PelmeRa.RootContainer.BoardInfo.EnumSortingTypeForBoards.None, Nothing, False)
                If bg.DB IsNot Nothing Then
                    Dim db = bg.DB
                    If Not dbs.Contains(db) Then
                        If t = ReportFromExcel.EnumExcelTemplateType.HL_DB_SCHEDULE Then
                            If Not db.isSwitchboard AndAlso Not db.IsSplitBoardForEXCEL_Reports() AndAlso Not db.IsSplitBoardBoardSectionForEXCEL_Reports() Then
                                dbs.Add(db)
                            End If
                        ElseIf t = ReportFromExcel.EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE Then
                            If db.IsSplitBoardForEXCEL_Reports() Then
                                dbs.Add(db)
                            End If
                        End If

                    End If
                End If
            Next
        End If

        If dbs.Count = 0 Then
            MessageBox.Show("No relevant elements found in the active model!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' Split schedules also record VALVANIX_DB_SCHEDULE, so both are saved under the load
        ' distribution schedule name.
        LastType = EnumVALVANIXExcelTemplateType.VALVANIX_DB_SCHEDULE
        Me.Cursor = Cursors.WaitCursor

        SpreadsheetControl1.RemoveShortcutKey(Keys.S, Keys.Control)
        SetCulture(False)

        SpreadsheetControl1.BeginUpdate()


        ' Unlike the VALVANIX handlers, no worksheets are copied here and neither the wait form
        ' nor the control's visibility is changed; ReportFromExcel.FillReport receives the whole
        ' board list and the chosen template type.
        SpreadsheetControl1.LoadDocument(fname)

        ReportFromExcel.FillReport(_main, Me, SpreadsheetControl1, dbs, t, True)
        SpreadsheetControl1.EndUpdate()

        SetCulture(True)
        Me.Cursor = Cursors.Default
    End Sub
#End Region

End Class
