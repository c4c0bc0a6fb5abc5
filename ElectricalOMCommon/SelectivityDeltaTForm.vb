''' <summary>
''' Modal dialog that collects a title, a current and two arrow times, and shows the absolute gap
''' between the two times using the number format the caller passes in. The en flag picks English or
''' Greek labels. The inputs are Friend read-only fields, so the owner can preset and read them, and
''' TitleFocused decides whether the title or the current gets the focus when the dialog opens.
''' </summary>
Friend Class SelectivityDeltaTForm
    Inherits Form
    Friend ReadOnly Title As New TextBox With {.Width = 178}
    Friend ReadOnly Current As New NumericUpDown With {.DecimalPlaces = 2, .Minimum = 0.01D, .Maximum = 10000000, .Increment = 1, .ThousandsSeparator = True, .Width = 110, .TextAlign = HorizontalAlignment.Right}
    ''' <summary>
    ''' The time boxes get their limits in the constructor from the range the caller passes in.
    ''' </summary>
    Friend ReadOnly UpperTime As New NumericUpDown With {.DecimalPlaces = 3, .Increment = 0.01D, .ThousandsSeparator = True, .Width = 110, .TextAlign = HorizontalAlignment.Right}
    Friend ReadOnly LowerTime As New NumericUpDown With {.DecimalPlaces = 3, .Increment = 0.01D, .ThousandsSeparator = True, .Width = 110, .TextAlign = HorizontalAlignment.Right}
    Private ReadOnly _difference As New Label With {.AutoSize = True, .ForeColor = SystemColors.GrayText}
    Private ReadOnly _format As Func(Of Double, String)
    Friend TitleFocused As Boolean

    Public Sub New(en As Boolean, minTime As Double, maxTime As Double, format As Func(Of Double, String))
        Me._format = format
        Me.Text = "ΔT"
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Font = New Font("Microsoft Sans Serif", 8.25F)
        Me.ClientSize = New Size(300, 184)

        For Each nud In {UpperTime, LowerTime}
            ' The limits are rounded to 3 decimals to match the boxes' DecimalPlaces.
            nud.Minimum = CDec(Math.Round(minTime, 3))
            nud.Maximum = CDec(Math.Round(maxTime, 3))
            ' The handler is added only after the limits are set, so any clamping they cause does
            ' not run ShowDifference; OnLoad shows the first difference instead.
            AddHandler nud.ValueChanged, Sub(s, e) ShowDifference()
        Next

        Dim entries As New List(Of (String, Control)) From {
        (If(en, "Title", "Τίτλος"), Title),
        (If(en, "Current (A)", "Ρεύμα (A)"), Current),
        (If(en, "Upper arrow time (s)", "Χρόνος επάνω βέλους (s)"), UpperTime),
        (If(en, "Lower arrow time (s)", "Χρόνος κάτω βέλους (s)"), LowerTime)
    }
        For i = 0 To entries.Count - 1
            ' Rows sit 28 pixels apart starting at 12, so the fourth row is at y = 96. Labels are
            ' 3 pixels lower so their text lines up with the input boxes.
            Dim y = 12 + 28 * i
            Me.Controls.Add(New Label With {.Text = entries(i).Item1, .AutoSize = True, .Location = New Point(12, y + 3)})
            ' Each input is right-aligned to x = 288, leaving a 12-pixel margin in the 300-pixel
            ' client area.
            entries(i).Item2.Location = New Point(288 - entries(i).Item2.Width, y)
            Me.Controls.Add(entries(i).Item2)
        Next

        Me._difference.Location = New Point(12, 126)

        Dim OkButton As Button = New Button With {.Text = "OK", .DialogResult = Windows.Forms.DialogResult.OK, .Location = New Point(132, 152), .Width = 75}
        Dim ButtonCancel As Button = New Button With {.Text = If(en, "Cancel", "Ακύρωση"), .DialogResult = Windows.Forms.DialogResult.Cancel, .Location = New Point(213, 152), .Width = 75}
        Me.AcceptButton = OkButton
        Me.CancelButton = ButtonCancel

        Me.Controls.AddRange({Me._difference, OkButton, ButtonCancel})
    End Sub

    Private Sub ShowDifference()
        ' The absolute value makes the order of the arrows irrelevant: times 0.3 and 0.5 both show
        ' format(0.2).
        Me._difference.Text = "ΔT = " & Me._format(Math.Abs(UpperTime.Value - LowerTime.Value)) & " s"
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        If Me.Owner IsNot Nothing Then Me.Icon = Me.Owner.Icon
        MyBase.OnLoad(e)
        ' This runs after the base load, so values the owner set before showing the dialog are
        ' reflected at once.
        ShowDifference()
        If Me.TitleFocused Then
            Me.ActiveControl = Me.Title
            Me.Title.SelectAll()
        Else
            Me.ActiveControl = Me.Current
            ' The whole current text is selected so that typing replaces it.
            Me.Current.Select(0, Me.Current.Text.Length)
        End If
    End Sub
End Class
