' Lets the user view and edit a ProjectInfo record through text boxes, pickers, logo pictures and
' a revisions grid. Init copies the record into the controls once, optionally seeding office
' fields from main.Options first, and only then sets IsInit. From then on each change handler
' writes the new value back into _ProjectInfo and sets HasChanges. The revisions grid and
' ProjectRevisions are kept index-for-index in step by the add, delete and move handlers. The main
' logo is always replaced through SetLogoImage, which disposes the old bitmap, and the Save-Load
' dialog exchanges office details through a hashtable that can also carry the logo image itself.
Imports ElectricalOMCommon

Public Class ProjectInfoControl
    ''' <summary>
    ''' The record being edited; every change handler writes into its properties, so it must be set
    ''' by Init before any handler runs with IsInit true.
    ''' </summary>
    Public _ProjectInfo As ProjectInfo
    ''' <summary>
    ''' Stays False until Init has filled every control, so the TextChanged and ValueChanged events
    ''' raised while filling are ignored; it also makes any later call to Init do nothing.
    ''' </summary>
    Private IsInit As Boolean = False
    ''' <summary>
    ''' Set to True by every edit path in this control and never cleared here.
    ''' </summary>
    Public HasChanges As Boolean
    Dim _main As main


    ''' <summary>
    ''' Joins the two names with " - " only when both are present; for example Firm "A" and office
    ''' "B" give "A - B", and an empty firm returns the office text, which may itself be empty.
    ''' </summary>
    Public Function getFirmOffice() As String
        If TextBoxFirm.Text.Length > 0 Then
            If TextBoxOfficeCompany.Text.Length > 0 Then
                Return TextBoxFirm.Text & " - " & TextBoxOfficeCompany.Text
            Else
                Return TextBoxFirm.Text
            End If
        Else
            Return TextBoxOfficeCompany.Text
        End If
    End Function

    ''' <summary>
    ''' Captions change only when lang is "_en"; for any other value the designer captions stay.
    ''' Only grid columns 1 to 3 get new headers, and column 0 keeps its designer header.
    ''' </summary>
    Public Sub SetLang()
        If lang = "_en" Then
            ButtonDefaults.Text = "Predefined"

            GroupBoxProject.Text = "Project info"
            LabelTitle.Text = "Project title"
            Label3.Text = "Client"
            Label4.Text = "Date"
            Label7.Text = "Firm"

            GroupBoxOffice.Text = "Designer office info"
            Label2.Text = "Office"
            Label5.Text = "Logo"
            Label1.Text = "Engineer"

            GroupBoxRevision.Text = "Project revisions"
            DataGridViewRevisions.Columns(1).HeaderText = "Revision by"
            DataGridViewRevisions.Columns(2).HeaderText = "Revision date"
            DataGridViewRevisions.Columns(3).HeaderText = "Comments"
            ToolStripButtonAdd.Text = "Insert new record"
            ToolStripButtonDel.Text = "Delete selected record"
            GroupBoxScenario.Text = "Load calculation scenarios"
            LabelScenario.Text = "Scenario"

            ButtonResetLogo.Text = "Reset"
            ButtonSaveLoad.Text = "Save - Load ..."
            Label6.Text = "Project no."
            Label8.Text = "Document no."
            Label9.Text = "Document title"
            ButtonRestore2.Text = "Remove"
            LabelLogo2.Text = "Logo 2"

            btnCustomAttr.Text = "Set Project Custom Attributes..."
        End If
    End Sub

    ''' <summary>
    ''' When fromopen is False, the logo path, office, designer and firm are first taken from the
    ''' Options defaults, so a new project starts from them. _main and _ProjectInfo are assigned
    ''' before the controls are filled, and IsInit is set last.
    ''' </summary>
    Public Sub Init(pi As ProjectInfo, main As main, fromopen As Boolean)
        If Not IsInit Then
            If Not fromopen Then
                pi.LogoDir = main.Options.PictureBoxLogo.Tag
                pi.OfficeCompany = main.Options.TextBoxOfficeCompany.Text
                pi.OfficeDesigner = main.Options.TextBoxDesigner.Text
                pi.Firm = main.Options.TextBoxFirm.Text
            End If
            SetLang()
            _main = main
            _ProjectInfo = pi
            TextBoxProjectTitle.Text = _ProjectInfo.Title
            TextBoxOfficeCompany.Text = _ProjectInfo.OfficeCompany
            TextBoxFirm.Text = _ProjectInfo.Firm
            TextBoxDesigner.Text = _ProjectInfo.OfficeDesigner
            TextBoxClient.Text = _ProjectInfo.Client
            TextBoxScenario.Text = _ProjectInfo.Scenario
            TextBoxProjectNo.Text = _ProjectInfo.ProjectNo
            TextBoxStudyNo.Text = _ProjectInfo.DocNo
            TextBoxStudyDescr.Text = _ProjectInfo.DocTitle
            ComboBoxStatus.Text = _ProjectInfo.Status
            ComboBoxStage.Text = _ProjectInfo.Stage
            ' Assigning a date outside the picker's allowed range throws, so the picker falls back
            ' to today's date in that case.
            Try
                DateTimePickerProjectDate.Value = _ProjectInfo.DesignDate
            Catch ex As Exception
                DateTimePickerProjectDate.Value = Today
            End Try
            Try   'read Logo
                ' If the file is not found, the picture stays empty and LogoDir is kept. Only a
                ' failure while loading the bitmap shows the message and clears the path.
                If FileExists(_ProjectInfo.LogoDir, 2000) Then
                    PictureBoxLogo.Image = New Bitmap(_ProjectInfo.LogoDir)
                End If
            Catch ex As Exception
                MessageBox.Show("Logo file cannot be found:" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                _ProjectInfo.LogoDir = ""
            End Try

            Try   'read Logo2
                ' Logo2 is checked for Nothing and for an empty string first, because the Remove
                ' button sets it to Nothing.
                If _ProjectInfo.Logo2 IsNot Nothing AndAlso _ProjectInfo.Logo2.Length > 0 AndAlso FileExists(_ProjectInfo.Logo2, 2000) Then
                    PictureBoxLogo2.Image = New Bitmap(_ProjectInfo.Logo2)
                End If
            Catch ex As Exception
                MessageBox.Show("Logo file cannot be found:" & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                _ProjectInfo.Logo2 = ""
            End Try

            CheckBoxUseLogo2.Checked = _ProjectInfo.UseLogo2

            ' Rows are added in list order, so grid row i shows ProjectRevisions(i); the cell,
            ' delete and move handlers all rely on this index match.
            DataGridViewRevisions.Rows.Clear()
            For Each rev As ProjectInfo.ProjectRevision In _ProjectInfo.ProjectRevisions
                DataGridViewRevisions.Rows.Add(rev.Revision, rev.RevisionBy, rev.RevisionDate, rev.RevisionComment)
            Next

            IsInit = True
        End If
    End Sub

    ''' <summary>
    ''' The text-box handlers all follow this pattern, reading the new text late-bound through
    ''' sender and copying it into the matching ProjectInfo property.
    ''' </summary>
    Private Sub TextBoxProjectTitle_TextChanged(sender As Object, e As EventArgs) Handles TextBoxProjectTitle.TextChanged
        If IsInit Then
            _ProjectInfo.Title = sender.text
            HasChanges = True
        End If
    End Sub

    Private Sub TextBoxClient_TextChanged(sender As Object, e As EventArgs) Handles TextBoxClient.TextChanged
        If IsInit Then
            _ProjectInfo.Client = sender.text
            HasChanges = True
        End If
    End Sub


    Private Sub TextBoxOfficeCompany_TextChanged(sender As Object, e As EventArgs) Handles TextBoxOfficeCompany.TextChanged
        If IsInit Then
            _ProjectInfo.OfficeCompany = sender.text
            HasChanges = True
        End If
    End Sub

    Private Sub TextBoxScenario_TextChanged(sender As Object, e As EventArgs) Handles TextBoxScenario.TextChanged
        If IsInit Then
            _ProjectInfo.Scenario = sender.text
            HasChanges = True
        End If
    End Sub

    ''' <summary>
    ''' Swaps the image in before disposing the old one, so the picture box never holds a disposed
    ''' image. Disposal is skipped when the same instance is passed again. Passing Nothing clears
    ''' the picture and lets go of any file a loaded bitmap still holds open.
    ''' </summary>
    Private Sub SetLogoImage(img As Image)
        Dim old As Image = PictureBoxLogo.Image
        PictureBoxLogo.Image = img
        If old IsNot Nothing AndAlso old IsNot img Then old.Dispose()
    End Sub

    ''' <summary>
    ''' The dialog opens on the current logo file when it exists. LogoDir is set before the bitmap
    ''' is built, so a failed load must reset it to empty and show the built-in default picture.
    ''' HasChanges is set after any OK, even if loading failed.
    ''' </summary>
    Public Sub PictureBoxLogo_Click(sender As Object, e As EventArgs) Handles PictureBoxLogo.Click
        Dim openFileDialog1 As New OpenFileDialog()
        If FileExists(_ProjectInfo.LogoDir, 2000) Then openFileDialog1.FileName = _ProjectInfo.LogoDir
        openFileDialog1.Filter = "Image Files|*.jpg;*.jpeg;*.png;*.bmp"
        If openFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            Try
                _ProjectInfo.LogoDir = openFileDialog1.FileName
                SetLogoImage(New Bitmap(openFileDialog1.FileName))
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                _ProjectInfo.LogoDir = ""
                SetLogoImage(My.Resources.garvavik_electricalom)
            End Try
            HasChanges = True
        End If
    End Sub

    Private Sub TextBoxDesigner_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDesigner.TextChanged
        If IsInit Then
            _ProjectInfo.OfficeDesigner = sender.text
            HasChanges = True
        End If
    End Sub

    Private Sub DateTimePickerProjectDate_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePickerProjectDate.ValueChanged
        If IsInit Then
            _ProjectInfo.DesignDate = DateTimePickerProjectDate.Value
            HasChanges = True
        End If
    End Sub

    ''' <summary>
    ''' Edits are copied only for rows that have a matching list entry, so a row index at or beyond
    ''' ProjectRevisions.Count is ignored. Columns 0 to 3 map to Revision, RevisionBy, RevisionDate
    ''' and RevisionComment; the cell value is assigned as an Object and converted to each field's
    ''' type by VB.
    ''' </summary>
    Private Sub DataGridViewRevisions_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewRevisions.CellValueChanged
        If IsInit Then
            If e.RowIndex >= 0 AndAlso e.RowIndex < _ProjectInfo.ProjectRevisions.Count Then
                If e.ColumnIndex = 0 Then
                    _ProjectInfo.ProjectRevisions(e.RowIndex).Revision = DataGridViewRevisions.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                ElseIf e.ColumnIndex = 1 Then
                    _ProjectInfo.ProjectRevisions(e.RowIndex).RevisionBy = DataGridViewRevisions.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                ElseIf e.ColumnIndex = 2 Then
                    _ProjectInfo.ProjectRevisions(e.RowIndex).RevisionDate = DataGridViewRevisions.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                ElseIf e.ColumnIndex = 3 Then
                    _ProjectInfo.ProjectRevisions(e.RowIndex).RevisionComment = DataGridViewRevisions.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                End If
                HasChanges = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The new revision is appended to both the list and the grid with its default values, which
    ''' keeps the indices aligned. The new last row is then selected and its first cell made current
    ''' for editing.
    ''' </summary>
    Private Sub ToolStripButtonAdd_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAdd.Click
        Dim rev As New ProjectInfo.ProjectRevision
        _ProjectInfo.ProjectRevisions.Add(rev)
        DataGridViewRevisions.Rows.Add(rev.Revision, rev.RevisionBy, rev.RevisionDate, rev.RevisionComment)
        DataGridViewRevisions.Rows(DataGridViewRevisions.Rows.Count - 1).Selected = True
        DataGridViewRevisions.CurrentCell = DataGridViewRevisions.Rows(DataGridViewRevisions.Rows.Count - 1).Cells(0)
        HasChanges = True
    End Sub

    ''' <summary>
    ''' Only the row of the first selected cell is deleted. EndEdit commits any pending cell edit
    ''' through CellValueChanged before the row goes, and the same index is then removed from the
    ''' grid and from the list.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDel.Click
        If DataGridViewRevisions.SelectedCells.Count > 0 Then
            Dim ans As DialogResult = DialogResult.No
            If lang = "_en" Then
                ans = MessageBox.Show("Delete selected record?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Else
                ans = MessageBox.Show("Διαγραφή επιλεγμένης εγγραφής;", "Μήνυμα", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            End If
            If ans = DialogResult.Yes Then
                DataGridViewRevisions.EndEdit()
                Dim selindex As Integer = DataGridViewRevisions.SelectedCells(0).RowIndex
                DataGridViewRevisions.Rows.RemoveAt(selindex)
                _ProjectInfo.ProjectRevisions.RemoveAt(selindex)
                DataGridViewRevisions.ClearSelection()
                HasChanges = True
                ' Shrinks the list's capacity to its count after the removal.
                _ProjectInfo.ProjectRevisions.TrimExcess() 'release memory
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the scenario picker for the active supply. On OK, assigning TextBoxScenario.Text goes
    ''' through its TextChanged handler, which stores Scenario and sets HasChanges.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim activeScns As New ActiveScenarios
        activeScns.main = _main
        activeScns.Supply = _main.ActiveSupply
        If activeScns.ShowDialog = DialogResult.OK Then
            TextBoxScenario.Text = activeScns.SelectedDescription
        End If
        activeScns.Dispose()
    End Sub

    Private Sub ButtonResetLogo_Click(sender As Object, e As EventArgs) Handles ButtonResetLogo.Click
        ' The path is set to the global logo file, while the picture shows the built-in resource
        ' image.
        _ProjectInfo.LogoDir = GlobalData.LogoFile
        SetLogoImage(My.Resources.garvavik_electricalom)
        HasChanges = True
    End Sub

    ''' <summary>
    ''' Copies the office defaults from Options. The text assignments update ProjectInfo through
    ''' their TextChanged handlers. The logo is a new Bitmap copied from the Options picture, so a
    ''' later SetLogoImage can dispose it without touching the Options image.
    ''' </summary>
    Private Sub ButtonDefaults_Click(sender As Object, e As EventArgs) Handles ButtonDefaults.Click
        _ProjectInfo.LogoDir = _main.Options.TextBoxLogo.Text
        SetLogoImage(New Bitmap(_main.Options.PictureBoxLogo.Image))
        TextBoxDesigner.Text = _main.Options.TextBoxDesigner.Text
        TextBoxOfficeCompany.Text = _main.Options.TextBoxOfficeCompany.Text
        TextBoxFirm.Text = _main.Options.TextBoxFirm.Text
        HasChanges = True
    End Sub

    ''' <summary>
    ''' Packs the current office details into a hashtable under the "DESIGN_OFFICE" node, using the
    ''' keys Firm, OfficeCompany, Designer, Logo and LogoImg. LogoImg holds the picture converted to
    ''' a string, so the image can be restored even when the stored path no longer exists.
    ''' </summary>
    Private Sub ButtonSaveLoad_Click(sender As Object, e As EventArgs) Handles ButtonSaveLoad.Click
        Dim stddetails As New StoredDetails
        stddetails.NODE = "DESIGN_OFFICE"

        If lang = "_en" Then
            stddetails.Text = "Save - Load"
        Else
            stddetails.Text = "Αποθήκευση - Φόρτωση"
        End If

        stddetails.DATA.Add(stddetails.NODE, New Hashtable)

        stddetails.TextBox1.Text = TextBoxOfficeCompany.Text
        stddetails.DATA(stddetails.NODE).Add("Firm", TextBoxFirm.Text)
        stddetails.DATA(stddetails.NODE).Add("OfficeCompany", TextBoxOfficeCompany.Text)
        stddetails.DATA(stddetails.NODE).Add("Designer", TextBoxDesigner.Text)
        stddetails.DATA(stddetails.NODE).Add("Logo", _ProjectInfo.LogoDir)
        If PictureBoxLogo.Image IsNot Nothing Then
            stddetails.DATA(stddetails.NODE).Add("LogoImg", ImageToString(PictureBoxLogo.Image, Nothing))
        Else
            stddetails.DATA(stddetails.NODE).Add("LogoImg", "")
        End If

        ' Filters and ComboBox1 items are added as parallel lists: the filter keys are the same in
        ' both languages and only the shown labels differ. Index 0 is then selected.
        If lang = "_en" Then
            stddetails.Filters.Add("Firm")
            stddetails.ComboBox1.Items.Add("Firm")
            stddetails.Filters.Add("OfficeCompany")
            stddetails.ComboBox1.Items.Add("Office")
            stddetails.Filters.Add("Designer")
            stddetails.ComboBox1.Items.Add("Designer")
        Else
            stddetails.Filters.Add("Firm")
            stddetails.ComboBox1.Items.Add("Ετερεία")
            stddetails.Filters.Add("OfficeCompany")
            stddetails.ComboBox1.Items.Add("Γραφείο")
            stddetails.Filters.Add("Designer")
            stddetails.ComboBox1.Items.Add("Μελετητής")
        End If


        stddetails.ComboBox1.SelectedIndex = 0

        ' On OK the values are read back by the same keys, and the text assignments update
        ' ProjectInfo through their handlers. The logo is loaded from the stored path if that file
        ' exists, and otherwise rebuilt from LogoImg.
        If stddetails.ShowDialog = DialogResult.OK Then 'alagi text

            TextBoxFirm.Text = stddetails.DATA(stddetails.NODE).item("Firm")
            TextBoxOfficeCompany.Text = stddetails.DATA(stddetails.NODE).item("OfficeCompany")
            TextBoxDesigner.Text = stddetails.DATA(stddetails.NODE).item("Designer")
            _ProjectInfo.LogoDir = stddetails.DATA(stddetails.NODE).item("Logo")
            If FileExists(_ProjectInfo.LogoDir, 2000) Then
                Try
                    SetLogoImage(New Bitmap(_ProjectInfo.LogoDir))
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    _ProjectInfo.LogoDir = ""
                    SetLogoImage(My.Resources.garvavik_electricalom)
                End Try
            Else
                ' Stays True unless the image is fully rebuilt, so an empty LogoImg and an
                ' exception both end in the warning and the default logo.
                Dim IsExc As Boolean = True
                Try
                    If stddetails.DATA(stddetails.NODE).item("LogoImg") IsNot Nothing AndAlso stddetails.DATA(stddetails.NODE).item("LogoImg").ToString.Length > 0 Then
                        Dim imgb As Image = StringToImage(stddetails.DATA(stddetails.NODE).item("LogoImg"))
                        ' The file-name base defaults to a new GUID string and is replaced by the
                        ' first non-empty value among firm, office and designer.
                        Dim txt As String = getGUID(False)
                        If TextBoxFirm.Text.Length > 0 Then
                            txt = TextBoxFirm.Text
                        ElseIf TextBoxOfficeCompany.Text.Length > 0 Then
                            txt = TextBoxOfficeCompany.Text
                        ElseIf TextBoxDesigner.Text.Length > 0 Then
                            txt = TextBoxDesigner.Text
                        End If
                        ' Turns characters that are unsafe in file names into "_"; for example
                        ' "A/B. Ltd" becomes "A_B_ Ltd".
                        txt = txt.Replace("#", "_").
                            Replace("\", "_").
                            Replace("/", "_").
                            Replace("?", "_").
                            Replace("%", "_").
                            Replace("*", "_").
                            Replace(":", "_").
                            Replace("|", "_").
                            Replace("""", "_").
                            Replace("<", "_").
                            Replace(">", "_").
                            Replace(".", "_") ' Or any other forbidden character
                        ' With the example above, the file becomes DataDirectory()\_logo_A_B_
                        ' Ltd.jpg.
                        Dim file_name As String = DataDirectory() & "\_logo_" & txt & ".jpg"
                        ' The same office details always give the same file name, so a reload
                        ' replaces the earlier copy.
                        ' Releases the current picture, which may still hold this file open.
                        SetLogoImage(Nothing)
                        ' Any earlier copy is deleted before saving, and the picture is then
                        ' reloaded from the new file so that LogoDir and the shown image match.
                        If FileExists(file_name, 2000) Then System.IO.File.Delete(file_name)
                        imgb.Save(file_name)
                        _ProjectInfo.LogoDir = file_name
                        SetLogoImage(New Bitmap(_ProjectInfo.LogoDir))

                        IsExc = False
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                If IsExc Then
                    MessageBox.Show("Logo file not found", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    _ProjectInfo.LogoDir = ""
                    SetLogoImage(My.Resources.garvavik_electricalom)
                End If
            End If
        End If
        stddetails.Dispose()
    End Sub


    ''' <summary>
    ''' The project number, document number and document title boxes each write to their own
    ''' ProjectInfo field, in the same way as the other text boxes.
    ''' </summary>
    Private Sub TextBoxProjectNo_TextChanged(sender As Object, e As EventArgs) Handles TextBoxProjectNo.TextChanged
        If IsInit Then
            _ProjectInfo.ProjectNo = sender.text
            HasChanges = True
        End If
    End Sub


    Private Sub TextBoxFirm_TextChanged(sender As Object, e As EventArgs) Handles TextBoxFirm.TextChanged
        If IsInit Then
            _ProjectInfo.Firm = sender.text
            HasChanges = True
        End If
    End Sub

    Private Sub TextBoxStudyNo_TextChanged(sender As Object, e As EventArgs) Handles TextBoxStudyNo.TextChanged
        If IsInit Then
            _ProjectInfo.DocNo = sender.text
            HasChanges = True
        End If
    End Sub


    Private Sub TextBoxStudyDescr_TextChanged(sender As Object, e As EventArgs) Handles TextBoxStudyDescr.TextChanged
        If IsInit Then
            _ProjectInfo.DocTitle = sender.text
            HasChanges = True
        End If
    End Sub

    ''' <summary>
    ''' Both combo handlers read the combo's own Text, which covers typed text as well as picked
    ''' items.
    ''' </summary>
    Private Sub ComboBoxStatus_TextChanged(sender As Object, e As EventArgs) Handles ComboBoxStatus.TextChanged
        If IsInit Then
            _ProjectInfo.Status = ComboBoxStatus.Text
            HasChanges = True
        End If
    End Sub

    Private Sub ComboBoxStage_TextChanged(sender As Object, e As EventArgs) Handles ComboBoxStage.TextChanged
        If IsInit Then
            _ProjectInfo.Stage = ComboBoxStage.Text
            HasChanges = True
        End If
    End Sub

    ''' <summary>
    ''' Works like the main logo click but assigns the picture directly. A failed load leaves no
    ''' picture and an empty Logo2, with no default image.
    ''' </summary>
    Private Sub PictureBoxLogo2_Click(sender As Object, e As EventArgs) Handles PictureBoxLogo2.Click
        Dim openFileDialog1 As New OpenFileDialog()
        If FileExists(_ProjectInfo.Logo2, 2000) Then openFileDialog1.FileName = _ProjectInfo.Logo2
        openFileDialog1.Filter = "Image Files|*.jpg;*.jpeg;*.png;*.bmp"
        If openFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            Try
                _ProjectInfo.Logo2 = openFileDialog1.FileName
                PictureBoxLogo2.Image = New Bitmap(openFileDialog1.FileName)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                _ProjectInfo.Logo2 = ""
                PictureBoxLogo2.Image = Nothing
            End Try
            HasChanges = True
        End If
    End Sub

    ''' <summary>
    ''' Shows a fixed English message whatever the value of lang.
    ''' </summary>
    Private Sub PictureBox27_Click(sender As Object, e As EventArgs) Handles PictureBox27.Click
        MessageBox.Show("Used in the report's cover page", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CheckBoxUseLogo2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUseLogo2.CheckedChanged
        If IsInit Then
            _ProjectInfo.UseLogo2 = CheckBoxUseLogo2.Checked
            HasChanges = True
        End If
    End Sub

    ''' <summary>
    ''' Sets Logo2 to Nothing rather than an empty string, which Init's Nothing check allows for.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles ButtonRestore2.Click
        _ProjectInfo.Logo2 = Nothing
        PictureBoxLogo2.Image = Nothing
        HasChanges = True
    End Sub

    'Custom attributes editor
    Private _CustAttrEditor As CustomAttributesForm = Nothing
    ''' <summary>
    ''' Returns Nothing until the custom attributes button has been clicked at least once.
    ''' </summary>
    Public ReadOnly Property CustAttrEditor As CustomAttributesForm
        Get
            Return _CustAttrEditor
        End Get
    End Property

    ''' <summary>
    ''' One editor form is kept and reused across clicks, and a new one is created only after it has
    ''' been disposed. The mode is set before every ShowDialog, and HasChanges is set whatever the
    ''' dialog returns.
    ''' </summary>
    Private Sub btnCustomAttr_Click(sender As Object, e As EventArgs) Handles btnCustomAttr.Click
        If _CustAttrEditor Is Nothing OrElse _CustAttrEditor.IsDisposed Then
            _CustAttrEditor = New CustomAttributesForm(_main)
        End If
        _CustAttrEditor.AttrEditor.Mode = CustomAttributesEditor.AttributesEditorMode.ProjectEdit
        _CustAttrEditor.ShowDialog(Me)
        HasChanges = True
    End Sub

    ''' <summary>
    ''' Swaps ProjectRevisions(i) with the entry above it, then moves the same grid row object up
    ''' one place. For example, with rows A, B, C and B selected (i = 1), both become B, A, C. The
    ''' selection follows the moved row in the same column, and the top row (i = 0) is left alone.
    ''' EndEdit first commits any open edit to the row before it moves.
    ''' </summary>
    Private Sub ToolStripButtonMoveUp_Click(sender As Object, e As EventArgs) Handles ToolStripButtonMoveUp.Click
        If DataGridViewRevisions.SelectedCells.Count > 0 Then
            DataGridViewRevisions.EndEdit()
            Dim i As Integer = DataGridViewRevisions.SelectedCells(0).RowIndex
            Dim j As Integer = DataGridViewRevisions.SelectedCells(0).ColumnIndex
            If i > 0 Then
                Dim selrev As ProjectInfo.ProjectRevision = _ProjectInfo.ProjectRevisions(i)

                _ProjectInfo.ProjectRevisions(i) = _ProjectInfo.ProjectRevisions(i - 1)
                _ProjectInfo.ProjectRevisions(i - 1) = selrev

                Dim selrow As DataGridViewRow = DataGridViewRevisions.Rows(i)

                DataGridViewRevisions.Rows.RemoveAt(i)
                DataGridViewRevisions.Rows.Insert(i - 1, selrow)
                DataGridViewRevisions.ClearSelection()
                DataGridViewRevisions.Rows(i - 1).Cells(j).Selected = True
                DataGridViewRevisions.CurrentCell = DataGridViewRevisions.Rows(i - 1).Cells(j)


                HasChanges = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The lower limit is checked against the grid's row count, which works only while the grid and
    ''' the list hold the same number of entries. The last row does not move; otherwise this mirrors
    ''' the move-up handler with i + 1.
    ''' </summary>
    Private Sub ToolStripButtonMoveDown_Click(sender As Object, e As EventArgs) Handles ToolStripButtonMoveDown.Click
        If DataGridViewRevisions.SelectedCells.Count > 0 Then
            DataGridViewRevisions.EndEdit()
            Dim i As Integer = DataGridViewRevisions.SelectedCells(0).RowIndex
            Dim j As Integer = DataGridViewRevisions.SelectedCells(0).ColumnIndex
            If i < DataGridViewRevisions.Rows.Count - 1 Then
                Dim selrev As ProjectInfo.ProjectRevision = _ProjectInfo.ProjectRevisions(i)

                _ProjectInfo.ProjectRevisions(i) = _ProjectInfo.ProjectRevisions(i + 1)
                _ProjectInfo.ProjectRevisions(i + 1) = selrev

                Dim selrow As DataGridViewRow = DataGridViewRevisions.Rows(i)

                DataGridViewRevisions.Rows.RemoveAt(i)
                DataGridViewRevisions.Rows.Insert(i + 1, selrow)
                DataGridViewRevisions.ClearSelection()
                DataGridViewRevisions.Rows(i + 1).Cells(j).Selected = True
                DataGridViewRevisions.CurrentCell = DataGridViewRevisions.Rows(i + 1).Cells(j)
                HasChanges = True
            End If
        End If
    End Sub
End Class
