' Shows the page templates saved for one list in a grid, where the user can load, rename, delete,
' export or import them. ReadStore loads every stored template into _all, and Fill filters them to
' the current list into _shown and rebuilds the grid. Each grid row index is therefore also an
' index into _shown, which is how SelectedTemplates maps a selection back to template objects.
' Every change edits _all in memory and then calls WriteStore to save the whole store file. If a
' save fails, rename restores the old name, while delete and import reload the file from disk.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.ReportCustomPage

''' <summary>
''' Διαχείριση των αποθηκευμένων προτύπων σελίδων (Page templates) μιας λίστας: φόρτωση,
''' μετονομασία, διαγραφή και εισαγωγή/εξαγωγή αρχείου.
''' </summary>
Friend Class ReportPageTemplatesForm
    Inherits Form
    ''' <summary>
    ''' Only templates whose List equals this value are shown, renamed or exported here.
    ''' </summary>
    Private ReadOnly _listName As String
    ''' <summary>
    ''' True when the global lang value is "_en"; T uses it to choose between the English and Greek
    ''' text.
    ''' </summary>
    Private ReadOnly _en As Boolean = lang = "_en"
    Private ReadOnly _grid As New DataGridView
    ''' <summary>
    ''' Every template in the store file, for all lists; this is what WriteStore saves.
    ''' </summary>
    Private _all As New List(Of ReportPageTemplate)
    ''' <summary>
    ''' The templates of this list, in the same order as the grid rows; Fill rebuilds both together.
    ''' </summary>
    Private _shown As New List(Of ReportPageTemplate)

    ''' <summary>
    ''' Το πρότυπο που φορτώθηκε (αν όχι κλείσει με Close).
    ''' </summary>
    Public Property Chosen As ReportPageTemplate

    ''' <summary>
    ''' Returns en when the interface is English, otherwise gr.
    ''' </summary>
    Private Function T(en As String, gr As String) As String
        If Not _en Then Return gr
        Return en
    End Function

    ''' <summary>
    ''' Builds the window, wires the handlers, then reads the store so the grid is filled before the
    ''' form is shown.
    ''' </summary>
    Public Sub New(listName As String)
        _listName = listName
        Text = T("Page templates", "Πρότυπα σελίδων")
        Icon = _MainForm.Icon
        StartPosition = FormStartPosition.CenterParent
        Size = New Size(640, 400)
        MinimizeBox = False
        ShowInTaskbar = False

        Dim tool As New ToolStrip With {.ShowItemToolTips = False, .GripStyle = ToolStripGripStyle.Hidden}
        tool.Items.Add(T("Rename...", "Μετονομασία..."), Nothing, AddressOf RenameSelected)
        tool.Items.Add(T("Delete", "Διαγραφή"), Nothing, AddressOf DeleteSelected)

        _grid.Dock = DockStyle.Fill
        _grid.ReadOnly = True
        _grid.AllowUserToAddRows = False
        _grid.AllowUserToDeleteRows = False
        _grid.AllowUserToResizeRows = False
        _grid.RowHeadersVisible = False
        _grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        _grid.MultiSelect = True
        _grid.ShowCellToolTips = False
        _grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        _grid.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = T("Template", "Πρότυπο"), .FillWeight = 45})
        _grid.Columns.Add(New DataGridViewTextBoxColumn With {.HeaderText = T("Pages", "Σελίδες"), .FillWeight = 55})
        AddHandler _grid.CellDoubleClick, Sub(s, e)
                                              ' RowIndex is -1 for the column header, so
                                              ' double-clicking a header does not load a template.
                                              If e.RowIndex >= 0 Then LoadSelected(Nothing, Nothing)
                                          End Sub

        Dim bottom As New Panel With {.Dock = DockStyle.Bottom, .Height = 44}
        Dim loadBtn As New Button With {.Text = T("Load", "Φόρτωση"), .Size = New Size(90, 28), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Dim closeBtn As New Button With {.Text = T("Close", "Κλείσιμο"), .DialogResult = DialogResult.Cancel, .Size = New Size(90, 28), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        ' The button labelled Export is wired to ExportSelected below, and the one labelled Import
        ' to ImportFile.
        Dim importBtn As New Button With {.Text = T("Export...", "Εξαγωγή..."), .AutoSize = True, .Location = New Point(10, 8)}
        Dim exportBtn As New Button With {.Text = T("Import...", "Εισαγωγή..."), .AutoSize = True}
        bottom.Controls.AddRange({loadBtn, closeBtn, importBtn, exportBtn})
        ' The buttons are placed from the panel's width at this point, and their Bottom|Right
        ' anchor keeps them at the right edge when the form is resized.
        closeBtn.Location = New Point(bottom.Width - closeBtn.Width - 10, 8)
        loadBtn.Location = New Point(closeBtn.Left - loadBtn.Width - 8, 8)
        exportBtn.Location = New Point(importBtn.Right + 8, 8)
        ' Enter runs LoadSelected. Esc, or the Close button with its Cancel result, closes the
        ' dialog and leaves Chosen as Nothing.
        AcceptButton = loadBtn
        CancelButton = closeBtn
        AddHandler loadBtn.Click, AddressOf LoadSelected
        AddHandler importBtn.Click, AddressOf ExportSelected
        AddHandler exportBtn.Click, AddressOf ImportFile

        ' WinForms docks the controls added last first, so the toolbar takes the top, the panel
        ' takes the bottom, and the Fill grid gets the space between them.
        Controls.Add(_grid)
        Controls.Add(tool)
        Controls.Add(bottom)
        ReadStore()
    End Sub

    ''' <summary>
    ''' If the read fails, the form carries on with an empty list and shows the error, so the dialog
    ''' still opens.
    ''' </summary>
    Private Sub ReadStore()
        Try
            _all = ReportPageTemplates.Load(ReportPageTemplates.StoreFile)
        Catch ex As Exception
            _all = New List(Of ReportPageTemplate)
            MessageBox.Show(Me, T("The templates could not be read: ", "Τα πρότυπα δεν διαβάστηκαν: ") + ex.Message,
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Fill()
    End Sub

    ''' <summary>
    ''' Returns False after showing the error, so each caller can undo or reload its in-memory
    ''' change.
    ''' </summary>
    Private Function WriteStore() As Boolean
        Try
            ReportPageTemplates.Save(ReportPageTemplates.StoreFile, _all)
            Return True
        Catch ex As Exception
            MessageBox.Show(Me, T("The templates were not saved: ", "Τα πρότυπα δεν αποθηκεύτηκαν: ") + ex.Message,
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub Fill()
        ' Sorts by name using the current culture and ignoring case. The grid rows are added in
        ' this same order, which keeps row i matched to _shown(i).
        _shown = _all.Where(Function(x) x.List = _listName).OrderBy(Function(x) x.Name, StringComparer.CurrentCultureIgnoreCase).ToList()
        _grid.Rows.Clear()
        For Each tpl In _shown
            _grid.Rows.Add(tpl.Name, Summary(tpl))
        Next
    End Sub

    ''' <summary>
    ''' Counts pages by kind and lists only the kinds present. For example, 2 Text pages and 1
    ''' LinkedPdf page give "2 typed, 1 linked PDF", and no pages of these kinds give "empty".
    ''' </summary>
    Private Function Summary(x As ReportPageTemplate) As String
        Dim parts As New List(Of String)
        Dim nq As Long = x.Pages.LongCount(Function(p) p.Kind = PageKind.Text)
        If nq > 0 Then parts.Add(CStr(nq) + T(" typed", " κειμένου"))
        Dim nb As Long = x.Pages.LongCount(Function(p) p.Kind = PageKind.EmbeddedPdf)
        If nb > 0 Then parts.Add(CStr(nb) + T(" PDF in the template", " PDF στο πρότυπο"))
        Dim nl As Long = x.Pages.LongCount(Function(p) p.Kind = PageKind.LinkedPdf)
        If nl > 0 Then parts.Add(CStr(nl) + T(" linked PDF", " συνδεδεμένα PDF"))
        If parts.Count = 0 Then Return T("empty", "κενό")
        Return String.Join(", ", parts)
    End Function

    Private Function SelectedTemplates() As List(Of ReportPageTemplate)
        ' Sorting by row index makes the first item the topmost selected row, whatever order the
        ' rows were clicked in.
        Return _grid.SelectedRows.Cast(Of DataGridViewRow)().OrderBy(Function(r) r.Index).Select(Function(r) _shown(r.Index)).ToList()
    End Function

    ''' <summary>
    ''' With several rows selected, only the topmost is chosen. Setting DialogResult closes the
    ''' modal dialog with OK.
    ''' </summary>
    Private Sub LoadSelected(sender As Object, e As EventArgs)
        Dim sel = SelectedTemplates()
        If sel.Count = 0 Then Return
        Chosen = sel(0)
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Μετονομασία επιλεγμένου προτύπου, εφόσον το νέο όνομα είναι μοναδικό στην ίδια λίστα.
    ''' </summary>
    Private Sub RenameSelected(sender As Object, e As EventArgs)
        Dim sel = SelectedTemplates()
        If sel.Count <> 1 Then Return
        Dim newName As String = NameForm.Ask(Me, T("Rename template", "Μετονομασία προτύπου"),
                                             T("Template name", "Όνομα προτύπου"), sel(0).Name)
        ' Nothing happens if the name is blank or, after trimming, the same as the current name.
        If String.IsNullOrWhiteSpace(newName) OrElse newName.Trim() = sel(0).Name Then Return
        newName = newName.Trim()
        ' Names are compared ignoring case and only within this list. The template being renamed
        ' is excluded, so a change in case alone is allowed.
        If _shown.Any(Function(x) x IsNot sel(0) AndAlso String.Equals(x.Name, newName, StringComparison.OrdinalIgnoreCase)) Then
            MessageBox.Show(Me, T("A template """ + newName + """ exists.", "Υπάρχει πρότυπο """ + newName + """."),
                            "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim prev As String = sel(0).Name
        sel(0).Name = newName
        ' If the save fails, the in-memory name is put back so it matches the file again.
        If Not WriteStore() Then sel(0).Name = prev
        Fill()
    End Sub

    Private Sub DeleteSelected(sender As Object, e As EventArgs)
        Dim sel = SelectedTemplates()
        If sel.Count = 0 Then Return
        Dim names As String = String.Join(", ", sel.Select(Function(x) """" + x.Name + """"))
        ' No is the default button, so pressing Enter does not delete.
        If MessageBox.Show(Me, T("Delete the template(s) " + names + "?", "Διαγραφή του/των προτύπου/ων " + names + ";"),
                           "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Return
        For Each tpl In sel
            _all.Remove(tpl)
        Next
        ' If the save fails, rereading the file restores the deleted templates in _all and in the
        ' grid.
        If Not WriteStore() Then
            ReadStore()
            Return
        End If
        Fill()
    End Sub

    ''' <summary>
    ''' Εξαγωγή των επιλεγμένων προτύπων (ή όλων της λίστας) σε αρχείο .eompages.
    ''' </summary>
    Private Sub ExportSelected(sender As Object, e As EventArgs)
        Dim sel = SelectedTemplates()
        ' With no rows selected, all templates of this list are exported.
        If sel.Count = 0 Then sel = _shown
        If sel.Count = 0 Then Return
        Using dlg As New SaveFileDialog With {.Filter = "EOM report page templates (*.eompages)|*.eompages",
                                              .FileName = If(sel.Count = 1, sel(0).Name, T("Page templates", "Πρότυπα σελίδων")) + ".eompages"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            Try
                ReportPageTemplates.Save(dlg.FileName, sel)
                ' Linked PDF pages hold only a path, so the message warns when the exported file
                ' refers to PDFs outside itself.
                Dim ndocs As Long = sel.Sum(Function(x) x.Pages.LongCount(Function(p) p.Kind = PageKind.LinkedPdf))
                MessageBox.Show(Me, T("Exported ", "Εξήχθησαν ") + CStr(sel.Count) + T(" template(s).", " πρότυπα.") +
                                If(ndocs > 0, vbNewLine + T("The linked PDFs are not in the file: only their paths are.", "Τα συνδεδεμένα PDF δεν είναι στο αρχείο: μόνο οι διαδρομές τους."), ""),
                                "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(Me, T("Not exported: ", "Δεν έγινε εξαγωγή: ") + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Εισαγωγή αρχείου .eompages· αν υπάρχει πρότυπο με ίδιο όνομα στη λίστα ρωτά για αντικατάσταση,
    ''' αλλιώς τα κρατά και τα δύο (το νέο με κατάληξη).
    ''' </summary>
    Private Sub ImportFile(sender As Object, e As EventArgs)
        Using dlg As New OpenFileDialog With {.Filter = "EOM report page templates (*.eompages)|*.eompages"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim loaded As List(Of ReportPageTemplate)
            Try
                loaded = ReportPageTemplates.Load(dlg.FileName)
            Catch ex As Exception
                MessageBox.Show(Me, T("The file could not be read: ", "Το αρχείο δεν διαβάστηκε: ") + ex.Message,
                                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
            Dim added As Integer = 0
            For Each tpl In loaded
                ' A clash is a template in _all with the same List and the same name, ignoring
                ' case. It may belong to another list than the one shown.
                Dim existing As ReportPageTemplate = _all.FirstOrDefault(Function(a) a.List = tpl.List AndAlso
                                                                                    String.Equals(a.Name, tpl.Name, StringComparison.OrdinalIgnoreCase))
                If existing IsNot Nothing Then
                    Dim r = MessageBox.Show(Me, T("A template """ + tpl.Name + """ exists." + vbNewLine + vbNewLine +
                                                  "Yes: replace it" + vbNewLine + "No: keep both (the imported one renamed)",
                                                  "Υπάρχει πρότυπο """ + tpl.Name + """." + vbNewLine + vbNewLine +
                                                  "Ναι: αντικατάσταση" + vbNewLine + "Όχι: κρατούνται και τα δύο (το νέο μετονομάζεται)"),
                                            "Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    ' Cancel skips only this template; the rest of the file is still imported.
                    If r = DialogResult.Cancel Then Continue For
                    If r = DialogResult.Yes Then
                        _all.Remove(existing)
                    Else
                        ' Takes the lowest free suffix from 2 upward. For example, if "Cover" and
                        ' "Cover (2)" exist, the import becomes "Cover (3)".
                        Dim i As Integer = 2
                        While _all.Any(Function(a) a.List = tpl.List AndAlso String.Equals(a.Name, tpl.Name + " (" + CStr(i) + ")", StringComparison.OrdinalIgnoreCase))
                            i += 1
                        End While
                        tpl.Name = tpl.Name + " (" + CStr(i) + ")"
                    End If
                End If
                _all.Add(tpl)
                added += 1
            Next
            ' Saves only when something was added. If the save fails, rereading the file discards
            ' every template added in this import.
            If added > 0 AndAlso Not WriteStore() Then
                ReadStore()
                Return
            End If
            Fill()
            ' Templates for other lists are added to _all but filtered out by Fill, so the message
            ' says where they appear.
            Dim nother As Long = loaded.LongCount(Function(x) x.List <> _listName)
            MessageBox.Show(Me, T("Imported ", "Εισήχθησαν ") + CStr(added) + T(" template(s).", " πρότυπα.") +
                            If(nother > 0, vbNewLine + CStr(nother) + T(" of them for another list (front pages, last pages or attached PDFs): shown there.",
                                                                        " από αυτά για άλλη λίστα (πρώτες, τελευταίες σελίδες ή συνημμένα PDF): φαίνονται εκεί."), ""),
                            "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Using
    End Sub

End Class
