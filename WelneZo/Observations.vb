' Shows and edits, in a DevExpress grid, the classified observations (codes C1, C2, C3, FI) of one
' owner: a DB row, a DB test, an inspected item or a condition-report certificate. An init
' overload stores that owner in its field and sets up the columns. A reload overload then gathers
' the owner's observations, renumbers them with FixObservationIndexes and binds a BindingList
' built from an array copy, so the grid shows a snapshot rather than the owner's live list. Add,
' Remove, Clear and the circuit-assignment commands change the owner's own lists and then reload.
' RefreshCounts turns the bound rows into per-code counts and item-number strings held in public
' fields. The report builders read those fields, and in certificate mode they also set the
' satisfactory or unsatisfactory status on the surrounding form.
Imports System.ComponentModel
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Public Class Observations
    ''' <summary>
    ''' Owner fields: the one that is non-null decides the mode. Each init overload sets one of
    ''' them, and Close resets them all. Reference, ObservationsList, Add and Clear each check them
    ''' in their own fixed order.
    ''' </summary>
    Public _dbrow As ElectricalOMCommon.DBRow
    Public _dbtest As ElectricalOMCommon.DBTest
    Public _InspectionItem As ElectricalOMCommon.InspectedItem
    Public _certficate As ElectricalOMCommon.CertificateBase

    ''' <summary>
    ''' Enclosing certificate form. Code branches on whether it is an EICR_TabPages or an
    ''' EICR_TabPages_26 to reach its parent's SetNeedsSave, its status labels and its tab pages.
    ''' </summary>
    Public _CertificateForm As Control
    ''' <summary>
    ''' Only decides whether the attachments dialog is read-only when no certificate is set. In
    ''' certificate mode the certificate's IsLocked is used instead.
    ''' </summary>
    Public _ReadOnly As Boolean
    ''' <summary>
    ''' When true, a rectified observation is counted only as rectified and is left out of the
    ''' C1/C2/C3/FI counts and item lists, both in RefreshCounts and in the report builders. It also
    ''' controls whether the rectified labels are visible.
    ''' </summary>
    Public IncludeRectified As Boolean

    ''' <summary>
    ''' Last editor instance that was spell-checked. ShownEditor compares against it so a full check
    ''' runs only once for the same editor, and Close clears it.
    ''' </summary>
    Private checkedEditor As DevExpress.XtraEditors.BaseEdit

    ''' <summary>
    ''' Copied from the certificate in the certificate init. When true, FI observations no longer
    ''' count against Status in RefreshCounts.
    ''' </summary>
    Friend FI_satisfactory As Boolean

    ''' <summary>
    ''' Main form, used late-bound. The circuit-assignment handler reads its Treeview1.Selectednode
    ''' to find the target circuit. It stays Nothing in inspected-item mode, so that command does
    ''' nothing there.
    ''' </summary>
    Friend _main As Object

    ''' <summary>
    ''' Enables the spell-check context menu on every editor that opens, unless spell checking is
    ''' switched off globally. The full Check call is skipped when the same editor instance opens
    ''' again, because checkedEditor already refers to it.
    ''' </summary>
    Private Sub gridView1_ShownEditor(sender As Object, e As EventArgs) Handles GridView1.ShownEditor
        If Not UKForms.DisableSpellCheck Then
            Dim view As DevExpress.XtraGrid.Views.Base.ColumnView = GridView1
            Dim edit As DevExpress.XtraEditors.BaseEdit = view.ActiveEditor
            If edit IsNot Nothing AndAlso General.SpellChecker1.CanCheck(edit) Then
                General.SpellChecker1.SetShowSpellCheckMenu(view.ActiveEditor, True)
                If Not System.Object.ReferenceEquals(checkedEditor, view.ActiveEditor) Then
                    General.SpellChecker1.Check(edit)
                    checkedEditor = view.ActiveEditor
                End If
            End If
        End If
    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        ' Setting CellButtonRect to empty on the first visible column means no in-cell button is
        ' drawn there.
        If e.Column.VisibleIndex = 0 Then DirectCast(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).CellButtonRect = Rectangle.Empty

        ' Only the four known codes get their getCodeColor background with white bold text. Any
        ' other code, including an empty one, keeps the default look because completed stays
        ' False.
        If e.Column Is CodeColumn Then
            Dim obs As ElectricalOMCommon.DBObservation = DirectCast(GridView1.GetRow(e.RowHandle), ElectricalOMCommon.DBObservation)
            If obs IsNot Nothing Then
                Dim completed As Boolean = False
                If obs.ClassificationCode = "C1" Then
                    completed = True
                    e.Appearance.BackColor = ElectricalOMCommon.DBObservation.getCodeColor("C1")
                ElseIf obs.ClassificationCode = "C2" Then
                    completed = True
                    e.Appearance.BackColor = ElectricalOMCommon.DBObservation.getCodeColor("C2")
                ElseIf obs.ClassificationCode = "C3" Then
                    completed = True
                    e.Appearance.BackColor = ElectricalOMCommon.DBObservation.getCodeColor("C3")
                ElseIf obs.ClassificationCode = "FI" Then
                    completed = True
                    e.Appearance.BackColor = ElectricalOMCommon.DBObservation.getCodeColor("FI")
                End If

                If completed Then
                    e.Appearance.ForeColor = Color.White
                    e.Appearance.FontStyleDelta = FontStyle.Bold
                End If
            End If

        ElseIf e.Column Is ObservationColumn Then
            ' The row is taken from the bound list by data-source index. The Contains check stops
            ' the comment of an owning inspected item from being appended a second time, since
            ' DisplayText may already carry it.
            Dim obs As ElectricalOMCommon.DBObservation = GridControl1.DataSource(GridView1.GetDataSourceRowIndex(e.RowHandle))
            If TypeOf obs._Ref Is ElectricalOMCommon.InspectedItem Then
                Dim item As ElectricalOMCommon.InspectedItem = obs._Ref
                If item.Comment IsNot Nothing AndAlso item.Comment.Length > 0 AndAlso e.DisplayText IsNot Nothing AndAlso Not e.DisplayText.Contains(" [Comment: " + item.Comment + "]") Then
                    e.DisplayText &= " [Comment: " + item.Comment + "]"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Owner that the parameterless reload and CopySelected act on, checked in the order DB row, DB
    ''' test, certificate. An inspected item set through init is never returned, so in that mode
    ''' this is Nothing.
    ''' </summary>
    Public ReadOnly Property Reference As Object
        Get
            If _dbrow IsNot Nothing Then Return _dbrow
            If _dbtest IsNot Nothing Then Return _dbtest
            If _certficate IsNot Nothing Then Return _certficate
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Checks the owners in a different order from Reference: DB test first, then DB row, then
    ''' certificate. It returns Nothing when no owner is set.
    ''' </summary>
    Public ReadOnly Property ObservationsList As List(Of ElectricalOMCommon.DBObservation)
        Get
            If _dbtest IsNot Nothing Then
                Return _dbtest.Observations

            ElseIf _dbrow IsNot Nothing Then
                Return _dbrow.Observations
            ElseIf _certficate IsNot Nothing Then
                Return _certficate.Observations
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' DB-row mode. It stores the row and the main form, clears the certificate flag, sets up the
    ''' columns and loads the row's observations. The sorting style passed is -1, not the Code
    ''' default.
    ''' </summary>
    Public Sub init(dbr As ElectricalOMCommon.DBRow, main As Object)
        _dbrow = dbr
        _main = main
        IsCertificateObservations = False
        ' Every column wraps its text and has sorting, filtering, moving, resizing, incremental
        ' search and the summary menu turned off. The grid therefore keeps the order of its data
        ' source, which Remove and the move commands rely on when they treat row positions as list
        ' indexes.
        For Each col As GridColumn In GridView1.Columns
            col.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
            col.AllowSummaryMenu = False
            col.OptionsFilter.AllowFilter = False
            col.OptionsColumn.AllowIncrementalSearch = False
            col.OptionsColumn.AllowMove = False
            col.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
            col.OptionsColumn.AllowSize = False
        Next
        ' Column field names are bound before reload attaches the data source.
        initColumns()
        reload(dbr, CType(-1, ElectricalOMCommon.DBObservation.EnumSortingStyle))
    End Sub

    ''' <summary>
    ''' DB-test mode. A Nothing test leaves the control unchanged, and the test's reload also brings
    ''' in the observations of its DB rows.
    ''' </summary>
    Public Sub init(dbTest As ElectricalOMCommon.DBTest, main As Object)
        If dbTest IsNot Nothing Then
            IsCertificateObservations = False
            _dbtest = dbTest
            _main = main
            For Each col As GridColumn In GridView1.Columns
                col.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
                col.AllowSummaryMenu = False
                col.OptionsFilter.AllowFilter = False
                col.OptionsColumn.AllowIncrementalSearch = False
                col.OptionsColumn.AllowMove = False
                col.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                col.OptionsColumn.AllowSize = False
            Next
            initColumns()
            reload(dbTest, CType(-1, ElectricalOMCommon.DBObservation.EnumSortingStyle))
        End If
    End Sub
    ''' <summary>
    ''' Inspected-item mode. It does not set _main or _CertificateForm, and Reference returns
    ''' Nothing in this mode, so the parameterless reload, Add and Clear have no effect here.
    ''' </summary>
    Public Sub init(InspectedItem As ElectricalOMCommon.InspectedItem)
        If InspectedItem IsNot Nothing Then
            IsCertificateObservations = False
            _InspectionItem = InspectedItem
            For Each col As GridColumn In GridView1.Columns
                col.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
                col.AllowSummaryMenu = False
                col.OptionsFilter.AllowFilter = False
                col.OptionsColumn.AllowIncrementalSearch = False
                col.OptionsColumn.AllowMove = False
                col.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                col.OptionsColumn.AllowSize = False
            Next
            initColumns()
            reload(_InspectionItem, CType(-1, ElectricalOMCommon.DBObservation.EnumSortingStyle))
        End If
    End Sub
    ''' <summary>
    ''' Binds each column to a DBObservation property by name. It colours the C1/C2/C3/FI legend
    ''' labels with the same getCodeColor values that CustomDrawCell uses, so the legend matches the
    ''' cells.
    ''' </summary>
    Public Sub initColumns()
        Me.Referece.FieldName = "Reference"
        ItemNoColumn.FieldName = "ItemNo"
        ObservationColumn.FieldName = "Observation"
        CodeColumn.FieldName = "ClassificationCode"
        Me.Attachments.FieldName = "AttachmentsCount"
        Me.InspectionItemColumn.FieldName = "InsepctionReference"

        Label_C1.BackColor = ElectricalOMCommon.DBObservation.getCodeColor("C1")
        Label_C2.BackColor = ElectricalOMCommon.DBObservation.getCodeColor("C2")
        Label_C3.BackColor = ElectricalOMCommon.DBObservation.getCodeColor("C3")
        Label_FI.BackColor = ElectricalOMCommon.DBObservation.getCodeColor("FI")
    End Sub

    ''' <summary>
    ''' Initializes the observations for a test.
    ''' </summary>
    ''' <param name="dbTest"></param>
    Public Sub reload(dbTest As ElectricalOMCommon.DBTest, Optional Sort As ElectricalOMCommon.DBObservation.EnumSortingStyle = ElectricalOMCommon.DBObservation.EnumSortingStyle.Code)
        ' Test-level observations from getAllObservations come first, then each DB row's
        ' observations in row order. FixObservationIndexes runs on this combined temporary list
        ' with the chosen sort. The grid gets a new BindingList built from an array copy, so later
        ' additions to the owner lists do not appear until the next reload.
        GridControl1.DataSource = Nothing
        Dim data As List(Of ElectricalOMCommon.DBObservation) = New List(Of ElectricalOMCommon.DBObservation)
        data.AddRange(dbTest.getAllObservations)
        For Each row As ElectricalOMCommon.DBRow In dbTest.DBRows
            data.AddRange(row.Observations)
        Next
        ElectricalOMCommon.DBObservation.FixObservationIndexes(data, Sort)
        GridControl1.DataSource = New BindingList(Of ElectricalOMCommon.DBObservation)(data.ToArray)
        GridControl1.RefreshDataSource()
        RefreshCounts()
    End Sub
    Public Sub reload(dbrow As ElectricalOMCommon.DBRow, Optional Sort As ElectricalOMCommon.DBObservation.EnumSortingStyle = ElectricalOMCommon.DBObservation.EnumSortingStyle.Code)
        GridControl1.DataSource = Nothing
        ' Here sorting and renumbering act directly on the row's own Observations list, not on a
        ' combined copy.
        ElectricalOMCommon.DBObservation.FixObservationIndexes(dbrow.Observations, Sort)
        GridControl1.DataSource = New BindingList(Of ElectricalOMCommon.DBObservation)(dbrow.Observations.ToArray)
        GridControl1.RefreshDataSource()
        RefreshCounts()
    End Sub
    Public Sub reload(inspectionItem As ElectricalOMCommon.InspectedItem, Optional Sort As ElectricalOMCommon.DBObservation.EnumSortingStyle = ElectricalOMCommon.DBObservation.EnumSortingStyle.Code)
        GridControl1.DataSource = Nothing
        ' Same pattern as the DB-row overload, applied to the inspected item's own Observations
        ' list.
        ElectricalOMCommon.DBObservation.FixObservationIndexes(inspectionItem.Observations, Sort)
        GridControl1.DataSource = New BindingList(Of ElectricalOMCommon.DBObservation)(inspectionItem.Observations.ToArray)
        GridControl1.RefreshDataSource()
        RefreshCounts()
    End Sub

    ''' <summary>
    ''' Releases every reference the control holds, including the grid data source and both forms.
    ''' It does not clear any owner's observation list.
    ''' </summary>
    Public Sub Close()
        EicrObservationsControl = Nothing
        _certficate = Nothing
        _CertificateForm = Nothing
        GridControl1.DataSource = Nothing
        _dbrow = Nothing
        _dbtest = Nothing
        _InspectionItem = Nothing
        checkedEditor = Nothing
        _main = Nothing
    End Sub

    ''' <summary>
    ''' True only after the certificate init. RefreshCounts updates the declaration tab and the
    ''' status label of the surrounding form only when this is set.
    ''' </summary>
    Public IsCertificateObservations As Boolean
    ''' <summary>
    ''' An EICR_Observations or EICR_Observations_26 control, used late-bound. RefreshCounts sets
    ''' the caption and image of its declaration tab, casting it to match the type of
    ''' _CertificateForm.
    ''' </summary>
    Friend EicrObservationsControl As Object

    ''' <summary>
    ''' Certificate mode. It stores the certificate, its form, the observations control and the main
    ''' form, and it copies FISatisfactory. The certificate combo lists the number of every other
    ''' certificate in the parent form's grid that is an installation or minor-works certificate;
    ''' the current one is skipped by reference. The grid is reached late-bound through
    ''' eicr_form._parent._ukforms, so the form must expose that chain. Sorting comes from the
    ''' certificate's own ObservationsSorting.
    ''' </summary>
    Public Sub init(cert As ElectricalOMCommon.ElectricalInstallationConditionReport, eicr_form As Object, EICR_Observations As Object, main As Object)
        If cert IsNot Nothing Then
            EicrObservationsControl = EICR_Observations
            _certficate = cert
            _CertificateForm = eicr_form
            IsCertificateObservations = True
            FI_satisfactory = cert.FISatisfactory
            _main = main
            For Each col As GridColumn In GridView1.Columns
                col.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
                col.AllowSummaryMenu = False
                col.OptionsFilter.AllowFilter = False
                col.OptionsColumn.AllowIncrementalSearch = False
                col.OptionsColumn.AllowMove = False
                col.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                col.OptionsColumn.AllowSize = False
            Next

            For Each c As ElectricalOMCommon.CertificateBase In eicr_form._parent._ukforms.GridControl1.DataSource
                If c IsNot cert Then
                    If TypeOf c Is ElectricalOMCommon.ElectricalInstallationCertificate OrElse TypeOf c Is ElectricalOMCommon.MinorWorksCertificate Then
                        RepositoryItemComboBoxCerts1.Items.Add(c.CertificateNumber)
                    End If
                End If
            Next

            initColumns()
            reload(cert, cert.ObservationsSorting, False)
        End If
    End Sub

    Public Sub reload(cert As ElectricalOMCommon.ElectricalInstallationConditionReport, Optional sort As ElectricalOMCommon.DBObservation.EnumSortingStyle = ElectricalOMCommon.DBObservation.EnumSortingStyle.Code, Optional forceRemove As Boolean = False)
        ' The focused observation is read before the data source is replaced, so it can be found
        ' again in the new list afterwards.
        Dim currObservation As ElectricalOMCommon.DBObservation = GridView1.GetFocusedRow

        GridControl1.DataSource = Nothing
        Dim data As List(Of ElectricalOMCommon.DBObservation) = New List(Of ElectricalOMCommon.DBObservation)

        ' Build order: the certificate's own observations, then the EICR's inspection-item
        ' observations. After that come, for each DB test, its inspection-item observations, its
        ' own observations and its rows' observations. InspectionExcludeAll skips a whole
        ' inspection list, Exclude skips a single item, and an item with no Observation adds
        ' nothing.
        data.AddRange(_certficate.Observations)

        If TypeOf _certficate Is ElectricalOMCommon.ElectricalInstallationConditionReport Then
            Dim EICR As ElectricalOMCommon.ElectricalInstallationConditionReport = _certficate
            If Not EICR.InspectionExcludeAll Then
                For Each InspecItem As ElectricalOMCommon.InspectedItem In EICR.InspectrionItems
                    If Not InspecItem.Exclude Then
                        If InspecItem.Observation IsNot Nothing Then
                            data.Add(InspecItem.Observation)
                        End If
                    End If
                Next
            End If
        End If
        ' The DB tests come from the cert parameter, while the certificate-level lists above come
        ' from _certficate. Every call shown passes _certficate itself.
        For Each dbtest As ElectricalOMCommon.DBTest In cert.getDBTests
            If dbtest.InspectrionItems IsNot Nothing AndAlso Not dbtest.InspectionExcludeAll Then
                For Each InspecItem As ElectricalOMCommon.InspectedItem In dbtest.InspectrionItems
                    If Not InspecItem.Exclude Then
                        If InspecItem.Observation IsNot Nothing Then
                            data.Add(InspecItem.Observation)
                        End If
                    End If
                Next
            End If
            data.AddRange(dbtest.Observations)
            For Each row As ElectricalOMCommon.DBRow In dbtest.DBRows
                data.AddRange(row.Observations)
            Next
        Next
        ElectricalOMCommon.DBObservation.FixObservationIndexes(data, sort)
        GridControl1.DataSource = New BindingList(Of ElectricalOMCommon.DBObservation)(data.ToArray)
        GridControl1.RefreshDataSource()
        RefreshCounts()
        ' The index in data is used as the row handle, which holds because column sorting is off.
        ' Example: an observation that lands fifth in data is focused at handle 4. If it is no
        ' longer present, IndexOf returns -1 and focus is left as the rebinding set it.
        If currObservation IsNot Nothing Then
            Dim i As Integer = data.IndexOf(currObservation)
            If i >= 0 Then GridView1.FocusedRowHandle = i
        End If
    End Sub

    ''' <summary>
    ''' Reloads whatever Reference returns. The call goes through an Object argument, so VB picks
    ''' the overload at run time from the owner's actual type. The saved row handle is reapplied
    ''' afterwards, which keeps the same position focused rather than the same observation. Nothing
    ''' happens when Reference is Nothing.
    ''' </summary>
    Public Sub reload(Optional sort As ElectricalOMCommon.DBObservation.EnumSortingStyle = ElectricalOMCommon.DBObservation.EnumSortingStyle.Code)
        If Reference IsNot Nothing Then
            Dim f As Integer = GridView1.FocusedRowHandle
            reload(Reference, sort)
            GridView1.FocusedRowHandle = f
        End If
    End Sub

    Public Sub Clear()
        ' Clears only the owner's own list, checking DB row, DB test, then certificate. In
        ' certificate mode, observations held by inspection items, tests and rows stay in place
        ' and are gathered again by reload.
        If _dbrow IsNot Nothing Then
            _dbrow.Observations.Clear()
        ElseIf _dbtest IsNot Nothing Then
            _dbtest.Observations.Clear()
        ElseIf _certficate IsNot Nothing Then
            _certficate.Observations.Clear()
        End If
        reload()
        RefreshCounts()
    End Sub

    ''' <summary>
    ''' Appends to the owner's own list, checking certificate, DB row, then DB test. This is not the
    ''' same order as Reference. A new blank observation defaults to code C1. ItemNo is the list
    ''' count before adding plus one: with three existing observations the new one gets 4. Nothing
    ''' is added when no owner is set, though the reload still runs.
    ''' </summary>
    Public Sub Add(Optional o As ElectricalOMCommon.DBObservation = Nothing)
        If _certficate IsNot Nothing Then
            If o Is Nothing Then
                o = New ElectricalOMCommon.DBObservation
                o.ClassificationCode = "C1"
            End If
            o.ItemNo = _certficate.Observations.Count + 1
            o._Ref = _certficate
            _certficate.Observations.Add(o)
        ElseIf _dbrow IsNot Nothing Then
            If o Is Nothing Then
                o = New ElectricalOMCommon.DBObservation
                o.ClassificationCode = "C1"
            End If
            o._Ref = _dbrow
            o.ItemNo = _dbrow.Observations.Count + 1
            _dbrow.Observations.Add(o)
        ElseIf _dbtest IsNot Nothing Then
            If o Is Nothing Then
                o = New ElectricalOMCommon.DBObservation
                o.ClassificationCode = "C1"
            End If
            o._Ref = _dbtest
            o.ItemNo = _dbtest.Observations.Count + 1
            _dbtest.Observations.Add(o)
        End If
        reload()
        RefreshCounts()
    End Sub

    Public Sub Remove()
        ' Works on the focused data-source index. Nothing happens when no row is focused, because
        ' the index is then negative.
        If GridView1.GetFocusedDataSourceRowIndex >= 0 Then
            Dim id As Integer = GridView1.GetFocusedDataSourceRowIndex
            Try
                If _certficate IsNot Nothing Then
                    Dim obs As ElectricalOMCommon.DBObservation = GridView1.DataSource(GridView1.GetFocusedDataSourceRowIndex)
                    ' An observation owned by an inspected item is unlinked by clearing that
                    ' item's Observation, not by removing it from a list.
                    If TypeOf obs._Ref Is ElectricalOMCommon.InspectedItem Then
                        DirectCast(obs._Ref, ElectricalOMCommon.InspectedItem).Observation = Nothing
                        If _certficate.IsEICR Then
                            Dim inspectionItem As ElectricalOMCommon.InspectedItem = obs._Ref
                            Dim EICR As ElectricalOMCommon.ElectricalInstallationConditionReport = _certficate
                            ' When the owning item is not one of the EICR's own inspection items,
                            ' the EICR's items are searched for one that still points at this
                            ' observation, and the first match is unlinked as well.
                            If Not EICR.InspectrionItems.Contains(inspectionItem) Then
                                For Each i As ElectricalOMCommon.InspectedItem In EICR.InspectrionItems
                                    If i.Observation Is obs Then
                                        i.Observation = Nothing
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    Else
                        ' Removal is late-bound on the owner's type, so the owner must expose an
                        ' Observations list.
                        obs._Ref.Observations.Remove(obs)
                    End If


                Else
                    Dim obs As ElectricalOMCommon.DBObservation = GridView1.DataSource(GridView1.GetFocusedDataSourceRowIndex)
                    obs._Ref.Observations.Remove(obs)
                End If
            Catch ex As Exception

            End Try
            ' Any exception during removal is swallowed, and the grid is still reloaded and
            ' recounted.
            reload()
            RefreshCounts()
        End If
    End Sub
    ''' <summary>
    ''' Appends copies of the selected observations to the current owner's list and returns the
    ''' copies. It returns an empty list when the certificate is locked, when no owner is set or
    ''' when the owner has no Observations list.
    ''' </summary>
    Public Function CopySelected() As List(Of ElectricalOMCommon.DBObservation)
        Dim copied As New List(Of ElectricalOMCommon.DBObservation)
        If _certficate IsNot Nothing AndAlso _certficate.IsLocked Then Return copied
        Dim ref As Object = Reference
        If ref Is Nothing Then Return copied
        Dim dest As List(Of ElectricalOMCommon.DBObservation) = Nothing
        Try
            ' Late-bound read. An owner without an Observations member throws, the exception is
            ' caught, dest stays Nothing and an empty list is returned.
            dest = ref.Observations
        Catch ex As Exception
        End Try
        If dest Is Nothing Then Return copied
        ' collect selected observations
        Dim selObs As New List(Of ElectricalOMCommon.DBObservation)
        ' Selected rows are collected without duplicates. When nothing is selected, the focused
        ' row is copied on its own.
        For Each rh As Integer In GridView1.GetSelectedRows
            Dim obs As ElectricalOMCommon.DBObservation = TryCast(GridView1.GetRow(rh), ElectricalOMCommon.DBObservation)
            If obs IsNot Nothing AndAlso Not selObs.Contains(obs) Then selObs.Add(obs)
        Next
        If selObs.Count = 0 Then
            Dim f As ElectricalOMCommon.DBObservation = TryCast(GridView1.GetFocusedRow, ElectricalOMCommon.DBObservation)
            If f IsNot Nothing Then selObs.Add(f)
        End If
        For Each o As ElectricalOMCommon.DBObservation In selObs
            ' Each copy is cloned against the owner, and its ID and inspection-link fields are
            ' cleared so it is a new, unlinked observation. Copies are numbered after the current
            ' last item: with five in dest, two copies get 6 and 7. The grid is not reloaded here,
            ' so the copies show only after a reload.
            Dim co As ElectricalOMCommon.DBObservation = o.Clone(ref)
            co.ID = Nothing
            co.InspectionRef = Nothing
            co._InspectionRefDescr = Nothing
            co._InspectionRefItemNo = Nothing
            co.ItemNo = dest.Count + 1
            dest.Add(co)
            copied.Add(co)
        Next
        Return copied
    End Function
    ''' <summary>
    ''' Finds the observation in the bound list by reference and makes it the only selected and
    ''' focused row. It does nothing for Nothing, for an unbound grid or for an observation that is
    ''' not in the list.
    ''' </summary>
    Public Sub FocusObservation(o As ElectricalOMCommon.DBObservation)
        Dim lst As IList = TryCast(GridControl1.DataSource, IList)
        If o Is Nothing OrElse lst Is Nothing Then Return
        Dim idx As Integer = lst.IndexOf(o)
        If idx >= 0 Then
            GridView1.ClearSelection()
            GridView1.FocusedRowHandle = GridView1.GetRowHandle(idx)
            GridView1.SelectRow(GridView1.FocusedRowHandle)
        End If
    End Sub

    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToolStripMenuItem.Click
        ' A locked certificate blocks adding. After the reload the focus moves to the last row,
        ' where the new item normally appears; a failure to refocus is ignored.
        If _certficate IsNot Nothing AndAlso _certficate.IsLocked Then Exit Sub
        Add()

        Try
            GridView1.FocusedRowHandle = GridView1.RowCount - 1
        Catch ex As Exception

        End Try

    End Sub

    Private Sub RemoveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveToolStripMenuItem.Click
        If _certficate IsNot Nothing AndAlso _certficate.IsLocked Then Exit Sub
        ' The row handle is saved before Remove reloads the grid. Afterwards focus moves to the
        ' row above. When the first row was removed, focus is left wherever the reload put it.
        If MessageBox.Show("Continue remove item?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim i As Integer = GridView1.FocusedRowHandle

        Remove()
        Try
            If i > 0 Then
                GridView1.FocusedRowHandle = i - 1
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub MoveUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveUpToolStripMenuItem.Click
        ' Acts only in DB-test mode. It treats the focused row handle as an index into the test's
        ' own Observations list. Example: with focus 2, the item moves to index 1, the list is
        ' renumbered with the default sort and rebound, and focus follows to handle 1.
        If _dbtest IsNot Nothing Then
            Dim focus As Integer = GridView1.FocusedRowHandle
            If focus <> 0 AndAlso _dbtest.Observations.Count > 1 Then
                Dim o As ElectricalOMCommon.DBObservation = _dbtest.Observations(focus)
                _dbtest.Observations.Remove(o)
                _dbtest.Observations.Insert(focus - 1, o)
                ElectricalOMCommon.DBObservation.FixObservationIndexes(_dbtest.Observations)
                GridControl1.RefreshDataSource()
                GridControl1.DataSource = New BindingList(Of ElectricalOMCommon.DBObservation)(_dbtest.Observations.ToArray)
                GridView1.FocusedRowHandle = focus - 1
            End If
        End If
    End Sub

    Private Sub MoveDownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveDownToolStripMenuItem.Click
        If _dbtest IsNot Nothing Then
            Dim focus As Integer = GridView1.FocusedRowHandle
            ' Mirror of move up. The last index and single-item lists are left alone, and
            ' otherwise the item moves to focus + 1.
            If focus <> _dbtest.Observations.Count - 1 AndAlso _dbtest.Observations.Count > 1 Then
                Dim o As ElectricalOMCommon.DBObservation = _dbtest.Observations(focus)
                _dbtest.Observations.Remove(o)
                _dbtest.Observations.Insert(focus + 1, o)
                ElectricalOMCommon.DBObservation.FixObservationIndexes(_dbtest.Observations)
                GridControl1.RefreshDataSource()
                GridControl1.DataSource = New BindingList(Of ElectricalOMCommon.DBObservation)(_dbtest.Observations.ToArray)
                GridView1.FocusedRowHandle = focus + 1
            End If
        End If
    End Sub

    Public Result1 As String
    Public Result2 As String

    Private Sub GridView1_CellValueChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanged
        ' Changing the code of an observation owned by an inspected item copies the new code into
        ' that item's Outcome, which keeps the two in step. The editor is closed so the new value
        ' is committed before the counts are rebuilt.
        If e.Column Is CodeColumn Then
            Dim o As ElectricalOMCommon.DBObservation = GridControl1.DataSource(GridView1.GetDataSourceRowIndex(e.RowHandle))
            If TypeOf o._Ref Is ElectricalOMCommon.InspectedItem Then
                DirectCast(o._Ref, ElectricalOMCommon.InspectedItem).Outcome = o.ClassificationCode
            End If
            GridView1.CloseEditor()
            RefreshCounts()
        ElseIf e.Column Is Rectified Then
            RefreshCounts()
        End If

    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' A click in the inspection-item column opens a schedule of inspection items, where the
        ' user picks the item this observation refers to. Observations owned by an inspected item
        ' are excluded. Others qualify when owned by a DB test or row, or whenever a certificate
        ' is set.
        If e.Column Is InspectionItemColumn Then
            Dim obs As ElectricalOMCommon.DBObservation = GridControl1.DataSource(GridView1.GetDataSourceRowIndex(e.RowHandle))
            If obs IsNot Nothing AndAlso Not TypeOf obs._Ref Is ElectricalOMCommon.InspectedItem AndAlso (TypeOf obs._Ref Is ElectricalOMCommon.DBTest OrElse TypeOf obs._Ref Is ElectricalOMCommon.DBRow OrElse _certficate IsNot Nothing) Then
                Dim s As New DBSchedules
                With s
                    .Text = "Schedule of Inspection items"
                    .ForSelection = True
                    Dim SaveControl As New ScheduleOfInspectionItemsCondition
                    .Ref = SaveControl
                    .Controls.Add(SaveControl)
                    SaveControl.Dock = DockStyle.Fill
                    Dim EICR As ElectricalOMCommon.ElectricalInstallationConditionReport
                    ' The certificate whose inspection items are offered: the owner itself when it
                    ' is a certificate, the owner's Certificate (read late-bound) for a test or
                    ' row, and otherwise the control's own certificate.
                    If TypeOf obs._Ref Is ElectricalOMCommon.CertificateBase Then
                        EICR = obs._Ref
                    ElseIf TypeOf obs._Ref Is ElectricalOMCommon.DBTest OrElse TypeOf obs._Ref Is ElectricalOMCommon.DBRow Then
                        EICR = obs._Ref.Certificate
                    Else
                        EICR = _certficate
                    End If

                    SaveControl.init(EICR.InspectrionItems, EICR, Nothing)

                    Dim index As Integer
                    ' An existing link is focused in the dialog beforehand. An index of -1 means
                    ' the linked item is not in this certificate's list, and focus is then left
                    ' alone.
                    If obs.InspectionRef IsNot Nothing Then
                        index = EICR.InspectrionItems.IndexOf(obs.InspectionRef)
                        If index >= 0 Then
                            SaveControl.GridControl1.Enabled = Not EICR.IsLocked
                            SaveControl.GridView1.FocusedRowHandle = index
                            .FocusRow = index
                        End If
                    End If

                    ' A locked certificate returns before the dialog is shown, so nothing changes
                    ' and needs-save is not set. Cancelling the dialog also returns early.
                    If EICR.IsLocked Then Exit Sub
                    If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                    Dim selected As ElectricalOMCommon.InspectedItem = SaveControl.GridControl1.DataSource(SaveControl.GridView1.GetDataSourceRowIndex(SaveControl.GridView1.FocusedRowHandle))
                    ' Category rows cannot be linked. On a valid pick, the observation is taken
                    ' out of its previous item's Observations, pointed at the new item and added
                    ' to that item's list, so each observation is listed under a single item.
                    If selected IsNot Nothing AndAlso Not selected.IsCategoryItem Then
                        If obs.InspectionRef IsNot Nothing Then
                            Dim i As ElectricalOMCommon.InspectedItem = obs.InspectionRef
                            If i.Observations.Contains(obs) Then i.Observations.Remove(obs)
                        End If
                        obs.InspectionRef = selected
                        selected.Observations.Add(obs)
                        GridView1.RefreshData()
                    End If
                End With
                ' Marks the enclosing certificate as needing a save, for either form type.
                If TypeOf _CertificateForm Is EICR_TabPages Then
                    DirectCast(_CertificateForm, EICR_TabPages)._parent.SetNeedsSave(Nothing, Nothing)
                ElseIf TypeOf _CertificateForm Is EICR_TabPages_26 Then
                    DirectCast(_CertificateForm, EICR_TabPages_26)._parent.SetNeedsSave(Nothing, Nothing)
                End If
                Exit Sub
            End If
        End If
        ' A click in the reference column jumps the certificate form to where the observation
        ' lives. For a DB test, the test is selected and the DB tab opens. For a DB row, its
        ' owning test is selected and the row is focused by its index in Owner.DBRows. For an
        ' inspected item, the inspection tab or its DB test is shown. Any exception here is
        ' swallowed.
        If e.Column Is Referece Then
            Try
                If TypeOf _CertificateForm Is EICR_TabPages Then
                    Dim EICR As EICR_TabPages = _CertificateForm
                    Dim rowObservation As ElectricalOMCommon.DBObservation = GridControl1.DataSource(GridView1.GetDataSourceRowIndex(e.RowHandle))
                    If TypeOf rowObservation._Ref Is ElectricalOMCommon.DBTest Then
                        EICR.DB_TestResults1.ComboboxDBs.SelectedItem = rowObservation._Ref
                        EICR.TabPane1.SelectedPage = EICR.TabNavigationPageDBs
                    ElseIf TypeOf rowObservation._Ref Is ElectricalOMCommon.DBRow Then
                        EICR.DB_TestResults1.ComboboxDBs.SelectedItem = DirectCast(rowObservation._Ref, ElectricalOMCommon.DBRow).Owner
                        EICR.DB_TestResults1.BandedGridView1.FocusedRowHandle = DirectCast(rowObservation._Ref, ElectricalOMCommon.DBRow).Owner.DBRows.IndexOf(CType(rowObservation._Ref, ElectricalOMCommon.DBRow))
                        EICR.TabPane1.SelectedPage = EICR.TabNavigationPageDBs
                    ElseIf TypeOf rowObservation._Ref Is ElectricalOMCommon.InspectedItem Then
                        ' An inspected item's own _Ref decides the target. Certificate-level items
                        ' are focused in the inspection schedule grid, while DB-test items select
                        ' that test on the DB tab.
                        If TypeOf DirectCast(rowObservation._Ref, ElectricalOMCommon.InspectedItem)._Ref Is ElectricalOMCommon.CertificateBase Then
                            EICR.ScheduleOfInspectionItemsCondition1.GridView1.FocusedRowHandle = EICR.ScheduleOfInspectionItemsCondition1.GridControl1.DataSource.IndexOf(rowObservation._Ref)

                            EICR.TabPane1.SelectedPage = EICR.TabNavigationInspection
                        ElseIf TypeOf DirectCast(rowObservation._Ref, ElectricalOMCommon.InspectedItem)._Ref Is ElectricalOMCommon.DBTest Then
                            EICR.DB_TestResults1.ComboboxDBs.SelectedItem = DirectCast(rowObservation._Ref, ElectricalOMCommon.InspectedItem)._Ref
                            EICR.TabPane1.SelectedPage = EICR.TabNavigationPageDBs

                        End If
                    End If
                ElseIf TypeOf _CertificateForm Is EICR_TabPages_26 Then
                    ' Same navigation for the other certificate form type.
                    Dim EICR As EICR_TabPages_26 = _CertificateForm
                    Dim rowObservation As ElectricalOMCommon.DBObservation = GridControl1.DataSource(GridView1.GetDataSourceRowIndex(e.RowHandle))
                    If TypeOf rowObservation._Ref Is ElectricalOMCommon.DBTest Then
                        EICR.DB_TestResults1.ComboboxDBs.SelectedItem = rowObservation._Ref
                        EICR.TabPane1.SelectedPage = EICR.TabNavigationPageDBs
                    ElseIf TypeOf rowObservation._Ref Is ElectricalOMCommon.DBRow Then
                        EICR.DB_TestResults1.ComboboxDBs.SelectedItem = DirectCast(rowObservation._Ref, ElectricalOMCommon.DBRow).Owner
                        EICR.DB_TestResults1.BandedGridView1.FocusedRowHandle = DirectCast(rowObservation._Ref, ElectricalOMCommon.DBRow).Owner.DBRows.IndexOf(CType(rowObservation._Ref, ElectricalOMCommon.DBRow))
                        EICR.TabPane1.SelectedPage = EICR.TabNavigationPageDBs
                    ElseIf TypeOf rowObservation._Ref Is ElectricalOMCommon.InspectedItem Then
                        If TypeOf DirectCast(rowObservation._Ref, ElectricalOMCommon.InspectedItem)._Ref Is ElectricalOMCommon.CertificateBase Then
                            EICR.ScheduleOfInspectionItemsCondition1.GridView1.FocusedRowHandle = EICR.ScheduleOfInspectionItemsCondition1.GridControl1.DataSource.IndexOf(rowObservation._Ref)

                            EICR.TabPane1.SelectedPage = EICR.TabNavigationInspection
                        ElseIf TypeOf DirectCast(rowObservation._Ref, ElectricalOMCommon.InspectedItem)._Ref Is ElectricalOMCommon.DBTest Then
                            EICR.DB_TestResults1.ComboboxDBs.SelectedItem = DirectCast(rowObservation._Ref, ElectricalOMCommon.InspectedItem)._Ref
                            EICR.TabPane1.SelectedPage = EICR.TabNavigationPageDBs

                        End If
                    End If
                End If

            Catch ex As Exception

            End Try

        ElseIf e.Column Is Me.Attachments Then

            ' The editor is closed before the focused observation is read. The attachments dialog
            ' is read-only when the certificate is locked, or, without a certificate, when
            ' _ReadOnly is set.
            GridView1.CloseEditor()
            Dim rowObservation As ElectricalOMCommon.DBObservation = GridView1.DataSource(GridView1.GetFocusedDataSourceRowIndex)
            Dim df As New AttachmentsForm
            If _certficate IsNot Nothing Then
                df.AttachmentsGrid1.GridView1.OptionsBehavior.ReadOnly = _certficate.IsLocked
                df.AttachmentsGrid1.Locked = _certficate.IsLocked
                df.ToolStrip1.Enabled = Not _certficate.IsLocked
            Else
                df.AttachmentsGrid1.GridView1.OptionsBehavior.ReadOnly = _ReadOnly
                df.AttachmentsGrid1.Locked = _ReadOnly
                df.ToolStrip1.Enabled = Not _ReadOnly
            End If
            df.AttachmentsGrid1._observation = rowObservation

            df.AttachmentsGrid1.init(rowObservation)
            df.ShowDialog(Me)
            ' Needs-save is set after the dialog closes whether or not anything changed.
            If TypeOf Me._CertificateForm Is EICR_TabPages Then
                DirectCast(Me._CertificateForm, EICR_TabPages)._parent.SetNeedsSave(Nothing, Nothing)
            ElseIf TypeOf Me._CertificateForm Is EICR_TabPages_26 Then
                DirectCast(Me._CertificateForm, EICR_TabPages_26)._parent.SetNeedsSave(Nothing, Nothing)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refresh Number of observations counts and resopnsibilitites
    ''' </summary>
    Public Sub RefreshCounts()
        ' All counters and strings are reset first, so each call reflects only the rows bound
        ' right now. With no data source every count is 0 and every list becomes "N/A".
        Result1 = ElectricalOMCommon.Functions.TickSymbol()
        Result2 = "N/A"
        Rectified_count = 0
        C1 = 0
        C2 = 0
        C3 = 0
        FI = 0
        Rectified_txt = ""
        Rectified_txt_c1c2 = ""
        Rectified_txt_c3fi = ""
        C1_txt = ""
        C2_txt = ""
        C3_txt = ""
        FI_txt = ""
        Status = False
        If GridControl1.DataSource IsNot Nothing Then
            For Each obs As ElectricalOMCommon.DBObservation In GridControl1.DataSource
                If obs IsNot Nothing Then
                    ' With IncludeRectified on, a rectified observation goes only into the
                    ' rectified totals. It is also split into the C1/C2 list or the list for
                    ' everything else, which covers C3, FI and any other code.
                    If IncludeRectified AndAlso obs.Rectified Then
                        Rectified_count += 1
                        Rectified_txt += obs.ItemNo + ", "
                        If obs.ClassificationCode.ToLower = "c1" OrElse obs.ClassificationCode.ToLower = "c2" Then
                            Rectified_txt_c1c2 += obs.ItemNo + ", "
                        Else
                            Rectified_txt_c3fi += obs.ItemNo + ", "
                        End If
                    Else
                        ' Code matching ignores case. Codes other than the four known ones are not
                        ' counted anywhere.
                        If obs.ClassificationCode.ToLower = "c1" Then
                            C1 += 1
                            C1_txt += obs.ItemNo + ", "
                        ElseIf obs.ClassificationCode.ToLower = "c2" Then
                            C2 += 1
                            C2_txt += obs.ItemNo + ", "
                        ElseIf obs.ClassificationCode.ToLower = "c3" Then
                            C3 += 1
                            C3_txt += obs.ItemNo + ", "
                        ElseIf obs.ClassificationCode.ToLower = "fi" Then
                            FI += 1
                            FI_txt += obs.ItemNo + ", "
                        End If
                    End If
                End If
            Next
        End If

        Me.LabelRect.Text = Rectified_count
        Me.LabelC1counts.Text = C1
        Me.LabelC2counts.Text = C2
        Me.LabelC3counts.Text = C3
        Me.LabelFIcounts.Text = FI
        ' Each list that received entries loses its final ", " separator, and a list that received
        ' none becomes "N/A".
        If Rectified_txt.EndsWith(", ") Then
            Rectified_txt = Rectified_txt.Remove(Rectified_txt.Length - 2, 2)
        Else
            Rectified_txt = "N/A"
        End If
        If Rectified_txt_c1c2.EndsWith(", ") Then
            Rectified_txt_c1c2 = Rectified_txt_c1c2.Remove(Rectified_txt_c1c2.Length - 2, 2)
        Else
            Rectified_txt_c1c2 = "N/A"
        End If
        If Rectified_txt_c3fi.EndsWith(", ") Then
            Rectified_txt_c3fi = Rectified_txt_c3fi.Remove(Rectified_txt_c3fi.Length - 2, 2)
        Else
            Rectified_txt_c3fi = "N/A"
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
        ' Result1 carries the tick when there are no unrectified coded observations, and Result2
        ' carries it when there is at least one.
        If C1 + C2 + C3 + FI > 0 Then
            Result2 = ElectricalOMCommon.Functions.TickSymbol()
            Result1 = "N/A"
        End If
        ' Status is satisfactory when C1 + C2, plus FI unless FI_satisfactory, is zero, so C3
        ' never affects it. Example: C1=0, C2=0, FI=2 gives satisfactory if FI_satisfactory is
        ' true (0) and unsatisfactory if it is false (2).
        If C1 + C2 + If(FI_satisfactory, 0, FI) = 0 Then
            Status = True
        End If

        LabelRect_1.Visible = IncludeRectified
        Label_Rect2.Visible = IncludeRectified
        LabelRect.Visible = IncludeRectified
        ' Only in certificate mode is the status pushed into the enclosing form: the declaration
        ' tab's caption and coloured icon, the status label and the status note. The control types
        ' are chosen by the type of _CertificateForm.
        If IsCertificateObservations Then
            If Status Then
                If TypeOf _CertificateForm Is EICR_TabPages Then
                    DirectCast(EicrObservationsControl, EICR_Observations).TabNavigationPage2.Caption = "Declaration - SATISFACTORY"
                    DirectCast(EicrObservationsControl, EICR_Observations).TabNavigationPage2.ImageOptions.Image = My.Resources.green_circle
                    CType(_CertificateForm, EICR_TabPages).EicR_Observations1.LabelControlStatus.Text = "SATISFACTORY"
                    CType(_CertificateForm, EICR_TabPages).EicR_Observations1.LabelControlStatus.Appearance.BackColor = Color.Lime
                    CType(_CertificateForm, EICR_TabPages).EicR_Observations1.LabelStatusNote.Visible = False
                ElseIf TypeOf _CertificateForm Is EICR_TabPages_26 Then
                    DirectCast(EicrObservationsControl, EICR_Observations_26).TabNavigationPage2.Caption = "Declaration - SATISFACTORY"
                    DirectCast(EicrObservationsControl, EICR_Observations_26).TabNavigationPage2.ImageOptions.Image = My.Resources.green_circle
                    CType(_CertificateForm, EICR_TabPages_26).EicR_Observations1.LabelControlStatus.Text = "SATISFACTORY"
                    CType(_CertificateForm, EICR_TabPages_26).EicR_Observations1.LabelControlStatus.Appearance.BackColor = Color.Lime
                    CType(_CertificateForm, EICR_TabPages_26).EicR_Observations1.LabelStatusNote.Visible = False
                End If
            Else
                If TypeOf _CertificateForm Is EICR_TabPages Then
                    DirectCast(EicrObservationsControl, EICR_Observations).TabNavigationPage2.Caption = "Declaration - UNSATISFACTORY"
                    DirectCast(EicrObservationsControl, EICR_Observations).TabNavigationPage2.ImageOptions.Image = My.Resources.red_circle
                    CType(_CertificateForm, EICR_TabPages).EicR_Observations1.LabelControlStatus.Text = "UNSATISFACTORY*"
                    CType(_CertificateForm, EICR_TabPages).EicR_Observations1.LabelControlStatus.Appearance.BackColor = Color.Red
                    CType(_CertificateForm, EICR_TabPages).EicR_Observations1.LabelStatusNote.Visible = True
                ElseIf TypeOf _CertificateForm Is EICR_TabPages_26 Then
                    DirectCast(EicrObservationsControl, EICR_Observations_26).TabNavigationPage2.Caption = "Declaration - UNSATISFACTORY"
                    DirectCast(EicrObservationsControl, EICR_Observations_26).TabNavigationPage2.ImageOptions.Image = My.Resources.red_circle
                    CType(_CertificateForm, EICR_TabPages_26).EicR_Observations1.LabelControlStatus.Text = "UNSATISFACTORY*"
                    CType(_CertificateForm, EICR_TabPages_26).EicR_Observations1.LabelControlStatus.Appearance.BackColor = Color.Red
                    CType(_CertificateForm, EICR_TabPages_26).EicR_Observations1.LabelStatusNote.Visible = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Outputs of RefreshCounts, read by the report builders after they call it.
    ''' </summary>
    Public Rectified_count As Integer
    Public C1 As Integer
    Public C2 As Integer
    Public C3 As Integer
    Public FI As Integer
    Public Rectified_txt As String
    Public Rectified_txt_c1c2 As String
    Public Rectified_txt_c3fi As String
    Public C1_txt As String
    Public C2_txt As String
    Public C3_txt As String
    Public FI_txt As String
    Public Status As Boolean = False

    ''' <summary>
    ''' Builds the observations report from the rows currently bound. The certificate is read
    ''' directly, so this needs certificate mode.
    ''' </summary>
    Public Function getReportEICR() As DevExpress.XtraReports.UI.XtraReport
        Dim dataset As New ObservationsDataSet
        Dim c As Integer = 0
        Dim c1t As Integer
        Dim c2t As Integer
        Dim c3t As Integer
        Dim fit As Integer
        Dim rt As Integer

        For Each obs As ElectricalOMCommon.DBObservation In Me.GridControl1.DataSource
            If obs IsNot Nothing Then
                Dim row As ObservationsDataSet.ObservationsRow = dataset.Observations.NewRow()
                row.ResultID = "1"
                row.Reference = obs.Reference
                row.Observation = obs.ObservationWithComment
                row.ItemNo = obs.ItemNo
                row.ClassificationCode = obs.ClassificationCode
                row.Rectified = obs.RectifiedResult
                ' Report totals leave out rectified items the same way RefreshCounts does. The
                ' code match here is case-sensitive, so only exact "C1", "C2", "C3" and "FI" are
                ' tallied.
                If IncludeRectified AndAlso obs.Rectified Then
                    rt += 1
                Else
                    If row.ClassificationCode = "C1" Then c1t += 1
                    If row.ClassificationCode = "C2" Then c2t += 1
                    If row.ClassificationCode = "C3" Then c3t += 1
                    If row.ClassificationCode = "FI" Then fit += 1
                End If
                ' Row colour is the code colour as an ARGB integer when UK colour coding is
                ' enabled, and white otherwise.
                If ElectricalOMCommon.GlobalData.ColorCodesUKForms Then
                    row.ObservationColor = ElectricalOMCommon.DBObservation.getCodeColor(obs.ClassificationCode).ToArgb
                Else
                    row.ObservationColor = Color.White.ToArgb
                End If

                dataset.Observations.AddObservationsRow(row)

                c += 1
            End If
        Next
        ' Runs after the loop so the summary row takes its tick marks and item lists from the same
        ' bound data.
        RefreshCounts()
        ' The summary row and every observation row share the ID value "1".
        Dim summaryRow As ObservationsDataSet.ResultsRow = dataset.Results.NewRow()
        summaryRow.ID = "1"
        summaryRow.Results1 = Me.Result1
        summaryRow.Results2 = Me.Result2
        summaryRow.Rectified = Me.Rectified_txt
        summaryRow.C1 = Me.C1_txt
        summaryRow.C2 = Me.C2_txt
        summaryRow.C3 = Me.C3_txt
        summaryRow.FI = Me.FI_txt
        dataset.Results.AddResultsRow(summaryRow)
        ' This needs certificate mode, since _certficate is read directly. Categories eicr_26
        ' and eicr_26_1 select ObservationsReport_26, and every other category uses
        ' ObservationsReport.
        If Me._certficate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.eicr_26 OrElse Me._certficate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.eicr_26_1 Then
            Dim rep_26 As New ObservationsReport_26()
            ' Code colours and the non-rectified totals are passed as report parameters, with
            ' white used when colour coding is off.
            If ElectricalOMCommon.GlobalData.ColorCodesUKForms Then
                rep_26.Parameters("C1Color").Value = ElectricalOMCommon.DBObservation.getCodeColor("C1").ToArgb
                rep_26.Parameters("C2Color").Value = ElectricalOMCommon.DBObservation.getCodeColor("C2").ToArgb
                rep_26.Parameters("C3Color").Value = ElectricalOMCommon.DBObservation.getCodeColor("C3").ToArgb
                rep_26.Parameters("FIColor").Value = ElectricalOMCommon.DBObservation.getCodeColor("FI").ToArgb
            Else
                rep_26.Parameters("C1Color").Value = Color.White.ToArgb
                rep_26.Parameters("C2Color").Value = Color.White.ToArgb
                rep_26.Parameters("C3Color").Value = Color.White.ToArgb
                rep_26.Parameters("FIColor").Value = Color.White.ToArgb
            End If
            rep_26.Parameters("C1T").Value = c1t
            rep_26.Parameters("C2T").Value = c2t
            rep_26.Parameters("C3T").Value = c3t
            rep_26.Parameters("FIT").Value = fit
            rep_26.Parameters("RT").Value = rt
            rep_26.Parameters("Rectified").Value = IncludeRectified

            rep_26.DataSource = dataset
            rep_26.CreateDocument()
            Return rep_26
        Else
            Dim rep As New ObservationsReport_26()
            If ElectricalOMCommon.GlobalData.ColorCodesUKForms Then
                rep.Parameters("C1Color").Value = ElectricalOMCommon.DBObservation.getCodeColor("C1").ToArgb
                rep.Parameters("C2Color").Value = ElectricalOMCommon.DBObservation.getCodeColor("C2").ToArgb
                rep.Parameters("C3Color").Value = ElectricalOMCommon.DBObservation.getCodeColor("C3").ToArgb
                rep.Parameters("FIColor").Value = ElectricalOMCommon.DBObservation.getCodeColor("FI").ToArgb
            Else
                rep.Parameters("C1Color").Value = Color.White.ToArgb
                rep.Parameters("C2Color").Value = Color.White.ToArgb
                rep.Parameters("C3Color").Value = Color.White.ToArgb
                rep.Parameters("FIColor").Value = Color.White.ToArgb
            End If
            rep.Parameters("C1T").Value = c1t
            rep.Parameters("C2T").Value = c2t
            rep.Parameters("C3T").Value = c3t
            rep.Parameters("FIT").Value = fit
            rep.Parameters("RT").Value = rt
            rep.Parameters("Rectified").Value = IncludeRectified

            rep.DataSource = dataset
            rep.CreateDocument()
            Return rep
        End If
    End Function

    ''' <summary>
    ''' Like getReportEICR, but it splits the observations into a C1/C2 dataset and a dataset for
    ''' everything else, each with its own summary. It returns Nothing unless the certificate
    ''' category is eicr_26 or eicr_26_1.
    ''' </summary>
    Public Function getReportEICR_26() As DevExpress.XtraReports.UI.XtraReport
        Dim dataset As New ObservationsDataSet
        Dim dataset_c3fi As New ObservationsDataSet
        Dim c As Integer = 0

        Dim c1t As Integer
        Dim c2t As Integer
        Dim c3t As Integer
        Dim fit As Integer
        Dim rtc1c2 As Integer
        Dim rt As Integer
        For Each obs As ElectricalOMCommon.DBObservation In Me.GridControl1.DataSource
            If obs IsNot Nothing Then
                Dim row As ObservationsDataSet.ObservationsRow
                ' Placement is case-sensitive: only exact "C1" or "C2" go into the first dataset,
                ' and every other code goes into dataset_c3fi.
                If obs.ClassificationCode = "C1" OrElse obs.ClassificationCode = "C2" Then
                    row = dataset.Observations.NewRow()
                Else
                    row = dataset_c3fi.Observations.NewRow()
                End If

                row.ResultID = "1"
                row.Reference = obs.Reference
                row.Observation = obs.ObservationWithComment
                row.ItemNo = obs.ItemNo
                row.ClassificationCode = obs.ClassificationCode
                row.Rectified = obs.RectifiedResult
                ' Rectified items are tallied separately, in rtc1c2 for C1/C2 and in rt for
                ' everything else. That split lower-cases the code before comparing.
                If IncludeRectified AndAlso obs.Rectified Then
                    If obs.ClassificationCode.ToLower = "c1" OrElse obs.ClassificationCode.ToLower = "c2" Then
                        rtc1c2 += 1
                    Else
                        rt += 1
                    End If
                Else
                    If row.ClassificationCode = "C1" Then c1t += 1
                    If row.ClassificationCode = "C2" Then c2t += 1
                    If row.ClassificationCode = "C3" Then c3t += 1
                    If row.ClassificationCode = "FI" Then fit += 1
                End If
                If ElectricalOMCommon.GlobalData.ColorCodesUKForms Then
                    row.ObservationColor = ElectricalOMCommon.DBObservation.getCodeColor(obs.ClassificationCode).ToArgb
                Else
                    row.ObservationColor = Color.White.ToArgb
                End If
                If obs.ClassificationCode.ToLower = "c1" OrElse obs.ClassificationCode.ToLower = "c2" Then
                    dataset.Observations.AddObservationsRow(row)
                Else
                    dataset_c3fi.Observations.AddObservationsRow(row)
                End If

                c += 1
            End If
        Next
        RefreshCounts()
        ' Summary rows differ in ID ("1" and "2") and in the rectified list each carries: C1/C2
        ' for the first, and C3/FI plus others for the second. Both share the code lists and the
        ' tick marks.
        Dim summaryRow As ObservationsDataSet.ResultsRow = dataset.Results.NewRow()
        summaryRow.ID = "1"
        summaryRow.Results1 = Me.Result1
        summaryRow.Results2 = Me.Result2
        summaryRow.Rectified = Me.Rectified_txt_c1c2
        summaryRow.C1 = Me.C1_txt
        summaryRow.C2 = Me.C2_txt
        summaryRow.C3 = Me.C3_txt
        summaryRow.FI = Me.FI_txt
        dataset.Results.AddResultsRow(summaryRow)

        Dim c3fiSummaryRow As ObservationsDataSet.ResultsRow = dataset_c3fi.Results.NewRow()
        c3fiSummaryRow.ID = "2"
        c3fiSummaryRow.Results1 = Me.Result1
        c3fiSummaryRow.Results2 = Me.Result2
        c3fiSummaryRow.Rectified = Me.Rectified_txt_c3fi
        c3fiSummaryRow.C1 = Me.C1_txt
        c3fiSummaryRow.C2 = Me.C2_txt
        c3fiSummaryRow.C3 = Me.C3_txt
        c3fiSummaryRow.FI = Me.FI_txt
        dataset_c3fi.Results.AddResultsRow(c3fiSummaryRow)

        If Me._certficate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.eicr_26 OrElse Me._certficate.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.eicr_26_1 Then
            Dim rep_26 As New ObservationsReport_26()
            If ElectricalOMCommon.GlobalData.ColorCodesUKForms Then
                rep_26.Parameters("C1Color").Value = ElectricalOMCommon.DBObservation.getCodeColor("C1").ToArgb
                rep_26.Parameters("C2Color").Value = ElectricalOMCommon.DBObservation.getCodeColor("C2").ToArgb
                rep_26.Parameters("C3Color").Value = ElectricalOMCommon.DBObservation.getCodeColor("C3").ToArgb
                rep_26.Parameters("FIColor").Value = ElectricalOMCommon.DBObservation.getCodeColor("FI").ToArgb
            Else
                rep_26.Parameters("C1Color").Value = Color.White.ToArgb
                rep_26.Parameters("C2Color").Value = Color.White.ToArgb
                rep_26.Parameters("C3Color").Value = Color.White.ToArgb
                rep_26.Parameters("FIColor").Value = Color.White.ToArgb
            End If
            rep_26.Parameters("C1T").Value = c1t
            rep_26.Parameters("C2T").Value = c2t
            rep_26.Parameters("C3T").Value = c3t
            rep_26.Parameters("FIT").Value = fit
            rep_26.Parameters("RTC1C2").Value = rtc1c2
            rep_26.Parameters("RT").Value = rt
            rep_26.Parameters("Rectified").Value = IncludeRectified

            ' Both datasets and the summary strings go to the report through its own setters, not
            ' through DataSource.
            rep_26.SetObservations(dataset, dataset_c3fi)
            rep_26.SetSummary(Me.Result1, Me.Result2, Me.C1_txt, Me.C2_txt, Me.C3_txt, Me.FI_txt, Me.Rectified_txt_c1c2, Me.Rectified_txt_c3fi)


            rep_26.CreateDocument()
            Return rep_26
        End If
        Return Nothing
    End Function

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' The menu opens only in certificate mode on an unlocked certificate. Move up and move
        ' down are always hidden here. The two circuit-assignment items show only when exactly one
        ' row is selected.
        e.Cancel = _certficate Is Nothing OrElse _certficate.IsLocked
        MoveUpToolStripMenuItem.Visible = False
        MoveDownToolStripMenuItem.Visible = False
        AssignToSelectedCircuitToolStripMenuItem.Visible = (GridView1.SelectedRowsCount = 1)
        RemoveCircuitAssignmentToolStripMenuItem.Visible = (GridView1.SelectedRowsCount = 1)
    End Sub

    ''' <summary>
    ''' Shared by assign and remove-assignment. Both need the main form's tree to have a final-load
    ''' or distribution-circuit node selected. Both also need a DB row in the certificate whose
    ''' element is that node.
    ''' </summary>
    Private Sub AssignToSelectedCircuitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AssignToSelectedCircuitToolStripMenuItem.Click, RemoveCircuitAssignmentToolStripMenuItem.Click
        If GridView1.FocusedRowHandle >= 0 Then
            Dim obs As ElectricalOMCommon.DBObservation = GridView1.GetFocusedRow
            If obs IsNot Nothing Then
                Dim mainForm As Object = _main
                If mainForm IsNot Nothing AndAlso mainForm.Treeview1 IsNot Nothing Then
                    Dim n As ElectricalOMCommon.Tree.TreeNode = mainForm.Treeview1.Selectednode
                    If n IsNot Nothing AndAlso (n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DBR_Level1 OrElse n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DBR_Level2) Then
                        ' The certificate comes from this control or, failing that, from the DB
                        ' row or DB test owner.
                        Dim c As ElectricalOMCommon.CertificateBase = _certficate
                        If c Is Nothing Then
                            If _dbrow IsNot Nothing Then
                                c = _dbrow.Certificate
                            ElseIf _dbtest IsNot Nothing Then
                                c = _dbtest.Certificate
                            End If
                        End If
                        If c IsNot Nothing Then
                            ' Only the remove command asks for confirmation. Cancelling leaves
                            ' everything unchanged.
                            If sender Is RemoveCircuitAssignmentToolStripMenuItem AndAlso MessageBox.Show("Please confirm!", "Remove Circuit Assignment", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then Exit Sub
                            For Each DBT As ElectricalOMCommon.DBTest In c.DBTests
                                For Each row As ElectricalOMCommon.DBRow In DBT.DBRows
                                    If row.element IsNot Nothing AndAlso row.element Is n Then
                                        Try
                                            ' The observation is detached from its current owner
                                            ' according to that owner's type. An inspected item
                                            ' also has its Observation link cleared. Exceptions
                                            ' during detaching are swallowed, and the observation
                                            ' is re-attached regardless.
                                            If TypeOf obs._Ref Is ElectricalOMCommon.DBRow Then
                                                DirectCast(obs._Ref, ElectricalOMCommon.DBRow).Observations.Remove(obs)
                                            ElseIf TypeOf obs._Ref Is ElectricalOMCommon.DBTest Then
                                                DirectCast(obs._Ref, ElectricalOMCommon.DBTest).Observations.Remove(obs)
                                            ElseIf TypeOf obs._Ref Is ElectricalOMCommon.InspectedItem Then
                                                DirectCast(obs._Ref, ElectricalOMCommon.InspectedItem).Observation = Nothing
                                                DirectCast(obs._Ref, ElectricalOMCommon.InspectedItem).Observations.Remove(obs)
                                            ElseIf TypeOf obs._Ref Is ElectricalOMCommon.CertificateBase Then
                                                DirectCast(obs._Ref, ElectricalOMCommon.CertificateBase).Observations.Remove(obs)
                                            End If

                                        Catch ex As Exception

                                        End Try
                                        ' Assign makes the matching DB row the owner.
                                        ' Remove-assignment moves the observation up to the
                                        ' certificate's own list.
                                        If sender Is AssignToSelectedCircuitToolStripMenuItem Then
                                            obs._Ref = row
                                            row.Observations.Add(obs)
                                        Else
                                            obs._Ref = c
                                            c.Observations.Add(obs)
                                        End If
                                        ' The grid is reloaded for whichever owner is set, then
                                        ' the handler returns. With no matching row the loops
                                        ' finish and the warning below is shown.
                                        If _certficate IsNot Nothing Then
                                            reload(CType(_certficate, ElectricalOMCommon.ElectricalInstallationConditionReport))
                                        ElseIf _dbrow IsNot Nothing Then
                                            reload(_dbrow)
                                        ElseIf _dbtest IsNot Nothing Then
                                            reload(_dbtest)
                                        End If
                                        Exit Sub
                                    End If
                                Next
                            Next
                        End If
                        MessageBox.Show("Cannot assign the circuit! Please make sure to refresh the DBs in the DB schedules to fix the references and try again.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        MessageBox.Show("Please select a final load or a distribution circuit first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            End If
        End If

    End Sub

End Class
