''' <summary>
''' Edits an optimiser's electrical limits and checks them against the module figures shown in a
''' linked PVStringEditor. SetValues must run first. It stores the optimiser object, the module
''' count and the editor, then fills every box from the optimiser or from a default. Only when an
''' editor is given does it wire each TextBox and NumericUpDown in the group to Checks. Checks
''' writes valid edits back into the shared optimiser object and turns a limit red when the modules
''' exceed it. Changing the output current box also raises OnIscOutChange.
''' </summary>
Public Class OptimiserEditor
    Friend string_editor As PVStringEditor = Nothing
    Friend Opt As ElectricalOMCommon.db.InverterProperties.Optimiser
    Friend numMod As Integer
    Event OnIscOutChange(sender As Object, e As EventArgs)
    Public Sub SetValues(_Opt As ElectricalOMCommon.db.InverterProperties.Optimiser, Optional SetReadOnly As Boolean = False, Optional _string_editor As PVStringEditor = Nothing, Optional _numMod As Integer = 0, Optional _dc_power As Double = 0)
        Opt = _Opt
        numMod = _numMod
        string_editor = _string_editor
        ' The handlers are attached before the boxes are filled, so filling them below can already
        ' run Checks, which copies the shown values into Opt and colours them.
        If Not string_editor Is Nothing Then
            For Each ctrl As Control In GroupBoxOptimiser.Controls
                If TypeOf ctrl Is TextBox Then
                    AddHandler DirectCast(ctrl, TextBox).TextChanged, AddressOf Checks
                ElseIf TypeOf ctrl Is NumericUpDown Then
                    AddHandler DirectCast(ctrl, NumericUpDown).ValueChanged, AddressOf Checks
                End If
            Next
        End If
        ' A stored value of zero or less counts as unset, and the box shows a default instead.
        If Opt.OptIscIn > 0 Then
            TextBoxOptIscIn.Text = Opt.OptIscIn
        Else
            TextBoxOptIscIn.Text = 15
        End If

        If Opt.OptIscOut > 0 Then
            TextBoxOptIscOut.Text = Opt.OptIscOut
        Else
            TextBoxOptIscOut.Text = 15
        End If

        If Opt.OptVocIn > 0 Then
            TextBoxOptVocIn.Text = Opt.OptVocIn
        Else
            TextBoxOptVocIn.Text = 60
        End If

        If Opt.OptVocOut > 0 Then
            TextBoxOptVocOut.Text = Opt.OptVocOut
        Else
            TextBoxOptVocOut.Text = 60
        End If

        If Opt.OptMaxW > 0 Then
            TextBoxMaxW.Text = Opt.OptMaxW
        Else
            TextBoxMaxW.Text = 6000
        End If

        If Opt.OptMaxMod > 0 Then
            TextBoxMaxModNo.Text = Opt.OptMaxMod
        Else
            TextBoxMaxModNo.Text = 25
        End If

        If Opt.OptMinMod > 0 Then
            TextBoxMinModNo.Text = Opt.OptMinMod
        Else
            TextBoxMinModNo.Text = 6
        End If

        If Opt.OptPMax > 0 Then
            TextBoxOptPmax.Text = Opt.OptPMax
        Else
            TextBoxOptPmax.Text = 600
        End If

        If Opt.NoModSeries > 0 Then
            NumericUpDownNoSeries.Value = Opt.NoModSeries
        Else
            NumericUpDownNoSeries.Value = 1
        End If

        If Opt.NoModParallel > 0 Then
            NumericUpDownNoParallel.Value = Opt.NoModParallel
        Else
            NumericUpDownNoParallel.Value = 1
        End If

        If Not _string_editor Is Nothing Then
            Dim wp As Double
            Double.TryParse(_string_editor.TextBoxWp.Text, wp)
            ' Module watts times module count, divided by the fixed DC voltage and rounded to two
            ' places, e.g. 400 × 10 / 400 = 10.
            TextBoxRSC.Text = Math.Round(((wp * numMod) / Opt.FixedDCVolts), 2)
        Else
            ' Without an editor there are no module figures, so this readout and its labels are
            ' hidden.
            TextBoxRSC.Visible = False
            RScLabel.Visible = False
            RSCA_Label.Visible = False
        End If

        ' Read-only is applied after filling, so the values above are still displayed.
        If SetReadOnly Then
            For Each ctrl As Control In GroupBoxOptimiser.Controls
                If TypeOf ctrl Is TextBox Then
                    DirectCast(ctrl, TextBox).ReadOnly = True
                ElseIf TypeOf ctrl Is NumericUpDown Then
                    DirectCast(ctrl, NumericUpDown).ReadOnly = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Stores only the field that matches the sender, then re-runs every limit check against the
    ''' editor's current module values, whichever box changed.
    ''' </summary>
    Public Sub Checks(sender As Object, e As EventArgs)
        If string_editor Is Nothing Then
            Exit Sub
        End If

        Dim value_double As Double = 0D
        Dim value_double2 As Double
        Dim value
        ' Text that is not numeric, or is zero or negative, leaves Opt unchanged, so the box and
        ' Opt can disagree until the entry is corrected.
        If sender Is TextBoxOptIscIn AndAlso Double.TryParse(sender.Text, value_double) AndAlso value_double > 0 Then
            Opt.OptIscIn = value_double
        ElseIf sender Is TextBoxOptIscOut AndAlso Double.TryParse(sender.Text, value_double) AndAlso value_double > 0 Then
            Opt.OptIscOut = value_double
        ElseIf sender Is TextBoxOptVocIn AndAlso Double.TryParse(sender.Text, value_double) AndAlso value_double > 0 Then
            Opt.OptVocIn = value_double
        ElseIf sender Is TextBoxOptVocOut AndAlso Double.TryParse(sender.Text, value_double) AndAlso value_double > 0 Then
            Opt.OptVocOut = value_double
        ElseIf sender Is TextBoxMaxW AndAlso Double.TryParse(sender.Text, value_double) AndAlso value_double > 0 Then
            Opt.OptMaxW = value_double
        ElseIf sender Is TextBoxMaxModNo AndAlso Integer.TryParse(sender.Text, value) AndAlso value > 0 Then
            Opt.OptMaxMod = value
        ElseIf sender Is TextBoxMinModNo AndAlso Integer.TryParse(sender.Text, value) AndAlso value > 0 Then
            Opt.OptMinMod = value
        ElseIf sender Is TextBoxOptPmax AndAlso Double.TryParse(sender.Text, value_double) AndAlso value_double > 0 Then
            Opt.OptPMax = value_double
        ElseIf sender Is NumericUpDownNoSeries Then
            Opt.NoModSeries = NumericUpDownNoSeries.Value
        ElseIf sender Is NumericUpDownNoParallel Then
            Opt.NoModParallel = NumericUpDownNoParallel.Value
        End If

        ' These guards keep the divisions by NoModSeries below from dividing by zero.
        If Opt.NoModSeries = 0 Then Opt.NoModSeries = 1
        If Opt.NoModParallel = 0 Then Opt.NoModParallel = 1

        ' A failed parse yields 0, which never exceeds a positive limit, so the box stays white.
        Double.TryParse(string_editor.TextBoxIscSTC.Text, value_double)
        If value_double > Opt.OptIscIn Then
            TextBoxOptIscIn.BackColor = Color.Red
        Else
            TextBoxOptIscIn.BackColor = Color.White
        End If

        Double.TryParse(string_editor.TextBoxVoc_STC.Text, value_double2)
        ' The input voltage limit is shared across series modules, e.g. 60 V with 2 in series
        ' allows 30 V per module.
        If value_double2 > Opt.OptVocIn / Opt.NoModSeries Then
            TextBoxOptVocIn.BackColor = Color.Red
        Else
            TextBoxOptVocIn.BackColor = Color.White
        End If

        ' numMod is the count passed to SetValues, e.g. 4 modules against a minimum of 6 turns the
        ' minimum box red.
        If numMod < Opt.OptMinMod Then
            TextBoxMinModNo.BackColor = Color.Red
        Else
            TextBoxMinModNo.BackColor = Color.White
        End If

        If numMod > Opt.OptMaxMod Then
            TextBoxMaxModNo.BackColor = Color.Red
        Else
            TextBoxMaxModNo.BackColor = Color.White
        End If

        Dim wp As Double
        Double.TryParse(string_editor.TextBoxWp.Text, wp)
        ' The total module power is compared with the limit, e.g. 20 × 350 W = 7000 W exceeds 6000
        ' W.
        If numMod * wp > Opt.OptMaxW Then
            TextBoxMaxW.BackColor = Color.Red
        Else
            TextBoxMaxW.BackColor = Color.White
        End If

        ' This is the per-module share of Pmax, e.g. 600 / 2 = 300 W, which is red for a 350 W
        ' module.
        If Opt.OptPMax / Opt.NoModSeries < wp Then
            TextBoxOptPmax.BackColor = Color.Red
        Else
            TextBoxOptPmax.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' This is wired through Handles, so it fires on every text change, including the fill in
    ''' SetValues, whether or not an editor is attached or the text is valid.
    ''' </summary>
    Private Sub TextBoxOptIscOut_TextChanged(sender As Object, e As EventArgs) Handles TextBoxOptIscOut.TextChanged
        RaiseEvent OnIscOutChange(Me, New EventArgs)
    End Sub
End Class
