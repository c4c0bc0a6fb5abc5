''' <summary>
''' A dialog that collects what to add to an electrical plan (a switchboard, a distribution board or
''' a final circuit) and where to feed it from, then passes the choice to the owner object's
''' AddFromPlan. On load it fills the feeding-board list from _main.MultiThreadDbs, and category
''' decides between board mode and final-circuit mode. Choosing a board or a phase rebuilds the
''' free-way list from that board's spare nodes, keeping Spares in the same order as the way items.
''' A phase change also reloads the final-circuit kinds. OK packs the selection into a six-item
''' array and picks the add function from the feeding-board state, the kind and the phase.
''' </summary>
Public Class PlanAddDb
    ''' <summary>
    ''' Stays False until Load has filled the lists, so the from and phase handlers ignore the
    ''' selection changes Load makes before that point.
    ''' </summary>
    Private isLoad As Boolean = False

    ''' <summary>
    ''' True for the "Distribution" category, where kind index 0 is a switchboard and 1 a
    ''' distribution board; False switches the form to final circuits, whose kinds come from project
    ''' data.
    ''' </summary>
    Public isDb As Boolean = True

    ''' <summary>
    ''' _main is used late-bound and must supply MultiThreadDbs, ActiveSupply and AddFromPlan; res
    ''' is handed to AddFromPlan as its last argument.
    ''' </summary>
    Public _main, res As Object
    Public category As String
    ''' <summary>
    ''' Holds the final-circuit types in the same order as ComboBoxKind's items, so a kind index
    ''' selects the matching ID and watts here.
    ''' </summary>
    Dim FinalCircuitTypes As List(Of ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType)
    ''' <summary>
    ''' Parallel to ComboBoxWay's items: each entry is the spare node for the way at the same index,
    ''' and in three phase it is the first spare of the matching group.
    ''' </summary>
    Public Spares As New List(Of spare)

    ''' <summary>
    ''' Checks that a feeding board and a free way exist, builds the add data, calls AddFromPlan
    ''' with the function chosen by mode, kind and phase, then closes with OK.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click

        ' Without an owner there is nothing to add to, so the dialog stays open.
        If _main Is Nothing Then
            Exit Sub
        End If

        Dim db As db

        ' A disabled from list means no boards were loaded, so the item is added against the
        ' active supply and none of these checks apply.
        If ComboBoxFrom.Enabled Then
            db = ComboBoxFrom.SelectedItem

            If db Is Nothing Then
                ' The warning language follows Electrical2OMeditionFunctions.lang: "_en" gives
                ' English, and any other value gives the other text.
                If Electrical2OMeditionFunctions.lang = "_en" Then
                    MessageBox.Show("No available way found" & vbCrLf & "Increase the number of ways",
                                "Message",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση" & vbCrLf & "Αυξήστε τις θέσεις του Πίνακα.",
                                "Μήνυμα",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
                End If

                Exit Sub
            Else
                ' Switchboards list no ways, so only distribution boards need a free way; the way
                ' list is disabled whenever no spare, or no three-spare group, was found.
                If db.isSwitchboard = False Then
                    If ComboBoxWay.Enabled = False Then
                        If Electrical2OMeditionFunctions.lang = "_en" Then
                            MessageBox.Show("No available way found" & vbCrLf & "Increase the number of ways",
                                        "Message",
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Warning)
                        Else
                            MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση" & vbCrLf & "Αυξήστε τις θέσεις του Πίνακα.",
                                        "Μήνυμα",
                                        MessageBoxButtons.OK,
                                        MessageBoxIcon.Warning)
                        End If

                        Exit Sub
                    End If
                End If
            End If
        End If

        res = Nothing

        ' AddData layout: target (a spare, a board or Nothing), prefix, description, final-circuit
        ' type ID (Nothing in board mode), number of ways, and watts per point.
        Dim AddData() As Object = Nothing

        Dim name As String = Nothing
        ' The default of 1000 is kept unless the watts box holds a number; for example, "250"
        ' gives 250.
        Dim watts As Double = 1000

        If ComboBoxFrom.Enabled Then
            If Not isDb Then
                name = FinalCircuitTypes(ComboBoxKind.SelectedIndex).ID
                If TextBoxWatts.Text.Length > 0 AndAlso IsNumeric(TextBoxWatts.Text) Then
                    watts = CDbl(TextBoxWatts.Text)
                End If
            End If

            ' A chosen way sends its spare as the target, looked up by the same index in Spares.
            ' Otherwise the board itself is the target, as happens for a switchboard.
            If ComboBoxWay.Enabled AndAlso ComboBoxWay.SelectedIndex >= 0 Then
                AddData = {Spares(ComboBoxWay.SelectedIndex), TextBoxPrefix.Text, TextBoxDescription.Text, name, ComboBoxWays.SelectedItem, watts}
            Else
                If ComboBoxFrom.SelectedIndex >= 0 Then

                    AddData = {ComboBoxFrom.SelectedItem, TextBoxPrefix.Text, TextBoxDescription.Text, name, ComboBoxWays.SelectedItem, watts}
                End If
            End If
        Else
            AddData = {Nothing, TextBoxPrefix.Text, TextBoxDescription.Text, name, ComboBoxWays.SelectedItem, watts}
        End If

        ' Reached when the from list is enabled but has no selection and no way was chosen.
        If AddData Is Nothing Then
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        ' With a feeding board in board mode, kind 0 adds a switchboard and kind 1 a distribution
        ' board in the selected phase. Final-circuit mode adds a circuit of that phase.
        If ComboBoxFrom.Enabled Then

            If isDb Then
                If ComboBoxKind.SelectedIndex = 0 Then
                    If ComboBoxPhase.SelectedIndex = 0 Then
                        _main.AddFromPlan(PlanCommon.EnumPlanAddFunctions.Add1PhSwb, AddData, res)
                    Else
                        _main.AddFromPlan(PlanCommon.EnumPlanAddFunctions.Add3phSwb, AddData, res)
                    End If
                ElseIf ComboBoxKind.SelectedIndex = 1 Then
                    If ComboBoxPhase.SelectedIndex = 0 Then
                        _main.AddFromPlan(PlanCommon.EnumPlanAddFunctions.Add1phDb, AddData, res)
                    Else
                        _main.AddFromPlan(PlanCommon.EnumPlanAddFunctions.Add3phDb, AddData, res)
                    End If
                End If
            Else
                If ComboBoxPhase.SelectedIndex = 0 Then
                    _main.AddFromPlan(PlanCommon.EnumPlanAddFunctions.AddFC1ph, AddData, res)
                Else
                    _main.AddFromPlan(PlanCommon.EnumPlanAddFunctions.AddFC3ph, AddData, res)
                End If
            End If
        Else
            ' With no feeding board, the same kind and phase choices pick the Source variants,
            ' which receive Nothing as their target.
            If ComboBoxKind.SelectedIndex = 0 Then
                If ComboBoxPhase.SelectedIndex = 0 Then
                    _main.AddFromPlan(PlanCommon.EnumPlanAddFunctions.AddSource1phSwb, AddData, res)
                Else
                    _main.AddFromPlan(PlanCommon.EnumPlanAddFunctions.AddSource3phSwb, AddData, res)
                End If
            ElseIf ComboBoxKind.SelectedIndex = 1 Then
                If ComboBoxPhase.SelectedIndex = 0 Then
                    _main.AddFromPlan(PlanCommon.EnumPlanAddFunctions.AddSource1phDb, AddData, res)
                Else
                    _main.AddFromPlan(PlanCommon.EnumPlanAddFunctions.AddSource3phDb, AddData, res)
                End If
            End If
        End If


        DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters here. The lists, phase and kind are set before isLoad turns True, so the gated
    ''' handlers skip them. Selecting the first board afterwards raises the from handler once, which
    ''' fills the ways.
    ''' </summary>
    Private Sub PlanAddDb_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Functions.SetCulture(True)

        ' Offers 2 to 100 ways in steps of 2 (50 items), and index 1 preselects 4.
        For i = 2 To 100 Step 2
            ComboBoxWays.Items.Add(i)
        Next

        ComboBoxWays.SelectedIndex = 1

        ComboBoxPhase.SelectedIndex = 0
        ComboBoxKind.SelectedIndex = 0

        For Each b As ElectricalOMCommon.db In _main.MultiThreadDbs
            ComboBoxFrom.Items.Add(b)
        Next

        ' Any category other than "Distribution" switches to final-circuit mode. Distribution
        ' instead preselects a distribution board and the "DB" prefix.
        If category <> "Distribution" Then
            isDb = False
            CheckBoxShowFeeder.Checked = True
            CheckBoxShowPrefix.Checked = True
            CheckBoxShowWay.Checked = True
        Else
            CheckBoxShowPrefix.Checked = True
            TextBoxPrefix.Text = ("DB")
            ComboBoxKind.SelectedIndex = 1
        End If

        ' SetKind runs before isLoad is set. Selecting its first kind still raises the kind
        ' handler, which has no isLoad gate, so the watts box gets filled.
        SetKind()

        isLoad = True


        If ComboBoxFrom.Items.Count > 0 Then
            ComboBoxFrom.SelectedIndex = 0
        Else
            ' With no boards, the item hangs from the active supply, and that supply's type fixes
            ' the phase: 3 means three phase, and any other value single phase. When the index
            ' changes, the phase handler runs, and its from refresh exits on the empty selection.
            ComboBoxFrom.Enabled = False
            ComboBoxWay.Enabled = False
            If _main.ActiveSupply IsNot Nothing Then
                ComboBoxFrom.Text = _main.ActiveSupply.Text
                If CType(_main.ActiveSupply, supply).type = 3 Then
                    ComboBoxPhase.SelectedIndex = 1
                Else
                    ComboBoxPhase.SelectedIndex = 0
                End If
                ComboBoxPhase.Enabled = False
            End If
        End If

        TextBoxPrefix.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds the free-way list and Spares for the selected board. is3Ph is read before the phase
    ''' may be forced back to single phase below.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBoxFrom.SelectedIndexChanged
        If isLoad Then
            Spares.Clear()
            ComboBoxWay.Items.Clear()
            ComboBoxWay.Enabled = False

            Dim is3Ph As Boolean = ComboBoxPhase.SelectedIndex = 1

            Dim db As db = ComboBoxFrom.SelectedItem

            If db Is Nothing Then Exit Sub
            ' Only a board of type 3 allows a choice of phase; any other board forces single
            ' phase.
            If db.type = 3 Then
                ComboBoxPhase.Enabled = True
            Else
                ComboBoxPhase.SelectedIndex = 0
                ComboBoxPhase.Enabled = False
                ' Moving from 3Ph to 1Ph raised the phase handler, which has already refilled the
                ' way list for single phase.
                If is3Ph Then Exit Sub
            End If

            ' Switchboards leave the way list empty and disabled.
            If db.isSwitchboard = True Then Exit Sub

            ' In single phase, every spare node is a free way, listed by its WaysPosition.
            If Not is3Ph Then
                For Each node As element In db.Nodes
                    If TypeOf node Is spare Then
                        Dim sp As spare = node
                        ComboBoxWay.Items.Add(sp.WaysPosition)
                        Spares.Add(sp)
                    End If
                Next
            Else
                ' In three phase, a way is free only when spares run Sienna, Black, Gray in that
                ' order with the same next_way; i counts the run and sol keeps the Sienna spare.
                ' For example, Sienna/5, Black/5, Gray/5 lists 5 and stores the Sienna spare,
                ' while Sienna/5, Gray/5 resets i to 0. Non-spare nodes are skipped without
                ' breaking the run.
                Dim i As Integer = 0
                Dim nw As Integer = 0
                Dim sol As spare = Nothing
                For Each node As element In db.Nodes
                    If TypeOf node Is spare Then
                        Dim sp As spare = node
                        If sp.Color = System.Drawing.Color.Sienna Then
                            i = 1
                            nw = sp.next_way
                            sol = sp
                        ElseIf nw = sp.next_way AndAlso i = 1 AndAlso sp.Color = System.Drawing.Color.Black Then
                            i = 2
                        ElseIf nw = sp.next_way AndAlso i = 2 AndAlso sp.Color = System.Drawing.Color.Gray Then
                            i = 3
                        Else
                            i = 0
                        End If
                        If i = 3 Then
                            ComboBoxWay.Items.Add(sp.next_way)
                            Spares.Add(sol)
                            i = 0
                            sol = Nothing
                        End If
                    End If
                Next

            End If

            ' The first way is preselected, so OK uses it unless another one is picked.
            If ComboBoxWay.Items.Count > 0 Then
                ComboBoxWay.Enabled = True
                ComboBoxWay.SelectedIndex = 0
            End If

        End If
    End Sub


    ''' <summary>
    ''' A phase change refills the ways, since three phase needs spare groups, and reloads the
    ''' kinds, since the final-circuit lists differ by phase.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBoxPhase.SelectedIndexChanged
        If isLoad Then
            ComboBox1_SelectedIndexChanged(sender, e)
            SetKind()
        End If
    End Sub

    ''' <summary>
    ''' In final-circuit mode, loads FinalCircuitTypes for the category ("Sockets", "Lights" or any
    ''' other) and the phase, lists their descriptions and selects the first. Board mode keeps its
    ''' fixed kind list.
    ''' </summary>
    Public Sub SetKind()
        If isDb = False Then
            ComboBoxKind.Items.Clear()

            If category = "Sockets" Then
                If ComboBoxPhase.SelectedIndex = 0 Then
                    FinalCircuitTypes = Functions._ProjectData.OnlySocketsListSinglePhase
                Else
                    FinalCircuitTypes = Functions._ProjectData.OnlySocketsListThreePhase
                End If
            ElseIf category = "Lights" Then
                If ComboBoxPhase.SelectedIndex = 0 Then
                    FinalCircuitTypes = Functions._ProjectData.OnlyLightsListSinglePhase
                Else
                    FinalCircuitTypes = Functions._ProjectData.OnlyLightsListThreePhase
                End If
            Else
                If ComboBoxPhase.SelectedIndex = 0 Then
                    FinalCircuitTypes = Functions._ProjectData.OtherFinalCircuitsListSinglePhase
                Else
                    FinalCircuitTypes = Functions._ProjectData.OtherFinalCircuitsListThreePhase
                End If
            End If

            For Each item In FinalCircuitTypes
                ComboBoxKind.Items.Add(item.Description)
            Next

            ComboBoxKind.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Board mode shows the ways count only for a distribution board (kind 1). Final-circuit mode
    ''' shows the watts-per-point box, prefilled from the chosen type.
    ''' </summary>
    Private Sub ComboBoxKind_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBoxKind.SelectedIndexChanged
        If isDb Then
            Label8.Visible = ComboBoxKind.SelectedIndex = 1
            ComboBoxWays.Visible = Label8.Visible
            TextBoxWatts.Visible = False
        Else

            Label8.Text = "Watts/point"
            Label8.Visible = True
            TextBoxWatts.Visible = True
            ComboBoxWays.Visible = False

            If ComboBoxKind.SelectedIndex >= 0 Then
                TextBoxWatts.Text = FinalCircuitTypes(ComboBoxKind.SelectedIndex).Watt
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces commas with dots. The assignment raises this handler again, and the second pass
    ''' finds no comma. This handler enables OK only while the text is a non-empty number.
    ''' </summary>
    Private Sub TextBoxWatts_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxWatts.TextChanged
        If TextBoxWatts.Text.Contains(",") Then
            TextBoxWatts.Text = TextBoxWatts.Text.Replace(",", ".")
        End If
        If TextBoxWatts.Text.Length > 0 AndAlso IsNumeric(TextBoxWatts.Text) Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If
    End Sub

End Class
