' The form's OK handler saves the options. It copies the values of the form's controls into the
' HKCU Settings\Defaults key and into shared setting variables (InitVariables members and
' unqualified Default_ variables). It then pushes some of them into the main form through
' new_main. Control runs through one Try block that writes and mirrors the settings in turn. If
' that fails, the Catch either reports the error and leaves early, or recreates the key with fixed
' values. After either successful path, a common tail applies the project name, closes the key,
' calls the main form's is_save and marks the options as applied.
Imports Microsoft.Win32
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Public Class options_obs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reference to the main form, which the caller must set before OK is clicked. The handler
    ''' reads and writes its AutoSaveTimer, PROJECT_NAME and isOptionsApply, and calls its is_save.
    ''' If it is Nothing, those accesses throw a NullReferenceException.
    ''' </summary>
    Friend new_main As main

    Friend WithEvents CheckBox27 As System.Windows.Forms.CheckBox
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' RadioButton8, RadioButton9 and RadioButton10 are read as a choice of 2, 1 or 0 for
    ''' Default_CertificatesPrintSpaces.
    ''' </summary>
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' CheckBox28, CheckBox29 and CheckBox30 feed the three Default_ShowDescription settings in
    ''' both the registry and memory.
    ''' </summary>
    Friend WithEvents CheckBox30 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox29 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox28 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Saves every option to HKCU under regPathToMyApp\Settings\Defaults and mirrors it into the
    ''' in-memory settings. Any exception in the Try block lands in the Catch. That covers a missing
    ''' key, a missing pen width or a bad conversion. When the key could not be opened, the Catch
    ''' creates it and writes fixed defaults. Otherwise it reports the error and returns.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Left as Nothing until OpenSubKey returns. The Catch tests it to tell a failed open from
        ' a failure in a later step.
        Dim key1 As RegistryKey

        Try
            ' The True argument opens the key writable, which SetValue needs. When the key is
            ' missing, OpenSubKey returns Nothing, so the first SetValue below throws and the
            ' Catch takes its recreate branch.
            key1 = Registry.CurrentUser.OpenSubKey(regPathToMyApp & "\Settings\Defaults", True)
            'registry values for Defaults
            key1.SetValue("EngName", TextBox1.Text, RegistryValueKind.String)
            ' LogoDir and Font are written from constants, not from any control, so these two
            ' settings always get the constant values whatever the user chose.
            key1.SetValue("LogoDir", DEFAULT_FILENAME_LOGO, RegistryValueKind.String)
            key1.SetValue("useLogo", CheckBox1.Checked.ToString, RegistryValueKind.String)
            key1.SetValue("Font", DEFAULT_DXF_FONT, RegistryValueKind.String)
            ' RadioButton6 stores "" and RadioButton7 stores "_en". If neither is checked, Lang is
            ' left as it was. The warning appears only when the stored choice differs from the
            ' running lang, because lang itself is not changed here and the new language needs a
            ' restart.
            If RadioButton6.Checked = True Then
                key1.SetValue("Lang", "", RegistryValueKind.String)
                If lang = "_en" Then
                    MessageBox.Show("Θα πρέπει να επανεκκινήσετε την εφαρμογή για να εφαρμοστεί η αλλαγή στη γλώσσα", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            ElseIf RadioButton7.Checked = True Then
                key1.SetValue("Lang", "_en", RegistryValueKind.String)
                If lang = "" Then
                    MessageBox.Show("You must restart the application for language changes", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

            ' The in-memory copies are assigned only after every earlier SetValue has succeeded. A
            ' throw above leaves them at their previous values.
            InitVariables.Default_EngName = TextBox1.Text
            InitVariables.Default_LogoDir = DEFAULT_FILENAME_LOGO
            InitVariables.Default_useLogo = CheckBox1.Checked.ToString
            InitVariables.Default_Font = DEFAULT_DXF_FONT

            key1.SetValue("Default_optionsConsultandETEK", TextBox37.Text, RegistryValueKind.String)
            key1.SetValue("Default_optionsConsultandHMY", TextBox20.Text, RegistryValueKind.String)
            key1.SetValue("Default_optionsConsultandOrganisation", TextBox19.Text, RegistryValueKind.String)
            key1.SetValue("Default_optionsConsultandAddress", TextBox18.Text, RegistryValueKind.String)
            key1.SetValue("Default_optionsConsultandTK", TextBox24.Text, RegistryValueKind.String)
            key1.SetValue("Default_optionsConsultandTEL", TextBox23.Text, RegistryValueKind.String)

            key1.SetValue("Default_optionsCondructorFullname", TextBox17.Text, RegistryValueKind.String)
            key1.SetValue("Default_optionsCondructorHMY", TextBox8.Text, RegistryValueKind.String)
            key1.SetValue("Default_optionsCondructorOrganisation", TextBox3.Text, RegistryValueKind.String)
            key1.SetValue("Default_optionsCondructorAddress", TextBox2.Text, RegistryValueKind.String)
            key1.SetValue("Default_optionsCondructorTK", TextBox21.Text, RegistryValueKind.String)
            key1.SetValue("Default_optionsCondructorTEL", TextBox22.Text, RegistryValueKind.String)

            ' With RegistryValueKind.String, SetValue stores the string form of the selected item.
            ' If nothing is selected, SelectedItem is Nothing, SetValue throws and the Catch
            ' reports it.
            key1.SetValue("Default_optionsPenWidth", ComboBox2.SelectedItem, RegistryValueKind.String)

            ' The Decimal values are stored as text in the current culture's number format, so the
            ' decimal separator depends on the machine's regional settings.
            key1.SetValue("Default_optionsCalcDiscrSensTime", NumericUpDown1.Value, RegistryValueKind.String)
            key1.SetValue("Default_optionsCalcDiscrSensAmpere", NumericUpDown2.Value, RegistryValueKind.String)

            Default_optionsConsultandETEK = TextBox37.Text
            Default_optionsConsultandHMY = TextBox20.Text
            Default_optionsConsultandOrganisation = TextBox19.Text
            Default_optionsConsultandAddress = TextBox18.Text
            Default_optionsConsultandTK = TextBox24.Text
            Default_optionsConsultandTEL = TextBox23.Text

            Default_optionsCondructorFullname = TextBox17.Text
            Default_optionsCondructorHMY = TextBox8.Text
            Default_optionsCondructorOrganisation = TextBox3.Text
            Default_optionsCondructorAddress = TextBox2.Text
            Default_optionsCondructorTK = TextBox21.Text
            Default_optionsCondructorTEL = TextBox22.Text

            ' CDbl parses the item with the current culture. For example, "0,05" becomes 0.05
            ' under a culture that uses a comma for decimals, and an unparsable item throws into
            ' the Catch.
            Default_optionsPenWidth = CDbl(ComboBox2.SelectedItem)

            Default_optionsCalcDiscrSensTime = CDbl(NumericUpDown1.Value)
            Default_optionsCalcDiscrSensAmpere = CDbl(NumericUpDown2.Value)

            key1.SetValue("showIsc", CheckBox7.Checked.ToString, RegistryValueKind.String)
            key1.SetValue("showIb", CheckBox3.Checked.ToString, RegistryValueKind.String)
            key1.SetValue("showVD", CheckBox19.Checked.ToString, RegistryValueKind.String)
            key1.SetValue("showTouchV", CheckBox26.Checked.ToString, RegistryValueKind.String)

            key1.SetValue("showIscDB", CheckBox23.Checked.ToString, RegistryValueKind.String)
            key1.SetValue("showIbDB", CheckBox21.Checked.ToString, RegistryValueKind.String)
            key1.SetValue("showVDDB", CheckBox20.Checked.ToString, RegistryValueKind.String)
            key1.SetValue("showTouchVDB", CheckBox27.Checked.ToString, RegistryValueKind.String)

            ' In a custom format string, "/" is replaced by the current culture's date separator,
            ' so the stored text follows regional settings.
            key1.SetValue("Default_optionsConsultandHMYDate", DateTimePicker4.Value.ToString("dd/MM/yyyy"), RegistryValueKind.String)
            key1.SetValue("Default_optionsConsultandUseHMYDate", CheckBox10.Checked.ToString, RegistryValueKind.String)
            key1.SetValue("Default_optionsConsultandLimit", TextBox34.Text, RegistryValueKind.String)

            key1.SetValue("Default_optionsCondructorHMYDate", DateTimePicker5.Value.ToString("dd/MM/yyyy"), RegistryValueKind.String)
            key1.SetValue("Default_optionsCondructorUseHMYDate", CheckBox11.Checked.ToString, RegistryValueKind.String)
            key1.SetValue("Default_optionsCondructorLimit", TextBox35.Text, RegistryValueKind.String)

            InitVariables.Default_showIsc = CheckBox7.Checked.ToString
            InitVariables.Default_showIb = CheckBox3.Checked.ToString
            InitVariables.Default_showVD = CheckBox19.Checked.ToString
            InitVariables.Default_showTouchV = CheckBox26.Checked.ToString

            InitVariables.Default_showIscDB = CheckBox23.Checked.ToString
            InitVariables.Default_showIbDB = CheckBox21.Checked.ToString
            InitVariables.Default_showVDDB = CheckBox20.Checked.ToString
            InitVariables.Default_showTouchVDB = CheckBox27.Checked.ToString

            Default_optionsConsultandHMYDate = DateTimePicker4.Value.ToString("dd/MM/yyyy")
            Default_optionsConsultandLimit = TextBox34.Text

            Default_optionsCondructorHMYDate = DateTimePicker5.Value.ToString("dd/MM/yyyy")
            Default_optionsCondructorLimit = TextBox35.Text


            ' Only the registry value is written here. The in-memory AutoUpdateAtTheBegining is
            ' assigned after the Try block.
            key1.SetValue("AutoUpdateAtTheBegining", CheckBox12.Checked.ToString, RegistryValueKind.String)
            key1.SetValue("Default_strictEARTHCheck", CheckBox13.Checked.ToString, RegistryValueKind.String)
            Default_strictEARTHCheck = CheckBox13.Checked
            key1.SetValue("Default_BalanceDbs", CheckBox14.Checked.ToString, RegistryValueKind.String)
            Default_BalanceDbs = CheckBox14.Checked
            key1.SetValue("showConduitTrunking", CheckBox15.Checked.ToString, RegistryValueKind.String)
            ' CStr of a Boolean yields "True" or "False", the same text that Checked.ToString
            ' produces in the lines above.
            InitVariables.Default_showConduitTrunking = CStr(CheckBox15.Checked)
            key1.SetValue("showCableLength", CheckBox22.Checked.ToString, RegistryValueKind.String)
            InitVariables.Default_showCableLength = CStr(CheckBox22.Checked)

            key1.SetValue("Default_AutoSave", CheckBox16.Checked.ToString, RegistryValueKind.String)
            Default_AutoSave = CheckBox16.Checked
            key1.SetValue("Default_AutoSaveTime", NumericUpDown4.Value.ToString, RegistryValueKind.String)
            ' Converts minutes to milliseconds. For example, 15 gives 15*60*1000 = 900000. A value
            ' above 35791 overflows Integer in CInt. A value of 0 gives an interval below 1, which
            ' a Windows Forms Timer rejects. Either case throws into the Catch.
            new_main.AutoSaveTimer.Interval = CInt(NumericUpDown4.Value * 60 * 1000)

            ' A Boolean passed with the String kind is stored as its text, "True" or "False",
            ' matching the form of the other flags.
            key1.SetValue("Default_EnergyDiscrimination", CheckBox17.Checked, RegistryValueKind.String)
            Default_EnergyDiscrimination = CheckBox17.Checked

            key1.SetValue("Default_VELROTECCheck", CheckBox4.Checked, RegistryValueKind.String)
            Default_VELROTECCheck = CheckBox4.Checked

            key1.SetValue("Default_useSocketsOnTT", CheckBox5.Checked, RegistryValueKind.String)
            Default_useSocketsOnTT = CheckBox5.Checked

            key1.SetValue("Default_useDiameterForRingSockets", CheckBox6.Checked, RegistryValueKind.String)
            Default_useDiameterForRingSockets = CheckBox6.Checked

            key1.SetValue("Default_useInForRingSockets", CheckBox18.Checked, RegistryValueKind.String)
            Default_useInForRingSockets = CheckBox18.Checked

            key1.SetValue("Default_useCurrentLimiting", CheckBox24.Checked, RegistryValueKind.String)
            Default_useCurrentLimiting = CheckBox24.Checked

            key1.SetValue("Default_useInForVD", CheckBox25.Checked, RegistryValueKind.String)
            Default_useInForVD = CheckBox25.Checked

            ' Maps the checked button to a spacing count: RadioButton10 gives 0, RadioButton9
            ' gives 1 and RadioButton8 gives 2. With none checked the count is 0.
            If RadioButton10.Checked = True Then
                Default_CertificatesPrintSpaces = 0
            Else
                If RadioButton9.Checked = True Then
                    Default_CertificatesPrintSpaces = 1
                Else
                    If RadioButton8.Checked = True Then
                        Default_CertificatesPrintSpaces = 2
                    Else
                        Default_CertificatesPrintSpaces = 0
                    End If
                End If
            End If
            ' The Integer is stored as its text, for example "2".
            key1.SetValue("Default_CertificatesPrintSpaces", Default_CertificatesPrintSpaces, RegistryValueKind.String)
            Default_CertificatesPrintSpaces = Default_CertificatesPrintSpaces

            key1.SetValue("Default_ShowDescriptionCPD", CheckBox28.Checked, RegistryValueKind.String)
            Default_ShowDescriptionCPD = CheckBox28.Checked
            key1.SetValue("Default_ShowDescriptionCableDesing", CheckBox29.Checked, RegistryValueKind.String)
            Default_ShowDescriptionCableDesing = CheckBox29.Checked
            key1.SetValue("Default_ShowDescriptionCableType", CheckBox30.Checked, RegistryValueKind.String)
            Default_ShowDescriptionCableType = CheckBox30.Checked
        Catch ex As Exception
            ' A non-Nothing key means the open succeeded and a later step failed. The key is
            ' closed and the handler exits. Writes already made stay in the registry, and the
            ' common tail after the Try block does not run.
            If key1 IsNot Nothing Then
                key1.Close()
                MessageBox.Show(ex.Message, "Registry Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' CreateSubKey builds any missing part of the path. Its returned handle is closed, and
            ' the key is reopened writable into key1 so that the code below and the final Close
            ' use the same handle.
            Registry.CurrentUser.CreateSubKey(regPathToMyApp & "\Settings\Defaults", RegistryKeyPermissionCheck.ReadWriteSubTree).Close()
            key1 = Registry.CurrentUser.OpenSubKey(regPathToMyApp & "\Settings\Defaults", True)

            ' Only this block's keys get fixed values. Of the in-memory settings, only the four
            ' InitVariables fields below are reset. The other Default_ variables keep whatever
            ' they held before the failure.
            key1.SetValue("EngName", "Όνομα Ηλεκτρολόγου Μηχανικού", RegistryValueKind.String)
            key1.SetValue("LogoDir", "", RegistryValueKind.String)
            key1.SetValue("useLogo", "True", RegistryValueKind.String)
            key1.SetValue("Font", "arial.ttf", RegistryValueKind.String)

            InitVariables.Default_EngName = "Όνομα Ηλεκτρολόγου Μηχανικού"
            InitVariables.Default_LogoDir = ""
            InitVariables.Default_useLogo = "True"
            InitVariables.Default_Font = "arial.ttf"

            key1.SetValue("Default_optionsConsultandETEK", "", RegistryValueKind.String)
            key1.SetValue("Default_optionsConsultandHMY", "", RegistryValueKind.String)
            key1.SetValue("Default_optionsConsultandAddress", "", RegistryValueKind.String)
            key1.SetValue("Default_optionsConsultandTK", "", RegistryValueKind.String)
            key1.SetValue("Default_optionsConsultandTEL", "", RegistryValueKind.String)
            key1.SetValue("Default_optionsConsultandOrganisation", "", RegistryValueKind.String)

            key1.SetValue("Default_optionsCondructorFullname", "", RegistryValueKind.String)
            key1.SetValue("Default_optionsCondructorHMY", "", RegistryValueKind.String)
            key1.SetValue("Default_optionsCondructorAddress", "", RegistryValueKind.String)
            key1.SetValue("Default_optionsCondructorTK", "", RegistryValueKind.String)
            key1.SetValue("Default_optionsCondructorTEL", "", RegistryValueKind.String)
            key1.SetValue("Default_optionsCondructorOrganisation", "", RegistryValueKind.String)

            ' The default pen width is written with a comma as the decimal separator.
            key1.SetValue("Default_optionsPenWidth", "0,05", RegistryValueKind.String)

            key1.SetValue("Default_optionsCalcDiscrSensTime", "10000", RegistryValueKind.String)
            key1.SetValue("Default_optionsCalcDiscrSensAmpere", "1", RegistryValueKind.String)

            key1.SetValue("showIsc", "True", RegistryValueKind.String)
            ' showConduitTrunking is written again further down, so the value left in the registry
            ' is "True".
            key1.SetValue("showConduitTrunking", "False", RegistryValueKind.String)

            key1.SetValue("showIb", "False", RegistryValueKind.String)
            key1.SetValue("showVD", "False", RegistryValueKind.String)

            key1.SetValue("showIscDB", "True", RegistryValueKind.String)
            key1.SetValue("showIbDB", "False", RegistryValueKind.String)
            key1.SetValue("showVDDB", "False", RegistryValueKind.String)

            key1.SetValue("Default_optionsConsultandHMYDate", "", RegistryValueKind.String)
            key1.SetValue("Default_optionsConsultandUseHMYDate", "True", RegistryValueKind.String)
            key1.SetValue("Default_optionsConsultandLimit", "", RegistryValueKind.String)

            key1.SetValue("Default_optionsCondructorHMYDate", "", RegistryValueKind.String)
            key1.SetValue("Default_optionsCondructorUseHMYDate", "True", RegistryValueKind.String)
            key1.SetValue("Default_optionsCondructorLimit", "", RegistryValueKind.String)

            key1.SetValue("AutoUpdateAtTheBegining", "True", RegistryValueKind.String)
            key1.SetValue("Default_strictEARTHCheck", "True", RegistryValueKind.String)
            key1.SetValue("Default_BalanceDbs", "False", RegistryValueKind.String)
            key1.SetValue("showConduitTrunking", "True", RegistryValueKind.String)

            key1.SetValue("Default_AutoSave", "False", RegistryValueKind.String)
            key1.SetValue("Default_AutoSaveTime", "15", RegistryValueKind.String)
            ' 900000 ms equals the 15 minutes written to Default_AutoSaveTime just above.
            new_main.AutoSaveTimer.Interval = 900000

            key1.SetValue("Default_EnergyDiscrimination", "False", RegistryValueKind.String)
            key1.SetValue("Default_VELROTECCheck", "False", RegistryValueKind.String)
            key1.SetValue("Default_useSocketsOnTT", "True", RegistryValueKind.String)


            key1.SetValue("Default_useDiameterForRingSockets", "True", RegistryValueKind.String)
            key1.SetValue("Default_useInForRingSockets", "True", RegistryValueKind.String)
            key1.SetValue("Default_useCurrentLimiting", "False", RegistryValueKind.String)


            key1.SetValue("Default_ShowDescriptionCPD", "False", RegistryValueKind.String)
            key1.SetValue("Default_ShowDescriptionCableDesing", "False", RegistryValueKind.String)
            key1.SetValue("Default_ShowDescriptionCableType", "False", RegistryValueKind.String)
            ' After this notice, control falls through to the common tail, so the project name is
            ' still applied and is_save still runs.
            MessageBox.Show("Registry Error...")
        End Try


        ' Reached after a full save or after the recreate branch. AutoUpdateCalcs is kept only in
        ' memory and never written to the registry.
        InitVariables.AutoUpdateCalcs = CheckBox2.Checked

        AutoUpdateAtTheBegining = CheckBox12.Checked

        ' The project name goes only to the main form and is not saved in the registry.
        new_main.PROJECT_NAME = TextBox6.Text
        ' On the recreate path, this closes the key reopened in the Catch rather than the failed
        ' one.
        key1.Close()


        new_main.is_save()
        ' The OK button stays disabled after an apply. This handler never enables it again.
        Me.OK_Button.Enabled = False

        ' The applied flag is set last, so it is reached only when no early exit occurred.
        new_main.isOptionsApply = True

    End Sub

End Class
