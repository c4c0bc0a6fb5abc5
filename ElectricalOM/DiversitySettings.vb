''' <summary>
''' The library of diversity templates (DiversityTemplate.LoadLibrary / SaveLibrary): templates
''' are added, renamed, deleted, filled from Table H2 for a premises type, and their factors
''' (largest, second and the other circuits) edited per circuit kind. OK saves the library.
''' </summary>
Public Class DiversitySettings
    Inherits Form

    ''' <summary>
    ''' The working copy of the library. List items wrap these same objects, so edits change the
    ''' templates in place, and only OK writes them to the library.
    ''' </summary>
    Private ReadOnly _templates As New List(Of DiversityTemplate)
    ''' <summary>
    ''' True while code itself fills the list, name box or grid. The change handlers then ignore the
    ''' events this raises instead of writing back into the template.
    ''' </summary>
    Private _filling As Boolean

    Friend WithEvents ListBoxTemplates As New ListBox With {.Location = New Point(12, 12), .Size = New Size(200, 372), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left, .IntegralHeight = False}
    Friend WithEvents ButtonNew As New Button With {.Text = "New", .Location = New Point(12, 392), .Size = New Size(96, 25), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
    Friend WithEvents ButtonDelete As New Button With {.Text = "Delete", .Location = New Point(116, 392), .Size = New Size(96, 25), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
    Friend WithEvents LabelName As New Label With {.AutoSize = True, .Location = New Point(224, 16), .Text = "Name"}
    Friend WithEvents TextBoxName As New TextBox With {.Location = New Point(280, 12), .Size = New Size(468, 23), .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
    Friend WithEvents ComboBoxH2 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(224, 44), .Size = New Size(360, 23)}
    Friend WithEvents ButtonH2 As New Button With {.Text = "Fill from Table H2", .Location = New Point(592, 43), .Size = New Size(156, 25)}
    Friend WithEvents DataGridViewRows As New DataGridView With {.Location = New Point(224, 76), .Size = New Size(524, 308), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right,
        .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(592, 392), .Size = New Size(75, 25), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .Location = New Point(673, 392), .Size = New Size(75, 25), .DialogResult = DialogResult.Cancel, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New()
        Text = "Diversity templates"
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(760, 429)
        ' Phase and kind are read-only labels. The three factors start at column 2, and
        ' CellValueChanged maps column c to Factors(c - 2).
        DataGridViewRows.Columns.Add("Phase", "Phase")
        DataGridViewRows.Columns.Add("Kind", "Circuit kind")
        DataGridViewRows.Columns.Add("F1", "Largest")
        DataGridViewRows.Columns.Add("F2", "Second")
        DataGridViewRows.Columns.Add("F3", "Others")
        DataGridViewRows.Columns(0).ReadOnly = True
        DataGridViewRows.Columns(1).ReadOnly = True
        DataGridViewRows.Columns(1).FillWeight = 300
        ' The combo items follow TableH2PremisesTypes in the same order, so ButtonH2 uses
        ' SelectedIndex to pick the premises type back out of that sequence.
        For Each p In DiversityTemplate.TableH2PremisesTypes
            ComboBoxH2.Items.Add(DiversityTemplate.TableH2Name(p))
        Next
        If ComboBoxH2.Items.Count > 0 Then ComboBoxH2.SelectedIndex = 0
        Controls.AddRange(New Control() {ListBoxTemplates, ButtonNew, ButtonDelete, LabelName, TextBoxName, ComboBoxH2, ButtonH2, DataGridViewRows, OK_Button, Cancel_Button})
        CancelButton = Cancel_Button
        ' If the load fails, _templates stays empty and the form still opens.
        Try
            _templates.AddRange(DiversityTemplate.LoadLibrary())
        Catch ex As Exception
            MessageBox.Show("The library of diversity templates could not be read: " & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        ' Selects the first template, or none when the library is empty, which disables the
        ' editing controls.
        FillList(If(_templates.Count > 0, _templates(0), Nothing))
    End Sub

    Private ReadOnly Property Selected As DiversityTemplate
        Get
            ' Nothing when no item is selected.
            Return TryCast(ListBoxTemplates.SelectedItem, TemplateItem)?.Template
        End Get
    End Property

    ''' <summary>The list entry of a template, shown by its name.</summary>
    Private Class TemplateItem
        Public Template As DiversityTemplate
        Public Overrides Function ToString() As String
            Return If(String.IsNullOrEmpty(Template.Name), "(no name)", Template.Name)
        End Function
    End Class

    ''' <summary>
    ''' Rebuilds the list and selects the entry whose template is the same object as selectTemplate.
    ''' _filling suppresses SelectedIndexChanged while items are added, so the grid is shown once,
    ''' at the end.
    ''' </summary>
    Private Sub FillList(selectTemplate As DiversityTemplate)
        _filling = True
        ListBoxTemplates.Items.Clear()
        For Each t In _templates
            Dim item As New TemplateItem With {.Template = t}
            ListBoxTemplates.Items.Add(item)
            If t Is selectTemplate Then ListBoxTemplates.SelectedItem = item
        Next
        _filling = False
        ShowTemplate()
    End Sub

    Private Sub ShowTemplate()
        _filling = True
        Dim t = Selected
        ' With no template selected, renaming, filling and deleting are disabled and the grid is
        ' left empty.
        TextBoxName.Enabled = t IsNot Nothing
        ButtonH2.Enabled = t IsNot Nothing
        ButtonDelete.Enabled = t IsNot Nothing
        TextBoxName.Text = If(t Is Nothing, "", t.Name)
        DataGridViewRows.Rows.Clear()
        If t IsNot Nothing Then
            For Each r In t.Rows
                ' Phase 1 shows as 1ph and any other value as 3ph, and a lift row gets " (lift)"
                ' after its description. The row Tag keeps the template row so that an edit can be
                ' written back to it.
                Dim i = DataGridViewRows.Rows.Add(If(r.Phase = 1, "1ph", "3ph"), r.Description & If(r.Lift, " (lift)", ""), r.Factors(0), r.Factors(1), r.Factors(2))
                DataGridViewRows.Rows(i).Tag = r
            Next
        End If
        _filling = False
    End Sub

    Private Sub ListBoxTemplates_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxTemplates.SelectedIndexChanged
        If Not _filling Then ShowTemplate()
    End Sub

    Private Sub TextBoxName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxName.TextChanged
        If _filling OrElse Selected Is Nothing Then Return
        Selected.Name = TextBoxName.Text
        ' The list shows the new name.
        _filling = True
        ListBoxTemplates.Items(ListBoxTemplates.SelectedIndex) = ListBoxTemplates.SelectedItem
        _filling = False
    End Sub

    Private Sub ButtonNew_Click(sender As Object, e As EventArgs) Handles ButtonNew.Click
        Dim t As New DiversityTemplate("New template")
        ' A new template gets one row for each kind before it is listed and selected.
        t.AddMissingRows(DiversityTemplate.Kinds())
        _templates.Add(t)
        FillList(t)
    End Sub

    Private Sub ButtonDelete_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click
        If Selected Is Nothing Then Return
        If MessageBox.Show("Delete the template """ & Selected.Name & """?", Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
        ' After a delete, the first remaining template is selected, not the neighbour of the
        ' deleted one.
        _templates.Remove(Selected)
        FillList(If(_templates.Count > 0, _templates(0), Nothing))
    End Sub

    Private Sub ButtonH2_Click(sender As Object, e As EventArgs) Handles ButtonH2.Click
        If Selected Is Nothing OrElse ComboBoxH2.SelectedIndex < 0 Then Return
        ' The premises type comes from the same sequence that filled the combo. ShowTemplate then
        ' shows the replaced rows.
        Selected.LoadTableH2(DiversityTemplate.TableH2PremisesTypes(ComboBoxH2.SelectedIndex), DiversityTemplate.Kinds())
        ShowTemplate()
    End Sub

    ''' <summary>A factor typed in is kept when it is a number from 0 to 1; otherwise the cell goes back.</summary>
    Private Sub DataGridViewRows_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewRows.CellValueChanged
        ' Columns 0 and 1 are labels, and a header cell has row index -1.
        If _filling OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 2 Then Return
        Dim r = TryCast(DataGridViewRows.Rows(e.RowIndex).Tag, DiversityTemplateRow)
        If r Is Nothing Then Return
        Dim value As Double
        ' Bounds are inclusive. Typing 0.75 in column 3 sets Factors(1) to 0.75, while 1.2 or text
        ' that is not a number puts the stored factor back in the cell.
        If Double.TryParse(CStr(DataGridViewRows.Rows(e.RowIndex).Cells(e.ColumnIndex).Value), value) AndAlso value >= 0 AndAlso value <= 1 Then
            r.Factors(e.ColumnIndex - 2) = value
        Else
            ' Keeps the restoring assignment from re-entering this handler.
            _filling = True
            DataGridViewRows.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = r.Factors(e.ColumnIndex - 2)
            _filling = False
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Commits a cell still in edit so that its value goes through CellValueChanged before the
        ' save.
        DataGridViewRows.EndEdit()
        Try
            DiversityTemplate.SaveLibrary(_templates)
        Catch ex As Exception
            MessageBox.Show("The library of diversity templates could not be saved: " & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' After a failed save the dialog stays open with the edits kept.
            Return
        End Try
        ' The dialog returns OK only after a successful save.
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
