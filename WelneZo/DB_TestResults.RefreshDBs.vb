' Handles clicks on the test-results grid and keeps the list of distribution-board tests in step
' with the boards in the project. Clicks on the tick-style columns cycle a cell through tick, X,
' LIM, N/A and blank. They may also record a limitation, and they copy Polarity into the board's
' own test through DicDB_DBTest. RefreshDBs rebuilds the list of tests: it matches each board to
' an entry in the certificate's history by name, using the "Main-" prefix for main boards fed from
' a supply, and it creates any tests that are missing. It then sorts the tests, refills
' ComboboxDBs and rebuilds DicDB_DBTest. AddDBTest, RefreshDBTest, FixDB and the refresh button
' reuse the same steps for a single board or test.
Imports System.Security.Claims
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports ElectricalOMCommon
Imports UKFormsShares

Partial Public Class DB_TestResults
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Handles a cell click in four ways: the CircuitEditor column drives the tree view and its
    ''' menu, a double-click on Description or No selects the tree node, a single left click cycles
    ''' the tick-style and Fixed columns, and clicks on Observations or Limitations open modal
    ''' dialogs.
    ''' </summary>
    Private Sub BandedGridView1_RowCellClick(sender As Object, e1 As RowCellClickEventArgs) Handles BandedGridView1.RowCellClick
        If e1.Column Is CircuitEditor Then
            Dim event_row As DBRow = CType(BandedGridView1.GetRow(e1.RowHandle), DBRow)
            If event_row.element IsNot Nothing Then
                Try
                    _main.Treeview1.SelectedNode = event_row.element
                    Dim menu = CType(_main.Treeview1.ContextMenuStrip, ContextMenuStrip)
                    If e1.Button = Windows.Forms.MouseButtons.Right Then
                        ' The menu belongs to the tree view, so its Tag is pointed at this control
                        ' before it opens here.
                        _main.Treeview1.ContextMenuStrip.Tag = Me
                        menu.Show(GridControl1, e1.X, e1.Y)

                    ElseIf e1.Button = Windows.Forms.MouseButtons.Left Then
                        If e1.Clicks = 2 Then
                            _main.Treeview1.ContextMenuStrip.Tag = Me
                            _main.ToolStripMenuItem2.PerformClick()

                        End If
                    End If

                    ' Exit Sub sits inside the Try. If any step above throws, the Catch swallows
                    ' the exception and the click falls through to the handling below.
                    Exit Sub
                Catch ex As Exception

                End Try
            End If
        End If
        ' All handling below needs the left button, so a right click outside CircuitEditor does
        ' nothing and does not mark the certificate as needing a save.
        If e1.Button = Windows.Forms.MouseButtons.Left Then

            If e1.Clicks = 2 Then
                If e1.Button = Windows.Forms.MouseButtons.Left Then
                    ' A double-click on these columns only selects the row's element in the tree,
                    ' and any failure while doing so is ignored.
                    If e1.Column Is Description Or e1.Column Is No Then
                        Dim event_row As DBRow = CType(BandedGridView1.GetRow(e1.RowHandle), DBRow)
                        If event_row.element IsNot Nothing Then
                            Try
                                _main.Treeview1.SelectedNode = event_row.element
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                End If


            End If

            ' Each left click moves the cell one step along a cycle. Polarity on a condition
            ' report goes blank, tick, X, LIM, N/A, blank. Polarity on any other certificate goes
            ' blank, tick, N/A, blank. RCD_Test on any other certificate goes blank, tick, X, N/A,
            ' blank.
            If e1.Column Is Polarity OrElse e1.Column Is RCD_Test OrElse e1.Column Is AFDD OrElse
           e1.Column Is Final_Circuit Then
                Dim event_row As DBRow = CType(BandedGridView1.GetRow(e1.RowHandle), DBRow)
                ' Locked rows are left unchanged.
                If event_row IsNot Nothing AndAlso event_row.IsLocked = False Then
                    ' A cell that is Nothing, empty or only spaces counts as blank.
                    If (e1.CellValue Is Nothing OrElse e1.CellValue = "" OrElse e1.CellValue.ToString.Replace(" ", "").Length = 0) Then
                        If e1.Column Is Polarity Then
                            event_row.Polarity = Functions.TickSymbol 'tik
                        ElseIf e1.Column Is AFDD Then
                            event_row.AFDD = Functions.TickSymbol 'tik
                        ElseIf e1.Column Is RCD_Test Then
                            event_row.RCD_test = Functions.TickSymbol 'tik
                        ElseIf e1.Column Is Final_Circuit Then
                            event_row.Final_Circuit = Functions.TickSymbol 'tik
                        End If
                    ElseIf e1.CellValue = Functions.TickSymbol 'tik
                        If e1.Column Is Polarity Then
                            If TypeOf _cert Is ElectricalInstallationConditionReport Then
                                event_row.Polarity = Functions.XSymbol 'x
                            Else
                                event_row.Polarity = "N/A" 'n/a
                            End If

                        ElseIf e1.Column Is RCD_Test Then
                            event_row.RCD_test = Functions.XSymbol 'x
                        ElseIf e1.Column Is AFDD Then
                            event_row.AFDD = Functions.XSymbol 'x
                        ElseIf e1.Column Is Final_Circuit Then
                            event_row.Final_Circuit = Functions.XSymbol 'x
                        End If
                    ElseIf e1.CellValue = Functions.XSymbol 'x
                        ' Only condition reports use LIM, and Final_Circuit never does. On a
                        ' condition report Final_Circuit goes from X to N/A.
                        If TypeOf _cert Is ElectricalInstallationConditionReport Then
                            If e1.Column Is Polarity Then
                                event_row.Polarity = "LIM" 'lim
                            ElseIf e1.Column Is RCD_Test Then
                                event_row.RCD_test = "LIM" 'lim
                            ElseIf e1.Column Is AFDD Then
                                event_row.AFDD = "LIM" 'lim
                            ElseIf e1.Column Is Final_Circuit Then
                                event_row.Final_Circuit = "N/A" 'n/a
                            End If
                        Else
                            If e1.Column Is Polarity Then
                                event_row.Polarity = "N/A" 'n/a
                            ElseIf e1.Column Is RCD_Test Then
                                event_row.RCD_test = "N/A" 'n/a
                            ElseIf e1.Column Is AFDD Then
                                event_row.AFDD = "N/A" 'n/a
                            ElseIf e1.Column Is Final_Circuit Then
                                event_row.Final_Circuit = "N/A" 'n/a
                            End If
                        End If


                    ElseIf e1.CellValue = "N/A" 'n/a
                        If e1.Column Is Polarity Then
                            event_row.Polarity = Nothing
                        ElseIf e1.Column Is RCD_Test Then
                            event_row.RCD_test = Nothing
                        ElseIf e1.Column Is AFDD Then
                            event_row.AFDD = Nothing
                        ElseIf e1.Column Is Final_Circuit Then
                            event_row.Final_Circuit = Nothing
                        End If
                    ElseIf e1.CellValue = "LIM" 'lim
                        If e1.Column Is Polarity Then
                            event_row.Polarity = "N/A" 'n/a
                        ElseIf e1.Column Is RCD_Test Then
                            event_row.RCD_test = "N/A" 'n/a
                        ElseIf e1.Column Is AFDD Then
                            event_row.AFDD = "N/A" 'n/a
                        End If

                    Else
                        If e1.Column Is Polarity Then
                            event_row.Polarity = ""
                        ElseIf e1.Column Is RCD_Test Then
                            event_row.RCD_test = ""
                        ElseIf e1.Column Is AFDD Then
                            event_row.AFDD = ""
                        ElseIf e1.Column Is Final_Circuit Then
                            event_row.Final_Circuit = ""
                        End If
                    End If

                    ' Only Polarity sets l_ref.Column. For the other three columns it keeps the
                    ' value a new LimitationCircuitReference starts with, and that value is what
                    ' RemoveLimitationByColumn receives below.
                    Dim l As New Limitation
                    Dim l_ref = New LimitationCircuitReference
                    l._Ref = l_ref
                    l_ref.DBrow = event_row
                    If e1.Column Is Polarity Then
                        l_ref.Column = LimitationCircuitReference.CircuitColumn.Polarity
                    End If

                    ' The column's limitation is removed on every click, so leaving LIM drops it.
                    ' It comes back only when the user confirms the prompt below.
                    event_row.RemoveLimitationByColumn(l_ref.Column)
                    ' When the row already has a general limitation, no prompt appears and no
                    ' column limitation is added.
                    If event_row.HasGeneralLimitation = False Then
                        ' e1.CellValue still holds the value from before this click, because the
                        ' row fields were changed above, not the event args. So this prompt
                        ' appears when the cell showed X on a condition report as the click began,
                        ' and by then the row already holds LIM.
                        If e1.CellValue IsNot Nothing AndAlso e1.CellValue.ToString = Functions.XSymbol AndAlso TypeOf _cert Is ElectricalInstallationConditionReport AndAlso e1.Column IsNot Final_Circuit Then
                            Dim frm As New AutoLim
                            ' AutoLim opens only after Yes. If the user answers No or does not
                            ' confirm AutoLim with OK, the cell falls back to N/A instead of
                            ' keeping LIM.
                            If MessageBox.Show("Set LIMitation?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes AndAlso frm.ShowDialog = Windows.Forms.DialogResult.OK Then

                                l.asr = frm.TextBoxEx1.Text
                                ' RadioButton1 selects "Agreed"; otherwise the limitation is
                                ' "Operational".
                                If frm.RadioButton1.Checked Then
                                    l.Type = "Agreed"
                                Else
                                    l.Type = "Operational"
                                End If
                                event_row.Limitations.Add(l)
                            Else
                                If e1.Column Is Polarity Then
                                    event_row.Polarity = "N/A" 'n/a
                                ElseIf e1.Column Is RCD_Test Then
                                    event_row.RCD_test = "N/A" 'n/a
                                ElseIf e1.Column Is AFDD Then
                                    event_row.AFDD = "N/A" 'n/a
                                End If

                            End If
                        End If
                    End If
                    BandedGridView1.RefreshData()
                    ' Only rows whose element is a board copy Polarity into that board's test as
                    ' Supply_Polarity. The lookup uses DicDB_DBTest from RefreshDBs, which holds
                    ' no main-board tests, so boards missing from it are skipped.
                    If TypeOf event_row.element Is db Then

                        If DicDB_DBTest.ContainsKey(event_row.element) Then
                            Dim row_db_test = DicDB_DBTest(event_row.element)
                            If e1.Column Is Polarity Then
                                row_db_test.Supply_Polarity = event_row.Polarity
                            End If
                        End If
                    End If
                End If


            ElseIf e1.Column Is Observations Then
                ' The observations dialog is read-only when the certificate is locked, and
                ' LockUnlock follows the lock of the row.
                Dim event_row As DBRow = CType(BandedGridView1.GetRow(e1.RowHandle), DBRow)

                Dim observation_form As New DBObservations With {._certificate = _cert, ._main = _main}
                observation_form.Observations1._ReadOnly = _cert.IsLocked()
                observation_form.Observations1.init(event_row, _main)
                observation_form.LockUnlock(event_row.isLocked())
                observation_form.ShowDialog()


            ElseIf e1.Column Is Limitations Then
                ' The limitations dialog is modal and follows the lock of the row.
                Dim event_row As DBRow = CType(BandedGridView1.GetRow(e1.RowHandle), DBRow)
                Dim limitations_form As New LimitationsForm
                limitations_form.LimitationsGrid1.init(event_row)
                limitations_form.LockUnlock(event_row.IsLocked)
                limitations_form.ShowDialog()
            End If

            ' Fixed is tested outside the chain above and cycles blank, F, A, N/A, Nothing. Any
            ' other value is left unchanged. For example, a cell holding "A" becomes "N/A" after
            ' one click.
            If e1.Column Is Fixed Then
                Dim event_row As DBRow = CType(BandedGridView1.GetRow(e1.RowHandle), DBRow)
                If event_row IsNot Nothing AndAlso event_row.IsLocked = False Then
                    If (e1.CellValue Is Nothing OrElse e1.CellValue = "" OrElse e1.CellValue.ToString.Replace(" ", "").Length = 0) Then
                        event_row.Fixed_Adjust_FA = "F"
                    ElseIf e1.CellValue = "F" Then
                        event_row.Fixed_Adjust_FA = "A"
                    ElseIf e1.CellValue = "A" Then
                        event_row.Fixed_Adjust_FA = "N/A"
                    ElseIf e1.CellValue = "N/A" Then
                        event_row.Fixed_Adjust_FA = Nothing
                    End If

                    BandedGridView1.RefreshData()
                End If
            End If
            ' Runs on every left click, even when nothing changed.
            _certificate_form.SetNeedsSave(Nothing, Nothing)
        End If

    End Sub



    ''' <summary>
    ''' Asks for confirmation, then rebuilds the element map and refreshes the selected test against
    ''' the certificate's history. It then refills the grid with FillDb and rebuilds the combo text.
    ''' Nothing is refreshed when no board is selected, but the certificate is still marked as
    ''' needing a save.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles ButtonRefresh.Click
        If _cert Is Nothing Then
            MessageBox.Show("Create a certificate first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If MessageBox.Show("Please confirm the action. This action cannot be undone!", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then Exit Sub
        If ComboboxDBs.SelectedItem IsNot Nothing Then
            RefreshMapElements()
            RefreshDBTest(ComboboxDBs.SelectedItem, _cert.DBTests_History)
            FillDb(ComboboxDBs.SelectedItem, True)
            RefreshDBComboText()
        End If
        _certificate_form.SetNeedsSave(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Returns Nothing for a null board. For a main board fed from a supply, both the "Main-" test
    ''' and the plain test are found or created, and the plain one is returned. A new test is
    ''' appended to the certificate and to DBTestsNonSorted, and gets default instrument settings.
    ''' An existing one only has its rows rebuilt with SetDBRows(False).
    ''' </summary>
    Public Function AddDBTest(DB As db, map As Dictionary(Of String, DBTest)) As DBTest
        Dim DBt As DBTest = Nothing
        If DB IsNot Nothing Then

            Dim MainBoardDB = False
            ' Unlike RefreshDBs, this check does not look at IsHiddenSupply.
            If DB.HideConductor() = False Then
                If TypeOf (DB.ParentForSchedules) Is supply Then
                    MainBoardDB = True
                End If
            End If

            If MainBoardDB Then
                If map.ContainsKey("Main-" & DB.Name) = False Then
                    DBt = New DBTest(DB, _cert, MainBoardDB, DB.type)
                    _cert.AddDBTest(DBt)
                    DBTestsNonSorted.Add(DBt)
                    ' The combo only lists tests with at least one row, the same rule that
                    ' RefreshDBComboText and RefreshDBs follow.
                    If DBt.DBRows.Count > 0 Then
                        ComboboxDBs.Items.Add(DBt)
                    End If
                    SetTestInsutrumentDefaultSettings(DBt, Nothing, Nothing, False)
                Else
                    DBt = map("Main-" & DB.Name)
                    DBt.SetDBRows(False)
                End If
            End If


            If map.ContainsKey(DB.Name) = False Then
                DBt = New DBTest(DB, _cert, False, DB.type)
                _cert.AddDBTest(DBt)
                DBTestsNonSorted.Add(DBt)
                If DBt.DBRows.Count > 0 Then
                    ComboboxDBs.Items.Add(DBt)
                End If
                SetTestInsutrumentDefaultSettings(DBt, Nothing, Nothing, False)
            Else
                DBt = map(DB.Name)
                DBt.SetDBRows(False)
            End If

        End If

        Return DBt
    End Function
    ''' <summary>
    ''' Rebuilds the combo in DBTestsNonSorted order and keeps only tests with rows.
    ''' UnderRefreshComboText is raised while the items are replaced and the earlier selection is
    ''' put back.
    ''' </summary>
    Public Sub RefreshDBComboText()
        UnderRefreshComboText = True
        Dim assigned As Object = ComboboxDBs.SelectedItem

        Dim res As New List(Of DBTest)
        For Each DBt In DBTestsNonSorted
            If DBt.DBRows.Count > 0 Then
                res.Add(DBt)
            End If
        Next

        ComboboxDBs.Items.Clear()
        ComboboxDBs.Items.AddRange(res.ToArray)
        ComboboxDBs.SelectedItem = assigned
        UnderRefreshComboText = False
    End Sub

    ''' <summary>
    ''' Works on one test's board. A main board is handled only through its "Main-" entry and the
    ''' sub exits, so the plain entry is not touched. Assigning DBt only changes the local
    ''' parameter, so the caller's reference stays the same.
    ''' </summary>
    Public Sub RefreshDBTest(DBt As DBTest, map As Dictionary(Of String, DBTest))
        If DBt.db IsNot Nothing Then
            Dim curDB As db = DBt.db
            ' A split board is skipped when it hides its conductors.
            If curDB.isSplitDB = False OrElse curDB.HideConductor() = False Then

                Dim MainBoardDB = False

                If curDB.HideConductor() = False Then
                    If TypeOf (curDB.ParentForSchedules) Is supply Then
                        MainBoardDB = True
                    End If
                End If

                If MainBoardDB Then
                    If map.ContainsKey("Main-" & curDB.Name) = False Then
                        DBt = New DBTest(curDB, _cert, MainBoardDB, curDB.type)
                        ' A new main test goes to index 0 of DBTestsNonSorted and of the combo,
                        ' and is passed to InsertDBTest rather than AddDBTest.
                        _cert.InsertDBTest(DBt)
                        DBTestsNonSorted.Insert(0, DBt)
                        If DBt.DBRows.Count > 0 Then
                            ComboboxDBs.Items.Insert(0, DBt)
                        End If
                        SetTestInsutrumentDefaultSettings(DBt, Nothing, Nothing, False)
                        Exit Sub
                    Else
                        DBt = map("Main-" & curDB.Name)
                        DBt.SetDBRows(False)
                        Exit Sub
                    End If

                Else
                    If map.ContainsKey(curDB.Name) = False Then
                        DBt = New DBTest(curDB, _cert, False, curDB.type)
                        _cert.AddDBTest(DBt)
                        DBTestsNonSorted.Add(DBt)
                        If DBt.DBRows.Count > 0 Then
                            ComboboxDBs.Items.Add(DBt)
                        End If
                        SetTestInsutrumentDefaultSettings(DBt, Nothing, Nothing, False)
                        Exit Sub
                    Else

                        DBt = map(curDB.Name)
                        DBt.SetDBRows(False)
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the tests from the project's boards. It drops tests that are bound to a board or
    ''' marked deleted, then matches each board by name to the history map, creating tests where
    ''' needed. Finally it sorts, refills the combo, restores the selection and rebuilds
    ''' DicDB_DBTest.
    ''' </summary>
    Public Sub RefreshDBs()
        ' The settings table is created by the first new test, which is passed True. Every later
        ' new test in this refresh gets the same table with False.
        Dim SettingsTable As Hashtable = Nothing
        UnderRefreshDbs = True
        ' DicDB_DBTest starts empty here and is only refilled at the end of this sub.
        DicDB_DBTest = New Dictionary(Of db, DBTest)
        Dim assigned As Object = ComboboxDBs.SelectedItem
        RefreshMapElements()
        ' Keys in the history map are board names, with a "Main-" prefix for main-board tests.
        Dim map = _cert.DBTests_History

        Dim ToRemove As New List(Of DBTest)
        ' Removal needs a second loop, because removing from a list inside its own For Each
        ' throws. Tests removed here can be added back from the map below.
        If _cert.StopAutoRefresh = False Then

            For Each DBt In DBTestsNonSorted

                If DBt.db IsNot Nothing OrElse DBt.Deleted Then ToRemove.Add(DBt)
            Next
            For Each DBt In ToRemove
                DBTestsNonSorted.Remove(DBt)
                _cert.RemoveDBTest(DBt)
            Next

        End If
        _map_elements = New Dictionary(Of String, element)
        For Each curDB As db In _main.getAllDBsForUKForms(_map_elements)
            If curDB.isSplitDB = False OrElse curDB.HideConductor() = False Then
                Dim DBt As DBTest = Nothing

                ' A board is a main board only when it shows its conductors, its schedule parent
                ' is a supply, and that supply is not hidden.
                Dim MainBoardDB As Boolean = curDB.HideConductor() = False AndAlso TypeOf curDB.ParentForSchedules Is supply AndAlso Not curDB.ParentForSchedules.Tag.IsHiddenSupply
                If MainBoardDB Then
                    If map.ContainsKey("Main-" & curDB.Name) = False Then

                        DBt = New DBTest(curDB, _cert, MainBoardDB, curDB.type)
                        If SettingsTable Is Nothing Then
                            SettingsTable = New Hashtable()
                            SetTestInsutrumentDefaultSettings(DBt, Nothing, SettingsTable, True)
                        Else
                            SetTestInsutrumentDefaultSettings(DBt, Nothing, SettingsTable, False)
                        End If
                    Else
                        DBt = map("Main-" & curDB.Name)
                        DBt.SetDBRows(False)

                    End If
                    ' The Contains checks stop a test taken from history from being added twice.
                    If Not DBTestsNonSorted.Contains(DBt) Then DBTestsNonSorted.Add(DBt)
                    If Not _cert.getDBTests.Contains(DBt) Then _cert.AddDBTest(DBt)
                End If

                ' The plain name is looked up whether or not the main branch ran, so a main board
                ' ends up with two tests.
                If map.ContainsKey(curDB.Name) Then
                    DBt = map(curDB.Name)
                    ' The history entry is bound to a different board object with the same name.
                    ' If that old board is deleted or has no document, the test simply moves to
                    ' the current board.
                    If DBt.db IsNot Nothing AndAlso DBt.db IsNot curDB Then

                        If (DBt.db.Tag Is Nothing OrElse DBt.db.Tag.Deleted) OrElse DBt.db.Tag.Document Is Nothing Then
                            DBt.SetAssignment(curDB)
                            DBt.FillTestDetailsFromProject()
                        Else

                            ' The old board has been renamed, so it keeps a test. Either its own
                            ' history entry is bound back to it, or a clone is made for it, and
                            ' then this test moves to the current board. When both names match,
                            ' the test stays where it is.
                            If DBt.db IsNot Nothing AndAlso DBt.db.Name <> curDB.Name Then

                                If map.ContainsKey(DBt.db.Name) Then
                                    Dim DBtnew As DBTest = map(DBt.db.Name)
                                    DBtnew.SetAssignment(DBt.db)
                                Else

                                    Dim DBtnew = DBt.Clone(DBt.db, DBt.Certificate)

                                    ' The rows of the clone are rebuilt by cloning each row of DBt
                                    ' with DBtnew passed in.
                                    DBtnew.DBRows.Clear()
                                    For Each DBr In DBt.DBRows
                                        Dim new_row = DBr.Clone(DBr.element, DBtnew, True)
                                        DBtnew.AddDBRow(new_row)
                                    Next
                                    ' The clone is added only to the certificate, not to
                                    ' DBTestsNonSorted or the combo.
                                    _cert.AddDBTest(DBtnew)
                                End If


                                DBt.SetAssignment(curDB)
                                DBt.FillTestDetailsFromProject()
                            End If
                        End If
                    End If
                    DBt.SetDBRows(False)
                Else

                    ' New tests are created only for boards that pass contitionForDBPage. If a
                    ' board fails, DBt may still hold the main test from above, and the Contains
                    ' checks keep it from being added twice.
                    If db.contitionForDBPage(curDB, True) Then
                        DBt = New DBTest(curDB, _cert, False, curDB.type)
                        If SettingsTable Is Nothing Then
                            SettingsTable = New Hashtable()
                            SetTestInsutrumentDefaultSettings(DBt, Nothing, SettingsTable, True)
                        Else
                            SetTestInsutrumentDefaultSettings(DBt, Nothing, SettingsTable, False)
                        End If
                        DBt.CopyFromMobileEOM(Nothing)

                    End If
                End If

                If DBt IsNot Nothing Then
                    If Not DBTestsNonSorted.Contains(DBt) Then DBTestsNonSorted.Add(DBt)
                    If Not _cert.getDBTests.Contains(DBt) Then _cert.AddDBTest(DBt)
                End If
            End If

        Next

        ' Both lists are sorted before the combo is cleared and refilled. The comparer subtracts
        ' the two values, so values 3 and 7 give -4 and the test with 3 comes first.
        If _cert IsNot Nothing Then
            Dim DBLIST = _cert.getDBTests
            If DBLIST.Count > 0 Then DBLIST.Sort(
            Function(x As DBTest, y As DBTest)
                Return x.SortAndGetIndexValue - y.SortAndGetIndexValue
            End Function)
            If DBTestsNonSorted IsNot Nothing AndAlso DBTestsNonSorted.Count > 0 Then DBTestsNonSorted.Sort(
                    Function(x As DBTest, y As DBTest)
                        Return x.SortAndGetIndexValue - y.SortAndGetIndexValue
                    End Function)
        End If
        ' The combo is refilled from the sorted list, again only with tests that have rows.
        ComboboxDBs.Items.Clear()


        For Each item In DBTestsNonSorted
            If item.DBRows.Count > 0 Then
                ComboboxDBs.Items.Add(item)
            End If
        Next

        ' UnderRefreshDbs is lowered before the selection is restored, so any selection change
        ' made here happens with the flag already false.
        UnderRefreshDbs = False

        ' The previous selection is kept if it is still listed, otherwise the first item is
        ' selected. An empty combo is left with no selection.
        If ComboboxDBs.Items.Count > 0 Then
            If assigned IsNot Nothing AndAlso ComboboxDBs.Items.Contains(assigned) Then
                ComboboxDBs.SelectedItem = assigned
            Else

                ComboboxDBs.SelectedIndex = 0
            End If

        End If

        ' Maps each board to its plain test. Main tests are excluded, and for a board seen twice
        ' the first test wins.
        For Each DBt In DBTestsNonSorted
            If DBt.db IsNot Nothing AndAlso DicDB_DBTest.ContainsKey(DBt.db) = False AndAlso DBt.IsMain = False Then
                DicDB_DBTest.Add(DBt.db, DBt)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only works on an unlocked test while auto-refresh is on. It clears LockedDesign and rebuilds
    ''' the rows with SetDBRows(True), raising UnderRefreshDbs while it does so. The grid is
    ''' refilled only when this test is the one selected in the combo.
    ''' </summary>
    Public Sub FixDB(dbtest As DBTest)
        If dbtest.Islocked = False AndAlso _cert.StopAutoRefresh = False Then
            UnderRefreshDbs = True
            dbtest.LockedDesign = False
            dbtest.SetDBRows(True)
            UnderRefreshDbs = False
            If ComboboxDBs.SelectedItem Is dbtest Then
                FillDb(dbtest, True)
            End If
        End If
    End Sub


End Class
