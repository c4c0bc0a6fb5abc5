' Converts between the project tree and a mobile test-record XML format, in both directions.
' Import loads the file, applies its Origin element to the supply, then walks DB, FC and Spare
' elements recursively, creating or updating db, element and spare nodes, and finishes by
' recalculating and building layouts. When the tree already holds circuits, MEOM_BeginSync and
' MEOM_EndSync wrap the import in one undo step and share module-level state between them. That
' state is a snapshot of existing circuits, detached nodes kept for reuse, each board's page, user
' figures and switchboard couplings, which MEOM_KeepWhatWasMade restores after the rebuild. Export
' builds a Project/Origin/DB/FC/Spare tree and can attach test results, taken from the opened
' certificate or from the latest submitted tests within a date range. The export choices are held
' in module fields that are reset when an export starts and again when it ends.
Imports ElectricalOMCommon
Imports Schematics = PelmeRa
Public Module MobileEOMFunctions

    ''' <summary>
    ''' Lower bound for date-filtered export, stored without a time part by MobileEOMExport and
    ''' compared inclusively against date-only test dates.
    ''' </summary>
    Public ExportDateFrom As Date
    ''' <summary>
    ''' Upper bound for date-filtered export, stored without a time part so that a test dated on
    ''' this day still falls inside the range.
    ''' </summary>
    Public ExportDateTo As Date
    ''' <summary>
    ''' Built once by setCPCTypes from the cpctypes resource. Maps a CPC type ID to its description;
    ''' import turns an ID into a description, and export searches for a description to get back an
    ''' ID.
    ''' </summary>
    Public dicCPCID_Description As Dictionary(Of String, String)
    ''' <summary>
    ''' Built once by setCableID_CPCTypes from the cables resource. Maps a cable ID to the CPC type
    ''' IDs allowed for it, in resource order; getCPCType falls back to the first entry.
    ''' </summary>
    Public dicCableID_CPCTypes As Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' Nodes that were added or had properties changed during the current import. MobileEOMSyncAll
    ''' replaces the list and then runs calculations and the residual-current check on each entry.
    ''' </summary>
    Friend MobileEOMElements As List(Of element)
    ''' <summary>
    ''' Main form of the sync in progress. It is set by MEOM_BeginSync and cleared by MEOM_EndSync,
    ''' so it is Nothing outside an updating import.
    ''' </summary>
    Private MEOM_Main As main = Nothing
    ''' <summary>
    ''' True only while a sync holds an undo lock. It gates MEOM_RecordProperties and
    ''' MEOM_NoteAdded, so a first import records no undo items.
    ''' </summary>
    Private MEOM_RecordUndo As Boolean = False
    ''' <summary>
    ''' Reference-equality set of the ExtendedTag objects that existed before the sync. It separates
    ''' circuits already in the project from circuits created by this import.
    ''' </summary>
    Private MEOM_CircuitsBefore As HashSet(Of Object) = Nothing
    ''' <summary>
    ''' Nodes that already have a properties undo item in this sync, so each node is recorded at
    ''' most once however many times it is touched.
    ''' </summary>
    Private MEOM_PropertiesRecorded As HashSet(Of Tree.TreeNode) = Nothing
    ''' <summary>
    ''' ExtendedTag objects of nodes added during the sync. Their _undo_active flag is off while the
    ''' import runs and is switched back on in MEOM_EndSync.
    ''' </summary>
    Private MEOM_CircuitsMade As List(Of Object) = Nothing
    ''' <summary>
    ''' Nodes detached without disposal because their ID still appears in the file. Those still
    ''' unattached at the end have their circuits disposed by MEOM_KeepWhatWasMade.
    ''' </summary>
    Private MEOM_TakenOut As List(Of element) = Nothing
    ''' <summary>
    ''' Page (layer) each board was on when the sync began. Entries are removed as boards are moved
    ''' back, and the pages are held by the root until released.
    ''' </summary>
    Private MEOM_PagesOfBoards As Dictionary(Of db, MiviTro.Professional.vdPrimaries.vdLayer) = Nothing
    ''' <summary>
    ''' User figures of each element, captured at sync start so they can be given back to elements
    ''' that are still in the tree afterwards.
    ''' </summary>
    Private MEOM_UserFigures As Dictionary(Of element, List(Of MiviTro.Professional.vdPrimaries.vdFigure)) = Nothing
    ''' <summary>
    ''' Handle returned by BeginUndo; -1 means no undo step is open.
    ''' </summary>
    Private MEOM_UndoLock As Integer = -1

    ''' <summary>
    ''' Depth-first walk that adds every non-null ExtendedTag in the subtree to the pre-sync
    ''' snapshot. MEOM_BeginSync calls it before any node changes, and MEOM_CircuitsBefore must
    ''' already exist.
    ''' </summary>
    Public Sub MEOM_CollectCircuits(nodes As IEnumerable)
        For Each ignored_node As Tree.TreeNode In nodes
            If ignored_node.ExtendedTag IsNot Nothing Then MEOM_CircuitsBefore.Add(ignored_node.ExtendedTag)
            MEOM_CollectCircuits(ignored_node.Nodes)
        Next ignored_node
    End Sub
    ''' <summary>
    ''' Depth-first walk that stores the figures of each element node, keeping only non-empty lists.
    ''' An element reached twice overwrites its earlier entry.
    ''' </summary>
    Public Sub MEOM_NoteUserFigures(nodes As IEnumerable)
        For Each ignored_node As Tree.TreeNode In nodes
            Dim el As element = TryCast(ignored_node, element)
            If el IsNot Nothing Then
                Dim figs As List(Of MiviTro.Professional.vdPrimaries.vdFigure) = Revit.RVT_UserFiguresOf(el)
                If figs IsNot Nothing AndAlso figs.Count > 0 Then MEOM_UserFigures(el) = figs
            End If
            MEOM_NoteUserFigures(ignored_node.Nodes)
        Next ignored_node
    End Sub
    ''' <summary>
    ''' Adds one undo item capturing a pre-existing node's properties before the XML overwrites
    ''' them, passing the node in both positions of ReplacePropertiesUndoAction.
    ''' </summary>
    Public Sub MEOM_RecordProperties(node As Tree.TreeNode)
        ' Skipped when not recording, for stored layouts, and for nodes whose tag was not in the
        ' snapshot; nodes new to the project are tracked by MEOM_NoteAdded instead.
        If Not (MEOM_RecordUndo AndAlso node IsNot Nothing AndAlso MEOM_PropertiesRecorded IsNot Nothing AndAlso node.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.StoredLayouts AndAlso node.ExtendedTag IsNot Nothing AndAlso MEOM_CircuitsBefore.Contains(node.ExtendedTag)) Then Exit Sub
        ' HashSet.Add returns False for a node already recorded, so later touches of the same node
        ' in this sync add no further undo items.
        If MEOM_PropertiesRecorded.Add(node) Then MEOM_Main.AddUndoItem(New main.ReplacePropertiesUndoAction(MEOM_Main, node, node))
    End Sub
    ''' <summary>
    ''' Handles only nodes whose circuit is new to the project. It turns off undo tracking on the
    ''' circuit and remembers it so MEOM_EndSync can turn tracking back on.
    ''' </summary>
    Public Sub MEOM_NoteAdded(node As Tree.TreeNode)
        If Not (MEOM_RecordUndo AndAlso node IsNot Nothing AndAlso node.ExtendedTag IsNot Nothing AndAlso Not MEOM_CircuitsBefore.Contains(node.ExtendedTag)) Then Exit Sub
        node.ExtendedTag._undo_active = False
        MEOM_CircuitsMade.Add(node.ExtendedTag)
    End Sub
    ''' <summary>
    ''' True when the node's circuit existed before the sync. Outside a sync the snapshot is
    ''' Nothing, so every node counts as new; during a first import every added board therefore gets
    ''' the Small3ph setting.
    ''' </summary>
    Public Function MEOM_WasThere(node As Tree.TreeNode) As Boolean
        Return MEOM_CircuitsBefore IsNot Nothing AndAlso node IsNot Nothing AndAlso node.ExtendedTag IsNot Nothing AndAlso MEOM_CircuitsBefore.Contains(node.ExtendedTag)
    End Function
    ''' <summary>
    ''' Searches every descendant of the document's Origin element, at any depth, for an ID
    ''' attribute equal to the node's Key. Returns False if the element is not part of a document or
    ''' the document has no Origin.
    ''' </summary>
    Public Function MEOM_InFile(n As element, x As XElement) As Boolean
        If x Is Nothing OrElse x.Document Is Nothing OrElse x.Document.Root Is Nothing Then Return False
        Dim xorigin As XElement = x.Document.Root.Element("Origin")
        If xorigin Is Nothing Then Return False
        For Each el As XElement In xorigin.Descendants()
            If el.Attribute("ID") IsNot Nothing AndAlso el.Attribute("ID").Value = n.Key Then Return True
        Next el
        Return False
    End Function
    ''' <summary>
    ''' Detaches a node that the file still lists somewhere else, during a sync, so the same object
    ''' can be found again by key and reattached instead of being rebuilt. Spares, and any node
    ''' outside a sync, are removed outright.
    ''' </summary>
    Public Sub MEOM_TakeOut(n As element, x As XElement)
        If MEOM_TakenOut IsNot Nothing AndAlso Not TypeOf n Is spare AndAlso MEOM_InFile(n, x) Then
            MEOM_TakenOut.Add(n)
            n.RemoveNoDisposal()
        Else : n.Remove() : End If
    End Sub
    ''' <summary>
    ''' For callers that detach a node themselves; a node already in the list is not added twice.
    ''' </summary>
    Public Sub MEOM_NoteTakenOut(n As element)
        If MEOM_TakenOut IsNot Nothing AndAlso Not MEOM_TakenOut.Contains(n) Then MEOM_TakenOut.Add(n)
    End Sub
    ''' <summary>
    ''' Runs once all XML children have been processed. It disposes the circuits of nodes that were
    ''' never reattached, then relinks couplings, returns boards to their pages and restores user
    ''' figures, in that order.
    ''' </summary>
    Public Sub MEOM_KeepWhatWasMade()
        For Each n In MEOM_TakenOut
            ' A reattached node has a TreeView again; its circuit is still in use and must not be
            ' disposed.
            If n.TreeView IsNot Nothing Then Continue For
            Dim circuit As Schematics.Primitives.CircuitOM = TryCast(n.ExtendedTag, Schematics.Primitives.CircuitOM)
            If circuit IsNot Nothing Then
                ' Disposal errors are swallowed so that one bad circuit does not stop the rest of
                ' the cleanup.
                Try : circuit.Dispose() : Catch : End Try
            End If
        Next n
        ' Cleared so that MEOM_EndSync and later steps see no stale detached nodes.
        MEOM_TakenOut.Clear()
        MEOM_PutCouplingsBack()
        Dim root As Schematics.RootContainer = MEOM_Main._schematics_control._ptr_root
        Try
            For Each n As Tree.TreeNode In MEOM_Main.TreeView1.Nodes
                MEOM_ReturnBoardsToTheirPages(n)
            Next n
        Finally
            ' Pairs with _hold_pages in MEOM_BeginSync; the Finally releases the hold even if
            ' moving a board throws.
            root._release_pages()
        End Try
        ' Figures are restored only to elements that are still in the tree; each failure is
        ' ignored so the remaining elements still get theirs.
        For Each p In MEOM_UserFigures
            If p.Key.TreeView IsNot Nothing Then
                Try : Revit.RVT_GiveUserFigures(p.Key, p.Value) : Catch : End Try
            End If
        Next p
    End Sub
    ''' <summary>
    ''' Relinks switchboard chains broken by the rebuild, in two passes: first the links, then the
    ''' closed couplers for the links that were actually made.
    ''' </summary>
    Public Sub MEOM_PutCouplingsBack()
        If MEOM_Couplings Is Nothing OrElse MEOM_Couplings.Count = 0 Then Exit Sub
        Dim coupled As New List(Of MEOM_Coupling)
        For Each coupling As MEOM_Coupling In MEOM_Couplings
            ' Both boards must still be in the tree; a removed board leaves its coupling
            ' unrestored.
            If coupling.LeftNode.TreeView Is Nothing OrElse coupling.RightNode.TreeView Is Nothing Then Continue For
            Dim left_sb As Schematics.Primitives.SwitchBoardOM = Revit.RVT_SwitchboardOf(coupling.LeftNode)
            Dim right_sb As Schematics.Primitives.SwitchBoardOM = Revit.RVT_SwitchboardOf(coupling.RightNode)
            ' Links only distinct boards where the left has no next board and the right has no
            ' previous one, so a link the rebuild kept or made is never overwritten. For example,
            ' boards A and B, both free at the joining ends, are relinked as A→B.
            If left_sb IsNot Nothing AndAlso right_sb IsNot Nothing AndAlso left_sb IsNot right_sb AndAlso left_sb._get_next_switchboard() Is Nothing AndAlso right_sb._get_previous_switchboard() Is Nothing Then
                Try
                    left_sb._install_next_switchboard(right_sb)
                    coupled.Add(coupling)
                Catch ex As Exception
                End Try
            End If
        Next coupling
        ' The second pass covers only the couplings relinked above; for each one recorded as
        ' closed whose left board now shows its right switch open, it closes the coupler with the
        ' recorded LeftFeeds flag.
        For Each coupling As MEOM_Coupling In coupled
            If coupling.Closed Then
                Dim sb As Schematics.Primitives.SwitchBoardOM = Revit.RVT_SwitchboardOf(coupling.LeftNode)
                If sb IsNot Nothing AndAlso sb._right_switch_open Then
                    Try
                        Revit.RVT_CloseCoupler(sb, coupling.LeftFeeds, MEOM_Main)
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next coupling
    End Sub
    ''' <summary>
    ''' Moves each board back to the page it had at sync start. Recursion descends only through db
    ''' nodes, and each board's entry is removed on first use, so a board is handled once.
    ''' </summary>
    Public Sub MEOM_ReturnBoardsToTheirPages(node As Tree.TreeNode)
        Dim root As Schematics.RootContainer = MEOM_Main._schematics_control._ptr_root
        For Each n As Tree.TreeNode In node.Nodes
            Dim db As db = TryCast(n, db)
            If db IsNot Nothing Then
                Dim the_page As MiviTro.Professional.vdPrimaries.vdLayer = Nothing
                Dim circuit As Schematics.Primitives.CircuitOM = TryCast(db.ExtendedTag, Schematics.Primitives.CircuitOM)
                ' Boards without a recorded page, or whose tag is not a circuit, stay where the
                ' rebuild placed them but their children are still visited.
                If MEOM_PagesOfBoards.TryGetValue(db, the_page) AndAlso circuit IsNot Nothing Then
                    MEOM_PagesOfBoards.Remove(db)
                    ' Moves the board only if it is on another page and that page still exists in
                    ' the root; a failed move is ignored.
                    If circuit.Layer(False) IsNot the_page AndAlso root._layers_items_dictionary.ContainsKey(the_page) Then
                        Try
                            root._move_to_existing_page(circuit, the_page)
                        Catch
                        End Try
                    End If
                End If
                MEOM_ReturnBoardsToTheirPages(n)
            End If
        Next n
    End Sub
    ''' <summary>
    ''' Opens an updating sync on an existing project and fills all the shared state that the later
    ''' steps read. It must be called before any node is changed.
    ''' </summary>
    Public Sub MEOM_BeginSync(new_main As main, source As String)
        MEOM_Main = new_main
        MEOM_RecordUndo = False
        MEOM_UndoLock = -1
        ' Reference equality keeps distinct circuit objects apart even if their types define value
        ' equality.
        MEOM_CircuitsBefore = New HashSet(Of Object)(ReferenceEqualityComparer.Instance)
        MEOM_PropertiesRecorded = New HashSet(Of Tree.TreeNode)(ReferenceEqualityComparer.Instance)
        MEOM_CircuitsMade = New List(Of Object)
        MEOM_TakenOut = New List(Of element)
        ' Undo and redo history is cleared before the step opens, so after the sync the history
        ' holds at most this one step.
        new_main.ClearUndoRedo()
        ' The snapshot is taken before BeginUndo and before any XML is applied, so it lists only
        ' circuits that existed before the import.
        MEOM_CollectCircuits(new_main.TreeView1.Nodes)
        MEOM_UndoLock = new_main.BeginUndo(source & " Sync", True, False)
        ' Recording is on only if BeginUndo granted a lock; the global flag mirrors this for code
        ' elsewhere that checks it.
        MEOM_RecordUndo = MEOM_UndoLock <> -1 : GlobalData._flag_undo_under_auto_import = MEOM_RecordUndo
        Dim root As Schematics.RootContainer = new_main._schematics_control._ptr_root
        MEOM_PagesOfBoards = New Dictionary(Of db, MiviTro.Professional.vdPrimaries.vdLayer)
        ' Records the first page found for each board, skipping a layer named "0" and entries
        ' whose key is not a db.
        For Each pair In root._layers_dictionary
            Dim the_db As db = TryCast(pair.Key.TreeNode, db)
            If the_db IsNot Nothing AndAlso pair.Value IsNot Nothing AndAlso pair.Value.Name <> "0" Then
                If Not MEOM_PagesOfBoards.ContainsKey(the_db) Then MEOM_PagesOfBoards.Add(the_db, pair.Value)
            End If
        Next pair
        ' Holds the recorded pages in the root so they persist while their boards are moved
        ' around, until _release_pages is called.
        root._hold_pages(MEOM_PagesOfBoards.Values)
        MEOM_UserFigures = New Dictionary(Of element, List(Of MiviTro.Professional.vdPrimaries.vdFigure))
        MEOM_NoteUserFigures(new_main.TreeView1.Nodes)
        MEOM_Couplings = New List(Of MEOM_Coupling)
        Dim starts As New List(Of Schematics.Primitives.SwitchBoardOM)
        ' Collects the boards at which coupled chains start; the last argument is a fresh visited
        ' set for that search.
        Revit.RVT_CollectCouplingStarts(new_main.TreeView1.Nodes, starts, New HashSet(Of Object)(ReferenceEqualityComparer.Instance))
        Dim coupled_seen As New HashSet(Of Object)(ReferenceEqualityComparer.Instance)
        For Each start As Schematics.Primitives.SwitchBoardOM In starts
            Dim sb As Schematics.Primitives.SwitchBoardOM = start
            ' coupled_seen.Add returns False for a board already walked, which stops the loop on
            ' cycles and on chains reached from two starts.
            While sb IsNot Nothing AndAlso coupled_seen.Add(sb)
                Dim next_sb As Schematics.Primitives.SwitchBoardOM = sb._get_next_switchboard()
                If next_sb Is Nothing Then Exit While
                ' A link is recorded only if both boards belong to db tree nodes.
                Dim leftdb As db = TryCast(sb.TreeNode, db), rightdb As db = TryCast(next_sb.TreeNode, db)
                If leftdb IsNot Nothing AndAlso rightdb IsNot Nothing Then
                    ' Closed is the inverse of the left board's right-switch-open flag; LeftFeeds
                    ' is True when the right board's active supply is the left board.
                    Dim coupling As New MEOM_Coupling With {.LeftNode = leftdb, .RightNode = rightdb, .Closed = Not sb._right_switch_open,
                        .LeftFeeds = next_sb.ActiveSupply Is sb}
                    MEOM_Couplings.Add(coupling)
                End If
                ' The walk continues from the next board's ActiveSwitchboard rather than from the
                ' next board itself.
                sb = next_sb.ActiveSwitchboard
            End While
        Next start
    End Sub
    ''' <summary>
    ''' Closes the sync. The Finally part always resets the state, so after this call MEOM_TakeOut
    ''' removes nodes outright and MEOM_WasThere returns False.
    ''' </summary>
    Public Sub MEOM_EndSync(new_main As main)
        Try
            If MEOM_CircuitsMade IsNot Nothing Then
                For Each circuit As Object In MEOM_CircuitsMade
                    ' Undo tracking is restored on every circuit created during the sync; the
                    ' member is reached late-bound, so a failure on one circuit is ignored.
                    Try : circuit._undo_active = True : Catch ex As Exception : End Try
                Next
            End If
            ' Releases the page hold again, which also covers a sync that failed before
            ' MEOM_KeepWhatWasMade ran.
            new_main._schematics_control._ptr_root._release_pages()
        Finally
            GlobalData._flag_undo_under_auto_import = False
            ' A granted undo step is closed; otherwise the history is cleared so the import leaves
            ' no partial undo state.
            If MEOM_RecordUndo Then new_main.EndUndo(MEOM_UndoLock) Else new_main.ClearUndoRedo()
            MEOM_RecordUndo = False
            MEOM_UndoLock = -1 : MEOM_Main = Nothing : MEOM_CircuitsBefore = Nothing : MEOM_PropertiesRecorded = Nothing
            MEOM_CircuitsMade = Nothing : MEOM_TakenOut = Nothing : MEOM_PagesOfBoards = Nothing : MEOM_UserFigures = Nothing
            MEOM_Couplings = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Set True after the first decision about exporting results, so ExportTestResults asks the
    ''' user only once per export.
    ''' </summary>
    Public ExportResultsAsk As Boolean = False
    ''' <summary>
    ''' Whether test results are exported at all; Yes enables the attribute output in
    ''' ExportTestResults.
    ''' </summary>
    Public ExportResultsResult As DialogResult = DialogResult.No
    ''' <summary>
    ''' Yes means results come first from the active certificate, falling back to stored submitted
    ''' tests for elements that the certificate does not cover.
    ''' </summary>
    Public ExportResultsResultFromOpened As DialogResult = DialogResult.No
    ''' <summary>
    ''' Yes means observations and limitations are copied from the active certificate; this is only
    ''' asked for a condition report.
    ''' </summary>
    Public ExportObservationsFromOpened As DialogResult = DialogResult.No
    ''' <summary>
    ''' When False, the export uses the first stored test of each element or board, ignoring
    ''' ExportDateFrom and ExportDateTo.
    ''' </summary>
    Public ExportUseDateRange As Boolean = False
    ''' <summary>
    ''' Certificate chosen as the source for an export; it is reset to Nothing when an export or
    ''' import starts and again when an export ends.
    ''' </summary>
    Private cert As ElectricalOMCommon.CertificateBase = Nothing

    ''' <summary>
    ''' Maps Nothing to an empty string, so the XAttribute constructors below never receive a null
    ''' value, which they reject.
    ''' </summary>
    Public Function getValueForTest(s As String) As String
        If s Is Nothing Then Return ""
        Return s
    End Function
    ''' <summary>
    ''' Returns the named child element's value, or an empty string when either the parent or the
    ''' child is missing.
    ''' </summary>
    Public Function getValueForTest(s As XElement, name As String) As String
        If s Is Nothing Then Return ""
        If s.Element(name) Is Nothing Then Return ""
        Return getValueForTest(s.Element(name).Value)
    End Function
    ''' <summary>
    ''' Uses the modified date when it parses and the created date otherwise; False when neither
    ''' yields a date.
    ''' </summary>
    Public Function MobileEOM_TestDate(row As DBRow, ByRef tested As Date) As Boolean
        Return MobileEOM_ReadDate(row.DateModifiedMobileEOM, tested) OrElse MobileEOM_ReadDate(row.DateCreatedMobileEOM, tested)
    End Function
    ''' <summary>
    ''' Tries the current culture, then en-GB, then the invariant culture, and keeps the first
    ''' success with its time part removed. A day-first text with a day above 12 fails under a
    ''' month-first current culture and then succeeds under en-GB.
    ''' </summary>
    Public Function MobileEOM_ReadDate(text As String, ByRef d As Date) As Boolean
        If String.IsNullOrWhiteSpace(text) Then Return False
        If Date.TryParse(text, Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, d) OrElse
           Date.TryParse(text, Globalization.CultureInfo.GetCultureInfo("en-GB"), Globalization.DateTimeStyles.None, d) OrElse
           Date.TryParse(text, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
            d = d.Date : Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Chooses which stored test row of an element to export: the first row when no date range
    ''' applies, otherwise the row with the latest date inside the inclusive range.
    ''' </summary>
    Public Function MobileEOM_SubmittedRowForExport(element As element) As DBRow
        If element.MobileEOM_Test Is Nothing OrElse element.MobileEOM_Test.Count = 0 Then Return Nothing
        If Not ExportUseDateRange Then Return element.MobileEOM_Test(0)
        Dim submitted_row As DBRow = Nothing
        Dim submitted_date As Date
        For Each row As DBRow In element.MobileEOM_Test
            Dim tested As Date
            If MobileEOM_TestDate(row, tested) Then
                ' Rows dated outside the range are skipped, and so are rows with no parseable
                ' date, because TestDate returns False for them.
                If tested < ExportDateFrom OrElse tested > ExportDateTo Then Continue For
                ' The comparison is strictly greater, so among rows with the same date the
                ' earliest one in the list is kept.
                If submitted_row Is Nothing OrElse tested > submitted_date Then submitted_row = row : submitted_date = tested
            End If
        Next row
        ' Nothing when no row falls inside the range.
        Return submitted_row
    End Function
    ''' <summary>
    ''' Chooses which stored board test to export, applying the same range rule as rows. A test
    ''' whose date year is 1 or less counts as undated, and the first such test is kept as a
    ''' fallback.
    ''' </summary>
    Public Function MobileEOM_SubmittedBoardTestForExport(board As db, row As DBRow) As DBTest
        If board.MobileEOM_DBTests Is Nothing OrElse board.MobileEOM_DBTests.Count = 0 Then Return Nothing
        If Not ExportUseDateRange Then Return board.MobileEOM_DBTests(0)
        Dim submitted_test As DBTest = Nothing
        Dim fallback As DBTest = Nothing
        For Each test In board.MobileEOM_DBTests
            If test.Tested_by_date.Year <= 1 Then
                If fallback Is Nothing Then fallback = test
            Else
                Dim d As Date = test.Tested_by_date.Date
                If d < ExportDateFrom OrElse d > ExportDateTo Then Continue For
                ' Equal dates keep the earlier test. For example, tests dated D, D and D+1, all in
                ' range, yield the third test.
                If submitted_test IsNot Nothing AndAlso d <= submitted_test.Tested_by_date.Date Then Continue For
                submitted_test = test
            End If
        Next test
        If submitted_test IsNot Nothing Then Return submitted_test
        ' The undated fallback is used only when a circuit row was found for the board; otherwise
        ' no board test is exported.
        If row Is Nothing Then Return Nothing
        Return fallback
    End Function
    ''' <summary>
    ''' Returns the active certificate only if it is an installation certificate or a condition
    ''' report, and Nothing in every other case.
    ''' </summary>
    Public Function MobileEOM_CertificateForExport(_main As main) As ElectricalOMCommon.CertificateBase
        If _main Is Nothing OrElse _main.UKForms Is Nothing OrElse _main.UKForms.ActiveCertificateForm Is Nothing Then Return Nothing
        Dim certificate As ElectricalOMCommon.CertificateBase = _main.UKForms.ActiveCertificateForm.c
        If TypeOf certificate Is ElectricalInstallationCertificate OrElse TypeOf certificate Is ElectricalInstallationConditionReport Then Return certificate
        Return Nothing
    End Function
    ''' <summary>
    ''' Finds the first row, across all DB tests of the certificate, whose element is this very
    ''' object; the match is by reference.
    ''' </summary>
    Public Function getDBRowElement(el As ElectricalOMCommon.element, cert As CertificateBase) As DBRow
        For Each dbtest In cert.DBTests
            For Each row In dbtest.DBRows
                If row.element Is el Then Return row
            Next
        Next
        Return Nothing
    End Function
    Public Function getDBTestDB(Db As ElectricalOMCommon.db, cert As CertificateBase) As DBTest
        For Each dbtest In cert.DBTests
            ' The main test is skipped unless it is the certificate's only DB test. With tests
            ' Main and B, a board matching Main returns Nothing.
            If dbtest.IsMain AndAlso Not cert.DBTests.Count = 1 Then Continue For
            If dbtest.db Is Db Then Return dbtest
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Adds test-result attributes to an element's export XML. The first call in an export asks the
    ''' questions by message box, unless MobileEOMExport has already set ExportResultsAsk from its
    ''' options.
    ''' </summary>
    Public Sub ExportTestResults(element As ElectricalOMCommon.element, x As XElement)
        If Not ExportResultsAsk Then
            ExportResultsAsk = True
            ExportResultsResult = MessageBox.Show("Export any test results too?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ExportResultsResult = DialogResult.Yes Then
                Dim main As main = Functions._MainForm.ActiveMain
                If main.UKForms IsNot Nothing AndAlso main.UKForms.ActiveCertificateForm IsNot Nothing Then
                    cert = main.UKForms.ActiveCertificateForm.c
                    ' The follow-up question is asked only for an installation certificate or a
                    ' condition report; for any other certificate, results come from stored
                    ' submitted tests.
                    If cert.Type = CertificateBase.EnumCertificateType.ElectricalInstallation OrElse cert.Type = CertificateBase.EnumCertificateType.ElectricalInstallationConditionReport Then
                        ExportResultsResultFromOpened = MessageBox.Show("Export test results from the active/opened certificate?" & vbCrLf & vbCrLf & "If No, then the latest submitted test results will be exported", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If ExportResultsResultFromOpened = DialogResult.Yes AndAlso cert.IsEICR() Then
                            ExportObservationsFromOpened = MessageBox.Show("Export observations and limitations from the active/opened certificate?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        End If
                    End If
                End If
            End If
        End If
        If ExportResultsResult = DialogResult.Yes Then
            Dim line_row As DBRow = Nothing
            Dim test_row As DBTest = Nothing
            ' Results from the opened certificate are looked up first: the circuit row for any
            ' element, and the board test only for a db.
            If ExportResultsResultFromOpened = DialogResult.Yes Then
                If TypeOf cert Is ElectricalInstallationCertificate OrElse TypeOf cert Is ElectricalInstallationConditionReport Then
                    line_row = getDBRowElement(element, cert)
                    If TypeOf element Is db Then
                        test_row = getDBTestDB(element, cert)
                    End If
                End If
            End If
            ' If the certificate has no row for this element, both the row and the board test are
            ' taken from the stored submitted tests, replacing any board test that was found in
            ' the certificate.
            If line_row Is Nothing Then
                line_row = MobileEOM_SubmittedRowForExport(element)
                If TypeOf element Is db Then
                    test_row = MobileEOM_SubmittedBoardTestForExport(element, line_row)
                End If
            End If
            If line_row IsNot Nothing Then
                ' Empty created and modified dates are filled with today's short date, so the
                ' receiving side always gets a date.
                x.Add(New XAttribute("DateCreatedTest", getValueForTest(line_row.DateCreatedMobileEOM)))
                If x.Attribute("DateCreatedTest").Value = "" Then
                    x.Attribute("DateCreatedTest").Value = Today.ToShortDateString
                End If
                x.Add(New XAttribute("DateModifiedTest", getValueForTest(line_row.DateModifiedMobileEOM)))
                If x.Attribute("DateModifiedTest").Value = "" Then
                    x.Attribute("DateModifiedTest").Value = Today.ToShortDateString
                End If
                'r1/r2
                x.Add(New XAttribute("ring_r1", getValueForTest(line_row.RingR1)))
                'rn (ring common)
                x.Add(New XAttribute("ring_r2", getValueForTest(line_row.RingR2)))
                x.Add(New XAttribute("ring_rn", getValueForTest(line_row.RingRN)))
                'r1+r2
                x.Add(New XAttribute("R1R2", getValueForTest(line_row.ALL_R1R2)))
                'r2 (line)
                x.Add(New XAttribute("R2", getValueForTest(line_row.ALL_R2)))
                'insulation resistance
                x.Add(New XAttribute("LL", getValueForTest(line_row.MOhms_LL))) 'L1, L2 & L3 - L
                x.Add(New XAttribute("LE", getValueForTest(line_row.MOhms_LE))) 'L1, L2 & L3 - E
                'zs
                x.Add(New XAttribute("Zs", getValueForTest(line_row.Zs)))
                'polarity 
                If getValueForTest(line_row.Polarity) = TickSymbol() Then
                    x.Add(New XAttribute("Polarity", True))
                Else
                    x.Add(New XAttribute("Polarity", False))
                End If
                'rcd-test
                If Not GlobalData.RCD2Values Then
                    x.Add(New XAttribute("RCD_5Idn", ""))
                    x.Add(New XAttribute("RCD_Idn", getValueForTest(line_row.RCD_t_5IDn)))
                Else
                    x.Add(New XAttribute("RCD_5Idn", getValueForTest(line_row.RCD_t_5IDn)))
                    x.Add(New XAttribute("RCD_Idn", getValueForTest(line_row.RCD_t_IDn)))
                End If
                ' A tick maps to PASS and an X symbol to FAIL; anything else, including an empty
                ' value, is sent as N/A.
                If getValueForTest(line_row.RCD_test) = TickSymbol() Then
                    x.Add(New XAttribute("RCD_check", "PASS"))
                ElseIf getValueForTest(line_row.RCD_test) = XSymbol() Then
                    x.Add(New XAttribute("RCD_check", "FAIL"))
                Else
                    x.Add(New XAttribute("RCD_check", "N/A"))
                End If
                'Insulation Voltage
                x.Add(New XAttribute("TestVolts", getValueForTest(line_row.InsulationVoltage)))
                'afdd
                If getValueForTest(line_row.AFDD) = TickSymbol() Then
                    x.Add(New XAttribute("AFDD_check", "PASS"))
                ElseIf getValueForTest(line_row.AFDD) = XSymbol() Then
                    x.Add(New XAttribute("AFDD_check", "FAIL"))
                Else
                    x.Add(New XAttribute("AFDD_check", "N/A"))
                End If
                If line_row.Remarks IsNot Nothing Then
                    x.Add(New XAttribute("Remarks", line_row.Remarks))
                End If
                ' Row observations and limitations are exported only when the user chose both the
                ' opened certificate and its observations.
                If ExportResultsResultFromOpened = DialogResult.Yes AndAlso ExportObservationsFromOpened = DialogResult.Yes Then
                    MobileEOMFunctionsCommon.ExportObservations(line_row.Observations, x)
                    MobileEOMFunctionsCommon.ExportLimitations(line_row.Limitations, x)
                End If
            End If
            ' Board-level values are added after the circuit row, so they can fill gaps that the
            ' row left.
            If test_row IsNot Nothing Then

                x.Add(New XAttribute("Test_Ipf", getValueForTest(test_row.Ipf)))
                x.Add(New XAttribute("Test_Zs", getValueForTest(test_row.Zs)))
                ' The board's Zs fills the circuit Zs only when that attribute is missing or
                ' empty; a non-empty circuit Zs is kept.
                If x.Attribute("Zs") Is Nothing Then
                    x.Add(New XAttribute("Zs", getValueForTest(test_row.Zs)))
                ElseIf x.Attribute("Zs") IsNot Nothing AndAlso x.Attribute("Zs").Value.Length = 0 Then
                    x.Attribute("Zs").Value = getValueForTest(test_row.Zs)
                End If
                x.Add(New XAttribute("Test_RCD_IDn", getValueForTest(test_row.RCD_5iDn)))
                x.Add(New XAttribute("Test_notes", getValueForTest(test_row.Details_Circuits_Vulnerable)))
                ' A tick becomes OK and an X becomes FAIL; any other text is passed through, and
                ' an empty value is exported as an empty string.
                If getValueForTest(test_row.Supply_Polarity) = TickSymbol() Then
                    x.Add(New XAttribute("Test_polarity", "OK"))
                ElseIf getValueForTest(test_row.Supply_Polarity) = XSymbol() Then
                    x.Add(New XAttribute("Test_polarity", "FAIL"))
                Else
                    If getValueForTest(test_row.Supply_Polarity).Length > 0 Then
                        x.Add(New XAttribute("Test_polarity", getValueForTest(test_row.Supply_Polarity)))
                    Else
                        x.Add(New XAttribute("Test_polarity", ""))
                    End If
                End If
                If getValueForTest(test_row.Phase_Sequence) = TickSymbol() Then
                    x.Add(New XAttribute("Test_phase_sequence", "OK"))
                ElseIf getValueForTest(test_row.Phase_Sequence) = XSymbol() Then
                    x.Add(New XAttribute("Test_phase_sequence", "FAIL"))
                Else
                    If getValueForTest(test_row.Phase_Sequence).Length > 0 Then
                        x.Add(New XAttribute("Test_phase_sequence", getValueForTest(test_row.Phase_Sequence)))
                    Else
                        x.Add(New XAttribute("Test_phase_sequence", ""))
                    End If
                End If
                x.Add(New XAttribute("Test_SPD_Details", getValueForTest(test_row.SpdDetails)))
                If getValueForTest(test_row.SpdStatus) = TickSymbol() Then
                    x.Add(New XAttribute("Test_SPD_Check", "OK"))
                ElseIf getValueForTest(test_row.SpdStatus) = XSymbol() Then
                    x.Add(New XAttribute("Test_SPD_Check", "FAIL"))
                Else
                    If getValueForTest(test_row.SpdStatus).Length > 0 Then
                        x.Add(New XAttribute("Test_SPD_Check", getValueForTest(test_row.SpdStatus)))
                    Else
                        x.Add(New XAttribute("Test_SPD_Check", ""))
                    End If
                End If
                ' A non-empty board location replaces any Location already on the element; an
                ' empty one leaves the element as it is.
                If test_row.Location IsNot Nothing AndAlso test_row.Location.Length > 0 Then
                    If x.Attribute("Location") IsNot Nothing Then
                        x.Attribute("Location").Value = test_row.Location
                    Else
                        x.Add(New XAttribute("Location", test_row.Location))
                    End If
                End If
                ' Board observations and limitations follow the same two-answer rule as the row
                ' observations above.
                If ExportResultsResultFromOpened = DialogResult.Yes AndAlso ExportObservationsFromOpened = DialogResult.Yes Then
                    MobileEOMFunctionsCommon.ExportObservations(test_row.getAllObservations(), x)
                    MobileEOMFunctionsCommon.ExportLimitations(test_row.getAllLimitations(), x)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Built on first use only; Dictionary.Add throws if the resource lists one cable ID twice.
    ''' </summary>
    Public Sub setCableID_CPCTypes()
        If dicCableID_CPCTypes Is Nothing Then
            dicCableID_CPCTypes = New Dictionary(Of String, List(Of String))
            Dim doc As XDocument = XDocument.Parse(My.Resources.cables)
            For Each db As XElement In doc.Root.Elements
                dicCableID_CPCTypes.Add(db.Attribute("ID").Value, getListOfStringCPCtypes(db.Element("CPCtypes")))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Keeps the CPC type IDs in document order, which makes the first entry the cable's default in
    ''' getCPCType.
    ''' </summary>
    Public Function getListOfStringCPCtypes(x As XElement) As List(Of String)
        Dim r As New List(Of String)
        For Each el As XElement In x.Elements
            r.Add(el.Attribute("ID").Value)
        Next
        Return r
    End Function
    ''' <summary>
    ''' Built on first use only; each root child supplies an ID and a Description attribute.
    ''' </summary>
    Public Sub setCPCTypes()
        If dicCPCID_Description Is Nothing Then
            dicCPCID_Description = New Dictionary(Of String, String)
            Dim doc As XDocument = XDocument.Parse(My.Resources.cpctypes)
            For Each db As XElement In doc.Root.Elements
                dicCPCID_Description.Add(db.Attribute("ID").Value, db.Attribute("Description").Value)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Finds the exported CPC type ID for an element by matching its CPC description against the
    ''' types that its cable allows.
    ''' </summary>
    Public Function getCPCType(element As element) As String
        setCableID_CPCTypes()
        setCPCTypes()
        Dim text As String = element.CPC_Installation
        ' Any description containing "metallic" is matched as "Separate conductor"; for example,
        ' "Metallic Conduit and Separate Conductor" becomes "Separate conductor".
        If text.ToLower.Contains("metallic") Then
            text = "Separate conductor"
        ElseIf text = "Integral conductor and a separate conductor" Then
            text = "Integral and separate conductor"
        End If
        setCableID_CPCTypes()
        Dim _id As Integer = element.cable
        ' The Integer cable ID is converted to a String key for the lookup. An unknown cable shows
        ' an error and falls back to cable 0.
        If Not dicCableID_CPCTypes.ContainsKey(_id) Then
            MessageBox.Show("Error during export. The cable of " & element.GetDescriptionWithParent(False) & " cannot be exported and will be replaced with the default PVC single core cable. Please select an equivalent cable that can be exported and repeat the export. Please report this error to support@vendor.example", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            _id = 0
        Else
            ' The first allowed CPC type whose description equals the normalised text is returned.
            For Each cpc_id As String In dicCableID_CPCTypes(element.cable)
                If dicCPCID_Description(cpc_id) = text Then Return cpc_id
            Next
        End If
        ' Reached when no description matched or the cable was unknown; it returns the first CPC
        ' type listed for the chosen cable.
        Return dicCableID_CPCTypes(_id)(0)
    End Function

    ''' <summary>
    ''' Builds a space-separated list of the field groups where the XML differs from the node, for
    ''' example "Device Cable type ". An exception, such as a missing attribute, stops the
    ''' comparison and returns what has been collected so far.
    ''' </summary>
    Friend Function CheckDifferences(x As XElement, el As element) As String
        Dim r As String = ""
        Try
            If x.Attribute("Description").Value <> el.DescriptionNoPrefix OrElse x.Attribute("Prefix").Value <> el.PlanPrefix Then
                r &= "Description "
            End If
            ' The device ID counts only when the node uses a device, while a mismatch of the use
            ' flag always counts; the RCD test below follows the same pattern.
            If (x.Attribute("DeviceID").Value <> el.PDSCID AndAlso el.useCPD) OrElse CType(x.Attribute("UseDevice").Value, Boolean) <> el.useCPD Then
                r &= "Device "
            End If
            If (x.Attribute("DeviceRCDID").Value <> el.RCDId AndAlso el.use_rcd) OrElse CType(x.Attribute("RCD").Value, Boolean) <> el.use_rcd Then
                r &= "RCD "
            End If
            If CType(x.Attribute("CableID").Value, Double) <> el.cable Then
                r &= "Cable type "
            End If
            Dim d As Double = 0
            ' A Live value that does not parse is not compared.
            If Double.TryParse(x.Attribute("Live").Value, d) Then
                If d <> el.s1 Then
                    r &= "Live size "
                End If
            End If
            If Double.TryParse(x.Attribute("CPC").Value, d) Then
                ' The CPC size is compared only when the node has a positive CPC size.
                If d <> el.s2 AndAlso el.s2 > 0 Then
                    r &= "CPC size "
                End If
            End If
            If x.Attribute("MethodID").Value <> el._MethodCode Then
                r &= "Inst.Method "
            End If
            ' Way position is not compared for stored layouts; for other nodes the tree index must
            ' equal the element's position among its DB, FC and Spare siblings.
            If el.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.StoredLayouts AndAlso el.Index <> indexOfXElement(x) Then
                r &= "Way position "
            End If
        Catch ex As Exception
        End Try
        Return r
    End Function
    ''' <summary>
    ''' Counts only DB, FC and Spare siblings, so other elements do not shift positions. For
    ''' children Spare, Note and FC, the FC gets index 1; -1 means the element was not found among
    ''' its parent's children.
    ''' </summary>
    Public Function indexOfXElement(x As XElement) As Integer
        Dim index As Integer = 0
        For Each lement As XElement In x.Parent.Elements
            If lement.Name.ToString = "DB" Or lement.Name.ToString = "FC" Or lement.Name.ToString = "Spare" Then
                If lement Is x Then Return index
                index += 1
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Removes the board's ways that the file no longer lists at the same position. In a
    ''' switchboard they are taken out, except coupled boards; in an ordinary board the way is
    ''' replaced by spares so the later ways keep their positions.
    ''' </summary>
    Public Sub RemoveNonExistingInXML(db As db, XMLdb As XElement)
        Dim a As New List(Of element)
        ' Collects first and removes afterwards, because changing db.Nodes while enumerating it
        ' would break the loop.
        For Each el As element In db.Nodes
            If Not HasElementWithID(XMLdb, el) Then a.Add(el)
        Next
        For Each el As element In a
            If db.isSwitchboard Then
                If el.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.db OrElse Not CType(el, db).isCoupledNode Then
                    MEOM_TakeOut(el, XMLdb)
                End If
            Else
                Dim index As Integer = el.Index
                ' A single-phase way becomes one spare of the same colour, so its phase slot
                ' remains.
                If el.type = 1 Then 'fc
                    Dim s As New spare
                    s.Color = el.Color
                    MEOM_TakeOut(el, XMLdb)
                    db.Nodes.Insert(index, s)
                ElseIf el.type = 3 Then
                    Dim r As New spare
                    r.Color = Color.Sienna
                    Dim s As New spare
                    s.Color = Color.Black
                    Dim t As New spare
                    t.Color = Color.Gray
                    MEOM_TakeOut(el, XMLdb)
                    db.Nodes.Insert(index, r)
                    db.Nodes.Insert(index + 1, s)
                    db.Nodes.Insert(index + 2, t)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks the direct DB, FC and Spare children for the node's ID. Under a switchboard any
    ''' position counts as a match; elsewhere the match also needs the same position, so an ID at
    ''' XML position 2 on a node with Index 3 returns False.
    ''' </summary>
    Public Function HasElementWithID(x As XElement, element As element)
        Dim index As Integer
        For Each lement As XElement In x.Elements
            If lement.Name.LocalName = "DB" OrElse lement.Name.LocalName = "FC" OrElse lement.Name.LocalName = "Spare" Then
                If lement.Attribute("ID").Value = element.Key Then
                    If element.Parent IsNot Nothing AndAlso element.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(element.Parent, db).isSwitchboard Then
                        Return True
                    End If
                    Return index = element.Index
                End If
                index += 1
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Creates or updates one tree node from a DB, FC or Spare element and returns it. Existing
    ''' nodes are found by a name made of a prefix and the ID; new ones get the raw ID as Key and
    ''' the prefixed text as Name. It returns Nothing for other element names and for a spare under
    ''' busbar trunking.
    ''' </summary>
    Friend Function AddMobileEOMNode(ChildXMLNode As XElement, ParentNode As Tree.TreeNode, new_main As main, Optional skipAdd As Boolean = False) As Tree.TreeNode
        Dim index As Integer = indexOfXElement(ChildXMLNode)
        If ChildXMLNode.Name.LocalName = "DB" Then
            Dim key As String = "DB_" & ChildXMLNode.Attribute("ID").Value
            Dim optionalDBExists As Boolean = False
            Dim optionalDB As db
            If new_main.getNodeFromKey(key) IsNot Nothing Then
                optionalDB = new_main.getNodeFromKey(key)
                optionalDBExists = True
                ' The undo record is taken before any property changes, so undoing restores the
                ' state before the import.
                MEOM_RecordProperties(optionalDB)
            Else
                optionalDB = New db
                optionalDB.Key = ChildXMLNode.Attribute("ID").Value
                optionalDB.Name = key
                optionalDBExists = False
            End If
            optionalDB.DateCreatedMobileEOM = ChildXMLNode.Attribute("DateCreated").Value
            optionalDB.DateModifiedMobileEOM = ChildXMLNode.Attribute("DateModified").Value
            optionalDB.StopRaiseCPD = True ' Stop raising of CPD (expensive solutions during creation)
            optionalDB.RaiseCPDRequired = False
            optionalDB.StopRaiseCPDIncomer = True ' Stop raising of CPD Incomer (expensive solutions during creation)
            optionalDB.RaiseCPDRequiredIncomer = False ' Set Raising of CPD Incomer Flag to False
            ' Coupled boards keep their own properties; for other boards, any change adds them to
            ' MobileEOMElements for recalculation.
            If Not optionalDB.isCoupledNode AndAlso MobileEOM_SetDBFromXMLNode(optionalDB, ChildXMLNode) Then MobileEOMElements.Add(optionalDB)
            ' A split board placed directly under the main node loses its split flag.
            If optionalDB.isSplitDB AndAlso ParentNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.main Then optionalDB._isSplitDB = False
            If optionalDBExists Then
                ' Pruning runs before the board's children are processed, so ways listed later in
                ' the file can take over the freed positions.
                RemoveNonExistingInXML(optionalDB, ChildXMLNode)
            End If
            ' A node found by key but detached, such as one taken out earlier in this sync, is
            ' treated as new so it gets inserted again.
            If optionalDB.TreeView Is Nothing Then optionalDBExists = False
            If Not skipAdd AndAlso Not optionalDBExists Then
                AddNoneExistingNode(new_main, ParentNode, optionalDB, index)
                MEOM_NoteAdded(optionalDB)
                If Not MobileEOMElements.Contains(optionalDB) Then MobileEOMElements.Add(optionalDB)
                ' Small3ph is set from the global setting only for boards that did not exist
                ' before this import.
                If optionalDB.Tag IsNot Nothing AndAlso Not MEOM_WasThere(optionalDB) Then CType(optionalDB.Tag, Schematics.Primitives.LayoutOM).Small3ph = GlobalData.UseSmall3ph
            End If
            setCableSymbolization(optionalDB, True, 0, 0, optionalDB.it)
            If Not optionalDB.HideConductor AndAlso optionalDB.Tag IsNot Nothing Then optionalDB.Tag.CableSymbolization()
            ' CPD raising was suspended while properties were set; it now runs once if any change
            ' asked for it, and the suspension is lifted.
            If optionalDB.RaiseCPDRequired Then optionalDB.RaiseCPD()
            optionalDB.StopRaiseCPD = False
            optionalDB.RaiseCPDRequired = False
            ' The incomer short-circuit handler runs once, after the incomer properties are
            ' settled.
            If optionalDB.RaiseCPDRequiredIncomer Then optionalDB.Tag.Source.IncomerSCHandler()
            optionalDB.StopRaiseCPDIncomer = False
            optionalDB.RaiseCPDRequiredIncomer = False ' Set Raising of CPD Flag to False
            optionalDB.RCD_Backup = True
            FixCPCLang(optionalDB)
            ' The board test is built from the XML with its observations and limitations cleared,
            ' and it is passed to the row only when the board hangs off a supply with its
            ' conductor hidden.
            Dim db_test As DBTest = MobileEOMFunctionsCommon.SetDBTestFromMobileEOMTest(optionalDB, ChildXMLNode, Nothing)
            If db_test IsNot Nothing Then
                db_test.Observations.Clear()
                db_test.Limitations.Clear()
            End If
            If Not TypeOf ParentNode Is supply OrElse Not optionalDB.HideConductor Then db_test = Nothing
            MobileEOMFunctionsCommon.SetDBRowFromMobileEOMTest(optionalDB, ChildXMLNode, db_test, Nothing)
            Return optionalDB
        ElseIf ChildXMLNode.Name.LocalName = "FC" Then
            Dim key As String = "ELEMENT_" & ChildXMLNode.Attribute("ID").Value
            Dim optionalDBExists As Boolean = False
            Dim optionalFC As element
            If new_main.getNodeFromKey(key) IsNot Nothing Then
                optionalFC = new_main.getNodeFromKey(key)
                optionalDBExists = True
                MEOM_RecordProperties(optionalFC)
            Else
                optionalFC = New element
                optionalFC.Key = ChildXMLNode.Attribute("ID").Value
                optionalFC.Name = key
                optionalDBExists = False
            End If
            optionalFC.DateCreatedMobileEOM = ChildXMLNode.Attribute("DateCreated").Value
            optionalFC.DateModifiedMobileEOM = ChildXMLNode.Attribute("DateModified").Value
            optionalFC.StopRaiseCPD = True ' Stop raising of CPD (expensive solutions during creation)
            optionalFC.RaiseCPDRequired = False
            If MobileEOM_SetElementFromXMLNode(optionalFC, ChildXMLNode) Then MobileEOMElements.Add(optionalFC)
            ' Wattage defaults to the circuit type's value only for new circuits that are neither
            ' spare nor PFC. A non-negative Watts attribute then overrides it, so Watts "-1"
            ' leaves the wattage unchanged.
            If Not optionalDBExists AndAlso Not optionalFC.TypeElement.IsSpare AndAlso Not optionalFC.TypeElement.IsPFC Then
                optionalFC._watt = optionalFC.TypeElement.Watt
            End If
            Dim AddedWatts As Double
            If ChildXMLNode.Attribute("Watts") IsNot Nothing AndAlso Double.TryParse(ChildXMLNode.Attribute("Watts").Value, AddedWatts) Then
                If AddedWatts >= 0 Then optionalFC._watt = AddedWatts
            End If
            If optionalFC.TreeView Is Nothing Then optionalDBExists = False
            If Not skipAdd AndAlso Not optionalDBExists Then
                AddNoneExistingNode(new_main, ParentNode, optionalFC, index)
                MEOM_NoteAdded(optionalFC)
                If Not MobileEOMElements.Contains(optionalFC) Then MobileEOMElements.Add(optionalFC)
            End If
            setCableSymbolization(optionalFC, True, 0, 0, optionalFC.it)
            ' Kind "1000", used below for switchboard spares, gets no cable symbolization.
            If optionalFC.kind <> "1000" AndAlso optionalFC.Tag IsNot Nothing Then optionalFC.Tag.CableSymbolization()
            If optionalFC.RaiseCPDRequired Then optionalFC.RaiseCPD()
            optionalFC.StopRaiseCPD = False
            optionalFC.RaiseCPDRequired = False
            optionalFC.RCD_Backup = True
            FixCPCLang(optionalFC)
            MobileEOMFunctionsCommon.SetDBRowFromMobileEOMTest(optionalFC, ChildXMLNode, Nothing, Nothing)
            Return optionalFC
        ElseIf ChildXMLNode.Name.LocalName = "Spare" Then
            Dim fl_create As Boolean = True
            Dim key As String = "Spare_" & ChildXMLNode.Attribute("ID").Value
            Dim s As element
            Dim exists As Boolean
            If new_main.getNodeFromKey(key) IsNot Nothing Then
                s = new_main.getNodeFromKey(key)
                exists = True
            Else
                s = New spare
                s.Key = ChildXMLNode.Attribute("ID").Value
                s.Name = key
            End If
            ' A spare's text depends on the interface language; it is replaced again if the parent
            ' turns out to be a switchboard.
            If lang = "_en" Then
                s.Text = "empty"
            Else
                s.Text = "Κενό"
            End If
            ' Under busbar trunking no spare is made and the method returns Nothing. Under a
            ' switchboard a plain element of kind "1000" is used instead, looked up under the
            ' element prefix.
            If ParentNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                Dim parent_switchboard As db = CType(ParentNode, db)
                If parent_switchboard.BusBarTrunkingSection OrElse parent_switchboard.BusBarTrunkingSystem Then
                    fl_create = False
                ElseIf parent_switchboard.isSwitchboard Then
                    s = New element
                    s._PlanPrefix = "Spare"
                    s._useCPD = False
                    s._kind = "1000"
                    s._watt = 0
                    s.Text = "Spare"
                    s.Key = ChildXMLNode.Attribute("ID").Value
                    s.Name = "ELEMENT_" & ChildXMLNode.Attribute("ID").Value
                    If new_main.getNodeFromKey(s.Name) IsNot Nothing Then s = new_main.getNodeFromKey(s.Name) : exists = True
                End If
            End If
            ' Every created spare is single-phase with one point, and its colour comes from the
            ' XML phase.
            If fl_create Then
                s._color = MobileEOMFunctionsCommon.GetColorFromMobileEOMPhase(ChildXMLNode.Attribute("Phase").Value)
                s.type = 1
                s.num = 1
                ' Only new spares are inserted; spares are never added to MobileEOMElements, so no
                ' calculations run for them.
                If Not exists Then AddNoneExistingNode(new_main, ParentNode, s, index) : MEOM_NoteAdded(s)
                Return s
            End If
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Processes children in document order and recurses only into DB elements. count_dbs counts DB
    ''' elements for the progress bar of FinalizeMobileEOMImport.
    ''' </summary>
    Friend Sub MobileEOM_AddChildNodes(XMLNode As XElement, ParentNode As Tree.TreeNode, new_main As main)
        For Each ChildXMLNode As XElement In XMLNode.Elements
            Dim FCfound As Boolean = False
            If ChildXMLNode.Name.LocalName = "DB" Then
                count_dbs += 1
                ' The DB branch always returns a node, so the recursion always has a parent to
                ' attach to.
                Dim optionalDB As db = AddMobileEOMNode(ChildXMLNode, ParentNode, new_main)
                MobileEOM_AddChildNodes(ChildXMLNode, optionalDB, new_main)
            ElseIf ChildXMLNode.Name.LocalName = "FC" Then
                Dim sp As element = AddMobileEOMNode(ChildXMLNode, ParentNode, new_main)
                If Not FCfound Then FCfound = True
            ElseIf ChildXMLNode.Name.LocalName = "Spare" Then
                Dim sp As element = AddMobileEOMNode(ChildXMLNode, ParentNode, new_main)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Inserts a new node at the file's position. In an ordinary board it replaces the way at that
    ''' position; in a switchboard it appends and then moves the node; under a supply it is added
    ''' only as the first child.
    ''' </summary>
    Public Sub AddNoneExistingNode(_main As main, ParentNode As Tree.TreeNode, element_node As element, xml_index As Integer)
        If TypeOf ParentNode Is db AndAlso Not CType(ParentNode, db).isSwitchboard Then
            ' Together with the next test, this appends only when the index equals the current
            ' count. With 4 ways, index 4 appends, while index 5 adds nothing.
            If ParentNode.Nodes.Count <= xml_index Then
                If xml_index <= ParentNode.Nodes.Count Then
                    ParentNode.Nodes.Add(element_node)
                End If
            Else
                Dim old_node As element = ParentNode.Nodes(xml_index)
                ' A way replaces an existing way of the same type directly at that position.
                If (element_node.type = 1 AndAlso old_node.type = 1) OrElse (element_node.type = 3 AndAlso old_node.type = 3) Then
                    old_node.Remove() : ParentNode.Nodes.Insert(xml_index, element_node)
                ElseIf element_node.type = 3 AndAlso old_node.type = 1 Then
                    ' A three-phase way over a single-phase slot takes that slot and the next two,
                    ' but only when the third one exists. With 5 ways and index 2 it replaces ways
                    ' 2 to 4; with 4 ways nothing is inserted. Other type pairs insert nothing.
                    If xml_index + 2 < ParentNode.Nodes.Count Then
                        Dim old_node2 As Tree.TreeNode = ParentNode.Nodes(xml_index + 1)
                        Dim old_node3 As Tree.TreeNode = ParentNode.Nodes(xml_index + 2)
                        old_node.Remove()
                        old_node2.Remove()
                        old_node3.Remove()
                        ParentNode.Nodes.Insert(xml_index, element_node)
                    End If
                End If
            End If
            element_node.RefreshNote(False)
            element.SetNodeText(element_node, True, Nothing, False)
        Else
            If TypeOf ParentNode Is db Then
                ' Measured before the Add, so it reflects whether the position already held a
                ' node.
                Dim was_so_big_as_index As Boolean = ParentNode.Nodes.Count > xml_index
                Dim parent_db As db = CType(ParentNode, db)
                ParentNode.Nodes.Add(element_node)
                element_node.RefreshNote(False)
                element.SetNodeText(element_node, True, Nothing, False)
                If Not parent_db.BusBarTrunkingSection AndAlso Not parent_db.BusBarTrunkingSystem Then
                    If was_so_big_as_index Then
                        ' The node now at the position is the one that was there before; the new
                        ' node is dropped above it through the main form's drop fields and its
                        ' "Above" menu handler.
                        Dim replaced_node As Tree.TreeNode = ParentNode.Nodes(xml_index)
                        _main._pasteReplaceNode = element_node
                        ' Undo tracking is off during the move, so the move adds no undo items of
                        ' its own.
                        element_node.ExtendedTag._undo_active = False
                        Functions._MainForm.e_targetnode = replaced_node
                        Functions._MainForm.e_dropnode = element_node
                        Dim previous As Boolean = _main.SkipTreeSelect
                        _main.SkipTreeSelect = False
                        _main.AboveToolStripMenuItem_Click(Nothing, Nothing)
                        Functions._MainForm.e_dropnode = Nothing
                        Functions._MainForm.e_targetnode = Nothing
                        Dim m As Schematics.Primitives.LayoutOM = CType(parent_db.ExtendedTag, Schematics.Primitives.LayoutOM)
                        ' After the move the layout is regrown and the connections reset from each
                        ' way's circuit index, so the schematic follows the new order.
                        CType(m, Schematics.Primitives.ExposedLayoutOM).Regrow()
                        For Each way_node As element In parent_db.Nodes
                            Dim circ As Schematics.Primitives.CircuitOM = way_node.ExtendedTag
                            Dim circuitIndex As Integer = CType(CType(parent_db.ExtendedTag, Schematics.Primitives.LayoutOM), Schematics.Primitives.ExposedGroupOM)._index_of(circ)
                            If circuitIndex >= 0 Then m._reset_connections_from_index(circuitIndex)
                        Next
                        element_node.ExtendedTag._undo_active = True
                        _main.ApplyWayRules(parent_db, False)
                        ' SkipTreeSelect is forced False for the menu handler and then restored.
                        _main.SkipTreeSelect = previous
                    End If
                End If
            ElseIf TypeOf ParentNode Is supply Then
                ' A supply takes a single child; any further node is dropped without a text
                ' refresh.
                If ParentNode.Nodes.Count = 0 Then ParentNode.Nodes.Add(element_node) Else Exit Sub
                element_node.RefreshNote(False)
                element.SetNodeText(element_node, True, Nothing, False)
            Else : Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the Origin element and the project inspection data to the supply. The text and phase
    ''' type come from Origin only for a new supply, and the electrical values are read only for EIC
    ''' and EICR files.
    ''' </summary>
    Friend Sub MobileEOM_SetSupplyFromXMLNode(ByRef supply_node As supply, XMLNode As XElement, exist As Boolean)
        supply_node.Text = "Supply"
        If Not exist AndAlso XMLNode.Element("Origin") IsNot Nothing AndAlso XMLNode.Element("Origin").Element("DB") IsNot Nothing Then
            supply_node.Text = CStr(XMLNode.Element("Origin").Attribute("Description"))
            ' Phase "6" (L123 in MobileEOMPhaseEnum, all three phases) marks a three-phase origin.
            If XMLNode.Element("Origin").Element("DB").Attribute("Phase").Value = "6" Then 'DC
                supply_node.type = 3 : supply_node.SelectedImageIndex = 0 : supply_node.ImageIndex = 0
            Else : supply_node.type = 1 : supply_node.SelectedImageIndex = 1 : supply_node.ImageIndex = 1 : End If
        End If
        If XMLNode.Attribute("Type").Value = "EIC" Or XMLNode.Attribute("Type").Value = "EICR" Then
            If XMLNode.Element("Origin").Attribute("Voltage") IsNot Nothing Then
                ' A numeric voltage of zero or less becomes 230; a missing or non-numeric voltage
                ' leaves the current value.
                If XMLNode.Element("Origin").Attribute("Voltage").Value.Length > 0 AndAlso IsNumeric(XMLNode.Element("Origin").Attribute("Voltage").Value) Then supply_node.VoltsPhase = CDbl(XMLNode.Element("Origin").Attribute("Voltage").Value) : If supply_node.VoltsPhase <= 0 Then supply_node.VoltsPhase = 230
                Try : supply_node.SetEarthingSystem_FromMobileEOM(CInt(XMLNode.Element("Origin").Attribute("EarthingSystem").Value)) : Catch ex As Exception : End Try
                If XMLNode.Element("Origin").Attribute("Ze").Value.Length > 0 AndAlso IsNumeric(XMLNode.Element("Origin").Attribute("Ze").Value) Then
                    supply_node.Re_earth = CDbl(XMLNode.Element("Origin").Attribute("Ze").Value) 'Re_earth
                    ' Ze becomes the earth resistance with no reactance. The current is V/Ze/1000
                    ' rounded to 2 places: 230/0.35/1000 gives 0.66.
                    supply_node.imax2 = Math.Round(supply_node.VoltsPhase / supply_node.Re_earth / 1000, 2) 'imax2
                    supply_node.pf2 = 1 'pf2
                    supply_node.Xe_earth = 0
                    If supply_node.systima_paroxis_index = 1 Then supply_node.Ra = supply_node.Re_earth
                End If
                If XMLNode.Element("Origin").Attribute("Ipf").Value.Length > 0 AndAlso IsNumeric(XMLNode.Element("Origin").Attribute("Ipf").Value) Then
                    supply_node.imax1 = CDbl(XMLNode.Element("Origin").Attribute("Ipf").Value) 'imax1
                    supply_node.imax1n = CDbl(XMLNode.Element("Origin").Attribute("Ipf").Value) 'imax1n
                    ' The prospective fault current gives the circuit resistance V/Ipf/1000
                    ' rounded to 2 places: Ipf 4 at 230 V gives 0.06, and the neutral path is set
                    ' the same way.
                    supply_node.Re_circuit = Math.Round(supply_node.VoltsPhase / supply_node.imax1 / 1000, 2)   ' Re_circuit
                    supply_node.Xe_circuit = 0 ' Xe_circuit
                    supply_node.pf1 = 1 'pf1
                    supply_node.Rpn_circuit = Math.Round(supply_node.VoltsPhase / supply_node.imax1n / 1000, 2)
                    supply_node.Xpn_circuit = 0
                    supply_node.pf1n = 1
                    ' For earthing-system index 1, the earth values are rebuilt from the circuit
                    ' path: Re_circuit 0.06 gives imax2 = 0.001 × 230 / 0.06 ≈ 3.83.
                    If supply_node.systima_paroxis_index = 1 Then
                        supply_node.Re_earth = supply_node.Re_circuit
                        supply_node.imax2 = 0.001 * (supply_node.VoltsPhase / supply_node.Re_circuit)
                    End If
                End If
                If CBool(XMLNode.Element("Origin").Attribute("UseDevice").Value) Then
                    supply_node.UseEACProtection = True
                    supply_node._EACProtectionID = CStr(XMLNode.Element("Origin").Attribute("DeviceID").Value)
                End If
            End If
            ' The inspection items are replaced on every import with one new list keyed by the
            ' file's Type.
            supply_node.MobileInspectionItems = New Dictionary(Of String, List(Of InspectedItem))
            If Not supply_node.MobileInspectionItems.ContainsKey(XMLNode.Attribute("Type").Value) Then
                supply_node.MobileInspectionItems.Add(XMLNode.Attribute("Type").Value, New List(Of InspectedItem))
            End If
            Dim categoriesByNo As New Dictionary(Of String, InspectedItem)
            Dim categoryNoByItem As New Dictionary(Of InspectedItem, String)
            If XMLNode.Element("InspectionItems") IsNot Nothing Then
                For Each item As XElement In XMLNode.Element("InspectionItems").Elements
                    Dim insItem As New InspectedItem
                    insItem.No = item.Attribute("No").Value
                    insItem.Description = item.Attribute("Description").Value
                    insItem.Outcome = item.Attribute("Outcome").Value
                    ' A single space becomes empty; PASS stays PASS for EICR but becomes a tick
                    ' for EIC, and FAIL becomes the X symbol.
                    If insItem.Outcome = " " Then insItem.Outcome = ""
                    If insItem.Outcome = "PASS" Then
                        If CType(XMLNode.Attribute("Type").Value, String) = "EICR" Then
                            insItem.Outcome = "PASS"
                        Else
                            insItem.Outcome = TickSymbol()
                        End If

                    ElseIf insItem.Outcome = "FAIL" Then
                        insItem.Outcome = XSymbol()
                    End If
                    insItem.Comment = item.Attribute("Comment").Value
                    insItem.Exclude = CType(item.Attribute("Exclude").Value, Boolean)
                    insItem.IsCategoryItem = CType(item.Attribute("IsCategoryItem").Value, Boolean)
                    insItem.DescriptionEditable = CType(item.Attribute("DescriptionEditable").Value, Boolean)
                    ' Category items are indexed by number; the first item with a given number
                    ' wins.
                    If CType(item.Attribute("IsCategoryItem").Value, Boolean) AndAlso Not categoriesByNo.ContainsKey(item.Attribute("No").Value) Then
                        categoriesByNo.Add(item.Attribute("No").Value, insItem)
                    End If
                    categoryNoByItem.Add(insItem, item.Attribute("CategoryNo").Value)
                    supply_node.MobileInspectionItems(XMLNode.Attribute("Type").Value).Add(insItem)
                Next
                ' Categories are linked only after all items are read, so a category may appear
                ' after its members. A non-empty CategoryNo must name a category item present in
                ' the file.
                For Each item As InspectedItem In categoryNoByItem.Keys
                    If categoryNoByItem(item).Length > 0 Then
                        item.Category = categoriesByNo(categoryNoByItem(item))
                    End If
                Next
            End If
        End If
        ' The description always mirrors the final text, whether that text came from the file or
        ' stayed "Supply".
        supply_node.Description = supply_node.Text
        Try
            If supply_node.PremisesSettings Is Nothing Then supply_node.PremisesSettings = New PremisesSettings
        Catch ex As Exception

        End Try
        ' Observations and limitations start from empty lists, so the file replaces rather than
        ' extends the previous set.
        supply_node.MobileObservations = New List(Of DBObservation)
        MobileEOMFunctionsCommon.SetObservations(supply_node, Nothing, XMLNode, Nothing, Nothing, Nothing)
        supply_node.MobileLimitations = New List(Of Limitation)
        MobileEOMFunctionsCommon.SetLimitations(supply_node, Nothing, XMLNode, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Assigns only when the value differs and flags the change. The comparison is late-bound on
    ''' Object, so ways 12 and the text "12" compare equal and count as no change.
    ''' </summary>
    Public Sub SetValueAndRecordChange(ByRef prop As Object, value As Object, ByRef changes As Boolean)
        If prop <> value Then
            changes = True
            prop = value
        End If
    End Sub

    ''' <summary>
    ''' Copies a board element's attributes onto a db node and returns True if any recorded value
    ''' changed. MEOM_WasThere, AddMobileEOMNode and the later calculations depend on that flag.
    ''' </summary>
    Friend Function MobileEOM_SetDBFromXMLNode(ByRef db_node As db, ChildXMLNode As XElement) As Boolean
        Dim changes As Boolean = False
        ' Phase codes above 2 mean three-phase (type 3), and such a board's CPD and incomer poles
        ' are raised to at least 3.
        If CInt(ChildXMLNode.Attribute("Phase").Value) > 2 Then
            SetValueAndRecordChange(db_node.type, 3, changes)
        Else
            SetValueAndRecordChange(db_node.type, 1, changes)
        End If
        If db_node.type = 3 AndAlso db_node.CPDPoles < 3 Then db_node._CPDPoles = 3
        If db_node.type = 3 AndAlso db_node.CPDPolesIncomer < 3 Then db_node._CPDPolesIncomer = 3
        db_node.tmp_prev_ways_for_mobeom_sync = db_node.ways_value
        Dim newXMLNodeWaysValue As Integer = CInt(ChildXMLNode.Attribute("Ways").Value)
        ' When the way count shrinks, ways whose next_way exceeds it are removed; going from 12
        ' ways to 8 drops those past way 8. Switchboards are exempt.
        If Not db_node.isSwitchboard AndAlso db_node.tmp_prev_ways_for_mobeom_sync > newXMLNodeWaysValue Then
            Dim Ways_to_delete As New List(Of element)
            For Each fc As element In db_node.Nodes
                If fc.next_way > newXMLNodeWaysValue Then Ways_to_delete.Add(fc)
            Next fc
            For Each fc In Ways_to_delete
                ' The whole document is searched for the way's ID; if it is listed elsewhere, the
                ' way is detached and remembered for reuse instead of removed.
                If ChildXMLNode.Document.Root.Elements.Descendants.Where(Function(el) el.Attribute("ID") IsNot Nothing AndAlso CStr(el.Attribute("ID")) = fc.Key).Select(Function(el) el).Any() Then
                    MEOM_NoteTakenOut(fc)
                    fc.RemoveNoDisposal()
                Else : fc.Remove()
                End If
            Next
        End If
        SetValueAndRecordChange(db_node.ways_value, ChildXMLNode.Attribute("Ways").Value, changes)
        ' Kind 0 clears the split and switchboard flags and resets an industrial kind (100 or
        ' above) to "0". Kind 1 marks a split board; other codes go through
        ' getDBKindFromMobileEOM, whose change is not recorded.
        If ChildXMLNode.Attribute("Kind").Value = "0" Then
            If db_node._kind >= 100 Then SetValueAndRecordChange(db_node._kind, "0", changes)
            SetValueAndRecordChange(db_node._isSplitDB, False, changes) : SetValueAndRecordChange(db_node._isSwitchBoard, False, changes)
        ElseIf ChildXMLNode.Attribute("Kind").Value = "1" Then
            SetValueAndRecordChange(db_node._kind, "0", changes)
            SetValueAndRecordChange(db_node._isSplitDB, True, changes)
        Else : db_node._kind = getDBKindFromMobileEOM(ChildXMLNode.Attribute("Kind").Value, db_node)
        End If
        ' A detached board gets its colour through the backing field, an attached one through the
        ' Color property, and either path flags a change.
        If db_node.TreeView Is Nothing Then
            Dim temp_color = db_node.__color
            db_node.__color = MobileEOMFunctionsCommon.GetColorFromMobileEOMPhase(ChildXMLNode.Attribute("Phase").Value)
            If temp_color <> db_node.__color Then changes = True
        Else
            SetValueAndRecordChange(db_node.Color, MobileEOMFunctionsCommon.GetColorFromMobileEOMPhase(ChildXMLNode.Attribute("Phase").Value), changes)
        End If
        SetValueAndRecordChange(db_node.cable, ChildXMLNode.Attribute("CableID").Value, changes)
        ' The cable's table entry supplies the standard, code, core and armour values used below.
        Dim cable As Hashtable = cables(db_node.cable)
        If cable IsNot Nothing AndAlso cable.ContainsKey("Standard") Then db_node._StandardForCable = cable("Standard")
        SetValueAndRecordChange(db_node.CableActualCode, cables(db_node.cable)("code"), changes)
        SetValueAndRecordChange(db_node._CableShortDiscription, getCableShortDescription(db_node.cable), changes)
        ' Core "S" maps to 0 and anything else to 1; the code BUSBAR marks a busbar.
        db_node.cable_core = If(cables(db_node.cable)("core") = "S", 0, 1)
        db_node.IsBusbar = If(cables(db_node.cable)("code") = "BUSBAR", True, False)
        SetValueAndRecordChange(db_node.use_rcd, ChildXMLNode.Attribute("RCD").Value, changes)
        Dim live_d, cpc_d As Double
        If Double.TryParse(ChildXMLNode.Attribute("Live").Value.Replace(Functions.REPLACE_SEPARATOR, Functions.SYSTEM_SEPARATOR), live_d) Then SetValueAndRecordChange(db_node.s1, live_d, changes)
        If ChildXMLNode.Attribute("ParallelLive") IsNot Nothing Then
            Dim prl As Integer = CInt(ChildXMLNode.Attribute("ParallelLive").Value)
            If prl > 1 Then db_node.useParallelCables = True : db_node.ParallelCables = prl
        End If
        If Double.TryParse(ChildXMLNode.Attribute("CPC").Value.Replace(Functions.REPLACE_SEPARATOR, Functions.SYSTEM_SEPARATOR), cpc_d) Then SetValueAndRecordChange(db_node.s2, cpc_d, changes)
        ' The CPC installation comes from CPCTypeID when given. Otherwise an armoured cable gives
        ' "Cable armour and separate conductor" when the CPC size exceeds 1 (1.5 does, 1 does not)
        ' and "Cable armour" when it does not, and twin-and-earth gives "Integral conductor".
        If ChildXMLNode.Attribute("CPCTypeID") IsNot Nothing AndAlso ChildXMLNode.Attribute("CPCTypeID").Value.Length > 0 Then
            setCPCTypes()
            SetValueAndRecordChange(db_node.CPC_Installation, dicCPCID_Description(CStr(ChildXMLNode.Attribute("CPCTypeID").Value)), changes)
        ElseIf Not cables(db_node.cable)("armour_en") = "No" Then
            If db_node.s2 > 1 Then
                SetValueAndRecordChange(db_node.CPC_Installation, "Cable armour and separate conductor", changes)
            Else
                SetValueAndRecordChange(db_node.CPC_Installation, "Cable armour", changes)
            End If
        ElseIf IsTwinEarthCableForCPC_PrevSelectionChecks(db_node.cable) = True Then
            SetValueAndRecordChange(db_node.CPC_Installation, "Integral conductor", changes)
        End If
        SetValueAndRecordChange(db_node.use_isolating_switch, ChildXMLNode.Attribute("UseIncomerIsolator").Value, changes)
        If ChildXMLNode.Attribute("IsolatorRating").Value.Length > 0 AndAlso IsNumeric(ChildXMLNode.Attribute("IsolatorRating").Value) Then
            SetValueAndRecordChange(db_node._isolating_switch_ampare, ChildXMLNode.Attribute("IsolatorRating").Value, changes)
            ' The isolator rating is capped at 100000.
            If db_node._isolating_switch_ampare > 100000 Then db_node._isolating_switch_ampare = 100000
        End If
        SetValueAndRecordChange(db_node.isolating_switch_type, getIsolatorKindFromMobileEOMIsolateorID(ChildXMLNode.Attribute("IsolatorID").Value), changes)
        SetValueAndRecordChange(db_node.useCPD, ChildXMLNode.Attribute("UseDevice").Value, changes)
        ' Device IDs are read only when the matching use flag is set; the rating and residual
        ' current come from the selected device.
        If db_node.useCPD Then
            SetValueAndRecordChange(db_node.PDSCID, ChildXMLNode.Attribute("DeviceID").Value, changes)
            SetValueAndRecordChange(db_node.Inn, db_node.DeviceInSC.Rating, changes)
        End If
        If db_node.use_rcd Then
            SetValueAndRecordChange(db_node.RCDId, ChildXMLNode.Attribute("DeviceRCDID").Value, changes)
            SetValueAndRecordChange(db_node._IDn_RCD, db_node.DeviceInRCD.IDn_RCD(Nothing), changes)
            ' A residual current of zero becomes 30.
            If db_node._IDn_RCD = 0 Then db_node._IDn_RCD = 30
        End If
        SetValueAndRecordChange(db_node.PremisesSettings.PremisesTypeDescription, ChildXMLNode.Attribute("Location").Value, changes)
        SetValueAndRecordChange(db_node.UseLocalEarth, ChildXMLNode.Attribute("UseLocalEarthing").Value, changes)
        SetValueAndRecordChange(db_node.IsolatedLocalEarth, ChildXMLNode.Attribute("LocalEarthingIsolated").Value, changes)
        SetValueAndRecordChange(db_node.LocalRe, ChildXMLNode.Attribute("LocalEarthing").Value, changes)
        SetValueAndRecordChange(db_node.useIncomerSC, ChildXMLNode.Attribute("UseIncomerDevice").Value, changes)
        SetValueAndRecordChange(db_node.useIncomerEarth, ChildXMLNode.Attribute("UseIncomerRCD").Value, changes)
        If db_node.useIncomerSC Then
            SetValueAndRecordChange(db_node.PDSCIncomerId, ChildXMLNode.Attribute("IncomerDeviceID").Value, changes)
        End If
        If db_node.useIncomerEarth Then
            SetValueAndRecordChange(db_node.RCDIncomerId, ChildXMLNode.Attribute("IncomerRCDID").Value, changes)
        End If
        If ChildXMLNode.Attribute("RCDClass") IsNot Nothing Then
            If db_node.use_rcd Then
                SetValueAndRecordChange(db_node.rcd_classification_type, ChildXMLNode.Attribute("RCDClass").Value, changes)
            End If
            ' The RCD class also sets the RCBO type when the protective device is an RCBO.
            If db_node.useCPD AndAlso db_node.DeviceInSC.DeviceFamelyParent.DeviceType.Type = DeviceType.EnumDeviceInType.RCBO Then
                SetValueAndRecordChange(db_node.rcbo_type, ChildXMLNode.Attribute("RCDClass").Value, changes)
            End If
        End If
        If ChildXMLNode.Attribute("IncomerRCDClass") IsNot Nothing Then
            If db_node.useIncomerEarth Then
                SetValueAndRecordChange(db_node.incomer_rcd_classification_type, ChildXMLNode.Attribute("IncomerRCDClass").Value, changes)
            End If
            If db_node.useIncomerSC AndAlso db_node.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.Type = DeviceType.EnumDeviceInType.RCBO Then
                SetValueAndRecordChange(db_node.rcbo_type_incomer, ChildXMLNode.Attribute("IncomerRCDClass").Value, changes)
            End If
        End If
        ' UseCable is inverted to give HideConductor.
        SetValueAndRecordChange(db_node._HideConductor, Not CBool(ChildXMLNode.Attribute("UseCable").Value), changes)
        SetValueAndRecordChange(db_node.DescriptionNoPrefix, ChildXMLNode.Attribute("Description").Value, changes)
        If ChildXMLNode.Attribute("Prefix") IsNot Nothing Then SetValueAndRecordChange(db_node.PlanPrefix, ChildXMLNode.Attribute("Prefix").Value, changes)

        ' The filter values are assigned without change recording.
        If ChildXMLNode.Attribute("FilterCableInsulation") IsNot Nothing Then db_node.FilterInsulation = CInt(ChildXMLNode.Attribute("FilterCableInsulation").Value)
        If ChildXMLNode.Attribute("FilterElement") IsNot Nothing Then db_node.FilterElement = CInt(ChildXMLNode.Attribute("FilterElement").Value)
        If ChildXMLNode.Attribute("FilterCableType") IsNot Nothing Then db_node.FilterArmourKind = CInt(ChildXMLNode.Attribute("FilterCableType").Value)

        ' A board without MethodCategory gets 0, while an element keeps its previous category.
        If ChildXMLNode.Attribute("MethodCategory") IsNot Nothing Then db_node.MethodCategory = CInt(ChildXMLNode.Attribute("MethodCategory").Value) Else db_node.MethodCategory = 0
        If ChildXMLNode.Attribute("MethodID") IsNot Nothing Then db_node._MethodCode = ChildXMLNode.Attribute("MethodID").Value

        ' With UseMetallic, a separate or integral CPC becomes metallic conduit or trunking,
        ' according to the method description; armour CPCs are left alone.
        If ChildXMLNode.Attribute("UseMetallic") IsNot Nothing AndAlso CBool(ChildXMLNode.Attribute("UseMetallic").Value) Then
            Dim old_value As String = db_node.CPC_Installation
            ' MaintainConductorCpc keeps the conductor in the name, for example "Metallic Conduit
            ' and Separate Conductor" instead of "Metallic Conduit".
            If ChildXMLNode.Attribute("MaintainConductorCpc") IsNot Nothing AndAlso CBool(ChildXMLNode.Attribute("MaintainConductorCpc").Value) Then
                If Not db_node.CPC_Installation.ToLower.Contains("armour") AndAlso (db_node.CPC_Installation.ToLower.Contains("separate") OrElse db_node.CPC_Installation.ToLower.Contains("integral")) Then
                    Dim method As String = ""
                    Try : method = db_node.MethodDescription : Catch ex As Exception : End Try
                    If method IsNot Nothing Then
                        If method.ToLower.Contains("conduit") Then
                            db_node.CPC_Installation = "Metallic Conduit and Separate Conductor"
                            db_node.InstallationSetting = "Metallic Conduit"
                        ElseIf method.ToLower.Contains("trunking") Then
                            db_node.CPC_Installation = "Metallic Trunking and Separate Conductor"
                            db_node.InstallationSetting = "Metallic Trunking"
                        End If
                    End If
                End If
            ElseIf Not db_node.CPC_Installation.ToLower.Contains("armour") Then
                If db_node.CPC_Installation.ToLower.Contains("separate") OrElse db_node.CPC_Installation.ToLower.Contains("integral") Then
                    Dim method As String = ""
                    Try : method = db_node.MethodDescription : Catch ex As Exception : End Try
                    If method IsNot Nothing Then
                        If method.ToLower.Contains("conduit") Then
                            db_node.CPC_Installation = "Metallic Conduit"
                            db_node.InstallationSetting = "Metallic Conduit"
                        ElseIf method.ToLower.Contains("trunking") Then
                            db_node.CPC_Installation = "Metallic Trunking"
                            db_node.InstallationSetting = "Metallic Trunking"
                        End If
                    End If
                End If
            End If
            ' This block assigns directly, so a change is detected by comparing the text before
            ' and after.
            If Not changes AndAlso old_value <> db_node.CPC_Installation Then changes = True
        End If
        Return changes
    End Function

    ''' <summary>
    ''' Copies a final-circuit element's attributes onto an element node and returns True if any
    ''' recorded value changed, following the board method's pattern with circuit-specific
    ''' differences.
    ''' </summary>
    Friend Function MobileEOM_SetElementFromXMLNode(ByRef element_node As element, ChildXMLNode As XElement) As Boolean
        Dim changes As Boolean = False
        If CInt(ChildXMLNode.Attribute("Phase").Value) > 2 Then
            SetValueAndRecordChange(element_node.type, 3, changes)
        Else
            SetValueAndRecordChange(element_node.type, 1, changes)
        End If
        If element_node.type = 3 AndAlso element_node.CPDPoles < 3 Then element_node._CPDPoles = 3
        ' Kind 888 is rewritten in the source XML to one of two fixed kind values chosen by the
        ' node's type, so later reads of this element see the replacement.
        If ChildXMLNode.Attribute("Kind").Value = "888" Then If element_node.type = 1 Then ChildXMLNode.Attribute("Kind").Value = "7D52E7885EAE6B07D2B3E4C4" Else ChildXMLNode.Attribute("Kind").Value = "D6CA198BBAB02A0330669D69"
        SetValueAndRecordChange(element_node.kind, ChildXMLNode.Attribute("Kind").Value, changes)
        If element_node.TreeView Is Nothing Then
            Dim temp_color = element_node.__color
            element_node.__color = MobileEOMFunctionsCommon.GetColorFromMobileEOMPhase(ChildXMLNode.Attribute("Phase").Value)
            If temp_color <> element_node.__color Then changes = True
        Else
            SetValueAndRecordChange(element_node.Color, MobileEOMFunctionsCommon.GetColorFromMobileEOMPhase(ChildXMLNode.Attribute("Phase").Value), changes)
        End If

        Dim NumPoints As Integer = 1
        ' A missing count of points or a non-numeric one gives 1.
        If Not Integer.TryParse(ChildXMLNode.Attribute("InstallationPoints").Value, NumPoints) Then NumPoints = 1
        SetValueAndRecordChange(element_node.num, NumPoints, changes)
        SetValueAndRecordChange(element_node.cable, ChildXMLNode.Attribute("CableID").Value, changes)
        Dim cable As Hashtable = cables(element_node.cable)
        If cable IsNot Nothing AndAlso cable.ContainsKey("Standard") Then element_node._StandardForCable = cable("Standard")
        SetValueAndRecordChange(element_node.CableActualCode, cables(element_node.cable)("code"), changes)
        SetValueAndRecordChange(element_node._CableShortDiscription, getCableShortDescription(element_node.cable), changes)
        element_node.cable_core = If(cables(element_node.cable)("core") = "S", 0, 1)
        element_node.IsBusbar = If(cables(element_node.cable)("code") = "BUSBAR", True, False)
        SetValueAndRecordChange(element_node.use_rcd, ChildXMLNode.Attribute("RCD").Value, changes)
        Dim live_d, cpc_d As Double
        If Double.TryParse(ChildXMLNode.Attribute("Live").Value.Replace(Functions.REPLACE_SEPARATOR, Functions.SYSTEM_SEPARATOR), live_d) Then SetValueAndRecordChange(element_node.s1, live_d, changes)
        If ChildXMLNode.Attribute("ParallelLive") IsNot Nothing Then
            Dim prl As Integer = CInt(ChildXMLNode.Attribute("ParallelLive").Value)
            If prl > 1 Then element_node.useParallelCables = True : element_node.ParallelCables = prl
        End If
        If Double.TryParse(ChildXMLNode.Attribute("CPC").Value.Replace(Functions.REPLACE_SEPARATOR, Functions.SYSTEM_SEPARATOR), cpc_d) Then SetValueAndRecordChange(element_node.s2, cpc_d, changes)
        If ChildXMLNode.Attribute("CPCTypeID") IsNot Nothing AndAlso ChildXMLNode.Attribute("CPCTypeID").Value.Length > 0 Then
            setCPCTypes()
            SetValueAndRecordChange(element_node.CPC_Installation, dicCPCID_Description(CStr(ChildXMLNode.Attribute("CPCTypeID").Value)), changes)
        ElseIf Not cables(element_node.cable)("armour_en") = "No" Then
            ' Unlike boards, circuits have no twin-and-earth fallback, so a non-armoured cable
            ' without CPCTypeID keeps its previous CPC installation.
            If element_node.s2 > 1 Then SetValueAndRecordChange(element_node.CPC_Installation, "Cable armour and separate conductor", changes) Else SetValueAndRecordChange(element_node.CPC_Installation, "Cable armour", changes)
        End If
        ' An unrecognised kind falls back to "0" before the ring-circuit check reads the type.
        If element_node.TypeElement Is Nothing Then element_node._kind = "0"
        If element_node.TypeElement.RingCircuit Then
            SetValueAndRecordChange(element_node.ring, 4, changes)
        End If
        ' Device and RCD IDs are applied even when the use flags are off, and a residual current
        ' of zero becomes 30.
        SetValueAndRecordChange(element_node.PDSCID, ChildXMLNode.Attribute("DeviceID").Value, changes)
        SetValueAndRecordChange(element_node.Inn, element_node.DeviceInSC.Rating, changes)
        SetValueAndRecordChange(element_node.RCDId, ChildXMLNode.Attribute("DeviceRCDID").Value, changes)
        SetValueAndRecordChange(element_node._IDn_RCD, element_node.DeviceInRCD.IDn_RCD(Nothing), changes)
        If element_node._IDn_RCD = 0 Then element_node._IDn_RCD = 30

        SetValueAndRecordChange(element_node.useCPD, ChildXMLNode.Attribute("UseDevice").Value, changes)
        If ChildXMLNode.Attribute("RCDClass") IsNot Nothing Then
            If element_node.use_rcd Then
                SetValueAndRecordChange(element_node.rcd_classification_type, ChildXMLNode.Attribute("RCDClass").Value, changes)
            End If
            If element_node.useCPD AndAlso element_node.DeviceInSC.DeviceFamelyParent.DeviceType.Type = DeviceType.EnumDeviceInType.RCBO Then
                SetValueAndRecordChange(element_node.rcbo_type, ChildXMLNode.Attribute("RCDClass").Value, changes)
            End If
        End If

        SetValueAndRecordChange(element_node.DescriptionNoPrefix, ChildXMLNode.Attribute("Description").Value, changes)
        If ChildXMLNode.Attribute("Prefix") IsNot Nothing Then SetValueAndRecordChange(element_node.PlanPrefix, ChildXMLNode.Attribute("Prefix").Value, changes)

        If ChildXMLNode.Attribute("FilterCableInsulation") IsNot Nothing Then element_node.FilterInsulation = CInt(ChildXMLNode.Attribute("FilterCableInsulation").Value)
        If ChildXMLNode.Attribute("FilterElement") IsNot Nothing Then element_node.FilterElement = CInt(ChildXMLNode.Attribute("FilterElement").Value)
        If ChildXMLNode.Attribute("FilterCableType") IsNot Nothing Then element_node.FilterArmourKind = CInt(ChildXMLNode.Attribute("FilterCableType").Value)

        If ChildXMLNode.Attribute("MethodCategory") IsNot Nothing Then element_node.MethodCategory = CInt(ChildXMLNode.Attribute("MethodCategory").Value)
        If ChildXMLNode.Attribute("MethodID") IsNot Nothing Then element_node._MethodCode = ChildXMLNode.Attribute("MethodID").Value

        If ChildXMLNode.Attribute("UseMetallic") IsNot Nothing AndAlso CBool(ChildXMLNode.Attribute("UseMetallic").Value) Then
            Dim old_value As String = element_node.CPC_Installation
            If ChildXMLNode.Attribute("MaintainConductorCpc") IsNot Nothing AndAlso CBool(ChildXMLNode.Attribute("MaintainConductorCpc").Value) Then
                If Not element_node.CPC_Installation.ToLower.Contains("armour") AndAlso (element_node.CPC_Installation.ToLower.Contains("separate") OrElse element_node.CPC_Installation.ToLower.Contains("integral")) Then
                    Dim method As String = ""
                    Try : method = element_node.MethodDescription : Catch ex As Exception : End Try
                    If method IsNot Nothing Then
                        If method.ToLower.Contains("conduit") Then
                            element_node.CPC_Installation = "Metallic Conduit and Separate Conductor"
                            element_node.InstallationSetting = "Metallic Conduit"
                        ElseIf method.ToLower.Contains("trunking") Then
                            element_node.CPC_Installation = "Metallic Trunking and Separate Conductor"
                            element_node.InstallationSetting = "Metallic Trunking"
                        End If
                    End If
                End If
            ElseIf Not element_node.CPC_Installation.ToLower.Contains("armour") Then
                If element_node.CPC_Installation.ToLower.Contains("separate") OrElse element_node.CPC_Installation.ToLower.Contains("integral") Then
                    Dim method As String = ""
                    Try : method = element_node.MethodDescription : Catch ex As Exception : End Try
                    If method IsNot Nothing Then
                        If method.ToLower.Contains("conduit") Then
                            element_node.CPC_Installation = "Metallic Conduit"
                            element_node.InstallationSetting = "Metallic Conduit"
                        ElseIf method.ToLower.Contains("trunking") Then
                            element_node.CPC_Installation = "Metallic Trunking"
                            element_node.InstallationSetting = "Metallic Trunking"
                        End If
                    End If
                End If
            End If
            If Not changes AndAlso old_value <> element_node.CPC_Installation Then changes = True
        End If
        Return changes
    End Function

    ''' <summary>
    ''' Loads a file chosen by dialog or passed as Path. An empty tree or no open project gets a
    ''' full sync, while a populated project opens the import form so the user can choose what to
    ''' apply. Any exception ends in one error message.
    ''' </summary>
    Public Sub ImportMobileEOM(Optional ByVal Path As String = Nothing, Optional ByVal source As String = "MobileEOM")
        Try

            Dim result As DialogResult
            Dim mfile As String

            If Path Is Nothing Then
                Dim mOpenDialog As New OpenFileDialog
                Try
                    mOpenDialog.InitialDirectory = InitVariables.LastDir
                Catch ex As Exception
                    mOpenDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                End Try

                mOpenDialog.Filter = "MobileEOM Export (*.MobileEOM)|*.MobileEOM;*.bin|All files (*.*)|*.*"

                result = mOpenDialog.ShowDialog()

                mfile = mOpenDialog.FileName

            Else
                result = DialogResult.OK
                mfile = Path
            End If

            If result = DialogResult.OK Then

                Try
                    ' The folder is remembered in memory and in the registry; a registry failure
                    ' is ignored.
                    InitVariables.LastDir = IO.Path.GetDirectoryName(mfile)
                    Using AppsKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Functions.regPathToMyApp & "\" & "Settings", True)
                        AppsKey.SetValue("LastDir", InitVariables.LastDir)
                    End Using

                Catch ex As Exception
                End Try

                Dim file_name As String
                file_name = mfile

                If Not IO.File.Exists(file_name) Then
                    If lang = "_en" Then
                        MessageBox.Show("File not found", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Το αρχείο δεν βρέθηκε", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Exit Sub
                End If
                Dim doc As XDocument

                Try
                    doc = XDocument.Load(file_name)
                Catch ex As Exception
                    If lang = "_en" Then
                        MessageBox.Show("Error opening file:" & vbCrLf & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Παρουσιάστηκε σφάλμα κατά το άνοιγμα:" & vbCrLf & ex.Message, "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Exit Sub
                End Try
                ' The sizes are read with the running culture's separator, whether or not the
                ' supply editor has set it.
                SetDecimalSeparators()
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                End If

                Dim NewMainForm As main = CType(ElectricalOMCommon.Functions._ActiveMain(), main)

                ' Resets the shared same-date prompt state so this import asks afresh.
                MobileEOMFunctionsCommon.AskToReplaceOrKeepSameDateRecords = False
                MobileEOMFunctionsCommon.ReplaceLast = False

                ' With no active project a new main form is created, named from the root's
                ' Description and Engineer attributes, and filled by a full sync.
                If NewMainForm Is Nothing Then
                    NewMainForm = New main
                    NewMainForm.AutoScaleDimensions = New SizeF(96.0!, 96.0!)
                    NewMainForm.AutoScaleMode = AutoScaleMode.[Dpi]
                    Functions._MainForm.ShowNewForm(NewMainForm, Nothing)

                    ElectricalOMCommon.Functions._GlobalData.AddProjectData(New ProjectData(ElectricalOMCommon.Functions._GlobalData), NewMainForm)
                    NewMainForm.ProjectData.SaveSerialNumber = LicenseManager.SerialNumber(True)
                    NewMainForm.ProjectData.SaveLicensePower = CStr(ElectricalOMCommon.Functions.stateVars("Power"))

                    NewMainForm.isChanged = 0
                    NewMainForm.isSave = ""

                    NewMainForm.Text = NewMainForm.FILENAME_PATH & NewMainForm.isSave
                    NewMainForm.PROJECT_NAME = doc.Root.Attribute("Description").Value
                    NewMainForm.ProjectData.EACCertificatesData.ConsultandFullname = doc.Root.Attribute("Engineer").Value

                    MobileEOMSyncAll(NewMainForm, doc, source)

                ElseIf NewMainForm.TreeView1.Nodes.Count > 0 Then
                    Dim f As MobileEOMImport = New MobileEOMImport()
                    f.Text = source & " Import"
                    f.DBsWithStructureChangesToolStripMenuItem.Text = f.DBsWithStructureChangesToolStripMenuItem.Text.Replace("MobileEOM", source)
                    f._main = NewMainForm
                    f.BuildTree(doc)
                    f.Show(Functions._MainForm)
                Else
                    MobileEOMSyncAll(NewMainForm, doc, source)
                End If
                ' The file path is stored even when the import form is only shown and nothing has
                ' been applied yet.
                If NewMainForm IsNot Nothing Then
                    NewMainForm.ProjectData.MobileEOMFile = file_name
                End If

            End If
        Catch ex As Exception
            MessageBox.Show("Error importing " & source & " file." & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the whole file to a project. It is an updating import when any top node has
    ''' children, which wraps the run in MEOM_BeginSync and MEOM_EndSync and leaves layout enabled;
    ''' a first import disables layout until the tree is built.
    ''' </summary>
    Friend Sub MobileEOMSyncAll(new_main As main, XMLDoc As XDocument, Optional source As String = "MobileEOM")

        new_main.Cursor = Cursors.WaitCursor

        Dim is_update As Boolean = False
        For Each node As Tree.TreeNode In new_main.TreeView1.Nodes
            If node.Nodes.Count > 0 Then is_update = True : Exit For
        Next
        With new_main.__schematics_control._ptr_root
            Dim dguid As Guid
            Dim lguid As Guid
            Dim ts As Boolean = new_main.TreeView1.SkipTreeSelectEvent
            Dim tree_updating As Boolean = False
            Dim finalizing As Boolean = False
            Try
                If is_update Then MEOM_BeginSync(new_main, source)
                ' Redraw is always disabled; its handle goes on to FinalizeMobileEOMImport, which
                ' enables it again.
                If Not is_update Then lguid = .DisableLayout()
                dguid = .DisableRedraw()
                Dim SUPPLIES As New List(Of supply)
                MobileEOMElements = New List(Of element)
                Dim XMLNodeProject As XElement = XMLDoc.Root
                new_main.TreeView1.BeginUpdate() : tree_updating = True
                Dim supply_node As supply
                Dim exists As Boolean
                ' An empty tree gets a new supply; otherwise the first top node is reused, after
                ' its properties are recorded for undo.
                If new_main.TreeView1.Nodes.Count = 0 Then
                    supply_node = New supply
                Else : exists = True
                    supply_node = new_main.TreeView1.Nodes(0) : MEOM_RecordProperties(supply_node)
                End If
                MobileEOM_SetSupplyFromXMLNode(supply_node, XMLNodeProject, exists)
                ' A new supply is added to the tree, described and made the active supply.
                If Not exists Then new_main.TreeView1.Nodes.Add(supply_node) : supply_node.Tag.GeneralDescription() : supply_node.Tag.SourceKind = supply_node.SupplySymbolName : new_main.ActiveSupply = supply_node
                SUPPLIES.Add(supply_node)
                ' Resets the DB counter and the export result state so no choice from an earlier
                ' export leaks into this run.
                count_dbs = 0
                ExportResultsAsk = False
                ExportResultsResult = DialogResult.No
                ExportResultsResultFromOpened = DialogResult.No
                ExportObservationsFromOpened = DialogResult.No
                cert = Nothing
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                End If
                Functions._MainForm.SplashScreenManager1.ShowWaitForm()
                ' Tree selection events are suppressed while nodes are created and restored
                ' afterwards.
                new_main.TreeView1.SkipTreeSelectEvent = True
                PDimportFunctions.SetWaitFormText("Import " & source)
                MobileEOM_AddChildNodes(XMLNodeProject.Element("Origin"), supply_node, new_main)
                new_main.TreeView1.SkipTreeSelectEvent = ts
                ' Runs only after every child is processed, so nodes moved to another place in the
                ' file are reattached before unattached ones are disposed.
                If is_update Then MEOM_KeepWhatWasMade()
                ' The global flag is set only around the recalculation.
                GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
                new_main.updatecalcs(False)
                GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
                GlobalData.UnderMobileEOMImporting = True
                For Each fc As element In MobileEOMElements
                    new_main.Cursor = Cursors.WaitCursor
                    PDimportFunctions.ApplyCalcs(fc, new_main, True, False, False)
                    ' Residual operating current, defaulting to 100. It is taken from the
                    ' element's RCD-capable device, then its RCD, then the parent board's incomer
                    ' device, then the incomer RCD (0 becomes 30).
                    Dim Issn As Double = 100
                    If fc._useCPD AndAlso fc.DeviceInSC.IDn_RCD(fc._DeviceSettings) > 0 Then
                        Issn = fc.DeviceInSC.IDn_RCD(fc._DeviceSettings)
                    ElseIf fc._use_rcd Then
                        Issn = fc.IDn_RCD
                    ElseIf TypeOf fc.Parent Is db Then
                        Dim dd As db = CType(fc.Parent, db)
                        If dd.useIncomerSC AndAlso dd.DeviceInIncomerSC.IDn_RCD(dd.DeviceSettingsIncomer) > 0 Then
                            Issn = dd.DeviceInIncomerSC.IDn_RCD(dd.DeviceSettingsIncomer)
                        ElseIf dd._useIncomerEarth Then
                            If dd._IncomerIDn_RCD = 0 Then dd._IncomerIDn_RCD = 30
                            Issn = dd._IncomerIDn_RCD
                        End If
                    End If
                    ' Thirty or less marks the installation method as compliant; a higher value
                    ' leaves the flag unchanged rather than clearing it.
                    If Issn <= 30 Then fc.InstallationMethodComply = True
                Next
                GlobalData.UnderMobileEOMImporting = False
                new_main.TreeView1.EndUpdate() : tree_updating = False
                If Not is_update Then .EnableLayout(lguid)
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                End If
                ' Past this point FinalizeMobileEOMImport owns redraw and the wait form, so the
                ' handler below must not restore them a second time.
                finalizing = True
                FinalizeMobileEOMImport(new_main, dguid, SUPPLIES, source, is_update)
            Catch
                ' A failure before the layouts are built puts the tree, layout, redraw, import flag
                ' and wait form back, and the error is passed on.
                If Not finalizing Then
                    If tree_updating Then new_main.TreeView1.EndUpdate()
                    new_main.TreeView1.SkipTreeSelectEvent = ts
                    GlobalData.UnderMobileEOMImporting = False
                    .EnableLayout(lguid)
                    If dguid <> Guid.Empty Then .EnableRedraw(dguid, True)
                    If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                        Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                    End If
                End If
                ' The error is rethrown after the restore; for an updating import, the Finally
                ' still runs MEOM_EndSync.
                Throw
            Finally
                If is_update Then MEOM_EndSync(new_main)
            End Try
        End With
        If is_update AndAlso Not new_main.UnderCloasing Then
            MessageBox.Show("Successful import of " & source & " file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Number of DB elements seen by MobileEOM_AddChildNodes, used as the progress bar maximum when
    ''' layouts are built.
    ''' </summary>
    Private count_dbs As Integer = 0

    ''' <summary>
    ''' Finishes an import. With onto_model it only enables redraw, recalculates and reinitialises;
    ''' otherwise it builds layouts for each supply, then zooms, enables redraw, recalculates,
    ''' selects the first node and reports success.
    ''' </summary>
    Friend Sub FinalizeMobileEOMImport(new_main As main, _redraw_guid As Guid, SUPPLIES As List(Of supply), Optional source As String = "MobileEOM", Optional onto_model As Boolean = False)
        Dim txt As String = source
        If onto_model Then
            new_main.__schematics_control._ptr_root.EnableRedraw(_redraw_guid, True)
            GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
            new_main.updatecalcs(False)
            GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
            If new_main.EAC IsNot Nothing Then new_main.EAC.Init(new_main)
            new_main._schematics_control.ActiveDoc.Redraw(True)
            new_main.isSave = "*"
            new_main.Cursor = Cursors.Default
            Functions._MainForm.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Each supply is activated before its layout task runs, and the task receives the redraw
        ' handle and the DB count.
        For Each supply_node As supply In SUPPLIES

            new_main._schematics_control._ptr_root._activate_supply(supply_node.ExtendedTag, False, False)
            supply_node.ExpandAll()
            Dim task As New Electrical2OMeditionImportProgress
            task.Text = "Building layouts"
            task.E2OMImport = True
            task.Label1.Text = "Building layouts for " & supply_node.Text
            task.ProgressBar1.Maximum = count_dbs
            task.new_main = new_main
            task._redraw_guid = _redraw_guid
            task.supply = supply_node
            Electrical2OMeditionImportProgress.Run(task)
        Next


        If new_main.TreeView1.Nodes.Count > 0 Then new_main.TreeView1.SelectedNode = new_main.TreeView1.Nodes(0)

        new_main._schematics_control.ActiveDoc.ZoomAll()
        new_main.__schematics_control._ptr_root.EnableRedraw(_redraw_guid, True)
        new_main.TreeView1.ExpandAll()
        new_main.TreeView1.Select()
        If new_main.TreeView1.SelectedNode IsNot Nothing Then
            new_main.TreeView1.SelectedNode.EnsureVisible()
        End If
        ' The project is marked unchanged and loaded, before the final recalculation.
        new_main.isChanged = 0
        new_main.isSave = ""
        new_main.flag_load = True


        ' FromOpen is True only during this recalculation.
        new_main.FromOpen = True
        GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
        new_main.updatecalcs(False)
        GlobalData._flag_thread_safe_prodectivedevice_deserialization = False

        new_main.ActiveAutoLayoutModeToolStripMenuItem.Checked = True


        new_main.FromOpen = False

        If new_main.EAC IsNot Nothing Then new_main.EAC.Init(new_main)
        If Not new_main.UnderCloasing Then
            new_main.TreeView1.ExpandAll()
            new_main.TreeView1.Select()
            new_main.isChanged = 0
            ' The save marker is set to "*" at the end, so the imported project shows as unsaved.
            new_main.isSave = "*"
            new_main.Cursor = Cursors.Default
            MessageBox.Show("Successful import of " & txt & " file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Functions._MainForm.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the export document. The options replace the dialogs by setting ExportResultsAsk
    ''' before nodes are written, so ExportTestResults asks nothing here.
    ''' </summary>
    Public Function MobileEOMExport(_main As main, main_node As Tree.TreeNode, options As MobileEOMExportOptions) As XDocument
        ExportResultsAsk = False
        ExportResultsResult = DialogResult.No
        ExportResultsResultFromOpened = DialogResult.No
        ExportObservationsFromOpened = DialogResult.No
        ExportUseDateRange = False
        cert = Nothing
        Dim xdoc As New XDocument
        ' Project attributes come from the project info; Status, Domestic, Type, Shared and
        ' Visible are fixed values.
        Dim xproject As New XElement("Project",
                            New XAttribute("Id", Functions.getGUID(False)),
                          New XAttribute("Description", _main.ProjectData.ProjectInfo.ProjectDescription),
                          New XAttribute("Date", _main.ProjectData.ProjectInfo.DesignDate.ToShortDateString),
                          New XAttribute("Status", "Draft"),
                          New XAttribute("Domestic", "True"),
                          New XAttribute("Type", "EIC"),
                          New XAttribute("Engineer", _main.ProjectData.ProjectInfo.OfficeDesigner),
                          New XAttribute("Company", _main.ProjectData.ProjectInfo.FirmOffice),
                          New XAttribute("LastShared", _main.ProjectData.ProjectInfo.DesignDate.ToShortDateString),
                          New XAttribute("Shared", "False"),
                          New XAttribute("Visible", "True")
                            )

        If Not ExportResultsAsk Then
            ExportResultsAsk = True
            ' With options missing, results are not exported.
            ExportResultsResult = If(options IsNot Nothing AndAlso options.ExportResults, DialogResult.Yes, DialogResult.No)
            If ExportResultsResult = DialogResult.Yes Then
                ExportUseDateRange = options.UseDateRange
                ' The bounds lose their time part so the comparison covers whole days.
                ExportDateFrom = options.DateFrom.Date
                ExportDateTo = options.DateTo.Date
                Dim main As main = Functions._MainForm.ActiveMain
                If main.UKForms IsNot Nothing AndAlso main.UKForms.ActiveCertificateForm IsNot Nothing Then
                    cert = main.UKForms.ActiveCertificateForm.c
                    If TypeOf cert Is ElectricalInstallationCertificate OrElse TypeOf cert Is ElectricalInstallationConditionReport Then
                        ExportResultsResultFromOpened = If(options IsNot Nothing AndAlso options.FromOpenedCertificate, DialogResult.Yes, DialogResult.No)
                        If ExportResultsResultFromOpened = DialogResult.Yes AndAlso cert.IsEICR() Then
                            ExportObservationsFromOpened = If(options IsNot Nothing AndAlso options.ObservationsFromOpenedCertificate, DialogResult.Yes, DialogResult.No)
                        End If
                    End If
                    ' The certificate form writes its data into the project for minor works
                    ' certificates too, whatever was chosen for results.
                    If TypeOf cert Is MinorWorksCertificate OrElse TypeOf cert Is ElectricalInstallationCertificate OrElse TypeOf cert Is ElectricalInstallationConditionReport Then
                        main.UKForms.ActiveCertificateForm.SetToMobileEOM(xproject)
                    End If
                End If
            End If
        End If
        ' Project-level observations are exported from the certificate itself and then from its
        ' inspection items, in two separate calls.
        If ExportResultsResultFromOpened = DialogResult.Yes AndAlso ExportObservationsFromOpened = DialogResult.Yes Then
            Dim main As main = Functions._MainForm.ActiveMain
            If main.UKForms IsNot Nothing AndAlso main.UKForms.ActiveCertificateForm IsNot Nothing Then
                cert = main.UKForms.ActiveCertificateForm.c
                If ExportResultsResultFromOpened = DialogResult.Yes AndAlso cert.IsEICR() Then

                    MobileEOMFunctionsCommon.ExportObservations(cert.Observations, xproject)
                    MobileEOMFunctionsCommon.ExportLimitations(cert.Limitations, xproject)

                    Dim doneObservations As New List(Of DBObservation)
                    For Each item As InspectedItem In CType(cert, ElectricalInstallationConditionReport).InspectrionItems
                        If item.Observation IsNot Nothing Then doneObservations.Add(item.Observation)
                    Next
                    If doneObservations.Count > 0 Then
                        MobileEOMFunctionsCommon.ExportObservations(doneObservations, xproject)
                    End If

                End If
            End If
        End If

        Dim XMLOrigin As XElement = AddOriginNode(_main.ActiveSupply)

        xproject.Add(XMLOrigin)

        ' The export starts at a given board, or else at the first child of the active supply.
        If main_node IsNot Nothing AndAlso TypeOf main_node Is db Then
            AddMobileEOMNode(main_node, XMLOrigin)
        Else
            AddMobileEOMNode(_main.ActiveSupply.Nodes(0), XMLOrigin)
        End If

        ' An empty Unconnected element is always added.
        Dim XMLOptionalFCs As New XElement("Unconnected")
        xproject.Add(XMLOptionalFCs)
        xdoc.Add(xproject)

        ' When results came from the opened certificate, each custom DB test is refreshed
        ' afterwards through CopyFromMobileEOM.
        If ExportResultsResultFromOpened = DialogResult.Yes AndAlso cert IsNot Nothing Then
            For Each test In cert.DBTests
                If test.Custom Then test.CopyFromMobileEOM(Nothing)
            Next
        End If

        ' The state is cleared again, so a later direct call to ExportTestResults starts by asking
        ' its questions.
        ExportResultsAsk = False
        ExportResultsResult = DialogResult.No
        ExportResultsResultFromOpened = DialogResult.No
        ExportObservationsFromOpened = DialogResult.No
        ExportUseDateRange = False
        cert = Nothing

        Return xdoc
    End Function

    ''' <summary>
    ''' Writes the supply as the Origin element. Ze is the magnitude of Re + jXe rounded to 2
    ''' places, so 0.3 and 0.4 give 0.5, and Ipf is written from imax2.
    ''' </summary>
    Public Function AddOriginNode(element As supply) As XElement
        Return New XElement("Origin",
                                New XAttribute("Description", element.Text),
                                New XAttribute("EarthingSystem", element.GetMobileEOM_EarthingSystem),
                                New XAttribute("Voltage", element.VoltsPhase),
                                New XAttribute("Ze", Math.Round(Math.Sqrt(element.Re_earth * element.Re_earth + element.Xe_earth * element.Xe_earth), 2)),
                                New XAttribute("Ipf", element.imax2),
                                New XAttribute("UseDevice", element.UseEACProtection),
                                New XAttribute("DeviceID", element.EACProtectionID))
    End Function


    ''' <summary>
    ''' Appends one node to the export XML: a db becomes DB, with its children in tree order; a
    ''' spare becomes Spare; and any other element becomes FC. Tree order gives the positions that
    ''' indexOfXElement and HasElementWithID check on re-import.
    ''' </summary>
    Public Sub AddMobileEOMNode(element As element, ByRef parent As XElement)
        Dim XMLElement As XElement
        If TypeOf element Is db Then
            Dim db As db = CType(element, db)
            XMLElement = New XElement("DB",
                                     New XAttribute("ID", element.Key),
                                     New XAttribute("Description", element.DescriptionNoPrefix),
                                     New XAttribute("Prefix", element.PlanPrefix),
                                     New XAttribute("UseCable", Not db.HideConductor),
                                     New XAttribute("UseDevice", element.useCPD),
                                     New XAttribute("RCD", element.use_rcd),
                                     New XAttribute("DeviceRCDID", element.RCDId),
                                     New XAttribute("RCDClass", If(CType(db, element).use_rcd, CType(db, element).rcd_classification_type, CType(db, element).rcbo_type)),
                                     New XAttribute("UseIncomerDevice", db.useIncomerSC),
                                     New XAttribute("UseIncomerRCD", db.useIncomerEarth),
                                     New XAttribute("UseIncomerIsolator", db.use_isolating_switch),
                                     New XAttribute("IncomerDeviceID", db.PDSCIncomerId),
                                     New XAttribute("IncomerRCDID", db.RCDIncomerId),
                                     New XAttribute("IncomerRCDClass", If(db.useIncomerEarth, db.incomer_rcd_classification_type, db.rcbo_type_incomer)),
                                     New XAttribute("IsolatorID", getIsolatorIDForCableMobileEOM(db)),
                                     New XAttribute("IsolatorRating", db.isolating_switch_ampare.ToString),
                                     New XAttribute("Live", element.s1),
                                     New XAttribute("ParallelLive", If(element.useParallelCables, element.ParallelCables, 1)),
                                     New XAttribute("CPC", element.s2),
                                     New XAttribute("CPCTypeID", getCPCType(element)),
                                     New XAttribute("UseMetallic", element.CPC_Installation.ToLower.Contains("metallic")),
                                     New XAttribute("MaintainConductorCpc", element.CPC_Installation.ToLower.Contains("separate")),
                                     New XAttribute("Kind", getDBKindForMobileEOM(element)),
                                     New XAttribute("Ways", db.ways_value),
                                     New XAttribute("FilterCableStandard", getStandardForCableMobileEOM(element)),
                                     New XAttribute("FilterCableInsulation", element.FilterInsulation),
                                     New XAttribute("FilterCableType", element.FilterArmourKind),
                                     New XAttribute("Phase", getPhaseForMobileEOM(element)),
                                     New XAttribute("CableID", element.cable),
                                     New XAttribute("MethodID", element.MethodCode),
                                     New XAttribute("MethodCategory", element.MethodCategory),
                                     New XAttribute("DeviceID", element.PDSCID),
                                     New XAttribute("UseAFDD", element.AFDD),
                                     New XAttribute("DateCreated", Now.ToShortDateString),
                                     New XAttribute("DateModified", Now.ToShortDateString),
                                     New XAttribute("Location", db.PremisesSettings.PremisesTypeDescription),
                                     New XAttribute("UseLocalEarthing", db.UseLocalEarth),
                                     New XAttribute("LocalEarthingIsolated", db.IsolatedLocalEarth),
                                     New XAttribute("LocalEarthing", db.LocalRe),
                                     New XAttribute("OCPD_Description", element.protection_description_for_mobileEOM),
                                     New XAttribute("MaxZs_Calced", Math.Round(element.upper_lim_zs, 2)),
                                     New XAttribute("Max_t", Math.Round(element.t, 2)),
                                     New XAttribute("Uo", Math.Round(element.VoltsEarth, 2))
)
            ' Test results are added before the children, so the board's attributes are complete
            ' before any child element is appended.
            ExportTestResults(element, XMLElement)

            For Each el As Tree.TreeNode In db.Nodes
                AddMobileEOMNode(el, XMLElement)
            Next el
        ElseIf Not TypeOf element Is spare Then
            XMLElement = New XElement("FC",
                                      New XAttribute("ID", element.Key),
                                      New XAttribute("InstallationPoints", element.num),
                                      New XAttribute("Description", element.DescriptionNoPrefix),
                                      New XAttribute("Prefix", element.PlanPrefix),
                                      New XAttribute("UseCable", "True"),
                                      New XAttribute("RCD", element.use_rcd),
                                      New XAttribute("RCDClass", If(element.use_rcd, element.rcd_classification_type, element.rcbo_type)),
                                      New XAttribute("DeviceRCDID", element.RCDId),
                                      New XAttribute("UseDevice", element.useCPD),
                                      New XAttribute("Live", element.s1),
                                      New XAttribute("ParallelLive", If(element.useParallelCables, element.ParallelCables, 1)),
                                      New XAttribute("CPC", element.s2),
                                      New XAttribute("CPCTypeID", getCPCType(element)),
                                      New XAttribute("UseMetallic", element.CPC_Installation.ToLower.Contains("metallic")),
                                      New XAttribute("MaintainConductorCpc", element.CPC_Installation.ToLower.Contains("separate")),
                                      New XAttribute("Kind", element.kind),
                                      New XAttribute("FilterCableStandard", getStandardForCableMobileEOM(element)),
                                      New XAttribute("FilterCableInsulation", element.FilterInsulation),
                                      New XAttribute("FilterCableType", element.FilterArmourKind),
                                      New XAttribute("Phase", getPhaseForMobileEOM(element)),
                                      New XAttribute("CableID", element.cable),
                                      New XAttribute("MethodID", element.MethodCode),
                                      New XAttribute("MethodCategory", element.MethodCategory),
                                      New XAttribute("DeviceID", element.PDSCID),
                                      New XAttribute("UseAFDD", element.AFDD),
                                      New XAttribute("Watts", element._watt),
                                      New XAttribute("DateCreated", Now.ToShortDateString),
                                      New XAttribute("DateModified", Now.ToShortDateString),
                                      New XAttribute("OCPD_Description", element.protection_description_for_mobileEOM),
                                      New XAttribute("MaxZs_Calced", Math.Round(element.upper_lim_zs, 2)),
                                      New XAttribute("Max_t", Math.Round(element.t, 2)),
                                      New XAttribute("Uo", Math.Round(element.VoltsEarth, 2))
)
            ExportTestResults(element, XMLElement)
        Else
            ' A spare carries only its phase and ID.
            XMLElement = New XElement("Spare",
                                                                  New XAttribute("Phase", getPhaseForMobileEOM(element)),
                                                                  New XAttribute("ID", element.Key)
)
        End If
        parent.Add(XMLElement)
    End Sub

    ''' <summary>
    ''' Returns the phase code. Single-phase elements are coded by colour: Sienna 0, Black 1, Gray
    ''' 2, any other 0. Three-phase elements give 5, 4 or 3 by the first of "1", "2", "3" missing
    ''' from TwoPhaseType, and 3 when none is missing; other types give 6.
    ''' </summary>
    Public Function getPhaseForMobileEOM(element As element) As Object
        If element.type = 1 Then
            If element.Color = Color.Sienna Then
                Return 0
            ElseIf element.Color = Color.Black Then
                Return 1
            ElseIf element.Color = Color.Gray Then
                Return 2
            End If
            Return 0
        Else
            If element.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.ThreePhase Then
                'three-phase
                If Not element.TwoPhaseType.Contains("1") Then
                    Return 5
                ElseIf Not element.TwoPhaseType.Contains("2") Then
                    Return 4
                ElseIf Not element.TwoPhaseType.Contains("3") Then
                    Return 3
                End If
                Return 3
            Else
                Return 6 'DC
            End If
        End If
    End Function

    ''' <summary>
    ''' Maps the cable standard BS, EN or BTS to 0, 1 or 2; any other value gives 0.
    ''' </summary>
    Public Function getStandardForCableMobileEOM(element As element) As Integer
        If element._StandardForCable = "BS" Then
            Return 0
        ElseIf element._StandardForCable = "EN" Then
            Return 1
        ElseIf element._StandardForCable = "BTS" Then
            Return 2
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Tests "21", "22", "23" and "20" in that order; the inverse of
    ''' getIsolatorKindFromMobileEOMIsolateorID, so AC22 is exported as 1 and read back as AC22.
    ''' </summary>
    Public Function getIsolatorIDForCableMobileEOM(element As db) As Integer
        If element.isolating_switch_type IsNot Nothing Then
            If element.isolating_switch_type.Contains("21") Then
                Return 0
            ElseIf element.isolating_switch_type.Contains("22") Then
                Return 1
            ElseIf element.isolating_switch_type.Contains("23") Then
                Return 2
            ElseIf element.isolating_switch_type.Contains("20") Then
                Return 3
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Unknown IDs default to AC21, the same as ID 0.
    ''' </summary>
    Public Function getIsolatorKindFromMobileEOMIsolateorID(id As String) As String
        If id = "0" Then
            Return "AC21"
        ElseIf id = "1" Then
            Return "AC22"
        ElseIf id = "2" Then
            Return "AC23"
        ElseIf id = "3" Then
            Return "AC20"
        End If
        Return "AC21"
    End Function

    ''' <summary>
    ''' Returns the kind string for a board code and sets the board's flags as it goes. Codes 3, 4
    ''' and 5 give kinds 100, 101 and 104, and 2 gives a switchboard of kind "0". Codes 9 and 8 mark
    ''' 100 as unknown network or street light, and 7 and 6 give 102 with or without the DC
    ''' transformer flag.
    ''' </summary>
    Public Function getDBKindFromMobileEOM(kind As String, db As db) As String
        If kind = "3" Then
            db._isSwitchBoard = True : Return "100"
        ElseIf kind = "4" Then
            db._isSwitchBoard = True : Return "101"
        ElseIf kind = "5" Then
            db._isSwitchBoard = True : Return "104"
        ElseIf kind = "2" Then
            db._isSwitchBoard = True : Return "0"
        ElseIf kind = "1" Then
            db._isSplitDB = True : Return "0"
        ElseIf kind = "0" Then
            db._isSplitDB = False : db._isSwitchBoard = False
            ' Code 0 clears both flags and keeps a kind below 100.
            If db.kind < 100 Then Return db.kind
        ElseIf kind = "9" Then
            db._isSwitchBoard = True : db.UnknownNet = True : Return "100"
        ElseIf kind = "8" Then
            db._isSwitchBoard = True : db.StreetLight = True : Return "100"
        ElseIf kind = "7" Then
            db._isSwitchBoard = True : db._TransformerDC = True : Return "102"
        ElseIf kind = "6" Then
            db._isSwitchBoard = True : db._TransformerDC = False : Return "102"
        End If
    End Function
    ''' <summary>
    ''' Reverse of getDBKindFromMobileEOM. Split boards give 1, kinds below 100 give 2 for
    ''' switchboards and 0 otherwise, kind 100 gives 9, 8 or 3 by its flags, and 101 gives 4. Other
    ''' kinds give 5 for UPS, 7 or 6 for transformers and 0 for anything else.
    ''' </summary>
    Public Function getDBKindForMobileEOM(element As db) As Integer
        If element.isSplitDB Then Return 1
        If element.kind < 100 Then
            If element.isSwitchboard Then Return 2
            Return 0
        Else
            If element.kind = "100" Then
                If element.UnknownNet Then Return 9
                If element.StreetLight Then Return 8
                Return 3
            ElseIf element.kind = "101" Then
                Return 4
            ElseIf element.IsUPS Then
                Return 5
            ElseIf element.IsTransformer Then
                If element._TransformerDC Then Return 7
                Return 6
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' One link between adjacent boards, captured at sync start: the two board nodes, whether the
    ''' switch between them was closed, and whether the left board fed the right.
    ''' </summary>
    Private Class MEOM_Coupling
        Public LeftNode As db, RightNode As db, Closed As Boolean, LeftFeeds As Boolean
    End Class
    ''' <summary>
    ''' Links captured by MEOM_BeginSync and relinked by MEOM_PutCouplingsBack; Nothing outside a
    ''' sync.
    ''' </summary>
    Private MEOM_Couplings As List(Of MEOM_Coupling)

End Module
