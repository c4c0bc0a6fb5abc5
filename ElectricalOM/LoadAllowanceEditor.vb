' Edits the load allowance settings held in LoadAllowanceAlarm: the warning tick, the skip-spare
' option, and a tick and percent for each board kind and each final circuit kind, spread over
' three grids. RefreshSettings rebuilds every grid from LoadAllowanceAlarm and tags each row with
' its setting key, so that a later cell edit writes back to that setting. The filling flag makes
' the event handlers ignore changes made by the code itself. Each user change goes straight into
' LoadAllowanceAlarm and then raises SettingsChanged. Export writes LoadAllowanceAlarm.ToText to a
' file; import passes a file's text to FromText and then refreshes the grids.
Imports ElectricalOMCommon

''' <summary>The settings of the load allowance warning: one row per board kind and per final
''' circuit kind, each row with its tick ("check this circuit"), its kind and its allowance
''' percent, plus the two program-level options. The (informative) warning lists the circuits
''' whose spare protection capacity - (In - Ib) / In - is below the allowance set for the
''' circuit's kind</summary>
Public Class LoadAllowanceEditor
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The WithEvents fields let the Handles clauses further down bind to these controls. The skip
    ''' option sits indented at x = 20 under the alarm tick, as a sub-option of it.
    ''' </summary>
    Friend WithEvents CheckBoxAlarm As New CheckBox With {.AutoSize = True, .FlatStyle = FlatStyle.Popup, .Location = New Point(0, 0), .UseVisualStyleBackColor = True}
    Friend WithEvents CheckBoxSkipSpare As New CheckBox With {.AutoSize = True, .FlatStyle = FlatStyle.Popup, .Location = New Point(20, 26), .UseVisualStyleBackColor = True}
    Friend WithEvents PictureBoxInfo As New PictureBox With {.Cursor = Cursors.Hand, .Image = My.Resources.Info_16x16, .Size = New Size(18, 18), .SizeMode = PictureBoxSizeMode.CenterImage, .TabStop = False}
    ''' <summary>
    ''' Width is read when the field initialiser runs, so it is the control's starting width. The
    ''' right anchor then keeps the button 80 pixels from the right edge as the control resizes. The
    ''' import button at Width - 166 leaves a 6 pixel gap between the two buttons (166 - 80 - 80 =
    ''' 6).
    ''' </summary>
    Friend WithEvents ButtonExport As New Button With {.Size = New Size(80, 25), .Location = New Point(Width - 80, 24), .Anchor = AnchorStyles.Top Or AnchorStyles.Right, .FlatStyle = FlatStyle.Popup, .UseVisualStyleBackColor = True}
    Friend WithEvents ButtonImport As New Button With {.Size = New Size(80, 25), .Location = New Point(Width - 166, 24), .Anchor = AnchorStyles.Top Or AnchorStyles.Right, .FlatStyle = FlatStyle.Popup, .UseVisualStyleBackColor = True}

    ''' <summary>The filled grids: on, kind, allowance percent. One for the board kinds; for the
    ''' final circuit kinds one for the single-phase circuits, another for the three-phase</summary>
    Friend GridBoards As DataGridView = NewGrid()
    ''' <summary>
    ''' These initialisers run before the constructor body, so all three grids already exist when
    ''' New adds them to their tab pages.
    ''' </summary>
    Friend Grid1Ph As DataGridView = NewGrid()
    Friend Grid3Ph As DataGridView = NewGrid()

    ''' <summary>
    ''' The tabs are nested. TabControlKinds holds the boards page and the final circuits page, and
    ''' the final circuits page holds TabControlPhases with the 1Ph and 3Ph pages. New builds them
    ''' inner first, so each page has its contents before it is added.
    ''' </summary>
    Friend TabControlKinds As TabControl
    Friend TabPageBoards As TabPage
    Friend TabPageFinalCircuits As TabPage
    Friend TabControlPhases As TabControl
    Friend TabPage1Ph As TabPage
    Friend TabPage3Ph As TabPage

    ''' <summary>True while RefreshSettings fills the controls, so a tick click in a grid does not
    ''' fire the events back</summary>
    Private filling As Boolean

    ''' <summary>Raised when a load allowance setting changes: the caller then re-verifies / refreshes</summary>
    Public Event SettingsChanged As EventHandler

    ''' <summary>The filter of the import / export dialogs</summary>
    Private Const FileFilter As String = "Load allowance (*.xml)|*.xml|All files (*.*)|*.*"

    Public Sub New()
        TabPage1Ph = New TabPage With {.Padding = New Padding(3), .UseVisualStyleBackColor = True}
        TabPage1Ph.Controls.Add(Grid1Ph)
        TabPage3Ph = New TabPage With {.Padding = New Padding(3), .UseVisualStyleBackColor = True}
        TabPage3Ph.Controls.Add(Grid3Ph)
        TabControlPhases = New TabControl With {.Dock = DockStyle.Fill}
        TabControlPhases.TabPages.AddRange({TabPage1Ph, TabPage3Ph})
        TabPageBoards = New TabPage With {.Padding = New Padding(3), .UseVisualStyleBackColor = True}
        TabPageBoards.Controls.Add(GridBoards)
        TabPageFinalCircuits = New TabPage With {.Padding = New Padding(3), .UseVisualStyleBackColor = True}
        TabPageFinalCircuits.Controls.Add(TabControlPhases)
        ' The tabs start at y = 54, below the buttons (24 + 25 = 49). Their size is taken from the
        ' control's current size, and they are anchored on all four sides so they follow resizing.
        TabControlKinds = New TabControl With {.Location = New Point(20, 54), .Size = New Size(Width - 20, Height - 54), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        TabControlKinds.TabPages.AddRange({TabPageBoards, TabPageFinalCircuits})
        Controls.Add(CheckBoxAlarm)
        Controls.Add(CheckBoxSkipSpare)
        Controls.Add(PictureBoxInfo)
        Controls.Add(ButtonImport)
        Controls.Add(ButtonExport)
        Controls.Add(TabControlKinds)
        ' SetTexts comes last because it writes the tab page titles and the grid headers, so those
        ' must exist first. It also places the info icon from the alarm checkbox's preferred size,
        ' which depends on the text set here.
        SetTexts()
    End Sub

    ''' <summary>A grid formatted for this editor: edit on click, the kind column not editable, the
    ''' tick on its own column</summary>
    Private Function NewGrid() As DataGridView
        ' Columns are looked up by name elsewhere (ColumnOn, ColumnKind, ColumnPercent), so those
        ' names must stay as they are.
        Dim grid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
            .AllowUserToResizeRows = False, .RowHeadersVisible = False, .BackgroundColor = Color.White,
            .BorderStyle = BorderStyle.FixedSingle, .SelectionMode = DataGridViewSelectionMode.CellSelect,
            .MultiSelect = False, .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize}
        ' The column order (tick, kind, percent) must match the value array that AddRow passes to
        ' Rows.Add.
        grid.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "ColumnOn", .Width = 60, .SortMode = DataGridViewColumnSortMode.NotSortable})
        grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "ColumnKind", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill, .ReadOnly = True,
            .SortMode = DataGridViewColumnSortMode.NotSortable})
        grid.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "ColumnPercent", .Width = 110, .SortMode = DataGridViewColumnSortMode.NotSortable,
            .DefaultCellStyle = New DataGridViewCellStyle With {.Alignment = DataGridViewContentAlignment.MiddleCenter}})
        ' The grids are not WithEvents fields, so their handlers are attached here instead. One
        ' pair of handlers serves all three grids and finds its grid through sender.
        AddHandler grid.CurrentCellDirtyStateChanged, AddressOf Grid_CurrentCellDirtyStateChanged
        AddHandler grid.CellValueChanged, AddressOf Grid_CellValueChanged
        Return grid
    End Function

    ''' <summary>Sets the texts of the editor, following Electrical2OMeditionFunctions.lang</summary>
    Private Sub SetTexts()
        ' Only the exact value "_en" gives English; any other value of lang gives the Greek texts.
        Dim isEn = (Electrical2OMeditionFunctions.lang = "_en")
        CheckBoxAlarm.Text = If(isEn, "Load allowance warning: spare capacity of the protection (In - Ib) below the allowance of the circuit's kind",
                                      "Προειδοποίηση περιθωρίου φορτίου: ελεύθερο περιθώριο της προστασίας (In - Ib) κάτω από αυτό του είδους")
        CheckBoxSkipSpare.Text = If(isEn, "Skip boards with a spare load percentage set",
                                         "Παράλειψη πινάκων με ορισμένο ποσοστό εφεδρικού φορτίου")
        ' The info icon sits next to the alarm checkbox text, centred on its line
        PictureBoxInfo.Location = New Point(CheckBoxAlarm.Left + CheckBoxAlarm.PreferredSize.Width + 6, CheckBoxAlarm.Top + Math.Max(0, (CheckBoxAlarm.PreferredSize.Height - 18) \ 2))
        ButtonImport.Text = If(isEn, "Import...", "Εισαγωγή...")
        ButtonExport.Text = If(isEn, "Export...", "Εξαγωγή...")
        TabPageBoards.Text = If(isEn, "Boards", "Πίνακες")
        TabPageFinalCircuits.Text = If(isEn, "Final circuits", "Τελικά κυκλώματα")
        TabPage1Ph.Text = "1Ph"
        TabPage3Ph.Text = "3Ph"
        ' The same three headers are set on every grid, since NewGrid builds them all alike.
        For Each grid In {GridBoards, Grid1Ph, Grid3Ph}
            grid.Columns("ColumnOn").HeaderText = If(isEn, "Check", "Έλεγχος")
            grid.Columns("ColumnKind").HeaderText = If(isEn, "Kind", "Είδος")
            grid.Columns("ColumnPercent").HeaderText = If(isEn, "Allowance (%)", "Περιθώριο (%)")
        Next
    End Sub

    ''' <summary>Fills the controls with the settings of LoadAllowanceAlarm - one row per kind
    ''' (boards: the board kinds; final circuits: the kinds of the final circuits list, on the grid
    ''' of their phase)</summary>
    Public Sub RefreshSettings()
        ' The flag is set before anything is assigned. Setting Checked fires CheckedChanged and
        ' Rows.Add can fire CellValueChanged, and both handlers must return early instead of
        ' writing back or raising SettingsChanged. The Finally clause clears the flag even if
        ' reading the settings throws.
        filling = True
        Try
            ' The texts are set again so that a language change made since construction shows on
            ' the next refresh.
            SetTexts()
            CheckBoxAlarm.Checked = LoadAllowanceAlarm.Enabled
            CheckBoxSkipSpare.Checked = LoadAllowanceAlarm.SkipBoardsWithSpare
            For Each g In {GridBoards, Grid1Ph, Grid3Ph}
                ' Clearing first lets RefreshSettings run any number of times without doubling the
                ' rows.
                g.Rows.Clear()
            Next
            For Each kind In LoadAllowanceAlarm.BoardKinds
                AddRow(GridBoards, kind.Key, kind.Name)
            Next
            ' Final circuit rows are added only when GlobalData.FinalCircuitTypes is set;
            ' otherwise both phase grids stay empty.
            If GlobalData.FinalCircuitTypes IsNot Nothing Then
                For Each kind In LoadAllowanceAlarm.LoadKinds()
                    ' Phase 3 goes to the three-phase grid and any other phase value goes to the
                    ' single-phase grid. The key from LoadKindKey is stored on the row, and the
                    ' description is only shown.
                    AddRow(If(kind.Phase = 3, Grid3Ph, Grid1Ph), LoadAllowanceAlarm.LoadKindKey(kind), kind.Description)
                Next
            End If
        Finally
            filling = False
        End Try
        ' Called after the Try so that grid editability follows the alarm tick that was just
        ' loaded.
        SetEnabled()
    End Sub

    ''' <summary>Adds the row of a kind, ticked / with its percent - from its setting in
    ''' LoadAllowanceAlarm</summary>
    Private Sub AddRow(g As DataGridView, key As String, kind As String)
        ' Grid_CellValueChanged later reaches the same setting through Setting with the key stored
        ' in the row's Tag.
        Dim setting = LoadAllowanceAlarm.Setting(key)
        ' The percent is shown in the current culture, and Grid_CellValueChanged parses it with
        ' the same culture; for example 12.5 shows as "12,5" where the decimal separator is a
        ' comma. Rows.Add returns the new row's index, which is used to set the Tag.
        Dim ix = g.Rows.Add({setting.On, kind, setting.Percent.ToString(System.Globalization.CultureInfo.CurrentCulture)})
        ' The Tag key is the only link from a row back to its setting; the kind text is for
        ' display only.
        g.Rows(ix).Tag = key
    End Sub

    ''' <summary>Enables / disables the grids and the skip-spare checkbox, depending on the alarm
    ''' tick (a disabled warning changes nothing, the settings remain and show again when re-enabled)</summary>
    Private Sub SetEnabled()
        ' On is a Visual Basic keyword, so the local name needs brackets.
        Dim [on] = CheckBoxAlarm.Checked
        CheckBoxSkipSpare.Enabled = [on]
        For Each g In {GridBoards, Grid1Ph, Grid3Ph}
            g.ReadOnly = Not [on]
            ' Set again after the grid-wide flag, so the kind column stays read-only whichever way
            ' the grid flag was just set.
            g.Columns("ColumnKind").ReadOnly = True
            ' Grey text shows that the rows are kept but cannot be edited while the warning is
            ' off.
            g.DefaultCellStyle.ForeColor = If([on], SystemColors.ControlText, SystemColors.GrayText)
        Next
    End Sub

    ''' <summary>The program-level checkboxes: on a change fire SettingsChanged</summary>
    Private Sub CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAlarm.CheckedChanged, CheckBoxSkipSpare.CheckedChanged
        ' RefreshSettings sets Checked on both boxes while filling is true, so this return keeps a
        ' refresh from writing the settings back and raising SettingsChanged.
        If filling Then Exit Sub
        ' Both values are written whichever box fired, so LoadAllowanceAlarm always matches both
        ' checkboxes after any user change.
        LoadAllowanceAlarm.Enabled = CheckBoxAlarm.Checked
        LoadAllowanceAlarm.SkipBoardsWithSpare = CheckBoxSkipSpare.Checked
        SetEnabled()
        RaiseEvent SettingsChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>Commit the tick checkbox edits as soon as the tick is clicked</summary>
    Private Sub Grid_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
        Dim grid = CType(sender, DataGridView)
        ' Only tick cells are committed at once, so a click raises CellValueChanged immediately.
        ' Percent text cells still commit in the normal way when the edit ends.
        If grid.IsCurrentCellDirty AndAlso TypeOf grid.CurrentCell Is DataGridViewCheckBoxCell Then
            grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>An edit of a row: the tick or the percent (a negative one or one above 100 is not
    ''' set - the percent then reverts)</summary>
    Private Sub Grid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        Dim grid = CType(sender, DataGridView)
        ' A negative RowIndex is a header cell, which has no setting behind it.
        If filling OrElse e.RowIndex < 0 Then Exit Sub
        Dim row = grid.Rows(e.RowIndex)
        ' The key stored by AddRow picks the setting of this row's kind.
        Dim setting = LoadAllowanceAlarm.Setting(CType(row.Tag, String))
        If e.ColumnIndex = grid.Columns("ColumnOn").Index Then
            setting.On = CType(row.Cells(e.ColumnIndex).Value, Boolean)
        ElseIf e.ColumnIndex = grid.Columns("ColumnPercent").Index Then
            Dim percent As Double
            ' A "%" sign and surrounding spaces are removed before parsing, so "15 %" gives 15.
            ' Values such as "150", "-5" or "abc" fail the range check or the parse, and the
            ' setting keeps its previous percent.
            If Double.TryParse(Convert.ToString(row.Cells(e.ColumnIndex).Value).Replace("%", "").Trim(), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, percent) AndAlso percent >= 0.0 AndAlso percent <= 100.0 Then
                setting.Percent = percent
            End If
            ' Writing the cell raises CellValueChanged again; the filling flag makes that nested
            ' call return at once. The cell then shows the stored percent, either the new value
            ' without its "%" or the old value after a rejected entry.
            filling = True
            row.Cells(e.ColumnIndex).Value = setting.Percent.ToString(System.Globalization.CultureInfo.CurrentCulture)
            filling = False
        Else
            ' The kind column is read-only, so an edit of it changes no setting and raises
            ' nothing.
            Exit Sub
        End If
        RaiseEvent SettingsChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>The info text, bilingual</summary>
    Public Shared Function InfoText() As String
        ' The method is Shared, so the text can be built without an editor instance. The 20.0
        ' joined into the text is converted by the & operator using the current culture.
        If Electrical2OMeditionFunctions.lang = "_en" Then
            InfoText = "Load allowance warning" & vbNewLine & vbNewLine &
                "A simple (informative) warning where the spare capacity a circuit's protection leaves above its design current is below the allowance set for the circuit's kind:" & vbNewLine &
                "    spare = (In - Ib) / In x 100  <  allowance %" & vbNewLine & vbNewLine &
                "Ib: the current of the circuit's Ib ≤ In check - with the lighting losses factor where it applies, and under NEC with 125% for continuous loads (the total load for boards). A board's Ib includes its spare load percentage." & vbNewLine &
                "In: the protective device rating of the Ib ≤ In check. For a motor with an overload relay (its own or its motor starter's), the overload setting, in line current." & vbNewLine & vbNewLine &
                "Not checked:" & vbNewLine &
                "- circuits with the omission of devices for protection against overload, and junction boxes or transfer switches feeding a single motor with its own overload relay" & vbNewLine &
                "- circuits with Ib above In (the Ib ≤ In check reports them)" & vbNewLine &
                "- board extensions, unknown networks, spare, PFC and PV panel circuits" & vbNewLine &
                "- kinds unticked or set to 0%" & vbNewLine &
                "- boards with a spare load percentage set, when ""Skip boards with a spare load percentage set"" is ticked" & vbNewLine & vbNewLine &
                "Each kind has its own tick and %; a kind not set yet starts ticked at " & 20.0 & "%. The settings are kept with the program options on this computer, not in the project."
        Else
            InfoText = "Προειδοποίηση περιθωρίου φορτίου" & vbNewLine & vbNewLine &
                "Απλή (ενημερωτική) προειδοποίηση όπου το ελεύθερο περιθώριο που αφήνει η προστασία ενός κυκλώματος πάνω από το ρεύμα σχεδιασμού του είναι μικρότερο από το περιθώριο που ορίστηκε για το είδος του κυκλώματος:" & vbNewLine &
                "    ελεύθερο = (In - Ib) / In x 100  <  περιθώριο %" & vbNewLine & vbNewLine &
                "Ib: το ρεύμα του ελέγχου Ib ≤ In του κυκλώματος - με τον συντελεστή απωλειών φωτισμού όπου εφαρμόζεται, και κατά NEC με 125% για συνεχή φορτία (το συνολικό φορτίο για πίνακες). Το Ib ενός πίνακα περιλαμβάνει το ποσοστό εφεδρικού φορτίου του." & vbNewLine &
                "In: η ένταση του μέσου προστασίας του ελέγχου Ib ≤ In. Για κινητήρα με θερμικό υπερφόρτωσης (δικό του ή του εκκινητή του), η ρύθμιση υπερφόρτωσης, σε ρεύμα γραμμής." & vbNewLine & vbNewLine &
                "Δεν ελέγχονται:" & vbNewLine &
                "- κυκλώματα με παράλειψη μέσων προστασίας έναντι υπερφόρτωσης, και κουτιά σύνδεσης ή μεταγωγικοί διακόπτες που τροφοδοτούν έναν μόνο κινητήρα με δικό του θερμικό υπερφόρτωσης" & vbNewLine &
                "- κυκλώματα με Ib μεγαλύτερο από In (τα αναφέρει ο έλεγχος Ib ≤ In)" & vbNewLine &
                "- επεκτάσεις πινάκων, άγνωστα δίκτυα, εφεδρικά, PFC και κυκλώματα Φ/Β πλαισίων" & vbNewLine &
                "- είδη χωρίς επιλογή ή με 0%" & vbNewLine &
                "- πίνακες με ορισμένο ποσοστό εφεδρικού φορτίου, όταν είναι επιλεγμένο το ""Παράλειψη πινάκων με ορισμένο ποσοστό εφεδρικού φορτίου""" & vbNewLine & vbNewLine &
                "Κάθε είδος έχει τη δική του επιλογή και %· ένα είδος που δεν ορίστηκε ακόμη ξεκινά επιλεγμένο με " & 20.0 & "%. Οι ρυθμίσεις φυλάσσονται με τις επιλογές του προγράμματος σε αυτόν τον υπολογιστή, όχι στο έργο."
        End If
    End Function

    ''' <summary>
    ''' The dialog opens on the editor's form. Write errors are shown in a message box and not
    ''' passed on, so a failed export leaves the settings unchanged.
    ''' </summary>
    Private Sub ButtonExport_Click(sender As Object, e As EventArgs) Handles ButtonExport.Click
        Dim isEn = (Electrical2OMeditionFunctions.lang = "_en")
        Using sfd As New SaveFileDialog With {.Filter = FileFilter, .DefaultExt = "xml", .AddExtension = True, .FileName = "LoadAllowance.xml",
            .Title = If(isEn, "Export load allowance settings", "Εξαγωγή ρυθμίσεων περιθωρίου φορτίου")}
            If sfd.ShowDialog(FindForm()) <> DialogResult.OK Then Exit Sub
            Try
                ' The file holds exactly what LoadAllowanceAlarm.ToText returns; import reads it
                ' back through IsSettingsText and FromText.
                IO.File.WriteAllText(sfd.FileName, LoadAllowanceAlarm.ToText(), System.Text.Encoding.UTF8)
            Catch ex As Exception
                MessageBox.Show(FindForm(), If(isEn, "The file could not be written: ", "Το αρχείο δεν μπόρεσε να γραφτεί: ") & ex.Message, If(isEn, "Export", "Εξαγωγή"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    Private Sub ButtonImport_Click(sender As Object, e As EventArgs) Handles ButtonImport.Click
        Dim isEn = (Electrical2OMeditionFunctions.lang = "_en")
        Using ofd As New OpenFileDialog With {.Filter = FileFilter, .Title = If(isEn, "Import load allowance settings", "Εισαγωγή ρυθμίσεων περιθωρίου φορτίου")}
            If ofd.ShowDialog(FindForm()) <> DialogResult.OK Then Exit Sub
            Dim text As String
            Try
                ' ReadAllText detects the encoding from a byte order mark, so files written by
                ' export read back correctly.
                text = IO.File.ReadAllText(ofd.FileName)
            Catch ex As Exception
                MessageBox.Show(FindForm(), If(isEn, "The file could not be read: ", "Το αρχείο δεν μπόρεσε να διαβαστεί: ") & ex.Message, If(isEn, "Import", "Εισαγωγή"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            ' The content is checked before asking for confirmation, so a wrong file is refused
            ' without offering to replace anything.
            If Not LoadAllowanceAlarm.IsSettingsText(text) Then
                MessageBox.Show(FindForm(), If(isEn, "The file is not a load allowance settings file.", "Το αρχείο δεν είναι αρχείο ρυθμίσεων περιθωρίου φορτίου."), If(isEn, "Import", "Εισαγωγή"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' The default button is No (Button2), so pressing Enter does not replace the settings.
            If MessageBox.Show(FindForm(), If(isEn, "Replace all the load allowance settings shown with the ones of the file?", "Αντικατάσταση όλων των ρυθμίσεων περιθωρίου φορτίου με αυτές του αρχείου;"), If(isEn, "Import", "Εισαγωγή"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
            ' FromText replaces the settings, and RefreshSettings then rebuilds the grids with
            ' filling set, so no per-row events fire. SettingsChanged is then raised once for the
            ' whole import.
            LoadAllowanceAlarm.FromText(text)
            RefreshSettings()
            RaiseEvent SettingsChanged(Me, EventArgs.Empty)
        End Using
    End Sub

    ''' <summary>
    ''' The same InfoText that the Shared function builds, shown on the editor's form in the current
    ''' language.
    ''' </summary>
    Private Sub PictureBoxInfo_Click(sender As Object, e As EventArgs) Handles PictureBoxInfo.Click
        MessageBox.Show(FindForm(), InfoText(), If(Electrical2OMeditionFunctions.lang = "_en", "Information", "Πληροφορίες"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
