' A wizard dialog that takes a list of reports and gathers, page by page, which reports to export
' as PDF, which parts of the pages each one gets, and the output folder. Init fills the report
' list and sets up the pages grid. Moving between pages copies the list's ticks into the items,
' rebuilds the grid and refreshes the example and summary texts. Next checks each page before
' moving on. Finishing puts a fresh copy of the choices into Options and closes with OK. The
' _updating flag is shared by every handler, so that changes made by code are not treated as user
' edits.
Imports System.ComponentModel
Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraWizard

Public Class ReportPdfExportWizard

    ''' <summary>
    ''' What was chosen in the wizard: kind, name, the parts of the pages
    ''' the user wants and the file name that was given to the report
    ''' </summary>
    Friend Options As New ReportPdfExportOptions

    ''' <summary>
    ''' The reports with the parts of their pages
    ''' </summary>
    Private _items As New List(Of ReportPdfExportItem)

    ''' <summary>
    ''' The chosen reports, as shown in the grid
    ''' </summary>
    Private _rows As New List(Of ReportPdfExportItem)

    ''' <summary>
    ''' When the project has no front or last pages, that choice is forced off everywhere: in the
    ''' grid, in the "for all" ticks and in Chosen. This holds whatever the item itself holds.
    ''' </summary>
    Private _hasFront As Boolean
    Private _hasLast As Boolean
    ''' <summary>
    ''' True while code itself writes grid cells or tick states. The change handlers then return at
    ''' once instead of writing back or cascading. It is always reset in a Finally, so an exception
    ''' cannot leave the handlers muted.
    ''' </summary>
    Private _updating As Boolean

    ''' <summary>
    ''' The reports, the folder and if each report is in its own folder:
    ''' all known from the start
    ''' </summary>
    Friend Sub Init(ByVal items As List(Of ReportPdfExportItem),
                    ByVal folder As String, ByVal folderPerReport As Boolean,
                    ByVal hasFront As Boolean, ByVal hasLast As Boolean)
        ' The caller's list is kept by reference, not copied. TakeSelection and SetChoice later
        ' write into the caller's item objects.
        _items = items
        _hasFront = hasFront
        _hasLast = hasLast

        ' Entries are added in the order of _items. TakeSelection relies on entry i of the list
        ' being _items(i).
        ListReports.BeginUpdate()
        For Each it As ReportPdfExportItem In _items
            ListReports.Items.Add(it.Name, it.Selected)
        Next
        ListReports.EndUpdate()

        ' A missing kind of page makes its column read-only and its "for all" tick unusable, so it
        ' cannot be switched on.
        ColumnFront.ReadOnly = Not _hasFront
        ColumnLast.ReadOnly = Not _hasLast
        CheckEditAllFront.Enabled = _hasFront
        CheckEditAllLast.Enabled = _hasLast

        Dim note As String = "Each file is a report on its own: its pages are numbered from 1 " &
                             "and its contents list only that report."
        If Not _hasFront AndAlso Not _hasLast Then
            note &= vbCrLf & "The project has no front pages or last pages (Custom pages)."
        ElseIf Not _hasFront Then
            note &= vbCrLf & "The project has no front pages (Custom pages)."
        ElseIf Not _hasLast Then
            note &= vbCrLf & "The project has no last pages (Custom pages)."
        End If
        LabelPagesNote.Text = note

        FolderEdit.Text = folder
        ' Index 1 means one folder per report. FolderPerReport reads the index back the same way.
        RadioGroupFolders.SelectedIndex = If(folderPerReport, 1, 0)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Me.Icon = Functions._MainForm.Icon
    End Sub

#Region "choose reports"

    Private Sub ButtonAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAll.Click
        ListReports.CheckAll()
    End Sub

    Private Sub ButtonNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNone.Click
        ListReports.UnCheckAll()
    End Sub

    ''' <summary>
    ''' From the list to the items
    ''' </summary>
    Private Sub TakeSelection()
        For i As Integer = 0 To _items.Count - 1
            _items(i).Selected = ListReports.GetItemChecked(i)
        Next
    End Sub

#End Region

#Region "choose the pages of each report"

    Private Sub FillGrid()
        _updating = True
        Try
            ' only the chosen reports: a report left out is left out entirely
            _rows = _items.Where(Function(it) it.Selected).ToList

            ' The grid is rebuilt each time its page is entered, so reports unticked since then
            ' disappear. Row i always matches _rows(i), which the cell and tick handlers rely on.
            GridPages.Rows.Clear()
            For Each it As ReportPdfExportItem In _rows
                GridPages.Rows.Add(it.Name, it.Cover, it.Contents,
                                   it.FrontPages AndAlso _hasFront,
                                   it.LastPages AndAlso _hasLast)
            Next
        Finally
            _updating = False
        End Try
        ' Called after _updating is reset, since RefreshAllTicks sets and clears the flag itself.
        RefreshAllTicks()
    End Sub

    ''' <summary>
    ''' Each "for all" tick follows its column: ticked when everything is on,
    ''' unticked when everything is off, grey in between
    ''' </summary>
    Private Sub RefreshAllTicks()
        _updating = True
        Try
            SetAllTick(CheckEditAllCover, _rows.Select(Function(it) it.Cover))
            SetAllTick(CheckEditAllContents, _rows.Select(Function(it) it.Contents))
            SetAllTick(CheckEditAllFront, _rows.Select(Function(it) it.FrontPages AndAlso _hasFront))
            SetAllTick(CheckEditAllLast, _rows.Select(Function(it) it.LastPages AndAlso _hasLast))
        Finally
            _updating = False
        End Try
    End Sub

    Private Shared Sub SetAllTick(ByVal c As CheckEdit, ByVal values As IEnumerable(Of Boolean))
        ' For Cover values True, False, True the count is 2, which is neither 0 nor 3, so the tick
        ' goes grey. With no rows the count is 0 and Case 0 is reached first, so the tick is
        ' unticked. The values are enumerated lazily from _rows, once per Count.
        Select Case values.Count(Function(v) v)
            Case 0
                c.CheckState = CheckState.Unchecked
            Case values.Count
                c.CheckState = CheckState.Checked
            Case Else
                c.CheckState = CheckState.Indeterminate
        End Select
    End Sub

    ''' <summary>
    ''' Tick a whole column at once
    ''' </summary>
    Private Sub CheckEditAll_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles CheckEditAllCover.CheckStateChanged, CheckEditAllContents.CheckStateChanged,
                CheckEditAllFront.CheckStateChanged, CheckEditAllLast.CheckStateChanged
        ' Ignores changes made by RefreshAllTicks and by the reset just below.
        If _updating Then Exit Sub

        Dim all As CheckEdit = DirectCast(sender, CheckEdit)
        ' the grey is left only by clicking
        If all.CheckState = CheckState.Indeterminate Then
            ' The guard keeps this second CheckState change from running the handler again.
            _updating = True
            all.CheckState = CheckState.Unchecked
            _updating = False
        End If
        Dim value As Boolean = (all.CheckState = CheckState.Checked)

        ' Only the four "for all" ticks reach this handler, so the final Else stands for the
        ' last-pages tick.
        Dim column As DataGridViewColumn
        If all Is CheckEditAllCover Then
            column = ColumnCover
        ElseIf all Is CheckEditAllContents Then
            column = ColumnContents
        ElseIf all Is CheckEditAllFront Then
            column = ColumnFront
        Else
            column = ColumnLast
        End If

        _updating = True
        Try
            ' Ends a cell edit in progress before the column's cells are overwritten.
            GridPages.EndEdit
            For i As Integer = 0 To _rows.Count - 1
                SetChoice(_rows(i), column, value)
                ' Both the item and the cell are set. With _updating on, CellValueChanged does not
                ' copy the cell into the item.
                GridPages.Rows(i).Cells(column.Index).Value = value
            Next
        Finally
            _updating = False
        End Try
    End Sub

    ''' <summary>
    ''' Columns other than the four choices, such as the name column, leave the item unchanged.
    ''' </summary>
    Private Sub SetChoice(ByVal it As ReportPdfExportItem, ByVal column As DataGridViewColumn, ByVal value As Boolean)
        If column Is ColumnCover Then
            it.Cover = value
        ElseIf column Is ColumnContents Then
            it.Contents = value
        ElseIf column Is ColumnFront Then
            it.FrontPages = value
        ElseIf column Is ColumnLast Then
            it.LastPages = value
        End If
    End Sub

    Private Sub GridPages_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles GridPages.CurrentCellDirtyStateChanged
        ' A checkbox cell's value is only committed when the edit ends. Committing at once raises
        ' CellValueChanged on each click rather than when the cell loses focus.
        If GridPages.IsCurrentCellDirty Then
            GridPages.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub GridPages_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) _
        Handles GridPages.CellValueChanged
        If _updating Then Exit Sub
        ' Skips header cells (row -1) and column 0, the report name, which Rows.Add fills first.
        If e.RowIndex < 0 OrElse e.RowIndex >= _rows.Count OrElse e.ColumnIndex < 1 Then Exit Sub
        SetChoice(_rows(e.RowIndex), GridPages.Columns(e.ColumnIndex), CBool(GridPages.Rows(e.RowIndex).Cells(e.ColumnIndex).Value))
        RefreshAllTicks()
    End Sub

#End Region

#Region "folder"

    Private Sub FolderEdit_ButtonClick(ByVal sender As Object, ByVal e As ButtonPressedEventArgs) _
        Handles FolderEdit.ButtonClick
        Using browse As New FolderBrowserDialog
            browse.Description = "Folder for the PDF files"
            ' The dialog starts in the current folder only when it exists.
            If Directory.Exists(FolderEdit.Text) Then browse.SelectedPath = FolderEdit.Text
            If browse.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                FolderEdit.Text = browse.SelectedPath
            End If
        End Using
    End Sub

    Private Sub Folder_Changed(ByVal sender As Object, ByVal e As EventArgs) _
        Handles FolderEdit.TextChanged, RadioGroupFolders.SelectedIndexChanged
        ' Both the folder text and the radio choice change where files go, so both refresh the
        ' example.
        LabelExample.Text = Example()
    End Sub

    Private ReadOnly Property FolderPerReport() As Boolean
        Get
            Return RadioGroupFolders.SelectedIndex = 1
        End Get
    End Property

    ''' <summary>
    ''' Shows, from the folder and the file names, where a report will be saved
    ''' </summary>
    Private Function Example() As String
        ' Uses the first ticked report. It returns an empty text when no report is ticked or the
        ' folder is blank.
        Dim it As ReportPdfExportItem = _items.FirstOrDefault(Function(x) x.Selected)
        If it Is Nothing OrElse FolderEdit.Text.Trim.Length = 0 Then Return ""

        Dim o As New ReportPdfExportOptions With {.Folder = FolderEdit.Text.Trim, .FolderPerReport = FolderPerReport}
        ' Builds the path through FileOf from a temporary item carrying only the cleaned file
        ' name. Duplicate numbering from Chosen is not applied here.
        Return "For example:" & vbCrLf & o.FileOf(New ReportPdfExportItem With {.FileName = SafeFileName(it.Name)})
    End Function

    ''' <summary>
    ''' The name of a report as a file name
    ''' </summary>
    Private Shared Function SafeFileName(ByVal name As String) As String
        ' Every character not allowed in a file name becomes "_", then spaces and trailing dots
        ' are cut. For example, "A/B: test." becomes "A_B_ test". A name such as "..." ends up
        ' empty and becomes "Report".
        Dim s As String = name
        For Each character As Char In Path.GetInvalidFileNameChars
            s = s.Replace(character, "_"c)
        Next
        s = s.Trim.TrimEnd("."c, " "c)
        Return If(s.Length = 0, "Report", s)
    End Function

    ''' <summary>
    ''' The options as chosen so far: name and place of each file, and the
    ''' parts of the pages that were chosen
    ''' </summary>
    Private Function Chosen() As ReportPdfExportOptions
        Dim o As New ReportPdfExportOptions With {.Folder = FolderEdit.Text.Trim, .FolderPerReport = FolderPerReport}

        ' Names are compared case-insensitively. Three reports called "Main", "main" and "Main"
        ' get the files "Main", "main (2)" and "Main (3)". The loop keeps counting until a free
        ' name is found.
        Dim used As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each it As ReportPdfExportItem In _items.Where(Function(x) x.Selected)
            Dim name As String = SafeFileName(it.Name)
            Dim file As String = name
            Dim number As Integer = 2
            Do While Not used.Add(file)
                file = name & " (" & number & ")"
                number += 1
            Loop

            ' Copies are made, so the wizard's own items are untouched. Front and last pages are
            ' forced off when the project has none.
            o.Items.Add(New ReportPdfExportItem() With {.Type = it.Type, .Name = it.Name, .Selected = True,
                                                        .Cover = it.Cover, .Contents = it.Contents,
                                                        .FrontPages = it.FrontPages AndAlso _hasFront,
                                                        .LastPages = it.LastPages AndAlso _hasLast,
                                                        .FileName = file})
        Next
        Return o
    End Function

#End Region

#Region "go through the pages"

    Private Sub WizardControl1_SelectedPageChanging(ByVal sender As Object, ByVal e As WizardPageChangingEventArgs) _
        Handles WizardControl1.SelectedPageChanging
        ' The list's ticks are taken whenever the reports page is left, whichever page comes next.
        If e.PrevPage Is PageReports Then
            TakeSelection()
        End If

        If e.Page Is PagePages Then
            FillGrid()
        ElseIf e.Page Is PageFolder Then
            ' Commits a pending grid edit so that Example and later Chosen see the last click.
            GridPages.EndEdit
            LabelExample.Text = Example()
        ElseIf e.Page Is PageDone Then
            LabelSummary.Text = Summary()
        End If
    End Sub

    Private Sub WizardControl1_NextClick(ByVal sender As Object, ByVal e As WizardCommandButtonClickEventArgs) _
        Handles WizardControl1.NextClick
        If e.Page Is PageReports Then
            ' Stops the wizard on the first page until at least one report is ticked.
            If ListReports.CheckedItemsCount = 0 Then
                MessageBox.Show("Please tick at least one report.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Handled = True
            End If
        ElseIf e.Page Is PageFolder Then
            If Not FolderIsGood() Then e.Handled = True
        ElseIf e.Page Is PageDone Then
            ' Marks Next on the last page as handled and finishes here instead.
            e.Handled = True
            FinishWizard()
        End If
    End Sub

    Private Function FolderIsGood() As Boolean
        Dim folder As String = FolderEdit.Text.Trim
        If folder.Length = 0 Then
            MessageBox.Show("Please choose the folder.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Else
            Try
                ' Any exception raised while checking the path or building file paths goes to the
                ' Catch, and the folder is refused.
                If Not Path.IsPathRooted(folder) OrElse folder.IndexOfAny(Path.GetInvalidPathChars) >= 0 Then
                    MessageBox.Show("Please give the full path of the folder.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If

                ' the files that will be replaced
                Dim o As ReportPdfExportOptions = Chosen()
                ' The check uses the same names and numbering that will be exported, so the list
                ' of files to be replaced is the real one.
                Dim exists As List(Of ReportPdfExportItem) = o.Items.Where(Function(it) File.Exists(o.FileOf(it))).ToList
                If exists.Count > 0 Then
                    ' Shows at most 10 paths. With 13 existing files, 10 are listed followed by
                    ' "... and 3 more".
                    Dim names As String = String.Join(vbCrLf, exists.Take(10).Select(Function(it) o.FileOf(it)))
                    If exists.Count > 10 Then names &= vbCrLf & "... and " & exists.Count - 10 & " more"
                    ' No is the default button. Only a Yes answer lets the wizard go on.
                    Return MessageBox.Show(exists.Count & " of the files are in the folder already:" & vbCrLf & vbCrLf & names & vbCrLf & vbCrLf &
                                           "Replace them?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes
                End If
            Catch ex As Exception
                MessageBox.Show("The folder cannot be used: " & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try
            Return True
        End If
    End Function

    Private Function Summary() As String
        Dim o As ReportPdfExportOptions = Chosen()
        Dim s As String = o.Items.Count & " report(s), each in its own PDF file, " _
                          & If(o.FolderPerReport, "each in a folder named after its report in ", "in ") & o.Folder & ":" & vbCrLf & vbCrLf
        ' Lists at most 14 files. With 20 reports, 14 lines are followed by "... and 6 more".
        ' Parts are named in the order front pages, cover, contents, last pages.
        For Each it As ReportPdfExportItem In o.Items.Take(14)
            Dim parts As New List(Of String)
            If it.FrontPages Then parts.Add("front pages")
            If it.Cover Then parts.Add("cover page")
            If it.Contents Then parts.Add("contents")
            If it.LastPages Then parts.Add("last pages")
            s &= "•  " & it.FileName & ".pdf" _
                 & If(parts.Count > 0, "  (with " & String.Join(", ", parts) & ")", "") & vbCrLf
        Next
        If o.Items.Count > 14 Then s &= "... and " & o.Items.Count - 14 & " more" & vbCrLf
        s &= vbCrLf & "A report with nothing to print is left out."
        Return s
    End Function

    Private Sub WizardControl1_FinishClick(ByVal sender As Object, ByVal e As CancelEventArgs) _
        Handles WizardControl1.FinishClick
        ' Finish and Next on the last page both end in FinishWizard.
        FinishWizard()
    End Sub

    Private Sub FinishWizard()
        ' Options is replaced by a fresh result of Chosen. Setting DialogResult closes the form
        ' when it is shown as a modal dialog.
        Options = Chosen()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub WizardControl1_CancelClick(ByVal sender As Object, ByVal e As CancelEventArgs) _
        Handles WizardControl1.CancelClick
        ' Options keeps whatever it held before, since nothing is copied on cancel.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

End Class
