' Dialog for editing a transformer inrush multiplier and duration, with a live label showing the
' resulting current. The caller sets Multiplier, Duration, the optional bounds and CurrentText
' before showing it. Load clamps those values into the spin controls, and each multiplier change
' rebuilds the label. Only OK copies the control values back into the public fields.
Imports ElectricalOMCommon

Partial Public Class TransformerInrushForm

    ''' <summary>
    ''' Multiplier and Duration are both input and output: they are read at Load and overwritten
    ''' only when OK is clicked.
    ''' </summary>
    Public Multiplier As Double
    Public Duration As Double

    ''' <summary>
    ''' Bounds are applied to the controls only during Load, so changing them after the form is
    ''' shown has no effect.
    ''' </summary>
    Public MinMultiplier As Decimal = 1D
    Public MaxMultiplier As Decimal = 100D
    Public MinDuration As Decimal = 0.01D
    Public MaxDuration As Decimal = 5D

    ''' <summary>
    ''' Maps the current multiplier to display text; when it is Nothing the label stays empty.
    ''' </summary>
    Public CurrentText As Func(Of Double, String)

    Public Sub New()
        _mult.TextAlign = HorizontalAlignment.Right
        _dur.TextAlign = HorizontalAlignment.Right
        OK_Button.Text = "OK"
        OK_Button.FlatStyle = FlatStyle.Flat
        OK_Button.UseVisualStyleBackColor = True
        Cancel_Button.FlatStyle = FlatStyle.Flat
        Cancel_Button.UseVisualStyleBackColor = True
        Cancel_Button.DialogResult = DialogResult.Cancel

        Me.AutoScaleDimensions = New SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = AutoScaleMode.Dpi
        Me.ClientSize = New Size(330, 150)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent

        ' Any lang value other than "_en" gives the Greek captions.
        Dim _en = (lang = "_en")
        Me.Text = If(_en, "Transformer inrush", "Ρεύμα εκκίνησης μετασχηματιστή")

        Me.Controls.Add(New Label() With {.Text = If(_en, "Inrush multiplier (x In)", "Πολλαπλασιαστής (x In)"), .AutoSize = True, .Location = New Point(12, 17)})
        Me.Controls.Add(New Label() With {.Text = If(_en, "Duration (s)", "Διάρκεια (s)"), .AutoSize = True, .Location = New Point(12, 49)})

        _mult.Location = New Point(200, 13)
        _mult.Size = New Size(118, 23)
        _dur.Location = New Point(200, 45)
        _dur.Size = New Size(118, 23)
        _current.Location = New Point(12, 81)
        Me.Controls.Add(_mult)
        Me.Controls.Add(_dur)
        Me.Controls.Add(_current)

        OK_Button.Size = New Size(75, 25)
        OK_Button.Location = New Point(162, 114)
        Cancel_Button.Size = New Size(75, 25)
        Cancel_Button.Location = New Point(243, 114)
        Cancel_Button.Text = If(_en, "Cancel", "Άκυρο")

        Me.Controls.Add(OK_Button)
        Me.Controls.Add(Cancel_Button)
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button

        If _MainForm IsNot Nothing Then
            Me.Icon = _MainForm.Icon
            Me.ShowIcon = True
        End If
    End Sub

    Private Sub TransformerInrushForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _mult.Minimum = MinMultiplier
        _mult.Maximum = MaxMultiplier
        ' The value is rounded to two decimals, then clamped into range: a Multiplier of 150
        ' becomes 100, and 0.5 becomes 1.
        _mult.Value = Math.Min(MaxMultiplier, Math.Max(MinMultiplier, CDec(Math.Round(Multiplier, 2))))
        _dur.Minimum = MinDuration
        _dur.Maximum = MaxDuration
        _dur.Value = Math.Min(MaxDuration, Math.Max(MinDuration, CDec(Math.Round(Duration, 2))))
        _refreshCurrent()
    End Sub

    ''' <summary>
    ''' Only multiplier changes are handled, because CurrentText receives just the multiplier.
    ''' </summary>
    Private Sub _changed(sender As Object, e As EventArgs) Handles _mult.ValueChanged
        _refreshCurrent()
    End Sub

    Private Sub _refreshCurrent()
        If CurrentText Is Nothing Then _current.Text = "" : Return
        _current.Text = If(lang = "_en", "Inrush current: ", "Ρεύμα εκκίνησης: ") & CurrentText(CDbl(_mult.Value))
    End Sub

    ''' <summary>
    ''' Cancel skips this handler, so the fields keep the values the caller supplied.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Multiplier = CDbl(_mult.Value)
        Duration = CDbl(_dur.Value)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
