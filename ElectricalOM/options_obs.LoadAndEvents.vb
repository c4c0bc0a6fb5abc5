' Sets up the options dialog when it opens. Load first trims tabs and controls by edition and
' licence type. It then reads saved defaults from the "Options" registry key into the Default_
' variables, falling back to built-in values if the read fails, and copies those variables into
' the form's controls. Three socket flags are rewritten to the registry as "True"/"False" strings
' while being read. Almost every control's change event enables OK_Button, so Load fills the
' controls first and disables OK last. Button1 opens a logo sketch in Paint, and Button2 copies
' one block of fields into another.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Public Class options_obs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads. Its steps depend on their order: filter the UI, fill the
    ''' pen-width list, read the registry, clamp values to the control ranges, fill the controls,
    ''' then reset OK_Button and isLoading. Filling the controls fires their change handlers, and
    ''' those handlers enable OK, which is why the reset comes last.
    ''' </summary>
    Private Sub options_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetLang()
        ' When ElectricalCalc is set, two tabs are removed and a group of controls is hidden.
        ' Several hidden controls (TextBox37, TextBox34/35, DateTimePicker4/5, CheckBox10/11,
        ' CheckBox25) are still filled further down, so their stored values are kept even though
        ' they are not shown.
        If ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc Then
            TabControl2.TabPages.Remove(TabPage4)
            TabControl2.TabPages.Remove(TabPage6)
            Label48.Visible = False
            ComboBox4.Visible = False
            CheckBox25.Visible = False
            GroupBox5.Visible = False
            Label37.Visible = False
            TextBox37.Visible = False
            Label67.Visible = False
            Label54.Visible = False
            DateTimePicker4.Visible = False
            CheckBox10.Visible = False
            Label55.Visible = False
            TextBox34.Visible = False
            Label56.Visible = False
            DateTimePicker5.Visible = False
            CheckBox11.Visible = False
            Label57.Visible = False
            TextBox35.Visible = False
            Label49.Visible = False
            DateTimePicker2.Visible = False
            CheckBox8.Visible = False
            Label66.Visible = False
            TextBox36.Visible = False
            Label51.Visible = False
            DateTimePicker3.Visible = False
            CheckBox9.Visible = False
            Label52.Visible = False
            TextBox33.Visible = False
            CheckBox4.Visible = False
            Label50.Visible = False
            TextBox29.Visible = False
        End If

        ' An "EDUCATION" licence removes one tab from each tab control. The controls on those tabs
        ' stay on the form and are still filled below.
        If ElectricalOMCommon.Functions.stateVars("LicenseType") = "EDUCATION" Then
            TabControl1.TabPages.Remove(TabPage3)
            TabControl2.TabPages.Remove(TabPage12)
        End If

        ' The wait cursor is restored only by the final line of this method.
        Me.Cursor = Cursors.WaitCursor


        ' Clearing first means reopening the dialog never duplicates entries. The items are Double
        ' values, and the saved pen width is later matched against them by value.
        ComboBox2.Items.Clear()
        ComboBox2.Items.Add(0.05)
        ComboBox2.Items.Add(0.09)
        ComboBox2.Items.Add(0.13)
        ComboBox2.Items.Add(0.15)
        ComboBox2.Items.Add(0.18)
        ComboBox2.Items.Add(0.2)
        ComboBox2.Items.Add(0.25)
        ComboBox2.Items.Add(0.3)
        ComboBox2.Items.Add(0.35)
        ComboBox2.Items.Add(0.4)
        ComboBox2.Items.Add(0.5)
        ComboBox2.Items.Add(0.53)
        ComboBox2.Items.Add(0.6)
        ComboBox2.Items.Add(0.7)
        ComboBox2.Items.Add(0.8)
        ComboBox2.Items.Add(0.9)
        ComboBox2.Items.Add(1.0)
        ComboBox2.Items.Add(1.06)
        ComboBox2.Items.Add(1.2)
        ComboBox2.Items.Add(1.4)
        ComboBox2.Items.Add(1.58)
        ComboBox2.Items.Add(2.0)
        ComboBox2.Items.Add(2.11)
        Try
            ' If getRegistryKey returns Nothing, the first GetValue call throws and the outer
            ' Catch loads the built-in defaults instead. GetValue returns Nothing for a missing
            ' name rather than throwing.
            Dim regKey As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.getRegistryKey("Options")
            DEFAULT_NAME = regKey.GetValue("EngName")
            DEFAULT_FILENAME_LOGO = regKey.GetValue("LogoDir")
            CheckBox1.Checked = regKey.GetValue("useLogo")
            DEFAULT_DXF_FONT = regKey.GetValue("Font")


            Default_optionsConsultandETEK = regKey.GetValue("Default_optionsConsultandETEK")
            Default_optionsConsultandHMY = regKey.GetValue("Default_optionsConsultandHMY")
            Default_optionsConsultandAddress = regKey.GetValue("Default_optionsConsultandAddress")
            Default_optionsConsultandTK = regKey.GetValue("Default_optionsConsultandTK")
            Default_optionsConsultandTEL = regKey.GetValue("Default_optionsConsultandTEL")
            Default_optionsConsultandOrganisation = regKey.GetValue("Default_optionsConsultandOrganisation")

            Default_optionsCondructorFullname = regKey.GetValue("Default_optionsCondructorFullname")
            Default_optionsCondructorHMY = regKey.GetValue("Default_optionsCondructorHMY")
            Default_optionsCondructorAddress = regKey.GetValue("Default_optionsCondructorAddress")
            Default_optionsCondructorTK = regKey.GetValue("Default_optionsCondructorTK")
            Default_optionsCondructorTEL = regKey.GetValue("Default_optionsCondructorTEL")
            Default_optionsCondructorOrganisation = regKey.GetValue("Default_optionsCondructorOrganisation")

            Default_optionsPenWidth = regKey.GetValue("Default_optionsPenWidth")

            Default_optionsCalcDiscrSensTime = regKey.GetValue("Default_optionsCalcDiscrSensTime")
            Default_optionsCalcDiscrSensAmpere = regKey.GetValue("Default_optionsCalcDiscrSensAmpere")

            ' These display checkboxes come from InitVariables rather than the registry key.
            ' CheckBox23 is always checked whatever was saved.
            CheckBox7.Checked = InitVariables.Default_showIsc
            CheckBox3.Checked = InitVariables.Default_showIb
            CheckBox15.Checked = InitVariables.Default_showConduitTrunking
            CheckBox22.Checked = InitVariables.Default_showCableLength
            CheckBox19.Checked = InitVariables.Default_showVD
            CheckBox26.Checked = InitVariables.Default_showTouchV
            CheckBox23.Checked = True
            CheckBox21.Checked = InitVariables.Default_showIbDB
            CheckBox20.Checked = InitVariables.Default_showVDDB
            CheckBox27.Checked = InitVariables.Default_showTouchVDB

            Default_optionsConsultandLimit = regKey.GetValue("Default_optionsConsultandLimit")
            Default_optionsCondructorLimit = regKey.GetValue("Default_optionsCondructorLimit")

            Default_optionsConsultandHMYDate = regKey.GetValue("Default_optionsConsultandHMYDate")
            Default_optionsConsultandUseHMYDate = regKey.GetValue("Default_optionsConsultandUseHMYDate")

            Default_optionsCondructorHMYDate = regKey.GetValue("Default_optionsCondructorHMYDate")
            Default_optionsCondructorUseHMYDate = regKey.GetValue("Default_optionsCondructorUseHMYDate")

            AutoUpdateAtTheBegining = regKey.GetValue("AutoUpdateAtTheBegining")

            Default_strictEARTHCheck = regKey.GetValue("Default_strictEARTHCheck")
            Default_BalanceDbs = regKey.GetValue("Default_BalanceDbs")
            Default_AutoSave = regKey.GetValue("Default_AutoSave")
            Default_AutoSaveTime = regKey.GetValue("Default_AutoSavetime")
            Default_EnergyDiscrimination = regKey.GetValue("Default_EnergyDiscrimination")
            Default_VELROTECCheck = regKey.GetValue("Default_VELROTECCheck")

            ' Each of the three flags follows the same rule: missing or empty becomes True, the
            ' exact text "False" becomes False, and any other text becomes True. Each normalised
            ' result is written back. For example, a stored "0" loads as True and is rewritten as
            ' "True". In VB, comparing a String with = Nothing also matches "", so an empty value
            ' counts as missing.
            Try
                Dim storedSocketsOnTT As String = regKey.GetValue("Default_useSocketsOnTT")
                Dim storedDiameterForRingSockets As String = regKey.GetValue("Default_useDiameterForRingSockets")
                Dim storedInForRingSockets As String = regKey.GetValue("Default_useInForRingSockets")
                If storedSocketsOnTT = Nothing Then
                    Default_useSocketsOnTT = True
                    regKey.SetValue("Default_useSocketsOnTT", "True", Microsoft.Win32.RegistryValueKind.String)
                Else
                    If storedSocketsOnTT = "False" Then
                        Default_useSocketsOnTT = False
                        regKey.SetValue("Default_useSocketsOnTT", "False", Microsoft.Win32.RegistryValueKind.String)
                    Else
                        Default_useSocketsOnTT = True
                        regKey.SetValue("Default_useSocketsOnTT", "True", Microsoft.Win32.RegistryValueKind.String)
                    End If
                End If
                If storedDiameterForRingSockets = Nothing Then
                    Default_useDiameterForRingSockets = True
                    regKey.SetValue("Default_useDiameterForRingSockets", "True", Microsoft.Win32.RegistryValueKind.String)
                Else
                    If storedDiameterForRingSockets = "False" Then
                        Default_useDiameterForRingSockets = False
                        regKey.SetValue("Default_useDiameterForRingSockets", "False", Microsoft.Win32.RegistryValueKind.String)
                    Else
                        Default_useDiameterForRingSockets = True
                        regKey.SetValue("Default_useDiameterForRingSockets", "True", Microsoft.Win32.RegistryValueKind.String)
                    End If
                End If
                If storedInForRingSockets = Nothing Then
                    Default_useInForRingSockets = True
                    regKey.SetValue("Default_useInForRingSockets", "True", Microsoft.Win32.RegistryValueKind.String)
                Else
                    If storedInForRingSockets = "False" Then
                        Default_useInForRingSockets = False
                        regKey.SetValue("Default_useInForRingSockets", "False", Microsoft.Win32.RegistryValueKind.String)
                    Else
                        Default_useInForRingSockets = True
                        regKey.SetValue("Default_useInForRingSockets", "True", Microsoft.Win32.RegistryValueKind.String)
                    End If
                End If
            Catch ex As Exception
                regKey.SetValue("Default_useSocketsOnTT", "True", Microsoft.Win32.RegistryValueKind.String)
                regKey.SetValue("Default_useDiameterForRingSockets", "True", Microsoft.Win32.RegistryValueKind.String)
                regKey.SetValue("Default_useInForRingSockets", "True", Microsoft.Win32.RegistryValueKind.String)
            End Try

            ' Each of these small Try blocks writes its default to the registry only when the read
            ' or the assignment to the field raises. A merely absent value does not raise, because
            ' GetValue returns Nothing.
            Try
                Default_useCurrentLimiting = regKey.GetValue("Default_useCurrentLimiting")
            Catch ex As Exception
                regKey.SetValue("Default_useCurrentLimiting", "False", Microsoft.Win32.RegistryValueKind.String)
            End Try
            Try
                Default_useInForVD = regKey.GetValue("Default_useInForVD")
            Catch ex As Exception
                regKey.SetValue("Default_useInForVD", "False", Microsoft.Win32.RegistryValueKind.String)
            End Try
            Try
                Default_CertificatesPrintSpaces = regKey.GetValue("Default_CertificatesPrintSpaces")
            Catch ex As Exception
                ' The default of 0 is stored as a String-kind registry value, not as a number.
                regKey.SetValue("Default_CertificatesPrintSpaces", 0, Microsoft.Win32.RegistryValueKind.String)
            End Try
            Try
                Default_ShowDescriptionCPD = regKey.GetValue("Default_ShowDescriptionCPD")
                Default_ShowDescriptionCableDesing = regKey.GetValue("Default_ShowDescriptionCableDesing")
                Default_ShowDescriptionCableType = regKey.GetValue("Default_ShowDescriptionCableType")
            Catch ex As Exception
                regKey.SetValue("Default_ShowDescriptionCPD", "False", Microsoft.Win32.RegistryValueKind.String)
                regKey.SetValue("Default_ShowDescriptionCableDesing", "False", Microsoft.Win32.RegistryValueKind.String)
                regKey.SetValue("Default_ShowDescriptionCableType", "False", Microsoft.Win32.RegistryValueKind.String)
            End Try


            regKey.Close()
        Catch ex As Exception
            ' These built-in defaults agree with the fallbacks used further down. A pen width of
            ' 0.05 is the first ComboBox2 item, a time of 10000 and an ampere value of 1 match the
            ' NumericUpDown fallbacks, and an autosave time of 15 matches the autosave fallback.
            DEFAULT_NAME = ""
            DEFAULT_FILENAME_LOGO = ""
            CheckBox1.Checked = "True"
            DEFAULT_DXF_FONT = "arial.ttf"
            CheckBox7.Checked = True


            Default_optionsConsultandETEK = ""
            Default_optionsConsultandHMY = ""
            Default_optionsConsultandAddress = ""
            Default_optionsConsultandTK = ""
            Default_optionsConsultandTEL = ""
            Default_optionsConsultandOrganisation = ""

            Default_optionsCondructorFullname = ""
            Default_optionsCondructorHMY = ""
            Default_optionsCondructorAddress = ""
            Default_optionsCondructorTK = ""
            Default_optionsCondructorTEL = ""
            Default_optionsCondructorOrganisation = ""

            Default_optionsPenWidth = 0.05
            Default_optionsCalcDiscrSensAmpere = 1.0
            Default_optionsCalcDiscrSensTime = 10000.0

            Default_optionsConsultandLimit = ""
            Default_optionsCondructorLimit = ""

            Default_optionsConsultandHMYDate = DateTime.Today.ToShortDateString
            Default_optionsConsultandUseHMYDate = True

            Default_optionsCondructorHMYDate = DateTime.Today.ToShortDateString
            Default_optionsCondructorUseHMYDate = True

            Default_strictEARTHCheck = True

            AutoUpdateAtTheBegining = True

            Default_BalanceDbs = False
            Default_AutoSave = False
            Default_AutoSaveTime = 15
            Default_EnergyDiscrimination = False
            Default_VELROTECCheck = False

            Default_useSocketsOnTT = True
            Default_useDiameterForRingSockets = True
            Default_useInForRingSockets = True
            Default_useCurrentLimiting = False

            Default_useInForVD = False
            Default_CertificatesPrintSpaces = 0

            Default_ShowDescriptionCPD = False
            Default_ShowDescriptionCableDesing = False
            Default_ShowDescriptionCableType = False

            ' The message box appears after all defaults are set, so the dialog still opens with
            ' usable values.
            MsgBox("Registry Error")
        End Try

        ' An empty saved date is replaced with today's short date string, so the picker assignment
        ' below has a value to convert.
        If Default_optionsConsultandHMYDate = "" Then Default_optionsConsultandHMYDate = DateTime.Today.ToShortDateString
        If Default_optionsCondructorHMYDate = "" Then Default_optionsCondructorHMYDate = DateTime.Today.ToShortDateString

        TextBox37.Text = Default_optionsConsultandETEK
        TextBox20.Text = Default_optionsConsultandHMY
        TextBox19.Text = Default_optionsConsultandOrganisation
        TextBox18.Text = Default_optionsConsultandAddress
        TextBox24.Text = Default_optionsConsultandTK
        TextBox23.Text = Default_optionsConsultandTEL

        TextBox17.Text = Default_optionsCondructorFullname
        TextBox8.Text = Default_optionsCondructorHMY
        TextBox3.Text = Default_optionsCondructorOrganisation
        TextBox2.Text = Default_optionsCondructorAddress
        TextBox21.Text = Default_optionsCondructorTK
        TextBox22.Text = Default_optionsCondructorTEL

        TextBox34.Text = Default_optionsConsultandLimit
        TextBox35.Text = Default_optionsCondructorLimit

        ' Assigning the stored text to Value throws if the text cannot be read as a date in the
        ' current culture, or if the date is outside the picker's MinDate/MaxDate. In either case
        ' today's date is used.
        Try
            DateTimePicker4.Value = Default_optionsConsultandHMYDate
        Catch ex As Exception
            DateTimePicker4.Value = (DateTime.Today)
        End Try
        Try
            DateTimePicker5.Value = Default_optionsCondructorHMYDate
        Catch ex As Exception
            DateTimePicker5.Value = (DateTime.Today)
        End Try

        CheckBox10.Checked = Default_optionsConsultandUseHMYDate
        CheckBox11.Checked = Default_optionsCondructorUseHMYDate


        ' Setting SelectedItem selects nothing, rather than throwing, when the value equals none
        ' of the listed Doubles. The check that follows then falls back to index 0, which is 0.05.
        Try
            ComboBox2.SelectedItem = Default_optionsPenWidth
        Catch ex As Exception
            ComboBox2.SelectedIndex = 0
        End Try
        If ComboBox2.SelectedItem Is Nothing Or ComboBox2.SelectedIndex < 0 Then ComboBox2.SelectedIndex = 0


        ' A saved time below the control's Minimum is replaced by 10000. For example, a negative
        ' value when Minimum is 0 becomes 10000.
        If Default_optionsCalcDiscrSensTime >= NumericUpDown1.Minimum Then
            NumericUpDown1.Value = Default_optionsCalcDiscrSensTime
        Else
            NumericUpDown1.Value = 10000
        End If

        ' Zero or negative amperes fall back to 1, so the value must be positive to be kept.
        If Default_optionsCalcDiscrSensAmpere > 0 Then
            NumericUpDown2.Value = Default_optionsCalcDiscrSensAmpere
        Else
            NumericUpDown2.Value = 1
        End If


        ' The font list is only touched if it already holds items. Setting SelectedItem raises
        ' ComboBox1's change handler, which writes DEFAULT_DXF_FONT back from the selection.
        If ComboBox1.Items.Count > 0 Then
            Try
                ComboBox1.SelectedItem = DEFAULT_DXF_FONT
            Catch ex As Exception
                ComboBox1.SelectedIndex = 0
            End Try
        End If
        TextBox1.Text = DEFAULT_NAME

        Try
            ' File.Exists returns False for an empty or Nothing path, so a missing logo setting
            ' takes the fallback branch. That branch clears the path and shows the prompt and
            ' built-in image.
            If System.IO.File.Exists(DEFAULT_FILENAME_LOGO) = True Then
                ' An unreadable image file throws here. The Catch below then applies the same
                ' fallback as a missing file.
                Dim logo_bmp As New Bitmap(DEFAULT_FILENAME_LOGO)
                PictureBox1.Image = logo_bmp
                Label3.Text = DEFAULT_FILENAME_LOGO
            Else
                DEFAULT_FILENAME_LOGO = ""
                If lang = "_en" Then
                    Label3.Text = "Click the image to change it"
                Else
                    Label3.Text = "Κλικ στην εικόνα για να την αλλάξετε"
                End If
                ' Both branches assign the same built-in resource image.
                If ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc Then
                    PictureBox1.Image = My.Resources.garvavik_electricalom
                Else
                    PictureBox1.Image = My.Resources.garvavik_electricalom
                End If
            End If
        Catch ex As Exception
            DEFAULT_FILENAME_LOGO = ""
            If lang = "_en" Then
                Label3.Text = "Click the image to change it"
            Else
                Label3.Text = "Κλικ στην εικόνα για να την αλλάξετε"
            End If
            If ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc Then
                PictureBox1.Image = My.Resources.garvavik_electricalom
            Else
                PictureBox1.Image = My.Resources.garvavik_electricalom
            End If
        End Try


        TextBox6.Text = new_main.PROJECT_NAME

        ' ComboBox4 defaults to its first item when nothing is selected.
        If ComboBox4.SelectedItem Is Nothing Then ComboBox4.SelectedIndex = 0

        CheckBox12.Checked = AutoUpdateAtTheBegining
        ' CheckBox13 is always checked on load, regardless of any saved value.
        CheckBox13.Checked = True

        CheckBox14.Checked = Default_BalanceDbs
        CheckBox16.Checked = Default_AutoSave
        ' The autosave time is clamped before it reaches the control. Zero or a negative value
        ' becomes 15, and a value above NumericUpDown4.Maximum is cut to that maximum. For
        ' example, with Maximum 60, a stored 90 becomes 60.
        If Default_AutoSaveTime <= 0 Then
            Default_AutoSaveTime = 15
        Else
            If Default_AutoSaveTime > NumericUpDown4.Maximum Then
                Default_AutoSaveTime = NumericUpDown4.Maximum
            End If
        End If
        NumericUpDown4.Value = Default_AutoSaveTime
        CheckBox17.Checked = Default_EnergyDiscrimination
        CheckBox4.Checked = Default_VELROTECCheck

        CheckBox5.Checked = Default_useSocketsOnTT
        CheckBox6.Checked = Default_useDiameterForRingSockets
        CheckBox18.Checked = Default_useInForRingSockets
        CheckBox24.Checked = Default_useCurrentLimiting
        CheckBox25.Checked = Default_useInForVD

        ' The print-spacing value maps 0, 1 and 2 to RadioButton10, 9 and 8. Any other value, for
        ' example 5, selects RadioButton10, the same as 0.
        If Default_CertificatesPrintSpaces = 0 Then
            RadioButton10.Checked = True
        ElseIf Default_CertificatesPrintSpaces = 1 Then
            RadioButton9.Checked = True
        ElseIf Default_CertificatesPrintSpaces = 2 Then
            RadioButton8.Checked = True
        Else
            RadioButton10.Checked = True
        End If

        CheckBox28.Checked = Default_ShowDescriptionCPD
        CheckBox29.Checked = Default_ShowDescriptionCableDesing
        CheckBox30.Checked = Default_ShowDescriptionCableType

        ' Every assignment above fired change handlers that enabled OK. Disabling it here means OK
        ' becomes active only after the user actually edits something. isLoading is cleared only
        ' once every control has been filled.
        OK_Button.Enabled = False
        isLoading = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' CheckBox1 has its own handler and is not in the shared list below.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        OK_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' TextBox6 and TextBox7 are also in the shared handler's list, so both handlers run with the
    ''' same effect.
    ''' </summary>
    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged
        OK_Button.Enabled = True
    End Sub

    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        OK_Button.Enabled = True
    End Sub


    ''' <summary>
    ''' One handler covers most inputs on the form. A control whose change should enable OK must be
    ''' added to this Handles list or given its own handler.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles _
        DateTimePicker1.ValueChanged, TextBox6.TextChanged, TextBox7.TextChanged,
        TextBox9.TextChanged, TextBox5.TextChanged, TextBox4.TextChanged, RadioButton3.CheckedChanged, RadioButton2.CheckedChanged, RadioButton1.CheckedChanged, TextBox10.TextChanged, TextBox11.TextChanged, TextBox12.TextChanged, TextBox15.TextChanged, TextBox16.TextChanged, TextBox13.TextChanged, TextBox14.TextChanged, ComboBox2.SelectedIndexChanged, TextBox27.TextChanged, TextBox28.TextChanged, TextBox25.TextChanged, TextBox26.TextChanged, TextBox30.TextChanged, TextBox31.TextChanged, TextBox32.TextChanged, TextBox22.TextChanged, TextBox21.TextChanged, TextBox2.TextChanged, TextBox3.TextChanged, TextBox8.TextChanged, TextBox17.TextChanged, CheckBox7.CheckedChanged, ComboBox4.SelectedIndexChanged, DateTimePicker2.ValueChanged, TextBox29.TextChanged, TextBox33.TextChanged, DateTimePicker3.ValueChanged, TextBox35.TextChanged, DateTimePicker5.ValueChanged, TextBox34.TextChanged, DateTimePicker4.ValueChanged, TextBox36.TextChanged, TextBox37.TextChanged, TextBox38.TextChanged, CheckBox8.CheckedChanged, CheckBox9.CheckedChanged, CheckBox10.CheckedChanged, CheckBox11.CheckedChanged, CheckBox12.CheckedChanged, CheckBox13.CheckedChanged, CheckBox15.CheckedChanged, NumericUpDown4.ValueChanged, CheckBox16.CheckedChanged, CheckBox17.CheckedChanged, CheckBox3.CheckedChanged, CheckBox4.CheckedChanged, CheckBox5.CheckedChanged, CheckBox18.CheckedChanged, CheckBox6.CheckedChanged, CheckBox19.CheckedChanged, CheckBox20.CheckedChanged, CheckBox21.CheckedChanged, CheckBox23.CheckedChanged, CheckBox22.CheckedChanged, RadioButton7.CheckedChanged, RadioButton6.CheckedChanged, CheckBox25.CheckedChanged, CheckBox26.CheckedChanged, CheckBox27.CheckedChanged, RadioButton8.CheckedChanged, RadioButton9.CheckedChanged, RadioButton10.CheckedChanged, CheckBox30.CheckedChanged, CheckBox29.CheckedChanged, CheckBox28.CheckedChanged
        OK_Button.Enabled = True
    End Sub

    Private Sub TextBox1_TextChanged_1(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        OK_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' The combo's item order must match PFC.Families, because the preview font is taken from the
    ''' family at the same index as the selected item.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        OK_Button.Enabled = True
        DEFAULT_DXF_FONT = ComboBox1.SelectedItem.ToString
        Label6.Font = New Drawing.Font(PFC.Families(ComboBox1.SelectedIndex), 8.25, FontStyle.Regular, GraphicsUnit.Point)
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        OK_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds a 510×195 image containing two lines of instructions, at y = 0 and y = 15. It saves
    ''' the image as newlogo.jpg under WORKING_PATH's Data\Temp folder and opens it in Paint for the
    ''' user to draw a logo. WORKING_PATH must end with a path separator for the concatenated path
    ''' to be valid.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try


            Dim rect As New Rectangle(0, 0, 510, 195)
            Dim bmp As New Drawing.Bitmap(510, 195)
            bmp.MakeTransparent(Color.White)
            Dim graph As Graphics = Graphics.FromImage(bmp)
            graph.Clear(Color.White)
            If lang = "_en" Then
                graph.DrawString("After you create your logo, save it", New Drawing.Font("Arial", 10, FontStyle.Bold), Brushes.Black, 0, 0)
                graph.DrawString("as a JPEG file", New Drawing.Font("Arial", 10, FontStyle.Bold), Brushes.Black, 0, 15)
            Else
                graph.DrawString("Αφού δημιουργήσετε το λογότυπό σας αποθηκεύστε το", New Drawing.Font("Arial", 10, FontStyle.Bold), Brushes.Black, 0, 0)
                graph.DrawString("σε τοποθεσία της επιλογής σας σε μορφή jpg", New Drawing.Font("Arial", 10, FontStyle.Bold), Brushes.Black, 0, 15)
            End If
            bmp.Save(ElectricalOMCommon.Electrical2OMeditionFunctions.WORKING_PATH & "Data\Temp\newlogo.jpg")


            Dim startInfo As New System.Diagnostics.ProcessStartInfo
            startInfo.FileName = "mspaint.exe"
            ' The path is wrapped in quotes so a working path that contains spaces reaches Paint
            ' as a single argument.
            startInfo.Arguments = """" + ElectricalOMCommon.Electrical2OMeditionFunctions.WORKING_PATH & "Data\Temp\newlogo.jpg" + """"
            Dim process As New System.Diagnostics.Process
            process.StartInfo = startInfo
            process.Start()
        Catch ex As Exception
            MessageBox.Show("Σφάλμα")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the values from one group of fields (name, organisation, address, HMY, TK, TEL,
    ''' limit, ETEK, date and use-date flag) into their counterparts in another group. Each
    ''' assignment fires that control's change handler, which enables OK.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TextBox7.Text = TextBox1.Text
        TextBox14.Text = TextBox19.Text
        TextBox13.Text = TextBox18.Text
        TextBox10.Text = TextBox20.Text
        TextBox26.Text = TextBox24.Text
        TextBox25.Text = TextBox23.Text
        TextBox29.Text = TextBox34.Text
        TextBox36.Text = TextBox37.Text
        DateTimePicker2.Value = DateTimePicker4.Value
        CheckBox8.Checked = CheckBox10.Checked
    End Sub

End Class
