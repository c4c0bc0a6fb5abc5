' Builds a panel of controls in which the user picks which kinds of circuits under a board take
' part in a cumulative inrush check, gives circuits a start step, and sees the resulting steps
' checked against the protective devices. The host calls LoadBoard to set the board, the options
' and any unsaved step choices, and SetDevices to supply the values the check compares against. It
' then calls RefreshList, which asks CumulativeInrushCheck for the steps and fills both lists.
' Step choices go into Pending rather than onto the circuits, and each user edit raises Changed.
' The _filling flag is held during programmatic fills so that control events do not feed back into
' Changed or a refresh.
Option Strict On
Option Explicit On

Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

''' <summary>  The "Check the devices against the cumulative inrush (black start)" controls. It lists the circuits under a board
''' on which the check can be done, builds the sequence of starting steps of the circuits and, through the shared
''' <see cref="CumulativeInrushCheck"/>, the result table as well. </summary>
Public Class CumulativeInrushPanel

    ''' <summary>
    ''' The number of numbered steps in the combo box. Items 0 to 19 show steps 1 to 20, and item 20
    ''' (index MaxSteps) shows "Not started", which maps to stage -1.
    ''' </summary>
    Private Const MaxSteps As Integer = 20

    ''' <summary>
    ''' The board the panel works on. It is Nothing until LoadBoard runs, and RefreshList does
    ''' nothing while it is Nothing.
    ''' </summary>
    Private root As Tree.TreeNode
    ''' <summary>
    ''' Set by LoadBoard when the root is a supply. It switches the caption, the result text and the
    ''' outcome check to the DNO device.
    ''' </summary>
    Public Property ForDNO As Boolean
    ''' <summary>
    ''' These four values are stored by SetDevices and used only when RefreshList calls
    ''' InrushStepOutcome, so SetDevices must run before RefreshList for the outcome column to use
    ''' them.
    ''' </summary>
    Dim Ib As Double
    Dim feeder As ElectricalOMCommon.TimeAmparesCurve
    Dim incomer As ElectricalOMCommon.TimeAmparesCurve
    Dim maxIsc As Double
    ' True while the controls are loaded, so that ticked events do not loop
    Dim _filling As Boolean

    ''' <summary>
    ''' Raised only for user edits: the check tick, the kind and decay ticks, and a committed step
    ''' choice. It is not raised while _filling is set.
    ''' </summary>
    Public Event Changed()
    Public ReadOnly Property CheckEnabled As Boolean
        Get
            Return CheckBoxCheck.Checked
        End Get
    End Property
    ''' <summary>
    ''' Read live from the four kind checkboxes, so it reflects unsaved ticks.
    ''' </summary>
    Public ReadOnly Property Kinds As db.EnumInrushKinds
        Get
            Return tickedKinds()
        End Get
    End Property
    Public ReadOnly Property Decay As Boolean
        Get
            Return CheckBoxDecay.Checked
        End Get
    End Property

    ''' <summary>  Starting plans of this check: device -> step </summary>
    Public ReadOnly Property Pending As New Generic.Dictionary(Of element, Integer)

    ''' <summary>
    ''' Builds every control in code. Positions and sizes here are only the starting layout, because
    ''' OnLayout recomputes the widths and the vertical positions. Texts are English when lang is
    ''' "_en" and Greek otherwise.
    ''' </summary>
    Public Sub New()
        Dim en As Boolean = lang = "_en"
        AutoScaleDimensions = New SizeF(96.0!, 96.0!)
        AutoScaleMode = AutoScaleMode.Dpi
        Size = New Size(812, 600)

        CheckBoxCheck = New CheckBox With {.AutoSize = True, .FlatStyle = FlatStyle.Popup, .Location = New Point(8, 8), .Text = If(en, "Check the devices against the cumulative inrush (black start)", "Έλεγχος των συσκευών για το αθροιστικό ρεύμα εκκίνησης (black start)")}
        groupKinds = New GroupBox With {.Location = New Point(8, 36), .Size = New Size(796, 50), .Text = If(en, "Include", "Περιλαμβάνονται")}
        CheckBoxTransformers = New CheckBox With {.AutoSize = True, .FlatStyle = FlatStyle.Popup, .Location = New Point(12, 20), .Text = If(en, "Transformers", "Μετασχηματιστές")}
        CheckBoxMotors = New CheckBox With {.AutoSize = True, .FlatStyle = FlatStyle.Popup, .Location = New Point(160, 20), .Text = If(en, "Motors", "Κινητήρες")}
        CheckBoxLighting = New CheckBox With {.AutoSize = True, .FlatStyle = FlatStyle.Popup, .Location = New Point(290, 20), .Text = If(en, "Lighting", "Φωτισμός")}
        CheckBoxOtherLoads = New CheckBox With {.AutoSize = True, .FlatStyle = FlatStyle.Popup, .Location = New Point(420, 20), .Text = If(en, "Other loads", "Άλλα φορτία")}
        CheckBoxDecay = New CheckBox With {.AutoSize = True, .FlatStyle = FlatStyle.Popup, .Location = New Point(560, 20), .Text = If(en, "Transformer inrush decays", "Φθίνον ρεύμα εκκίνησης μετασχηματιστών")}
        PictureBoxDecayInfo = New PictureBox With {.Image = My.Resources.Resources.Info_16x16, .Size = New Size(16, 16), .SizeMode = PictureBoxSizeMode.StretchImage, .Cursor = Cursors.Hand, .TabStop = False}
        groupKinds.Controls.AddRange(New Control() {CheckBoxTransformers, CheckBoxDecay, PictureBoxDecayInfo, CheckBoxMotors, CheckBoxLighting, CheckBoxOtherLoads})

        ListViewCircuits = New ListView With {.View = View.Details, .FullRowSelect = True, .GridLines = True, .HeaderStyle = ColumnHeaderStyle.Nonclickable, .HideSelection = False, .MultiSelect = True, .Location = New Point(8, 94), .Size = New Size(796, 270)}
        ListViewCircuits.Columns.Add(If(en, "Circuit", "Κύκλωμα"), 185)
        ListViewCircuits.Columns.Add(If(en, "Kind", "Είδος"), 95)
        ListViewCircuits.Columns.Add(If(en, "Step", "Βήμα"), 75)
        ListViewCircuits.Columns.Add(If(en, "Inrush (A)", "Εκκίνηση (A)"), 80, HorizontalAlignment.Right)
        ListViewCircuits.Columns.Add(If(en, "Duration (s)", "Διάρκεια (s)"), 80, HorizontalAlignment.Right)
        ListViewCircuits.Columns.Add(If(en, "Running (A)", "Λειτουργία (A)"), 85, HorizontalAlignment.Right)
        ListViewCircuits.Columns.Add(If(en, "Not counted", "Δεν μετρά"), 175)

        labelStep = New Label With {.AutoSize = True, .Location = New Point(8, 376), .Text = If(en, "Start step of the circuits selected:", "Βήμα εκκίνησης των επιλεγμένων κυκλωμάτων:")}
        ' Disabled until a circuit other than a UPS is selected (see showSelectedStep).
        ComboBoxStep = New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(286, 372), .Size = New Size(130, 23), .Enabled = False}
        For k = 1 To MaxSteps
            ComboBoxStep.Items.Add(k.ToString)
        Next
        ' The last item uses the same text that stepText gives for any stage below 1.
        ComboBoxStep.Items.Add(stepText(-1))

        ListViewSteps = New ListView With {.View = View.Details, .FullRowSelect = True, .GridLines = True, .HeaderStyle = ColumnHeaderStyle.Nonclickable, .Location = New Point(8, 404), .Size = New Size(796, 140)}
        ListViewSteps.Columns.Add(If(en, "Step", "Βήμα"), 50)
        ListViewSteps.Columns.Add(If(en, "Starting", "Εκκινούν"), 250)
        ListViewSteps.Columns.Add(If(en, "At the start (A)", "Στην εκκίνηση (A)"), 100, HorizontalAlignment.Right)
        ListViewSteps.Columns.Add(If(en, "Already running (A)", "Ήδη σε λειτουργία (A)"), 120, HorizontalAlignment.Right)
        ListViewSteps.Columns.Add(If(en, "Protective devices", "Συσκευές προστασίας"), 250)

        LabelResult = New Label With {.Location = New Point(8, 534), .Size = New Size(796, 60)}

        Controls.AddRange(New Control() {CheckBoxCheck, groupKinds, ListViewCircuits, labelStep, ComboBoxStep, ListViewSteps, LabelResult})
    End Sub

    ''' <summary> The lists and the result label take the space that is left, so that the panel fits any size, and the
    ''' transformers' decay checkbox is placed next to the transformers' one, followed by its info icon </summary>
    Protected Overrides Sub OnLayout(e As LayoutEventArgs)
        MyBase.OnLayout(e)
        ' Layout can run while the constructor is still creating the controls. LabelResult is
        ' created last, so its presence means all the controls exist.
        If LabelResult Is Nothing Then
            Return
        End If
        ' Layout stacks upward from the bottom edge, using the left margin m. For example, with a
        ' client area of 812x600, m = 8 and a 23-pixel combo: width = 796, LabelResult.Top =
        ' 600-60-4 = 536, ListViewSteps.Top = 536-4-140 = 392, ComboBoxStep.Top = 392-8-23 = 361,
        ' and the circuits list takes 361-8-94 = 259 pixels of height.
        Dim m As Integer = ListViewCircuits.Left
        Dim width As Integer = Math.Max(Me.ClientSize.Width - 2 * m, 100)
        groupKinds.Width = width
        ListViewCircuits.Width = width
        ListViewSteps.Width = width
        LabelResult.Width = width
        LabelResult.Top = Me.ClientSize.Height - LabelResult.Height - m \ 2
        ListViewSteps.Top = LabelResult.Top - m \ 2 - ListViewSteps.Height
        ComboBoxStep.Top = ListViewSteps.Top - m - ComboBoxStep.Height
        labelStep.Top = ComboBoxStep.Top + (ComboBoxStep.Height - labelStep.Height) \ 2
        ' The circuits list never shrinks below three combo heights, even if the panel is too
        ' short, so the controls can overlap rather than vanish.
        ListViewCircuits.Height = Math.Max(ComboBoxStep.Top - m - ListViewCircuits.Top, 3 * ComboBoxStep.Height)
        ' The gap is twice the left offset of the first checkbox: 24 pixels with the offset of 12.
        ' The decay checkbox sits a quarter gap after the transformers box, the info icon sits 2
        ' pixels after it, and the remaining kinds follow at full gaps, each placed by its
        ' preferred width.
        Dim gap As Integer = 2 * CheckBoxTransformers.Left
        Dim top As Integer = CheckBoxTransformers.Top
        CheckBoxDecay.Location = New Point(CheckBoxTransformers.Left + CheckBoxTransformers.PreferredSize.Width + gap \ 4, top)
        Dim iconSize As Integer = PictureBoxDecayInfo.Width
        PictureBoxDecayInfo.Location = New Point(CheckBoxDecay.Left + CheckBoxDecay.PreferredSize.Width + 2, top + (CheckBoxDecay.PreferredSize.Height - iconSize) \ 2)
        Dim x As Integer = PictureBoxDecayInfo.Right + gap
        For Each c As CheckBox In {CheckBoxMotors, CheckBoxLighting, CheckBoxOtherLoads}
            c.Location = New Point(x, top)
            x += c.PreferredSize.Width + gap
        Next
    End Sub

    Private Sub PictureBoxDecayInfo_Click(sender As Object, e As EventArgs) Handles PictureBoxDecayInfo.Click
        Dim en As Boolean = lang = "_en"
        ' Formatting with the invariant culture keeps "0.12" with a decimal point whatever the
        ' user's locale.
        Dim tau As String = (0.12).ToString(Globalization.CultureInfo.InvariantCulture)
        Dim text As String
        If en Then
            ' The panel only passes the decay tick to CumulativeInrushCheck, so this text must be
            ' kept in step with how that check treats its decay argument.
            text = "Ticked (the default): each transformer's inrush in this check falls with time, instead of being held at its full value for its whole duration:" & vbCrLf & vbCrLf &
                "• a transformer with its own decay (its editor, ""Inrush decay, τ (s)"" ticked): exponential through its inrush current at its duration, to its running current, with its τ;" & vbCrLf &
                "• the other transformers: 25/12 of the inrush current at 0.01 s, straight on the chart down to the inrush current at its duration (IEEE 242: 12 x In at 0.1 s; 25 x In at 0.01 s), then exponential to the running current with τ = " & tau & " s." & vbCrLf & vbCrLf &
                "Not ticked: each transformer's inrush current is held for its duration, then drops to its running current." & vbCrLf & vbCrLf &
                "Scope: transformers only, and only those counted in the list above (with their details used, without an inrush current limiter, not a rectifier or inverter). Motors, lighting and other loads never decay. It applies to this cumulative inrush check: its start steps, the devices checked, the warnings, the inrush curves of the selectivity study and the cumulative inrush report. A transformer's own inrush point is not changed."
        Else
            text = "Επιλεγμένο (προεπιλογή): το ρεύμα εκκίνησης κάθε μετασχηματιστή σε αυτόν τον έλεγχο μειώνεται με τον χρόνο, αντί να διατηρείται στην πλήρη τιμή του για όλη τη διάρκειά του:" & vbCrLf & vbCrLf &
                "• μετασχηματιστής με δική του απόσβεση (στον επεξεργαστή του, ""Inrush decay, τ (s)""): εκθετικά μέσα από το ρεύμα εκκίνησης στη διάρκειά του, προς το ρεύμα λειτουργίας, με το δικό του τ·" & vbCrLf &
                "• οι άλλοι μετασχηματιστές: 25/12 του ρεύματος εκκίνησης στα 0.01 s, ευθεία στο διάγραμμα έως το ρεύμα εκκίνησης στη διάρκειά του (IEEE 242: 12 x In στα 0.1 s· 25 x In στα 0.01 s), μετά εκθετικά προς το ρεύμα λειτουργίας με τ = " & tau & " s." & vbCrLf & vbCrLf &
                "Μη επιλεγμένο: το ρεύμα εκκίνησης κάθε μετασχηματιστή διατηρείται για τη διάρκειά του και μετά πέφτει στο ρεύμα λειτουργίας." & vbCrLf & vbCrLf &
                "Εύρος: μόνο μετασχηματιστές, και μόνο όσοι μετρούν στη λίστα (με τα στοιχεία τους σε χρήση, χωρίς περιοριστή ρεύματος εκκίνησης, όχι ανορθωτής ή αντιστροφέας). Κινητήρες, φωτισμός και άλλα φορτία δεν αποσβένονται. Ισχύει για αυτόν τον έλεγχο αθροιστικού ρεύματος εκκίνησης: βήματα εκκίνησης, συσκευές που ελέγχονται, προειδοποιήσεις, καμπύλες εκκίνησης της μελέτης επιλεκτικότητας και αναφορά. Το σημείο εκκίνησης του ίδιου του μετασχηματιστή δεν αλλάζει."
        End If
        ' Shown modally over the owning form.
        MessageBox.Show(FindForm(), text, If(en, "Transformer inrush decays", "Φθίνον ρεύμα εκκίνησης μετασχηματιστών"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>  Loads the controls for a board: the check and the kinds belong to the board, not the session </summary>
    Public Sub LoadBoard(root As Tree.TreeNode, enabled As Boolean, kinds As db.EnumInrushKinds, pending As Generic.Dictionary(Of element, Integer), decay As Boolean)
        Me.root = root
        ' The caption depends on the kind of root, so it is set again for each board.
        ForDNO = TypeOf root Is supply
        CheckBoxCheck.Text = If(lang = "_en",
            If(ForDNO, "Check the DNO device against the cumulative inrush (black start)", "Check the devices against the cumulative inrush (black start)"),
            If(ForDNO, "Έλεγχος της συσκευής του παροχέα για το αθροιστικό ρεύμα εκκίνησης (black start)", "Έλεγχος των συσκευών για το αθροιστικό ρεύμα εκκίνησης (black start)"))
        ' Holds the handlers off while the ticks are set, so loading a board raises no Changed
        ' event and triggers no refresh. Kinds_CheckedChanged still enables or disables the decay
        ' box.
        _filling = True
        CheckBoxCheck.Checked = enabled
        ' The kinds are bit flags: a kind is ticked when its bit is set in kinds.
        CheckBoxTransformers.Checked = CBool(kinds And db.EnumInrushKinds.Transformers)
        CheckBoxMotors.Checked = CBool(kinds And db.EnumInrushKinds.Motors)
        CheckBoxLighting.Checked = CBool(kinds And db.EnumInrushKinds.Lighting)
        CheckBoxOtherLoads.Checked = CBool(kinds And db.EnumInrushKinds.OtherLoads)
        CheckBoxDecay.Checked = decay
        CheckBoxDecay.Enabled = CheckBoxTransformers.Checked
        ' The caller's dictionary is copied entry by entry, so later step edits change only the
        ' panel's own Pending, not the dictionary passed in.
        Me.Pending.Clear()
        For Each p In pending
            Me.Pending(p.Key) = p.Value
        Next
        ' Both lists stay empty until RefreshList is called, so rows from the previous board are
        ' never shown for this one.
        ListViewCircuits.Items.Clear()
        ListViewSteps.Items.Clear()
        _filling = False
    End Sub

    ''' <summary>  The catalog values that the check uses: the current of the board to be checked, its feeder and the incomer </summary>
    Public Sub SetDevices(Ib As Double, feeder As ElectricalOMCommon.TimeAmparesCurve, incomer As ElectricalOMCommon.TimeAmparesCurve, maxIsc As Double)
        Me.Ib = Ib
        Me.feeder = feeder
        Me.incomer = incomer
        Me.maxIsc = maxIsc
    End Sub

    ''' <summary>
    ''' Combines the ticked boxes into flags. For example, Transformers and Motors ticked give
    ''' Transformers Or Motors, and no box ticked gives None.
    ''' </summary>
    Private Function tickedKinds() As db.EnumInrushKinds
        Dim ticked As db.EnumInrushKinds = db.EnumInrushKinds.None
        If CheckBoxTransformers.Checked Then
            ticked = ticked Or db.EnumInrushKinds.Transformers
        End If
        If CheckBoxMotors.Checked Then
            ticked = ticked Or db.EnumInrushKinds.Motors
        End If
        If CheckBoxLighting.Checked Then
            ticked = ticked Or db.EnumInrushKinds.Lighting
        End If
        If CheckBoxOtherLoads.Checked Then
            ticked = ticked Or db.EnumInrushKinds.OtherLoads
        End If
        Return ticked
    End Function

    ''' <summary>
    ''' The UPS skip reason takes priority over the kind. Any kind other than transformer, motor or
    ''' lighting is shown as "Other load".
    ''' </summary>
    Friend Shared Function kindText(p As InrushContribution) As String
        Dim en As Boolean = lang = "_en"
        If p.Skipped = InrushSkipReason.UPS Then
            Return "UPS"
        End If
        Select Case p.Kind
            Case db.EnumInrushKinds.Transformers
                Return If(en, "Transformer", "Μετασχηματιστής")
            Case db.EnumInrushKinds.Motors
                Return If(en, "Motor", "Κινητήρας")
            Case db.EnumInrushKinds.Lighting
                Return If(en, "Lighting", "Φωτισμός")
        End Select
        Return If(en, "Other load", "Άλλο φορτίο")
    End Function

    ''' <summary>
    ''' Any stage below 1 (0, -1 or another negative value) reads as "Not started".
    ''' </summary>
    Friend Shared Function stepText(stage As Integer) As String
        If stage >= 1 Then
            Return stage.ToString
        End If
        Return If(lang = "_en", "Not started", "Χωρίς εκκίνηση")
    End Function

    ''' <summary>
    ''' None and any reason not listed give an empty cell.
    ''' </summary>
    Friend Shared Function skipText(r As InrushSkipReason) As String
        Dim en As Boolean = lang = "_en"
        Select Case r
            Case InrushSkipReason.NotIncluded
                Return If(en, "Kind not ticked", "Το είδος δεν επιλέχθηκε")
            Case InrushSkipReason.NoDetails
                Return If(en, "Transformer details not used", "Δεν χρησιμοποιούνται τα στοιχεία του μ/σ")
            Case InrushSkipReason.Limiter
                Return If(en, "Inrush current limiter", "Περιοριστής ρεύματος εκκίνησης")
            Case InrushSkipReason.RectifierInverter
                Return If(en, "Rectifier / inverter", "Ανορθωτής / αντιστροφέας")
            Case InrushSkipReason.NoInrushSet
                Return If(en, "No inrush set", "Δεν ορίστηκε ρεύμα εκκίνησης")
            Case InrushSkipReason.UPS
                Return If(en, "UPS on its inverter: its circuits are not counted", "UPS στον αντιστροφέα: τα κυκλώματά του δεν μετρούν")
            Case InrushSkipReason.NotStarted
                Return If(en, "Not started", "Χωρίς εκκίνηση")
        End Select
        Return ""
    End Function

    Public Sub RefreshList()
        ' The inrush of every circuit on the board
        If root IsNot Nothing Then
            Dim en As Boolean = lang = "_en"
            Dim contributions As New List(Of InrushContribution)
            ' Pending is passed in, so unsaved step choices shape the steps without being written
            ' to the circuits. The contributions list starts empty, and the rows it holds after
            ' the call are listed after the circuits of the steps.
            Dim steps As List(Of InrushStep) = CumulativeInrushCheck.CumulativeInrushSteps(root, tickedKinds(), Pending,
                Ib, contributions, False, CheckBoxDecay.Checked)
            ' The marks and the top of the circuits lists survive the refresh
            Dim selectedNames As Generic.HashSet(Of element) = New Generic.HashSet(Of element)(From i As ListViewItem In ListViewCircuits.SelectedItems.Cast(Of ListViewItem)() Select CType(i.Tag, element))
            Dim topIndex As Integer = If(ListViewCircuits.TopItem Is Nothing, 0, ListViewCircuits.TopItem.Index)
            ' Held during the refill so that SelectedIndexChanged does not update the combo for
            ' every row added. showSelectedStep runs once afterwards instead.
            _filling = True
            ListViewCircuits.BeginUpdate()
            ListViewCircuits.Items.Clear()
            For Each p In steps.SelectMany(Function(s) s.Starting).Concat(contributions)
                Dim lvi As New ListViewItem(p.Node.Text) With {.Tag = p.Node}
                lvi.SubItems.Add(kindText(p))
                ' A UPS gets no step cell, because its step cannot be chosen (see isUPS).
                lvi.SubItems.Add(If(p.Skipped = InrushSkipReason.UPS, "", stepText(p.Stage)))
                ' Writing Not (Inrush > 0) rather than Inrush <= 0 also blanks a NaN inrush, since
                ' any comparison with NaN is False. The duration column is blanked in the same
                ' cases.
                lvi.SubItems.Add(If(Not (p.Inrush > 0), "", Math.Round(p.Inrush, 2).ToString))
                lvi.SubItems.Add(If(Not (p.Inrush > 0), "", Math.Round(p.EndTime, 3).ToString))
                lvi.SubItems.Add(Math.Round(p.Running, 2).ToString)
                lvi.SubItems.Add(skipText(p.Skipped))
                ' A row with any skip reason is greyed so that it reads as not counted.
                If p.Skipped <> InrushSkipReason.None Then
                    lvi.ForeColor = SystemColors.GrayText
                End If
                ListViewCircuits.Items.Add(lvi)
                lvi.Selected = selectedNames.Contains(p.Node)
            Next
            ListViewCircuits.EndUpdate()
            ' The scroll position is restored only when it is still a valid row. An index of 0
            ' needs no restoring.
            If topIndex > 0 AndAlso topIndex < ListViewCircuits.Items.Count Then
                ListViewCircuits.TopItem = ListViewCircuits.Items(topIndex)
            End If
            _filling = False
            showSelectedStep()
            ' The sequence of steps
            ListViewSteps.BeginUpdate()
            ListViewSteps.Items.Clear()
            For Each st In steps
                Dim lvi As New ListViewItem(st.Number.ToString())
                lvi.SubItems.Add(String.Join(", ", st.Starting.Select(Function(p) p.Node.Text.Trim)))
                lvi.SubItems.Add(Math.Round(st.Total, 2).ToString)
                lvi.SubItems.Add(Math.Round(st.Base, 2).ToString)
                Dim outcome As Boolean
                ' InrushStepOutcome gives the text of the protective devices cell. When it leaves
                ' outcome True, the step row is shown in red.
                lvi.SubItems.Add(CumulativeInrushCheck.InrushStepOutcome(st, feeder, incomer, Ib, maxIsc, outcome, ForDNO, root))
                If outcome Then
                    lvi.ForeColor = Drawing.Color.Red
                End If
                ListViewSteps.Items.Add(lvi)
            Next
            ListViewSteps.EndUpdate()
            LabelResult.ForeColor = SystemColors.ControlText
            ' No steps means nothing ticked draws an inrush, so the label explains why instead of
            ' giving a result.
            If steps.Count = 0 Then
                LabelResult.Text = If(en, "No downstream circuit of the kinds ticked draws an inrush current." & vbCrLf & "Lighting and other loads count only with Enable Inrush Current ticked in their circuit editor.", "Κανένα κύκλωμα των ειδών που επιλέχθηκαν δεν έχει ρεύμα εκκίνησης." & vbCrLf & "Ο φωτισμός και τα άλλα φορτία μετρούν μόνο με επιλεγμένο το ρεύμα εκκίνησης (Ενεργό) στο κύκλωμά τους.")
            Else
                LabelResult.Text = If(en, "Each step starts once the earlier steps' inrush is over; their circuits are running, those of the later steps are off." & vbCrLf & If(ForDNO, "Each step is checked against the DNO device, when used.", "Each step is checked against the circuit protection and the incomer, where used."), "Κάθε βήμα ξεκινά όταν τελειώσει η εκκίνηση των προηγούμενων, που είναι σε λειτουργία· τα επόμενα βήματα είναι εκτός." & vbCrLf & If(ForDNO, "Κάθε βήμα ελέγχεται με τη συσκευή του παροχέα, όταν χρησιμοποιείται.", "Κάθε βήμα ελέγχεται με την προστασία κυκλώματος και την προστασία στην άφιξη, όπου χρησιμοποιούνται."))
                ' amperesNote starts each of its sentences with a space, so it runs on from the
                ' last line of the label.
                LabelResult.Text &= amperesNote(steps)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a note on which amperes are shown. Only one of the transformer notes is given: the
    ''' board's own transformer ratio (rounded to 4 decimals) wins over circuits behind a deeper
    ''' transformer. The UPS note may be appended to either. When the root is not a db, only the
    ''' behind-a-transformer note can apply.
    ''' </summary>
    Private Function amperesNote(steps As List(Of InrushStep)) As String
        Dim en As Boolean = lang = "_en"
        Dim b As db = TryCast(root, db)
        Dim result As String = ""
        If b IsNot Nothing AndAlso b.IsTransformer Then
            result = If(en,
                " Currents in the transformer's primary amperes (secondary x " & Math.Round(b.InrushCurrentRatio(), 4) & "); its incomer is checked with them at the secondary.",
                " Ρεύματα στο πρωτεύον του μετασχηματιστή (δευτερεύον x " & Math.Round(b.InrushCurrentRatio(), 4) & ")· η προστασία στην άφιξη ελέγχεται με αυτά στο δευτερεύον.")
        ElseIf steps.SelectMany(Function(s) s.Starting).Any(Function(p) behindTransformer(p.Node)) Then
            result = If(en, " Circuits behind a transformer are counted in this board's amperes, through its ratio.", " Τα κυκλώματα μετά από μετασχηματιστή μετρούν στα αμπέρ αυτού του πίνακα, μέσω του λόγου του.")
        End If
        If b IsNot Nothing AndAlso b.InrushStopsAtUPS Then
            result &= If(en,
                " UPS on its inverter: the circuit protection before it is not reached; the steps are checked against the incomer and the UPS output current limit (" & Math.Round(CumulativeInrushCheck.InrushOutputLimit(b)) & "A).",
                " UPS στον αντιστροφέα: η προστασία κυκλώματος πριν από αυτό δεν επηρεάζεται· τα βήματα ελέγχονται με την προστασία στην άφιξη και το όριο ρεύματος εξόδου του UPS (" & Math.Round(CumulativeInrushCheck.InrushOutputLimit(b)) & "A).")
        End If
        Return result
    End Function

    ''' <summary>
    ''' Walks up from the circuit's parent, stopping at the root or at the top of the tree. Neither
    ''' the circuit itself nor the root is tested, so only a transformer strictly between them
    ''' counts.
    ''' </summary>
    Private Function behindTransformer(n As element) As Boolean
        Dim p As Tree.TreeNode = n.Parent
        While p IsNot Nothing AndAlso p IsNot root
            Dim b As db = TryCast(p, db)
            If b IsNot Nothing AndAlso b.IsTransformer Then
                Return True
            End If
            p = p.Parent
        End While
        Return False
    End Function

    Private Sub showSelectedStep()
        ' The combo box shows the step of the circuits selected
        _filling = True
        ' A UPS is left out, so selecting only UPS rows keeps the combo disabled.
        Dim selected As List(Of element) = (From i As ListViewItem In ListViewCircuits.SelectedItems.Cast(Of ListViewItem)() Select n = CType(i.Tag, element) Where Not isUPS(n)).ToList
        ComboBoxStep.Enabled = selected.Count > 0
        ' Pending wins over the stored step, so the combo shows the unsaved choice.
        Dim steps As List(Of Integer) = (From n As element In selected Select stepNow(n)).Distinct.ToList
        ' A single common step selects its item. For example, step 5 gives index 4, step 25 is
        ' clamped to index 19 (shown as "20"), and 0 or -1 gives index 20 ("Not started"). Mixed
        ' steps leave the combo blank.
        If steps.Count = 1 Then
            ComboBoxStep.SelectedIndex = If(steps(0) >= 1, Math.Min(steps(0), MaxSteps) - 1, MaxSteps)
        Else
            ComboBoxStep.SelectedIndex = -1
        End If
        _filling = False
    End Sub

    Private Shared Function isUPS(n As element) As Boolean
        Return TypeOf n Is db AndAlso CType(n, db).IsUPS
    End Function

    ''' <summary>
    ''' The step for a circuit is its Pending entry if there is one, otherwise its stored
    ''' InrushStartStep.
    ''' </summary>
    Private Function stepNow(el As element) As Integer
        Dim v As Integer
        If Pending.TryGetValue(el, v) Then
            Return v
        End If
        Return el.InrushStartStep
    End Function

    Private Sub ListViewCircuits_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewCircuits.SelectedIndexChanged
        If Not _filling Then
            showSelectedStep()
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for a user choice, not when showSelectedStep sets
    ''' SelectedIndex. _filling is also checked as a second guard.
    ''' </summary>
    Private Sub ComboBoxStep_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBoxStep.SelectionChangeCommitted
        If _filling OrElse ComboBoxStep.SelectedIndex < 0 Then
            Return
        End If
        ' Converts the index back to a stage: index 4 gives stage 5, and index 20 (MaxSteps) gives
        ' -1.
        Dim stage As Integer = If(ComboBoxStep.SelectedIndex < MaxSteps, ComboBoxStep.SelectedIndex + 1, -1)
        For Each i As ListViewItem In ListViewCircuits.SelectedItems
            Dim n As element = CType(i.Tag, element)
            If isUPS(n) Then
                Continue For
            End If
            ' Choosing the step a circuit already stores drops its Pending entry, so Pending keeps
            ' only steps that differ from the circuits.
            If stage = n.InrushStartStep Then
                Pending.Remove(n)
            Else
                Pending(n) = stage
            End If
        Next
        ' The host is told first, then the list is rebuilt so that the step and skip columns
        ' reflect the new Pending.
        RaiseEvent Changed()
        ' The list and the marks of the selected circuits follow the change
        RefreshList()
    End Sub

    ''' <summary>
    ''' Only Changed is raised here: the check tick does not change the steps, so no refresh is
    ''' needed.
    ''' </summary>
    Private Sub CheckBoxCheck_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCheck.CheckedChanged
        If Not _filling Then
            RaiseEvent Changed()
        End If
    End Sub

    Private Sub Kinds_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxTransformers.CheckedChanged, CheckBoxMotors.CheckedChanged, CheckBoxLighting.CheckedChanged, CheckBoxOtherLoads.CheckedChanged, CheckBoxDecay.CheckedChanged
        ' The handler can run before CheckBoxDecay is assigned in the constructor, so the Nothing
        ' check avoids touching it then. Decay applies only to transformers, so its box follows
        ' the transformers tick.
        If CheckBoxDecay IsNot Nothing Then
            CheckBoxDecay.Enabled = CheckBoxTransformers.Checked
        End If
        ' Changing a kind or the decay tick changes the steps, so the host is told and the lists
        ' are rebuilt, except while LoadBoard is filling the ticks.
        If Not _filling Then
            RaiseEvent Changed()
            RefreshList()
        End If
    End Sub

End Class
