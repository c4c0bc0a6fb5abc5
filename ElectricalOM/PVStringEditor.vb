' Edits a PV module's electrical ratings for the circuit held by a FinalCircuitEditor. Init copies
' the element's stored PVString values, or fixed defaults, into the text boxes while underInit
' mutes the change handlers. After that, each edit raises OnChange and, if the text is numeric,
' runs Calcs, which hands the recalculation to FCE and re-validates the inputs. The Uoc-max and
' Kcorr settings are edited in dialogs and kept in fields until getPV packs them, with the box
' values, into a new PV object.
Imports ElectricalOMCommon

Public Class PVStringEditor
    ''' <summary>
    ''' Init must set this before anything else runs, because Calcs, CheckModuleInput and the
    ''' dialogs all read FCE and its element.
    ''' </summary>
    Public FCE As FinalCircuitEditor

    ''' <summary>
    ''' True only while Init fills the boxes, so the TextChanged handlers neither raise OnChange nor
    ''' start Calcs on partly loaded data.
    ''' </summary>
    Private underInit As Boolean
    Public Event OnChange()

    Private underCalcs As Boolean
    ''' <summary>
    ''' Holds the temperature-based Uoc max settings. getUocMax uses them only when _use_oc_max is
    ''' True and the object exists; otherwise it falls back to 1.2 x Uoc_STC.
    ''' </summary>
    Friend _uoc_max As ElectricalOMCommon.element.UocMaxCalc
    Friend _use_oc_max As Boolean

    Friend kcorr As Double = 1
    ''' <summary>
    ''' 0, 1 and 2 map to the Typical, Isc_BNPI and Sim radio buttons of the Kcorr dialog.
    ''' </summary>
    Private kcorr_type As Integer = 0
    Private kcorr_Isc_BNPI As Double = 15.4



    Public Sub Init(_FCE As FinalCircuitEditor)
        underInit = True
        FCE = _FCE
        TextBoxWp.Text = FCE.this.watt

        If _FCE.this.PVString IsNot Nothing Then
            TextBoxIscSTC.Text = _FCE.this.PVString.Isc_stc
            TextBoxVoc_STC.Text = _FCE.this.PVString.Uoc_stc
            TextBoxUmp_STC.Text = _FCE.this.PVString.Ump_stc
            TextBoxIMOD.Text = _FCE.this.PVString.IMOD_MAX_OCPR
            TextBoxImp.Text = _FCE.this.PVString.Imp

            _uoc_max = FCE.this.PVString._UocMaxCalc
            _use_oc_max = FCE.this.PVString.UseUocMaxCalc

            kcorr = FCE.this.PVString.Kcorr
            kcorr_type = FCE.this.PVString.Kcorr_type
            kcorr_Isc_BNPI = FCE.this.PVString.Kcorr_Isc_BNPI
            ' A stored 0 is treated as unset and replaced by the 15.4 default.
            If kcorr_Isc_BNPI = 0 Then kcorr_Isc_BNPI = 15.4


        Else
            ' These defaults (Isc 14, Imp 13, Voc 50, Ump 42, IMOD 25) satisfy every check in
            ' CheckModuleInput, so a new string starts with no red boxes.
            TextBoxIscSTC.Text = 14
            TextBoxImp.Text = 13
            TextBoxVoc_STC.Text = 50
            TextBoxUmp_STC.Text = 42
            TextBoxIMOD.Text = 25
            kcorr = 1
            kcorr_type = 0
            kcorr_Isc_BNPI = 15.4
        End If

        LinkLabelKcorr.Text = "Kcorr = " & kcorr

        ' The Isc_STC info icon shows only when the element has no positive optimised PV voltage.
        PictureBoxIsc_STC.Visible = Not (FCE.this.OptimisedPV_Volts > 0)

        CheckModuleInput()

        underInit = False


    End Sub

    ''' <summary>
    ''' OnChange is raised for any edit, even non-numeric text. The Wp value is mirrored into
    ''' FCE.TextBox2 only when numeric, and before Calcs, so FCE recalculates with the new wattage.
    ''' </summary>
    Private Sub TextBoxWp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxWp.TextChanged
        If underInit = False Then
            RaiseEvent OnChange()

            If TextBoxWp.Text.Length > 0 AndAlso IsNumeric(TextBoxWp.Text) Then
                FCE.TextBox2.Text = TextBoxWp.Text
                Calcs()
            End If
        End If
    End Sub

    Private Sub TextBoxVoc_STC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxVoc_STC.TextChanged, TextBoxUmp_STC.TextChanged
        If underInit = False Then
            RaiseEvent OnChange()

            ' Voc and Ump share this handler, so sender decides which box's text must be numeric
            ' before recalculating.
            If sender Is TextBoxVoc_STC AndAlso TextBoxVoc_STC.Text.Length > 0 AndAlso IsNumeric(TextBoxVoc_STC.Text) Then

                Calcs()
            ElseIf sender Is TextBoxUmp_STC AndAlso TextBoxUmp_STC.Text.Length > 0 AndAlso IsNumeric(TextBoxUmp_STC.Text) Then

                Calcs()
            End If
        End If
    End Sub

    ''' <summary>
    ''' FCE.SetVolts and FCE.calcs run only when Wp and Voc_STC parse as numbers. Validation
    ''' colouring and FCE.CheckOpt run regardless, so the red marks stay current even when no
    ''' recalculation happens.
    ''' </summary>
    Public Sub Calcs()
        underCalcs = True
        If TextBoxWp.Text.Length > 0 AndAlso IsNumeric(TextBoxWp.Text) Then
            Dim watt As Double = TextBoxWp.Text


            If TextBoxVoc_STC.Text.Length > 0 AndAlso IsNumeric(TextBoxVoc_STC.Text) AndAlso TextBoxVoc_STC.Text.Length > 0 AndAlso IsNumeric(TextBoxVoc_STC.Text) Then


                Me.FCE.SetVolts()
                Me.FCE.calcs()
            End If
        End If
        CheckModuleInput()
        FCE.CheckOpt()
        underCalcs = False
    End Sub

    ''' <summary>
    ''' Checks that IMOD &gt; Isc_STC &gt; Imp and Voc_STC &gt; Ump_STC, with equality counted as a
    ''' failure. Every box is reset to white first, so fixed values lose their red. Unparsable text
    ''' stays 0 after TryParse. For example, an empty IMOD box with Isc 14 gives 0 &lt;= 14, and
    ''' both boxes turn red.
    ''' </summary>
    Public Sub CheckModuleInput()

        TextBoxIscSTC.BackColor = Color.White
        TextBoxImp.BackColor = Color.White
        TextBoxIMOD.BackColor = Color.White

        TextBoxVoc_STC.BackColor = Color.White
        TextBoxUmp_STC.BackColor = Color.White

        Dim isc_stc As Double
        Dim imp As Double
        Dim imodmaxocpr As Double
        Dim vocstc As Double
        Dim ump As Double
        Double.TryParse(TextBoxIscSTC.Text, isc_stc)
        Double.TryParse(TextBoxImp.Text, imp)
        Double.TryParse(TextBoxIMOD.Text, imodmaxocpr)
        Double.TryParse(TextBoxVoc_STC.Text, vocstc)
        Double.TryParse(TextBoxUmp_STC.Text, ump)

        If imodmaxocpr <= isc_stc Then
            TextBoxIscSTC.BackColor = Color.Red
            TextBoxIMOD.BackColor = Color.Red
        End If
        If isc_stc <= imp Then
            TextBoxIscSTC.BackColor = Color.Red
            TextBoxImp.BackColor = Color.Red
        End If

        If vocstc <= ump Then
            TextBoxVoc_STC.BackColor = Color.Red
            TextBoxUmp_STC.BackColor = Color.Red
        End If

        FCE.CheckOpt()

    End Sub

    Private Sub TextBoxIscSTC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxIscSTC.TextChanged
        If underInit = False Then
            RaiseEvent OnChange()

            If TextBoxIscSTC.Text.Length > 0 AndAlso IsNumeric(TextBoxIscSTC.Text) Then
                Calcs()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Builds a fresh PV from the current boxes; any box that does not parse leaves its property at
    ''' 0. The correction settings come from the fields rather than the controls, and a Clone of
    ''' _uoc_max is passed instead of the field itself.
    ''' </summary>
    Public Function getPV() As ElectricalOMCommon.element.PV
        Dim pv As New ElectricalOMCommon.element.PV

        With pv
            Double.TryParse(TextBoxIscSTC.Text, .Isc_stc)
            Double.TryParse(TextBoxVoc_STC.Text, .Uoc_stc)
            Double.TryParse(TextBoxUmp_STC.Text, .Ump_stc)
            Double.TryParse(TextBoxIMOD.Text, .IMOD_MAX_OCPR)
            Double.TryParse(TextBoxImp.Text, .Imp)


            .UseUocMaxCalc = _use_oc_max
            If _uoc_max IsNot Nothing Then
                ._UocMaxCalc = _uoc_max.Clone
            End If
            ._Kcorr = kcorr
            .Kcorr_type = kcorr_type
            .Kcorr_Isc_BNPI = kcorr_Isc_BNPI
        End With

        Return pv
    End Function

    Private Sub TextBoxIMOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxIMOD.TextChanged, TextBoxImp.TextChanged
        If underInit = False Then
            RaiseEvent OnChange()

            If sender Is TextBoxIMOD AndAlso TextBoxIMOD.Text.Length > 0 AndAlso IsNumeric(TextBoxIMOD.Text) Then
                Calcs()
            ElseIf sender Is TextBoxImp AndAlso TextBoxImp.Text.Length > 0 AndAlso IsNumeric(TextBoxImp.Text) Then
                Calcs()
            End If
        End If
    End Sub

    Private Sub PictureBoxACDCRatio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxACDCRatio.Click
        MessageBox.Show("PV module maximum overcurrent protection rating determined by IEC 61730-2.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub PictureBoxIsc_STC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxIsc_STC.Click
        Dim note1 As String = ""
        Dim note2 As String = ""
        If TextBoxIscSTC.Text.Length > 0 AndAlso IsNumeric(TextBoxIscSTC.Text) Then
            ' With Isc_STC = 14 the message shows 1.5 x 14 = 21 and 2.4 x 14 = 33.6, the lower and
            ' upper bounds for In.
            Dim iscstc As Double = TextBoxIscSTC.Text
            note1 = " = " & Math.Round(1.5 * iscstc, 2)
            note2 = " = " & Math.Round(2.4 * iscstc, 2)
        End If
        MessageBox.Show("IEC 62548: When a protective device is required then:" & vbNewLine & vbNewLine & "In = " & FCE.Inn & " > 1.5 x Isc_STC" & note1 & vbNewLine & vbNewLine & "and" & vbNewLine & vbNewLine & "In = " & FCE.Inn & " < 2.4 x Isc_STC" & note2, "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Needs a parsable Voc_STC. The dialog gets a clone of the current Uoc max settings, or new
    ''' ones with Tmin -15 and aUoc -0.35, and the With/Without radio reflects _use_oc_max.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim uocstc As Double
        If Double.TryParse(TextBoxVoc_STC.Text, uocstc) Then
            Dim ucCalc As New UocMaxCalculator
            ucCalc.uoc_stc = uocstc

            Dim temp As ElectricalOMCommon.element.UocMaxCalc
            If _uoc_max IsNot Nothing Then
                temp = _uoc_max.Clone
            Else
                temp = New ElectricalOMCommon.element.UocMaxCalc
                temp.Tmin = -15
                temp.aUoc = -0.35
            End If

            ucCalc.uoc_max = temp
            ucCalc.TextBoxaUoc.Text = temp.aUoc
            ucCalc.TextBoxTmin.Text = temp.Tmin
            If temp.IsaUocmV Then
                ucCalc.RadioButtonmV.Checked = True
            Else
                ucCalc.RadioButtonPer.Checked = True
            End If

            If Not _use_oc_max Then
                ucCalc.RadioButtonWithout.Checked = True
            Else
                ucCalc.RadioButtonWith.Checked = True
            End If

            If ucCalc.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                _use_oc_max = ucCalc.RadioButtonWith.Checked
                ' The object given to the dialog is stored, so any changes the dialog made to it
                ' are kept. On Cancel both fields stay unchanged and no recalculation happens.
                _uoc_max = temp
                Calcs()
            End If
            ucCalc.Dispose()
        Else
            MessageBox.Show("Please define the Uoc_STC first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Rounds to 2 decimals and returns 0 when Voc_STC does not parse. Without the calculator,
    ''' Voc_STC 50 gives 50 x 1.2 = 60.
    ''' </summary>
    Public Function getUocMax() As Double
        Dim uoc_max As Double
        Dim uoc_stc As Double
        If Double.TryParse(TextBoxVoc_STC.Text, uoc_stc) Then

            If _use_oc_max AndAlso _uoc_max IsNot Nothing Then
                uoc_max = Math.Round(_uoc_max.getUocMax(uoc_stc), 2)
            Else
                uoc_max = Math.Round(uoc_stc * 1.2, 2)
            End If
        Else
            uoc_max = 0
        End If

        Return uoc_max
    End Function

    ''' <summary>
    ''' Gives 0 for non-numeric, zero or negative Ump_STC, so callers can treat 0 as "not defined".
    ''' </summary>
    Public Function getUmp() As Double
        Dim ump_stc As Double
        If Double.TryParse(TextBoxUmp_STC.Text, ump_stc) AndAlso ump_stc > 0 Then
            Return ump_stc
        End If
        Return 0
    End Function

    Private Sub LinkLabelKcorr_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelKcorr.LinkClicked
        Dim editor As New PV_Kcorr_editor
        ' A positive optimiser output current takes precedence over the typed Isc_STC as the
        ' dialog's reference current.
        editor.Isc_STC = If(FCE.this.Opt IsNot Nothing AndAlso FCE.this.Opt.OptIscOut > 0, FCE.this.Opt.OptIscOut, TextBoxIscSTC.Text)
        editor.LinkLabel_Isc_BNPI.Tag = kcorr_Isc_BNPI
        If kcorr_type = 0 Then
            editor.RadioButtonTypical.Checked = True
        ElseIf kcorr_type = 1 Then
            editor.RadioButtonIsc_BNPI.Checked = True
        ElseIf kcorr_type = 2 Then
            editor.RadioButtonSim.Checked = True
        End If
        editor.NumericUpDown1.Value = kcorr

        If editor.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            kcorr = editor.NumericUpDown1.Value
            LinkLabelKcorr.Text = "Kcorr = " & kcorr
            If editor.RadioButtonTypical.Checked Then
                kcorr_type = 0
            ElseIf editor.RadioButtonIsc_BNPI.Checked Then
                kcorr_type = 1
                ' The BNPI current is read back only when that option is chosen; other choices
                ' keep the previous value for later use.
                kcorr_Isc_BNPI = CDbl(editor.LinkLabel_Isc_BNPI.Tag)
            ElseIf editor.RadioButtonSim.Checked Then
                kcorr_type = 2
            End If
            ' Calcs runs only after OK, so a cancelled dialog changes neither the stored factor
            ' nor the results.
            Calcs()
        End If
        editor.Dispose()

    End Sub

End Class
