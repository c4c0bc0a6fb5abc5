''' <summary>
''' Dialog that works out Uoc_MAX from the caller-supplied Uoc_STC, either as 1.2 × Uoc_STC or from
''' a temperature coefficient and a minimum site temperature. Each change to the radio buttons or
''' text boxes reruns calcWith silently so the labels stay current. OK reruns it with message boxes
''' allowed and closes with DialogResult.OK only if it returns True. Callers must set uoc_stc, and
''' uoc_max if the with-information mode is used, before the form shows, because calcWith reads
''' both.
''' </summary>
Public Class UocMaxCalculator

    Friend uoc_max As ElectricalOMCommon.element.UocMaxCalc
    ''' <summary>
    ''' Open-circuit voltage at STC; both calculation modes scale from it.
    ''' </summary>
    Friend uoc_stc As Double


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' calcWith returns False only for a non-negative αUoc in the with-information mode, so
        ' blank or unparseable text still lets the dialog close.
        If calcWith(False) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub UocMaxCalculator_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ElectricalOMCommon.ASNZS_References.RegRefControls(Me)

    End Sub

    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox1.Click
        MessageBox.Show("Without information about the expected minimum temperature of the site or without information about the temperature coefficient of the PV module, Uoc_MAX shall be chosen equal to 1.2xUoc_STC", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub PictureBox2_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox2.Click
        MessageBox.Show("The temperature variation coefficient of Uoc module voltage. αUoc is a negative factor, which can be provided by the module manufacturer either in mV/°C or in %/°C" & vbCrLf & vbCrLf & "αUoc, can have very different values depending on the technology of PV modules. For amorphous silicon modules, electrical characteristics during the first weeks of operation are higher than the specified characteristics. This phenomenon is indicated by the module manufacturer and has to be considered in the calculation of Uoc_MAX ", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub PictureBox3_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox3.Click
        MessageBox.Show("The lowest ambient temperature of the PV installation site ", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' The silent flag only suppresses the αUoc warning box; the panels and labels are updated
    ''' either way.
    ''' </summary>
    Public Function calcWith(Optional silent As Boolean = True) As Boolean
        If RadioButtonWithout.Checked Then
            PanelWithout.Enabled = True
            PanelWith.Enabled = False
            ' For example, uoc_stc = 40 shows 48.
            LabelUocMax_NoInfo.Text = Math.Round(1.2 * uoc_stc, 2)

        ElseIf RadioButtonWith.Checked Then

            PanelWith.Enabled = True
            PanelWithout.Enabled = False

            Dim dVal As Double
            Dim tVal As Double

            ' If either value fails to parse, the labels keep their previous text and the function
            ' still returns True.
            If Double.TryParse(TextBoxaUoc.Text, dVal) AndAlso Double.TryParse(TextBoxTmin.Text, tVal) Then

                ' Zero is also rejected, so only strictly negative values reach uoc_max.
                If dVal >= 0 Then  'always negative
                    If silent = False Then MessageBox.Show("Please set a correct αUoc value!" & vbCrLf & vbCrLf & "αUoc is a negative factor, which can be provided by the module manufacturer either in mV/°C or in %/°C", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    LabelCalcWith.Text = "error"
                    LabelUocMax_NoInfo.Text = "error"
                    Return False

                End If
                uoc_max.Tmin = tVal
                ' The unit is read from the mV button alone; any other choice counts as percent.
                uoc_max.IsaUocmV = RadioButtonmV.Checked
                uoc_max.aUoc = dVal
                LabelCalcWith.Text = Math.Round(uoc_max.getKu(uoc_stc), 2)
                ' LabelUocMax_NoInfo holds the Uoc_MAX result in both modes; here it is shown
                ' unrounded.
                LabelUocMax_NoInfo.Text = uoc_max.getUocMax(uoc_stc)
            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Switching options raises CheckedChanged on both the unchecked and the newly checked button,
    ''' so the recalculation runs twice.
    ''' </summary>
    Private Sub RadioButtonWithout_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonWithout.CheckedChanged, RadioButtonWith.CheckedChanged, RadioButtonmV.CheckedChanged, RadioButtonPer.CheckedChanged
        Call calcWith(True)
    End Sub

    Private Sub TextBoxaUoc_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxaUoc.TextChanged, TextBoxTmin.TextChanged
        Call calcWith(True)
    End Sub
End Class
