Imports System.IO
Imports System.Linq
Imports ElectricalOMCommon

''' <summary>
''' The dialog behind ReportCustomPages: the page list is edited here (the incoming list is deep-copied,
''' so OK is what takes the changes; Cancel leaves the report's list as it was). Every page kind can be
''' added AND edited here: a text page is typed here (RichTextPageForm); a PDF page can be added kept in
''' the project or linked to its file, and a PDF linked to its file can also be kept in the project.
''' A Word document can be added as a text page (its text and tables are copied in and can be typed on).
''' </summary>
Friend Class ReportCustomPagesForm
    Inherits Form

    Private ReadOnly _pages As List(Of ReportCustomPage)
    Private ReadOnly _projectFile As String
    ''' <summary>
    ''' The language is read once, when the dialog is built: "_en" shows English, and any other
    ''' value shows Greek.
    ''' </summary>
    Private ReadOnly _en As Boolean = (Electrical2OMeditionFunctions.lang = "_en")
    Private ReadOnly _grid As New DataGridView()
    Private ReadOnly _tools As New ToolStrip()
    Private _filling As Boolean
    Private ReadOnly _listName As String

    ''' <summary>
    ''' The pattern also accepts .docm, .dotx and .dot, which the text before the bar does not list;
    ''' LooksLikeItsKind checks their first bytes like the others.
    ''' </summary>
    Friend Const WordFilter As String = "Word documents (*.docx;*.doc;*.rtf;*.odt;*.txt)|*.docx;*.doc;*.docm;*.dotx;*.dot;*.rtf;*.odt;*.txt"

    Public ReadOnly Property Pages As List(Of ReportCustomPage)
        Get
            Return _pages
        End Get
    End Property

    ''' <summary>
    ''' allowText only hides the typed-page button; a Word document is still added as a text page.
    ''' </summary>
    Public Sub New(pages As List(Of ReportCustomPage), allowText As Boolean, projectFile As String,
                   title As String, listName As String)
        ' The parent's pages are taken as an edit copy: nothing of them changes unless OK is pressed
        _pages = If(pages, New List(Of ReportCustomPage)()).Select(Function(p) p.Clone()).ToList()
        _projectFile = projectFile
        _listName = listName
        Me.Text = title
        Me.Icon = Functions._MainForm.Icon
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Size = New Size(900, 460)
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False

        ' Toolbar: a page is added answering only the question whether it stays in the project or is
        ' linked to its file (the shape it has when it lands in the grid). Editing (opening the text
        ' page, the PDF viewer) goes by the Edit / Open button below, and double clicking a row does it
        _tools.ShowItemToolTips = True
        _tools.GripStyle = ToolStripGripStyle.Hidden
        Tool("images/export/exporttopdf_16x16.png",
             T("Add PDF, kept in the project" & vbCrLf &
               "The PDF is copied into the project file: it prints on any computer," & vbCrLf &
               "also when the project is copied or e-mailed." & vbCrLf &
               "A PDF over 5 MB asks first, as the project file grows by its size.",
               "Προσθήκη PDF, μέσα στο έργο" & vbCrLf &
               "Το PDF αντιγράφεται στο αρχείο του έργου: τυπώνεται σε κάθε υπολογιστή," & vbCrLf &
               "και όταν το έργο αντιγραφεί ή σταλεί." & vbCrLf &
               "Για PDF πάνω από 5 MB γίνεται ερώτηση, γιατί το έργο μεγαλώνει τόσο."),
             AddressOf AddEmbedded)
        Tool("images/spreadsheet/hyperlink1_16x16.png",
             T("Add PDF, linked to its file" & vbCrLf &
               "Only the file's place is kept, relative to the project's folder:" & vbCrLf &
               "the PDF prints as it is in the file at the time." & vbCrLf &
               "Keep the PDF with the project (for example in its folder) when moving it.",
               "Προσθήκη PDF, σύνδεση με το αρχείο του" & vbCrLf &
               "Κρατείται μόνο η θέση του αρχείου, σε σχέση με τον φάκελο του έργου:" & vbCrLf &
               "τυπώνεται το PDF όπως είναι στο αρχείο εκείνη τη στιγμή." & vbCrLf &
               "Μετακινήστε το PDF μαζί με το έργο (π.χ. στον φάκελό του)."),
             AddressOf AddLinked)
        If allowText Then
            Tool("images/content/textbox_16x16.png",
                 T("Add typed page" & vbCrLf &
                   "A page typed here, as in a word processor (text, tables, pictures).",
                   "Προσθήκη σελίδας κειμένου" & vbCrLf &
                   "Σελίδα που γράφεται εδώ, όπως σε επεξεργαστή κειμένου (κείμενο, πίνακες, εικόνες)."),
                 AddressOf AddText)
        End If
        Tool("images/export/exporttodocx_16x16.png",
             T("Add Word document" & vbCrLf &
               "A Word document (.docx, .doc, also .rtf, .odt, .txt) added as a text page:" & vbCrLf &
               "its text, tables and pages are copied in and can be edited here." & vbCrLf &
               "Later changes to the Word file do not reach the page.",
               "Προσθήκη εγγράφου Word" & vbCrLf &
               "Έγγραφο Word (.docx, .doc, επίσης .rtf, .odt, .txt) ως σελίδα κειμένου:" & vbCrLf &
               "το κείμενο, οι πίνακες και οι σελίδες του αντιγράφονται και διορθώνονται εδώ." & vbCrLf &
               "Αλλαγές στο αρχείο Word αργότερα δεν περνούν στη σελίδα."),
             AddressOf AddDocuments)

        _tools.Items.Add(New ToolStripSeparator())
        Tool("images/edit/edit_16x16.png",
             T("Edit / Open" & vbCrLf &
               "A text page opens in the editor; a PDF opens in the PDF viewer." & vbCrLf &
               "(Also by double-clicking its Kind or File.)",
               "Επεξεργασία / Άνοιγμα" & vbCrLf &
               "Η σελίδα κειμένου ανοίγει για επεξεργασία, το PDF στον προβολέα PDF." & vbCrLf &
               "(Και με διπλό κλικ στο Είδος ή στο Αρχείο.)"),
             Sub() EditOrOpen(Selected))
        Tool("images/actions/convert_16x16.png",
             T("Keep in the project / Link to the file" & vbCrLf &
               "A PDF kept in the project is saved to a file and linked to it;" & vbCrLf &
               "a linked PDF is copied into the project.",
               "Στο έργο / Σύνδεση με αρχείο" & vbCrLf &
               "Ένα PDF μέσα στο έργο αποθηκεύεται σε αρχείο και συνδέεται με αυτό·" & vbCrLf &
               "ένα συνδεδεμένο PDF αντιγράφεται μέσα στο έργο."),
             AddressOf SwitchStorage)
        _tools.Items.Add(New ToolStripSeparator())
        Tool("images/arrows/moveup_16x16.png",
             T("Move up" & vbCrLf &
               "The pages print in the order of the list.",
               "Μετακίνηση πάνω" & vbCrLf &
               "Οι σελίδες τυπώνονται με τη σειρά της λίστας."),
             Sub() MoveSelected(-1))
        Tool("images/arrows/movedown_16x16.png",
             T("Move down" & vbCrLf &
               "The pages print in the order of the list.",
               "Μετακίνηση κάτω" & vbCrLf &
               "Οι σελίδες τυπώνονται με τη σειρά της λίστας."),
             Sub() MoveSelected(1))
        _tools.Items.Add(New ToolStripSeparator())
        Tool("images/edit/delete_16x16.png",
             T("Remove" & vbCrLf &
               "Takes the page off the list (asks first)." & vbCrLf &
               "A linked PDF's file is not deleted." & vbCrLf &
               "To leave a page out of one report only, untick Include instead.",
               "Αφαίρεση" & vbCrLf &
               "Βγάζει τη σελίδα από τη λίστα (με ερώτηση)." & vbCrLf &
               "Το αρχείο ενός συνδεδεμένου PDF δεν διαγράφεται." & vbCrLf &
               "Για να μη τυπωθεί μόνο μία φορά, βγάλτε το Εκτύπωση."),
             AddressOf RemoveSelected)

        _grid.Dock = DockStyle.Fill
        _grid.AllowUserToAddRows = False
        _grid.AllowUserToDeleteRows = False
        _grid.AllowUserToResizeRows = False
        _grid.RowHeadersVisible = False
        _grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        _grid.MultiSelect = False
        _grid.ShowCellToolTips = False
        _grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        ' The column order is fixed: 0 Include, 1 Description, 2 Kind, 3 File. CellChanged and the
        ' double-click handler go by these indices.
        _grid.Columns.Add(New DataGridViewCheckBoxColumn() With {.HeaderText = T("Include", "Εκτύπωση"), .FillWeight = 12})
        _grid.Columns.Add(New DataGridViewTextBoxColumn() With {.HeaderText = T("Description", "Περιγραφή"), .FillWeight = 35})
        _grid.Columns.Add(New DataGridViewTextBoxColumn() With {.HeaderText = T("Kind", "Είδος"), .FillWeight = 23, .ReadOnly = True})
        _grid.Columns.Add(New DataGridViewTextBoxColumn() With {.HeaderText = T("File", "Αρχείο"), .FillWeight = 40, .ReadOnly = True})
        AddHandler _grid.CurrentCellDirtyStateChanged,
            Sub()
                ' The Include checkbox is committed at once, so it is read from the cell
                If _grid.IsCurrentCellDirty AndAlso _grid.CurrentCell.ColumnIndex = 0 Then _
                   _grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End Sub
        ' Only the Include and Description cells are editable, so only those two write back to the
        ' page.
        AddHandler _grid.CellValueChanged, AddressOf CellChanged
        AddHandler _grid.CellDoubleClick,
            Sub(s, e)
                ' A row index of -1 is the header. Columns 0 and 1 stay for ticking and typing, so
                ' only Kind and File open the page. Grid rows match _pages one to one because
                ' FillGrid rebuilds all of them.
                If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 2 Then EditOrOpen(_pages(e.RowIndex))
            End Sub

        Dim bottom As New Panel() With {.Dock = DockStyle.Bottom, .Height = 44}
        Dim ok As New Button() With {.Text = "OK", .DialogResult = DialogResult.OK, .Size = New Size(90, 28),
                                     .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Dim cancel As New Button() With {.Text = T("Cancel", "Άκυρο"), .DialogResult = DialogResult.Cancel,
                                         .Size = New Size(90, 28), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        bottom.Controls.Add(ok)
        bottom.Controls.Add(cancel)
        ' Both buttons are placed from the panel's width at this moment; the Bottom/Right anchor
        ' then keeps their distance from the right edge as the form is resized.
        cancel.Location = New Point(bottom.Width - cancel.Width - 10, 8)
        ok.Location = New Point(cancel.Left - ok.Width - 8, 8)
        Me.AcceptButton = ok
        Me.CancelButton = cancel
        ' A description still being typed is committed through CellChanged before the dialog
        ' closes and the caller reads Pages.
        AddHandler ok.Click, Sub() _grid.EndEdit()
        ' Page templates: a completed page list (PDF files and typed pages) saved to a file and loaded again.
        ' The PDF pages are saved with their place relative to the project, and the place settles against
        ' the project each time the template is loaded.
        Dim load_button As New Button() With {.Text = T("Load from template...", "Φόρτωση από πρότυπο..."),
                                              .AutoSize = True, .Location = New Point(10, 8)}
        Dim save_button As New Button() With {.Text = T("Save as template...", "Αποθήκευση ως πρότυπο...")}
        save_button.AutoSize = True
        bottom.Controls.Add(load_button)
        bottom.Controls.Add(save_button)
        save_button.Location = New Point(load_button.Right + 8, 8)
        AddHandler load_button.Click, AddressOf LoadTemplate
        AddHandler save_button.Click, AddressOf SaveTemplate

        Me.Controls.Add(_grid)
        Me.Controls.Add(_tools)
        Me.Controls.Add(bottom)

        FillGrid(0)
    End Sub

    Private Function T(en As String, gr As String) As String
        If _en Then Return en
        Return gr
    End Function

    ' A toolbar button with its image from the DevExpress image cache; the first line of the tip is
    ' its accessible name, and the whole tip shows as its tooltip.
    Private Sub Tool(imageKey As String, tip As String, onClick As EventHandler)
        Dim tool As New ToolStripButton() With {.DisplayStyle = ToolStripItemDisplayStyle.Image,
                                                .Image = DevExpress.Images.ImageResourceCache.Default.GetImage(imageKey),
                                                .AutoToolTip = False, .ToolTipText = tip,
                                                .AccessibleName = tip.Split(New String() {vbCrLf}, StringSplitOptions.None)(0)}
        If tool.Image Is Nothing Then
            ' An image the cache does not know shows its name, not an empty button
            tool.DisplayStyle = ToolStripItemDisplayStyle.Text
            tool.Text = tool.AccessibleName
        End If
        AddHandler tool.Click, onClick
        _tools.Items.Add(tool)
    End Sub

    Private ReadOnly Property Selected As ReportCustomPage
        Get
            ' No current row, or a row beyond the list, gives Nothing, and every action on the
            ' selection then does nothing.
            If _grid.CurrentRow Is Nothing OrElse _grid.CurrentRow.Index >= _pages.Count Then Return Nothing
            Return _pages(_grid.CurrentRow.Index)
        End Get
    End Property

    Private Sub FillGrid(select_index As Integer)
        ' While the rows are rebuilt, CellChanged ignores value changes, so half-filled rows are
        ' not written back into the pages.
        _filling = True
        _grid.Rows.Clear()
        For Each p In _pages
            _grid.Rows.Add(p.Included, p.Description, KindText(p), FileText(p))
        Next
        _filling = False
        ' An index out of range (-1 for an empty list) leaves no row selected. Column 1 is used to
        ' select the row without toggling the checkbox.
        If select_index >= 0 AndAlso select_index < _grid.Rows.Count Then _grid.CurrentCell = _grid.Rows(select_index).Cells(1)
    End Sub

    Private Function KindText(p As ReportCustomPage) As String
        Select Case p.Kind
            Case ReportCustomPage.PageKind.Text
                Return T("Text page (typed or Word)", "Σελίδα κειμένου (πληκτρολόγηση ή Word)")
            Case ReportCustomPage.PageKind.EmbeddedPdf
                ' A kept PDF without bytes shows "0.0 MB".
                Return T("PDF in the project", "PDF στο έργο") & " (" & SizeText(If(p.Pdf Is Nothing, 0L, p.Pdf.Length)) & ")"
            Case Else
                Return T("PDF file (link)", "Αρχείο PDF (σύνδεση)")
        End Select
    End Function

    Private Function FileText(p As ReportCustomPage) As String
        If p.Kind <> ReportCustomPage.PageKind.LinkedPdf Then Return ""
        ' A linked file shows its relative place; a file not found, or one with only a full path
        ' (the project not saved yet), says so
        Dim file As String = p.ResolveFile(_projectFile)
        ' When RelativePath is Nothing the full path is shown; an empty RelativePath is shown as
        ' it is.
        If file Is Nothing Then Return T("Not found: ", "Δεν βρέθηκε: ") & If(p.RelativePath, p.FullPath)
        If String.IsNullOrEmpty(p.RelativePath) Then
            Return file & T(" (full path until the project is saved)", " (πλήρης διαδρομή μέχρι να αποθηκευτεί το έργο)")
        End If
        Return p.RelativePath
    End Function

    Private Shared Function SizeText(bytes As Long) As String
        ' The value is rounded to one decimal, for example 5,767,168 bytes gives "5.5 MB" and
        ' 5,242,880 gives "5.0 MB".
        Return (bytes / 1024 / 1024).ToString("0.0") & " MB"
    End Function

    Private Sub CellChanged(sender As Object, e As DataGridViewCellEventArgs)
        If _filling OrElse e.RowIndex < 0 OrElse e.RowIndex >= _pages.Count Then Return
        Dim p = _pages(e.RowIndex)
        Dim v = _grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        If e.ColumnIndex = 0 Then
            ' The checkbox value is already committed by the dirty-state handler; CBool of Nothing
            ' gives False.
            p.Included = CBool(v)
        ElseIf e.ColumnIndex = 1 Then
            ' A cleared description is stored as "" rather than Nothing.
            p.Description = If(v, "").ToString()
        End If
    End Sub

    Private Function PickPdfs() As String()
        Using dlg As New OpenFileDialog()
            dlg.Filter = "PDF (*.pdf)|*.pdf"
            dlg.Multiselect = True
            If dlg.ShowDialog(Me) = DialogResult.OK Then Return dlg.FileNames()
        End Using
        ' Cancel gives an empty array, so the callers' loops add nothing.
        Return New String() {}
    End Function

    Private Function Readable(file As String) As Boolean
        Try
            ' The page count of the file is a test that it is a PDF and readable
            pdfFunctions.CalcPages(file)
            Return True
        Catch ex As Exception
            MessageBox.Show(Me, Path.GetFileName(file) & ": " & T("the PDF could not be read", "το PDF δεν διαβάστηκε") & " (" & ex.Message & ")", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    Private Function EmbeddedOrLinked(file As String) As ReportCustomPage
        Dim size As Long = (New FileInfo(file)).Length
        ' The limit is 5,242,880 bytes. A file of exactly that size is kept without asking.
        If size > 5 * 1024 * 1024 Then
            Dim answer = MessageBox.Show(Me, Path.GetFileName(file) & T(" is ", " είναι ") & SizeText(size) & "." & vbCrLf &
                                         T("Kept in the project, it makes the project file about that much larger.",
                                           "Αν κρατηθεί στο έργο, το αρχείο του έργου μεγαλώνει περίπου τόσο.") & vbCrLf & vbCrLf &
                                         T("Yes: keep it in the project" & vbCrLf & "No: link to the file instead",
                                           "Ναι: να κρατηθεί στο έργο" & vbCrLf & "Όχι: σύνδεση με το αρχείο"),
                                         "Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            If answer = DialogResult.Cancel Then Return Nothing
            If answer = DialogResult.No Then Return ReportCustomPage.LinkedPdfOf(file, _projectFile)
        End If
        ' Reached for files under the limit or when Yes was answered.
        Return ReportCustomPage.EmbeddedPdfOf(file)
    End Function

    Private Sub AddEmbedded(sender As Object, e As EventArgs)
        For Each file In PickPdfs()
            ' A file that cannot be read is skipped, and the rest of the selection is still added.
            If Not Readable(file) Then Continue For
            Dim page = EmbeddedOrLinked(file)
            ' Cancel in the size question skips only this file.
            If page Is Nothing Then Continue For
            _pages.Add(page)
        Next
        ' The last row is selected even when nothing was added.
        FillGrid(_pages.Count - 1)
    End Sub

    Private Sub AddLinked(sender As Object, e As EventArgs)
        For Each file In PickPdfs()
            If Not Readable(file) Then Continue For
            _pages.Add(ReportCustomPage.LinkedPdfOf(file, _projectFile))
        Next
        FillGrid(_pages.Count - 1)
    End Sub

    ''' <summary>
    ''' Whether the head bytes of the file really show its kind, so that the converter is not sent
    ''' a file that only has the name of another kind.
    ''' </summary>
    Private Shared Function LooksLikeItsKind(file As String) As Boolean
        ' The array has 8 bytes (indices 0 to 7). A shorter file reads fewer, which is why every
        ' check tests read_bytes.
        Dim head(7) As Byte
        Dim read_bytes As Integer
        Using stream = IO.File.OpenRead(file)
            read_bytes = stream.Read(head, 0, head.Length)
        End Using
        Select Case Path.GetExtension(file).ToLowerInvariant()
            Case ".docx", ".docm", ".dotx", ".odt"
                ' Container formats recognized by the zip signature
                Return read_bytes >= 4 AndAlso head(0) = &H50 AndAlso head(1) = &H4B AndAlso head(2) = &H3 AndAlso head(3) = &H4
            Case ".doc", ".dot"
                ' The OLE signature of the old Word formats
                Return read_bytes >= 8 AndAlso head.Take(8).SequenceEqual(New Byte() {&HD0, &HCF, &H11, &HE0, &HA1, &HB1, &H1A, &HE1})
            Case ".rtf"
                ' The check needs the first 5 bytes, compared as ASCII and case-sensitive.
                Return read_bytes >= 5 AndAlso System.Text.Encoding.ASCII.GetString(head, 0, 5) = "{\rtf"
            Case Else
                ' .txt and any other extension pass without a check.
                Return True
        End Select
    End Function

    ''' <summary>
    ''' The editable formatted text of a document, through the DevExpress rich text control. A file
    ''' that could not be read (a password-protected document, a file that only has the name of
    ''' another kind, ...) reports the reason through the parameter and gives nothing.
    ''' </summary>
    Friend Shared Function DocumentToRtf(file As String, ByRef problem As String) As String
        Try
            ' The converter reads a file by its signature: whether the file really is of the kind
            ' is checked first, otherwise a file that only has the name of another kind gets through
            If Not LooksLikeItsKind(file) Then
                ' This is a shared method, so it reads the language directly instead of through
                ' _en.
                problem = If(Electrical2OMeditionFunctions.lang = "_en", "not a " & Path.GetExtension(file) & " document", "δεν είναι έγγραφο " & Path.GetExtension(file))
                Return Nothing
            End If
            ' The control is made only to convert the file and is disposed as soon as the text is
            ' read.
            Using converter As New DevExpress.XtraRichEdit.RichEditControl()
                converter.LoadDocument(file)
                ' The formatting (bold, underline, tables, pictures) is kept thanks to the rtf
                Return converter.RtfText
            End Using
        Catch ex As Exception
            ' A file that could not be read (a password-protected document, ...): no page of text
            ' is made up for it
            problem = ex.Message
            Return Nothing
        End Try
    End Function

    Private Sub AddDocuments(sender As Object, e As EventArgs)
        ' A document is added once, as its text: it is then edited in RichTextPageForm like any
        ' typed page, not in a second separate editor
        Using dlg As New OpenFileDialog()
            dlg.Filter = WordFilter
            dlg.Multiselect = True
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            Me.Cursor = Cursors.WaitCursor
            Try
                For Each file In dlg.FileNames()
                    Dim problem As String = Nothing
                    ' problem is set only when Nothing is returned.
                    Dim rtf = DocumentToRtf(file, problem)
                    If rtf Is Nothing Then
                        MessageBox.Show(Me, Path.GetFileName(file) & ": " & T("the document could not be read", "το έγγραφο δεν διαβάστηκε") & " (" & problem & ")",
                                        "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' A failure is reported per file, and the other files are still added.
                        Continue For
                    End If
                    _pages.Add(New ReportCustomPage() With {.Kind = ReportCustomPage.PageKind.Text,
                                                            .Description = Path.GetFileNameWithoutExtension(file), .Rtf = rtf})
                Next
            Finally
                ' The cursor is restored even when a file throws.
                Me.Cursor = Cursors.Default
            End Try
        End Using
        FillGrid(_pages.Count - 1)
    End Sub

    ' A typed page is written in RichTextPageForm under the page's name; Cancel adds nothing
    Private Sub AddText(sender As Object, e As EventArgs)
        Dim p As New ReportCustomPage() With {.Kind = ReportCustomPage.PageKind.Text,
                                              .Description = T("Page ", "Σελίδα ") & (_pages.Count + 1)}
        Using dlg As New RichTextPageForm(p.Description, Nothing)
            ' On Cancel the new page is dropped before it reaches the list.
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            p.Rtf = dlg.Rtf
        End Using
        _pages.Add(p)
        FillGrid(_pages.Count - 1)
    End Sub

    ''' <summary>
    ''' The page opened where it is kept: a text page in the text editor, every PDF in the PDF reader
    ''' (the kept one through a temporary file, the linked one on its own file). A PDF page is not
    ''' edited as text but opened.
    ''' </summary>
    Private Sub EditOrOpen(p As ReportCustomPage)
        If p Is Nothing Then Return
        If p.Kind = ReportCustomPage.PageKind.Text Then
            Using dlg As New RichTextPageForm(p.Description, p.Rtf)
                ' Cancel leaves the text as it was; the editor never changes the description.
                If dlg.ShowDialog(Me) = DialogResult.OK Then p.Rtf = dlg.Rtf
            End Using
            Return
        End If
        Dim file = p.ToPdfFile(_projectFile)
        ' Nothing means the page could not be turned into a file to open.
        If file Is Nothing Then
            MessageBox.Show(Me, T("The file was not found: ", "Το αρχείο δεν βρέθηκε: ") & If(p.RelativePath, p.FullPath),
                            "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ElectricalOMCommon.Functions.OpenFileWebSiteProccess(file)
    End Sub

    Private Sub SwitchStorage(sender As Object, e As EventArgs)
        Dim p = Selected
        If p Is Nothing OrElse p.Kind = ReportCustomPage.PageKind.Text Then Return
        ' The index is kept so the same row is selected again after the grid is rebuilt.
        Dim index = _pages.IndexOf(p)
        If p.Kind = ReportCustomPage.PageKind.EmbeddedPdf Then
            Using dlg As New SaveFileDialog()
                dlg.Filter = "PDF (*.pdf)|*.pdf"
                dlg.FileName = p.Description & ".pdf"
                If Not String.IsNullOrEmpty(_projectFile) AndAlso Path.IsPathRooted(_projectFile) Then
                    dlg.InitialDirectory = Path.GetDirectoryName(_projectFile)
                End If
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                ' The bytes are written before the page changes kind, so a failed write leaves the
                ' page kept in the project.
                Try
                    IO.File.WriteAllBytes(dlg.FileName, p.Pdf)
                Catch ex As Exception
                    MessageBox.Show(Me, T("The file was not saved: ", "Το αρχείο δεν αποθηκεύτηκε: ") & ex.Message,
                                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End Try
                p.Kind = ReportCustomPage.PageKind.LinkedPdf
                ' The kept bytes are dropped so the project no longer carries them once the page
                ' is linked.
                p.Pdf = Nothing
                p.SetLinkedFile(dlg.FileName, _projectFile)
            End Using
        Else
            Dim file = p.ResolveFile(_projectFile)
            If file Is Nothing Then
                MessageBox.Show(Me, T("The file was not found: ", "Το αρχείο δεν βρέθηκε: ") & If(p.RelativePath, p.FullPath),
                                "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            Dim pdf_of = EmbeddedOrLinked(file)
            ' Cancel, or No (link) in the size question, leaves the page linked as it was.
            If pdf_of Is Nothing OrElse pdf_of.Kind <> ReportCustomPage.PageKind.EmbeddedPdf Then Return
            p.Kind = ReportCustomPage.PageKind.EmbeddedPdf
            p.Pdf = pdf_of.Pdf
            ' A kept page no longer depends on any file, so both paths are cleared.
            p.RelativePath = Nothing
            p.FullPath = Nothing
        End If
        FillGrid(index)
    End Sub

    Private Sub MoveSelected(delta As Integer)
        Dim p = Selected
        If p Is Nothing Then Return
        Dim i = _pages.IndexOf(p) + delta
        ' At either end of the list the move does nothing.
        If i < 0 OrElse i >= _pages.Count Then Return
        ' The page is removed first and then inserted at the new index. With A, B, C, moving A
        ' down gives i = 1: removing A leaves B, C, and inserting gives B, A, C.
        _pages.Remove(p)
        _pages.Insert(i, p)
        FillGrid(i)
    End Sub

    ' Loading a template adds its pages after the ones there are, or puts them in their place (only
    ' asked when the list is not empty)
    Private Sub LoadTemplate(sender As Object, e As EventArgs)
        ' A pending description edit reaches the pages before the list may be cleared or extended.
        _grid.EndEdit()
        Using dlg As New ReportPageTemplatesForm(_listName)
            If dlg.ShowDialog(Me) <> DialogResult.OK OrElse dlg.Chosen Is Nothing Then Return
            ' The pages are built before the question, with their places settled against this
            ' project.
            Dim loaded As List(Of ReportCustomPage) = ReportPageTemplates.PagesFor(dlg.Chosen, _projectFile)
            If _pages.Count > 0 Then
                Dim answer = MessageBox.Show(Me, T("Add the template's pages to the list?" & vbCrLf & vbCrLf &
                                                   "Yes: add them after the pages there are" & vbCrLf &
                                                   "No: put them in place of the pages there are",
                                                   "Προσθήκη των σελίδων του προτύπου στη λίστα;" & vbCrLf & vbCrLf &
                                                   "Ναι: μετά τις υπάρχουσες σελίδες" & vbCrLf &
                                                   "Όχι: στη θέση των υπαρχουσών σελίδων"),
                                             "Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If answer = DialogResult.Cancel Then Return
                ' No clears the list, so the template pages take the place of the old ones.
                If answer = DialogResult.No Then _pages.Clear()
            End If
            ' The first loaded page is selected. An empty template gives an index past the end, so
            ' no row is selected.
            Dim first_new = _pages.Count
            _pages.AddRange(loaded)
            FillGrid(first_new)
        End Using
    End Sub

    ' The template is saved under a name in the template store, together with this list's name
    ' (an existing one of the same name is asked for, and is replaced)
    Private Sub SaveTemplate(sender As Object, e As EventArgs)
        ' A description still being typed is committed before it is saved into the template.
        _grid.EndEdit()
        If _pages.Count = 0 Then
            MessageBox.Show(Me, T("There are no pages to save.", "Δεν υπάρχουν σελίδες για αποθήκευση."), "Message",
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim name = NameForm.Ask(Me, T("Save as template", "Αποθήκευση ως πρότυπο"), T("Template name", "Όνομα προτύπου"), "")
        ' A blank name, or a cancelled prompt, saves nothing; the name is stored trimmed.
        If String.IsNullOrWhiteSpace(name) Then Return
        name = name.Trim()
        Try
            Dim store As List(Of ReportPageTemplate) = ReportPageTemplates.Load(ReportPageTemplates.StoreFile)
            ' A template is matched only within this list, ignoring letter case, so the same name
            ' under another list is a separate template.
            Dim existing As ReportPageTemplate = store.FirstOrDefault(Function(t) t.List = _listName AndAlso String.Equals(t.Name, name, StringComparison.OrdinalIgnoreCase))
            If existing IsNot Nothing Then
                If MessageBox.Show(Me, T("A template """ & name & """ exists. Replace it?",
                                         "Υπάρχει πρότυπο """ & name & """. Να αντικατασταθεί;"),
                                   "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return
                store.Remove(existing)
            End If
            ' The PDF pages are saved with their place relative to the project
            store.Add(ReportPageTemplates.FromPages(name, _listName, _pages, _projectFile))
            ' The whole store is written back. A failure while loading or saving shows the error,
            ' and no success message appears.
            ReportPageTemplates.Save(ReportPageTemplates.StoreFile, store)
            MessageBox.Show(Me, T("Saved as template """ & name & """.", "Αποθηκεύτηκε ως πρότυπο """ & name & """."),
                            "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(Me, T("The template was not saved: ", "Το πρότυπο δεν αποθηκεύτηκε: ") & ex.Message,
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RemoveSelected(sender As Object, e As EventArgs)
        Dim p = Selected
        If p Is Nothing Then Return
        If MessageBox.Show(Me, T("Remove """ & p.Description & """ from the list?", "Αφαίρεση του """ & p.Description & """ από τη λίστα;"),
                           "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return
        Dim index = _pages.IndexOf(p)
        _pages.Remove(p)
        ' The row that took the removed page's place is selected, or the new last row. An empty
        ' list gives -1 and no selection.
        FillGrid(Math.Min(index, _pages.Count - 1))
    End Sub

End Class
