' Builds, entirely in code, a modal dialog for switching a project's drawing unit between m and
' mm: either scale the whole drawing, or keep its size and only relabel the unit, sizing a chosen
' set of kinds. The caller passes the direction, a count per kind, which option to preselect and
' an optional xref note. The constructor stacks every control in a single auto-sized table column.
' Change units copies the choice into UnitOnly and Kinds and closes with OK. Cancel closes without
' touching either field, so callers should read them only after OK.
Imports CustomVDFObjects.Plan

''' <summary>
''' The drawing-unit relabel confirmation: a title, the two options, a list
''' of the sized things that follow when only the unit changes, and a note.
''' </summary>
Friend Class UnitsChangeForm
    Inherits Form

    ''' <summary>
    ''' True when unit only is chosen: the drawing keeps its size.
    ''' </summary>
    Friend UnitOnly As Boolean

    ''' <summary>
    ''' The chosen kinds - the ones to size when unit only is chosen.
    ''' </summary>
    Friend ReadOnly Kinds As New HashSet(Of PlanUnitRelabel.SizedKind)

    Private ReadOnly _radioConvert As RadioButton
    Private ReadOnly _radioUnitOnly As RadioButton
    Private ReadOnly _list As CheckedListBox
    ''' <summary>
    ''' Parallel to the items of _list: both are filled in the same loop, in the enumeration order
    ''' of counts, so item i of _list is kind _listKinds(i).
    ''' </summary>
    Private ReadOnly _listKinds As New List(Of PlanUnitRelabel.SizedKind)

    ''' <summary>
    ''' The relabel confirmation.
    ''' </summary>
    Friend Sub New(ByVal toMm As Boolean, ByVal counts As IDictionary(Of PlanUnitRelabel.SizedKind, Integer),
                   ByVal unitOnlyFirst As Boolean, ByVal xrefNote As String)
        ' toMm True means m becomes mm and lengths scale by x1000; False means mm becomes m and
        ' they scale by x0.001.
        Dim was = If(toMm, "m", "mm")
        Dim becomes = If(toMm, "mm", "m")
        Dim converted = If(toMm, "x1000", "x0.001")

        Me.Text = "Drawing units"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        ' Sizes and margins are in 96-DPI pixels and scale up on higher-DPI screens.
        Me.AutoScaleMode = AutoScaleMode.Dpi
        Me.AutoScaleDimensions = New SizeF(96, 96)
        Me.Font = New Drawing.Font("Segoe UI", 9)
        ' The form has no fixed size; it grows or shrinks to fit the root panel.
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.BackColor = SystemColors.Window

        Dim root As New TableLayoutPanel With {
            .ColumnCount = 1,
            .AutoSize = True,
            .AutoSizeMode = AutoSizeMode.GrowAndShrink,
            .Padding = New Padding(16, 14, 16, 12),
            .BackColor = SystemColors.Window}
        Me.Controls.Add(root)

        With root.Controls
            Dim explain As New Label With {
                .Text = $"Change the drawing unit of this project from {was} to {becomes}.",
                .AutoSize = True,
                .MaximumSize = New Size(520, 0),
                .Font = New Drawing.Font(Me.Font, FontStyle.Bold),
                .Margin = New Padding(0, 0, 0, 10)}
            .Add(explain)

            ' A note, a hair lighter than the sentence above, indented a step.
            Dim note As Func(Of String, Integer, Label) =
                Function(t, left) New Label With {
                    .Text = t,
                    .AutoSize = True,
                    .MaximumSize = New Size(520 - left, 0),
                    .ForeColor = SystemColors.GrayText,
                    .Margin = New Padding(left, 0, 0, 8)}

            _radioConvert = New RadioButton With {
                .Text = $"Convert - scale the whole drawing {converted}",
                .AutoSize = True,
                .Margin = New Padding(0, 0, 0, 0)}
            .Add(_radioConvert)
            .Add(note("Everything on every page of the CAD plan is scaled, xrefs too. Sizes and lengths stay the same.", 18))

            _radioUnitOnly = New RadioButton With {
                .Text = "Unit only - the drawing keeps its size",
                .AutoSize = True,
                .Margin = New Padding(0, 4, 0, 0)}
            .Add(_radioUnitOnly)
            If Not String.IsNullOrEmpty(xrefNote) Then
                .Add(New Label With {
                    .Text = xrefNote,
                    .AutoSize = True,
                    .MaximumSize = New Size(502, 0),
                    .ForeColor = Color.FromArgb(0, 110, 50),
                    .Margin = New Padding(18, 2, 0, 4)})
            End If
            .Add(note($"Size these for {becomes} ({converted}, each at its own spot):", 18))

            _list = New CheckedListBox With {
                .CheckOnClick = True,
                .BorderStyle = BorderStyle.FixedSingle,
                .IntegralHeight = True,
                .Margin = New Padding(18, 0, 0, 6),
                .Width = 502}
            ' Every item starts checked, so by default all kinds are sized.
            For Each kv As KeyValuePair(Of PlanUnitRelabel.SizedKind, Integer) In counts
                _listKinds.Add(kv.Key)
                _list.Items.Add($"{PlanUnitRelabel.KindText(kv.Key)} ({kv.Value})", True)
            Next
            ' The list is sized to show every item without scrolling; with 3 kinds and an
            ' ItemHeight of 17 it is 3*17+4 = 55 pixels. With no kinds the list is never shown,
            ' and Kinds stays empty on OK.
            If _listKinds.Count > 0 Then
                _list.Height = _list.ItemHeight * _listKinds.Count + 4
                .Add(_list)
            Else
                .Add(note("Nothing in the drawing has a size of its own to change.", 18))
            End If
            .Add(note($"Not changed: xrefs, lines, wire routes and every position. Lengths and areas are read in {becomes}.", 18))

            ' The handler is attached before the radios are set, so preselecting unit only enables
            ' the list through it.
            AddHandler _radioUnitOnly.CheckedChanged,
                Sub(s, e) _list.Enabled = _radioUnitOnly.Checked
            _radioUnitOnly.Checked = unitOnlyFirst
            _radioConvert.Checked = Not unitOnlyFirst
            ' Needed when unitOnlyFirst is False: the unit-only radio is already unchecked, no
            ' CheckedChanged fires, and the list would otherwise stay enabled.
            _list.Enabled = unitOnlyFirst

            ' RightToLeft puts the first button added (Cancel) at the far right. The 520 minimum
            ' width lines the buttons up with the right edge of the text above.
            Dim buttons As New FlowLayoutPanel With {
                .FlowDirection = FlowDirection.RightToLeft,
                .AutoSize = True,
                .AutoSizeMode = AutoSizeMode.GrowAndShrink,
                .Anchor = AnchorStyles.Right,
                .Margin = New Padding(0, 8, 0, 0),
                .WrapContents = False,
                .MinimumSize = New Size(520, 0)}
            ' Cancel closes the dialog through its DialogResult. Change units has none, so its
            ' handler gathers the choice before setting OK itself.
            Dim cancel As New Button With {
                .Text = "Cancel",
                .AutoSize = True,
                .MinimumSize = New Size(84, 28),
                .DialogResult = DialogResult.Cancel,
                .UseVisualStyleBackColor = True,
                .Margin = New Padding(6, 0, 0, 0)}
            Dim change As New Button With {
                .Text = "Change units",
                .AutoSize = True,
                .MinimumSize = New Size(84, 28),
                .Padding = New Padding(8, 0, 8, 0),
                .UseVisualStyleBackColor = True,
                .Margin = New Padding(6, 0, 0, 0)}
            AddHandler change.Click,
                Sub(s, e)
                    UnitOnly = _radioUnitOnly.Checked
                    ' Clearing leaves only the kinds checked now. Checks are read even when the
                    ' list is disabled, so Kinds can hold kinds while UnitOnly is False.
                    Kinds.Clear()
                    For i = 0 To _listKinds.Count - 1
                        If _list.GetItemChecked(i) Then Kinds.Add(_listKinds(i))
                    Next
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End Sub
            buttons.Controls.Add(cancel)
            buttons.Controls.Add(change)
            .Add(buttons)
            ' Enter triggers Change units and Esc triggers Cancel.
            Me.AcceptButton = change
            Me.CancelButton = cancel
        End With
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' The dialog takes its owner's icon only when shown with an owner; otherwise it keeps the
        ' default icon.
        If Me.Owner IsNot Nothing Then Me.Icon = Me.Owner.Icon
        MyBase.OnLoad(e)
    End Sub

End Class
