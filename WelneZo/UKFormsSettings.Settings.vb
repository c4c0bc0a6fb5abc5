' Settings are kept in two places: the single settings row of the UK forms database, read and
' written through the typed table adapters, and the registry, which holds the display options that
' have no column in that row. SaveSettings writes the row and the certificate numbering, copies
' the dialog's values into GlobalData, and then mirrors GlobalData into the registry.
' ApplySavedSettings does the reverse when settings are loaded, filling GlobalData from the row
' and the registry. The list buttons open their editors modally and then reload the lookups those
' editors feed, and logoFile carries the logo choice from the logo buttons to SaveSettings.
Imports ElectricalOMCommon

' Reading and writing the module's settings row, and the buttons of the settings dialog.
Partial Public Class UKFormsSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>File of the scheme logo chosen in this dialog ("" once removed).</summary>
    Private logoFile As String

    ''' <summary>The settings row of the database, Nothing while none has been saved.</summary>
    Public Shared Function GetSettings() As DataSetUKForms.SettingsRow
        ' Only the first row is used; an empty table gives Nothing, so every caller must check
        ' before reading a column.
        Dim t As DataSetUKForms.SettingsDataTable = New DataSetUKFormsTableAdapters.SettingsTableAdapter().GetData()
        If t.Count = 0 Then Return Nothing
        Return t(0)
    End Function

    ''' <summary>Writes the dialog's values to the settings row (made on the first save) and to GlobalData.</summary>
    Public Sub SaveSettings()
        Dim t As DataSetUKForms.SettingsDataTable = dtsTA.GetData()
        Dim s As DataSetUKForms.SettingsRow
        ' A first save builds the row with ID 1 but leaves it detached until its columns are
        ' filled.
        If t.Count = 0 Then
            s = t.NewSettingsRow()
            s.ID = 1
        Else
            s = t(0)
        End If
        ' Each lookup's EditValue, its selected key, is stored as text.
        s.DefaultCompanyID = CStr(SearchLookUpEditDefaultCompany.EditValue)
        s.DefaultEngineerID = CStr(SearchLookUpEditDefaultEngineer.EditValue)
        s.DefaultDesignEngineer1 = CStr(SearchLookUpEditDesign1.EditValue)
        s.DefaultDesignEngineer2 = CStr(SearchLookUpEditDesign2.EditValue)
        s.DefaultConstructionEngineer1 = CStr(SearchLookUpEditConstruction.EditValue)
        s.DefaultTestEngineer1 = CStr(SearchLookUpEditTestInspection1.EditValue)
        s.DefaultTestEngineer2 = CStr(SearchLookUpEditTestInspection2.EditValue)
        s.DefaultQualifiedSupervisor = CStr(SearchLookUpEditQualifiedSupervisor.EditValue)
        s.DefaultInstrumentMultiFunction = CStr(SearchLookUpEditMultifunction.EditValue)
        s.DefaultInstrumentZs = CStr(SearchLookUpEditZs.EditValue)
        s.DefaultInstrumentContinuity = CStr(SearchLookUpEditContinuity.EditValue)
        s.DefaultInstrumentInsulationResistance = CStr(SearchLookUpEditInsulation.EditValue)
        s.DefaultInstrumentEarthingElectrode = CStr(SearchLookUpEditElectrode.EditValue)
        s.DefaultInstrumentRCD = CStr(SearchLookUpEditRCD.EditValue)
        s.UseMaxZs80 = CheckBoxMaxZsAt80.Checked
        s.DefaultNextInspection = CStr(TextEditNextInspectionYears.EditValue)
        s.DefaultReminderNextInspection = CheckBoxDefaultSetNextInspectionDate.Checked
        s.RCD2values = CheckBoxRCD2values.Checked
        ' ToArgb packs the colour into one signed integer, stored as decimal text; for example,
        ' opaque white gives -1.
        s.DefaultColor = CStr(ColorPickEdit.Color.ToArgb())
        s.DefaultInsulationTestResult = TextBoxExDefaultInsulation.Text
        s.DefaultInsulationVoltage = ComboBoxTestVoltage.Text
        s.DefaultOneEngineerInEIC = CheckBoxOneEngineer.Checked
        ' logoFile stays Nothing until a logo button is used, so an untouched dialog keeps the
        ' stored path; a cleared logo stores "", which ApplySavedSettings skips.
        If logoFile IsNot Nothing Then s.DefaultSchemeLogoDir = logoFile
        ' A newly made row is still Detached and must join the table here, or Update would find
        ' nothing to insert; an existing row is already in the table and is updated in place.
        If s.RowState = DataRowState.Detached Then t.AddSettingsRow(s)
        dtsTA.Update(t)

        CertificateNumberingSettings1.SaveSettings()

        ' These values take effect at once without a reload; SaveDisplayOptions reads them back
        ' from GlobalData, so it has to run after these assignments.
        GlobalData.SchemeImage = PictureBoxLogo.Image
        GlobalData.ExcludePlanPrefixUKForms = CheckBoxExcludePrefix.Checked
        GlobalData.ColorCodesUKForms = CheckBoxColorObservationCodes.Checked
        GlobalData.UKFormsGenericZs = CheckBoxGenericZs.Checked
        GlobalData.UKFormsExcludeTypeFromBSEN = CheckBoxExcludeTypeFromBSEN.Checked
        GlobalData.UKFormsUseTP = CheckBoxUSETP.Checked
        GlobalData.UKFormsCPCItemised = CheckBoxCPCItemised.Checked
        GlobalData.UKFormsUseIr = CheckBoxUseAdjustable.Checked
        GlobalData.UKFormsExcNotTestedFromPrint = CheckBoxNoPrintExcNotTested.Checked
        GlobalData.UKFormsELColor = ColorPickEditEL.Color
        GlobalData.UKFormsFAColor = ColorPickEditFA.Color
        GlobalData.UKFormsEmptyText = ComboBoxEmptyText.Text
        GlobalData.UKFormsEmptyFileds = ComboBoxEmptyFields.Text
        ' Taken from the row just saved, the same source ApplySavedSettings uses at load.
        GlobalData.RCD2Values = s.RCD2values
        SaveDisplayOptions()
    End Sub

    ''' <summary>
    ''' The print and display options of the dialog that have no column in the settings row are kept
    ''' in the registry, each under its GlobalData name.
    ''' </summary>
    Private Shared Sub SaveDisplayOptions()
        ' Any failure is swallowed, so a failed registry write leaves these options in force for
        ' this session only.
        Try
            Dim reg As Microsoft.Win32.RegistryKey = Functions.ValitadeRegistry()
            ' Nothing from ValitadeRegistry means there is no key to write, and the options are
            ' not persisted.
            If reg Is Nothing Then Return
            ' A Boolean passed to SetValue is stored as the string "True" or "False", which CBool
            ' reads back in ApplySavedSettings.
            reg.SetValue("ExcludePlanPrefixUKForms", GlobalData.ExcludePlanPrefixUKForms)
            reg.SetValue("ColorCodesUKForms", GlobalData.ColorCodesUKForms)
            reg.SetValue("UKFormsGenericZs", GlobalData.UKFormsGenericZs)
            reg.SetValue("UKFormsExcludeTypeFromBSEN", GlobalData.UKFormsExcludeTypeFromBSEN)
            reg.SetValue("UKFormsUseTP", GlobalData.UKFormsUseTP)
            reg.SetValue("UKFormsCPCItemised", GlobalData.UKFormsCPCItemised)
            reg.SetValue("UKFormsUseIr", GlobalData.UKFormsUseIr)
            reg.SetValue("UKFormsExcNotTestedFromPrint", GlobalData.UKFormsExcNotTestedFromPrint)
            ' Colours go in as ARGB integers and come back through Color.FromArgb(CInt(v)).
            reg.SetValue("UKFormsELColor", GlobalData.UKFormsELColor.ToArgb())
            reg.SetValue("UKFormsFAColor", GlobalData.UKFormsFAColor.ToArgb())
            reg.SetValue("UKFormsEmptyText", GlobalData.UKFormsEmptyText)
            reg.SetValue("UKFormsEmptyFileds", GlobalData.UKFormsEmptyFileds)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Puts the saved settings in force: the scheme logo and the RCD columns from the settings row,
    ''' the display options from the registry.
    ''' </summary>
    Public Shared Sub ApplySavedSettings()
        ' The row and the registry sit in separate Try blocks, so a database or logo failure does
        ' not stop the registry options from loading.
        Try
            Dim s As DataSetUKForms.SettingsRow = GetSettings()
            If s IsNot Nothing Then
                GlobalData.RCD2Values = s.RCD2values
                If Not String.IsNullOrEmpty(s.DefaultSchemeLogoDir) AndAlso IO.File.Exists(s.DefaultSchemeLogoDir) Then
                    ' Reading the bytes into a MemoryStream keeps the logo file from staying
                    ' locked by the image.
                    GlobalData.SchemeImage = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(s.DefaultSchemeLogoDir)))
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            Dim reg As Microsoft.Win32.RegistryKey = Functions.ValitadeRegistry()
            ' This Return skips only the registry part; the row values above are already applied.
            If reg Is Nothing Then Return
            Dim v As Object
            ' A value missing from the registry leaves the current GlobalData value in place.
            v = reg.GetValue("ExcludePlanPrefixUKForms") : If v IsNot Nothing Then GlobalData.ExcludePlanPrefixUKForms = CBool(v)
            v = reg.GetValue("ColorCodesUKForms") : If v IsNot Nothing Then GlobalData.ColorCodesUKForms = CBool(v)
            v = reg.GetValue("UKFormsGenericZs") : If v IsNot Nothing Then GlobalData.UKFormsGenericZs = CBool(v)
            v = reg.GetValue("UKFormsExcludeTypeFromBSEN") : If v IsNot Nothing Then GlobalData.UKFormsExcludeTypeFromBSEN = CBool(v)
            v = reg.GetValue("UKFormsUseTP") : If v IsNot Nothing Then GlobalData.UKFormsUseTP = CBool(v)
            v = reg.GetValue("UKFormsCPCItemised") : If v IsNot Nothing Then GlobalData.UKFormsCPCItemised = CBool(v)
            v = reg.GetValue("UKFormsUseIr") : If v IsNot Nothing Then GlobalData.UKFormsUseIr = CBool(v)
            v = reg.GetValue("UKFormsExcNotTestedFromPrint") : If v IsNot Nothing Then GlobalData.UKFormsExcNotTestedFromPrint = CBool(v)
            v = reg.GetValue("UKFormsELColor") : If v IsNot Nothing Then GlobalData.UKFormsELColor = Color.FromArgb(CInt(v))
            v = reg.GetValue("UKFormsFAColor") : If v IsNot Nothing Then GlobalData.UKFormsFAColor = Color.FromArgb(CInt(v))
            v = reg.GetValue("UKFormsEmptyText") : If v IsNot Nothing Then GlobalData.UKFormsEmptyText = CStr(v)
            v = reg.GetValue("UKFormsEmptyFileds") : If v IsNot Nothing Then GlobalData.UKFormsEmptyFileds = CStr(v)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The database location dialog is opened modally and nothing is refreshed afterwards.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim f As New DatabaseSettings
        f.ShowDialog()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim f As New EngineersList
        f.ShowDialog()
        ' The lookups show the engineers as they are after the edit.
        SetEngieers()
        ' Refilling by the current company keeps the default engineer list limited to that company
        ' after the edit, as EditValueChanged does.
        If SearchLookUpEditDefaultCompany.EditValue IsNot Nothing Then EngineersTableAdapter.FillByCompanyID(DataSetUKForms.Engineers, CStr(SearchLookUpEditDefaultCompany.EditValue))
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim f As New TestInstrumentDevicesList
        f.ShowDialog()
        ' The instrument lookups are reloaded to show devices added or changed in the list.
        SettInstruments()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim f As New CompaniesList
        f.ShowDialog()
        ' The company lookup is refilled so new or renamed companies can be chosen.
        CompanyTableAdapter.Fill(DataSetUKForms.Company)
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim f As New EmailSubmission
        f.ShowDialog()
    End Sub

    Private Sub ButtonGBLogo_Click(sender As Object, e As EventArgs) Handles ButtonGBLogo.Click
        Using dlg As New OpenFileDialog
            dlg.Filter = "Images (*.png;*.jpg;*.jpeg;*.bmp;*.gif)|*.png;*.jpg;*.jpeg;*.bmp;*.gif|All files (*.*)|*.*"
            If dlg.ShowDialog() = DialogResult.OK Then
                Try
                    ' logoFile is set only after the image loads, so a file that fails to open
                    ' keeps the earlier choice.
                    PictureBoxLogo.Image = Image.FromFile(dlg.FileName)
                    logoFile = dlg.FileName
                Catch ex As Exception
                    MessageBox.Show("Cannot open the image:" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End Using
    End Sub

    Private Sub ButtonGBLogoClear_Click(sender As Object, e As EventArgs) Handles ButtonGBLogoClear.Click
        PictureBoxLogo.Image = Nothing
        ' "" rather than Nothing, so SaveSettings overwrites the stored path instead of keeping
        ' it.
        logoFile = ""
    End Sub

    ''' <summary>The default engineer is chosen among the engineers of the default company.</summary>
    Private Sub SearchLookUpEditDefaultCompany_EditValueChanged(sender As Object, e As EventArgs) Handles SearchLookUpEditDefaultCompany.EditValueChanged
        ' With no company chosen the engineer list is emptied rather than showing every engineer.
        If SearchLookUpEditDefaultCompany.EditValue Is Nothing Then
            DataSetUKForms.Engineers.Clear()
        Else
            EngineersTableAdapter.FillByCompanyID(DataSetUKForms.Engineers, CStr(SearchLookUpEditDefaultCompany.EditValue))
        End If
    End Sub

End Class
