' Backs a settings dialog for the UK forms. On load it fills each engineer, company and instrument
' lookup with its data, then copies the saved defaults from the settings row and from separate
' option values into the controls. OK saves and closes with an OK result, and Cancel closes
' without saving. Either close goes through FormClosing, which can block it once. Two shared
' helpers fetch a single engineer or company row by id without needing a form instance.
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon.GlobalData

Partial Public Class UKFormsSettings
    Inherits System.Windows.Forms.Form

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Settings are written before the result is set, so the caller sees OK only after the save
        ' has run. Close still raises FormClosing, which may keep the form open.
        Call SaveSettings()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    'Function to read engineer record from selected engineer id
    Public Shared Function getEngieer(id As String) As DataSetUKForms.EngineersRow
        Dim retVal As DataSetUKForms.EngineersRow = Nothing
        If Not id Is Nothing Then
            Dim engieersTable As DataSetUKForms.EngineersDataTable
            engieersTable = UKForms.EngineersTA.GetDataByID(id)
            If Not engieersTable Is Nothing Then
                If engieersTable.Rows.Count > 0 Then
                    retVal = engieersTable.Rows(0)
                End If
            End If
        End If
        Return retVal
    End Function
    ''' <summary>
    ''' Same lookup rules as getEngieer: a Nothing id, no table or no rows all give Nothing, and
    ''' otherwise the first matching row is returned.
    ''' </summary>
    Public Shared Function getCompany(id As String) As DataSetUKForms.CompanyRow
        Dim retVal As DataSetUKForms.CompanyRow = Nothing
        If Not id Is Nothing Then
            Dim CompanyTable As DataSetUKForms.CompanyDataTable
            CompanyTable = UKForms.CompanyTA.GetDataByID(id)
            If Not CompanyTable Is Nothing Then
                If CompanyTable.Rows.Count > 0 Then
                    retVal = CompanyTable.Rows(0)
                End If
            End If
        End If
        Return retVal
    End Function
    Sub SetEngieers()
        ' Both design lookups are bound to the same table instance, so they always offer the same
        ' engineers. The same holds for the two test/inspection lookups below.
        Dim Engineers As DataSetUKForms.EngineersDataTable = EngineersTableAdapter.GetDataByDesigners
        SearchLookUpEditDesign1.Properties.DataSource = Engineers
        SearchLookUpEditDesign2.Properties.DataSource = Engineers
        Dim Constructors As DataSetUKForms.EngineersDataTable = EngineersTableAdapter.GetDataByConstructors
        SearchLookUpEditConstruction.Properties.DataSource = Constructors
        Dim Testers As DataSetUKForms.EngineersDataTable = EngineersTableAdapter.GetDataByTesters
        SearchLookUpEditTestInspection1.Properties.DataSource = Testers
        SearchLookUpEditTestInspection2.Properties.DataSource = Testers
        Dim Supervisors As DataSetUKForms.EngineersDataTable = EngineersTableAdapter.GetDataByQualifiedSupervisors
        SearchLookUpEditQualifiedSupervisor.Properties.DataSource = Supervisors
    End Sub
    Sub SettInstruments()
        ' Each instrument lookup gets its own filtered table from the adapter, so an instrument
        ' only appears in the categories whose query returns it.
        Dim InstrumentMultiFunction As DataSetUKForms.InstrumentDataTable = InstrumentTableAdapter.GetDataMultifunction
        SearchLookUpEditMultifunction.Properties.DataSource = InstrumentMultiFunction
        Dim InstrumentZsContinuity As DataSetUKForms.InstrumentDataTable = InstrumentTableAdapter.GetDataZs
        SearchLookUpEditZs.Properties.DataSource = InstrumentZsContinuity
        Dim InstrumentContinuity As DataSetUKForms.InstrumentDataTable = InstrumentTableAdapter.GetDataContinuity
        SearchLookUpEditContinuity.Properties.DataSource = InstrumentContinuity
        Dim InstrumentInsulation As DataSetUKForms.InstrumentDataTable = InstrumentTableAdapter.GetDataInsulation
        SearchLookUpEditInsulation.Properties.DataSource = InstrumentInsulation
        Dim InstrumentEarthingElectrode As DataSetUKForms.InstrumentDataTable = InstrumentTableAdapter.GetDataEarthingElectrode
        SearchLookUpEditElectrode.Properties.DataSource = InstrumentEarthingElectrode
        Dim InstrumentRCD As DataSetUKForms.InstrumentDataTable = InstrumentTableAdapter.GetDataRCD
        SearchLookUpEditRCD.Properties.DataSource = InstrumentRCD
    End Sub

    Private Sub UKFormsSettings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A True CancelExit blocks only this close attempt. Resetting it to False means the next
        ' close goes through unless something sets the flag again.
        e.Cancel = CancelExit
        CancelExit = False
    End Sub

    Private Sub UKFromsSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        ' Data sources are assigned before any EditValue is set below, so each lookup can match a
        ' saved id to a row in its list. If the order were reversed, the ids could fail to show as
        ' entries.
        Call SetEngieers()
        ' Fills the form's own dataset Company table in place, unlike the other lookups, which are
        ' given freshly fetched tables.
        Call CompanyTableAdapter.Fill(Me.DataSetUKForms.Company)
        Call CertificateNumberingSettings1.LoadSettings()
        Call SettInstruments()
        Dim settingsrow As DataSetUKForms.SettingsRow = GetSettings()
        ' With no settings row, every control keeps its designer default, including the option
        ' check boxes that do not read from the row.
        If Not settingsrow Is Nothing Then
            SearchLookUpEditDefaultCompany.EditValue = settingsrow.DefaultCompanyID
            SearchLookUpEditDefaultEngineer.EditValue = settingsrow.DefaultEngineerID
            SearchLookUpEditDesign1.EditValue = settingsrow.DefaultDesignEngineer1
            SearchLookUpEditDesign2.EditValue = settingsrow.DefaultDesignEngineer2
            SearchLookUpEditConstruction.EditValue = settingsrow.DefaultConstructionEngineer1
            SearchLookUpEditTestInspection1.EditValue = settingsrow.DefaultTestEngineer1
            SearchLookUpEditTestInspection2.EditValue = settingsrow.DefaultTestEngineer2
            SearchLookUpEditQualifiedSupervisor.EditValue = settingsrow.DefaultQualifiedSupervisor
            SearchLookUpEditMultifunction.EditValue = settingsrow.DefaultInstrumentMultiFunction
            SearchLookUpEditZs.EditValue = settingsrow.DefaultInstrumentZs
            SearchLookUpEditContinuity.EditValue = settingsrow.DefaultInstrumentContinuity
            SearchLookUpEditInsulation.EditValue = settingsrow.DefaultInstrumentInsulationResistance
            SearchLookUpEditElectrode.EditValue = settingsrow.DefaultInstrumentEarthingElectrode
            SearchLookUpEditRCD.EditValue = settingsrow.DefaultInstrumentRCD
            CheckBoxMaxZsAt80.Checked = settingsrow.UseMaxZs80
            ' The logo and the check boxes, colours and combo texts down to the empty-fields text
            ' come from values outside the settings row. They are still only applied when a row
            ' exists.
            PictureBoxLogo.Image = SchemeImage
            CheckBoxExcludePrefix.Checked = ExcludePlanPrefixUKForms
            CheckBoxColorObservationCodes.Checked = ColorCodesUKForms
            CheckBoxGenericZs.Checked = UKFormsGenericZs
            CheckBoxExcludeTypeFromBSEN.Checked = UKFormsExcludeTypeFromBSEN
            CheckBoxUSETP.Checked = UKFormsUseTP
            CheckBoxCPCItemised.Checked = UKFormsCPCItemised
            CheckBoxUseAdjustable.Checked = UKFormsUseIr
            CheckBoxNoPrintExcNotTested.Checked = UKFormsExcNotTestedFromPrint
            ColorPickEditEL.Color = UKFormsELColor
            ColorPickEditFA.Color = UKFormsFAColor
            ComboBoxEmptyText.Text = UKFormsEmptyText
            ComboBoxEmptyFields.Text = UKFormsEmptyFileds
            TextEditNextInspectionYears.EditValue = settingsrow.DefaultNextInspection
            CheckBoxDefaultSetNextInspectionDate.Checked = settingsrow.DefaultReminderNextInspection
            CheckBoxRCD2values.Checked = settingsrow.RCD2values
            If Not settingsrow.DefaultColor Is Nothing Then
                ' DefaultColor holds an ARGB integer as text. For example, "-16776961" gives
                ' FromArgb(-16776961), which is opaque blue. Empty or non-numeric text falls back
                ' to blue.
                If settingsrow.DefaultColor.Length > 0 AndAlso IsNumeric(settingsrow.DefaultColor) Then
                    Me.ColorPickEdit.Color = System.Drawing.Color.FromArgb(CInt(settingsrow.DefaultColor))
                Else
                    Me.ColorPickEdit.Color = Color.Blue
                End If
            Else
                Me.ColorPickEdit.Color = Color.Blue
            End If
            TextBoxExDefaultInsulation.Text = settingsrow.DefaultInsulationTestResult
            ' The voltage is shown as plain combo text, so a stored value that is not one of the
            ' list items still appears as typed.
            ComboBoxTestVoltage.Text = settingsrow.DefaultInsulationVoltage
            CheckBoxOneEngineer.Checked = settingsrow.DefaultOneEngineerInEIC
        End If
        ' The wait cursor set at the start is cleared here, after every lookup and control has
        ' been filled.
        Me.Cursor = Cursors.Default
    End Sub

End Class
