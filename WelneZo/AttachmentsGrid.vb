' Shows image attachments in a DevExpress grid, either for one DBObservation or for a whole
' certificate, where it gathers attachments from the certificate and everything inside it. One of
' the two init overloads must run first: it sets the column options and stores the owner that
' Reference and AttachemntList then return. Every change (add, remove, clear, replace, rotate,
' view) works on the owners' Attachments lists or on the Attachment itself, then calls reload,
' which rebuilds the grid's data source from scratch. Clicking a reference cell moves the
' certificate form to the place an attachment came from.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Events
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraSpellChecker
Imports ElectricalOMCommon


Public Class AttachmentsGrid
    ''' <summary>
    ''' Owner in observation mode; Reference, AttachemntList and Clear check it before _certficate,
    ''' so it wins if both are set.
    ''' </summary>
    Public _observation As DBObservation
    Public _certficate As CertificateBase
    ''' <summary>
    ''' Host form, used only when it is an EICR_TabPages, to navigate from the reference column.
    ''' </summary>
    Public _CertificateForm As Control
    Public _dbtest As DBTest
    ''' <summary>
    ''' Read on every image popup to enable or disable the Change menu item.
    ''' </summary>
    Public Locked As Boolean
    ''' <summary>
    ''' Last editor that was spell-checked, used with the cell below to skip checking the same cell again.
    ''' </summary>
    Private checkedEditor As BaseEdit
    Private checkedRowHandle As Integer
    Private checkedColumn As GridColumn
    ''' <summary>
    ''' Set False by the observation init and True by the certificate init.
    ''' </summary>
    Public IsCertificateObservations As Boolean

    Private Sub gridView1_ShownEditor(sender As Object, e As EventArgs) Handles GridView1.ShownEditor
        If (UKForms.DisableSpellCheck = False) Then
            Dim edit As BaseEdit = GridView1.ActiveEditor
            If edit IsNot Nothing AndAlso General.SpellChecker1.CanCheck(GridView1.ActiveEditor) Then
                General.SpellChecker1.SetShowSpellCheckMenu(GridView1.ActiveEditor, True)

                ' The check runs only when the active editor object or its cell differs from the
                ' last one checked. Reopening the same cell skips it.
                If Not (Object.ReferenceEquals(checkedEditor, GridView1.ActiveEditor) AndAlso checkedRowHandle = GridView1.FocusedRowHandle AndAlso checkedColumn Is GridView1.FocusedColumn) Then
                    General.SpellChecker1.Check(edit)
                    checkedEditor = GridView1.ActiveEditor
                    checkedRowHandle = GridView1.FocusedRowHandle
                    checkedColumn = GridView1.FocusedColumn
                    ' performance: spell check only once for each cell.
                End If
            End If

        End If
    End Sub

    Private Sub GridView1_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        If e.Column.VisibleIndex = 0 Then
            ' Empties the cell button rectangle for whichever column is currently leftmost,
            ' checked per drawn cell, so moving columns moves the effect.
            CType(e.Cell, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridCellInfo).CellButtonRect = Rectangle.Empty
        End If
    End Sub

    ''' <summary>
    ''' Returns the owner as Object, so the parameterless reload can pass it on and let VB pick the
    ''' matching reload overload at run time.
    ''' </summary>
    Public ReadOnly Property Reference() As Object
        Get
            If Not _observation Is Nothing Then
                Return _observation
            ElseIf Not _certficate Is Nothing Then
                Return _certficate
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns only the owner's own list; in certificate mode the grid also shows attachments of
    ''' nested observations, which are not in this list.
    ''' </summary>
    Public ReadOnly Property AttachemntList() As List(Of Attachment)
        Get
            If Not _observation Is Nothing Then
                Return _observation.Attachments
            ElseIf Not _certficate Is Nothing Then
                Return _certficate.Attachments
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Sub init(dbr As DBObservation)
        _observation = dbr
        IsCertificateObservations = False
        ' Locks wrapping, summaries, filtering, incremental search, moving, sorting and sizing on
        ' every column; the certificate init repeats the same settings.
        For Each col As GridColumn In GridView1.Columns
            col.AppearanceCell.TextOptions.WordWrap = WordWrap.NoWrap
            col.AllowSummaryMenu = False
            col.OptionsFilter.AllowFilter = False
            col.OptionsColumn.AllowIncrementalSearch = False
            col.OptionsColumn.AllowMove = False
            col.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
            col.OptionsColumn.AllowSize = False
        Next
        reload(dbr)
    End Sub

    Public Sub reload(dbrow As DBObservation)

        ' A missing list is replaced with an empty one on the observation itself, so later Add and
        ' Clear calls can use it directly.
        If (dbrow.Attachments Is Nothing) Then
            dbrow.SetAttachments(New List(Of Attachment))
        End If
        ' Clearing the source first makes the grid drop its old binding before the new list is
        ' attached.
        GridControl1.DataSource = Nothing
        ' The grid binds to a new BindingList over a copied array, so adding or removing rows in
        ' the grid does not change the observation's list; changes must go through the owner and
        ' then reload.
        GridControl1.DataSource = New BindingList(Of Attachment)(CType(dbrow.Attachments.ToArray, IList(Of Attachment)))
        GridControl1.RefreshDataSource()
    End Sub


    ''' <summary>
    ''' A Nothing certificate is ignored, leaving all fields and the grid unchanged.
    ''' </summary>
    Public Sub init(cert As CertificateBase, eicr_form As Control)
        If Not cert Is Nothing Then
            _certficate = cert
            _CertificateForm = eicr_form
            IsCertificateObservations = True
            For Each col As GridColumn In GridView1.Columns
                col.AppearanceCell.TextOptions.WordWrap = WordWrap.NoWrap
                col.AllowSummaryMenu = False
                col.OptionsFilter.AllowFilter = False
                col.OptionsColumn.AllowIncrementalSearch = False
                col.OptionsColumn.AllowMove = False
                col.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
                col.OptionsColumn.AllowSize = False
            Next
            reload(cert)
        End If
    End Sub

    Public Sub reload(cert As CertificateBase)
        GridControl1.DataSource = Nothing
        ' Builds one flat list in a fixed order: the certificate's own attachments, then inspected
        ' items (condition reports only), certificate observations, test observations, and
        ' observations on each test row.
        Dim list As New List(Of Attachment)
        ' The own list is read from the stored _certficate field; the cert argument is used only
        ' for getDBTests below.
        If (_certficate.Attachments Is Nothing) Then
            _certficate.Attachments = New List(Of Attachment)
        End If
        list.AddRange(_certficate.Attachments)
        If TypeOf (_certficate) Is ElectricalInstallationConditionReport Then
            With CType(_certficate, ElectricalInstallationConditionReport)
                For Each di As InspectedItem In .InspectrionItems
                    ' Items with no observation or with a zero AttachmentsCount add nothing.
                    If Not (di.Observation Is Nothing) AndAlso di.Observation.AttachmentsCount > 0 Then
                        list.AddRange(di.Observation.Attachments.ToArray)
                    End If
                Next
            End With
        End If
        If Not _certficate.Observations Is Nothing AndAlso _certficate.ObservationsCount > 0 Then
            For Each db As DBObservation In _certficate.Observations
                If Not db.Attachments Is Nothing AndAlso db.AttachmentsCount > 0 Then
                    list.AddRange(db.Attachments.ToArray)
                End If
            Next
        End If
        ' For each test, attachments of test-level observations are added before those of its
        ' rows, so a test with two observations and three rows shows the observation attachments
        ' first.
        For Each testItem As DBTest In cert.getDBTests()
            If testItem.ObservationsCount > 0 Then
                For Each db As DBObservation In testItem.Observations
                    If Not db.Attachments Is Nothing AndAlso db.AttachmentsCount > 0 Then
                        list.AddRange(db.Attachments.ToArray)
                    End If
                Next
            End If
            For Each row As DBRow In testItem.DBRows
                For Each db As DBObservation In row.Observations
                    If Not db.Attachments Is Nothing AndAlso db.AttachmentsCount > 0 Then
                        list.AddRange(db.Attachments.ToArray)
                    End If
                Next
            Next
        Next
        ' As in the observation overload, the grid gets a copy, so membership changes go through
        ' the owners' Attachments lists.
        GridControl1.DataSource = New BindingList(Of Attachment)(CType(list.ToArray, IList(Of Attachment)))
        GridControl1.RefreshDataSource()
    End Sub

    Public Sub reload()
        ' Does nothing before init. The focused row handle is saved and restored so the same
        ' position stays selected after the rebuild; if the list got shorter, the grid decides
        ' where focus lands.
        If Not Reference Is Nothing Then
            Dim focus As Integer = GridView1.FocusedRowHandle
            Me.reload(Reference)
            GridView1.FocusedRowHandle = focus
        End If
    End Sub
    ''' <summary>
    ''' Clears only the owner's own list; in certificate mode, attachments of nested observations
    ''' stay and reappear after the reload.
    ''' </summary>
    Public Sub Clear()
        If Not _observation Is Nothing Then
            _observation.Attachments.Clear()
        ElseIf Not _certficate Is Nothing Then
            _certficate.Attachments.Clear()
        End If
        reload()
    End Sub
    ''' <summary>
    ''' Opens a file picker for common image types; cancelling does nothing.
    ''' </summary>
    Public Sub Add()
        Dim myOpenFileDialog As New OpenFileDialog
        myOpenFileDialog.Filter = "Image Files (*.bmp;*.jpg;*.jpeg;*.gif;*.png)|*.bmp;*.jpg;*.jpeg;*.gif;*.png"
        If (myOpenFileDialog.ShowDialog() = DialogResult.OK) Then
            ' If the image fails to load, a message is shown, nothing is added and the grid
            ' is not reloaded.
            Try
                ' The certificate is checked first here, so with both owners set a new attachment
                ' goes to the certificate.
                If Not _certficate Is Nothing Then
                    ' Each new attachment is included by default and its _Ref points back to its
                    ' owner, which Remove needs to find the list to delete from.
                    Dim att As New Attachment
                    att.Include = True
                    att._Ref = _certficate
                    att.asq = Functions.ImageToString(myOpenFileDialog.FileName)
                    _certficate.Attachments.Add(att)
                ElseIf Not _observation Is Nothing Then
                    Dim att As New Attachment
                    att.Include = True
                    att.asq = Functions.ImageToString(myOpenFileDialog.FileName)
                    att._Ref = _observation
                    _observation.Attachments.Add(att)
                End If

                reload()
            Catch failed As Exception
                MessageBox.Show("The selected file could not be loaded as an image." & Environment.NewLine & failed.Message, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End Try
        End If
    End Sub

    Public Sub Remove()
        ' A negative index means no data row has focus, so nothing is removed and no reload runs.
        If GridView1.GetFocusedDataSourceRowIndex >= 0 Then
            Try
                ' The row index is a data-source index, so it picks the right attachment even when
                ' the view order differs.
                Dim o As Attachment = GridView1.DataSource(GridView1.GetFocusedDataSourceRowIndex)
                ' Removes the attachment from the list of whatever object owns it, which in
                ' certificate mode may be a nested observation rather than the certificate; any
                ' exception here is ignored and the grid is still reloaded.
                o._Ref.Attachments.Remove(o)
            Catch failed As Exception

            End Try
            reload()
        End If
    End Sub

    Private Sub AddToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Add()
    End Sub

    Private Sub RemoveToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Cancel leaves everything unchanged; only OK continues to Remove.
        If (MessageBox.Show("Continue remove item?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel) Then
            Exit Sub
        End If
        Remove()
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As RowCellClickEventArgs) Handles GridView1.RowCellClick
        ' Clicking the reference cell jumps to the attachment's source, and only when the host is
        ' an EICR_TabPages; any exception during navigation is ignored.
        If e.Column Is Referece Then
            Try
                If TypeOf (_CertificateForm) Is EICR_TabPages Then
                    With CType(_CertificateForm, EICR_TabPages)
                        Dim item As Attachment = GridControl1.DataSource(GridView1.GetDataSourceRowIndex(e.RowHandle))
                        If TypeOf (item.getRealRef()) Is DBTest Then
                            .DB_TestResults1.ComboboxDBs.SelectedItem = item._Ref
                            .TabPane1.SelectedPage = .TabNavigationPageDBs
                        ElseIf TypeOf (item._Ref) Is DBRow Then
                            ' For a row, its owning test is selected in the combo, then the row is
                            ' focused at its position in the owner's DBRows list.
                            .DB_TestResults1.ComboboxDBs.SelectedItem = CType(item._Ref, DBRow).Owner
                            .DB_TestResults1.BandedGridView1.FocusedRowHandle = CType(item._Ref, DBRow).Owner.DBRows.IndexOf(CType(item._Ref, DBRow))
                            .TabPane1.SelectedPage = .TabNavigationPageDBs
                        ElseIf TypeOf (item._Ref) Is InspectedItem Then
                            ' The inspected item is found by its index in the inspection grid's
                            ' data source and that row is focused.
                            .ScheduleOfInspectionItemsCondition1.GridView1.FocusedRowHandle = .ScheduleOfInspectionItemsCondition1.GridControl1.DataSource.IndexOf(item._Ref)
                            .TabPane1.SelectedPage = .TabNavigationInspection
                        ElseIf TypeOf (item._Ref) Is DBObservation Then
                            ' For an observation, navigation follows the observation's own _Ref
                            ' one level further, using the same test, row and inspected-item
                            ' cases.
                            Dim dbo As DBObservation = item._Ref
                            If TypeOf (dbo._Ref) Is DBTest Then
                                .DB_TestResults1.ComboboxDBs.SelectedItem = dbo._Ref
                                .TabPane1.SelectedPage = .TabNavigationPageDBs
                            ElseIf TypeOf (dbo._Ref) Is DBRow Then
                                .DB_TestResults1.ComboboxDBs.SelectedItem = CType(dbo._Ref, DBRow).Owner
                                .DB_TestResults1.BandedGridView1.FocusedRowHandle = CType(dbo._Ref, DBRow).Owner.DBRows.IndexOf(CType(dbo._Ref, DBRow))
                                .TabPane1.SelectedPage = .TabNavigationPageDBs
                            ElseIf TypeOf (dbo._Ref) Is InspectedItem Then
                                .ScheduleOfInspectionItemsCondition1.GridView1.FocusedRowHandle = .ScheduleOfInspectionItemsCondition1.GridControl1.DataSource.IndexOf(dbo._Ref)
                                .TabPane1.SelectedPage = .TabNavigationInspection
                            End If
                        End If
                    End With
                End If
            Catch ex As Exception

            End Try
        ElseIf e.Column Is AttachmentColumn Then
            Dim item As Attachment = GridControl1.DataSource(GridView1.GetDataSourceRowIndex(e.RowHandle))
            ' An attachment with no image opens a file picker, and the chosen file is stored in
            ' asq; the grid is not reloaded in this case.
            If item.Image Is Nothing Then
                Dim myOpenFileDialog As New OpenFileDialog
                myOpenFileDialog.Filter = "Image Files (*.bmp;*.jpg;*.jpeg;*.gif;*.png)|*.bmp;*.jpg;*.jpeg;*.gif;*.png|All files (*.*)|*.*"
                If (myOpenFileDialog.ShowDialog() = DialogResult.OK) Then
                    item.asq = Functions.ImageToString(myOpenFileDialog.FileName)
                End If
            Else
                ' An existing image opens in a modal PictureEdit dialog bound to the same
                ' attachment; the grid reloads after the dialog closes to show any edits.
                Dim att As New PictureEdit
                att.att = GridControl1.DataSource(GridView1.GetDataSourceRowIndex(e.RowHandle))
                att.PictureEdit1.Image = item.Image
                att.ShowDialog()
                reload()
                att.Dispose()
            End If
        End If
    End Sub
    Function getReport() As AttachmentsXtraReport

    End Function

    Private view As DXMenuItem
    Private change As DXMenuItem

    Private Sub RepositoryItemPictureEdit2_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles RepositoryItemPictureEdit2.PopupMenuShowing
        ' This runs only on the first popup. Afterwards view stays set and the block is skipped;
        ' the Enabled state of Change is refreshed from Locked on every popup.
        If view Is Nothing Then
            view = New DXMenuItem("View", Sub() view_click())
            view.BeginGroup = True

            e.PopupMenu.Items.Add(view)
            Dim c As New DXMenuItem("Change", AddressOf Change_click)
            c.BeginGroup = True
            change = c
            e.PopupMenu.Items.Add(c)
            For Each i As DXMenuItem In e.PopupMenu.Items
                ' Built-in items are matched by their caption text, so they are hidden only while
                ' these captions match exactly.
                If i.Caption = "Delete" Or i.Caption = "Cut" Or i.Caption = "Copy" Or i.Caption = "Paste" Or i.Caption = "Load" Then
                    i.Visible = False
                End If
            Next
        End If
        change.Enabled = Not Locked
    End Sub

    Sub Change_click(sender As Object, e As EventArgs)
        ' Replaces the focused row's image with a chosen file, written through the late-bound data
        ' source item's Attachment member.
        If GridView1.FocusedRowHandle >= 0 Then
            Dim myOpenFileDialog As New OpenFileDialog
            myOpenFileDialog.Filter = "Image Files (*.bmp;*.jpg;*.jpeg;*.gif;*.png)|*.bmp;*.jpg;*.jpeg;*.gif;*.png|All files (*.*)|*.*"

            If (myOpenFileDialog.ShowDialog() = DialogResult.OK) Then
                GridControl1.DataSource(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle)).Attachment = Functions.ImageToString(myOpenFileDialog.FileName)
                reload()
            End If
        End If
    End Sub

    Sub view_click()
        If GridView1.FocusedRowHandle >= 0 Then
            ' Opens the same modal viewer as an image-cell click, for the focused row, then
            ' reloads.
            Dim att As Attachment = GridControl1.DataSource(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))

            Dim pictureEditForm As New PictureEdit
            pictureEditForm.att = att
            pictureEditForm.PictureEdit1.Image = att.Image
            pictureEditForm.ShowDialog()
            reload()
        End If
    End Sub


    ''' <summary>
    ''' Copies the focused image into a new Bitmap and rotates it 90 degrees clockwise, so an
    ''' 800×600 image becomes 600×800; the new bitmap is assigned to the attachment and the grid
    ''' reloads.
    ''' </summary>
    Sub Rotate()
        If GridView1.FocusedRowHandle >= 0 Then
            Dim att As Attachment = GridControl1.DataSource(GridView1.GetDataSourceRowIndex(GridView1.FocusedRowHandle))
            Dim bmp As New Bitmap(att.Image)
            bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
            att.Image = bmp
            reload()
        End If
    End Sub

End Class
