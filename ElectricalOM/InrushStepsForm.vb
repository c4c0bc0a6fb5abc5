Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions

''' <summary>A dialog of the cumulative inrush currents: every circuit whose inrush current
''' counts in the cumulative inrush of the object it was opened from (a board, a panel, an MV/LV
''' substation, or the whole diagram), and those it doesn't - excluded circuits (greyed, with
''' the reason). The circuits of each step start together once the earlier steps' inrush is
''' over (they run); the later steps are off. Select some circuits and pick the step in which
''' they start (<see cref="element.InrushStartStep"/>). A board
''' then checks its cumulative inrush step by step (circuit editor, Inrush page).
''' The circuits are kept as they are; changes are applied on OK.</summary>
Public Class InrushStepsForm

    ''' <summary>The last selectable step: the start steps run from 1 to 20.</summary>
    Private Const MaxSteps As Integer = 20

    Private ReadOnly _main As main
    ''' <summary>The circuits listed, those that count and those that don't.</summary>
    Private ReadOnly circuits As New List(Of InrushContribution)
    Private _filling As Boolean
    ''' <summary>The changes not yet applied: the start step chosen for each circuit (the circuits
    ''' already changed carry their new start step here; the rest are read from the resources).
    ''' Applied to the resources on OK.</summary>
    Private _Pending As New Dictionary(Of element, Integer)

    ''' <summary>The node whose cumulative inrush is shown (Nothing: the whole diagram).</summary>
    Public Root As ElectricalOMCommon.Tree.TreeNode
    ''' <summary>The kinds of the cumulative inrush considered.</summary>
    Public RootKinds As db.EnumInrushKinds = db.EnumInrushKinds.All
    ''' <summary>The step shown (>=1); 0 for all the steps.</summary>
    Public RootStep As Integer
    ''' <summary>The changes made, to be read by the caller and applied at once.</summary>
    Public ReadOnly Property Pending As Dictionary(Of element, Integer)
        Get
            Return _Pending
        End Get
    End Property

    Public Sub New(m As main)
        _main = m
        Dim en = lang = "_en"
        AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        ClientSize = New System.Drawing.Size(900, 600)
        MinimumSize = New System.Drawing.Size(640, 400)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        MaximizeBox = True
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = If(en, "Inrush start steps", "Βήματα εκκίνησης")

        labelInfo = New System.Windows.Forms.Label With {.AutoSize = False,
            .Location = New System.Drawing.Point(12, 10),
            .Size = New System.Drawing.Size(876, 36),
            .Text = If(en, "The circuits of each step start together, once the earlier steps' inrush is over (they run); the later steps are off. A board checks its cumulative inrush step by step (circuit editor, Inrush page).", "Τα κυκλώματα κάθε βήματος ξεκινούν μαζί, όταν τελειώσει η εκκίνηση των προηγούμενων (σε λειτουργία)· τα επόμενα είναι εκτός. Κάθε πίνακας ελέγχει το αθροιστικό ρεύμα εκκίνησης ανά βήμα (σελίδα Ρεύμα εκκίνησης).")}

        ListViewCircuits = New System.Windows.Forms.ListView With {.View = System.Windows.Forms.View.Details,
            .FullRowSelect = True,
            .GridLines = True,
            .HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable,
            .HideSelection = False,
            .MultiSelect = True,
            .ShowGroups = True,
            .Location = New System.Drawing.Point(12, 50),
            .Size = New System.Drawing.Size(876, 470)}
        ListViewCircuits.Columns.Add(If(en, "Circuit", "Κύκλωμα"), 200)
        ListViewCircuits.Columns.Add(If(en, "Board", "Πίνακας"), 150)
        ListViewCircuits.Columns.Add(If(en, "Kind", "Είδος"), 100)
        ListViewCircuits.Columns.Add(If(en, "Inrush (A)", "Εκκίνηση (A)"), 85,
            System.Windows.Forms.HorizontalAlignment.Right)
        ListViewCircuits.Columns.Add(If(en, "Duration (s)", "Διάρκεια (s)"), 85,
            System.Windows.Forms.HorizontalAlignment.Right)
        ListViewCircuits.Columns.Add(If(en, "Running (A)", "Λειτουργία (A)"), 90,
            System.Windows.Forms.HorizontalAlignment.Right)
        ListViewCircuits.Columns.Add(If(en, "Not counted", "Δεν μετρά"), 160)
        AddHandler ListViewCircuits.SelectedIndexChanged, AddressOf ListViewCircuits_SelectedIndexChanged

        labelStep = New System.Windows.Forms.Label With {.AutoSize = True,
            .Location = New System.Drawing.Point(12, 534),
            .Text = If(en, "Start step of the circuits selected:", "Βήμα εκκίνησης των επιλεγμένων κυκλωμάτων:")}
        ComboBoxStep = New System.Windows.Forms.ComboBox With {.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList,
            .Location = New System.Drawing.Point(290, 530),
            .Size = New System.Drawing.Size(130, 23),
            .Enabled = False}
        For s = 1 To MaxSteps
            ComboBoxStep.Items.Add(s.ToString)
        Next
        ' This item sits at index MaxSteps and stands for step -1.
        ComboBoxStep.Items.Add(CumulativeInrushPanel.stepText(-1))

        OK_Button = New System.Windows.Forms.Button With {.Text = "OK",
            .Size = New System.Drawing.Size(75, 25), .Location = New System.Drawing.Point(732, 565),
            .FlatStyle = System.Windows.Forms.FlatStyle.Popup, .UseVisualStyleBackColor = True}
        Cancel_Button = New System.Windows.Forms.Button With {.Text = If(en, "Cancel", "Άκυρο"),
            .Size = New System.Drawing.Size(75, 25), .Location = New System.Drawing.Point(813, 565),
            .FlatStyle = System.Windows.Forms.FlatStyle.Popup, .UseVisualStyleBackColor = True,
            .DialogResult = System.Windows.Forms.DialogResult.Cancel}

        Controls.AddRange(New System.Windows.Forms.Control() {labelInfo, ListViewCircuits, labelStep,
            ComboBoxStep, OK_Button, Cancel_Button})

        If _MainForm IsNot Nothing Then
            Icon = _MainForm.Icon
            ShowIcon = True
        End If
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Protected Overrides Sub OnLayout(levent As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(levent)
        ' Setting ClientSize in the constructor lays the form out before the controls exist, so
        ' that pass is skipped.
        If Cancel_Button Is Nothing Then Return
        Dim margin = ListViewCircuits.Left
        ' The width never drops below 100 pixels, however narrow the client area.
        Dim w = Math.Max(ClientSize.Width - 2 * margin, 100)
        labelInfo.Width = w
        ListViewCircuits.Width = w
        Cancel_Button.Location = New System.Drawing.Point(ClientSize.Width - margin - Cancel_Button.Width,
                                                          ClientSize.Height - margin - Cancel_Button.Height)
        ' OK sits left of Cancel with half a margin between them, on the same row.
        OK_Button.Location = New System.Drawing.Point(Cancel_Button.Left - margin \ 2 - OK_Button.Width,
                                                      Cancel_Button.Top)
        ComboBoxStep.Top = Cancel_Button.Top - margin - ComboBoxStep.Height
        labelStep.Top = ComboBoxStep.Top + (ComboBoxStep.Height - labelStep.Height) \ 2
        ' The list keeps at least three combo heights, even when the form is shrunk to its minimum
        ' size.
        ListViewCircuits.Height = Math.Max(ComboBoxStep.Top - margin - ListViewCircuits.Top,
                                           3 * ComboBoxStep.Height)
    End Sub

    Private Sub InrushStepsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetCulture(True)
        If Root IsNot Nothing Then
            Dim en = lang = "_en"
            Dim rootName = Root.Text.Trim
            Dim stepSuffix = If(RootStep > 0, If(en, ", step ", ", βήμα ") & RootStep, "")
            Text &= " - " & rootName & stepSuffix
            labelInfo.Text = If(en, "The circuits of " & rootName & "'s cumulative inrush" & stepSuffix &
                ", and those it leaves out (greyed, with the reason). " &
                "The circuits of each step start together, once the earlier steps' inrush is over " &
                "(they run); the later steps are off.",
                "Τα κυκλώματα του αθροιστικού ρεύματος εκκίνησης του " & rootName & stepSuffix &
                " και όσα δεν μετρά (με γκρι, με την αιτία). " &
                "Τα κυκλώματα κάθε βήματος ξεκινούν μαζί, όταν τελειώσει η εκκίνηση των προηγούμενων " &
                "(σε λειτουργία)· τα επόμενα είναι εκτός.")
            Dim mine = New List(Of InrushContribution)
            ' The contributions of the nodes below come first. Those of the root itself are added
            ' to mine by this call and appended after them.
            Dim all = New List(Of InrushContribution)(db.getInrushContributionsBelow(Root, RootKinds, mine))
            all.AddRange(mine)
            ' A step filter matches the stored InrushStartStep, because no change is pending yet
            ' while the form loads.
            circuits.AddRange(If(RootStep > 0,
                [Enumerable].Where(all, Function(p) p.Node.InrushStartStep = RootStep),
                all))
        Else
            For Each n As ElectricalOMCommon.Tree.TreeNode In _main.TreeView1.Nodes
                collect(n)
            Next
        End If
        refreshList()
    End Sub

    ''' <summary>Collects all the circuits of the diagram (an inactive element and the nodes
    ''' below it are skipped).</summary>
    Private Sub collect(n As ElectricalOMCommon.Tree.TreeNode)
        Dim el As element = TryCast(n, element)
        If el IsNot Nothing Then
            ' Returning before the loop skips the inactive element's whole subtree, not only the
            ' element.
            If Not el.IsActive Then Return
            Dim c = db.getInrushCircuit(el, db.EnumInrushKinds.All)
            ' A node with no inrush circuit is left out of the list, but the nodes below it are
            ' still visited.
            If c IsNot Nothing Then circuits.Add(c)
        End If
        For Each ch As ElectricalOMCommon.Tree.TreeNode In n.Nodes
            collect(ch)
        Next
    End Sub

    ''' <summary>The step a circuit will start from (including the pending changes).</summary>
    Private Function stepNow(el As element) As Integer
        Dim s As Integer
        ' A pending change overrides the stored step everywhere the list and step box read it.
        If Pending.TryGetValue(el, s) Then Return s
        Return el.InrushStartStep
    End Function

    ''' <summary>Refills the circuits of the list, grouped by their step. Keeps the selection.</summary>
    Private Sub refreshList()
        Dim en = lang = "_en"
        ' The selection is kept as elements because Items.Clear drops it. It is restored below by
        ' matching each item's Tag.
        Dim sel As New HashSet(Of element)(ListViewCircuits.SelectedItems.Cast(Of System.Windows.Forms.ListViewItem)() _
            .Select(Function(i) DirectCast(i.Tag, element)))
        ' This guard stops the list's SelectedIndexChanged from running for every cleared and
        ' re-selected item. The step box is refreshed once, at the end.
        _filling = True
        ListViewCircuits.BeginUpdate()
        ListViewCircuits.Items.Clear()
        ListViewCircuits.Groups.Clear()
        ' Grouping by stepNow makes a pending change move a circuit to its new group at once.
        ' Steps below 1 sort after every numbered step.
        For Each g1 In circuits.GroupBy(Function(p) stepNow(p.Node)).OrderBy(Function(g) If(g.Key >= 1, g.Key, Integer.MaxValue))
            Dim gname = If(g1.Key >= 1, If(en, "Step ", "Βήμα ") & g1.Key, CumulativeInrushPanel.stepText(-1)) &
                " (" & g1.Count & If(g1.Count = 1, If(en, " circuit)", " κύκλωμα)"), If(en, " circuits)", " κυκλώματα)"))
            Dim grp As New System.Windows.Forms.ListViewGroup(gname)
            ListViewCircuits.Groups.Add(grp)
            For Each c In g1.OrderBy(Function(p) If(p.Node.Parent Is Nothing, "", p.Node.Parent.Text)).ThenBy(Function(p) p.Node.Text)
                Dim it As New System.Windows.Forms.ListViewItem(c.Node.Text, grp) With {.Tag = c.Node}
                it.SubItems.Add(If(c.Node.Parent Is Nothing, "", c.Node.Parent.Text.Trim))
                it.SubItems.Add(CumulativeInrushPanel.kindText(c))
                ' Inrush and duration stay blank for a circuit with no inrush. Its running current
                ' is always shown.
                it.SubItems.Add(If(c.Inrush > 0, Math.Round(c.Inrush, 2).ToString, ""))
                it.SubItems.Add(If(c.Inrush > 0, Math.Round(c.Duration, 3).ToString, ""))
                it.SubItems.Add(Math.Round(c.Running, 2).ToString)
                ' A not-started circuit already sits in the not-started group, so its reason is
                ' not repeated and it is not greyed.
                Dim sk As InrushSkipReason = If(c.Skipped = InrushSkipReason.NotStarted, InrushSkipReason.None, c.Skipped)
                it.SubItems.Add(CumulativeInrushPanel.skipText(sk))
                If sk <> InrushSkipReason.None Then it.ForeColor = Drawing.SystemColors.GrayText
                ListViewCircuits.Items.Add(it)
                it.Selected = sel.Contains(c.Node)
            Next
        Next
        ListViewCircuits.EndUpdate()
        _filling = False
        showSelectedStep()
    End Sub

    ''' <summary>Shows in the step box the step of the circuits selected (only when they all
    ''' share it).</summary>
    Private Sub showSelectedStep()
        _filling = True
        Dim ch As List(Of element) = ListViewCircuits.SelectedItems.Cast(Of System.Windows.Forms.ListViewItem)() _
            .Select(Function(i) DirectCast(i.Tag, element)).ToList
        ComboBoxStep.Enabled = ch.Count > 0
        ' With no circuit selected the list is empty, so the box is cleared as well as disabled.
        ' Mixed steps also clear it, so nothing is changed until the user commits a pick.
        Dim steps As List(Of Integer) = [Enumerable].Distinct([Enumerable].Select(ch, Function(n) stepNow(n))).ToList
        If steps.Count = 1 Then
            ' This is the reverse of the index mapping. A step above MaxSteps shows as the last
            ' numbered item (25 gives index 19, shown as 20). A step below 1 shows as the -1 item.
            ComboBoxStep.SelectedIndex = If(steps(0) >= 1, Math.Min(steps(0), MaxSteps) - 1, MaxSteps)
        Else
            ComboBoxStep.SelectedIndex = -1
        End If
        _filling = False
    End Sub

    Private Sub ListViewCircuits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If _filling Then Return
        showSelectedStep()
    End Sub

    ''' <summary>Sets the start step of the circuits selected
    ''' (<see cref="element.InrushStartStep"/>).</summary>
    Private Sub ComboBoxStep_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxStep.SelectionChangeCommitted
        If _filling OrElse ComboBoxStep.SelectedIndex < 0 Then Return
        ' Combo indices 0 to 19 stand for steps 1 to 20 and the last index (MaxSteps) for -1. For
        ' example, index 4 gives step 5 and index 20 gives -1.
        Dim s As Integer = If(ComboBoxStep.SelectedIndex < MaxSteps, ComboBoxStep.SelectedIndex + 1, -1)
        For Each it As System.Windows.Forms.ListViewItem In ListViewCircuits.SelectedItems
            Dim n As element = DirectCast(it.Tag, element)
            ' Picking the step a circuit already has drops its pending entry. Pending then holds
            ' only real changes, and OK with nothing changed opens no undo action.
            If s = n.InrushStartStep Then Pending.Remove(n) Else Pending(n) = s
        Next
        refreshList()
        ' Regrouping can move the selected rows, so the first one is scrolled back into view.
        If ListViewCircuits.SelectedItems.Count > 0 Then ListViewCircuits.SelectedItems(0).EnsureVisible()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With no changes no undo action is begun, but the dialog still closes with OK.
        If Pending.Count > 0 Then
            Dim undoIndex = _main.BeginUndo(If(lang = "_en", "Inrush start steps", "Βήματα εκκίνησης"), True, False)
            ' Every assignment falls between BeginUndo and EndUndo, so the whole change undoes as
            ' one action.
            For Each p In Pending
                p.Key.InrushStartStep = p.Value
            Next
            _main.EndUndo(undoIndex)
        End If
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

End Class
