' Edits the project's list of extra report documents in place: the CheckedListBox mirrors
' Documents index for index, and each add, copy, remove, tick or text edit changes the project's
' own list at once. Selecting a row runs ShowSelected, which loads that document into the
' description and content boxes, and the TextChanged handlers write edits back to it. The _loading
' flag is raised whenever code fills the boxes, so those handlers do not write back. _main must be
' set before the form loads.
Imports ElectricalOMCommon

''' <summary>
''' The project's extra documents for the reports (ProjectData.ExtraDocumentForReport): a list of
''' documents, each with a description, rich-text content and whether the reports leave it out
''' (unticked), under the section title ExtraDocumentForReportTite. Add, Copy and Remove change
''' the list; edits go straight into the project's documents.
''' </summary>
Public Class ProjectNotes
    Inherits Form

    Public _main As main

    Private ReadOnly _title As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly _list As New CheckedListBox With {.Dock = DockStyle.Left, .Width = 220, .CheckOnClick = True}
    Private ReadOnly _description As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly _content As New RichTextBox With {.Dock = DockStyle.Fill}
    Private ReadOnly _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36}
    Private ReadOnly _add As New Button With {.Text = "Add"}
    Private ReadOnly _copy As New Button With {.Text = "Copy"}
    Private ReadOnly _remove As New Button With {.Text = "Remove"}
    ''' <summary>
    ''' True while code itself sets the boxes, so their TextChanged handlers leave the project
    ''' untouched.
    ''' </summary>
    Private _loading As Boolean

    Public Sub New()
        Me.Text = "Extra documents"
        Me.Size = New Size(760, 520)
        _buttons.Controls.AddRange(New Control() {_add, _copy, _remove})
        Dim right As New Panel With {.Dock = DockStyle.Fill}
        right.Controls.Add(_content)
        right.Controls.Add(_description)
        Me.Controls.Add(right)
        Me.Controls.Add(_list)
        Me.Controls.Add(_title)
        Me.Controls.Add(_buttons)
        ' The name counts from the current size, so with 2 documents the new one is "Document 3";
        ' after a removal, names can repeat.
        AddHandler _add.Click, Sub() AddDocument(New DocumentForReport With {.Description = "Document " & (Documents.Count + 1), .Content = ""})
        AddHandler _copy.Click, Sub() If Selected IsNot Nothing Then AddDocument(Selected.Clone())
        AddHandler _remove.Click, AddressOf RemoveSelected
        AddHandler _list.SelectedIndexChanged, Sub() ShowSelected()
        ' ItemCheck fires before the tick changes, which is why e.NewValue is read; an unticked
        ' row marks its document Excluded.
        AddHandler _list.ItemCheck, Sub(s, e) Documents(e.Index).Excluded = (e.NewValue = CheckState.Unchecked)
        AddHandler _title.TextChanged, Sub() If Not _loading Then _main.ProjectData.ExtraDocumentForReportTite = _title.Text
        AddHandler _description.TextChanged, AddressOf DescriptionChanged
        ' Content is always stored back as RTF, even when it was loaded as plain text.
        AddHandler _content.TextChanged, Sub() If Not _loading AndAlso Selected IsNot Nothing Then Selected.Content = _content.Rtf
    End Sub

    Private ReadOnly Property Documents As List(Of DocumentForReport)
        Get
            Return _main.ProjectData.ExtraDocumentForReport
        End Get
    End Property

    Private ReadOnly Property Selected As DocumentForReport
        Get
            ' This is valid only while list rows and Documents keep the same indexes.
            If _list.SelectedIndex < 0 Then Return Nothing
            Return Documents(_list.SelectedIndex)
        End Get
    End Property

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        _loading = True
        _title.Text = _main.ProjectData.ExtraDocumentForReportTite
        For Each d As DocumentForReport In Documents
            _list.Items.Add(d.Description, Not d.Excluded)
        Next
        _loading = False
        ' Setting SelectedIndex raises SelectedIndexChanged, which runs ShowSelected; an empty
        ' list calls it directly to disable the editors.
        If _list.Items.Count > 0 Then _list.SelectedIndex = 0 Else ShowSelected()
    End Sub

    Private Sub AddDocument(d As DocumentForReport)
        Documents.Add(d)
        _list.Items.Add(d.Description, Not d.Excluded)
        _list.SelectedIndex = _list.Items.Count - 1
    End Sub

    Private Sub RemoveSelected()
        Dim i As Integer = _list.SelectedIndex
        If i < 0 Then Return
        Documents.RemoveAt(i)
        _list.Items.RemoveAt(i)
        ' Selection stays at the same index or moves to the new last row, so removing index 2 of
        ' three rows selects index 1.
        If _list.Items.Count > 0 Then _list.SelectedIndex = Math.Min(i, _list.Items.Count - 1) Else ShowSelected()
    End Sub

    Private Sub ShowSelected()
        _loading = True
        Dim d As DocumentForReport = Selected
        _description.Enabled = d IsNot Nothing
        _content.Enabled = d IsNot Nothing
        _description.Text = If(d Is Nothing, "", d.Description)
        If d Is Nothing OrElse String.IsNullOrEmpty(d.Content) Then
            _content.Clear()
        ElseIf d.Content.StartsWith("{\rtf") Then
            _content.Rtf = d.Content
        Else
            _content.Text = d.Content
        End If
        _loading = False
    End Sub

    Private Sub DescriptionChanged(sender As Object, e As EventArgs)
        If _loading OrElse Selected Is Nothing Then Return
        Selected.Description = _description.Text
        ' The flag is raised while the row text is replaced, so handlers run by that change do not
        ' write back.
        _loading = True
        _list.Items(_list.SelectedIndex) = _description.Text
        _loading = False
    End Sub
End Class
