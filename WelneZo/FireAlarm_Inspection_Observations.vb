' Shows the observations of one owner in an editable grid and keeps per-code summary counts for
' them. The owner can be a row, a test, an inspected item or a fire alarm certificate. Each init
' overload stores its owner, locks the column options, binds the columns and calls a reload
' overload. That reload rebuilds the grid's list from the owner's collections, passes it to
' FixObservationIndexes and calls RefreshCounts. Add, Remove and Clear change the owner's lists
' and then reload, so the grid matches. getReportFireAlarm reads the counts and texts filled by
' RefreshCounts to build a printable report.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports ElectricalOMCommon

Public Class FireAlarm_Inspection_Observations
    ''' <summary>
    ''' The owner fields are each tested in a fixed order by Reference, ObservationsList, Clear and
    ''' Add, so whichever is tested first decides which list those members use.
    ''' </summary>
    Public _dbrow As DBRow
    Public _dbtest As DBTest
    Public _InspectionItem As InspectedItem
    Public _certificate As CertificateBase
    ''' <summary>
    ''' Host form of the certificate. RefreshCounts casts it to FireAlarm_5_Inspection_TabPage
    ''' whenever IsCertificateObservations is true, and RowCellClick uses it to flag unsaved
    ''' changes.
    ''' </summary>
    Public _CertificateForm As Control
    ''' <summary>
    ''' When true, rectified observations go into their own bucket ahead of any code check, and the
    ''' rectified labels are shown.
    ''' </summary>
    Public IncludeRectified As Boolean
    ''' <summary>
    ''' The last editor instance that was spell-checked, so showing the same editor again does not
    ''' run a second check.
    ''' </summary>
    Dim checkedEditor As BaseEdit
    ''' <summary>
    ''' Set by every init overload; when true RefreshCounts writes the satisfactory or
    ''' unsatisfactory status onto the certificate form.
    ''' </summary>
    Public IsCertificateObservations As Boolean
    Friend FireAlarmObservationsControl As FireAlarmControl_5_Inspection_Page2_Observations
    ''' <summary>
    ''' Bold font reused for every coloured code cell; it is rebuilt only when the cell font changes
    ''' and is released in the Disposed handler.
    ''' </summary>
    Private boldCodeFont As Font

    ''' <summary>
    ''' Fonts hold GDI handles, so the cached bold font is disposed explicitly when the control goes
    ''' away.
    ''' </summary>
    Private Sub FireAlarm_Inspection_Observations_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If boldCodeFont IsNot Nothing Then
            boldCodeFont.Dispose()
            boldCodeFont = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Adds the spell-check menu to each editor the grid opens, unless UKForms.DisableSpellCheck is
    ''' set. A full check runs only when the editor instance differs from the one last checked.
    ''' </summary>
    Private Sub gridView1_ShownEditor(sender As Object, e As EventArgs) Handles GridView1.ShownEditor
        If Not UKForms.DisableSpellCheck Then
            Dim view As ColumnView = CType(sender, ColumnView)
            Dim edit As BaseEdit = view.ActiveEditor
            If edit IsNot Nothing AndAlso General.SpellChecker1.CanCheck(edit) Then
                General.SpellChecker1.SetShowSpellCheckMenu(view.ActiveEditor, True)
                If Not Object.ReferenceEquals(checkedEditor, view.ActiveEditor) Then
                    General.SpellChecker1.Check(edit)
                    checkedEditor = view.ActiveEditor
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty CellButtonRect on the first visible column hides that cell's button. Code cells get
    ''' a background from getCodeColor, with white bold text. The matches are exact and
    ''' case-sensitive, so "c1" stays uncoloured even though RefreshCounts counts it as C1.
    ''' </summary>
    Private Sub GridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        If e.Column.VisibleIndex = 0 Then CType(e.Cell, GridCellInfo).CellButtonRect = Rectangle.Empty

        If e.Column Is CodeColumn Then
            Dim o As DBObservation = CType(GridView1.GetRow(e.RowHandle), DBObservation)
            If o IsNot Nothing Then
                Dim Done As Boolean = False
                If o.ClassificationCode = "C1" Then
                    Done = True
                    e.Appearance.BackColor = DBObservation.getCodeColor("C1")
                ElseIf o.ClassificationCode = "C2" Then
                    Done = True
                    e.Appearance.BackColor = DBObservation.getCodeColor("C2")
                ElseIf o.ClassificationCode = "C3" Then
                    Done = True
                    e.Appearance.BackColor = DBObservation.getCodeColor("C3")
                ElseIf o.ClassificationCode = "FI" Then
                    Done = True
                    e.Appearance.BackColor = DBObservation.getCodeColor("FI")
                End If

                If Done Then
                    e.Appearance.ForeColor = Color.White
                    ' For example, if every cell uses the same font, one bold copy is built on the
                    ' first coloured cell and shared afterwards. A new size or name disposes the
                    ' old copy before a replacement is built.
                    If boldCodeFont Is Nothing OrElse boldCodeFont.Name <> e.Appearance.Font.Name OrElse boldCodeFont.Size <> e.Appearance.Font.Size Then
                        If boldCodeFont IsNot Nothing Then boldCodeFont.Dispose()
                        boldCodeFont = New Font(e.Appearance.Font.Name, e.Appearance.Font.Size, FontStyle.Bold)
                    End If
                    e.Appearance.Font = boldCodeFont
                End If
            End If
        End If
    End Sub

#Region "Interface with forms"

    ''' <summary>
    ''' Checks _dbrow, then _dbtest, then _certificate. _InspectionItem is not included, so in
    ''' inspected-item mode this is Nothing and the parameterless reload does nothing.
    ''' </summary>
    Public ReadOnly Property Reference As Object
        Get
            If _dbrow IsNot Nothing Then
                Return _dbrow
            ElseIf _dbtest IsNot Nothing Then
                Return _dbtest
            ElseIf _certificate IsNot Nothing Then
                Return _certificate
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Checks _dbtest before _dbrow, the reverse of Reference, so the two can point at different
    ''' owners if both fields are set.
    ''' </summary>
    Public ReadOnly Property ObservationsList As List(Of DBObservation)
        Get
            If _dbtest IsNot Nothing Then
                Return _dbtest.Observations
            ElseIf _dbrow IsNot Nothing Then
                Return _dbrow.Observations
            ElseIf _certificate IsNot Nothing Then
                Return _certificate.Observations
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Drops every owner reference and unbinds the grid. IsCertificateObservations and the cached
    ''' font are left as they are.
    ''' </summary>
    Public Sub Close()
        _dbrow = Nothing
        _dbtest = Nothing
        _InspectionItem = Nothing
        _certificate = Nothing
        _CertificateForm = Nothing
        GridControl1.DataSource = Nothing
    End Sub
#End Region

#Region "Normal controls usage. No certificate based."
    ''' <summary>
    ''' Turning off sorting, moving, filtering and sizing keeps each row handle equal to its
    ''' position in the bound list. The move handlers and the focus restore in reload depend on
    ''' that. The first load passes sort style None, while later reloads default to InspectionItem.
    ''' </summary>
    Public Sub init(dbr As DBRow)
        _dbrow = dbr
        IsCertificateObservations = False

        For Each o As GridColumn In GridView1.Columns
            o.AppearanceCell.TextOptions.WordWrap = WordWrap.Wrap
            o.AllowSummaryMenu = False
            o.OptionsFilter.AllowFilter = False
            o.OptionsColumn.AllowIncrementalSearch = False
            o.OptionsColumn.AllowMove = False
            o.OptionsColumn.AllowSort = DefaultBoolean.[False]
            o.OptionsColumn.AllowSize = False
        Next

        initColumns()
        reload(dbr, DBObservation.EnumSortingStyle.None)
    End Sub

    ''' <summary>
    ''' Same setup as the row overload, for a test; a Nothing test leaves the control unchanged.
    ''' </summary>
    Public Sub init(dbTest As DBTest)
        If dbTest Is Nothing Then Exit Sub
        IsCertificateObservations = False
        _dbtest = dbTest

        For Each o As GridColumn In GridView1.Columns
            o.AppearanceCell.TextOptions.WordWrap = WordWrap.Wrap
            o.AllowSummaryMenu = False
            o.OptionsFilter.AllowFilter = False
            o.OptionsColumn.AllowIncrementalSearch = False
            o.OptionsColumn.AllowMove = False
            o.OptionsColumn.AllowSort = DefaultBoolean.[False]
            o.OptionsColumn.AllowSize = False
        Next

        initColumns()
        reload(dbTest, DBObservation.EnumSortingStyle.None)
    End Sub

    ''' <summary>
    ''' Only _InspectionItem is set here, so Add and Clear find no owner, and Remove reloads from
    ''' this item explicitly.
    ''' </summary>
    Public Sub init(InspectedItem As InspectedItem)
        If InspectedItem Is Nothing Then Exit Sub
        IsCertificateObservations = False
        _InspectionItem = InspectedItem

        For Each o As GridColumn In GridView1.Columns
            o.AppearanceCell.TextOptions.WordWrap = WordWrap.Wrap
            o.AllowSummaryMenu = False
            o.OptionsFilter.AllowFilter = False
            o.OptionsColumn.AllowIncrementalSearch = False
            o.OptionsColumn.AllowMove = False
            o.OptionsColumn.AllowSort = DefaultBoolean.[False]
            o.OptionsColumn.AllowSize = False
        Next

        initColumns()
        reload(_InspectionItem, DBObservation.EnumSortingStyle.None)
    End Sub

    ''' <summary>
    ''' Binds each column to a DBObservation property by name and colours the legend labels with the
    ''' same code colours used for the cells.
    ''' </summary>
    Public Sub initColumns()
        ItemNoColumn.FieldName = "ItemNo"
        ObservationColumn.FieldName = "Observation"
        CodeColumn.FieldName = "ClassificationCode"
        Attachments.FieldName = "AttachmentsCount"

        Me.Label_C1.BackColor = DBObservation.getCodeColor("C1")
        Me.Label_C2.BackColor = DBObservation.getCodeColor("C2")
        Me.Label_C3.BackColor = DBObservation.getCodeColor("C3")
        Me.Label_FI.BackColor = DBObservation.getCodeColor("FI")
    End Sub

    ''' <summary>
    ''' Gathers the test's own observations and then each row's, in that order, into one list. That
    ''' list goes to FixObservationIndexes with the sort style. The grid gets a BindingList over an
    ''' array copy: cell edits reach the shared DBObservation objects, but list changes need another
    ''' reload.
    ''' </summary>
    Public Sub reload(dbTest As DBTest, Optional Sort As DBObservation.EnumSortingStyle = DBObservation.EnumSortingStyle.InspectionItem)
        GridControl1.DataSource = Nothing

        Dim old As New List(Of DBObservation)
        old.AddRange(dbTest.Observations)
        For Each dbr As DBRow In dbTest.DBRows
            old.AddRange(dbr.Observations)
        Next
        DBObservation.FixObservationIndexes(old, Sort)
        GridControl1.DataSource = New BindingList(Of DBObservation)(old.ToArray)
        GridControl1.RefreshDataSource()

        RefreshCounts()
    End Sub

    ''' <summary>
    ''' Unlike the test overload, the row's own list goes to FixObservationIndexes directly, not a
    ''' copy.
    ''' </summary>
    Public Sub reload(dbrow As DBRow, Optional Sort As DBObservation.EnumSortingStyle = DBObservation.EnumSortingStyle.InspectionItem)
        GridControl1.DataSource = Nothing
        DBObservation.FixObservationIndexes(dbrow.Observations, Sort)
        GridControl1.DataSource = New BindingList(Of DBObservation)(dbrow.Observations.ToArray)
        GridControl1.RefreshDataSource()
        RefreshCounts()
    End Sub

    ''' <summary>
    ''' Same as the row overload, but reads the inspected item's Observations list.
    ''' </summary>
    Public Sub reload(inspectionItem As InspectedItem, Optional Sort As DBObservation.EnumSortingStyle = DBObservation.EnumSortingStyle.InspectionItem)
        GridControl1.DataSource = Nothing
        DBObservation.FixObservationIndexes(inspectionItem.Observations, Sort)

        GridControl1.DataSource = New BindingList(Of DBObservation)(inspectionItem.Observations.ToArray)
        GridControl1.RefreshDataSource()
        RefreshCounts()
    End Sub
#End Region

#Region "Fire Alarm Certificate observations"
    ''' <summary>
    ''' Besides the usual setup, this fills the certificate combo with the numbers of the other
    ''' certificates in the parent form's grid. Only electrical installation and minor works
    ''' certificates are added, and this certificate is skipped. The grid's DataSource is iterated
    ''' as CertificateBase items. The first load uses the certificate's stored ObservationsSorting
    ''' value.
    ''' </summary>
    Public Sub init(cert As FireAlarm5_Inspection, FireAlarm_Form As FireAlarm_5_Inspection_TabPage, FireAlarm_Observations As FireAlarmControl_5_Inspection_Page2_Observations)
        If cert Is Nothing Then Exit Sub
        FireAlarmObservationsControl = FireAlarm_Observations
        _certificate = cert
        _CertificateForm = FireAlarm_Form
        IsCertificateObservations = True

        For Each o As GridColumn In GridView1.Columns
            o.AppearanceCell.TextOptions.WordWrap = WordWrap.Wrap
            o.AllowSummaryMenu = False
            o.OptionsFilter.AllowFilter = False
            o.OptionsColumn.AllowIncrementalSearch = False
            o.OptionsColumn.AllowMove = False
            o.OptionsColumn.AllowSort = DefaultBoolean.[False]
            o.OptionsColumn.AllowSize = False
        Next

        For Each c As CertificateBase In FireAlarm_Form._parent._ukforms.GridControl1.DataSource
            If c IsNot cert Then
                If TypeOf (c) Is ElectricalInstallationCertificate OrElse TypeOf (c) Is MinorWorksCertificate Then
                    Me.RepositoryItemComboBoxCerts1.Items.Add(c.CertificateNumber)
                End If
            End If
        Next

        initColumns()
        reload(cert, CType(cert.ObservationsSorting, DBObservation.EnumSortingStyle))
    End Sub

    ''' <summary>
    ''' Remembers the focused observation object, not its position, so focus follows it to any new
    ''' index after sorting. The collection order is: the certificate's own list; the included
    ''' inspection-item observations if it is a condition report; then, for each test, its included
    ''' item observations, its own list and each row's list. Items are skipped when their Exclude
    ''' flag is set, or when the owner's InspectionExcludeAll flag is set.
    ''' </summary>
    Public Sub reload(cert As FireAlarm5_Inspection, Optional sort As DBObservation.EnumSortingStyle = DBObservation.EnumSortingStyle.InspectionItem)
        Dim focused As DBObservation = CType(GridView1.GetFocusedRow, DBObservation)

        GridControl1.DataSource = Nothing
        Dim old As New List(Of DBObservation)
        old.AddRange(_certificate.Observations)

        ' This test uses _certificate, while the test loop below uses the cert argument; both are
        ' the same object only when called from init.
        If TypeOf (_certificate) Is ElectricalInstallationConditionReport Then
            Dim Cx As ElectricalInstallationConditionReport = CType(_certificate, ElectricalInstallationConditionReport)
            If Cx.InspectionExcludeAll = False Then
                For Each ii In Cx.InspectrionItems
                    If ii.Exclude = False Then
                        If ii.Observation IsNot Nothing Then old.Add(ii.Observation)
                    End If
                Next
            End If
        End If

        For Each t In cert.getDBTests
            If t.InspectrionItems IsNot Nothing Then
                If t.InspectionExcludeAll = False Then
                    For Each ii In t.InspectrionItems
                        If ii.Exclude = False Then
                            If ii.Observation IsNot Nothing Then old.Add(ii.Observation)
                        End If
                    Next
                End If
            End If
            old.AddRange(t.Observations)

            For Each dbr As DBRow In t.DBRows
                old.AddRange(dbr.Observations)
            Next
        Next

        ' For example, if the certificate holds two observations and one test holds one row
        ' observation, the list is [cert A, cert B, row C] before this call.
        DBObservation.FixObservationIndexes(old, sort)
        GridControl1.DataSource = New BindingList(Of DBObservation)(old.ToArray)
        GridControl1.RefreshDataSource()
        RefreshCounts()

        If focused IsNot Nothing Then
            ' Row handles equal list indices because sorting is disabled; a missing object leaves
            ' focus where the grid puts it.
            Dim newindex As Integer = old.IndexOf(focused)
            If newindex >= 0 Then GridView1.FocusedRowHandle = newindex
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Reference is typed Object, so this late-bound call picks the reload overload by its runtime
    ''' type. The focus is restored by position, so after a removal it lands on the row that moved
    ''' into that slot.
    ''' </summary>
    Public Sub reload(Optional sort As DBObservation.EnumSortingStyle = DBObservation.EnumSortingStyle.InspectionItem)
        If Me.Reference IsNot Nothing Then
            Dim index As Integer = GridView1.FocusedRowHandle
            reload(Me.Reference, sort)
            GridView1.FocusedRowHandle = index
        End If
    End Sub

    ''' <summary>
    ''' Empties only the owner's own list. Observations on test rows or inspection items stay, so in
    ''' test or certificate mode the grid can still show rows afterwards.
    ''' </summary>
    Public Sub Clear()
        If _dbrow IsNot Nothing Then
            _dbrow.Observations.Clear()
        ElseIf _dbtest IsNot Nothing Then
            _dbtest.Observations.Clear()
        ElseIf _certificate IsNot Nothing Then
            _certificate.Observations.Clear()
        End If

        reload()
        RefreshCounts()
    End Sub

    ''' <summary>
    ''' A new observation defaults to code C1. ItemNo is the owner's own list count plus one. For
    ''' example, a certificate with three own observations gives 4, even if the grid also shows
    ''' observations from its tests. _Ref records the owner so Remove and CellValueChanged can reach
    ''' it later. With no row, test or certificate set, nothing is added.
    ''' </summary>
    Public Sub Add(Optional o As DBObservation = Nothing)
        If _certificate IsNot Nothing Then
            If o Is Nothing Then
                o = New DBObservation
                o.ClassificationCode = "C1"
            End If
            o.ItemNo = _certificate.Observations.Count + 1
            o._Ref = _certificate
            _certificate.Observations.Add(o)
        ElseIf _dbrow IsNot Nothing Then
            If o Is Nothing Then
                o = New DBObservation
                o.ClassificationCode = "C1"
            End If
            o._Ref = _dbrow
            o.ItemNo = _dbrow.Observations.Count + 1
            _dbrow.Observations.Add(o)
        ElseIf _dbtest IsNot Nothing Then
            If o Is Nothing Then
                o = New DBObservation
                o.ClassificationCode = "C1"
            End If
            o._Ref = _dbtest
            o.ItemNo = _dbtest.Observations.Count + 1
            _dbtest.Observations.Add(o)
        End If

        reload()
        RefreshCounts()
    End Sub

    ''' <summary>
    ''' Takes the focused observation from the bound list and removes it from its _Ref owner's
    ''' Observations. If that owner is an inspected item, the item's single Observation is cleared
    ''' instead. Any exception is swallowed and the grid is still reloaded.
    ''' </summary>
    Public Sub Remove()
        If GridView1.GetFocusedDataSourceRowIndex() >= 0 Then
            Try
                If _certificate IsNot Nothing Then
                    Dim o As DBObservation = GridView1.DataSource(GridView1.GetFocusedDataSourceRowIndex)
                    If TypeOf o._Ref Is InspectedItem Then
                        DirectCast(o._Ref, InspectedItem).Observation = Nothing
                    Else
                        o._Ref.Observations.Remove(o)
                    End If
                Else
                    Dim o As DBObservation = GridView1.DataSource(GridView1.GetFocusedDataSourceRowIndex)
                    o._Ref.Observations.Remove(o)
                End If
            Catch ex As Exception
            End Try

            ' Reference is Nothing in inspected-item mode, so that item must be passed explicitly
            ' for the grid to refresh.
            If Me.Reference Is Nothing AndAlso _InspectionItem IsNot Nothing Then reload(_InspectionItem) Else reload()
            RefreshCounts()
        End If
    End Sub

    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToolStripMenuItem.Click
        Add()
    End Sub

    Private Sub RemoveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveToolStripMenuItem.Click
        ' Asks for confirmation first; Cancel leaves the list untouched.
        If MessageBox.Show("Continue remove item?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Remove()
    End Sub

    ''' <summary>
    ''' Works only in test mode and uses the focused row handle as an index into the test's own
    ''' Observations. Those come first in the grid, so the positions match for them. For example,
    ''' focus 2 is removed, inserted at 1, and focus moves to 1. The grid is then rebound to the
    ''' test's own observations only, and RefreshCounts is not called.
    ''' </summary>
    Private Sub MoveUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveUpToolStripMenuItem.Click
        If _dbtest IsNot Nothing Then
            Dim ConditionIndex As Integer = GridView1.FocusedRowHandle
            If ConditionIndex = 0 Then Exit Sub
            If _dbtest.Observations.Count > 1 Then
                Dim j As DBObservation = _dbtest.Observations(ConditionIndex)
                _dbtest.Observations.Remove(j)
                _dbtest.Observations.Insert(ConditionIndex - 1, j)
                DBObservation.FixObservationIndexes(_dbtest.Observations, DBObservation.EnumSortingStyle.InspectionItem)
                GridControl1.RefreshDataSource()
                GridControl1.DataSource = New BindingList(Of DBObservation)(_dbtest.Observations.ToArray)
                GridView1.FocusedRowHandle = ConditionIndex - 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of move up: focus 1 becomes 2, and the last index of the test's own list is left in
    ''' place.
    ''' </summary>
    Private Sub MoveDownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveDownToolStripMenuItem.Click
        If _dbtest IsNot Nothing Then
            Dim ConditionIndex As Integer = GridView1.FocusedRowHandle
            If ConditionIndex = _dbtest.Observations.Count - 1 Then Exit Sub
            If _dbtest.Observations.Count > 1 Then
                Dim j As DBObservation = _dbtest.Observations(ConditionIndex)
                _dbtest.Observations.Remove(j)
                _dbtest.Observations.Insert(ConditionIndex + 1, j)
                DBObservation.FixObservationIndexes(_dbtest.Observations, DBObservation.EnumSortingStyle.InspectionItem)
                GridControl1.RefreshDataSource()
                GridControl1.DataSource = New BindingList(Of DBObservation)(_dbtest.Observations.ToArray)
                GridView1.FocusedRowHandle = ConditionIndex + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' A change in the code column is copied into the Outcome of the observation's inspected item,
    ''' when it has one. The editor is then closed and the counts refreshed, so the legend totals
    ''' update at once.
    ''' </summary>
    Private Sub GridView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        If e.Column Is CodeColumn Then
            Dim o As DBObservation = GridControl1.DataSource(GridView1.GetDataSourceRowIndex(e.RowHandle))
            If TypeOf (o._Ref) Is InspectedItem Then
                CType(o._Ref, InspectedItem).Outcome = o.ClassificationCode
            End If
            GridView1.CloseEditor()
            RefreshCounts()
        End If
    End Sub

    ''' <summary>
    ''' Clicking the attachments cell opens a modal attachments dialog for the focused observation
    ''' and disposes it afterwards. If the host is a certificate tab page, its parent is marked as
    ''' needing a save; with no host form the TypeOf test is false.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        If e.Column Is Attachments Then
            GridView1.CloseEditor()

            Dim Observation As DBObservation = GridView1.DataSource(GridView1.GetFocusedDataSourceRowIndex)
            Dim f As New AttachmentsForm
            f.AttachmentsGrid1._observation = Observation
            f.AttachmentsGrid1.init(Observation)
            f.ShowDialog(Me)
            f.Dispose()

            If TypeOf _CertificateForm Is FireAlarm_5_Inspection_TabPage Then
                CType(_CertificateForm, FireAlarm_5_Inspection_TabPage)._parent.SetNeedsSave(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Totals and comma-separated item-number lists filled by RefreshCounts and read by
    ''' getReportFireAlarm.
    ''' </summary>
    Public Rectified_count As Integer, C1 As Integer, C2 As Integer, C3 As Integer, FI As Integer
    Public Result1 As String, Result2 As String, Rectified_txt As String, C1_txt As String, C2_txt As String, C3_txt As String, FI_txt As String
    ''' <summary>
    ''' True when no C1, C2 or FI observation is counted; C3 observations alone still count as
    ''' satisfactory.
    ''' </summary>
    Public Status As Boolean = False
    ''' <summary>
    ''' Each non-null observation lands in at most one bucket. Rectified comes first when
    ''' IncludeRectified is set, then the codes compared case-insensitively; other codes are
    ''' ignored. For example, C2 items 3 and 5 give C2 = 2 and C2_txt "3, 5, ", trimmed to "3, 5".
    ''' Empty lists become "N/A". A rectified C1 is therefore not counted as C1 and does not fail
    ''' Status.
    ''' </summary>
    Public Sub RefreshCounts()
        Result1 = Functions.TickSymbol()
        Result2 = "N/A"
        Rectified_count = 0
        C1 = 0
        C2 = 0
        C3 = 0
        FI = 0
        Rectified_txt = ""
        C1_txt = ""
        C2_txt = ""
        C3_txt = ""
        FI_txt = ""
        Status = False

        If GridControl1.DataSource IsNot Nothing Then
            For Each o As DBObservation In GridControl1.DataSource
                If o IsNot Nothing Then
                    If IncludeRectified = True AndAlso o.Rectified = True Then
                        Rectified_count += 1
                        Rectified_txt += o.ItemNo & ", "
                    ElseIf o.ClassificationCode.ToLower = "c1" Then
                        C1 += 1
                        C1_txt += o.ItemNo & ", "
                    ElseIf o.ClassificationCode.ToLower = "c2" Then
                        C2 += 1
                        C2_txt += o.ItemNo & ", "
                    ElseIf o.ClassificationCode.ToLower = "c3" Then
                        C3 += 1
                        C3_txt += o.ItemNo & ", "
                    ElseIf o.ClassificationCode.ToLower = "fi" Then
                        FI += 1
                        FI_txt += o.ItemNo & ", "
                    End If
                End If
            Next
        End If
        ' The integer counts are converted implicitly to label text.
        LabelRect.Text = Rectified_count
        LabelC1counts.Text = C1
        LabelC2counts.Text = C2
        LabelC3counts.Text = C3
        LabelFIcounts.Text = FI

        If Rectified_txt.EndsWith(", ") Then
            Rectified_txt = Rectified_txt.Remove(Rectified_txt.Length - 2, 2)
        Else
            Rectified_txt = "N/A"
        End If

        If C1_txt.EndsWith(", ") Then
            C1_txt = C1_txt.Remove(C1_txt.Length - 2, 2)
        Else
            C1_txt = "N/A"
        End If

        If C2_txt.EndsWith(", ") Then
            C2_txt = C2_txt.Remove(C2_txt.Length - 2, 2)
        Else
            C2_txt = "N/A"
        End If

        If C3_txt.EndsWith(", ") Then
            C3_txt = C3_txt.Remove(C3_txt.Length - 2, 2)
        Else
            C3_txt = "N/A"
        End If

        If FI_txt.EndsWith(", ") Then
            FI_txt = FI_txt.Remove(FI_txt.Length - 2, 2)
        Else
            FI_txt = "N/A"
        End If

        ' Result1 marks "no observations" and Result2 marks "observations present"; any coded
        ' observation moves the tick from the first to the second.
        If C1 + C2 + C3 + FI > 0 Then
            Result2 = Functions.TickSymbol()
            Result1 = "N/A"
        End If

        If C1 + C2 + FI = 0 Then
            Status = True
        End If

        LabelRect_1.Visible = IncludeRectified
        Label_Rect2.Visible = IncludeRectified
        LabelRect.Visible = IncludeRectified

        ' Writes to the form's own observations page control, not to the
        ' FireAlarmObservationsControl field.
        If IsCertificateObservations = True Then
            Dim form As FireAlarm_5_Inspection_TabPage = CType(_CertificateForm, FireAlarm_5_Inspection_TabPage)
            If Status = True Then
                form.FireAlarmControl_5_Inspection_Page2_Observations1.LabelControlStatus.Text = "SATISFACTORY"
                form.FireAlarmControl_5_Inspection_Page2_Observations1.LabelControlStatus.Appearance.BackColor = Color.Lime
                form.FireAlarmControl_5_Inspection_Page2_Observations1.LabelControlStatus2.Visible = False
            Else
                form.FireAlarmControl_5_Inspection_Page2_Observations1.LabelControlStatus.Text = "UNSATISFACTORY*"
                form.FireAlarmControl_5_Inspection_Page2_Observations1.LabelControlStatus.Appearance.BackColor = Color.Red
                form.FireAlarmControl_5_Inspection_Page2_Observations1.LabelControlStatus2.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds one ObservationsRow per non-null observation, each tied to the single Results row by ID
    ''' "1". Its totals use case-sensitive code matches, unlike RefreshCounts, so a lowercase code
    ''' is counted in the labels but not in these totals. RefreshCounts runs before the Results row
    ''' so the texts match the current grid. CreateDocument builds the pages before the report is
    ''' returned.
    ''' </summary>
    Public Function getReportFireAlarm() As ObservationsReport_26
        Dim ds As New ObservationsDataSet
        Dim addedRows As Integer = 0
        Dim C1T As Integer, C2T As Integer, C3T As Integer, FIT As Integer, RT As Integer
        For Each o As DBObservation In GridControl1.DataSource
            If o IsNot Nothing Then
                Dim r As ObservationsDataSet.ObservationsRow = ds.Observations.NewRow

                r.ResultID = "1"
                r.Reference = o.Reference
                r.Observation = o.Observation
                r.ItemNo = o.ItemNo
                r.ClassificationCode = o.ClassificationCode
                r.Rectified = o.RectifiedResult

                If IncludeRectified = True AndAlso o.Rectified = True Then
                    RT += 1
                ElseIf r.ClassificationCode = "C1" Then
                    C1T += 1
                ElseIf r.ClassificationCode = "C2" Then
                    C2T += 1
                ElseIf r.ClassificationCode = "C3" Then
                    C3T += 1
                ElseIf r.ClassificationCode = "FI" Then
                    FIT += 1
                End If

                ' With UK colour coding off, rows and code parameters are all white, so the
                ' printed report carries no code colours.
                If GlobalData.ColorCodesUKForms Then
                    r.ObservationColor = DBObservation.getCodeColor(o.ClassificationCode).ToArgb
                Else
                    r.ObservationColor = Color.White.ToArgb
                End If

                ds.Observations.AddObservationsRow(r)
                addedRows += 1
            End If
        Next

        RefreshCounts()

        Dim res As ObservationsDataSet.ResultsRow = ds.Results.NewRow
        res.ID = "1"
        res.Results1 = Result1
        res.Results2 = Result2
        res.Rectified = Rectified_txt
        res.C1 = C1_txt
        res.C2 = C2_txt
        res.C3 = C3_txt
        res.FI = FI_txt
        ds.Results.AddResultsRow(res)

        Dim report As New ObservationsReport_26

        If GlobalData.ColorCodesUKForms Then
            report.Parameters("C1Color").Value = DBObservation.getCodeColor("C1").ToArgb
            report.Parameters("C2Color").Value = DBObservation.getCodeColor("C2").ToArgb
            report.Parameters("C3Color").Value = DBObservation.getCodeColor("C3").ToArgb
            report.Parameters("FIColor").Value = DBObservation.getCodeColor("FI").ToArgb
        Else
            report.Parameters("C1Color").Value = Color.White.ToArgb
            report.Parameters("C2Color").Value = Color.White.ToArgb
            report.Parameters("C3Color").Value = Color.White.ToArgb
            report.Parameters("FIColor").Value = Color.White.ToArgb
        End If

        report.Parameters("C1T").Value = C1T
        report.Parameters("C2T").Value = C2T
        report.Parameters("C3T").Value = C3T
        report.Parameters("FIT").Value = FIT
        report.Parameters("RT").Value = RT
        report.Parameters("Rectified").Value = IncludeRectified

        report.DataSource = ds
        report.CreateDocument()
        Return report
    End Function

    ''' <summary>
    ''' Hides both move items every time the menu opens, so only add and remove are offered from it.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        MoveUpToolStripMenuItem.Visible = False
        MoveDownToolStripMenuItem.Visible = False
    End Sub

End Class
