''' <summary>
''' Parallel operation: for a supply (supply), the other supplies of its main switchboard that run
''' in parallel with it (supply.getSuppliesForParallel); for a switchboard (switchboard), the other
''' switches of its coupled switchboard that run in parallel with it (getSwitchesForParallel).
''' SelectedConnection, when given, starts ticked. OK stores the group, itself included, in
''' ParallelSources / ParallelNonIndenticalSources (supplies, by IsIdenticalForParallel) or in
''' ParallelSwitches of every switch of the group (switchboards), and makes the group identical.
''' </summary>
Public Class SelectParallelSources
    Inherits Form

    ''' <summary>
    ''' Supplies the schematic root's AllowMultiTreeSources flag to Load, and the undo bracket and
    ''' save mark to OK. It must be set before the form is shown when switchboard is used.
    ''' </summary>
    Friend new_main As main
    ''' <summary>
    ''' A candidate that is this same object starts ticked even if it is not yet in the running
    ''' group.
    ''' </summary>
    Friend SelectedConnection As Tree.TreeNode
    ''' <summary>
    ''' When both switchboard and supply are set, Load and OK take the switchboard path only.
    ''' </summary>
    Friend switchboard As db
    Friend supply As supply

    Private ReadOnly _list As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
    Private ReadOnly _option As New CheckBox With {.Dock = DockStyle.Bottom, .Height = 26}
    Private ReadOnly _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
    Private WithEvents OK_Button As New Button With {.Text = "OK"}
    Private WithEvents Cancel_Button As New Button
    ''' <summary>
    ''' Index i here matches item i of _list, and OK relies on this through GetItemChecked(i).
    ''' </summary>
    Private ReadOnly _candidates As New List(Of Tree.TreeNode)
    Private ReadOnly _en As Boolean = Electrical2OMeditionFunctions.lang = "_en"

    Public Sub New()
        Text = If(_en, "Parallel operation", "Παράλληλη λειτουργία")
        Cancel_Button.Text = If(_en, "Cancel", "Άκυρο")
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(420, 320)
        ' With the RightToLeft flow, Cancel sits at the right edge and OK sits to its left.
        _buttons.Controls.AddRange(New Control() {Cancel_Button, OK_Button})
        Controls.Add(_list)
        Controls.Add(_option)
        Controls.Add(_buttons)
        CancelButton = Cancel_Button
    End Sub

    Private Sub SelectParallelSources_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim running As IEnumerable(Of Tree.TreeNode) = Nothing
        If switchboard IsNot Nothing Then
            Text &= " - " & switchboard.Description
            _option.Text = If(_en, "Not identical (each switch keeps its own results)", "Μη πανομοιότυπες (κάθε διακόπτης κρατά τα δικά του αποτελέσματα)")
            _option.Checked = switchboard.NonIdenticalParalleled
            ' The AllowMultiTreeSources flag is passed through from the schematic root, and the
            ' switches to list come from the switchboard's own method.
            _candidates.AddRange(switchboard.getSwitchesForParallel(new_main._schematics_control._ptr_root.AllowMultiTreeSources))
            ' Stores named sets of details as elements in one XML file and lets the user pick one
            ' back. The caller fills NODE, DATA(NODE) and Filters before showing the dialog. _load
            ' reads the file fresh on every action, and no copy of it is kept between clicks.
            ' _find looks an entry up by name, and _fill rebuilds the sorted list through the key
            ' chosen in ComboBox1 and the text in TextBoxFilter. Save, Delete and OK each reload
            ' the file, change or read it, then refill the list.
            If switchboard.ParallelSwitches IsNot Nothing Then running = switchboard.ParallelSwitches
        ElseIf supply IsNot Nothing Then
            Text &= " - " & supply.Text
            _option.Text = If(_en, "Split the load between the sources", "Κατανομή του φορτίου στις πηγές")
            _option.Checked = supply.SplitLoadForParallelSources
            _candidates.AddRange(supply.getSuppliesForParallel())
            Dim r As New List(Of Tree.TreeNode)
            If supply.ParallelSources IsNot Nothing Then r.AddRange(supply.ParallelSources)
            If supply.ParallelNonIndenticalSources IsNot Nothing Then r.AddRange(supply.ParallelNonIndenticalSources)
            running = r
        End If
        For Each c As Tree.TreeNode In _candidates
            ' Ticks candidates already in the group, read from either list for a supply, plus the
            ' one the dialog was opened for.
            Dim ticked As Boolean = (running IsNot Nothing AndAlso running.Contains(c)) OrElse c Is SelectedConnection
            _list.Items.Add(If(TypeOf c Is element, CType(c, element).Description, c.Text), ticked)
        Next
        ' The placeholder item has no entry in _candidates, so OK's loops never read it.
        If _candidates.Count = 0 Then _list.Items.Add(If(_en, "No other source to operate in parallel", "Δεν υπάρχει άλλη πηγή για παράλληλη λειτουργία"))
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim undoId As Integer = new_main.BeginUndo("Parallel operation", True, False)
        If switchboard IsNot Nothing Then
            Dim group As New List(Of db) From {switchboard}
            For i As Integer = 0 To _candidates.Count - 1
                If _list.GetItemChecked(i) Then group.Add(CType(_candidates(i), db))
            Next
            ' Switches taken out of the group run on their own again.
            If switchboard.ParallelSwitches IsNot Nothing Then
                For Each d As db In switchboard.ParallelSwitches.ToList
                    ' A switch that is unticked leaves the group. From an old group {A,B,C} with C
                    ' unticked, C gets {C} while A and B share {A,B}.
                    If Not group.Contains(d) Then d.ParallelSwitches = New List(Of db) From {d}
                Next
            End If
            For Each d As db In group
                d.ParallelSwitches = group
                d.NonIdenticalParalleled = _option.Checked
            Next
            ' Runs only when at least one other switch was ticked, so a switchboard left on its
            ' own is not changed.
            If group.Count > 1 Then switchboard.MakeIdenticalForParallel(True, _option.Checked)
        ElseIf supply IsNot Nothing Then
            Dim identical As New List(Of supply) From {supply}
            Dim nonIdentical As New List(Of supply) From {supply}
            For i As Integer = 0 To _candidates.Count - 1
                If _list.GetItemChecked(i) Then
                    Dim s As supply = CType(_candidates(i), supply)
                    ' IsIdenticalForParallel decides the list. The supply itself starts in both
                    ' lists, so it belongs to whichever one is assigned.
                    If supply.IsIdenticalForParallel(s) Then identical.Add(s) Else nonIdentical.Add(s)
                End If
            Next
            Dim before As New List(Of supply)
            If supply.ParallelSources IsNot Nothing Then before.AddRange(supply.ParallelSources)
            If supply.ParallelNonIndenticalSources IsNot Nothing Then before.AddRange(supply.ParallelNonIndenticalSources)
            ' Supplies taken out of the group run on their own again.
            For Each s As supply In before
                ' Supplies that were in either old list but are no longer ticked each get
                ' one-member lists of themselves.
                If s IsNot supply AndAlso Not identical.Contains(s) AndAlso Not nonIdentical.Contains(s) Then
                    s.ParallelSources = New List(Of supply) From {s}
                    s.ParallelNonIndenticalSources = New List(Of supply) From {s}
                End If
            Next
            For Each s As supply In identical
                ' All members share one list object, so later changes to it are seen by every
                ' supply in the group.
                s.ParallelSources = identical
            Next
            For Each s As supply In nonIdentical
                s.ParallelNonIndenticalSources = nonIdentical
            Next
            ' The split-load choice is stored only on the dialog's own supply.
            supply.SplitLoadForParallelSources = _option.Checked
            ' Called even when no other supply is ticked, unlike the switchboard path.
            supply.MakeIdenticalForParallel()
        End If
        new_main.EndUndo(undoId)
        new_main.is_save()
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
End Class
