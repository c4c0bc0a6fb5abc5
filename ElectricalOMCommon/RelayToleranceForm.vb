' Builds a fixed-size tolerance dialog that offers either a single ± percentage or separate
' min/max curve offsets, with an optional separate time tolerance for DT/INST stages. The
' constructor creates every input, stacks it down the form with a running vertical offset, then
' wires the radio buttons and the DT check box to EnableBoxes. Passing locked shows a note, hides
' OK, relabels Cancel as Close and disables every input. EnableBoxes then leaves that state alone,
' because the locked flag is captured by each handler.
Partial Public Class RelayToleranceForm

    ''' <summary>
    ''' Every numeric input comes from here with the same width and right alignment; the range and
    ''' step fix what the user can pick, such as ±50 in 0.5 steps for percentages.
    ''' </summary>
    Private Shared Function Box(ByVal decimals As Integer, ByVal min As Decimal, ByVal max As Decimal, ByVal increment As Decimal) As NumericUpDown
        Return New NumericUpDown() With {
            .DecimalPlaces = decimals, .Minimum = min, .Maximum = max, .Increment = increment, .Width = 70, .TextAlign = HorizontalAlignment.Right}
    End Function

    Public Sub New(ByVal title As String, ByVal locked As Boolean)
        RadioSingle = New RadioButton() With {.Text = "Single tolerance, ± % on current and time", .AutoSize = True}
        RadioMinMax = New RadioButton() With {.Text = "Min / max curve tolerance", .AutoSize = True}
        SingleValue = Box(1, 0D, 30D, 0.5D)
        CurrentMin = Box(1, -50D, 50D, 0.5D)
        CurrentMax = Box(1, -50D, 50D, 0.5D)
        TimeMin = Box(1, -50D, 50D, 0.5D)
        TimeMax = Box(1, -50D, 50D, 0.5D)
        MsMin = Box(0, -1000D, 1000D, 5D)
        MsMax = Box(0, -1000D, 1000D, 5D)
        MsMode = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 250}
        DtOwn = New CheckBox() With {.Text = "DT / INST stages: own time tolerance", .AutoSize = True}
        DtTimeMin = Box(1, -50D, 50D, 0.5D)
        DtTimeMax = Box(1, -50D, 50D, 0.5D)
        DtMsMin = Box(0, -1000D, 1000D, 5D)
        DtMsMax = Box(0, -1000D, 1000D, 5D)
        DtMsMode = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 250}
        Text = "Tolerance - " & title
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(390, If(locked, 420, 400))

        ' Rows are placed by this running offset rather than fixed coordinates, so the optional
        ' note shifts everything below it. Unlocked, the single-value row sits at 10, the min/max
        ' radio at 44 and the column headers at 72. Locked, the same rows sit at 48, 82 and 110.
        Dim y As Integer = 10
        If locked Then
            Controls.Add(New Label() With {.Text = "As the relay's manual gives it (library). Settings made with the relay's details keep it.", .Location = New Point(12, y), .Size = New Size(366, 32)})
            y += 38
        End If
        RadioSingle.Location = New Point(12, y) : SingleValue.Location = New Point(290, y - 2) : Controls.Add(RadioSingle) : Controls.Add(SingleValue)
        y += 34
        RadioMinMax.Location = New Point(12, y) : Controls.Add(RadioMinMax)
        y += 28
        Controls.Add(New Label() With {.Text = "Min curve", .AutoSize = True, .Location = New Point(205, y)})
        Controls.Add(New Label() With {.Text = "Max curve", .AutoSize = True, .Location = New Point(290, y)})
        y += 20

        ' Each row puts its label at x 32, the min box at 205 and the max box at 290, under the
        ' "Min curve" and "Max curve" headers, and then moves down 28.
        For Each row As (String, NumericUpDown, NumericUpDown) In New (String, NumericUpDown, NumericUpDown)() _
                {("Current (%)", CurrentMin, CurrentMax), ("Time (%)", TimeMin, TimeMax), ("Time (ms)", MsMin, MsMax)}
            Controls.Add(New Label() With {.Text = row.Item1, .AutoSize = True, .Location = New Point(32, y + 3)})
            row.Item2.Location = New Point(205, y) : row.Item3.Location = New Point(290, y) : Controls.Add(row.Item2) : Controls.Add(row.Item3)
            y += 28
        Next
        Controls.Add(New Label() With {.Text = "Time ms", .AutoSize = True, .Location = New Point(32, y + 3)})
        ' Item 0 takes the larger of the percentage and the ms; item 1 adds the ms on top.
        MsMode.Items.AddRange(New Object() {"or the ms, whichever is greater", "plus the ms"}) : MsMode.Location = New Point(110, y) : Controls.Add(MsMode)
        y += 36
        DtOwn.Location = New Point(32, y) : Controls.Add(DtOwn)
        y += 26
        For Each row As (String, NumericUpDown, NumericUpDown) In New (String, NumericUpDown, NumericUpDown)() _
                {("DT time (%)", DtTimeMin, DtTimeMax), ("DT time (ms)", DtMsMin, DtMsMax)}
            Controls.Add(New Label() With {.Text = row.Item1, .AutoSize = True, .Location = New Point(32, y + 3)})
            row.Item2.Location = New Point(205, y) : row.Item3.Location = New Point(290, y) : Controls.Add(row.Item2) : Controls.Add(row.Item3)
            y += 28
        Next
        Controls.Add(New Label() With {.Text = "DT ms", .AutoSize = True, .Location = New Point(32, y + 3)})
        DtMsMode.Items.AddRange(New Object() {"or the ms, whichever is greater", "plus the ms"}) : DtMsMode.Location = New Point(110, y) : Controls.Add(DtMsMode)

        Dim ok As New Button() With {.Text = "OK", .DialogResult = DialogResult.OK, .Size = New Size(75, 25)}
        Dim cancel As New Button() With {.Text = If(locked, "Close", "Cancel"), .DialogResult = DialogResult.Cancel, .Size = New Size(75, 25)}
        ' Cancel is placed 87 px from the right and 37 px from the bottom. OK sits 81 px to its
        ' left, which leaves a 6 px gap between the two 75 px buttons.
        cancel.Location = New Point(ClientSize.Width - 87, ClientSize.Height - 37) : ok.Location = New Point(cancel.Left - 81, cancel.Top)
        ok.Visible = Not locked
        Controls.Add(ok) : Controls.Add(cancel)
        ' When locked, OK is hidden, so Enter is routed to Close instead.
        AcceptButton = If(locked, CType(cancel, IButtonControl), ok) : CancelButton = cancel

        ' Each handler recomputes the whole enabled state from the current check marks. The order
        ' in which the two radios fire on a switch therefore does not matter.
        AddHandler RadioSingle.CheckedChanged, Sub() EnableBoxes(locked)
        AddHandler RadioMinMax.CheckedChanged, Sub() EnableBoxes(locked)
        AddHandler DtOwn.CheckedChanged, Sub() EnableBoxes(locked)
        If locked Then
            For Each ctrl As Control In Controls
                If TypeOf ctrl Is NumericUpDown OrElse TypeOf ctrl Is RadioButton OrElse TypeOf ctrl Is ComboBox OrElse TypeOf ctrl Is CheckBox Then ctrl.Enabled = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' SingleValue is usable only with the single-tolerance radio. The min/max boxes, MsMode and
    ''' DtOwn need the min/max radio. The DT boxes need both the min/max radio and DtOwn.
    ''' </summary>
    Private Sub EnableBoxes(ByVal locked As Boolean)
        If locked Then Exit Sub  ' a library relay's values stay as set
        SingleValue.Enabled = RadioSingle.Checked
        For Each c As Control In New Control() {CurrentMin, CurrentMax, TimeMin, TimeMax, MsMin, MsMax, MsMode, DtOwn}
            c.Enabled = RadioMinMax.Checked
        Next
        For Each c As Control In New Control() {DtTimeMin, DtTimeMax, DtMsMin, DtMsMax, DtMsMode}
            c.Enabled = RadioMinMax.Checked AndAlso DtOwn.Checked
        Next
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' The icon is copied before the base OnLoad raises Load, so Load handlers already see it.
        ' With no owner, the form keeps its own icon.
        If Owner IsNot Nothing Then Icon = Owner.Icon
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' Clamps a stored value into the box's range, so assigning it to Value cannot raise an
    ''' out-of-range error. For example, 62.5 for a ±50 box gives 50. No rounding to the box's
    ''' decimal places is done here, so -3.25 stays -3.25.
    ''' </summary>
    Public Shared Function Within(ByVal n As NumericUpDown, ByVal v As Double) As Decimal
        Dim d As Decimal = CDec(v)
        If d < n.Minimum Then Return n.Minimum
        If d > n.Maximum Then Return n.Maximum
        Return d
    End Function

End Class
