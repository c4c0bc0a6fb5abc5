''' <summary>
''' Lets the user view or override a power-factor-correction capacitor's capacitance and voltage and
''' shows arc-flash results computed from them. On load it either restores stored override values or
''' derives them from the element's kVAR rating and RMS voltage. Edits in any of the four input
''' boxes are cross-converted by parseValues and then passed to calcs. The IsLoad flag keeps the
''' TextChanged handler and calcs inactive until Load has filled the boxes, and underParmChange
''' stops boxes written by parseValues from re-entering it. OK copies capacitance, peak volts and
''' the three checkbox states into arc._PFCArc, while Cancel leaves them untouched.
''' </summary>
Public Class ArcFlashCapacitorCalculationsDialog
    Friend kvar, Vp
    Friend arc As ElectricalOMCommon.ArcCalc
    Friend _main As main
    Private IsLoad As Boolean

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' TryParse writes 0 into the target when the text does not parse, so a bad entry is stored
        ' as 0 rather than keeping the previous value.
        Double.TryParse(TextBoxC.Text, arc._PFCArc.microFarad)
        Double.TryParse(TextBoxVp.Text, arc._PFCArc.PeakVolts)
        arc._PFCArc.Overwrite = CheckBoxOvewrite.Checked
        arc._PFCArc.Report = CheckBoxReport.Checked
        arc._PFCArc.Contr = CheckBoxContr.Checked

        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub CheckBoxOvewrite_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOvewrite.CheckedChanged
        ' The boxes are editable only while overriding, and unchecking restores the
        ' element-derived values before recalculating.
        TextBoxC.ReadOnly = Not CheckBoxOvewrite.Checked
        TextBoxkVAR.ReadOnly = Not CheckBoxOvewrite.Checked
        TextBoxVp.ReadOnly = Not CheckBoxOvewrite.Checked
        TextBoxVrms.ReadOnly = Not CheckBoxOvewrite.Checked

        If Not CheckBoxOvewrite.Checked Then initElement()

        calcs()
    End Sub

    Public Sub calcs()
        If IsLoad Then
            Dim C As Double = 0
            Dim V As Double = 0
            ' res holds four results in the order they are written to the E, Re, Rl and Arc boxes.
            If Double.TryParse(TextBoxC.Text, C) AndAlso Double.TryParse(TextBoxVp.Text, V) AndAlso C > 0 AndAlso V > 0 Then
                Dim res As Double() = ElectricalOMCommon.PFCArc.Calc(C, V, arc.DistancePerson)
                TextBoxE.Text = Math.Round(res(0), 4)
                TextBoxRe.Text = Math.Round(res(1), 4)
                TextBoxRl.Text = Math.Round(res(2), 4)
                TextBoxArc.Text = Math.Round(Math.Round(res(3), 4), 4)
            End If

            ' A C or Vp box that fails to parse, or holds a value that is not positive, zeroes the results too.
            If C <= 0 OrElse V <= 0 Then
                TextBoxE.Text = 0
                TextBoxRe.Text = 0
                TextBoxRl.Text = 0
                TextBoxArc.Text = 0
            End If

        End If
    End Sub

    Private Sub ArcFlashCapacitorCalculationsDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If arc._PFCArc Is Nothing Then arc._PFCArc = New ElectricalOMCommon.PFCArc
        ' DistancePerson is divided by 10 for the label, so 450 shows as "@45cm".
        LabelArc.Text = "Arc flash energy @" & arc.DistancePerson / 10 & "cm"
        CheckBoxReport.Checked = arc._PFCArc.Report
        CheckBoxContr.Checked = arc._PFCArc.Contr
        If arc._PFCArc.Overwrite Then
            CheckBoxOvewrite.Checked = True
            TextBoxC.Text = arc._PFCArc.microFarad
            TextBoxVp.Text = arc._PFCArc.PeakVolts
            ' Order matters here: the Vp call fills Vrms, which the C call then needs to compute
            ' kVAR.
            parseValues(TextBoxVp)
            parseValues(TextBoxC)
        Else
            initElement()
        End If

        TextBoxDesc.Text = arc.element.Description

        ' IsLoad is set only after every box is filled, so TextChanged events raised during Load
        ' are ignored.
        IsLoad = True
        calcs()
    End Sub

    Public Sub initElement()
        TextBoxC.Text = 0
        TextBoxkVAR.Text = arc.element.watt / 1000
        TextBoxVp.Text = 0
        ' An element of type 1 uses phase voltage, and any other type uses three-phase voltage.
        TextBoxVrms.Text = If(arc.element.type = 1, arc.element.VoltsPhase, arc.element.VoltsThreePhase)

        ' Vrms is parsed first to fill Vp, and kVAR is then used with that Vrms to compute C; for
        ' example, Vrms 400 gives Vp 565.69.
        parseValues(TextBoxVrms)
        parseValues(TextBoxkVAR)
    End Sub

    Dim underParmChange As Boolean
    Private Sub TextBoxkVAR_TextChanged(sender As Object, e As EventArgs) Handles TextBoxkVAR.TextChanged, TextBoxVrms.TextChanged, TextBoxVp.TextChanged, TextBoxC.TextChanged
        If IsLoad AndAlso Not underParmChange Then
            ' The flag blocks the TextChanged events raised by boxes that parseValues writes, so
            ' calcs runs once after all conversions.
            underParmChange = True
            parseValues(sender)
            underParmChange = False
            calcs()
        End If
    End Sub


    Sub parseValues(sender As Object)
        Dim peakVolts As Double
        If sender Is TextBoxVp AndAlso Double.TryParse(TextBoxVp.Text, peakVolts) Then
            TextBoxVrms.Text = Math.Round(peakVolts / Math.Sqrt(2), 2)
        End If

        Dim Vrms As Double
        If sender Is TextBoxVrms AndAlso Double.TryParse(TextBoxVrms.Text, Vrms) Then
            TextBoxVp.Text = Math.Round(Vrms * Math.Sqrt(2), 2)
        End If

        If sender Is TextBoxkVAR OrElse sender Is TextBoxVp OrElse sender Is TextBoxVrms Then
            Dim q As Double
            If Double.TryParse(TextBoxkVAR.Text, q) AndAlso Double.TryParse(TextBoxVrms.Text, Vrms) AndAlso q > 0 AndAlso Vrms > 0 Then
                ' A supply FreqXMultiplier of 1 selects 50 Hz, and any other value selects 60 Hz.
                ' Changing kVAR or either voltage recomputes C, so kVAR is the quantity held
                ' fixed.
                TextBoxC.Text = Math.Round(ElectricalOMCommon.Electrical2OMeditionFunctions.getMicroFaradFromKVAr(q, If(arc.element.type = 1, Vrms, Vrms), If(_main.ActiveSupply.FreqXMultiplier = 1, 50, 60)), 4)
            End If
        ElseIf sender Is TextBoxC Then
            Dim C As Double

            ' Editing C instead keeps the voltage fixed and recomputes kVAR.
            If Double.TryParse(TextBoxC.Text, C) AndAlso Double.TryParse(TextBoxVrms.Text, Vrms) AndAlso C > 0 AndAlso Vrms > 0 Then
                TextBoxkVAR.Text = Math.Round(ElectricalOMCommon.Electrical2OMeditionFunctions.getKVArFromMicroFarad(C, If(arc.element.type = 1, Vrms, Vrms), If(_main.ActiveSupply.FreqXMultiplier = 1, 50, 60)), 4)
            End If
        End If
    End Sub
End Class
