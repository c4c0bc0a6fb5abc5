' Shows limitations in a DevExpress grid for one owner: a circuit row, a board test or a
' certificate. An init overload stores the owner in its matching field, sets up the columns and
' calls the matching reload, which collects limitations from the owner and its children into a new
' binding list. Add, Clear and Remove change the owner's lists, then call the parameterless
' reload, which rebuilds the grid and keeps the focused row. On an installation condition report
' form, clicking the reference column moves that form to the tab and row where the limitation came
' from.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraSpellChecker
Imports ElectricalOMCommon

Public Class LimitationsGrid
    ''' <summary>
    ''' Only one of these three owner fields is expected to be set, but the properties and Add check
    ''' them in different orders, so which one wins depends on the member called if several are set.
    ''' </summary>
    Public _dbrow As DBRow
    Public _dbtest As DBTest
    Public _certficate As CertificateBase
    Public _CertificateForm As Control
    Public _main As Object
    ''' <summary>
    ''' The last editor instance that was spell-checked, so the check runs once per editor and not
    ''' on every ShownEditor event.
    ''' </summary>
    Dim checkedEditor As BaseEdit

    ''' <summary>
    ''' Spell-checks an in-cell editor when it opens. If the grid shows the same editor instance
    ''' again, the check is skipped; a new editor instance is checked once and then remembered.
    ''' </summary>
    Private Sub gridView1_ShownEditor(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.ShownEditor
        If DisableSpellCheck = True Then Return
        Dim editor As BaseEdit = TryCast(GridView1.ActiveEditor, BaseEdit)
        If editor IsNot Nothing AndAlso General.SpellChecker1.CanCheck(GridView1.ActiveEditor) Then
            General.SpellChecker1.SetShowSpellCheckMenu(GridView1.ActiveEditor, True)
            If Not Object.ReferenceEquals(checkedEditor, GridView1.ActiveEditor) Then
                General.SpellChecker1.Check(editor)
                checkedEditor = GridView1.ActiveEditor
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the owner passed to the parameterless reload, checking the row first, then the test,
    ''' then the certificate.
    ''' </summary>
    Public ReadOnly Property _Reference As Object
        Get
            If _dbrow IsNot Nothing Then
                Return _dbrow
            ElseIf _dbtest IsNot Nothing Then
                Return _dbtest
            ElseIf _certficate IsNot Nothing Then
                Return _certficate
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Checks the test before the row, unlike _Reference. Gives only the owner's own list, not the
    ''' limitations reload gathers from inspected items or child rows, and returns Nothing when no
    ''' owner is set.
    ''' </summary>
    Public ReadOnly Property LimitationsList As List(Of Limitation)
        Get
            If _dbtest IsNot Nothing Then
                Return _dbtest.Limitations
            ElseIf _dbrow IsNot Nothing Then
                Return _dbrow.Limitations
            ElseIf _certficate IsNot Nothing Then
                Return _certficate.Limitations
            End If
        End Get
    End Property

    ''' <summary>
    ''' Sets the row owner, turns off wrapping-hostile column features (filter, sort, move, resize,
    ''' summary menu) and fills the grid with the row's own limitations.
    ''' </summary>
    Public Sub init(dbr As DBRow)
        _dbrow = dbr
        IsCertificateLimitations = False
        For Each c As GridColumn In GridView1.Columns
            c.AppearanceCell.TextOptions.WordWrap = WordWrap.Wrap
            c.AllowSummaryMenu = False
            c.OptionsFilter.AllowFilter = False
            c.OptionsColumn.AllowIncrementalSearch = False
            c.OptionsColumn.AllowMove = False
            c.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
            c.OptionsColumn.AllowSize = False
        Next
        reload(dbr)
    End Sub
    Public IsCertificateLimitations As Boolean
    ''' <summary>
    ''' A Nothing test is ignored, leaving fields and grid unchanged.
    ''' </summary>
    Public Sub init(dbTest As DBTest)
        If dbTest IsNot Nothing Then
            IsCertificateLimitations = False
            _dbtest = dbTest
            For Each c As GridColumn In GridView1.Columns
                c.AppearanceCell.TextOptions.WordWrap = WordWrap.Wrap
                c.AllowSummaryMenu = False
                c.OptionsFilter.AllowFilter = False
                c.OptionsColumn.AllowIncrementalSearch = False
                c.OptionsColumn.AllowMove = False
                c.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                c.OptionsColumn.AllowSize = False
            Next
            reload(dbTest)
        End If

    End Sub
    ''' <summary>
    ''' Builds the list in a fixed order: inspected-item limitations (unless the test excludes all
    ''' inspection), then the test's own, then each circuit row's. For example, 2 item limitations,
    ''' 1 own and rows holding 3 give 6 grid rows in that order.
    ''' </summary>
    Public Sub reload(dbTest As DBTest)

        ' Detaching first makes the grid drop its old binding before the new list is assigned.
        GridControl1.DataSource = Nothing
        Dim l As New List(Of Limitation)
        If dbTest.InspectrionItems IsNot Nothing AndAlso dbTest.InspectionExcludeAll = False Then



            For Each i As InspectedItem In dbTest.InspectrionItems
                If i.Limitation IsNot Nothing Then
                    l.Add(i.Limitation)
                End If
            Next


        End If
        l.AddRange(dbTest.Limitations)
        For Each dbr As DBRow In dbTest.DBRows
            l.AddRange(dbr.Limitations)
        Next
        ' The binding list wraps a new array, so adding or deleting grid rows does not change the
        ' owners' lists; only the Limitation objects themselves are shared.
        GridControl1.DataSource = New BindingList(Of Limitation)(l.ToArray)
        GridControl1.RefreshDataSource()

    End Sub
    ''' <summary>
    ''' Shows just the row's own limitations; a row has no inspected items or children to collect.
    ''' </summary>
    Sub reload(dbrow As DBRow)


        GridControl1.DataSource = Nothing
        GridControl1.DataSource = New BindingList(Of Limitation)(dbrow.Limitations.ToArray)
        GridControl1.RefreshDataSource()
    End Sub
    Private Sub GridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        If e.Column.VisibleIndex = 0 Then
            CType(e.Cell, GridCellInfo).CellButtonRect = Rectangle.Empty
        End If
    End Sub


    ''' <summary>
    ''' Marks the grid as certificate-level and keeps the form, which RowCellClick needs to
    ''' navigate.
    ''' </summary>
    Public Sub init(cert As ElectricalInstallationConditionReport, eicr_form As Control)

        If cert IsNot Nothing Then
            _certficate = cert
            _CertificateForm = eicr_form
            IsCertificateLimitations = True
            For Each c As GridColumn In GridView1.Columns
                c.AppearanceCell.TextOptions.WordWrap = WordWrap.Wrap
                c.AllowSummaryMenu = False
                c.OptionsFilter.AllowFilter = False
                c.OptionsColumn.AllowIncrementalSearch = False
                c.OptionsColumn.AllowMove = False
                c.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                c.OptionsColumn.AllowSize = False
            Next
            reload(cert)
        End If

    End Sub
    ''' <summary>
    ''' Reads the stored certificate field for its own and inspection limitations but the argument
    ''' for board tests, so init must set the field before calling this.
    ''' </summary>
    Public Sub reload(cert As CertificateBase)


        GridControl1.DataSource = Nothing
        Dim l As New List(Of Limitation)

        l.AddRange(_certficate.Limitations)
        If TypeOf _certficate Is ElectricalInstallationConditionReport Then
            Dim eicr As ElectricalInstallationConditionReport = _certficate

            If eicr.InspectionExcludeAll = False Then
                For Each i As InspectedItem In eicr.InspectrionItems
                    If i.Limitation IsNot Nothing Then
                        l.Add(i.Limitation)
                    End If
                Next
            End If
        End If

        ' Each board test adds its limitations in the same order reload(DBTest) uses, after all
        ' certificate-level entries.
        For Each dbt In cert.getDBTests()

            If dbt.InspectrionItems IsNot Nothing AndAlso dbt.InspectionExcludeAll = False Then


                For Each i As InspectedItem In dbt.InspectrionItems
                    If i.Limitation IsNot Nothing Then
                        l.Add(i.Limitation)
                    End If
                Next


            End If
            l.AddRange(dbt.Limitations)

            For Each dbr As DBRow In dbt.DBRows
                l.AddRange(dbr.Limitations)
            Next
        Next

        GridControl1.DataSource = New BindingList(Of Limitation)(l.ToArray)
        GridControl1.RefreshDataSource()

    End Sub
    ''' <summary>
    ''' _Reference is typed Object, so this call is bound late to the overload matching the owner's
    ''' runtime type. The focused row handle is restored by position, so if an entry was inserted
    ''' before it, focus lands on a different limitation.
    ''' </summary>
    Public Sub reload()
        If _Reference IsNot Nothing Then


            Dim r As Integer = GridView1.FocusedRowHandle
            reload(_Reference)
            GridView1.FocusedRowHandle = r
        End If

    End Sub
    ''' <summary>
    ''' Empties only the owner's own list; limitations that come from inspected items or child rows
    ''' still appear after the reload.
    ''' </summary>
    Public Sub Clear()

        If _dbrow IsNot Nothing Then
            _dbrow.Limitations.Clear()
        ElseIf _dbtest IsNot Nothing Then
            _dbtest.Limitations.Clear()
        ElseIf _certficate IsNot Nothing Then
            _certficate.Limitations.Clear()
        End If
        reload()

    End Sub
    ''' <summary>
    ''' New entries default to the "Agreed" type and point back to their owner. The certificate is
    ''' checked first, so on a certificate grid the new limitation goes to the certificate even if
    ''' other fields are set.
    ''' </summary>
    Public Sub Add()

        If _certficate IsNot Nothing Then
            Dim dbo As New Limitation
            dbo._Ref = _certficate
            dbo.Type = "Agreed"
            _certficate.Limitations.Add(dbo)

        ElseIf _dbrow IsNot Nothing Then
            Dim dbo As New Limitation
            dbo._Ref = _dbrow
            dbo.Type = "Agreed"
            _dbrow.Limitations.Add(dbo)

        ElseIf _dbtest IsNot Nothing Then

            Dim dbo As New Limitation
            dbo._Ref = _dbtest
            dbo.Type = "Agreed"
            _dbtest.Limitations.Add(dbo)

        End If
        reload()
    End Sub
    ''' <summary>
    ''' A negative index means no data row is focused, so nothing is removed. The limitation's own
    ''' Remove is called, not a removal from the grid's list, and the reload then rebuilds from the
    ''' owners.
    ''' </summary>
    Public Sub Remove()
        If GridView1.GetFocusedDataSourceRowIndex >= 0 Then

            CType(GridView1.DataSource(GridView1.GetFocusedDataSourceRowIndex), Limitation).Remove()

            reload()
        End If

    End Sub

    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Add()
    End Sub

    ''' <summary>
    ''' Any answer except Cancel goes ahead with the removal.
    ''' </summary>
    Private Sub RemoveToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If MessageBox.Show("Continue remove item?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.Cancel Then
            Remove()
        End If
    End Sub

    ''' <summary>
    ''' Uses the limitation's _Ref to choose a target. A board test selects that board; a circuit
    ''' row or circuit reference selects its owning board and focuses the row at its index in that
    ''' board's rows. An inspected item goes to the inspection schedule when it belongs to the
    ''' certificate, or to its board when it belongs to a test.
    ''' </summary>
    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        If e.Column Is Referece Then


            ' Any exception during navigation is caught and dropped, so a click never raises an
            ' error to the user.
            Try
                If TypeOf _CertificateForm Is EICR_TabPages Then
                    Dim eicrPages As EICR_TabPages = _CertificateForm
                    ' The row handle is converted to a data-source index because the grid's handle
                    ' order need not match the list order.
                    Dim limitEncla = CType(GridControl1.DataSource(GridView1.GetDataSourceRowIndex(e.RowHandle)), Limitation)
                    If TypeOf limitEncla._Ref Is DBTest Then
                        eicrPages.DB_TestResults1.ComboboxDBs.SelectedItem = limitEncla._Ref
                        eicrPages.TabPane1.SelectedPage = eicrPages.TabNavigationPageDBs
                    ElseIf TypeOf limitEncla._Ref Is DBRow Then
                        eicrPages.DB_TestResults1.ComboboxDBs.SelectedItem = CType(limitEncla._Ref, DBRow).Owner
                        eicrPages.DB_TestResults1.BandedGridView1.FocusedRowHandle = CType(limitEncla._Ref, DBRow).Owner.DBRows.IndexOf(CType(limitEncla._Ref, DBRow))

                        eicrPages.TabPane1.SelectedPage = eicrPages.TabNavigationPageDBs
                    ElseIf TypeOf limitEncla._Ref Is LimitationCircuitReference Then
                        eicrPages.DB_TestResults1.ComboboxDBs.SelectedItem = CType(limitEncla._Ref, LimitationCircuitReference).DBrow.Owner
                        eicrPages.DB_TestResults1.BandedGridView1.FocusedRowHandle = CType(limitEncla._Ref, LimitationCircuitReference).DBrow.Owner.DBRows.IndexOf(CType(limitEncla._Ref, LimitationCircuitReference).DBrow)

                        eicrPages.TabPane1.SelectedPage = eicrPages.TabNavigationPageDBs

                    ElseIf TypeOf limitEncla._Ref Is InspectedItem Then
                        If TypeOf CType(limitEncla._Ref, InspectedItem)._Ref Is CertificateBase Then
                            eicrPages.ScheduleOfInspectionItemsCondition1.GridView1.FocusedRowHandle = eicrPages.ScheduleOfInspectionItemsCondition1.GridControl1.DataSource.IndexOf(limitEncla._Ref)
                            eicrPages.TabPane1.SelectedPage = eicrPages.TabNavigationInspection
                        ElseIf TypeOf CType(limitEncla._Ref, InspectedItem)._Ref Is DBTest Then
                            eicrPages.DB_TestResults1.ComboboxDBs.SelectedItem = CType(limitEncla._Ref, InspectedItem)._Ref
                            eicrPages.TabPane1.SelectedPage = eicrPages.TabNavigationPageDBs

                        End If


                    End If
                End If
            Catch ex As Exception

            End Try


        End If

    End Sub

    Public Function getReportEICR()

    End Function
End Class
