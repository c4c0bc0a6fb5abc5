' The form edits the types loaded in GlobalData in place rather than a working copy. Each add or
' remove updates both the phase's list and that phase's ID-keyed Data entry, so the two stay in
' step. Changing the phase refills the list through _fill, and the list selection drives the grid
' and the Remove button. Only types with an XElement are written on Save, and any close without a
' successful save reloads the file.
Namespace Data.FinalCircuits
''' <summary>
''' Library of the final circuit types (GlobalData.FinalCircuitTypes): the types of one phase count
''' in a list, the selected one in a property grid. Add makes a new type, Copy a copy of the selected
''' one, Remove takes out a type that is not a system type; the built-in PFC, spare and PV panel types
''' are not listed. Save writes the types to FileFinalCircuitTypes and reloads them; Cancel reloads
''' the file, dropping the edits.
''' </summary>
Public Class EditFinalCircuitTypes
    Inherits Form

    Private ReadOnly _phase As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Top}
    Private WithEvents _list As New ListBox With {.Dock = DockStyle.Fill}
    Private ReadOnly _grid As New PropertyGrid With {.Dock = DockStyle.Fill, .ToolbarVisible = False}
    Private ReadOnly _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34}
    Private WithEvents _add As New Button
    Private WithEvents _copy As New Button
    Private WithEvents _remove As New Button
    Private WithEvents _save As New Button
    Private WithEvents _cancel As New Button
    Private ReadOnly _en As Boolean = Electrical2OMeditionFunctions.lang = "_en"
    Private _saved As Boolean

    Public Sub New()
        Text = If(_en, "Element types", "Τύποι στοιχείων")
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(820, 560)
        _add.Text = If(_en, "Add", "Προσθήκη")
        _copy.Text = If(_en, "Copy", "Αντιγραφή")
        _remove.Text = If(_en, "Remove", "Διαγραφή")
        _save.Text = If(_en, "Save", "Αποθήκευση")
        _cancel.Text = If(_en, "Cancel", "Άκυρο")
        _buttons.Controls.AddRange(New Control() {_add, _copy, _remove, _save, _cancel})
        _phase.Items.AddRange(If(_en, New Object() {"Single phase", "Three phase"}, New Object() {"Μονοφασικά", "Τριφασικά"}))
        Dim split As New SplitContainer With {.Dock = DockStyle.Fill, .SplitterDistance = 280}
        split.Panel1.Controls.Add(_list)
        split.Panel1.Controls.Add(_phase)
        split.Panel2.Controls.Add(_grid)
        Controls.Add(split)
        Controls.Add(_buttons)
        CancelButton = _cancel
        AddHandler _phase.SelectedIndexChanged, Sub() _fill(Nothing)
        ' Setting the index after the handler is attached raises SelectedIndexChanged, which fills
        ' the list for the first time.
        _phase.SelectedIndex = 0
    End Sub

    Private ReadOnly Property _phase_count As Integer
        Get
            ' Index 1 means three phase; any other index, including -1, reads as single phase.
            Return If(_phase.SelectedIndex = 1, 3, 1)
        End Get
    End Property

    Private ReadOnly Property _types As List(Of FinalCircuitType)
        Get
            Return If(_phase_count = 1, GlobalData.FinalCircuitTypes.SinglePhaseFinalCircuitTypes, GlobalData.FinalCircuitTypes.ThreePhaseFinalCircuitTypes)
        End Get
    End Property

    Private Shared Function _built_in(t As FinalCircuitType) As Boolean
        ' This is a reference comparison, so only these exact shared instances are hidden from the
        ' list and skipped on Save.
        Return t Is GlobalData.FinalCircuitTypes.PowerFactorCorrector OrElse t Is GlobalData.FinalCircuitTypes.Spare OrElse t Is GlobalData.FinalCircuitTypes.PVPanel
    End Function

    Private Sub _fill(selected As FinalCircuitType)
        _list.Items.Clear()
        For Each t In _types
            If Not _built_in(t) Then _list.Items.Add(t)
        Next
        If selected IsNot Nothing Then
            ' Setting the selection raises SelectedIndexChanged, which loads the grid and sets
            ' Remove.
            _list.SelectedItem = selected
        ElseIf _list.Items.Count > 0 Then
            _list.SelectedIndex = 0
        Else
            ' With no items, no selection event fires, so the grid is cleared here instead.
            _grid.SelectedObject = Nothing
        End If
    End Sub

    Private Sub _list_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _list.SelectedIndexChanged
        _grid.SelectedObject = _list.SelectedItem
        ' System types stay visible and editable but cannot be removed.
        _remove.Enabled = _list.SelectedItem IsNot Nothing AndAlso Not CType(_list.SelectedItem, FinalCircuitType).System
    End Sub

    Private Sub _add_type(t As FinalCircuitType)
        _types.Add(t)
        ' Data is keyed by the phase count as text, "1" or "3", and each phase's types are keyed
        ' by ID within it.
        GlobalData.FinalCircuitTypes.Data(CStr(_phase_count)).Add(t.ID, t)
        _fill(t)
    End Sub

    Private Sub _add_Click(sender As Object, e As EventArgs) Handles _add.Click
        _add_type(New FinalCircuitType(_phase_count))
    End Sub

    Private Sub _copy_Click(sender As Object, e As EventArgs) Handles _copy.Click
        If _list.SelectedItem Is Nothing Then Return
        Dim t As FinalCircuitType = CType(_list.SelectedItem, FinalCircuitType).Clone()
        ' Only the English description gets the suffix, in the current UI language.
        t.DescriptionEn = t.DescriptionEn & If(_en, " (copy)", " (αντίγραφο)")
        _add_type(t)
    End Sub

    Private Sub _remove_Click(sender As Object, e As EventArgs) Handles _remove.Click
        Dim t As FinalCircuitType = TryCast(_list.SelectedItem, FinalCircuitType)
        ' This repeats the Remove button's enabled rule before anything is changed.
        If t Is Nothing OrElse t.System Then Return
        If MessageBox.Show(If(_en, "Remove the type '", "Διαγραφή του τύπου '") & t.ToString & "'?", Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return
        _types.Remove(t)
        ' The type is removed from both stores, the same pair that _add_type fills.
        GlobalData.FinalCircuitTypes.Data(CStr(_phase_count)).Remove(t.ID)
        _fill(Nothing)
    End Sub

    Private Sub _save_Click(sender As Object, e As EventArgs) Handles _save.Click
        Dim root As New XElement("FinalCircuitTypes")
        For Each list In {GlobalData.FinalCircuitTypes.SinglePhaseFinalCircuitTypes, GlobalData.FinalCircuitTypes.ThreePhaseFinalCircuitTypes}
            For Each t In list
                ' The XElement constructor copies the element, so the type's own element is not
                ' moved under root. A type whose XElement is Nothing is not written and disappears
                ' on reload.
                If Not _built_in(t) AndAlso t.XElement IsNot Nothing Then root.Add(New XElement(t.XElement))
            Next
        Next
        Try
            Dim doc As New XDocument(root)
            doc.Save(GlobalData.FileFinalCircuitTypes)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' After a failed write, _saved stays False and the form stays open, so the edits can
            ' still be saved or dropped.
            Return
        End Try
        GlobalData.ReloadFinalCircuitTypes()
        ' This flag is set only after the reload, and it stops FormClosed from reloading a second
        ' time.
        _saved = True
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub _cancel_Click(sender As Object, e As EventArgs) Handles _cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' This handler runs for Cancel, Escape and the title-bar close, because only a successful Save
    ''' sets _saved.
    ''' </summary>
    Private Sub EditFinalCircuitTypes_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Unsaved edits live in the loaded types only: they are dropped by loading the file again.
        If Not _saved Then GlobalData.ReloadFinalCircuitTypes()
    End Sub
End Class
End Namespace
