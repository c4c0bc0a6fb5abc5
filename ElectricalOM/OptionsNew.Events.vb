Partial Public Class OptionsNew

    ''' <summary>
    ''' The captions and the controls made in code are set up once. The values come from
    ''' LoadSetOptions, which the project window runs at its start and before it shows the dialog.
    ''' </summary>
    Private Sub OptionsNew_Load(sender As Object, e As EventArgs) Handles Me.Load
        setLang()
        AddASNZSInfoIcons()
        EnsureDuplicateCableIDsControls()
        EnsureLoadAllowanceControls()
    End Sub

    Private Sub OptionsNew_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        notificationForRegulation = False
        If main IsNot Nothing Then TextBoxFileName.Text = main.FILENAME_PATH
        ' Opened from the regulation button of the project window: its page is shown.
        If RegSelection Then TabControl1.SelectedTab = TabPageProgramOptions
    End Sub

    ''' <summary>
    ''' The dialog has one button, Close, so closing it in any way stores the options as program
    ''' defaults and applies the regulation chosen.
    ''' </summary>
    Private Sub OptionsNew_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ValidatePhaseLabels()
        LoadSetOptions(False)
        Regulation()
        If main IsNot Nothing Then LocalReg()
    End Sub

    ''' <summary>
    ''' The language and the phase colours of the tree and the schematic are taken at the start.
    ''' </summary>
    Private Sub OptionsNew_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If notificationForLang OrElse notificationForColors Then
            notificationForLang = False
            notificationForColors = False
            MessageBox.Show("You must restart the application for changes to take effect", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Process.Start(ElectricalOMCommon.Functions.AutoSaveDirectory())
    End Sub

    Private Sub ButtonPredefinedPhaseTxt_Click(sender As Object, e As EventArgs) Handles ButtonPredefinedPhaseTxt.Click
        TextBoxL1txt.Text = "L1"
        TextBoxL2txt.Text = "L2"
        TextBoxL3txt.Text = "L3"
    End Sub

    Private Sub PictureBoxLogo_Click(sender As Object, e As EventArgs) Handles PictureBoxLogo.Click
        Dim openFileDialog1 As New OpenFileDialog()
        If FileExists(TextBoxLogo.Text, 2000) Then openFileDialog1.FileName = TextBoxLogo.Text
        openFileDialog1.Filter = "Image Files|*.jpg;*.jpeg;*.png;*.bmp"
        If openFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            Try
                PictureBoxLogo.Image = New Bitmap(openFileDialog1.FileName)
                TextBoxLogo.Text = openFileDialog1.FileName
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBoxLogo.Text = ""
                PictureBoxLogo.Image = My.Resources.garvavik_electricalom
            End Try
            PictureBoxLogo.Tag = TextBoxLogo.Text
        End If
    End Sub

    Private Sub ButtonResetLogo_Click(sender As Object, e As EventArgs) Handles ButtonResetLogo.Click
        TextBoxLogo.Text = ""
        PictureBoxLogo.Tag = ""
        PictureBoxLogo.Image = My.Resources.garvavik_electricalom
    End Sub

    ''' <summary>
    ''' The ways of every board are labelled again, so they take the phase prefixes set here.
    ''' </summary>
    Private Sub ButtonUpdateWayLabels_Click(sender As Object, e As EventArgs) Handles ButtonUpdateWayLabels.Click
        If main Is Nothing OrElse main.ActiveSupply Is Nothing Then Exit Sub
        If MessageBox.Show("Update way labels in schematic?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Exit Sub
        ValidatePhaseLabels()
        Cursor = Cursors.WaitCursor
        For Each db As db In main.MultiThreadDbs
            If TypeOf db.Tag Is LayoutOM Then CType(db.Tag, LayoutOM).Internal._label_ways()
        Next
        main.__schematics_control.ActiveDoc.Redraw(True)
        Cursor = Cursors.Default
    End Sub

    ''' <summary>The label heights of the schematic are the project's, set in their own dialog.</summary>
    Private Sub ButtonUpdateLabelHeight_Click(sender As Object, e As EventArgs) Handles ButtonUpdateLabelHeight.Click
        If main Is Nothing Then Exit Sub
        Dim f As New SchematicLabelsHeight
        f.main = main
        f.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The calculations read these boxes where they need them; a change outside loading marks the
    ''' results for recalculation.
    ''' </summary>
    Private Sub CalculationCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCmax.CheckedChanged, CheckBoxCmax105.CheckedChanged, CheckBoxCmin.CheckedChanged,
        CheckBoxDeviceRating.CheckedChanged, CheckBoxForceAdiabaticPhFault.CheckedChanged, CheckBoxFusesCheckIEC.CheckedChanged, CheckBoxHarmIb.CheckedChanged,
        CheckBoxRingCSA.CheckedChanged, CheckBoxRingIn.CheckedChanged, CheckBoxVDHarmonics.CheckedChanged
        If Not UnderLoad Then updateCalcs = True
    End Sub

    Private Sub CheckBoxDiscriminationSupply_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxDiscriminationSupply.CheckedChanged
        GlobalData.DNOSelectivity = CheckBoxDiscriminationSupply.Checked
        If Not UnderLoad Then updateCalcs = True
    End Sub

    ''' <summary>The temperature limit is given only while the limit is in use.</summary>
    Private Sub CheckBoxUseMaxTemp_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUseMaxTemp.CheckedChanged
        NumericUpDownMaxTemp.Enabled = CheckBoxUseMaxTemp.Checked
    End Sub

    Private Sub CheckBoxShowLength_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxShowLength.CheckedChanged
        GlobalData.Options_DefaultShowLength = CheckBoxShowLength.Checked
    End Sub

    Private Sub CheckBoxPrefixDescriptionLine_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPrefixDescriptionLine.CheckedChanged
        ' Existing labels change through the update button.
        GlobalData.UseNewLineForPrefixDescription = CheckBoxPrefixDescriptionLine.Checked
    End Sub

    ''' <summary>
    ''' The local regulation is chosen only while it is in use; its own checks show for Dubai and
    ''' Abu Dhabi.
    ''' </summary>
    Private Sub LocalRequlations_Changed(sender As Object, e As EventArgs) Handles CheckBoxUseLocalRequlations.CheckedChanged, ComboBoxLocalRequlations.SelectedIndexChanged
        ComboBoxLocalRequlations.Visible = CheckBoxUseLocalRequlations.Checked
        GlobalData.UseLocalRegs = CheckBoxUseLocalRequlations.Checked
        If main IsNot Nothing Then GroupBoxVALVANIX.Visible = LocalRegME()
        If Not UnderLoad Then updateCalcs = True
    End Sub

    Private Sub ComboBoxASNZSCountry_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxASNZSCountry.SelectedIndexChanged
        GlobalData.ASNZSNewZealand = ComboBoxASNZSCountry.SelectedIndex = 1
        If Not UnderLoad Then updateCalcs = True
    End Sub

    Private Sub ComboBoxRegulation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxRegulation.SelectedIndexChanged
        Regulation()
        If Not UnderLoad Then
            notificationForRegulation = True
            updateCalcs = True
        End If
    End Sub

    Private Sub ComboBoxLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxLanguage.SelectedIndexChanged
        If Not UnderLoad Then notificationForLang = True
    End Sub

    Private Sub ComboBoxColorScheme_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxColorScheme.SelectedIndexChanged
        If Not UnderLoad Then notificationForColors = True
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        MessageBox.Show("IEC 60909 voltage factors applied to the nominal voltage of the source:" & vbCrLf & vbCrLf &
                        "Cmax = 1.1 (or 1.05 where the voltage tolerance is +6 %): maximum fault currents, used for the breaking capacity and the withstand checks." & vbCrLf &
                        "Cmin = 0.95: minimum fault currents, used for the disconnection times." & vbCrLf & vbCrLf &
                        "Unticked, the factor is 1.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        MessageBox.Show("gG fuses are checked for overload protection with I2 ≤ 1.45 × Iz, I2 being the current that ensures the operation of the fuse (IEC 60364-4-43, 433.1). BS 7671 takes I2 = 1.45 × In for gG fuses, so the check is In ≤ Iz.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6.Click
        MessageBox.Show("The cable text shown on the schematic for new circuits: the cable make-up, the cable ID, or both in the order chosen. Existing circuits keep their own display option.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
